Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' Budgets, estimates and expense fee schedules, each opened from the main window's menu on a data
''' file with a client, an employee, an activity, an expense code and a project.
''' </summary>
Public Class BudgetTests
    Inherits DataFileTest

    ' What the "new ..." panel is given when it opens: the new ID and, optionally, the one it is based on and converted.
    Private _newID As String = "", _basedOn As String = "", _convert As Boolean

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub) VALUES ('E1', 'Smith', 'Ann', 'Active', 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1)")
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost, ExpMarkup) VALUES ('X1', 'Travel', -1, 40, 10)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1:', 'Bridge', 'C1', 'Active')")
        Answering("OK", Sub() frmMain.DefInstance.Show())
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>The user's part in the "new ..." panel: it is filled from _newID/_basedOn/_convert and confirmed; another window is closed.</summary>
    Private Sub NewPanel(ByVal f As Form)
        Dim p As frmPanSEB = TryCast(f, frmPanSEB)
        If p Is Nothing Then f.Close() : Return
        If Not p.Visible OrElse p.Tag IsNot Nothing Then Return
        p.txtNewID.Text = _newID
        p.cmbGenBasedOn.Text = _basedOn
        p.chkConvert.Checked = _convert
        ' Confirmed once, after this tick: what it opens is answered by the next ones.
        p.Tag = "confirmed"
        p.BeginInvoke(Sub()
                          p.cmdOK.PerformClick()
                          p.Tag = Nothing
                      End Sub)
    End Sub

    ''' <summary>Puts pValue in the cell pColumn of the grid's last row, as the user's pick from the cell's list or typing does.</summary>
    Private Shared Sub Enter(ByVal g As UltraGrid, ByVal pColumn As String, ByVal pValue As Object)
        g.Rows(g.Rows.Count - 1).Cells(pColumn).Activate()
        CType(g, DataGridView).CurrentCell.Value = pValue
    End Sub

    <Fact>
    Public Sub NewBudgetIsMadeFromTheNewIDPanel()
        ' A new file has no budget: the screen asks for the new one's ID and makes it.
        _newID = "B1"
        Menu("mnuProjects", "mnuProjectsBudget", "Yes", AddressOf NewPanel)
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        Assert.Equal("B1", f.cmbBudgetID.Text)
        Assert.Equal("Active|0", CStr(Scalar("SELECT Status & '|' & IsEstimate FROM Budget WHERE BudgetID = 'B1'")))
    End Sub

    <Fact>
    Public Sub EstimateConvertedToABudgetMakesTheBudgetWithItsLines()
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('EST1', 'Active', -1)")
        Exec("INSERT INTO BudgetActivity (BAID, BudgetID, EmployeeID, ActivityID, BAHours, BARate) VALUES (?, 'EST1', 'E1', 'A1', 4, 60)", Guid.NewGuid())
        Menu("mnuProjects", "mnuProjectsEstimate", "Yes", AddressOf NewPanel)
        Dim f As frmEstimate = Application.OpenForms.OfType(Of frmEstimate)().Single()
        _newID = "B2" : _basedOn = "EST1" : _convert = True
        Assert.Empty(Answering("Yes", Sub() f.GetType().GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.TB, New ToolClickEventArgs(f.TB.Tools("kNew"), Nothing)}), AddressOf NewPanel))
        Assert.Equal(0, CInt(Scalar("SELECT IsEstimate FROM Budget WHERE BudgetID = 'B2'")))
        Assert.Equal(240.0, CDbl(Scalar("SELECT BAHours * BARate FROM BudgetActivity WHERE BudgetID = 'B2' AND ActivityID = 'A1'")))
    End Sub

    <Fact>
    Public Sub NewExpenseFeeScheduleIsMadeFromTheNewIDPanel()
        ' A new file has none: declining the wizard goes to the screen's own New.
        _newID = "EFS1"
        Menu("mnuView", "mnuViewFeeExp", "No", AddressOf NewPanel)
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Assert.Equal("EFS1", f.cmbExpFS.Text)
        Assert.Equal("Active", Scalar("SELECT Status FROM FeeScheduleExp WHERE FSExpID = 'EFS1'"))
        ' Opened again, it shows the schedule with its blank entry row.
        Answering("No", Sub() f.Close())
        Menu("mnuView", "mnuViewFeeExp", "No", AddressOf NewPanel)
        f = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Assert.Equal("EFS1", f.cmbExpFS.Text)
        Assert.Equal("", f.gridFSExp.Rows(f.gridFSExp.Rows.Count - 1).Cells("FSCounter").Text)
    End Sub

    <Fact>
    Public Sub BudgetLineIsSavedWithItsTotal()
        ' The line takes the employee's bill rate; its total is hours times rate.
        Exec("UPDATE Employee SET EmpBillRate = 80 WHERE EmployeeID = 'E1'")
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', 0)")
        Menu("mnuProjects", "mnuProjectsBudget", "Yes", AddressOf NewPanel)
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        ' The user starts a line on the add row, picks the employee and the activity from their lists and types the hours.
        f.gridBudgetActivity.DisplayLayout.Bands(0).AddNew()
        Enter(f.gridBudgetActivity, "Employee", "E1")
        Enter(f.gridBudgetActivity, "Activity", "A1")
        Enter(f.gridBudgetActivity, "BAHours", 2.5)
        ' Leaving the line saves it.
        Assert.Empty(Answering("OK", Sub() f.gridBudgetActivity.UpdateData()))
        Assert.Equal("E1|A1|Design|2.5|80", CStr(Scalar("SELECT EmployeeID & '|' & ActivityID & '|' & BADescription & '|' & BAHours & '|' & BARate FROM BudgetActivity WHERE BudgetID = 'B1'")))
        Assert.Equal(FormatCurrency(200, 2), f.lblActivityTot.Text)
        ' Opened again, the budget shows the line.
        Answering("No", Sub() f.Close())
        Menu("mnuProjects", "mnuProjectsBudget", "Yes", AddressOf NewPanel)
        f = Application.OpenForms.OfType(Of frmBudg)().Single()
        Assert.Equal("E1|A1|200.00", String.Join("|", {"Employee", "Activity", "Total"}.Select(Function(c) f.gridBudgetActivity.Rows(0).Cells(c).Text)))
    End Sub

    <Fact>
    Public Sub EmployeeControlShowsTheEmployeesProjects()
        Exec("INSERT INTO EmployeeControl (EmployeeControlID, EmployeeID, ControlType, ControlID) VALUES (?, 'E1', 1, 'P1:')", Guid.NewGuid())
        Menu("mnuSettings", "mnuEmpControl", "Yes", AddressOf NewPanel)
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        Assert.Equal(gs_Employee_CusLabels(0) & " Control", f.Text)
        Assert.Equal("E1", CStr(f.cmbEmployeeID.Value))
        ' In this view the first choice lists projects.
        Assert.Equal(gs_Project_CusLabels(0), f.radEmployee.Text)
        f.radEmployee.Checked = True
        Assert.Contains("P1:", f.gridAssigned.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(x) x.Cells(1).Text))
    End Sub

End Class
