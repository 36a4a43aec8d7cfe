Imports System.Data.OleDb
Imports System.IO
Imports MelneRel

''' <summary>The project journal, purchase orders billed as vendor bills, and security templates.</summary>
Public Class ScreensPart3Tests
    Implements IDisposable

    ''' <summary>
    ''' Created for each test instance and disposed last in Dispose.
    ''' </summary>
    Private ReadOnly _watch As New MessageBoxWatch()

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_dir)
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=admin;"
        ' The program's shared connection is prepared on the new file after the connect string is
        ' set; the purchase order screens below are handed cnGlobal itself.
        gp_cnGlobal(True)
        gs_UserID = "SUPERVISOR"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ''' <summary>Writes the rows a test starts from, on a connection of its own to the data file.</summary>
    Private Shared Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New OleDbConnection(gs_ConnectString), cmd As New OleDbCommand(sql, cn)
            cn.Open()
            For Each v As Object In values
                ' Parameters are named @p0, @p1 and so on by count, but OleDb binds by position,
                ' so the values must come in the order of the ? marks.
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub ProjectJournalNoteIsSavedAndReadBack()
        Exec("INSERT INTO Project (ProjectID, ClientID) VALUES (?, ?)", "P1", "C1")
        ' The first screen, in insert mode, saves a note with its link and type; the second, a new
        ' instance given only the project, reads the journal back.
        Using f As New frmProjectJournal With {.bInsertMode = True, .ls_ProjectID = "P1", .ls_EmployeeID = "SUPERVISOR", .ls_LinkID = "ManInv{}", .ln_JournalType = 5}
            f.Show()
            f.txtNote.Text = "Client asked for a second review."
            Assert.True(f.cmdSave_Click())
        End Using
        Using f As New frmProjectJournal With {.ls_ProjectID = "P1"}
            f.Show()
            Dim rows As DataRowCollection = f.dsJournal.Tables("Journal").Rows
            Assert.Equal(1, rows.Count)
            Assert.Equal("Client asked for a second review.", rows(0)("JournalNote"))
            Assert.Equal("ManInv{}", rows(0)("LinkID"))
        End Using
    End Sub

    <Fact>
    Public Sub PurchaseOrderReceivedAndBilledShowsInVendorBills()
        Exec("INSERT INTO Employee (EmployeeID, IsSub, Status) VALUES (?, -1, 'Active')", "V1")
        Dim poid As Object
        Using f As New frmPO With {.frmRole = frmPO.FormRole.CREATE, .myConn = cnGlobal}
            f.Show()
            f.cmbVendor.Text = "V1"
            f.fp_AddLine()
            ' 5 units at 10 make the 50 the vendor bill shows.
            f.dsPO.Tables("Detail").Rows(0)("Units") = 5
            f.dsPO.Tables("Detail").Rows(0)("Rate") = 10
            Assert.True(f.fp_Save())
            poid = f.dsPO.Tables("PO").Rows(0)("POID")
        End Using
        ' Opened for receiving with CreateBill, the saved PO proposes all 5 ordered units to
        ' receive now, and saving that makes the bill.
        Using f As New frmPO With {.frmRole = frmPO.FormRole.RECEIVE, .CreateBill = True, .OpenPO = poid, .myConn = cnGlobal}
            f.Show()
            Assert.Equal(5.0, CDbl(f.dsPO.Tables("Receive").Rows(0)("ReceiveNow")))
            Assert.True(f.fp_Save())
        End Using
        Using f As New frmVendorBills()
            f.Show()
            Assert.Equal(1, f.dtBills.Rows.Count)
            Assert.Equal("V1", f.dtBills.Rows(0)("VendorID"))
            Assert.Equal(50D, CDec(f.dtBills.Rows(0)("Amount")))
        End Using
    End Sub

    <Fact>
    Public Sub SecurityTemplateAppliedChangesTheRightsAtNextLogin()
        ' EMP1 starts with all four vendor rights on, while the Clerk template keeps only the
        ' first.
        Exec("INSERT INTO SecurityTable (EmployeeID, ModuleID, Settings) VALUES (?, ?, ?)", "EMP1", gi_module_vendor, "1|1|1|1|")
        Exec("INSERT INTO EmpSecurityTemplate (ModuleID, SettingName, Settings) VALUES (?, ?, ?)", gi_module_vendor, "Clerk", "1|0|0|0|")
        Using f As New frmSecurityTemplate With {.SelectedUser = "EMP1"}
            f.Show()
            f.cmbTemplate.Text = "Clerk"
            Assert.True(f.fp_Apply())
            Assert.Equal(1, f.SelectedAction)
        End Using
        gs_UserID = "EMP1"
        ' Rights are reloaded for EMP1 as at a login, so the template's 0 now shows in the second
        ' slot.
        gp_fillSecurityArrays()
        Assert.Equal("1", gi_VendorSec(0))
        Assert.Equal("0", gi_VendorSec(1))
    End Sub

End Class
