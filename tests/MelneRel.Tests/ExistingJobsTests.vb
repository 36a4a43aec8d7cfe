Imports System.Reflection
Imports MelneRel

''' <summary>Clients added, changed and deleted, budgets and estimates opened with their lines, and the company's fiscal year, each on a new data file as the menus start the screens.</summary>
Public Class ExistingJobsTests
    Inherits DataFileTest

    ''' <summary>Types pText into pBox and leaves it, as the user does: the box validates, which writes the text to its binding.</summary>
    Private Shared Sub Type(ByVal pBox As Control, ByVal pText As String)
        pBox.Text = pText
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pBox, {New ComponentModel.CancelEventArgs()})
    End Sub

    <Fact>
    Public Sub ClientIsAddedChangedAndDeleted()
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Dim f As frmClient = frmClient.DefInstance
        Click(f.tbrClient, "New")
        Type(f.txtCliCo, "Acme")
        Assert.Equal({"Client ID is a required field and cannot be left blank."}, Click(f.tbrClient, "Save"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Client")))
        Type(f.txtCliID, "ACME")
        Assert.Empty(Click(f.tbrClient, "Save"))
        Assert.Equal("Acme", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'ACME'"))
        Type(f.txtCliCo, "Acme Corp")
        Assert.Empty(Click(f.tbrClient, "Save"))
        Assert.Equal("Acme Corp", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'ACME'"))
        Assert.Single(Click(f.tbrClient, "Delete", "Yes"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Client")))
    End Sub

    <Fact>
    Public Sub ClientDeletedIsTheActiveOneNotTheRowSelectedBefore()
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('ACME', 'Acme Corp', 'Active')")
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('ZETA', 'Zeta Widgets', 'Active')")
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Dim f As frmClient = frmClient.DefInstance
        ' The user clicks a cell of ZETA: its row is the active one, while ACME's row stays selected.
        f.gridClient.Rows(1).Activated = True
        f.gridClient.Rows(0).Selected = True
        Assert.Equal("ZETA", f.txtCliID.Text)
        Assert.Single(Click(f.tbrClient, "Delete", "Yes"))
        Assert.Equal("ACME|1", Scalar("SELECT MIN(ClientID) & '|' & COUNT(*) FROM Client"))
    End Sub

    <Theory>
    <InlineData("mnuProjectsBudget", 0)>
    <InlineData("mnuProjectsEstimate", -1)>
    Public Sub BudgetOrEstimateOpensOnANewFileAndWithItsLines(ByVal pKey As String, ByVal pIsEstimate As Integer)
        ' A new file has none: the screen offers to make one (the tip, then the new-ID panel, cancelled here).
        Dim ll_Shown As List(Of String) = Menu("mnuProjects", pKey, "Cancel")
        Assert.Equal(2, ll_Shown.Count)
        Assert.StartsWith("Prior to adding new", ll_Shown(0))
        Answering("No", Sub() frmMain.DefInstance.ActiveMdiChild.Close())
        Scalar("INSERT INTO Activity (ActivityID, ActivityBillable) VALUES ('A1', -1)")
        Scalar("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Scalar("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', ?)", pIsEstimate)
        Scalar("INSERT INTO BudgetActivity (BAID, BudgetID, EmployeeID, ActivityID, BAHours, BARate) VALUES (?, 'B1', 'E1', 'A1', 2, 50)", Guid.NewGuid())
        Assert.Empty(Menu("mnuProjects", pKey))
        Dim g As Control = frmMain.DefInstance.ActiveMdiChild.Controls.Find("gridBudgetActivity", True).Single()
        Assert.Equal("A1", CType(g, Infragistics.Win.UltraWinGrid.UltraGrid).Rows(0).Cells("ActivityID").Text)
    End Sub

    <Fact>
    Public Sub CompanyShowsTheFiscalYearTheSetupWizardWrote()
        Scalar("UPDATE Company SET CoFYBeginDate = ?, CoFYEndDate = ?", New Date(2026, 4, 1), New Date(2027, 3, 31))
        Assert.Empty(Menu("mnuView", "mnuSettingsCompany"))
        Dim f As frmCompany = CType(frmMain.DefInstance.ActiveMdiChild, frmCompany)
        Assert.Equal(New Date(Today.Year, 4, 1), f.txtCoFYBeginDate.Value.Date)
        Assert.Equal("31 March", f.txtCoFYEndDate.Text)
    End Sub

End Class
