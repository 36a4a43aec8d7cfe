' Applies a user's permissions to the main form's menu tools, toolbar tools and explorer-bar
' items, turning each feature's entry points on or off. gp_ModifyMainMenu can first unpack a
' settings string into the non-local gi_MainSec flag array. It then pads that array to 47 slots
' with "1", refreshes memorized reports, and sets a role-based group of tools. Inside a
' BeginUpdate/EndUpdate pair it walks flags 1 to 46 and maps each flag to a fixed set of keys.
' Other shared arrays (gi_ReportsMenuStandardSec, gi_UtilitiesSec, gi_QuickBooksSec,
' gi_NavigatorSec, gi_InvRevSec, gi_PaymentSec, gi_SecuritySec) refine single items, and a user ID
' of "SUPERVISOR" in any letter case bypasses most of those refinements. Several keys are written
' by more than one step, so the order decides the final state, and On Error Resume Next means a
' missing key or bad index just leaves that item as it was.
Partial Module mdlGDatabase

    ''' <summary>
    ''' strSettings is optional. When it is empty, the existing gi_MainSec contents are used as they
    ''' are, apart from padding and turning blank slots into "1", so calling with no argument
    ''' reapplies the current permissions.
    ''' </summary>
    Public Sub gp_ModifyMainMenu(Optional ByVal strSettings As String = "")

        Dim i As Integer
        ' O is the write position in gi_MainSec. It starts at slot 0 and advances once for each
        ' character read from strSettings.
        Dim O As Integer = 0
        ' Holds the role name returned for the current user, which selects the role-based block
        ' before the flag loop.
        Dim strSecutity As String
        ' lngSize keeps the array length from before padding. It is typed Object and is converted
        ' back to a number when it becomes the start of the padding loop.
        Dim lngSize As Object
        Dim oMain As frmMain

        ' With Resume Next, any statement that fails is skipped and execution carries on with the
        ' next one. Failures include an unknown tool key, an index past an array bound, or a value
        ' that will not convert to Boolean. This is also why both EndUpdate calls at the end are
        ' still reached after such a failure.
        On Error Resume Next
        ' In VB, comparing Nothing with "" gives True, so a Nothing argument also skips parsing.
        If strSettings <> "" Then
            ' Only the characters at zero-based odd positions 1, 3, 5 and so on are read, so every
            ' second character is a flag. Example: "x1y0z1" has length 6, i takes 1, 3 and 5, and
            ' "1", "0", "1" go into gi_MainSec(0), (1) and (2). An empty or one-character string
            ' gives no iterations.
            For i = 1 To Len(Trim(strSettings)) - 1 Step 2
                ' Substring counts from zero, unlike Len, which is why starting i at 1 picks the
                ' second character first.
                gi_MainSec(O) = strSettings.Substring(i, 1)
                ' A write past the end of gi_MainSec raises an error that Resume Next skips.
                ' Clearing Err here stops that error from lingering into later code, and the
                ' surplus characters are simply dropped.
                If Err.Number Then Err.Clear()
                O += 1
            Next
        End If

        ' Makes sure there are 47 slots (indices 0 to 46) so the loop below can read every index
        ' from 1 to 46. Example: a 20-element array is grown with its first 20 values kept, and
        ' slots 20 to 46 are set to "1", meaning enabled by default.
        If gi_MainSec.Length < 47 Then
            lngSize = gi_MainSec.Length
            ReDim Preserve gi_MainSec(46)
            ' Starting at the old length leaves every existing value untouched, so only the newly
            ' added slots receive "1".
            For i = lngSize To 47
                gi_MainSec(i) = "1"
            Next
        End If

        ' The form's default instance is held in oMain and used for all later work;
        ' fp_AddMemorizedReports runs on it before any menu state is set.
        oMain = frmMain.DefInstance
        oMain.fp_AddMemorizedReports()

        ' DoEvents processes the window messages queued so far, before redrawing is suspended by
        ' the BeginUpdate calls that follow.
        System.Windows.Forms.Application.DoEvents()

        ' BeginUpdate on both controls batches the many property changes below. Each call is
        ' paired with the EndUpdate at the end of the routine.
        oMain.MainMenu.BeginUpdate()
        ' MainExpBar is the explorer bar; its items are looked up by key with GetItemByKey
        ' throughout the loop.
        oMain.MainExpBar.BeginUpdate()

        ' Evaluation mode only ever switches the Register item on here; nothing in this routine
        ' switches it off.
        If gb_InEvalMode = True Then
            frmMain.DefInstance.MainMenu.Tools.Item("mnuHelpRegister").SharedProps.Enabled = True
        End If

        'show status bar indicator for security.
        If gb_SecurityOn = True Then
            ' The status bar panel at index 2 reflects gb_SecurityOn and is set whatever the
            ' permission flags say.
            oMain.sbFrmMain.Items.Item(2).Text = "Security On"
        Else
            oMain.sbFrmMain.Items.Item(2).Text = "Security Off"
        End If

        ' The role returned for gs_UserID is compared with the exact text "Time and Expense". Any
        ' other value, including an empty one, takes the Else branch and enables the same eight
        ' tools.
        strSecutity = gf_GetMyRole(gs_UserID)

        ' These role-based settings run before the flag loop, so any key that a later case also
        ' writes ends with the loop's value. mnuViewClientContact is rewritten by flag 6 and
        ' kBQWind2 by flag 20. Example: a Time and Expense user with gi_MainSec(6) = "1" ends with
        ' mnuViewClientContact enabled.
        If strSecutity = "Time and Expense" Then
            oMain.MainMenu.Tools.Item("mnuFileNew").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("mnuUpAccToSS").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("kBQWind2").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("kLicUserMgt").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("Wizards").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("KeyAccounts").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("mnuProjects").SharedProps.Enabled = False
            oMain.MainMenu.Tools.Item("mnuViewClientContact").SharedProps.Enabled = False


        Else
            oMain.MainMenu.Tools.Item("mnuFileNew").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("mnuUpAccToSS").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("kBQWind2").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("kLicUserMgt").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("Wizards").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("KeyAccounts").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("mnuProjects").SharedProps.Enabled = True
            oMain.MainMenu.Tools.Item("mnuViewClientContact").SharedProps.Enabled = True
        End If

        ' Index 0 of gi_MainSec is never read by this loop, so the first flag taken from
        ' strSettings has no effect on the menus here. The flags are strings assigned straight to
        ' Boolean properties by implicit conversion, so "1" enables and "0" disables.
        For i = 1 To 46
            ' A blank flag, such as a slot that was never written, counts as enabled.
            If gi_MainSec(i) = "" Then gi_MainSec(i) = "1"
            Select Case i
                Case 1 'Activity
                    ' Tools.Item(key) finds the tool in the manager's root collection, and
                    ' Toolbars(1).Tools finds its instance on the toolbar at index 1. Both write
                    ' SharedProps, which Infragistics shares across every instance of a tool key,
                    ' so a later write to either path replaces an earlier one.
                    oMain.MainMenu.Tools.Item("mnuViewActivity").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuACWizard").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kAC").SharedProps.Enabled = gi_MainSec(i)
                    ' Explorer-bar items take a DefaultableBoolean rather than a Boolean, so the
                    ' flag is mapped through IIf to DefaultableBoolean.False or True.
                    oMain.MainExpBar.GetItemByKey("Activity").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 2 'Billing Schedule
                    oMain.MainMenu.Tools.Item("mnuBillingSchedule").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kBS").SharedProps.Enabled = gi_MainSec(i)
                Case 3 'Archive
                    oMain.MainMenu.Tools.Item("mnuArchive").SharedProps.Enabled = gi_MainSec(i)
                Case 4 'Billing Review
                    ' Flag 4 drives the billing review, manual invoice, retainer, phased invoice
                    ' and billing wizard entries together, across the menu, the toolbar and the
                    ' explorer bar.
                    oMain.MainMenu.Tools.Item("mnuBillingReview").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuBillingManInv").SharedProps.Enabled = gi_MainSec(i)
                    ' mnuRetainerH is written again by flag 39 later in the loop, which decides
                    ' its final state.
                    oMain.MainMenu.Tools.Item("mnuRetainerH").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("menuPhasedInv").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuBAWWiz").SharedProps.Enabled = gi_MainSec(i)

                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Phased Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("Invoice Wizard").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Phased Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("Invoice Wizard").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                    End If

                    oMain.MainMenu.Toolbars(1).Tools.Item("kBR").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kMI").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kRetainer").SharedProps.Enabled = gi_MainSec(i)

                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Billing Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("Manual Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else

                        oMain.MainExpBar.GetItemByKey("Billing Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("Manual Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                    End If


                    ' mnuBilling also follows flag 4, so switching the flag off disables it
                    ' together with the entries above.
                    oMain.MainMenu.Tools.Item("mnuBilling").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Billing Review").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 5 'Projects and Budget
                    ' Flag 5 also sets the backup toolbar tool. Flag 22 writes mnuFileBackup later
                    ' in the loop, so for that key flag 22's branch is the one that remains.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kBudget").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("mnuFileBackup").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("mnuFileResore").SharedProps.Enabled = gi_MainSec(i)

                    oMain.MainMenu.Tools.Item("mnuProjectsBudget").SharedProps.Enabled = gi_MainSec(i)

                Case 6 'Client
                    oMain.MainMenu.Tools.Item("mnuViewClient").SharedProps.Enabled = gi_MainSec(i)
                    ' Flag 6 rewrites mnuViewClientContact, replacing the role-based value set
                    ' before the loop.
                    oMain.MainMenu.Tools.Item("mnuViewClientContact").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kClient").SharedProps.Enabled = gi_MainSec(i)

                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Client").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("menuClient").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Client").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("menuClient").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If


                    ' menuClient is written through frmMain.DefInstance, the same instance held in
                    ' oMain.
                    frmMain.DefInstance.MainMenu.Tools.Item("menuClient").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Client").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)
                    ' Client and ClientW on the explorer bar both follow flag 6.
                    oMain.MainExpBar.GetItemByKey("ClientW").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 7 'Company
                    oMain.MainMenu.Toolbars(1).Tools.Item("kCompany").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuSettingsCompany").SharedProps.Enabled = gi_MainSec(i)
                Case 8 'Time Entry
                    ' Flag 8 covers the time entry, calendar and sheet views, the simple timecard
                    ' tool and the reviewer tool.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kTE").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kCalView").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kSimpleTC").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kReviewer").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Time Entry").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("Calendar View").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Time Entry").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("Calendar View").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                    oMain.MainMenu.Tools.Item("mnuSheetView").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuCalendarView").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Time Entry").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)
                    oMain.MainExpBar.GetItemByKey("Calendar View").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 9 'Employee
                    oMain.MainMenu.Toolbars(1).Tools.Item("kEmp").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Employee").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("menuEmployee").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Employee").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("menuEmployee").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                    oMain.MainMenu.Tools.Item("mnuViewEmployee").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("menuEmployee").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("EmployeeW").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)


                Case 10 'Expense Log
                    ' Flag 10 covers the expense log on the toolbar, the explorer bar and the
                    ' mnuProjectsExpense menu item.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kEL").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Expense Log").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Expense Log").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                    oMain.MainMenu.Tools.Item("mnuProjectsExpense").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Expense Log").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)


                Case 11 'Fee Schedule
                    ' Flag 11 sets the service fee schedule and its wizard through both the
                    ' toolbar instance and the root tool collection.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kFS").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("mnuSFSWiz").SharedProps.Enabled() = gi_MainSec(i)

                    oMain.MainMenu.Tools.Item("mnuViewFee").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuSFSWiz").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Service Fee Schedule").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 12 'Fee Schedule Exp
                    ' Flag 12 does the same for the expense fee schedule and its wizard.
                    oMain.MainMenu.Tools.Item("mnuViewFeeExp").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kFSExp").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("mnuEFSWiz").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuEFSWiz").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Expense Fee Schedule").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 13 'Invoice Review
                    oMain.MainMenu.Toolbars(1).Tools.Item("kIR").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Invoice Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Invoice Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                    oMain.MainMenu.Tools.Item("mnuBillingInvoiceReview").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Invoice Review").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)
                    ' The two LEDES export items need three values together: gi_InvRevSec(0),
                    ' gi_InvRevSec(3) and this flag must all be nonzero. Example: gi_MainSec(13) =
                    ' "1", gi_InvRevSec(0) = 1 and gi_InvRevSec(3) = 0 disables both formats.
                    If gi_InvRevSec(3) = 0 Or gi_InvRevSec(0) = 0 Or gi_MainSec(i) = 0 Then
                        oMain.MainMenu.Tools.Item("mnuLedes1998Format").SharedProps.Enabled = False
                        oMain.MainMenu.Tools.Item("mnuLedes2KXML").SharedProps.Enabled = False
                    Else
                        oMain.MainMenu.Tools.Item("mnuLedes1998Format").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuLedes2KXML").SharedProps.Enabled = True
                    End If

                Case 14 'Billing_Apply/Payment
                    ' Flag 14 drives payments on the menu, the toolbar and the explorer bar.
                    oMain.MainMenu.Tools.Item("mnuBillingApply").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kPayment").SharedProps.Enabled = gi_MainSec(i)

                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Payments").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Payments").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                    oMain.MainExpBar.GetItemByKey("Payments").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                    ' The credit-card download and processing tools follow gi_PaymentSec(7) and
                    ' gi_PaymentSec(9) alone. They can therefore be enabled even when flag 14
                    ' turns the rest of payments off.
                    oMain.MainMenu.Tools("kDownloadCCPayments").sharedprops.enabled = gi_PaymentSec(7)
                    oMain.MainMenu.Tools("kProcessCC").sharedprops.enabled = gi_PaymentSec(9)

                Case 15 'Preference
                    ' Flag 15 is preferences, set on both the toolbar and the settings menu.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kPrefs").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuSettingsPreferences").SharedProps.Enabled() = gi_MainSec(i)
                Case 16 'Project
                    oMain.MainMenu.Toolbars(1).Tools.Item("kProj").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Project").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("menuProject").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Project").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("menuProject").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                    ' Flag 16 covers project review and the project explorer items, with
                    ' mnuProjectsReview reached through the default instance.
                    frmMain.DefInstance.MainMenu.Tools.Item("mnuProjectsReview").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("menuProject").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Project").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)
                    oMain.MainExpBar.GetItemByKey("ProjectW").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 17 'Reports
                    ' mnuReports and kRpts are first set from flag 17. The per-report settings
                    ' below apply only when the flag equals 1; with a 0 flag the report submenu
                    ' items keep whatever state they already had.
                    oMain.MainMenu.Tools.Item("mnuReports").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kRpts").SharedProps.Enabled = gi_MainSec(i)

                    If gi_MainSec(i) = 1 Then

                        ' The supervisor test upper-cases gs_UserID, so "supervisor" and
                        ' "Supervisor" also match. That user gets every standard report menu
                        ' enabled, whatever gi_ReportsMenuStandardSec holds.
                        If gs_UserID.ToUpper <> "SUPERVISOR" Then
                            ' For other users mnuReports is overwritten with
                            ' gi_ReportsMenuStandardSec(0), so report access needs both flag 17
                            ' and that entry. Indices 1 to 10 each map to one report group.
                            oMain.MainMenu.Tools.Item("mnuReports").SharedProps.Enabled = gi_ReportsMenuStandardSec(0)
                            oMain.MainMenu.Tools.Item("mnuaging").SharedProps.Enabled = gi_ReportsMenuStandardSec(1)
                            oMain.MainMenu.Tools.Item("mnuactivity").SharedProps.Enabled = gi_ReportsMenuStandardSec(2)
                            oMain.MainMenu.Tools.Item("mnuExpenseCodes").SharedProps.Enabled = gi_ReportsMenuStandardSec(3)
                            oMain.MainMenu.Tools.Item("mnuBillings").SharedProps.Enabled = gi_ReportsMenuStandardSec(4)
                            oMain.MainMenu.Tools.Item("mnuClient").SharedProps.Enabled = gi_ReportsMenuStandardSec(5)
                            oMain.MainMenu.Tools.Item("mnuCompany").SharedProps.Enabled = gi_ReportsMenuStandardSec(6)
                            oMain.MainMenu.Tools.Item("mnuEmployee").SharedProps.Enabled = gi_ReportsMenuStandardSec(7)
                            oMain.MainMenu.Tools.Item("mnuProject").SharedProps.Enabled = gi_ReportsMenuStandardSec(8)
                            oMain.MainMenu.Tools.Item("mnuPayment").SharedProps.Enabled = gi_ReportsMenuStandardSec(9)
                            oMain.MainMenu.Tools.Item("mnuAnalysis").SharedProps.Enabled = gi_ReportsMenuStandardSec(10)
                        Else
                            oMain.MainMenu.Tools.Item("mnuReports").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuaging").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuactivity").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuExpenseCodes").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuBillings").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuClient").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuCompany").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuEmployee").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuProject").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuPayment").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("mnuAnalysis").SharedProps.Enabled = True
                        End If
                    End If

                ' Flag 18 has a case of its own but changes nothing.
                Case 18 'CE Link
                Case 19 'Custom Reports
                    oMain.MainMenu.Tools.Item("mnuMoreReports").SharedProps.Enabled = gi_MainSec(i)
                    ' kRpts is written here after flag 17 set it, and its properties are shared,
                    ' so flag 19 decides its final state (together with gi_ReportsMenuCustomSec(0)
                    ' for non-supervisors). Example: flag 17 = "1" and flag 19 = "0" leaves kRpts
                    ' disabled.
                    oMain.MainMenu.Tools.Item("kRpts").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = 1 Then
                        If gs_UserID.ToUpper <> "SUPERVISOR" Then
                            ' For non-supervisors both custom-report tools follow
                            ' gi_ReportsMenuCustomSec(0), and only when flag 19 is 1; with a 0
                            ' flag they stay disabled from the writes just above.
                            oMain.MainMenu.Tools.Item("mnuMoreReports").SharedProps.Enabled = gi_ReportsMenuCustomSec(0)
                            oMain.MainMenu.Tools.Item("kRpts").SharedProps.Enabled = gi_ReportsMenuCustomSec(0)
                        Else
                            oMain.MainMenu.Tools.Item("mnuMoreReports").SharedProps.Enabled = True
                            oMain.MainMenu.Tools.Item("kRpts").SharedProps.Enabled = True

                        End If
                    End If

                Case 20 'Settincs
                    ' Flag 20 also sets kBQWind2, replacing the role-based value from before the
                    ' loop. It also switches the conversion and interview items on the explorer
                    ' bar.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kSet").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuSettingsSystem").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kBQTS").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kBQWind2").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuInterview").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Timeslips Conversion").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("BillQuick Interview").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Timeslips Conversion").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("BillQuick Interview").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                Case 21
                    ' Flag 21 drives the expense entries on the menu, the toolbar and the explorer
                    ' bar, including the expense wizard.
                    oMain.MainMenu.Tools.Item("mnuViewExpense").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kEC").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("mnuExpWizard").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuExpWizard").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainExpBar.GetItemByKey("Expense").Settings.Enabled = IIf((gi_MainSec(i) = False), Infragistics.Win.DefaultableBoolean.False, Infragistics.Win.DefaultableBoolean.True)

                Case 22 'Settincs
                    ' Only mnuSettingsUtils follows flag 22. The individual utilities below are
                    ' set from gi_UtilitiesSec, or to True for the supervisor, whatever the flag's
                    ' value.
                    oMain.MainMenu.Tools.Item("mnuSettingsUtils").SharedProps.Enabled = gi_MainSec(i)
                    If gs_UserID.ToUpper <> "SUPERVISOR" Then
                        oMain.MainMenu.Tools.Item("mnuSettingsUtilsRepair").SharedProps.Enabled = gi_UtilitiesSec(0)
                        ' Index 2 drives the expense utility and index 1 the time utility, so the
                        ' indices here do not follow the order of the menu items.
                        oMain.MainMenu.Tools.Item("mnuSettingsUtilsExpense").SharedProps.Enabled = gi_UtilitiesSec(2)
                        oMain.MainMenu.Tools.Item("mnuSettingsUtilsTime").SharedProps.Enabled = gi_UtilitiesSec(1)
                        oMain.MainMenu.Tools.Item("munUtilsRecalcAccount").SharedProps.Enabled = gi_UtilitiesSec(3)
                        oMain.MainMenu.Tools.Item("mnuChange").SharedProps.Enabled = gi_UtilitiesSec(4)
                        ' Backup and restore share gi_UtilitiesSec(5), and this write replaces the
                        ' value flag 5 gave mnuFileBackup.
                        oMain.MainMenu.Tools.Item("mnuFileBackup").SharedProps.Enabled = gi_UtilitiesSec(5)
                        oMain.MainMenu.Tools.Item("mnuFileRestore").SharedProps.Enabled = gi_UtilitiesSec(5)
                        oMain.MainMenu.Tools.Item("mnuQuickUpdate").SharedProps.Enabled = gi_UtilitiesSec(6)
                        oMain.MainMenu.Tools.Item("mnuImportAC").SharedProps.Enabled = gi_UtilitiesSec(7)
                        ' The kChange toolbar tool needs both gi_UtilitiesSec(4) and flag 22 equal
                        ' to 1, while mnuChange follows gi_UtilitiesSec(4) alone. Example:
                        ' gi_UtilitiesSec(4) = 1 with flag 22 = "0" enables mnuChange but disables
                        ' kChange.
                        If gi_UtilitiesSec(4) = 1 And gi_MainSec(i) = 1 Then
                            oMain.MainMenu.Toolbars(1).Tools.Item("kChange").SharedProps.Enabled = True
                        Else
                            oMain.MainMenu.Toolbars(1).Tools.Item("kChange").SharedProps.Enabled = False
                        End If

                    Else
                        ' For the supervisor every utility, kChange included, is enabled
                        ' regardless of flag 22.
                        oMain.MainMenu.Tools.Item("mnuSettingsUtilsRepair").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuSettingsUtilsExpense").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuSettingsUtilsTime").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("munUtilsRecalcAccount").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuChange").SharedProps.Enabled = True
                        oMain.MainMenu.Toolbars(1).Tools.Item("kChange").SharedProps.Enabled = True
                        oMain.MainMenu.Toolbars(1).Tools.Item("mnuFileBackup").SharedProps.Enabled = True
                        oMain.MainMenu.Toolbars(1).Tools.Item("mnuFileRestore").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuQuickUpdate").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuImportAC").SharedProps.Enabled = True
                    End If

                Case 23 'Timer
                    ' Flag 23 drives the timer on the menu, the toolbar and the explorer bar.
                    oMain.MainMenu.Tools.Item("mnuViewTimer").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Toolbars(1).Tools.Item("kTimer").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Timer").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Timer").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If

                Case 24 'QB Link
                    ' Flags 24 and 25 each set one QuickBooks command. Flag 32, later in the loop,
                    ' writes the same two keys again, so its branch decides their final state.
                    oMain.MainMenu.Tools.Item("mnuQBGet").SharedProps.Enabled() = gi_MainSec(i)
                Case 25
                    oMain.MainMenu.Tools.Item("mnuQBSend").SharedProps.Enabled() = gi_MainSec(i)
                Case 26 'Reminder
                    oMain.MainMenu.Toolbars(1).Tools.Item("kReminder").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuViewReminders").SharedProps.Enabled() = gi_MainSec(i)
                Case 27
                    oMain.MainMenu.Toolbars(1).Tools.Item("kFind").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuEditFind").SharedProps.Enabled() = gi_MainSec(i)
                Case 28
                    ' Flag 28 covers the security menu and toolbar tool.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kSecurity").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuSecurity").SharedProps.Enabled() = gi_MainSec(i)
                    ' Change password follows gi_SecuritySec(5) alone, independent of flag 28.
                    oMain.MainMenu.Tools.Item("kChangePassword").SharedProps.Enabled() = gi_SecuritySec(5)

                Case 29
                    ' Flag 29 drives vendors on the toolbar, the explorer bar and the menu.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kVendor").SharedProps.Enabled = gi_MainSec(i)
                    If gi_MainSec(i) = False Then
                        oMain.MainExpBar.GetItemByKey("Vendor").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    Else
                        oMain.MainExpBar.GetItemByKey("Vendor").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                    End If
                    oMain.MainMenu.Tools.Item("mnuVendors").SharedProps.Enabled() = gi_MainSec(i)
                Case 30
                    ' Flags 30 and 31 each drive their toolbar tool together with the matching
                    ' menu items.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kCustLabel").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuCustomLabel").SharedProps.Enabled = gi_MainSec(i)
                Case 31
                    oMain.MainMenu.Toolbars(1).Tools.Item("kProjCtrl").SharedProps.Enabled() = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuProjectControl").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuEmpControl").SharedProps.Enabled = gi_MainSec(i)

                Case 32 'All QB Integration, Key Accounts, and sba integration and Export to Ledes Menues
                    ' Flag 32 gates the parent menu of each accounting integration, plus the LEDES
                    ' invoice export and payroll entries.
                    oMain.MainMenu.Tools.Item("MenuQB").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuSBA").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuPT").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuMYOB").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuExportInvToLedes").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kExportToLedes").SharedProps.Enabled = gi_MainSec(i)

                    oMain.MainMenu.Tools.Item("mnuIntuitPayroll").SharedProps.Enabled = gi_MainSec(i)

                    ' For non-supervisors the child commands follow gi_QuickBooksSec by role
                    ' across every integration. Index 0 is the sync settings, 1 is send and
                    ' subscribe, 2 is get, 4 is the wizards and MnuBQQBSM, and 5 is MnuQBRpt.
                    If gs_UserID.ToUpper <> "SUPERVISOR" Then

                        oMain.MainMenu.Tools.Item("mnuQBSettings").SharedProps.Enabled = gi_QuickBooksSec(0)
                        ' These writes replace the values flags 24 and 25 gave these two keys.
                        ' Example: flag 24 = "0" with gi_QuickBooksSec(2) = 1 leaves mnuQBGet
                        ' enabled.
                        oMain.MainMenu.Tools.Item("mnuQBSend").SharedProps.Enabled = gi_QuickBooksSec(1)
                        oMain.MainMenu.Tools.Item("mnuQBGet").SharedProps.Enabled = gi_QuickBooksSec(2)
                        oMain.MainMenu.Tools.Item("MnuBQQBWiz").SharedProps.Enabled = gi_QuickBooksSec(4)
                        oMain.MainMenu.Tools.Item("MnuQBRpt").SharedProps.Enabled = gi_QuickBooksSec(5)

                        oMain.MainMenu.Tools.Item("mnuSubscribe").SharedProps.Enabled = gi_QuickBooksSec(1)
                        oMain.MainMenu.Tools.Item("MnuBQQBSM").SharedProps.Enabled = gi_QuickBooksSec(4)
                        oMain.MainMenu.Tools.Item("mnuSendPayroll").SharedProps.Enabled = gi_QuickBooksSec(1)

                        oMain.MainMenu.Tools.Item("mnuSBASyncSettings").SharedProps.Enabled = gi_QuickBooksSec(0)
                        oMain.MainMenu.Tools.Item("mnusendtosba").SharedProps.Enabled = gi_QuickBooksSec(1)
                        oMain.MainMenu.Tools.Item("mnugetfromsba").SharedProps.Enabled = gi_QuickBooksSec(2)
                        oMain.MainMenu.Tools.Item("MnuBQSBAWiz").SharedProps.Enabled = gi_QuickBooksSec(4)

                        oMain.MainMenu.Tools.Item("mnuSubscribeSBA").SharedProps.Enabled = gi_QuickBooksSec(1)

                        oMain.MainMenu.Tools.Item("mnuPTSyncSettings").SharedProps.Enabled = gi_QuickBooksSec(0)
                        oMain.MainMenu.Tools.Item("mnuSendToPT").SharedProps.Enabled = gi_QuickBooksSec(1)
                        oMain.MainMenu.Tools.Item("mnuGetFromPT").SharedProps.Enabled = gi_QuickBooksSec(2)

                        oMain.MainMenu.Tools.Item("mnuMYOBSyncSettings").SharedProps.Enabled = gi_QuickBooksSec(0)
                        oMain.MainMenu.Tools.Item("mnuSendToMYOB").SharedProps.Enabled = gi_QuickBooksSec(1)
                        oMain.MainMenu.Tools.Item("mnuGetFromMYOB").SharedProps.Enabled = gi_QuickBooksSec(2)

                    Else
                        ' The supervisor gets every integration command enabled, which also
                        ' overrides flags 24 and 25.
                        oMain.MainMenu.Tools.Item("mnuQBSettings").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuQBSend").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuQBGet").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("MnuBQQBWiz").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("MnuQBRpt").SharedProps.Enabled = True

                        oMain.MainMenu.Tools.Item("mnuSubscribe").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("MnuBQQBSM").SharedProps.Enabled = True
                        ' Unlike the items around it, mnuSendPayroll still follows
                        ' gi_QuickBooksSec(1) for the supervisor.
                        oMain.MainMenu.Tools.Item("mnuSendPayroll").SharedProps.Enabled = gi_QuickBooksSec(1)

                        oMain.MainMenu.Tools.Item("mnuSBASyncSettings").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnusendtosba").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnugetfromsba").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("MnuBQSBAWiz").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuSubscribeSBA").SharedProps.Enabled = True

                        oMain.MainMenu.Tools.Item("mnuPTSyncSettings").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuSendToPT").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuGetFromPT").SharedProps.Enabled = True


                        oMain.MainMenu.Tools.Item("mnuMYOBSyncSettings").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuSendToMYOB").SharedProps.Enabled = True
                        oMain.MainMenu.Tools.Item("mnuGetFromMYOB").SharedProps.Enabled = True

                    End If

                Case 33
                    ' Flags 33 and 34 pair a toolbar tool with its menu item; flags 35 to 38 below
                    ' each drive a single tool.
                    oMain.MainMenu.Toolbars(1).Tools.Item("kEstimate").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuProjectsEstimate").SharedProps.Enabled = gi_MainSec(i)

                Case 34
                    oMain.MainMenu.Toolbars(1).Tools.Item("KDocMng").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("mnuDocManagement").SharedProps.Enabled = gi_MainSec(i)

                Case 35
                    oMain.MainMenu.Tools.Item("kLogViewer").SharedProps.Enabled = gi_MainSec(i)
                Case 36
                    oMain.MainMenu.Tools.Item("kCurrencyMultiplier").SharedProps.Enabled = gi_MainSec(i)
                Case 37
                    oMain.MainMenu.Tools.Item("kMessages").SharedProps.Enabled = gi_MainSec(i)
                Case 38
                    oMain.MainMenu.Tools.Item("kTerms").SharedProps.Enabled = gi_MainSec(i)

                Case 39 'Retainer
                    ' This runs after flag 4, so its value replaces the one flag 4 gave
                    ' mnuRetainerH. Example: gi_MainSec(4) = "1" and gi_MainSec(39) = "0" leaves
                    ' the retainer item disabled.
                    oMain.MainMenu.Tools.Item("mnuRetainerH").SharedProps.Enabled = gi_MainSec(i)
                Case 40 'AutoComplete
                    ' Flags 40 to 42 each drive a single menu tool.
                    oMain.MainMenu.Tools.Item("kAutoComplete").SharedProps.Enabled = gi_MainSec(i)
                Case 41 'CreditMemo
                    oMain.MainMenu.Tools.Item("kCreditMemo").SharedProps.Enabled = gi_MainSec(i)
                Case 42 'ProjectJournal
                    oMain.MainMenu.Tools.Item("mnuProjectJournal").SharedProps.Enabled = gi_MainSec(i)

                Case 43
                    ' Flag 43 gates the six explorer-bar navigation groups. When it is off, all
                    ' six are disabled. In either branch the navigator menu tools kNavBilling,
                    ' kNavTE and kNavBM follow gi_NavigatorSec(1), (2) and (3).
                    If gi_MainSec(i) = False Then
                        'Home
                        oMain.MainExpBar.GetItemByKey("Home").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        'Billing
                        oMain.MainExpBar.GetItemByKey("Billing").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("HomeBilling").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        'Time and Expense
                        oMain.MainExpBar.GetItemByKey("TimeExpense").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        oMain.MainExpBar.GetItemByKey("HomeTimeExpense").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        'Management
                        oMain.MainExpBar.GetItemByKey("Management").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False

                        ' Even with flag 43 off, a navigator menu tool stays enabled if its
                        ' gi_NavigatorSec entry is nonzero.
                        If gi_NavigatorSec(1) = 0 Then
                            oMain.MainMenu.Tools.Item("kNavBilling").SharedProps.Enabled = False
                        Else
                            oMain.MainMenu.Tools.Item("kNavBilling").SharedProps.Enabled = True
                        End If

                        If gi_NavigatorSec(2) = 0 Then
                            oMain.MainMenu.Tools.Item("kNavTE").SharedProps.Enabled = False
                        Else
                            oMain.MainMenu.Tools.Item("kNavTE").SharedProps.Enabled = True
                        End If

                        If gi_NavigatorSec(3) = 0 Then
                            oMain.MainMenu.Tools.Item("kNavBM").SharedProps.Enabled = False
                        Else
                            oMain.MainMenu.Tools.Item("kNavBM").SharedProps.Enabled = True
                        End If
                    Else
                        ' When the flag is on, every group is first enabled. Each group whose
                        ' gi_NavigatorSec entry is 0 is then disabled again: index 0 for Home, 1
                        ' for both billing groups, 2 for both time-and-expense groups, and 3 for
                        ' Management.
                        oMain.MainExpBar.GetItemByKey("Home").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        'Billing
                        oMain.MainExpBar.GetItemByKey("Billing").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("HomeBilling").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        'Time and Expense
                        oMain.MainExpBar.GetItemByKey("TimeExpense").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        oMain.MainExpBar.GetItemByKey("HomeTimeExpense").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                        'Management
                        oMain.MainExpBar.GetItemByKey("Management").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                        If gi_NavigatorSec(0) = 0 Then
                            oMain.MainExpBar.GetItemByKey("Home").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        End If
                        If gi_NavigatorSec(1) = 0 Then
                            oMain.MainExpBar.GetItemByKey("Billing").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        End If
                        If gi_NavigatorSec(1) = 0 Then
                            oMain.MainExpBar.GetItemByKey("HomeBilling").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        End If
                        ' Example: gi_NavigatorSec(2) = 0 leaves TimeExpense and HomeTimeExpense
                        ' disabled and, just below, kNavTE off, while the other groups stay
                        ' enabled.
                        If gi_NavigatorSec(2) = 0 Then
                            oMain.MainExpBar.GetItemByKey("TimeExpense").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        End If
                        If gi_NavigatorSec(2) = 0 Then
                            oMain.MainExpBar.GetItemByKey("HomeTimeExpense").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        End If
                        If gi_NavigatorSec(3) = 0 Then
                            oMain.MainExpBar.GetItemByKey("Management").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                        End If
                        'OnNavigator Menu
                        If gi_NavigatorSec(1) = 0 Then
                            oMain.MainMenu.Tools.Item("kNavBilling").SharedProps.Enabled = False
                        Else
                            oMain.MainMenu.Tools.Item("kNavBilling").SharedProps.Enabled = True
                        End If

                        If gi_NavigatorSec(2) = 0 Then
                            oMain.MainMenu.Tools.Item("kNavTE").SharedProps.Enabled = False
                        Else
                            oMain.MainMenu.Tools.Item("kNavTE").SharedProps.Enabled = True
                        End If

                        If gi_NavigatorSec(3) = 0 Then
                            oMain.MainMenu.Tools.Item("kNavBM").SharedProps.Enabled = False
                        Else
                            oMain.MainMenu.Tools.Item("kNavBM").SharedProps.Enabled = True
                        End If

                    End If

                Case 44
                    ' Flag 44 drives purchase orders, receive items and receive bill together.
                    oMain.MainMenu.Tools.Item("kPurchaseOrder").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kReceiveItems").SharedProps.Enabled = gi_MainSec(i)
                    oMain.MainMenu.Tools.Item("kReceiveBill").SharedProps.Enabled = gi_MainSec(i)

                Case 45 'Chart Of Accounts
                    ' Flags 45 and 46 each drive a single menu tool.
                    oMain.MainMenu.Tools.Item("kChartOfAccount").SharedProps.Enabled = gi_MainSec(i)

                Case 46
                    oMain.MainMenu.Tools.Item("kVendorBills").SharedProps.Enabled = gi_MainSec(i)
            End Select
        Next i

        ' Closes the batches opened by BeginUpdate so both controls redraw with the final enabled
        ' states.
        oMain.MainMenu.EndUpdate()
        oMain.MainExpBar.EndUpdate()

    End Sub



End Module
