Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' Project control, fee schedule assignment, messages, reminders, chart of accounts and the log viewer, each opened as
''' the main window opens it, on a data file with a client, an employee, an activity and a project.
''' </summary>
Public Class ProjectScreensTests
    Inherits DataFileTest

    ''' <summary>
    ''' Each test gets a data file seeded with one active client C1, employee E1, billable activity
    ''' A1 and project P1: under C1, and the main window already shown, before any screen is opened.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' BaseDirectory ends with a directory separator; trimming it leaves AppPath without one at
        ' its end.
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        ' The custom label globals are filled here, before the main window or any screen is
        ' opened.
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub) VALUES ('E1', 'Smith', 'Ann', 'Active', 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('A1', 'Design', -1)")
        ' The project ID ends in a colon; the payment tests at the end pick and type this exact
        ' ID, colon included.
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1:', 'Bridge', 'C1', 'Active')")
        Accepting(Sub() frmMain.DefInstance.Show(), "Yes", "OK")
        ' Cleared after the window is shown, so the flag is False by the time Open sends menu
        ' clicks to the handler.
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>
    ''' Logging globals are reset after the base cleanup, so a log viewer test's settings do not
    ''' carry into the next test.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyBase.Dispose()
        gb_LogEvents = False : gs_NetLogPath = ""
    End Sub

    ''' <summary>Clicks the main window's menu item pTool of the menu pMenu, its message boxes and windows answered Yes or OK.</summary>
    Private Sub Open(ByVal pMenu As String, ByVal pTool As String)
        Dim m As frmMain = frmMain.DefInstance
        ' The menu handler is called directly with the tool found inside the popup pMenu, and no
        ' real click is made; a pMenu whose tool is not a PopupMenuTool fails the cast.
        Accepting(Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pTool), Nothing)), "Yes", "OK")
    End Sub

    ''' <summary>
    ''' Invokes pMethod by name through reflection, public or not, so private event handlers and
    ''' overrides can be driven; an unknown name leaves GetMethod returning Nothing and the Invoke
    ''' throws, and an overloaded name makes GetMethod throw.
    ''' </summary>
    Private Sub Run(ByVal pForm As Object, ByVal pMethod As String, ParamArray pArgs() As Object)
        Accepting(Sub() pForm.GetType().GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pForm, pArgs), "Yes", "OK")
    End Sub

    ''' <summary>
    ''' Raises a toolbar click by calling the form's handler pHandler with pToolbar as sender and
    ''' the tool pKey, the same arguments a real click gives.
    ''' </summary>
    Private Overloads Sub Click(ByVal pForm As Object, ByVal pToolbar As UltraToolbarsManager, ByVal pHandler As String, ByVal pKey As String)
        Run(pForm, pHandler, pToolbar, New ToolClickEventArgs(pToolbar.Tools(pKey), Nothing))
    End Sub

    ''' <summary>
    ''' Reads a private field named pName with an underscore in front and casts it to T; a wrong
    ''' name returns Nothing and throws at GetValue.
    ''' </summary>
    Private Shared Function Field(Of T)(ByVal pForm As Object, ByVal pName As String) As T
        Return CType(pForm.GetType().GetField("_" & pName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(pForm), T)
    End Function

    <Fact>
    Public Sub ProjectControlAssignsAnEmployeeAndAnActivityWithControlHours()
        Open("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        ' The employee, then the activity, chosen from the available items and assigned.
        For Each rad As RadioButton In {f.radEmployee, f.radActivity}
            rad.Checked = True
            ' With one employee and one activity seeded, row 0 is E1 on the first pass and A1 on
            ' the second.
            f.gridUnAssigned.Rows(0).Selected = True
            Click(f, f.tbrPCtrl, "tbrPCtrl_ToolClick", "Assign")
        Next
        ' The control hours, on the second tab's grid.
        f.TBProjCtrl.SelectedTab = f.TBProjCtrl.Tabs(1)
        ' The control hours grid is not public, so it is read through its backing field.
        Dim g As UltraGrid = Field(Of UltraGrid)(f, "grdEmployeeProjectData")
        Dim r As UltraGridRow = g.DisplayLayout.Bands(0).AddNew()
        For Each c As String() In {({"EmployeeID", "E1"}), ({"ID", "A1"}), ({"Units", "12.5"})}
            ' Typed into the cell, as the user does.
            r.Cells(c(0)).Activate()
            ' The value goes through the cell editor rather than Cell.Value, so leaving edit mode
            ' raises the events real typing raises; that exit may prompt, hence Accepting.
            g.PerformAction(UltraGridAction.EnterEditMode)
            g.EditingControl.Text = c(1)
            Accepting(Sub() g.PerformAction(UltraGridAction.ExitEditMode), "Yes", "OK")
        Next
        ' Leaving the row saves it (AfterRowUpdate runs the screen's Save), then Save.
        Accepting(Sub() g.UpdateData(), "Yes", "OK")
        Click(f, f.TB, "TB_ToolClick", "kSave")
        ' Save with nothing left pending: no error.
        Assert.Empty(_shown)
        Accepting(Sub() f.Close(), "Yes", "OK")

        ' Reopened so the checks read what was stored, not what the closed screen still held.
        Open("mnuProjects", "mnuProjectControl")
        f = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        f.radActivity.Checked = True
        ' Column 1 of the assigned grid holds the ID, so each view lists only the one item
        ' assigned to it.
        Assert.Equal({"A1"}, f.gridAssigned.Rows.Cast(Of UltraGridRow).Select(Function(x) x.Cells(1).Text))
        f.radEmployee.Checked = True
        Assert.Equal({"E1"}, f.gridAssigned.Rows.Cast(Of UltraGridRow).Select(Function(x) x.Cells(1).Text))
        Dim saved As UltraGridRow = Field(Of UltraGrid)(f, "grdEmployeeProjectData").Rows.Cast(Of UltraGridRow).Single()
        ' One saved row ties P1:, E1, A1 and 12.5 together, so the hours were stored for the
        ' assigned pair on the right project.
        Assert.Equal({"P1:", "E1", "A1", "12.5"}, {saved.Cells("ProjectID").Text, saved.Cells("EmployeeID").Text, saved.Cells("ID").Text, saved.Cells("Units").Text})
    End Sub

    <Fact>
    Public Sub FeeScheduleIsAssignedToTheChosenProject()
        ' FS1 is the only schedule, so the screen opens on it.
        Exec("INSERT INTO FeeSchedule (FSID, FSName, Status) VALUES ('FS1', 'Standard', 'Active')")
        ' A second project shows the assignment reaches only the selected row and leaves P1:
        ' untouched.
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P2:', 'Tunnel', 'C1', 'Active')")
        Open("mnuView", "mnuViewFee")
        Dim fs As frmFeeShed = frmFeeShed.DefInstance
        Assert.Equal("FS1", fs.cmbFS.Text)
        Click(fs, fs.TB, "TB_ToolClick", "kAssign")
        Dim a As frmAssign = Application.OpenForms.OfType(Of frmAssign)().Single()
        Dim p2 As UltraGridRow = a.gridAssign.Rows.Cast(Of UltraGridRow).Single(Function(x) x.Cells("ProjectID").Text = "P2:")
        p2.Selected = True
        Click(a, a.TB, "TB_ToolClick", "kAssign")
        Assert.Empty(_shown)
        ' The assign screen marks the row it assigned with AssignStatus 1 without being reopened.
        Assert.Equal("1", p2.Cells("AssignStatus").Value.ToString())
        Assert.Equal("FS1", Scalar("SELECT FSID FROM Project WHERE ProjectID = 'P2:'"))
        Assert.IsType(Of DBNull)(Scalar("SELECT FSID FROM Project WHERE ProjectID = 'P1:'"))
    End Sub

    <Fact>
    Public Sub MessageSentToAnEmployeeIsListedForThemAndMarkedRead()
        ' -1 is the stored True value in this data file, flagging E1 as a program user.
        Exec("UPDATE Employee SET BQUser = -1 WHERE EmployeeID = 'E1'")
        ' An older unread message to E1, dated yesterday, shows that reading the new message
        ' leaves other messages unread.
        Exec("INSERT INTO MessageTable (MessageID, MessageDate, MessageFrom, MessageTo, Message, MessageReaded, MessageAction) VALUES (?, ?, 'SUPERVISOR', 'E1', 'Older', 0, 6)", Guid.NewGuid(), Today.AddDays(-1))
        Open("mnuView", "kMessages")
        Dim m As frmMessage = frmMessage.DefInstance
        Click(m, m.TB, "TB_ToolClick", "kNew")
        m.gridEmployee.Rows.Cast(Of UltraGridRow).Single(Function(x) x.Cells(0).Text = "E1").Selected = True
        ' The selected employee is moved to the recipients through the button's private click
        ' handler.
        Run(m, "cmdEmpShow_Click", m.cmdEmpShow, EventArgs.Empty)
        m.txtNewMsg.Text = "Bridge drawings are ready"
        Click(m, m.TB, "TB_ToolClick", "kSend")
        Accepting(Sub() m.Close(), "Yes", "OK")
        Assert.Empty(_shown)

        ' The employee logs in and opens the messages: the new one is listed, and reading it marks it read.
        gs_UserID = "E1"
        Open("mnuView", "kMessages")
        m = frmMessage.DefInstance
        ' Row 1 holds the new message: its text is shown once the row is activated, and its stored
        ' flag changes.
        Dim r As UltraGridRow = m.gridMessage.Rows(1)
        Assert.Equal({"SUPERVISOR", "SUPERVISOR"}, m.gridMessage.Rows.Cast(Of UltraGridRow).Select(Function(x) x.Cells("EmpFullName").Text))
        r.Activate()
        Assert.Equal("Bridge drawings are ready", m.txtViewMessage.Text)
        ' Only the activated message turns to -1; Older stays 0.
        Assert.Equal({"0", "-1"}, {Scalar("SELECT MessageReaded FROM MessageTable WHERE Message = 'Older'").ToString(), Scalar("SELECT MessageReaded FROM MessageTable WHERE Message <> 'Older'").ToString()})
        ' Their reply goes back to the sender.
        Click(m, m.TB, "TB_ToolClick", "kReply")
        ' Reply fills the recipient from the message read, so the sent row goes from E1 back to
        ' SUPERVISOR.
        Click(m, m.TB, "TB_ToolClick", "kSend")
        Assert.Equal("SUPERVISOR", Scalar("SELECT MessageTo FROM MessageTable WHERE MessageFrom = 'E1'"))
    End Sub

    ''' <summary>
    ''' Flattens the grid's groups into the first cell of each child row, group by group, in display
    ''' order.
    ''' </summary>
    Private Shared Function Reminders(ByVal r As frmReminder) As String()
        Return r.gridReminder.Rows.Cast(Of UltraGridRow).SelectMany(Function(g) g.ChildBands(0).Rows.Cast(Of UltraGridRow)).Select(Function(x) x.Cells(0).Text).ToArray()
    End Function

    <Fact>
    Public Sub ReminderOfADueProjectAndUnapprovedTimeIsShownAndRemoved()
        ' Due today, so the due project reminder names P1:.
        Exec("UPDATE Project SET DueDate = ? WHERE ProjectID = 'P1:'", Today)
        ' A posted-no time entry with this approval status is what raises the approval reminder
        ' for E1.
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, aHours, ApprovalStatus, TEPosted) VALUES (?, 'E1', 'P1:', 'A1', ?, 2, 1, 0)", Guid.NewGuid(), Today)
        Open("mnuView", "mnuViewReminders")
        Dim f As frmReminder = frmReminder.DefInstance
        Dim ls_Due As String() = {"1 Project [P1:] is due today.", "Time Entries waiting for your approval for Employee E1"}
        ' The backup reminder, text starting with a space, sits between the two seeded ones and is
        ' never removed here.
        Assert.Equal({ls_Due(0), " Backup - There is no backup file.", ls_Due(1)}, Reminders(f))
        For Each ls_Text As String In ls_Due
            ' A click on the reminder, in its opened group, selects it alone.
            Dim r As UltraGridRow = f.gridReminder.Rows.Cast(Of UltraGridRow).SelectMany(Function(g) g.ChildBands(0).Rows.Cast(Of UltraGridRow)).Single(Function(x) x.Cells(0).Text = ls_Text)
            ' The parent group is expanded and the selection cleared so that Remove acts on this
            ' one reminder only.
            r.ParentRow.Expanded = True
            f.gridReminder.Selected.Rows.Clear()
            r.Selected = True
            Click(f, f.TB, "TB_ToolClick", "kRemove")
        Next
        ' Only the backup reminder is left after both removals.
        Assert.Equal({" Backup - There is no backup file."}, Reminders(f))
        ' Removing the time reminder approves nothing, and says so.
        Assert.Equal({" The item will be removed from the list for now. However," & vbLf & " Non approved Time Entries will not be marked as Approved" & vbLf}, _shown)
    End Sub

    <Fact>
    Public Sub NewAccountIsSavedUnderItsParent()
        ' Two account types, so the new account's type can be seen to come from its parent, not
        ' from the list order.
        Exec("INSERT INTO AccountTypeList (AccountTypeID, AccountTypeName) VALUES (1, 'Bank'), (10, 'Income')")
        Exec("INSERT INTO AccountList (AccountID, AccountName, AccountTypeID) VALUES ('1000', 'Cash', 1)")
        Open("KeyAccounts", "kChartOfAccount")
        Dim f As frmChartOfAccounts = Application.OpenForms.OfType(Of frmChartOfAccounts)().Single()
        Click(f, f.TB, "TB_ToolClick", "kTBNew")
        f.txtAccountNo.Text = "1010"
        f.txtAccountName.Text = "Petty cash"
        ' Choosing 1000 as the parent is the only type source: the saved row reads Petty
        ' cash|1000|1, type 1 being Cash's.
        f.cmbSubAccount.Value = "1000"
        Click(f, f.TB, "TB_ToolClick", "kSave")
        Assert.Empty(_shown)
        Assert.Equal("Petty cash|1000|1", String.Join("|", {Scalar("SELECT AccountName FROM AccountList WHERE AccountID = '1010'"), Scalar("SELECT ParentAccountID FROM AccountList WHERE AccountID = '1010'"), Scalar("SELECT AccountTypeID FROM AccountList WHERE AccountID = '1010'")}))
    End Sub

    <Fact>
    Public Sub AccountEditedAndSavedTwiceKeepsItsOwnMYOBLink()
        Exec("INSERT INTO AccountTypeList (AccountTypeID, AccountTypeName) VALUES (1, 'Bank')")
        ' Each account has its own link, 7 and 9, so a link copied across by the second save would
        ' show in the result.
        Exec("INSERT INTO AccountList (AccountID, AccountName, AccountTypeID, MYOBLinkID, OpenBalance) VALUES ('1000', 'Cash', 1, 7, 0), ('2000', 'Loan', 1, 9, 0)")
        Open("KeyAccounts", "kChartOfAccount")
        Dim f As frmChartOfAccounts = Application.OpenForms.OfType(Of frmChartOfAccounts)().Single()
        f.gridChartOfAccounts.ActiveRow = f.gridChartOfAccounts.Rows.Cast(Of UltraGridRow).Single(Function(r) r.Cells("AccountID").Text = "2000")
        Click(f, f.TB, "TB_ToolClick", "kEdit")
        ' The account stays open after its first save and is changed and saved again.
        For Each ls_Name As String In {"Loan A", "Loan B"}
            f.txtAccountName.Text = ls_Name
            Click(f, f.TB, "TB_ToolClick", "kSave")
        Next
        Assert.Empty(_shown)
        ' Loan B|9|7: the name changed twice, and neither account's link moved to the other.
        Assert.Equal("Loan B|9|7", String.Join("|", {Scalar("SELECT AccountName FROM AccountList WHERE AccountID = '2000'"), Scalar("SELECT MYOBLinkID FROM AccountList WHERE AccountID = '2000'"), Scalar("SELECT MYOBLinkID FROM AccountList WHERE AccountID = '1000'")}))
    End Sub

    <Fact>
    Public Sub LogViewerShowsTheLogAndDeletingARowRewritesTheFile()
        ' Logging is switched on and pointed at the test folder; Dispose turns it off again.
        gb_LogEvents = True : gs_NetLogPath = "" : gs_directory = _dir
        ' Fields are joined by a tilde, the Chr(246) character and a tilde, the layout the viewer
        ' splits on.
        WriteToEventLogFile("SUPERVISOR~" & Chr(246) & "~Client~" & Chr(246) & "~Delete~" & Chr(246) & "~C9")
        ' More than a second apart, so the two entries carry different times and list in written
        ' order.
        Threading.Thread.Sleep(1100)
        WriteToEventLogFile("SUPERVISOR~" & Chr(246) & "~Project~" & Chr(246) & "~New~" & Chr(246) & "~P1:")
        Open("mnuFile", "kLogViewer")
        Dim f As frmLogViewer = Application.OpenForms.OfType(Of frmLogViewer)().Single()
        Dim g As UltraGrid = Field(Of UltraGrid)(f, "grdLog")
        Assert.Equal({"Delete C9", "New P1:"}, g.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("Action").Text & " " & r.Cells("EntryID").Text))
        g.Rows(0).Selected = True
        ' The viewer's toolbar and grid are private, so both are reached through their backing
        ' fields.
        Click(f, Field(Of UltraToolbarsManager)(f, "utbMain"), "utbMain_ToolClick", "kDelete")
        Assert.Equal({"Are you sure you want to delete the selected log entry ?"}, _shown)
        Assert.Equal({"New P1:"}, g.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("Action").Text & " " & r.Cells("EntryID").Text))
        ' The two writes land in one monthly file; it is read with the same default encoding it
        ' was written in.
        Dim ls_Log As String = File.ReadAllText(Directory.GetFiles(_dir, "Co.mdb_Log_BQ2008_*.txt").Single(), Text.Encoding.Default)
        Assert.DoesNotContain("C9", ls_Log)
        ' The remaining entry keeps its separators on both sides of P1:, so the rewrite kept the
        ' field layout.
        Assert.Contains("~" & Chr(246) & "~P1:~" & Chr(246) & "~", ls_Log)
    End Sub

    ''' <summary>Writes one log entry a time in pTimes into the log file of its month, as the program writes them.</summary>
    Private Sub WriteLog(ByVal ParamArray pTimes() As Date)
        For Each ld As Date In pTimes
            ' One line per time, in the file named by month then year without padding: 12/14/2025
            ' goes to Co.mdb_Log_BQ2008_122025.txt with entry C14, and 1/10/2026 to
            ' Co.mdb_Log_BQ2008_12026.txt with entry C10.
            File.AppendAllText(Path.Combine(_dir, "Co.mdb_Log_BQ2008_" & ld.Month & ld.Year & ".txt"), ld & "~" & Chr(246) & "~SUPERVISOR~" & Chr(246) & "~Client~" & Chr(246) & "~New~" & Chr(246) & "~C" & ld.Day & "~" & Chr(246) & "~" & vbCrLf, Text.Encoding.Default)
        Next
    End Sub

    ''' <summary>Opens the log viewer on the time frame pFrame from pFrom (to pTo) and reads the actions and entries it lists.</summary>
    Private Function Viewed(ByVal pFrame As String, ByVal pFrom As Date, ByVal pTo As Date) As List(Of String)
        gs_NetLogPath = "" : gs_directory = _dir
        Open("mnuFile", "kLogViewer")
        Dim f As frmLogViewer = Application.OpenForms.OfType(Of frmLogViewer)().Single()
        ' The range and time frame are set on the controls, then the private read method is called
        ' directly so the grid is loaded with them.
        f.dateFrom.Value = pFrom : f.dateTo.Value = pTo : f.cmbTimeFrame.Text = pFrame
        Run(f, "lp_ReadFromFile")
        Return f.grdLog.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("Action").Text & " " & r.Cells("EntryID").Text).ToList()
    End Function

    <Fact>
    Public Sub LogViewerDayListsTheEntriesOfADateWithTwoDigitMonthAndDay()
        WriteLog(#12/14/2025 9:00:00 AM#, #12/15/2025 10:30:00 AM#)
        ' Day on 12/15 lists C15 and not the entry of 12/14 in the same file.
        Assert.Equal({"New C15"}, Viewed("Day", #12/15/2025#, #12/15/2025#))
    End Sub

    <Fact>
    Public Sub LogViewerCustomRangeOverTheYearEndListsItsLastDay()
        WriteLog(#12/20/2025 9:00:00 AM#, #1/10/2026 2:00:00 PM#, #1/11/2026 9:00:00 AM#)
        ' The range spans two monthly files; the 2 PM entry on its last day is included, and 1/11
        ' is not.
        Assert.Equal({"New C20", "New C10"}, Viewed("Custom", #12/1/2025#, #1/10/2026#))
    End Sub

    <Fact>
    Public Sub ProjectPickedInPaymentsByTheKeyboardIsInTheList()
        Open("mnuBilling", "mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        ' Alt+Down opens the project box; Down and Return reach it as the key messages a key press sends; then the box is left.
        f.cmbProj.DroppedDown = True
        ' &H100 and &H102 are the Windows key-down and character messages; 13 is the character
        ' Return sends after its key-down.
        For Each m As Message In {Message.Create(f.cmbProj.Handle, &H100, New IntPtr(Keys.Down), IntPtr.Zero), Message.Create(f.cmbProj.Handle, &H100, New IntPtr(Keys.Return), IntPtr.Zero), Message.Create(f.cmbProj.Handle, &H102, New IntPtr(13), IntPtr.Zero)}
            Run(f.cmbProj, "WndProc", m)
        Next
        ' Validating stands for leaving the box; it must accept the choice without raising a
        ' message.
        Run(f.cmbProj, "OnValidating", New ComponentModel.CancelEventArgs())
        Assert.Empty(_shown)
        ' P1: is the only project, so Down lands on it.
        Assert.Equal("P1:", f.cmbProj.Value)
    End Sub

    <Fact>
    Public Sub ProjectIDTypedInPaymentsIsKeptWholeAndInTheList()
        Open("mnuBilling", "mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        ' The keys of "P1:" reach the empty project box as the key messages a key press sends; then the box is left.
        Dim lk_Keys() As Keys = {Keys.P, Keys.D1, Keys.Oem1}
        For i As Integer = 0 To 2
            For Each m As Message In {Message.Create(f.cmbProj.Handle, &H100, New IntPtr(lk_Keys(i)), IntPtr.Zero), Message.Create(f.cmbProj.Handle, &H102, New IntPtr(AscW("P1:"(i))), IntPtr.Zero)}
                Run(f.cmbProj, "WndProc", m)
            Next
        Next
        ' The text holds all three characters, the colon included, before validation.
        Assert.Equal("P1:", f.cmbProj.Text)
        Run(f.cmbProj, "OnValidating", New ComponentModel.CancelEventArgs())
        Assert.Empty(_shown)
        ' The typed text resolves to the list's project value, not just to text left in the box.
        Assert.Equal("P1:", f.cmbProj.Value)
    End Sub

End Class
