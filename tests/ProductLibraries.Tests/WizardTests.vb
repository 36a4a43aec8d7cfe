' The wizards' jobs: each launcher as 001 calls it, filled in as a user does.
Public Class WizardTests
    Inherits Harness

    ''' <summary>
    ''' pairs alternates control name and value, hence Step 2; an odd count fails on pairs(i + 1).
    ''' Child requires each name to be unique. A ComboBox gets the first item whose text starts with
    ''' the value; for example "ALL" picks the first item beginning with "ALL". When no item
    ''' matches, FindIndex gives -1 and the selection is cleared.
    ''' </summary>
    Private Shared Sub Fill(ByVal f As Form, ByVal ParamArray pairs() As String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            Dim c As Control = Child(f, pairs(i))
            Dim cmb As ComboBox = TryCast(c, ComboBox)
            If cmb Is Nothing Then
                c.Text = pairs(i + 1)
            Else
                Dim value As String = pairs(i + 1)
                cmb.SelectedIndex = cmb.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString.StartsWith(value))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the connect string and modal mode on the launcher, then drives LaunchMe so the steps
    ''' act on the form it opens.
    ''' </summary>
    Private Sub Launch(ByVal wizard As BQWizards90.WizardLauncher, ByVal ParamArray steps() As Action(Of Form))
        wizard.ConnectString = ConnectString
        wizard.ShowAsModal = True
        Drive(AddressOf wizard.LaunchMe, steps)
    End Sub

    <Fact>
    Public Sub ClientWizard_SavesTheClientInTheAllGroup()
        ' The ID is typed in lower case; the assertions expect it stored as ACME, with Status
        ' Active and membership in the ALL group.
        Launch(New BQClientWiz90.ClientWiz, Sub(f)
                                                Fill(f, "ClientID", "acme", "ClientCompany", "Acme Corp")
                                                Click(f, "&Finish")
                                            End Sub)
        Assert.Empty(Messages)
        Assert.Equal("Acme Corp", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'ACME' AND Status = 'Active'"))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ClientGroupDetail WHERE ClientID = 'ACME' AND CGID = 'ALL'"))
    End Sub

    <Fact>
    Public Sub ClientWizard_RefusesAnIDThatExists()
        Execute("INSERT INTO Client (ClientID, ClientCompany) VALUES ('ACME', 'Old')")
        ' The typed "Acme" meets the existing ACME row. After the message box is answered, the
        ' second step cancels the wizard.
        Launch(New BQClientWiz90.ClientWiz, Sub(f)
                                                Fill(f, "ClientID", "Acme", "ClientCompany", "New")
                                                Click(f, "&Finish")
                                            End Sub, Sub(f) Click(f, "&Cancel"))
        Assert.Equal({"The ID ACME already exists. Please enter a different ID."}, Messages)
        ' group_concat over every row returning only "Old" shows that no second row was added and
        ' the old one was left as it was.
        Assert.Equal("Old", Scalar("SELECT group_concat(ClientCompany) FROM Client"))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM ClientGroupDetail"))
    End Sub

    <Fact>
    Public Sub ProjectWizard_MakesTheProjectCodePhaseOfTheClient()
        Execute("INSERT INTO Client (ClientID, ClientCompany) VALUES ('ACME', 'Acme Corp')")
        Launch(New BQProjectWiz90.ProjectWiz, Sub(f)
                                                  ' The test expects the project ID to be code:phase
                                                  ' in upper case, so "100" plus "a" becomes "100:A".
                                                  ' Type Hourly and status Active are filled in
                                                  ' without being entered.
                                                  Fill(f, "ClientID", "ACME", "ProjectCode", "100", "ProjectPhase", "a", "ProjectName", "Tower")
                                                  Click(f, "&Finish")
                                              End Sub)
        Assert.Empty(Messages)
        Assert.Equal("ACME|Tower|Hourly|Active", Scalar("SELECT ClientID || '|' || ProjectName || '|' || ProjectConType || '|' || ProjectStatus FROM Project WHERE ProjectID = '100:A'"))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ProjectGroupDetail WHERE ProjectID = '100:A'"))
    End Sub

    <Fact>
    Public Sub ServiceFeeScheduleWizard_SavesTheScheduleAndItsRate()
        Launch(New BQSFSWiz90.SFSWiz, Sub(f)
                                          ' "std" is expected as STD in both tables, and the rate
                                          ' row is keyed by FSID, EGID and AGID.
                                          Fill(f, "FSID", "std", "FSName", "Standard", "EGID", "ALL", "AGID", "ALL", "FSBillRate", "150")
                                          Click(f, "&Finish")
                                      End Sub)
        Assert.Empty(Messages)
        Assert.Equal("Standard", Scalar("SELECT FSName FROM FeeSchedule WHERE FSID = 'STD'"))
        Assert.Equal(150.0, CDbl(Scalar("SELECT FSBillRate FROM FeeScheduleDetail WHERE FSID = 'STD' AND EGID = 'ALL' AND AGID = 'ALL'")))
    End Sub

    <Fact>
    Public Sub CompanyWizard_FillsTheDataFilesCompany()
        Launch(New BQCompanyWiz90.CompanyWiz, Sub(f)
                                                  Fill(f, "CoName", "Hill & Co", "CoCity", "Salem")
                                                  Click(f, "&Finish")
                                              End Sub)
        ' The subquery count of 1 shows that the company row was filled in, not added next to
        ' another.
        Assert.Equal("Hill & Co|Salem|1", Scalar("SELECT CoName || '|' || CoCity || '|' || (SELECT COUNT(*) FROM Company) FROM Company"))
    End Sub

    <Fact>
    Public Sub InitialSetupWizard_SetsTheLastInvoiceNumber()
        ' Set up by hand the way Launch does it, because this type has ConnectionString instead of
        ' ConnectString.
        Dim w As New BQInitialSetupWizard90.clsInitialSetup
        w.ShowAsModal = True
        w.ConnectionString = ConnectString
        Drive(AddressOf w.LaunchMe, Sub(f)
                                        Fill(f, "LastInvNum", "5000", "MainServiceTax", "7.5")
                                        Click(f, "&Finish")
                                    End Sub)
        Assert.Equal("5000", Scalar("SELECT LastInvNum FROM Miscellaneous"))
        Assert.Equal(7.5, CDbl(Scalar("SELECT MainServiceTax FROM Company")))
    End Sub

    ''' <summary>Stands for 001's frmProjectJournal: the fields the wizard fills in.</summary>
    Public Class Journal
        Inherits Form
        ''' <summary>
        ''' The fields start as "" so a field the wizard never sets reads as an empty string rather
        ''' than Nothing.
        ''' </summary>
        Public ls_ProjectID As String = ""
        Public ls_LinkID As String = ""
        Public ls_EmployeeID As String = ""
    End Class

    <Fact>
    Public Sub PhasedInvoiceWizard_SetsThePhasesPercentCompleteAndOpensTheJournal()
        ' A parent project P1 with two phases, P1:A and P1:B, both at 0 percent.
        Execute("INSERT INTO Project (ProjectID, ProjectStatus) VALUES ('P1', 'Active');" &
                "INSERT INTO Project (ProjectID, ParentProjectID, ProjectStatus, PercentComplete) VALUES ('P1:A', 'P1', 'Active', 0), ('P1:B', 'P1', 'Active', 0);")
        Dim journal As New Journal
        Dim w As New BQPhasedInv90.FrmPhasedInv(journal)
        w.ConnectString = ConnectString
        ' Rows 0 and 1 get 40 and 100, then Finish is clicked. The second step closes whichever
        ' form is on top afterwards, so Drive can return.
        Drive(Sub() w.LaunchMe(True, False, "JDOE"), Sub(f)
                                                          Dim g As DataGridView = Grid(f)
                                                          g.Rows(0).Cells("PercentComplete").Value = 40
                                                          g.Rows(1).Cells("PercentComplete").Value = 100
                                                          Click(f, "&Finish")
                                                      End Sub, Sub(f) f.Close())
        ' The rows are sorted by ID, so the expected A=40 and B=100 follow grid rows 0 and 1.
        Assert.Equal("P1:A=40,P1:B=100", Scalar("SELECT group_concat(ProjectID || '=' || PercentComplete) FROM (SELECT * FROM Project WHERE ParentProjectID = 'P1' ORDER BY ProjectID)"))
        ' The wizard must hand the parent project's ID to the journal it opens.
        Assert.Equal("P1", journal.ls_ProjectID)
    End Sub
End Class
