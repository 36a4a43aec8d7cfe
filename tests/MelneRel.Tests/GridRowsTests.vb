Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>
''' Lines typed into the grids' add rows (budget, fee schedules, project control, custom reports, currencies) and
''' child rows under an expanded row (report manager, reminders), each on a data file with a client, an employee,
''' an activity, an expense code and a project.
''' </summary>
Public Class GridRowsTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub, EmpBillRate) VALUES ('E1', 'Smith', 'Ann', 'Active', 0, 80)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A2', 'Survey', -1)")
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost, ExpMarkup) VALUES ('X1', 'Travel', -1, 40, 10)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1:', 'Bridge', 'C1', 'Active')")
    End Sub

    ''' <summary>The user's part in the "new ..." panel: the new ID pID, confirmed.</summary>
    Private Shared Function NewPanel(ByVal pID As String) As Action(Of Form)
        Return Sub(f)
                   Dim p As frmPanSEB = TryCast(f, frmPanSEB)
                   If p Is Nothing Then f.Close() : Return
                   If Not p.Visible OrElse p.Tag IsNot Nothing Then Return
                   p.txtNewID.Text = pID
                   ' Confirmed once, after this tick (the panel is one instance for the whole run).
                   p.Tag = "confirmed"
                   p.BeginInvoke(Sub()
                                     p.cmdOK.PerformClick()
                                     p.Tag = Nothing
                                 End Sub)
               End Sub
    End Function

    ''' <summary>The row (its index on the screen) whose cell pColumn shows pText (a Like pattern).</summary>
    Private Shared Function Find(ByVal g As UltraGrid, ByVal pColumn As String, Optional ByVal pText As String = "") As Integer
        Dim v As DataGridView = g
        Return v.Rows.Cast(Of DataGridViewRow).First(Function(r) Not r.IsNewRow AndAlso CStr(r.Cells(pColumn).FormattedValue) Like pText).Index
    End Function

    ''' <summary>Types pText into the cell pColumn of row pRow (-1: the template add row, which adds the row; -2: the current row) and ends the edit as Tab does.</summary>
    Private Shared Sub Type(ByVal g As UltraGrid, ByVal pRow As Integer, ByVal pColumn As String, ByVal pText As String)
        Dim v As DataGridView = g
        v.FindForm().Activate()
        v.Focus()
        v.CurrentCell = v.Rows(If(pRow = -1, v.NewRowIndex, If(pRow = -2, v.CurrentCell.RowIndex, pRow))).Cells(pColumn)
        v.BeginEdit(True)
        v.EditingControl.Text = pText
        v.NotifyCurrentCellDirty(True)
        v.EndEdit()
    End Sub

    ''' <summary>Clicks the row selector of row pRow as Mono delivers it, down, up and click at its place (a row with child rows shows or hides them).</summary>
    Private Shared Sub ClickRowSelector(ByVal g As UltraGrid, ByVal pRow As Integer)
        Dim r As Drawing.Rectangle = g.GetRowDisplayRectangle(pRow, False)
        For Each ls_On As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(Control).GetMethod(ls_On, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + r.Height \ 2, 0)})
        Next
    End Sub

    ''' <summary>Clicks the cell pColumn of row pRow (-1: the template add row): the row left is saved.</summary>
    Private Shared Sub Leave(ByVal g As UltraGrid, ByVal pRow As Integer, ByVal pColumn As String)
        Dim v As DataGridView = g
        v.CurrentCell = v.Rows(If(pRow < 0, v.NewRowIndex, pRow)).Cells(pColumn)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub BudgetLineIsSavedWithItsTotal()
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', 0)")
        Menu("mnuProjects", "mnuProjectsBudget")
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        f.WindowState = FormWindowState.Maximized
        ' The user types the line into the grid's add row and leaves it: it takes the employee's bill rate.
        Assert.Empty(Answering("OK", Sub()
                                         Type(f.gridBudgetActivity, -1, "Employee", "E1")
                                         Type(f.gridBudgetActivity, 0, "Activity", "A1")
                                         Type(f.gridBudgetActivity, 0, "BAHours", "2.5")
                                         Leave(f.gridBudgetActivity, -1, "Employee")
                                     End Sub))
        Assert.Equal("E1|A1|2.5|80", CStr(Scalar("SELECT EmployeeID & '|' & ActivityID & '|' & BAHours & '|' & BARate FROM BudgetActivity WHERE BudgetID = 'B1'")))
        Assert.Equal(FormatCurrency(200, 2), f.lblActivityTot.Text)
    End Sub

    <Fact>
    Public Sub BudgetExpenseLineIsSavedWithItsAmount()
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', 0)")
        Menu("mnuProjects", "mnuProjectsBudget")
        Dim f As frmBudg = Application.OpenForms.OfType(Of frmBudg)().Single()
        f.WindowState = FormWindowState.Maximized
        ' The expense line is typed into the expense grid's add row: it takes the expense code's cost.
        Assert.Empty(Answering("OK", Sub()
                                         Type(f.gridBudgetExpense, -1, "Employee", "E1")
                                         Type(f.gridBudgetExpense, -2, "Expense", "X1")
                                         Type(f.gridBudgetExpense, -2, "BEUnits", "3")
                                         Leave(f.gridBudgetExpense, -1, "Employee")
                                     End Sub))
        Assert.Equal("E1|X1|3.0|40", CStr(Scalar("SELECT EmployeeID || '|' || ExpID || '|' || BEUnits || '|' || BEAmt FROM BudgetExpense WHERE BudgetID = 'B1'")))
    End Sub

    <Fact>
    Public Sub FirstServiceFeeScheduleTakesLinesAtOnce()
        ' A file with none: the wizard declined, schedule STD is made in the New ID panel; its grid is open for lines.
        Menu("mnuView", "mnuViewFee", "No", NewPanel("STD"))
        Dim f As frmFeeShed = Application.OpenForms.OfType(Of frmFeeShed)().Single()
        Assert.Equal("Active", Scalar("SELECT Status FROM FeeSchedule WHERE FSID = 'STD'"))
        Assert.True(f.gridFS.Enabled AndAlso f.tabFS.Enabled)
    End Sub

    <Fact>
    Public Sub CurrencyIsAddedAndAnothersMultiplierChanged()
        Exec("INSERT INTO CurrencyMultiplier (CurrencyID, Country, CurrentMultiplier, CurrencySymbol) VALUES (?, 'Canada', 1.25, 'C')", Guid.NewGuid())
        Exec("INSERT INTO CurrencyMultiplier (CurrencyID, Country, CurrentMultiplier, CurrencySymbol) VALUES (?, 'Mexico', 17, 'P')", Guid.NewGuid())
        Menu("mnuSettings", "kCurrencyMultiplier")
        Dim f As frmCurrencyMultiplier = Application.OpenForms.OfType(Of frmCurrencyMultiplier)().Single()
        f.WindowState = FormWindowState.Maximized
        Dim g As UltraGrid = f.grdCurrencyType
        ' Japan is typed into the add row and saved when another row is clicked, where the list re-sorts it.
        Assert.Empty(Answering("OK", Sub()
                                         Type(g, -1, "Country", "Japan")
                                         Type(g, -2, "CurrentMultiplier", "150")
                                         Type(g, -2, "CurrencySymbol", "Y")
                                         Leave(g, Find(g, "Country", "Canada"), "Country")
                                         Type(g, Find(g, "Country", "Canada"), "CurrentMultiplier", "1.35")
                                         Leave(g, Find(g, "Country", "Mexico"), "Country")
                                     End Sub))
        Assert.Equal("Canada 1.35|Japan 150 Y|Mexico 17", CStr(Scalar("SELECT group_concat(Country || ' ' || CurrentMultiplier || IIf(Country = 'Japan', ' ' || CurrencySymbol, ''), '|') FROM (SELECT * FROM CurrencyMultiplier ORDER BY Country)")))
        Assert.False(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub ControlHoursAreSavedInProjectControl()
        Menu("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        f.WindowState = FormWindowState.Maximized
        ' On the Allocate tab, the project's control hours of an employee on an activity are typed into the add row.
        f.TBProjCtrl.Tabs(1).Selected = True
        Dim g As UltraGrid = CType(f.Controls.Find("grdEmployeeProjectData", True).Single(), UltraGrid)
        Assert.Empty(Answering("OK", Sub()
                                         Type(g, -1, "EmployeeID", "E1")
                                         Type(g, -2, "ID", "A1")
                                         Type(g, -2, "Units", "12")
                                         Leave(g, -1, "EmployeeID")
                                     End Sub).Where(Function(m) Not m.Contains("Successfully")))
        Assert.Equal("E1|P1:|A1|12.0", CStr(Scalar("SELECT EmployeeID || '|' || ProjectID || '|' || ID || '|' || Units FROM EmployeeProjectData")))
    End Sub

    <Fact>
    Public Sub CustomReportIsAddedToTheList()
        Menu("mnuReports", "kReportList")
        Dim f As frmReportList = Application.OpenForms.OfType(Of frmReportList)().Single()
        f.WindowState = FormWindowState.Maximized
        Dim g As UltraGrid = f.gridReportList
        Assert.Empty(Answering("OK", Sub()
                                         Type(g, -1, "ReportName", "Fees by month")
                                         Type(g, -2, "ReportFileName", "Custom\Fees.rpt")
                                         Leave(g, -1, "ReportName")
                                     End Sub))
        Assert.Equal("Fees by month|Custom\Fees.rpt|Custom", CStr(Scalar("SELECT ReportName || '|' || ReportFileName || '|' || ReportGroup FROM ReportList")))
    End Sub

    <Fact>
    Public Sub TermLeftForTheNextRowIsSavedAndItsNameThenRefused()
        Menu("mnuView", "kTerms")
        Dim t As frmTerms = frmTerms.DefInstance
        Dim v As DataGridView = t.gridTerms
        Assert.Empty(Click(t.TB, "kAddNew"))
        ' In the new row's name cell: Net 30, Tab, 30, a click on the add row; then Net 30 again, and a click on the first row: one message.
        Assert.Equal({" You entered a duplicate Term Name."}, Answering("OK", Sub()
                                                                                   v.EditingControl.Text = "Net 30"
                                                                                   v.CurrentCell = v.CurrentRow.Cells("GraceDays")
                                                                                   v.BeginEdit(True)
                                                                                   v.EditingControl.Text = "30"
                                                                                   Leave(t.gridTerms, -1, "Name")
                                                                                   v.BeginEdit(True)
                                                                                   v.EditingControl.Text = "Net 30"
                                                                                   Leave(t.gridTerms, 0, "Name")
                                                                               End Sub))
        Assert.Equal("Net 30|30", CStr(Scalar("SELECT group_concat(Name || '|' || GraceDays) FROM TermsTable")))
    End Sub

    <Fact>
    Public Sub TabFromANewTermsNameReachesItsGraceDays()
        Menu("mnuView", "kTerms")
        Dim v As DataGridView = frmTerms.DefInstance.gridTerms
        Assert.Empty(Click(frmTerms.DefInstance.TB, "kAddNew"))
        ' Add New opens the new row's Term Name, the first column shown; Tab goes on to its Grace Days.
        Dim ls_Name As String = v.CurrentCell.RowIndex & " " & v.CurrentCell.OwningColumn.Name
        v.GetType().GetMethod("ProcessDataGridViewKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, {New KeyEventArgs(Keys.Tab)})
        Assert.Equal({"Name", "GraceDays"}, v.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name))
        Assert.Equal(ls_Name.Replace("Name", "GraceDays"), v.CurrentCell.RowIndex & " " & v.CurrentCell.OwningColumn.Name)
    End Sub

    <Fact>
    Public Sub ReportPickedFromTheReportManagersListIsPreviewed()
        gp_GetReportDir()
        Menu("mnuReports", "mnuMoreReports")
        Dim f As frmReports = Application.OpenForms.OfType(Of frmReports)().Single()
        Dim g As UltraGrid = f.gridFileList
        ' The Aging group's row selector, marked +, shows its reports under it; a click on one picks it, and Preview shows it.
        Assert.Equal("+", CType(g, DataGridView).Rows(Find(g, "Group", "Aging")).HeaderCell.Value)
        ClickRowSelector(g, Find(g, "Group", "Aging"))
        Leave(g, Find(g, "Group", "Aging Report.rpt"), "Group")
        Click(f.TB, "kPreview")
        Assert.Contains(gs_ReportDir & "Aging\Aging Report.rpt", String.Join(vbLf, Application.OpenForms.OfType(Of frmRptView)().Select(Function(v) CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe())))
    End Sub

    <Fact>
    Public Sub ReminderIsViewedAndOneRemoved()
        Exec("UPDATE Project SET DueDate = ? WHERE ProjectID = 'P1:'", Today)
        Menu("mnuView", "mnuViewReminders")
        Dim f As frmReminder = frmReminder.DefInstance
        Dim g As UltraGrid = f.gridReminder
        ' The project group's row selector shows its reminders; the one clicked is viewed (its project opens), then removed.
        ClickRowSelector(g, Find(g, "ReminderGroupDesc", "Project*"))
        Dim ls_Due As String = "1 Project ?P1:? is due today."
        Leave(g, Find(g, "ReminderGroupDesc", ls_Due), "ReminderGroupDesc")
        Dim ll_Open As Integer = Application.OpenForms.Count
        Click(f.TB, "kView")
        Assert.True(Application.OpenForms.Count > ll_Open)
        Leave(g, Find(g, "ReminderGroupDesc", ls_Due), "ReminderGroupDesc")
        Click(f.TB, "kRemove")
        Assert.Throws(Of InvalidOperationException)(Sub() Find(g, "ReminderGroupDesc", ls_Due))
    End Sub

    <Fact>
    Public Sub ReturnOnATermStartsNoNewRow()
        Menu("mnuView", "kTerms")
        Dim t As frmTerms = frmTerms.DefInstance
        Dim v As DataGridView = t.gridTerms
        Assert.Empty(Click(t.TB, "kAddNew"))
        ' Net 30 in the new term's name, Return (the add row is on top, not under it): it is saved; Close then finds no empty term.
        Assert.Empty(Answering("OK", Sub()
                                         v.EditingControl.Text = "Net 30"
                                         v.EditingControl.PreProcessMessage(Message.Create(v.EditingControl.Handle, &H100, New IntPtr(Keys.Return), IntPtr.Zero))
                                         Application.DoEvents()
                                     End Sub))
        Assert.Equal("Net 30|1", CStr(Scalar("SELECT group_concat(Name || '|' || GraceDays) FROM TermsTable")))
        Assert.Empty(Click(t.TB, "kClose"))
    End Sub

    <Fact>
    Public Sub TermsOpenedAgainKeepTheSavedTermUntouched()
        Exec("INSERT INTO TermsTable (TermID, Name, GraceDays) VALUES (?, 'Net 30', 30)", Guid.NewGuid())
        Exec("INSERT INTO TermsTable (TermID, Name, GraceDays) VALUES (?, 'Net 60', 60)", Guid.NewGuid())
        ' Terms opened, closed and opened again (View › Terms), a name clicked into and left untyped for the next term: no message, the name still shown.
        Assert.Empty(Menu("mnuView", "kTerms"))
        Assert.Empty(Click(frmTerms.DefInstance.TB, "kClose"))
        Assert.Empty(Menu("mnuView", "kTerms"))
        Dim v As DataGridView = frmTerms.DefInstance.gridTerms
        Assert.Empty(Answering("OK", Sub()
                                         Leave(frmTerms.DefInstance.gridTerms, 0, "Name")
                                         v.BeginEdit(True)
                                         Leave(frmTerms.DefInstance.gridTerms, 1, "Name")
                                     End Sub))
        Assert.Equal("Net 30", CStr(v.Rows(0).Cells("Name").FormattedValue))
        Assert.Empty(Click(frmTerms.DefInstance.TB, "kClose"))
    End Sub

    <Fact>
    Public Sub TermsGraceDaysChangedBeforeItsNameIsClickedIsSaved()
        Exec("INSERT INTO TermsTable (TermID, Name, GraceDays) VALUES (?, 'Net 30', 30)", Guid.NewGuid())
        Exec("INSERT INTO TermsTable (TermID, Name, GraceDays) VALUES (?, 'Net 60', 60)", Guid.NewGuid())
        Menu("mnuView", "kTerms")
        Dim g As UltraGrid = frmTerms.DefInstance.gridTerms
        ' Net 30's grace days made 45, its name clicked, then the next term: no message, and 45 is kept under its name.
        Assert.Empty(Answering("OK", Sub()
                                         Type(g, Find(g, "Name", "Net 30"), "GraceDays", "45")
                                         Leave(g, Find(g, "Name", "Net 30"), "Name")
                                         Leave(g, Find(g, "Name", "Net 60"), "Name")
                                     End Sub))
        Assert.Equal("Net 30|45,Net 60|60", CStr(Scalar("SELECT group_concat(Name || '|' || GraceDays) FROM (SELECT * FROM TermsTable ORDER BY Name)")))
    End Sub

    <Fact>
    Public Sub TermsTypedWithTabCloseAskingNothing()
        Menu("mnuView", "kTerms")
        Dim t As frmTerms = frmTerms.DefInstance
        ' Two terms typed with Tab on to the add row, then Close: both saved, no message for the add row nobody typed in.
        Assert.Empty(Answering("OK", Sub() GridTabTests.Typing(t.gridTerms, CType(t.gridTerms, DataGridView).NewRowIndex, "Name", "Net 30", "{TAB}", "30", "{TAB}", "Net 60", "{TAB}", "60", "{TAB}")))
        Assert.Empty(Click(t.TB, "kClose"))
        Assert.Equal("Net 30|30,Net 60|60", CStr(Scalar("SELECT group_concat(Name || '|' || GraceDays) FROM (SELECT * FROM TermsTable ORDER BY Name)")))
    End Sub

End Class
