Imports System.IO
Imports MelneRel

''' <summary>
''' Grids whose columns all fit show them all, from the first: on opening (Activity Codes) and when a cell further right is
''' entered (the service fee schedule), on a data file with an employee and an activity code.
''' </summary>
Public Class GridScrollTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub, EmpBillRate) VALUES ('E1', 'Smith', 'Ann', 'Active', 0, 80)")
        Exec("INSERT INTO Activity (ActivityID, ActivityCode, ActivityDescription, ActivityBillable, IsInActive) VALUES ('A1', 'A1', 'Design', -1, 0)")
    End Sub

    ''' <summary>Each column the grid shows is in view, whole: nothing is scrolled sideways.</summary>
    Private Shared Sub AllInView(ByVal g As DataGridView)
        Application.DoEvents()
        Assert.Equal(0, g.HorizontalScrollingOffset)
        Assert.All(g.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible), Sub(c) Assert.Equal(c.HeaderText & " " & c.Width, c.HeaderText & " " & g.GetColumnDisplayRectangle(c.Index, True).Width))
    End Sub

    <Fact>
    Public Sub ActivityCodesOpenShowingCodeAndSub()
        Assert.Empty(Menu("mnuView", "mnuViewActivity"))
        AllInView(frmActivity.DefInstance.gridActivity)
    End Sub

    <Fact>
    Public Sub ServiceFeeScheduleKeepsTheEmployeeInViewOnTheRates()
        Exec("INSERT INTO FeeSchedule (FSID, FSName, Status) VALUES ('STD', 'Standard', 'Active')")
        Assert.Empty(Menu("mnuView", "mnuViewFee"))
        Dim f As frmFeeShed = Application.OpenForms.OfType(Of frmFeeShed)().Single()
        f.WindowState = FormWindowState.Maximized
        ' The employee typed into the entry row, then the cost rate (its last column) entered.
        Dim v As DataGridView = f.gridFS
        v.Focus()
        v.CurrentCell = v.Rows(v.Rows.Count - 1).Cells("EmployeeID")
        v.BeginEdit(True)
        v.EditingControl.Text = "E1"
        v.NotifyCurrentCellDirty(True)
        v.EndEdit()
        v.CurrentCell = v.CurrentRow.Cells("FSCostRate")
        AllInView(v)
    End Sub

    <Fact>
    Public Sub ManualInvoiceTimeDetailsOpenShowingTheFirstColumn()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('HARBOR', 'Harbor', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('HARBOR:001', 'Dock', 'HARBOR', 'Active')")
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDescription, TEDate, TEHours, TEBillRate, TEBill, WUD, TETax1, TETax2, TETax3, TEPosted, TEBillStatus) VALUES (?, 'E1', 'HARBOR:001', 'A1', 'Drawing', ?, 2, 50, -1, 1, 0, 0, 0, -1, 'N')", Guid.NewGuid(), Today)
        Menu("mnuBilling", "mnuBillingManInv")
        Dim f As frmManInv = Application.OpenForms.OfType(Of frmManInv)().Single()
        f.cmbProj.Value = "HARBOR:001"
        Answering("Yes", Sub() GetType(Infragistics.Win.UltraWinGrid.UltraCombo).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.cmbProj, {EventArgs.Empty}))
        ' Time...: the entries' list, then the entry selected and Edit: its edit grid; each from its first column.
        Click(f.TB, "kTD")
        Dim td As frmMITD = Application.OpenForms.OfType(Of frmMITD)().Single()
        AllInView(td.gridTD)
        td.gridTD.Rows(0).Selected = True
        Click(td.TB, "kEdit")
        AllInView(td.gridChgTD)
    End Sub
End Class
