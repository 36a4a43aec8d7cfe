Imports System.Reflection
Imports MelneRel

''' <summary>The jobs of the screens the client screen opens (contacts, clone, terms, find, currencies), each run on a new data file as the program reaches it.</summary>
Public Class ClientScreensTests
    Inherits DataFileTest

    ''' <summary>
    ''' The base constructor has already made and opened the data file. The city Springfield is what
    ''' a new contact's address is later checked against.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' ExecuteScalar runs an INSERT as well; it simply returns Nothing.
        Scalar("INSERT INTO Client (ClientID, ClientCompany, ClientCity, Status) VALUES ('ACME', 'Acme Corp', 'Springfield', 'Active')")
    End Sub

    ''' <summary>Types pText into pBox and leaves it, as the user does: the box validates, which writes the text to its binding.</summary>
    Private Shared Sub Type(ByVal pBox As Control, ByVal pText As String)
        pBox.Text = pText
        ' OnValidating is protected, so it is found on Control and invoked by reflection. This
        ' raises the box's Validating handlers without moving focus.
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pBox, {New ComponentModel.CancelEventArgs()})
    End Sub

    ''' <summary>The client screen from the View menu, showing the client ACME.</summary>
    Private Function ClientScreen() As frmClient
        ' Menu returns the texts of the message boxes it met, so empty means the screen opened
        ' without any.
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Return frmClient.DefInstance
    End Function

    <Fact>
    Public Sub ContactIsSavedAndSetAsTheClientsMainContact()
        Dim f As frmClient = ClientScreen()
        ' The first contact of the file: after the tip the screen starts a new one with the client's address.
        Assert.StartsWith("Prior to adding new", Assert.Single(Click(f.TB, "kContacts")))
        ' The contact screen opens with the client's company already filled in.
        Dim c As frmCliCon = frmCliCon.DefInstance
        Assert.Equal("Acme Corp", c.txtCompany.Text)
        Type(c.txtCliConID, "JDOE")
        Type(c.txtFName, "John")
        Type(c.txtLName, "Doe")
        Click(c.TB, "kSave")
        ' One query checks three things: the contact belongs to ACME, kept its last name, and took
        ' the client's city Springfield.
        Assert.Equal("ACME", Scalar("SELECT ClientID FROM ClientContact WHERE CliConID = 'JDOE' AND CliConLName = 'Doe' AND CliConCity = 'Springfield'"))
        ' Setting the main contact asks a single question, answered Yes. Jet stores True as -1.
        Assert.Single(Click(c.tbrCliCon, "kSetMainContact", "Yes"))
        Assert.Equal(-1, CInt(Scalar("SELECT CliConMain FROM ClientContact WHERE CliConID = 'JDOE'")))
        ' The open client screen takes the name; its own save stores it.
        Assert.Equal("John", f.txtFName.Text)
        Click(c.TB, "kClose")
        ' The client screen is saved only after the contact screen closes. The client row must
        ' then hold both John and Doe.
        Click(f.TB, "kSave")
        Assert.Equal("Doe", Scalar("SELECT ClientLName FROM Client WHERE ClientID = 'ACME' AND ClientFName = 'John'"))
    End Sub

    <Fact>
    Public Sub ClientIsClonedUnderANewID()
        ' The fields are set before the screen opens, so the clone has values to copy.
        Scalar("UPDATE Client SET ClientFName = 'Ann', ClientStreet = '1 Main St' WHERE ClientID = 'ACME'")
        Dim f As frmClient = ClientScreen()
        ' pUser records the dialog's title, checks that it proposes ACME, types ACME2 and presses
        ' OK. The list equalling {"Clone"} shows the dialog was met on one tick only and that no
        ' message box appeared.
        Assert.Equal({"Clone"}, Click(f.TB, "kClone", pUser:=Sub(d)
                                                                 _shown.Add(d.Text)
                                                                 Dim c As frmClone = CType(d, frmClone)
                                                                 Assert.Equal("ACME", c.cmbCloneID.Text)
                                                                 c.txtCloneID.Text = "ACME2"
                                                                 ' ToolClick rather than Click, because this runs
                                                                 ' inside the tick of an Answering already under way.
                                                                 ToolClick(c.TB, "kOK")
                                                             End Sub))
        ' Each of the four columns is read separately from ACME2 and joined with |, so all four
        ' must have been copied.
        Assert.Equal("Acme Corp|Ann|1 Main St|Active", String.Join("|", (From col In {"ClientCompany", "ClientFName", "ClientStreet", "Status"} Select Scalar("SELECT " & col & " FROM Client WHERE ClientID = 'ACME2'"))))
        ' The screen moves to the clone once it is made.
        Assert.Equal("ACME2", f.txtCliID.Text)
    End Sub

    <Fact>
    Public Sub TermIsAddedAndDeleted()
        Assert.Empty(Menu("mnuView", "kTerms"))
        Dim t As frmTerms = frmTerms.DefInstance
        ' kAddNew leaves the new row's name cell in edit.
        Assert.Empty(Click(t.TB, "kAddNew"))
        Dim g As Infragistics.Win.UltraWinGrid.UltraGrid = t.gridTerms
        ' The new row's name cell is being edited: the user types the name, then the days, and leaves the row.
        Assert.Empty(Answering("OK", Sub()
                                         CType(g, DataGridView).EditingControl.Text = "Net 45"
                                         ' EndEdit puts the typed name into the cell before
                                         ' GraceDays is set.
                                         CType(g, DataGridView).EndEdit()
                                         g.ActiveRow.Cells("GraceDays").Value = 45
                                         ' Committing the row writes it to TermsTable. Any message
                                         ' box on the way is answered OK.
                                         g.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow)
                                     End Sub))
        Assert.Equal(45, CInt(Scalar("SELECT GraceDays FROM TermsTable WHERE Name = 'Net 45'")))
        ' The row is selected so that kDelete acts on it. Its one confirmation is answered Yes.
        g.ActiveRow.Selected = True
        Assert.Single(Click(t.TB, "kDelete", "Yes"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM TermsTable WHERE Name = 'Net 45'")))
    End Sub

    <Fact>
    Public Sub FindLoadsTheClientFoundByPartOfItsName()
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('ZETA', 'Zeta Widgets', 'Active')")
        Assert.Empty(Menu("mnuEdit", "mnuEditFind"))
        Dim s As frmSearch = frmSearch.DefInstance
        ' Row 3 is taken by index; the next assert confirms it is the Client table before anything
        ' is searched.
        s.gridTables.ActiveRow = s.gridTables.Rows(3)
        Assert.Equal("Client", s.gridTables.ActiveRow.Cells(0).Text)
        ' Lowercase "widg" still finds "Zeta Widgets", while "Acme Corp" has no such text, so
        ' exactly one row is expected.
        s.txtFind1.Text = "widg"
        Assert.Empty(Click(s.TB, "kFind"))
        Assert.Equal("ZETA", Assert.Single(s.gridDetails.Rows).Cells(0).Text)
        ' kLoad opens the found client on the client screen.
        Assert.Empty(Click(s.TB, "kLoad"))
        Assert.Equal("Zeta Widgets", frmClient.DefInstance.txtCliCo.Text)
    End Sub

    <Fact>
    Public Sub FindOfBudgetsByEitherOfTwoWordsListsNoEstimate()
        Scalar("INSERT INTO Budget (BudgetID, IsEstimate) VALUES ('B-ROOF', 0), ('E-ROOF', -1)")
        Assert.Empty(Menu("mnuEdit", "mnuEditFind"))
        Dim s As frmSearch = frmSearch.DefInstance
        ' As with the client search, the assert that follows confirms the row index.
        s.gridTables.ActiveRow = s.gridTables.Rows(1)
        Assert.Equal("Budget", s.gridTables.ActiveRow.Cells(0).Text)
        ' Roof or wall: the estimate has roof too, but only budgets are searched.
        s.txtFind1.Text = "roof"
        s.txtFind2.Text = "wall"
        ' With this option, either word can match. No budget contains "wall", so B-ROOF is found
        ' by "roof" alone.
        s.opt2o.Checked = True
        Assert.Empty(Click(s.TB, "kFind"))
        ' A single row shows E-ROOF, an estimate, was left out although it matches.
        Assert.Equal("B-ROOF", Assert.Single(s.gridDetails.Rows).Cells(0).Text)
    End Sub

    <Fact>
    Public Sub CurrencyIsAddedWithItsRate()
        ' A new file's currencies come from the template file; one stands for them here.
        Scalar("INSERT INTO CurrencyMultiplier (CurrencyID, Country, CurrentMultiplier, CurrencySymbol, DecimalChar, SeparatorChar) VALUES (?, 'United States (Dollar)', 1, '$', '.', ',')", Guid.NewGuid())
        ' The screen opens on the currency row inserted above, without a message box.
        Assert.Empty(Menu("mnuSettings", "kCurrencyMultiplier"))
        Dim c As frmCurrencyMultiplier = Application.OpenForms.OfType(Of frmCurrencyMultiplier)().Single()
        Assert.Empty(Click(c.tblMain, "kAdd"))
        Dim g As Infragistics.Win.UltraWinGrid.UltraGrid = c.grdCurrencyType
        ' The new row's country cell is being edited: the user types the country, then the rate, and leaves the row.
        Assert.Empty(Answering("OK", Sub()
                                         CType(g, DataGridView).EditingControl.Text = "Canada (Dollar)"
                                         CType(g, DataGridView).EndEdit()
                                         g.ActiveRow.Cells("CurrentMultiplier").Value = 1.35
                                         g.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow)
                                     End Sub))
        ' Compared to 5 decimal places, since the stored value is floating point.
        Assert.Equal(1.35, CDbl(Scalar("SELECT CurrentMultiplier FROM CurrencyMultiplier WHERE Country = 'Canada (Dollar)'")), 5)
    End Sub

    <Fact>
    Public Sub CompanySavedClosesWithoutAskingAgain()
        Assert.Empty(Menu("mnuView", "mnuSettingsCompany"))
        ' The company screen is the active MDI child of the main window.
        Dim f As frmCompany = CType(frmMain.DefInstance.ActiveMdiChild, frmCompany)
        ' Focused first, as the user would do before typing.
        f.txtCoName.Focus()
        f.txtCoName.Text = "Acme Testing"
        Click(f.TB, "kSave")
        Assert.Equal("Acme Testing", Scalar("SELECT CoName FROM Company"))
        ' Everything is saved: the screen closes without a second save question.
        Assert.Empty(Click(f.TB, "kClose", "No"))
    End Sub

    <Fact>
    Public Sub CompanyFiscalYearIsSaved()
        Assert.Empty(Menu("mnuView", "mnuSettingsCompany"))
        Dim f As frmCompany = CType(frmMain.DefInstance.ActiveMdiChild, frmCompany)
        f.txtCoName.Focus()
        f.txtCoName.Text = "Acme Testing"
        f.txtCoFYBeginDate.Focus()
        ' The begin date is 1 April 2026, so the day before its anniversary is 31 March 2027.
        f.txtCoFYBeginDate.Value = New Date(2026, 4, 1)
        ' Entering the end date fills in the day before the begin date's anniversary; the save stores both.
        f.txtCoFYEndDate.Focus()
        Click(f.TB, "kSave")
        ' Only day and month are compared: "01 April - 31 March".
        Assert.Equal("01 April - 31 March", CDate(Scalar("SELECT CoFYBeginDate FROM Company")).ToString("dd MMMM") & " - " & CDate(Scalar("SELECT CoFYEndDate FROM Company")).ToString("dd MMMM"))
    End Sub

    <Fact>
    Public Sub ClientClosesUntouchedWithoutAskingToSave()
        Dim f As frmClient = ClientScreen()
        ' "No" would answer a save question, but the empty list shows none was asked.
        Assert.Empty(Click(f.TB, "kClose", "No"))
    End Sub

    <Fact>
    Public Sub ClearAllDeselectsTheClientList()
        Dim f As frmClient = ClientScreen()
        ' The client list opens with its first row selected.
        Assert.True(f.gridClient.Rows(0).Selected)
        Assert.Empty(Click(f.TBFilter, "kClearAll"))
        Assert.False(f.gridClient.Rows(0).Selected)
    End Sub

    <Fact>
    Public Sub GroupsThatCannotBeSavedAreKeptAndTheErrorShown()
        ' ACME already belongs to group N1. In the list, "Priority" has no ID in parentheses while
        ' "North (N1)" does.
        Exec("INSERT INTO ClientGroupDetail (CGDetailID, ClientID, CGID) VALUES (?, 'ACME', 'N1')", Guid.NewGuid())
        Dim lst As New CheckedListBox()
        lst.Items.Add("North (N1)", True)
        lst.Items.Add("Priority", True)
        ' At least one message is shown, and the first CGID read for ACME is still N1.
        Assert.NotEmpty(Answering("OK", Sub() gp_SetLstGroup("ACME", "Client", lst)))
        Assert.Equal("N1", Scalar("SELECT CGID FROM ClientGroupDetail WHERE ClientID = 'ACME'"))
    End Sub

    <Fact>
    Public Sub GroupWhoseNameHasParenthesesIsSavedAndShownChecked()
        Dim lst As New CheckedListBox()
        ' The name itself contains parentheses. The stored ID is DSN, taken from the last pair.
        lst.Items.Add("Design (old) (DSN)", True)
        gp_SetLstGroup("ACME", "Client", lst)
        Assert.Equal("DSN", Scalar("SELECT CGID FROM ClientGroupDetail WHERE ClientID = 'ACME'"))
        ' The item is unchecked so that gp_GetLstGroup, reading the saved row, has to check it
        ' again.
        lst.SetItemChecked(0, False)
        Assert.Empty(Answering("OK", Sub() gp_GetLstGroup("ACME", "Client", lst)))
        Assert.True(lst.GetItemChecked(0))
    End Sub

    <Fact>
    Public Sub ContactOpenedUntouchedClosesWithoutAskingToSave()
        ' With a contact already on file, kContacts shows no tip and opens on JDOE.
        Scalar("INSERT INTO ClientContact (ClientID, CliConID, CliConFName, CliConLName) VALUES ('ACME', 'JDOE', 'John', 'Doe')")
        Dim f As frmClient = ClientScreen()
        Assert.Empty(Click(f.TB, "kContacts"))
        Assert.Equal("JDOE", frmCliCon.DefInstance.txtCliConID.Text)
        Assert.Empty(Click(frmCliCon.DefInstance.TB, "kClose", "No"))
    End Sub

    <Fact>
    Public Sub NewContactSavedOnCloseTakesTheTimestamp()
        Scalar("INSERT INTO ClientContact (ClientID, CliConID, CliConFName, CliConLName) VALUES ('ACME', 'JDOE', 'John', 'Doe')")
        Dim f As frmClient = ClientScreen()
        Assert.Empty(Click(f.TB, "kContacts"))
        Dim c As frmCliCon = frmCliCon.DefInstance
        ' kNew starts a contact; only its ID and last name are typed.
        Click(c.TB, "kNew")
        Type(c.txtCliConID, "ASMITH")
        Type(c.txtLName, "Smith")
        ' Closing asks exactly one question, and Yes saves. JDOE was inserted without LastUpdated,
        ' so the row read back is the one just saved.
        Assert.Single(Click(c.TB, "kClose", "Yes"))
        Assert.Equal("ASMITH", Scalar("SELECT CliConID FROM ClientContact WHERE LastUpdated IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub SecurityOpenedUntouchedClosesWithoutAskingToSave()
        ' Opened from the File menu without a message box.
        Assert.Empty(Menu("mnuFile", "mnuSecurity"))
        Assert.Empty(Click(frmSecurity.DefInstance.TB, "kClose", "No"))
    End Sub

End Class
