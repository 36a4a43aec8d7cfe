Imports System.IO
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>Allocations typed into Project Control's Allocate tab, on a data file with an employee, an activity and a project.</summary>
Public Class AllocateTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('HARBOR', 'Harbor', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub, EmpBillRate) VALUES ('JDOE', 'Doe', 'John', 'Active', 0, 80)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('DES:PLAN', 'Planning', -1)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('HARBOR:001', 'Dock', 'HARBOR', 'Active')")
    End Sub

    <Fact>
    Public Sub FirstAllocationStaysShownOnceSaved()
        Menu("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        f.TBProjCtrl.Tabs(1).Selected = True
        Dim g As UltraGrid = CType(f.Controls.Find("grdEmployeeProjectData", True).Single(), UltraGrid)
        ' The empty grid's add row: employee, item, units, Tab out of the row (the allocation is saved).
        Answering("OK", Sub() GridTabTests.Typing(g, CType(g, DataGridView).NewRowIndex, "EmployeeID", "JDOE", "{TAB}", "DES:PLAN", "{TAB}", "40", "{TAB}"))
        Assert.Equal("JDOE|HARBOR:001|DES:PLAN|40.0", CStr(Scalar("SELECT EmployeeID || '|' || ProjectID || '|' || ID || '|' || Units FROM EmployeeProjectData")))
        ' The saved allocation stays shown above the new add row.
        Assert.True(CType(g, DataGridView).Rows.Cast(Of DataGridViewRow)().Single(Function(r) Convert.ToString(r.Cells("EmployeeID").Value) = "JDOE").Visible)
    End Sub

End Class
