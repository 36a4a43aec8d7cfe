Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Mono.Data.Sqlite
Imports MelneRel

''' <summary>
''' Server data files (SQL mode) on the OleDb replacement's stand-in server: a folder of SQLite files whose master
''' database holds the login sa / secret. New, open, upsize, a wrong password, archive and restore.
''' </summary>
Public Class SqlDataFileTests
    Implements IDisposable

    ''' <summary>
    ''' Created with each test instance and disposed as the last step of Dispose, after the
    ''' temporary folder is gone.
    ''' </summary>
    Private ReadOnly _watch As New MessageBoxWatch()

    ''' <summary>
    ''' A fresh folder per test instance: the GUID in its "N" form is 32 hex digits without dashes,
    ''' so parallel or repeated runs never share server files, and Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Text of every message box the Answering timer met, in the order seen; tests assert on it,
    ''' such as the login failure message.
    ''' </summary>
    Private ReadOnly _shown As New List(Of String)
    ''' <summary>
    ''' Registry values under RegKey as they stood before the test; Dispose deletes any value not in
    ''' here and writes each saved one back.
    ''' </summary>
    Private ReadOnly _saved As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Read before the constructor overwrites the variable, so Dispose can restore it; if it was
    ''' unset this is Nothing, and setting Nothing removes the variable again.
    ''' </summary>
    Private ReadOnly _prevServerDir As String = Environment.GetEnvironmentVariable("OLEDB_SERVER_DIR")
    Private Const RegKey As String = "Software\BQE\BQ90"

    ''' <summary>
    ''' Builds the server folder: OLEDB_SERVER_DIR points at _dir, whose SRV subfolder is the server
    ''' named by SqlConnect and Fill, and its master.sqlite holds the one login the tests use.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Path.Combine(_dir, "SRV"))
        Environment.SetEnvironmentVariable("OLEDB_SERVER_DIR", _dir)
        ' New=True lets the provider create master.sqlite, since the SRV folder was just made
        ' empty.
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(_dir, "SRV", "master.sqlite") & ";Version=3;New=True;")
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                ' The NOCASE primary key makes login names compare without regard to case, and a
                ' second row for the same name would fail the insert.
                cmd.CommandText = "CREATE TABLE syslogins (name TEXT PRIMARY KEY COLLATE NOCASE, password TEXT); INSERT INTO syslogins VALUES ('sa', 'secret');"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The program keeps the data file's place in the registry: what the tests change is put back.
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(RegKey)
            ' Every value name is copied before any test runs, so values a test adds can be told
            ' apart later.
            For Each n As String In k.GetValueNames()
                _saved(n) = k.GetValue(n)
            Next
        End Using
        ' The shared program connection may still be open from an earlier test; closing it makes
        ' every test start unconnected.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gs_ProdFlavor = "ENT"
        ' The program's folder (main sets it), where a new database's first rows come from (Activity.cdb).
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
    End Sub

    ''' <summary>
    ''' Forms go first, then the program connection, and pooled SQLite connections are cleared
    ''' before the folder holding their files is deleted.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a copy because disposing a form removes it from OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        ' The provider global goes back to "JET", since several tests switch it to "SQL".
        gs_DataProvider = "JET"
        Using k As RegistryKey = Registry.CurrentUser.CreateSubKey(RegKey)
            For Each n As String In k.GetValueNames()
                ' GetValueNames returns an array, so deleting values while looping over it is
                ' allowed.
                If Not _saved.ContainsKey(n) Then k.DeleteValue(n)
            Next
            For Each kv As KeyValuePair(Of String, Object) In _saved
                k.SetValue(kv.Key, kv.Value)
            Next
        End Using
        Environment.SetEnvironmentVariable("OLEDB_SERVER_DIR", _prevServerDir)
        SqliteConnection.ClearAllPools()
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ''' <summary>
    ''' SqlConnect("Acme") gives "...Initial Catalog=Acme;..." with the sa login; the name is
    ''' inserted as is.
    ''' </summary>
    Private Shared Function SqlConnect(ByVal sDB As String) As String
        Return "Provider=SQLOLEDB;Data Source=SRV;Initial Catalog=" & sDB & ";User ID=sa;Password=secret;"
    End Function

    ' The test's own connection: OleDb objects of the program's assembly do not pass to this one.
    Private Shared Function Scalar(ByVal sConnect As String, ByVal sql As String) As Object
        ' A new connection per call, so each statement stands alone; for INSERTs the returned
        ' value is ignored by the callers.
        Using cn As New OleDbConnection(sConnect)
            cn.Open()
            Return New OleDbCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs pAction; the server dialog is filled by pFill and its OK pressed, each message box is kept and closed, other windows the code shows modally are closed.</summary>
    Private Sub Answering(ByVal pFill As Action(Of frmSSDB), ByVal pAction As Action)
        ' True while a click on the server dialog is queued; later ticks skip that dialog so OK is
        ' never queued twice.
        Dim lb_Busy As Boolean = False
        ' Dialogs already given OK; meeting one again means OK did not close it, such as after a
        ' failed login, and it is cancelled so pAction can return.
        Dim ll_Pressed As New List(Of frmSSDB)
        ' The timer ticks on the UI thread, so its ticks also run inside the modal loops that
        ' pAction starts with ShowDialog; every 100 ms each open form is checked.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       ' Any form with a private instance field msgbox_text is
                                       ' treated as a message box and its text recorded.
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If fi IsNot Nothing Then
                                           _shown.Add(CStr(fi.GetValue(f)))
                                           ' Removing "&" lets a button captioned "&Yes" match;
                                           ' Yes is pressed when present, else the box is closed.
                                           Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = "Yes")
                                           If b Is Nothing Then f.Close() Else b.PerformClick()
                                       ElseIf TypeOf f Is frmSSDB AndAlso f.Visible AndAlso Not lb_Busy Then
                                           Dim d As frmSSDB = CType(f, frmSSDB)
                                           ' BeginInvoke needs a window handle, so a dialog still
                                           ' being built is left to a later tick.
                                           If d.IsHandleCreated Then
                                               ' Clicked from the message loop, not from this tick: the boxes it shows are answered by later ticks.
                                               lb_Busy = True
                                               d.BeginInvoke(New MethodInvoker(Sub()
                                                                                   ' OK once; a dialog still open after it is cancelled.
                                                                                   If ll_Pressed.Contains(d) Then
                                                                                       ToolButton(d, "kCancel").PerformClick()
                                                                                   Else
                                                                                       ll_Pressed.Add(d)
                                                                                       pFill(d)
                                                                                       ToolButton(d, "kOK").PerformClick()
                                                                                   End If
                                                                                   lb_Busy = False
                                                                               End Sub))
                                           End If
                                       ElseIf f.Modal AndAlso Not TypeOf f Is frmSSDB Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            ' The timer runs only while pAction does; leaving the Using block disposes it, so
            ' nothing is answered afterwards.
            t.Start()
            pAction()
        End Using
    End Sub

    ''' <summary>
    ''' Depth-first search of the control tree for the first ToolStrip item with the key; returns
    ''' Nothing when absent, and callers then fail on PerformClick.
    ''' </summary>
    Private Shared Function ToolButton(ByVal c As Control, ByVal sKey As String) As ToolStripItem
        For Each child As Control In c.Controls
            Dim strip As ToolStrip = TryCast(child, ToolStrip)
            If strip IsNot Nothing AndAlso strip.Items.ContainsKey(sKey) Then Return strip.Items(sKey)
            Dim found As ToolStripItem = ToolButton(child, sKey)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the dialog for SQL login on server SRV; an empty sDB leaves the database box empty so
    ''' the list can be read first.
    ''' </summary>
    Private Shared Sub Fill(ByVal d As frmSSDB, ByVal sPassword As String, ByVal sDB As String)
        d.cmbServerName.Text = "SRV"
        d.chkUseWinAuth.Checked = False
        d.txtUserID.Text = "sa"
        d.txtPassword.Text = sPassword
        d.cmbDatabaseName.Text = sDB
    End Sub

    <Fact>
    Public Sub NewSqlDatabaseIsCreatedListedAndOpenedInSqlMode()
        Answering(Sub(d) Fill(d, "secret", "Acme"), Sub() fp_createNewFile("SQL"))
        Assert.Equal("SQL", gs_DataProvider)
        Assert.Contains("Initial Catalog=Acme", gs_ConnectString)
        ' Creating Acme also created the file AcmeARK beside it, which the archive test later
        ' reads as the archive database.
        Assert.True(File.Exists(Path.Combine(_dir, "SRV", "AcmeARK.sqlite")))
        ' The new database got the rows a new file gets and those the program imports into it.
        Assert.Equal("9.00", Scalar(SqlConnect("Acme"), "SELECT VersionNum FROM Miscellaneous"))
        Assert.True(CInt(Scalar(SqlConnect("Acme"), "SELECT COUNT(*) FROM ActivityGroupDetail WHERE AGID = 'ALL'")) > 0)

        ' Clearing the connection and mode means the open below must set both again for the
        ' assertions to hold.
        gs_ConnectString = ""
        gs_DataProvider = "JET"
        Dim ll_Listed As New List(Of String)
        Answering(Sub(d)
                      Fill(d, "secret", "")
                      ' Dropping the list down and closing it fills its DataSource, whose first
                      ' column holds the listed database names.
                      d.cmbDatabaseName.PerformAction(UltraComboAction.Dropdown)
                      d.cmbDatabaseName.PerformAction(UltraComboAction.CloseDropdown)
                      For Each r As DataRow In CType(d.cmbDatabaseName.DataSource, DataTable).Rows
                          ll_Listed.Add(CStr(r(0)))
                      Next
                      d.cmbDatabaseName.Text = "Acme"
                  End Sub, Sub() Assert.Equal(0, fp_openDB("SQL")))
        ' The server's master and archive databases hold no BQSTable or are skipped.
        Assert.Equal(New List(Of String) From {"Acme"}, ll_Listed)
        Assert.Equal("SQL", gs_DataProvider)
        Assert.Contains("Initial Catalog=Acme", gs_ConnectString)
        ' Zero means the connection string now set describes a usable data file.
        Assert.Equal(0, fp_checkValidDB("", gs_ConnectString))
    End Sub

    <Fact>
    Public Sub UpsizingAnAccessFileCopiesItsRecords()
        Dim ls_File As String = Path.Combine(_dir, "Co.mdb")
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", ls_File, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_File & ";Jet OLEDB:Database Password=admin;"
        Scalar(gs_ConnectString, "INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")

        ' Both properties are set before ShowDialog, so the dialog runs its upsize path in SQL
        ' mode.
        Dim lo_Dialog As New frmSSDB With {.upsize = True, .Type = "SQL"}
        Answering(Sub(d) Fill(d, "secret", "Upsized"), Sub() lo_Dialog.ShowDialog())
        Assert.True(lo_Dialog.success)
        Assert.Equal("Acme", Scalar(SqlConnect("Upsized"), "SELECT ClientCompany FROM Client WHERE ClientID = 'C1'"))
        Assert.Equal("9.00", Scalar(SqlConnect("Upsized"), "SELECT VersionNum FROM Miscellaneous"))
        ' The logins the code makes for the database went to the server's master.
        Assert.Equal("admin", Scalar(SqlConnect("Upsized"), "SELECT password FROM master.syslogins WHERE name = 'BillQuickSQL'"))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        ' Zero is success; the new Acme database starts empty apart from the rows a new file gets.
        Assert.Equal(0, gf_CreateSQLDatabase("BQ90", "SRV", "sa", "secret", "Acme", Space(255), AppDomain.CurrentDomain.BaseDirectory, "0"))
        Dim lo_Dialog As New frmSSDB With {.fromOpen = True, .Type = "SQL"}
        ' With the wrong password OK leaves the dialog open, the next visit cancels it, ShowDialog
        ' returns and success stays False.
        Answering(Sub(d) Fill(d, "wrong", "Acme"), Sub() lo_Dialog.ShowDialog())
        Assert.False(lo_Dialog.success)
        Assert.Contains("Error Occurred: Login failed for user 'sa'.", _shown)
    End Sub

    <Fact>
    Public Sub ProjectIsArchivedAndRestoredInSqlMode()
        Assert.Equal(0, gf_CreateSQLDatabase("BQ90", "SRV", "sa", "secret", "Acme", Space(255), AppDomain.CurrentDomain.BaseDirectory, "0"))
        ' These globals are set by hand as opening Acme would set them, because the archive screen
        ' works on the current data file.
        gs_DataProvider = "SQL"
        gs_InitialCatalog = "Acme"
        gs_ConnectString = SqlConnect("Acme")
        Scalar(gs_ConnectString, "INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Scalar(gs_ConnectString, "INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('C1:P1', 'Bridge', 'C1', 'Active')")
        Scalar(gs_ConnectString, "INSERT INTO TimeEntry (TEID, ProjectID, EmployeeID, TEHours, TEDate) VALUES ('{6f9619ff-8b86-d011-b42d-00c04fc964ff}', 'C1:P1', 'E1', 2, '2008-03-01T00:00:00')")

        Dim f As New frmArchiveRestore
        f.Show()
        f.optProject.Checked = True
        f.optArchive.Checked = True
        f.GridProjCli.Rows(0).Selected = True
        ' pFill is Nothing: no server dialog is expected here, only message boxes and other modal
        ' windows to dismiss.
        Answering(Nothing, Sub() ToolButton(f, "kBegin").PerformClick())
        Assert.Equal(0, CInt(Scalar(gs_ConnectString, "SELECT COUNT(*) FROM Project")))
        ' Archiving removed the project from Acme and moved its time entry, with its 2 hours, into
        ' AcmeARK.
        Assert.Equal(2.0, CDbl(Scalar(SqlConnect("AcmeARK"), "SELECT TEHours FROM TimeEntry WHERE ProjectID = 'C1:P1'")))

        f.optRestore.PerformClick()
        f.GridProjCli.Rows(0).Selected = True
        ' Restoring works the same way in reverse: the project and its entry return and AcmeARK is
        ' left without the project.
        Answering(Nothing, Sub() ToolButton(f, "kBegin").PerformClick())
        Assert.Equal("Bridge", Scalar(gs_ConnectString, "SELECT ProjectName FROM Project WHERE ProjectID = 'C1:P1'"))
        Assert.Equal(1, CInt(Scalar(gs_ConnectString, "SELECT COUNT(*) FROM TimeEntry")))
        Assert.Equal(0, CInt(Scalar(SqlConnect("AcmeARK"), "SELECT COUNT(*) FROM Project")))
    End Sub

    <Fact>
    Public Sub FirstNoticeLetterKeepsToTheChosenClientInSqlMode()
        Assert.Equal(0, gf_CreateSQLDatabase("BQ90", "SRV", "sa", "secret", "Acme", Space(255), AppDomain.CurrentDomain.BaseDirectory, "0"))
        gs_DataProvider = "SQL"
        gs_ConnectString = SqlConnect("Acme")
        gp_GetReportDir()
        For Each ls_ID As String In {"C1", "C2"}
            Scalar(gs_ConnectString, "INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('" & ls_ID & "', 'Acme', 'Active')")
            Scalar(gs_ConnectString, "INSERT INTO TransactionTable (TransactionID, ClientID, TransactionInvNum, TransactionInvBillAmt, TransactionPayAmtApplied, InvoiceDate) VALUES ('{" & Guid.NewGuid().ToString() & "}', '" & ls_ID & "', '1001', 500, 100, '2008-03-01T00:00:00')")
        Next
        ' The merge writes to a fixed name in the temp folder; deleting it first keeps an earlier
        ' run's output from passing the test.
        Dim merged As String = Path.Combine(Path.GetTempPath(), "FirstNotice (merged).doc")
        File.Delete(merged)
        ' The filter as the report filter screen passes it for the client range C1 to C1.
        gp_MergeWordReport("FirstNotice.doc", "({Client.ClientID} IN 'C1' TO 'C1')")
        Dim text As String = File.ReadAllText(merged)
        Assert.Contains("Account C1: first notice", text)
        ' The second client's ID is absent, so the range filter reached the merge query.
        Assert.DoesNotContain("C2", text)
    End Sub

End Class
