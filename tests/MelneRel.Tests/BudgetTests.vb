Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' Budgets, estimates and expense fee schedules, each opened from the main window's menu on a data
''' file with a client, an employee, an activity, an expense code and a project.
''' </summary>
Public Class BudgetTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, so no two tests share a data
    ''' file. Dispose deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds the text of each message box (read from its private msgbox_text field), or the title
    ''' of each other modal window, that any Answering call meets. The list is never cleared, so an
    ''' empty check covers everything since the constructor, the main window's opening included.
    ''' </summary>
    Private ReadOnly _shown As New List(Of String)
    ' What the "new ..." panel is given when it opens: the new ID and, optionally, the one it is based on and converted.
    Private _newID As String = "", _basedOn As String = "", _convert As Boolean
    ' How a question is answered.
    Private _answer As String = "Yes"

    ''' <summary>
    ''' The order matters here. The file is created, the global connection is closed, and then the
    ''' connect string and provider are pointed at the new file before gp_cnGlobal(True). The custom
    ''' labels are read before the main window is shown. The seeded rows give the screens one
    ''' client, employee, activity, expense code and project to choose from.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_dir)
        gs_DBDir = Path.Combine(_dir, "Co.mdb")
        ' gf_CreateAccessDatabase must return 0. Any other result stops the test before a screen
        ' runs on a file that may not exist.
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", gs_DBDir, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        ' Closed before gs_ConnectString changes, so the global connection is not left open on the
        ' previous test's file.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=admin;"
        gs_DataProvider = "JET"
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gvi_NumOfPaidUsers = 5
        gp_cnGlobal(True)
        gp_fillSecurityArrays()
        If Forms Is Nothing Then Forms = New FormsCollection()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub) VALUES ('E1', 'Smith', 'Ann', 'Active', 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1)")
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost, ExpMarkup) VALUES ('X1', 'Travel', -1, 40, 10)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1:', 'Bridge', 'C1', 'Active')")
        ' The main window is shown under Answering, so a message box raised while it opens is
        ' answered instead of blocking the constructor.
        Answering(Sub() frmMain.DefInstance.Show())
        ' Cleared once the window is up, before any test makes its menu clicks through
        ' MainMenu_ToolClick.
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>
    ''' frmMain is skipped because the next test's constructor shows frmMain.DefInstance again. The
    ''' connection is closed before the folder is deleted, because Jet keeps an open .mdb file
    ''' locked.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is frmMain Then f.Dispose()
        Next
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
    End Sub

    Private Shared Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New OleDbConnection(gs_ConnectString), cmd As New OleDbCommand(sql, cn)
            cn.Open()
            For Each v As Object In values
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query reads no row.
    ''' </summary>
    Private Shared Function Scalar(ByVal sql As String) As Object
        Using cn As New OleDbConnection(gs_ConnectString), cmd As New OleDbCommand(sql, cn)
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs pAction; the "new ..." panel is filled from _newID/_basedOn/_convert and confirmed, each message
    ''' box kept and answered _answer or OK, any other modal window closed.</summary>
    Private Sub Answering(ByVal pAction As Action)
        ' A WinForms timer ticks on the UI thread, and it keeps ticking inside a modal window's
        ' message loop. So the handler can answer a dialog while pAction is still blocked in
        ' ShowDialog. The Using block stops the timer once pAction returns.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       Dim p As frmPanSEB = TryCast(f, frmPanSEB)
                                       If p IsNot Nothing Then
                                           ' A hidden panel is skipped, and so is one whose Tag is
                                           ' set: its OK click is already queued, and filling it
                                           ' again would confirm it twice.
                                           If Not p.Visible OrElse p.Tag IsNot Nothing Then Continue For
                                           p.txtNewID.Text = _newID
                                           p.cmbGenBasedOn.Text = _basedOn
                                           p.chkConvert.Checked = _convert
                                           ' Confirmed once, after this tick: what it opens is answered by the next ones.
                                           p.Tag = "confirmed"
                                           ' BeginInvoke posts the click, so it runs after this
                                           ' tick's loop ends. Anything modal that OK opens is
                                           ' then met by later ticks. Tag is cleared only after
                                           ' the click returns, so a panel shown again is filled
                                           ' again.
                                           p.BeginInvoke(Sub()
                                                             p.cmdOK.PerformClick()
                                                             p.Tag = Nothing
                                                         End Sub)
                                           Continue For
                                       End If
                                       ' A message box is recognised by its private msgbox_text
                                       ' field and is handled even when not modal. Any other form
                                       ' is handled only if modal, so MDI screens are left alone.
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If fi Is Nothing AndAlso Not f.Modal Then Continue For
                                       _shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                       ' Mnemonic ampersands are stripped before comparing with
                                       ' _answer, so "&Yes" matches "Yes". The first button in
                                       ' control order that matches either _answer or "OK" is
                                       ' pressed. With neither, the window is closed.
                                       Dim b As Button = Buttons(f).FirstOrDefault(Function(x) x.Text.Replace("&", "") = _answer OrElse x.Text = "OK")
                                       If b Is Nothing Then f.Close() Else b.PerformClick()
                                   Next
                               End Sub
            t.Start()
            pAction()
        End Using
    End Sub

    ''' <summary>
    ''' Depth first: c's own buttons come first, then the buttons of each child control in turn,
    ''' however deeply nested.
    ''' </summary>
    Private Shared Function Buttons(ByVal c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Buttons(x)))
    End Function

    Private Sub Menu(ByVal pMenu As String, ByVal pTool As String)
        Dim m As frmMain = frmMain.DefInstance
        ' The handler is called directly with the child tool pTool of the popup menu pMenu, under
        ' Answering.
        Answering(Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pTool), Nothing)))
    End Sub

    <Fact>
    Public Sub NewBudgetIsMadeFromTheNewIDPanel()
        ' A new file has no budget: the screen asks for the new one's ID and makes it.
        _newID = "B1"
        ' With no budget in the file, the panel on the tick receives "B1".
        Menu("mnuProjects", "mnuProjectsBudget")
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        Assert.Equal("B1", f.cmbBudgetID.Text)
        ' Jet's & joins the two columns, so a new active budget that is not an estimate reads
        ' "Active|0".
        Assert.Equal("Active|0", CStr(Scalar("SELECT Status & '|' & IsEstimate FROM Budget WHERE BudgetID = 'B1'")))
    End Sub

    <Fact>
    Public Sub EstimateConvertedToABudgetMakesTheBudgetWithItsLines()
        ' Made from EST1 while EST0 is shown: the lines are EST1's.
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('EST0', 'Active', -1), ('EST1', 'Active', -1)")
        ' EST1's lines are an activity of 4 hours at 60 (4 × 60 = 240) and an expense of 2 units
        ' at 40 (2 × 40 = 80). The totals checked on B2 must match these.
        Exec("INSERT INTO BudgetActivity (BAID, BudgetID, EmployeeID, ActivityID, BAHours, BARate) VALUES (?, 'EST1', 'E1', 'A1', 4, 60)", Guid.NewGuid())
        Exec("INSERT INTO BudgetExpense (BEID, BudgetID, ExpID, BEUnits, BEAmt) VALUES (?, 'EST1', 'X1', 2, 40)", Guid.NewGuid())
        Menu("mnuProjects", "mnuProjectsEstimate")
        Dim f As frmEstimate = Application.OpenForms.OfType(Of frmEstimate)().Single()
        ' Set before the click, so the tick that finds the panel fills it with these values.
        _newID = "B2" : _basedOn = "EST1" : _convert = True
        ' TB_ToolClick is not public, so it is reached through reflection and given the screen's
        ' kNew tool as a real click would be.
        Answering(Sub() f.GetType().GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.TB, New ToolClickEventArgs(f.TB.Tools("kNew"), Nothing)}))
        Assert.Empty(_shown)
        Assert.Equal(0, CInt(Scalar("SELECT IsEstimate FROM Budget WHERE BudgetID = 'B2'")))
        Assert.Equal(240.0, CDbl(Scalar("SELECT BAHours * BARate FROM BudgetActivity WHERE BudgetID = 'B2' AND ActivityID = 'A1'")))
        Assert.Equal(80.0, CDbl(Scalar("SELECT BEUnits * BEAmt FROM BudgetExpense WHERE BudgetID = 'B2' AND ExpID = 'X1'")))
    End Sub

    <Fact>
    Public Sub NewBudgetBasedOnAnotherTakesThatBudgetsExpenses()
        ' A0's expense comes to 1 × 5 = 5 and B1's to 2 × 40 = 80. A sum of 80 for B2 therefore
        ' shows the lines came from B1, not from the budget on screen.
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('A0', 'Active', 0), ('B1', 'Active', 0)")
        Exec("INSERT INTO BudgetExpense (BEID, BudgetID, EmployeeID, ExpID, BEUnits, BEAmt, BEMarkup, BETax1_Rate, BETax2_Rate, BETax3_Rate) VALUES (?, 'A0', 'E1', 'X1', 1, 5, 0, 0, 0, 0), (?, 'B1', 'E1', 'X1', 2, 40, 0, 0, 0, 0)", Guid.NewGuid(), Guid.NewGuid())
        Menu("mnuProjects", "mnuProjectsBudget")
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        ' Confirms the screen opened on A0, so the based-on choice is the only thing that can pick
        ' B1.
        Assert.Equal("A0", f.cmbBudgetID.Text)
        ' Made from B1 while A0 is shown.
        _newID = "B2" : _basedOn = "B1"
        Answering(Sub() f.GetType().GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.TB, New ToolClickEventArgs(f.TB.Tools("kNew"), Nothing)}))
        Assert.Empty(_shown)
        Assert.Equal(80.0, CDbl(Scalar("SELECT SUM(BEUnits * BEAmt) FROM BudgetExpense WHERE BudgetID = 'B2'")))
    End Sub

    <Fact>
    Public Sub EmployeeWithAnApostropheChosenOnALineTakesTheFeeScheduleRate()
        ' The doubled apostrophe is the SQL escape, so the stored ID is O'Neil.
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('O''Neil', 'ONeil', 'Active', 0)")
        Exec("INSERT INTO FeeSchedule (FSID, FSName, Status) VALUES ('F1', 'Standard', 'Active')")
        ' The schedule rate of 130 applies to activity A1 for this employee. B1 uses schedule F1,
        ' and its line starts at a rate of 0, so 130 can only come from the schedule.
        Exec("INSERT INTO FeeScheduleDetail (FSCounter, FSID, ActivityID, EmployeeID, FSBillRate) VALUES (?, 'F1', 'A1', 'O''Neil', 130)", Guid.NewGuid())
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate, FSID) VALUES ('B1', 'Active', 0, 'F1')")
        Exec("INSERT INTO BudgetActivity (BAID, BudgetID, ActivityID, BAHours, BARate) VALUES (?, 'B1', 'A1', 2, 0)", Guid.NewGuid())
        Menu("mnuProjects", "mnuProjectsBudget")
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = f.gridBudgetActivity.Rows(0)
        ' The row and its EmployeeID cell are made active, as when the user picks an employee on
        ' the line.
        f.gridBudgetActivity.ActiveRow = r
        f.gridBudgetActivity.ActiveCell = r.Cells("EmployeeID")
        ' The change runs under Answering, so any message box it raises is answered rather than
        ' blocking the test.
        Answering(Sub() r.Cells("EmployeeID").Value = "O'Neil")
        Assert.Equal(130D, CDec(r.Cells("BARate").Value))
    End Sub

    <Fact>
    Public Sub ExpenseTotalCountsALineWithNoMarkupOrTaxStored()
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', 0)")
        ' The markup and tax columns are left out, so they stay empty. The expected total is still
        ' 2 × 40 = 80.
        Exec("INSERT INTO BudgetExpense (BEID, BudgetID, EmployeeID, ExpID, BEUnits, BEAmt) VALUES (?, 'B1', 'E1', 'X1', 2, 40)", Guid.NewGuid())
        Menu("mnuProjects", "mnuProjectsBudget")
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        f.fp_BudgetExpenseTotal()
        ' Compared with the program's own currency format, at its DecimalPlaces setting.
        Assert.Equal(FormatCurrency(80, DecimalPlaces), f.lblExpenseTot.Text)
    End Sub

    <Fact>
    Public Sub NewExpenseFeeScheduleIsMadeFromTheNewIDPanel()
        ' A new file has none: declining the wizard goes to the screen's own New.
        _newID = "EFS1"
        ' "No" is the button pressed on the question this screen asks.
        _answer = "No"
        Menu("mnuView", "mnuViewFeeExp")
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Assert.Equal("EFS1", f.cmbExpFS.Text)
        ' A schedule made from the panel is stored as Active.
        Assert.Equal("Active", Scalar("SELECT Status FROM FeeScheduleExp WHERE FSExpID = 'EFS1'"))
        ' Opened again, it shows the schedule with its blank entry row.
        Answering(Sub() f.Close())
        Menu("mnuView", "mnuViewFeeExp")
        f = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Assert.Equal("EFS1", f.cmbExpFS.Text)
        ' The last grid row is the blank entry row, which has no FSCounter yet.
        Assert.Equal("", f.gridFSExp.Rows(f.gridFSExp.Rows.Count - 1).Cells("FSCounter").Text)
    End Sub

    <Fact>
    Public Sub EmployeeControlShowsTheEmployeesProjects()
        ' This row links employee E1 to project P1:, the one the constructor seeded.
        Exec("INSERT INTO EmployeeControl (EmployeeControlID, EmployeeID, ControlType, ControlID) VALUES (?, 'E1', 1, 'P1:')", Guid.NewGuid())
        Menu("mnuSettings", "mnuEmpControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        ' The title is built from the employee custom label read in the constructor.
        Assert.Equal(gs_Employee_CusLabels(0) & " Control", f.Text)
        Assert.Equal("E1", CStr(f.cmbEmployeeID.Value))
        ' In this view the first choice lists projects.
        Assert.Equal(gs_Project_CusLabels(0), f.radEmployee.Text)
        f.radEmployee.Checked = True
        ' The second cell of each assigned row is checked for the project ID.
        Assert.Contains("P1:", f.gridAssigned.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(x) x.Cells(1).Text))
    End Sub

End Class
