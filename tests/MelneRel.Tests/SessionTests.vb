Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>The session jobs of the main window on a new Access data file: switch user, custom labels, archive and restore, exit.</summary>
Public Class SessionTests
    Inherits DataFileTest

    ''' <summary>
    ''' Each test starts with the main window shown on the new data file, its startup boxes answered
    ''' OK, and tool clicks let through.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        gs_DBPwd = "admin"
        ' AppPath is the test's folder without a trailing separator.
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        AnswerOnce("OK", Sub() frmMain.DefInstance.Show())
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>
    ''' Tests turn security on and change the user, so both are reset before the base class cleans
    ''' up.
    ''' </summary>
    Public Overrides Sub Dispose()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Runs pAction; each message box it opens is kept and answered with the button pAnswer (else OK). Another modal window of the
    ''' program is handed once to pDialog (the user's part, run from the message loop), else closed. Each window is answered once
    ''' (DataFileTest's Answering answers at each tick and keeps other windows' titles, which the archive and exit need otherwise).
    ''' </summary>
    Private Sub AnswerOnce(ByVal pAnswer As String, ByVal pAction As Action, Optional ByVal pDialog As Action(Of Form) = Nothing)
        ' Forms already handled are skipped at later ticks, so a window that stays open for a
        ' moment is not answered twice.
        Dim handled As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal OrElse handled.Contains(f) Then Continue For
                                       handled.Add(f)
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If fi Is Nothing Then
                                           ' BeginInvoke posts pDialog to run after this tick
                                           ' returns, inside the dialog's own message loop, so the
                                           ' user's part can open further boxes that later ticks
                                           ' answer.
                                           If pDialog Is Nothing Then f.Close() Else f.BeginInvoke(pDialog, f)
                                           Continue For
                                       End If
                                       ' _shown is kept by DataFileTest.
                                       _shown.Add(CStr(fi.GetValue(f)))
                                       ' OrderBy puts buttons whose text is pAnswer first (False
                                       ' sorts before True), and the first button that is pAnswer
                                       ' or "OK" is clicked, so a box with only OK gets OK when
                                       ' Yes was asked for.
                                       Dim b As Button = f.Controls.OfType(Of Button)().OrderBy(Function(x) x.Text.Replace("&", "") <> pAnswer).FirstOrDefault(Function(x) x.Text.Replace("&", "") = pAnswer OrElse x.Text = "OK")
                                       If b Is Nothing Then f.Close() Else b.PerformClick()
                                   Next
                               End Sub
            t.Start()
            pAction()
        End Using
    End Sub

    Private Sub MenuOnce(ByVal pMenu As String, ByVal pTool As String, Optional ByVal pAnswer As String = "OK", Optional ByVal pDialog As Action(Of Form) = Nothing)
        Dim m As frmMain = frmMain.DefInstance
        ' The popup menu pMenu is looked up first, then its tool pTool, and the handler is called
        ' with that tool as a click would call it.
        AnswerOnce(pAnswer, Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pTool), Nothing)), pDialog)
    End Sub

    <Fact>
    Public Sub LoginAsAnotherUserClosesTheScreensAndLoadsTheUsersSecurity()
        ' JANE may not use the Activity codes (Main right 1; the field after the password is not a right).
        Assert.Equal(0, gf_setSecuritySettings(0, "JANE", DoEncrypt("pw") & "|1|0|", ""))
        ' Security is on, so the login loads JANE's rights.
        gb_SecurityOn = True
        ' A memorized report is in the menu: the login builds that menu again (once, not for ever).
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport) VALUES (?, 'Acme only', 'Client\Client List.rpt')", Guid.NewGuid())
        ' The menu holds one memorized report before the login.
        frmMain.DefInstance.fp_AddMemorizedReports()
        ' A screen is opened first, to show that the login closes it.
        MenuOnce("mnuView", "mnuSettingsCompany")
        Assert.True(frmMain.DefInstance.IsLoaded("frmCompany"))
        MenuOnce("mnuFile", "mnuFileLogin", pDialog:=Sub(f)
                                                     Dim l As frmLogin = CType(f, frmLogin)
                                                     ' Typed in lower case: the user ID is kept as typed,
                                                     ' while the user log records JANE.
                                                     l.txtUserID.Text = "jane"
                                                     l.txtPassword.Text = "pw"
                                                     l.cmdOK.PerformClick()
                                                 End Sub)
        Assert.False(frmMain.DefInstance.IsLoaded("frmCompany"))
        Assert.Equal("jane", gs_UserID)
        ' Activity codes are disabled because JANE's right 1 is 0.
        Assert.False(frmMain.DefInstance.MainMenu.Tools("mnuViewActivity").SharedProps.Enabled)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BQUsers WHERE EmployeeID = 'JANE'")))
        ' There is still one entry after the login has rebuilt the menu.
        Assert.Equal(1, CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools.Count)
    End Sub

    <Fact>
    Public Sub LoginClosesBothScreensOfOneKindOutsideMdi()
        ' Finally resets the flag even when an assertion fails.
        gb_NonMdi = True
        Try
            ' Opened twice, giving two separate windows outside MDI.
            MenuOnce("mnuTimeExpense", "kSimpleTC")
            MenuOnce("mnuTimeExpense", "kSimpleTC")
            Assert.Equal(2, Application.OpenForms.OfType(Of frmSimpleTC)().Count())
            MenuOnce("mnuFile", "mnuFileLogin")
            Assert.Empty(Application.OpenForms.OfType(Of frmSimpleTC)())
        Finally
            gb_NonMdi = False
        End Try
    End Sub

    <Fact>
    Public Sub RenamedClientLabelIsShownUntilCustomLabelsAreTurnedOff()
        MenuOnce("mnuSettings", "mnuCustomLabel")
        ' Single fails if the menu opened no label screen or more than one.
        Dim f As frmCustomLabel = Application.OpenForms.OfType(Of frmCustomLabel)().Single()
        ' The tree is walked as a TreeView to find the Client node and its Caption child, which
        ' becomes the active node.
        Dim client As TreeNode = CType(f.LabelTree, TreeView).Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Client")
        f.LabelTree.ActiveNode = CType(client.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Caption"), Infragistics.Win.UltraWinTree.UltraTreeNode)
        f.txtCaption.Text = "Customer"
        ' The private toolbar handler is invoked through reflection with the save tool.
        AnswerOnce("OK", Sub() GetType(frmCustomLabel).GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.TB, New ToolClickEventArgs(f.TB.Tools("kSave"), Nothing)}))
        Assert.Equal("Customer", Scalar("SELECT cFieldCaption FROM CustomLabel WHERE cTableName = 'Client' AND cFieldName = 'Caption'"))
        Dim m As frmMain = frmMain.DefInstance
        ' The caption keeps its numeral "3. " before the new label.
        Assert.Equal("3. Customer", m.MainMenu.Tools("mnuViewClient").SharedProps.Caption)
        Dim off As StateButtonTool = CType(CType(m.MainMenu.Tools("mnuSettingsUtils"), PopupMenuTool).Tools("mnuCustomLabelsOff"), StateButtonTool)
        ' Turning custom labels off gives the default "Clients", and turning them on again brings
        ' "Customer" back.
        AnswerOnce("OK", Sub() off.Checked = True)
        Assert.Equal("3. Clients", m.MainMenu.Tools("mnuViewClient").SharedProps.Caption)
        AnswerOnce("OK", Sub() off.Checked = False)
        Assert.Equal("3. Customer", m.MainMenu.Tools("mnuViewClient").SharedProps.Caption)
    End Sub

    <Fact>
    Public Sub ArchivedClientLeavesTheDataFileAndIsRestored()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('P1:', 'C1', 'Tower', 'Active')")
        Exec("INSERT INTO TimeEntry (TEID, ProjectID, EmployeeID, ActivityID, TEDate, TEHours) VALUES (?, 'P1:', 'E1', 'A1', ?, 2)", Guid.NewGuid(), Today)
        ' The first archive asks to create <data file>.ar9.
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        ' Archive and restore both select the first grid row and click Begin, answering Yes.
        Dim begin As Action = Sub()
                                  f.GridProjCli.Rows(0).Selected = True
                                  AnswerOnce("Yes", Sub() GetType(frmArchiveRestore).GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.TB, New ToolClickEventArgs(f.TB.Tools("kBegin"), Nothing)}))
                              End Sub
        f.optArchive.PerformClick()
        f.optClient.PerformClick()
        begin()
        Assert.Contains("Data Archiving was Successful ", _shown)
        ' The sum of both counts is 0, so neither the client nor its time entry is left in the
        ' data file.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Client")) + CInt(Scalar("SELECT COUNT(*) FROM TimeEntry")))
        Dim live As String = gs_ConnectString
        ' The archive is the data file with .mdb replaced by .ar9; Scalar follows
        ' gs_ConnectString, so this reads the archive.
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Client WHERE ClientID = 'C1'")) + CInt(Scalar("SELECT COUNT(*) FROM TimeEntry WHERE ProjectID = 'P1:'")))
        ' Switched back at once, since the program also uses gs_ConnectString.
        gs_ConnectString = live
        f.optRestore.PerformClick()
        f.optClient.PerformClick()
        begin()
        Assert.Equal("Acme", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'C1'"))
        Assert.Equal(2.0, CDbl(Scalar("SELECT TEHours FROM TimeEntry WHERE ProjectID = 'P1:'")))
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        ' After the restore, the archive holds none of the client, project or time entry.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Client")) + CInt(Scalar("SELECT COUNT(*) FROM TimeEntry")) + CInt(Scalar("SELECT COUNT(*) FROM Project")))
        gs_ConnectString = live
    End Sub

    ''' <summary>Selects the projects pIDs in the archive screen's grid and clicks Begin, answering Yes.</summary>
    Private Sub BeginWithProjects(ByVal f As frmArchiveRestore, ByVal ParamArray pIDs() As String)
        ' Each row is selected only if its first cell is among pIDs, so rows selected by an
        ' earlier run are cleared.
        For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In f.GridProjCli.Rows
            r.Selected = pIDs.Contains(r.Cells(0).Text)
        Next
        AnswerOnce("Yes", Sub() GetType(frmArchiveRestore).GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.TB, New ToolClickEventArgs(f.TB.Tools("kBegin"), Nothing)}))
    End Sub

    <Fact>
    Public Sub ArchivedProjectsKeepTheEntriesEachOwnBoxTakesFromTheFile()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P2', 'C1', 'Bridge', 'Active')")
        Exec("INSERT INTO TimeEntry (TEID, ProjectID, EmployeeID, ActivityID, TEDate, TEHours, TEBillStatus) VALUES (?, 'C1:P2', 'E1', 'A1', ?, 3, 'U')", Guid.NewGuid(), Today)
        Exec("INSERT INTO ExpenseLog (ELID, ProjectID, EmployeeID, ExpID, ELDate, ELUnits, ELCost, ELBilled) VALUES (?, 'C1:P2', 'E1', 'X1', ?, 1, 40, 'U')", Guid.NewGuid(), Today)
        Dim tr As Guid = Guid.NewGuid()
        Exec("INSERT INTO TransactionTable (TransactionID, ProjectID, ClientID, TransactionInvNum) VALUES (?, 'C1:P2', 'C1', '1001')", tr)
        Exec("INSERT INTO ManInvDetail (ManInvDetailID, TransactionID, ManInvDetailDesc, ManInvDetailAmt) VALUES (?, ?, 'Site visit', 250)", Guid.NewGuid(), tr)
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        f.optArchive.PerformClick()
        f.optProject.PerformClick()
        ' Tower keeps only its billed entries in the file; Bridge's box is left alone, so all of Bridge goes.
        f.GridProjCli.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(Function(r) r.Cells(0).Text = "C1:P1").Cells("colCheck").Value = True
        BeginWithProjects(f, "C1:P1", "C1:P2")
        Assert.Contains("Data Archiving was Successful ", _shown)
        ' None of Bridge's time, expense or invoice detail rows are left in the data file.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM TimeEntry")) + CInt(Scalar("SELECT COUNT(*) FROM ExpenseLog")) + CInt(Scalar("SELECT COUNT(*) FROM ManInvDetail")))
        Dim live As String = gs_ConnectString
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        ' Joined into one string: 3 hours, a cost of 40 and the detail text, all read from the
        ' archive.
        Assert.Equal("3|40|Site visit", Scalar("SELECT TEHours FROM TimeEntry WHERE ProjectID = 'C1:P2'") & "|" & Scalar("SELECT ELCost FROM ExpenseLog WHERE ProjectID = 'C1:P2'") & "|" & Scalar("SELECT ManInvDetailDesc FROM ManInvDetail WHERE TransactionID = ?", tr))
        gs_ConnectString = live
    End Sub

    <Fact>
    Public Sub ArchiveAfterAFailedOneCopiesEachTimeEntryOnce()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        Exec("INSERT INTO TimeEntry (TEID, ProjectID, EmployeeID, ActivityID, TEDate, TEHours) VALUES (?, 'C1:P1', 'E1', 'A1', ?, 2)", Guid.NewGuid(), Today)
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        f.optArchive.PerformClick()
        f.optProject.PerformClick()
        ' The archive file lacks a time entry column of the data file, so the first run fails and is undone.
        Exec("ALTER TABLE TimeEntry ADD COLUMN TENote2 TEXT")
        BeginWithProjects(f, "C1:P1")
        ' The failed run showed no success message.
        Assert.DoesNotContain("Data Archiving was Successful ", _shown)
        Dim live As String = gs_ConnectString
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        ' The same column is added to the archive, so the second run can copy the entry.
        Exec("ALTER TABLE TimeEntry ADD COLUMN TENote2 TEXT")
        gs_ConnectString = live
        BeginWithProjects(f, "C1:P1")
        Assert.Contains("Data Archiving was Successful ", _shown)
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        ' Exactly one copy: the undone run left no entry behind in the archive.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TimeEntry")))
        gs_ConnectString = live
    End Sub

    <Fact>
    Public Sub ProjectTheArchiveCannotTakeStaysInTheDataFile()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        ' The archive file lacks a project column of the data file, so the project is not copied.
        Exec("ALTER TABLE Project ADD COLUMN ProjectNote2 TEXT")
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        f.optArchive.PerformClick()
        f.optProject.PerformClick()
        BeginWithProjects(f, "C1:P1")
        Assert.DoesNotContain("Data Archiving was Successful ", _shown)
        ' The project is still in the data file after the failed run.
        Assert.Equal("Tower", Scalar("SELECT ProjectName FROM Project WHERE ProjectID = 'C1:P1'"))
    End Sub

    <Fact>
    Public Sub ProjectTheDataFileCannotTakeStaysInTheArchive()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        f.optArchive.PerformClick()
        f.optProject.PerformClick()
        ' The project is archived first; then the archive's project table gains a column the data
        ' file lacks.
        BeginWithProjects(f, "C1:P1")
        ' The data file lacks a project column of the archive file, so the project is not restored.
        Dim live As String = gs_ConnectString
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        Exec("ALTER TABLE Project ADD COLUMN ProjectNote2 TEXT")
        gs_ConnectString = live
        f.optRestore.PerformClick()
        f.optProject.PerformClick()
        BeginWithProjects(f, "C1:P1")
        ' The restore shows no success message, and the project stays in the archive.
        Assert.DoesNotContain("Data Restored Successfully ", _shown)
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        Assert.Equal("Tower", Scalar("SELECT ProjectName FROM Project WHERE ProjectID = 'C1:P1'"))
        gs_ConnectString = live
    End Sub

    <Fact>
    Public Sub ProjectsAfterOneAlreadyArchivedAreStillArchivedAndRestored()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P2', 'C1', 'Bridge', 'Active')")
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        Dim live As String = gs_ConnectString
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        ' Tower is put in the archive beforehand, so its archiving meets a project that is already
        ' there.
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        gs_ConnectString = live
        f.optArchive.PerformClick()
        f.optProject.PerformClick()
        BeginWithProjects(f, "C1:P1", "C1:P2")
        gs_ConnectString = live.Replace(".mdb", ".ar9")
        ' Bridge still reached the archive.
        Assert.Equal("Bridge", Scalar("SELECT ProjectName FROM Project WHERE ProjectID = 'C1:P2'"))
        gs_ConnectString = live
        ' Tower is in the data file again, so its restore fails; Bridge's still goes through.
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        f.optRestore.PerformClick()
        f.optProject.PerformClick()
        BeginWithProjects(f, "C1:P1", "C1:P2")
        ' Bridge came back to the data file.
        Assert.Equal("Bridge", Scalar("SELECT ProjectName FROM Project WHERE ProjectID = 'C1:P2'"))
    End Sub

    <Fact>
    Public Sub RestoredProjectKeepsItsInvoiceMemo()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('C1:P1', 'C1', 'Tower', 'Active')")
        Exec("INSERT INTO TransactionTable (TransactionID, ProjectID, ClientID, TransactionInvNum, TransactionMemo) VALUES (?, 'C1:P1', 'C1', '1001', 'Net 30 agreed')", Guid.NewGuid())
        MenuOnce("mnuSettingsUtils", "mnuArchive", "Yes")
        Dim f As frmArchiveRestore = frmArchiveRestore.DefInstance
        f.optArchive.PerformClick()
        f.optProject.PerformClick()
        BeginWithProjects(f, "C1:P1")
        ' The project's invoice row left the data file along with it.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM TransactionTable")))
        f.optRestore.PerformClick()
        f.optProject.PerformClick()
        BeginWithProjects(f, "C1:P1")
        ' The memo came back with the restore.
        Assert.Equal("Net 30 agreed", Scalar("SELECT TransactionMemo FROM TransactionTable WHERE TransactionInvNum = '1001'"))
    End Sub

    <Fact>
    Public Sub ExitLogsOffAndRemindsOfTheBackupOnItsSchedule()
        ' A logon row is written so that the exit can be seen removing it.
        gf_UserLog(gs_UserID, "LOGON")
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BQUsers")))
        ' The backup reminder is set to come at exit.
        ff_WriteSettings("REMINDER", "EXIT", "TRUE")
        Dim m As frmMain = frmMain.DefInstance
        ' Yes to the exit, and to the backup, whose file dialog is then closed.
        MenuOnce("mnuFile", "mnuFileExit", "Yes")
        ' The exit disposes the main window.
        Assert.True(m.IsDisposed)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM BQUsers")))
        ' After the exit, TOTAL_RUNS reads "1".
        Assert.Equal("1", gf_GetSettings("MISC", "TOTAL_RUNS"))
        ' Only two boxes appear: the exit question, then the reminder.
        Assert.Equal(2, _shown.Count)
        Assert.StartsWith("Do you wish to exit", _shown(0))
        Assert.StartsWith(" Reminder to backup your data file.", _shown(1))
    End Sub

End Class
