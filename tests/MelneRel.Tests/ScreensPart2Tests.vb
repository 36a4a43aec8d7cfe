Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports MelneRel

''' <summary>The time card and the expense log save what is typed into them with the rates and amounts the code computes, and refuse an entry without a project.</summary>
Public Class ScreensPart2Tests
    Implements IDisposable

    ''' <summary>
    ''' Created for each test instance and disposed last in Dispose.
    ''' </summary>
    Private ReadOnly _watch As New MessageBoxWatch()

    ''' <summary>
    ''' A new GUID-named folder under the temp path keeps each test's data file apart.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Seeds the numbers the saves are checked against: E1's rates, A1 and X1 at 5 % tax, project
    ''' P1 on fee schedule F1, and F1's rate of 120 for E1 on A1.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_dir)
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=admin;"
        gb_SecurityOn = False
        ' Neither helper sets an employee, yet the time entry is checked for E1, so E1 is both the
        ' user and the seeded employee.
        gs_UserID = "E1"
        gs_Employee_CusLabels(0) = "Employee" : gs_Project_CusLabels(0) = "Project" : gs_ActivityCode_CusLabels(0) = "Activity"
        ' The bill rate of 100 gives way to the fee schedule's 120; the cost of 40 times the
        ' overhead of 1.5 gives the 60 the time entry test expects.
        Exec("INSERT INTO Employee (EmployeeID, EmpBillRate, EmpCostRate, OverheadFactor, Status) VALUES ('E1', 100, 40, 1.5, 'Active')")
        Exec("INSERT INTO Activity (ActivityID, ActivityBillable, Tax1_Rate) VALUES ('A1', -1, 5)")
        ' A cost of 10 with 10 % markup and 5 % tax: these are the numbers behind the 23.10
        ' charge.
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpCost, ExpMarkup, ExpBillable, Tax1_Rate) VALUES ('X1', 'Mileage', 10, 10, -1, 5)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, FSID, ProjectStatus) VALUES ('P1', 'Bridge', 'F1', 'Active')")
        ' The ? is bound to a fresh GUID as the counter of the one detail row.
        Exec("INSERT INTO FeeScheduleDetail (FSCounter, FSID, ActivityID, EmployeeID, FSBillRate) VALUES (?, 'F1', 'A1', 'E1', 120)", Guid.NewGuid())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The two screens the tests drive are disposed before the connection closes and the folder
        ' is deleted.
        frmTimeCard.DefInstance.Dispose()
        frmExpLog.DefInstance.Dispose()
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ''' <summary>Runs a statement on a connection of the test's own to the same data file.</summary>
    Private Shared Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        ' The ? placeholders are positional: OleDb binds the values in the order given and ignores
        ' the name "?".
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            Using cmd As New OleDbCommand(sql, cn)
                For Each v As Object In values
                    cmd.Parameters.AddWithValue("?", v)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function Rows(ByVal sql As String) As DataTable
        ' Reads through the program's ff_Table, which returns the rows as a DataTable.
        Return frmTimeCard.ff_Table(sql)
    End Function

    ''' <summary>Runs the save, answering each message box with OK; returns what it returned and the texts shown.</summary>
    Private Shared Function Save(ByVal pSave As Func(Of Boolean), ByRef shown As List(Of String)) As Boolean
        Dim ll_Shown As New List(Of String)
        ' Every 200 ms, each open form with a msgbox_text field, modal or not, has its text kept
        ' and is then closed.
        Using lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                              If fi IsNot Nothing Then
                                                  ll_Shown.Add(CStr(fi.GetValue(f)))
                                                  f.Close()
                                              End If
                                          Next
                                      End Sub
            lo_Timer.Start()
            ' Assigning to the function name sets its result; the timer stops when the Using ends,
            ' before shown is handed back.
            Save = pSave()
        End Using
        shown = ll_Shown
    End Function

    Private Shared Function NewTimeEntry(ByVal project As String) As DataRow
        Dim tc As frmTimeCard = frmTimeCard.DefInstance
        ' cmdNew_Click appends a row to dataTESch, so the last row is the new one; passing an
        ' empty project gives the refusal test its case.
        tc.cmdNew_Click()
        Dim row As DataRow = tc.dsTC.Tables("dataTESch").Rows(tc.dsTC.Tables("dataTESch").Rows.Count - 1)
        row("ProjectID") = project
        row("ActivityID") = "A1"
        row("TEHours") = 2
        Return row
    End Function

    Private Shared Function NewExpense(ByVal project As String) As DataRow
        Dim el As frmExpLog = frmExpLog.DefInstance
        ' Works like NewTimeEntry, on the expense log's DataEL table: 2 units of X1.
        el.cmdNew_Click()
        Dim row As DataRow = el.f_dsExpenseLog.Tables("DataEL").Rows(el.f_dsExpenseLog.Tables("DataEL").Rows.Count - 1)
        row("ProjectID") = project
        row("ExpID") = "X1"
        row("ELUnits") = 2
        Return row
    End Function

    <Fact>
    Public Sub TimeEntryIsSavedWithTheFeeScheduleBillRateAndTheEmployeesCostRate()
        NewTimeEntry("P1")
        Dim shown As List(Of String) = Nothing
        Assert.True(Save(AddressOf frmTimeCard.DefInstance.fp_SaveTE, shown))
        Dim te As DataTable = Rows("SELECT EmployeeID, TEBillRate, TECostRate, TETax1, TEBill, TEBillStatus, ProjectName FROM TimeEntry")
        Assert.Equal(1, te.Rows.Count)
        Assert.Equal("E1", te.Rows(0)("EmployeeID"))
        Assert.Equal(120D, CDec(te.Rows(0)("TEBillRate")))
        ' The cost rate is the employee's times his overhead factor.
        Assert.Equal(60D, CDec(te.Rows(0)("TECostRate")))
        ' The tax rate of 5 comes from activity A1.
        Assert.Equal(5.0, CDbl(te.Rows(0)("TETax1")))
        Assert.Equal(-1, CInt(te.Rows(0)("TEBill")))
        ' A new billable entry is saved with TEBill -1 and bill status "N".
        Assert.Equal("N", te.Rows(0)("TEBillStatus"))
        Assert.Equal("Bridge", te.Rows(0)("ProjectName"))
    End Sub

    <Fact>
    Public Sub TimeEntryWithoutAProjectIsRefused()
        NewTimeEntry("")
        Dim shown As List(Of String) = Nothing
        Assert.False(Save(AddressOf frmTimeCard.DefInstance.fp_SaveTE, shown))
        Assert.Contains("must be entered before a Time entry can be logged", String.Join("|", shown))
        ' Nothing was written when the save returned False.
        Assert.Equal(0, Rows("SELECT TEID FROM TimeEntry").Rows.Count)
    End Sub

    <Fact>
    Public Sub ExpenseEntryIsSavedWithItsChargeAmount()
        NewExpense("P1")
        Dim shown As List(Of String) = Nothing
        Assert.True(Save(AddressOf frmExpLog.DefInstance.fp_SaveEL, shown))
        Dim el As DataTable = Rows("SELECT ELCost, ELMarkup, ELDescription, ELChgAmt FROM ExpenseLog")
        Assert.Equal(1, el.Rows.Count)
        Assert.Equal(10D, CDec(el.Rows(0)("ELCost")))
        Assert.Equal("Mileage", el.Rows(0)("ELDescription"))
        ' 2 units at 10.00 with 10 % markup give 22.00, and 5 % tax on it 23.10.
        Assert.Equal(23.1D, Math.Round(CDec(el.Rows(0)("ELChgAmt")), 2))
    End Sub

    <Fact>
    Public Sub ExpenseEntryWithoutAProjectIsRefused()
        NewExpense("")
        Dim shown As List(Of String) = Nothing
        Assert.False(Save(AddressOf frmExpLog.DefInstance.fp_SaveEL, shown))
        Assert.Contains("must be entered before an Expense entry can be logged", String.Join("|", shown))
        ' As with the time entry, a refused save writes no row.
        Assert.Equal(0, Rows("SELECT ELID FROM ExpenseLog").Rows.Count)
    End Sub

End Class
