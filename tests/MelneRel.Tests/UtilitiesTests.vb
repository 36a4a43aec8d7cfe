Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>The utility jobs of the main window's menus (repair, recalculate, change IDs) and the preference and settings screens, on a new data file.</summary>
Public Class UtilitiesTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        gs_DBPwd = "admin"
        ' Same application path as in TimerTests: the base directory without its trailing
        ' separator.
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gs_Client_CusLabels(0) = "Client"
        gs_Project_CusLabels(0) = "Project"
    End Sub

    ''' <summary>
    ''' Runs pAction; each message box it opens is kept and answered with the button pAnswer. A modal window of the program
    ''' is handed once to pDialog (the user's part; run from the message loop, so that its own message boxes are answered too), else closed.
    ''' </summary>
    Private Sub AnsweringOnce(ByVal pAnswer As String, ByVal pAction As Action, Optional ByVal pDialog As Action(Of Form) = Nothing)
        ' Ticks repeat while a window stays open, so each modal form is remembered once handled.
        ' Otherwise it would be given to pDialog, or closed, again on the next tick.
        Dim handled As New HashSet(Of Form)
        Ticking(Sub(f)
                    If Not f.Modal OrElse handled.Contains(f) Then Return
                    handled.Add(f)
                    Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If fi Is Nothing Then
                        ' BeginInvoke posts pDialog to the message loop instead of running it
                        ' inside the tick handler. That way the message boxes it raises are shown
                        ' from the loop, and later ticks can answer them.
                        If pDialog Is Nothing Then f.Close() Else f.BeginInvoke(pDialog, f)
                        Return
                    End If
                    _shown.Add(CStr(fi.GetValue(f)))
                    ' Button captions are compared with the & accelerator removed, so "&Yes"
                    ' matches "Yes". When no button matches, the box is closed.
                    Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = pAnswer)
                    If b Is Nothing Then f.Close() Else b.PerformClick()
                End Sub, Sub()
                             pAction()
                             ' Processes what pAction left posted, such as a pDialog queued by
                             ' BeginInvoke, before the action counts as finished.
                             Application.DoEvents()
                         End Sub)
    End Sub

    ''' <summary>Clicks the main window's menu item pKey of the menu pMenu (the main window shown first, as after the login).</summary>
    Private Sub MenuOnce(ByVal pMenu As String, ByVal pKey As String, Optional ByVal pAnswer As String = "Yes", Optional ByVal pDialog As Action(Of Form) = Nothing)
        Dim m As frmMain = frmMain.DefInstance
        ' The main window is shown only once, with any message at showing answered OK.
        If Not m.Visible Then AnsweringOnce("OK", Sub() m.Show())
        ' The flag is cleared so that the tool-click handler acts on the click below.
        m.fb_IgnoreToolClick = False
        ' Calls the menu handler directly with the tool pKey taken from the popup menu pMenu.
        ' pAnswer is the button pressed on each message box, "Yes" unless given.
        AnsweringOnce(pAnswer, Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pKey), Nothing)), pDialog)
    End Sub

    <Fact>
    Public Sub RepairTimeEntriesNormalisesStatusClearsOrphansAndFillsNulls()
        Dim te As Guid = Guid.NewGuid()
        ' The entry is built to need repair: bill status 'X', a TransactionID that matches no
        ' transaction, and NULL aHours and amounts. The asserts expect status 'N', the
        ' TransactionID cleared, aHours taken from TEHours (2.5), and zeros.
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, TEDate, TEHours, TEBillStatus, TransactionID, aHours, TETax1, TEBillRate, TECostRate, TEMemoExists) VALUES (?, 'E1', 'P1:', ?, 2.5, 'X', ?, NULL, NULL, NULL, NULL, NULL)", te, Today, Guid.NewGuid())
        MenuOnce("MenuRepairDB", "mnuSettingsUtilsTime")
        Assert.Contains("Time Entry table was repaired successfully", _shown)
        Assert.Equal("N", Scalar("SELECT TEBillStatus FROM TimeEntry"))
        Assert.True(IsDBNull(Scalar("SELECT TransactionID FROM TimeEntry")))
        Assert.Equal(2.5, CDbl(Scalar("SELECT aHours FROM TimeEntry")))
        ' Jet gives NULL for a sum with any NULL term, and CDbl of DBNull throws. This line
        ' therefore also proves that none of the four fields is still NULL.
        Assert.Equal(0, CDbl(Scalar("SELECT TETax1 + TEBillRate + TECostRate + TEMemoExists FROM TimeEntry")))
    End Sub

    <Fact>
    Public Sub RepairExpenseEntriesKeepsLinkedOnesAndFillsNulls()
        Dim tr As Guid = Guid.NewGuid()
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, TransactionInvNum) VALUES (?, 'C1', 'P1:', '1001')", tr)
        ' The first row is orphaned (billed 'Y', a transaction that doesn't exist, NULL amounts).
        ' The second is linked to transaction tr with status 'P' and 3 units. The asserts expect
        ' the first reset and the second left as it was.
        Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ELDate, ELBilled, TransactionID, ELTax1, ELCost, ELMarkup, ELUnits) VALUES (?, 'E1', 'P1:', ?, 'Y', ?, NULL, NULL, NULL, NULL)", Guid.NewGuid(), Today, Guid.NewGuid())
        Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ELDate, ELBilled, TransactionID, ELUnits) VALUES (?, 'E1', 'P1:', ?, 'P', ?, 3)", Guid.NewGuid(), Today, tr)
        MenuOnce("MenuRepairDB", "mnuSettingsUtilsExpense")
        Assert.Contains("Expense Entry table was repaired successfully", _shown)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM ExpenseLog WHERE ELBilled = 'N' AND TransactionID IS NULL AND ELTax1 = 0 AND ELCost = 0 AND ELMarkup = 0 AND ELUnits = 1")))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM ExpenseLog WHERE ELBilled = 'P' AND TransactionID = ? AND ELUnits = 3", tr)))
    End Sub

    <Fact>
    Public Sub RepairOtherTablesTrimsIdsAndSumsEarlierInvoices()
        ' The client ID has spaces around it, project P1:D names itself as its parent, and P1: has
        ' two invoices in successive months.
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES (' C1 ', 'Acme')")
        Exec("INSERT INTO Project (ProjectID, ProjectCode, ClientID) VALUES ('P1:', 'P1', 'C1')")
        Exec("INSERT INTO Project (ProjectID, ProjectCode, ParentProjectID, ClientID) VALUES ('P1:D', 'P1', 'P1:D', 'C1')")
        Exec("INSERT INTO TransactionTable (TransactionID, ProjectID, TransactionInvNum, TransactionDate, ServiceAmt) VALUES (?, 'P1:', '1001', ?, 100)", Guid.NewGuid(), New Date(2026, 1, 10))
        Exec("INSERT INTO TransactionTable (TransactionID, ProjectID, TransactionInvNum, TransactionDate, ServiceAmt) VALUES (?, 'P1:', '1002', ?, 200)", Guid.NewGuid(), New Date(2026, 2, 10))
        MenuOnce("MenuRepairDB", "mnuSettingsRepairOtherTables")
        Assert.Contains("Table Repair Successfully Completed", _shown)
        Assert.Equal("C1", Scalar("SELECT ClientID FROM Client"))
        ' The self-referencing parent is expected to become P1:, the project that shares code P1.
        Assert.Equal("P1:", Scalar("SELECT ParentProjectID FROM Project WHERE ProjectID = 'P1:D'"))
        ' The second invoice's billed-to-date is the first invoice's 100 in service, not its own
        ' 200. Its InvoiceDate is expected to be its TransactionDate.
        Assert.Equal(100, CDbl(Scalar("SELECT calcServiceAmtBilledtoDate FROM TransactionTable WHERE TransactionInvNum = '1002'")))
        Assert.Equal(New Date(2026, 2, 10), CDate(Scalar("SELECT InvoiceDate FROM TransactionTable WHERE TransactionInvNum = '1002'")))
    End Sub

    <Fact>
    Public Sub RecalculateAccountsSumsEachProjectsHoursAndCosts()
        Exec("INSERT INTO Project (ProjectID, ProjectCode, ClientID) VALUES ('P1:', 'P1', 'C1')")
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, TEDate, TEHours, aHours, TEBillRate, TECostRate, TETax1, TETax2, TETax3, TEXtraWork) VALUES (?, 'E1', 'P1:', ?, 3, 3, 100, 40, 0, 0, 0, 0)", Guid.NewGuid(), Today)
        ' This item's message box is answered OK instead of Yes.
        MenuOnce("MenuRepairDB", "munUtilsRecalcAccount", "OK")
        Assert.Contains("Account summaries successfully updated.", _shown)
        Assert.Equal(3, CDbl(Scalar("SELECT Calc_Total_BHours FROM Project")))
        ' 3 hours × cost rate 40 = 120 and 3 × bill rate 100 = 300, with no extra work counted.
        Assert.Equal(120, CDbl(Scalar("SELECT calc_TotLaborCostWOExtra FROM Project")))
        Assert.Equal(300, CDbl(Scalar("SELECT calc_TotalLaborBillAmtWOExtra FROM Project")))
        Assert.True(frmMain.DefInstance.MainMenu.Tools("munUtilsRecalcAccount").SharedProps.Enabled)
    End Sub

    <Fact>
    Public Sub RepairAndCompactKeepsTheDataFile()
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme')")
        MenuOnce("MenuRepairDB", "mnuSettingsUtilsRepair")
        Assert.Contains("Database Repair Successfully Completed", _shown)
        ' After repair the .Pr file must exist and no file ending in 2.mdb may be left next to the
        ' data file.
        Assert.True(File.Exists(gs_DBDir & ".Pr"))
        Assert.False(File.Exists(gs_DBDir & "2.mdb"))
        Assert.Equal("Acme", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'C1'"))
    End Sub

    ''' <summary>The user's part in the modal change screen: old ID, new ID, OK, then close.</summary>
    Private Shared Function ChangeId(ByVal pOld As String, ByVal pNew As String) As Action(Of Form)
        Return Sub(f As Form)
                   Dim c As frmChange = CType(f, frmChange)
                   c.cmbOldID.Text = pOld
                   c.txtNewID.Text = pNew
                   ToolClick(c.TB, "kOK")
                   ' The change screen is closed after OK, so the menu call returns without a
                   ' modal window left open.
                   c.Close()
               End Sub
    End Function

    <Fact>
    Public Sub ChangeClientIdRenamesItInEveryTable()
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme')")
        Exec("INSERT INTO Project (ProjectID, ProjectCode, ClientID) VALUES ('P1:', 'P1', 'C1')")
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, TransactionInvNum) VALUES (?, 'C1', 'P1:', '1001')", Guid.NewGuid())
        ' Renames client C1 to C9, which must then show in Client, Project and TransactionTable
        ' alike.
        MenuOnce("mnuChange", "mnuChangeClientID", "Yes", ChangeId("C1", "C9"))
        Assert.Equal("Acme", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'C9'"))
        Assert.Equal("C9", Scalar("SELECT ClientID FROM Project"))
        Assert.Equal("C9", Scalar("SELECT ClientID FROM TransactionTable"))
    End Sub

    <Fact>
    Public Sub ChangeProjectIdRenamesItInEveryTable()
        Exec("INSERT INTO Project (ProjectID, ProjectCode, ClientID) VALUES ('P1:', 'P1', 'C1')")
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, TEDate, TEHours) VALUES (?, 'E1', 'P1:', ?, 1)", Guid.NewGuid(), Today)
        Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ELDate, ELUnits) VALUES (?, 'E1', 'P1:', ?, 1)", Guid.NewGuid(), Today)
        ' Project IDs here end with ':'. Typing P2 is expected to give ID P2: and code P2 in
        ' Project, TimeEntry and ExpenseLog.
        MenuOnce("mnuChange", "mnuChangeProjectID", "Yes", ChangeId("P1:", "P2"))
        Assert.Equal("P2", Scalar("SELECT ProjectCode FROM Project WHERE ProjectID = 'P2:'"))
        Assert.Equal("P2:", Scalar("SELECT ProjectID FROM TimeEntry"))
        Assert.Equal("P2:", Scalar("SELECT ProjectID FROM ExpenseLog"))
    End Sub

    <Fact>
    Public Sub PreferenceSavedIsShownWhenThePreferencesOpenAgain()
        MenuOnce("mnuSettings", "mnuSettingsPreferences")
        Dim f As frmPrefrences = frmPrefrences.DefInstance
        f.txtACPrefix.Text = "AC-"
        ' Save is confirmed with OK. At close, the save question is answered No, since the change
        ' is already saved.
        AnsweringOnce("OK", Sub() ToolClick(f.TB, "kSave"))
        AnsweringOnce("No", Sub() ToolClick(f.TB, "kClose"))
        Assert.Equal("AC-", gs_ACPrefix)
        ' Reopening the preferences must show the saved prefix again.
        MenuOnce("mnuSettings", "mnuSettingsPreferences")
        Assert.Equal("AC-", frmPrefrences.DefInstance.txtACPrefix.Text)
    End Sub

    <Fact>
    Public Sub CancelledNewInvoiceFolderKeepsTheFolderChosen()
        MenuOnce("mnuSettings", "mnuSettingsPreferences")
        Dim f As frmPrefrences = frmPrefrences.DefInstance
        f.txtCustInvLoc.Text = _dir
        ' btnCreate_Click is private, so it is invoked by reflection. The file dialog it opens is
        ' cancelled, and the folder typed before must stay.
        AnsweringOnce("OK", Sub() f.GetType().GetMethod("btnCreate_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.btnCreate, EventArgs.Empty}), FileDialog("Cancel"))
        Assert.Equal(_dir, f.txtCustInvLoc.Text)
    End Sub

    <Fact>
    Public Sub FontPickedInThePreferencesIsOfferedForSavingOnClose()
        MenuOnce("mnuSettings", "mnuSettingsPreferences")
        Dim f As frmPrefrences = frmPrefrences.DefInstance
        ' The font dialog is accepted through its AcceptButton. The messages are then cleared so
        ' that only those from closing are checked.
        AnsweringOnce("OK", Sub() f.cmdFont.PerformClick(), Sub(d) d.AcceptButton.PerformClick())
        _shown.Clear()
        AnsweringOnce("No", Sub() ToolClick(f.TB, "kClose"))
        Assert.Equal({"Do you want to Save changes ?"}, _shown)
    End Sub

    <Fact>
    Public Sub InvoiceTemplatePickedInTheSettingsIsSavedToTheDataFile()
        ' The report folder is looked up first, as the start does, before the settings screen
        ' opens.
        gp_GetReportDir()
        MenuOnce("mnuSettings", "mnuSettingsSystem")
        Dim f As frmSettings = frmSettings.DefInstance
        ' The tab key ends in a space, and it must match exactly.
        f.tabSettings.SelectedTab = f.tabSettings.Tabs("Templates ")
        f.cmdDIHr.PerformClick()
        ' Single fails unless exactly one template picker is open.
        Dim pick As frmInvSelection = Application.OpenForms.OfType(Of frmInvSelection)().Single()
        pick.lstReports.SelectedItem = "Hourly Invoices\Hourly Invoice(acc sum).rpc"
        pick.cmdOK.PerformClick()
        Assert.Equal("Hourly Invoices\Hourly Invoice(acc sum).rpc", f.txtDIHr.Text)
        AnsweringOnce("OK", Sub() ToolClick(f.TB, "kSave"))
        AnsweringOnce("No", Sub() ToolClick(f.TB, "kClose"))
        ' The chosen template must be stored under REPORTS/HOURLYINV and shown again when the
        ' settings reopen.
        Assert.Equal("Hourly Invoices\Hourly Invoice(acc sum).rpc", gf_GetSettings("REPORTS", "HOURLYINV"))
        MenuOnce("mnuSettings", "mnuSettingsSystem")
        Assert.Equal("Hourly Invoices\Hourly Invoice(acc sum).rpc", frmSettings.DefInstance.txtDIHr.Text)
    End Sub

    <Fact>
    Public Sub NewDataFilePasswordsDifferingInCaseAreRefused()
        MenuOnce("mnuSettings", "mnuSettingsSystem")
        Dim f As frmSettings = frmSettings.DefInstance
        ' The two new passwords differ only in case, and the test expects them refused, with
        ' gs_DBPwd left at admin.
        f.txtOldPwd.Text = "admin" : f.txtNewPwd1.Text = "Secret" : f.txtNewPwd2.Text = "secret"
        Assert.Equal({" The new password in both input boxes are not matching." & vbLf}, Answering("OK", Sub() f.GetType().GetMethod("cmdChange_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.cmdChange, EventArgs.Empty})))
        Assert.Equal("admin", gs_DBPwd)
    End Sub

    ''' <summary>The user's part in the file dialog: the file name pName typed (else the one it offers), then the button pButton.</summary>
    Private Shared Function FileDialog(ByVal pButton As String, Optional ByVal pName As String = Nothing) As Action(Of Form)
        Return Sub(f As Form)
                   ' Takes the first control whose exact type is ComboBox and whose text holds no
                   ' "*", which passes over a box showing a wildcard pattern.
                   If pName IsNot Nothing Then All(f).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("*")).Text = pName
                   All(f).OfType(Of Button)().First(Function(b) b.Text = pButton).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub BackupAndRestoreOfTheDataFile()
        MenuOnce("mnuSettingsUtils", "mnuFileBackup", "Yes", FileDialog("Save"))
        ' Expected backup name: "Co", then today as _yyyyMMdd, then .bak, in the test folder.
        Dim backup As String = Path.Combine(_dir, "Co" & Format(Now, "_yyyyMMdd") & ".bak")
        Assert.Contains("Backup completed: " & backup, _shown)
        Assert.Equal(Format(Now, "Short Date"), gf_GetSettings("REMINDER", "LASTBACKUPON"))
        ' The client is added after the backup. Its absence after restore shows the data file came
        ' back from the backup.
        Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme')")
        MenuOnce("mnuSettingsUtils", "mnuFileRestore", "Yes", FileDialog("Open", backup))
        Assert.Contains("Restore completed.", _shown)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Client")))
    End Sub

    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth first: each child comes before its own descendants, found by recursing through
        ' Controls. c itself is left out.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    <Fact>
    Public Sub NewDataFilePasswordIsKeptEncryptedInTheRegistry()
        ' Expects the registry to hold a value other than the plain password, but one that
        ' decrypts back to admin.
        fp_setDatabaseSettings(gs_DBDir)
        Dim ls_Stored As String = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "PWD", "")
        Assert.NotEqual("admin", ls_Stored)
        Assert.Equal("admin", DoDecrypt(ls_Stored))
    End Sub

    <Fact>
    Public Sub NewDataFileWithoutTheActivityListSaysSo()
        ' Points AppPath at the empty test folder, so the activity list is not found and the
        ' message must say so.
        AppPath = _dir
        Assert.Contains(Answering("OK", Sub() importActivityCodes()), Function(s) s.Contains("Could not find file"))
    End Sub

    <Fact>
    Public Sub NewDataFileActivitiesGetTheirDateOnANonUSMachine()
        Dim ci As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Switches to a non-US culture for the import only. Finally restores the old one even when
        ' the import throws, so later tests are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ps-AF")
        Try
            importActivityCodes()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ci
        End Try
        Assert.Equal(Date.UtcNow.Year, CDate(Scalar("SELECT LastUpdated FROM ActivityGroupDetail WHERE ActivityID = 'GEN:SICK'")).Year)
    End Sub

    <Fact>
    Public Sub UpdateCheckThatCannotReadTheUpdateListSaysSoInsteadOfLatestVersion()
        ' Points the update folder at a folder that doesn't exist. It is reset to "" in Finally.
        ' The asserts then require exactly one message, and not the latest-version one.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "UpdateFolder", Path.Combine(_dir, "NoUpdates"))
        Try
            MenuOnce("mnuFile", "mnuGetUpdates", "OK")
        Finally
            GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "UpdateFolder", "")
        End Try
        Assert.Single(_shown)
        Assert.DoesNotContain("You are using the latest version of BillQuick 2008.", _shown)
    End Sub

End Class
