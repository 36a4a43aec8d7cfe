' Routes each click on the main explorer bar to a navigator pane, a child form, the timer window
' or a setup wizard, chosen by the clicked item's Tag. Navigator tags call fp_LoadNavigator. Form
' tags fetch the form through DefInstance, attach it to this window or give it a taskbar button
' depending on gb_NonMdi, and bring it to the front. Wizard tags first pass the lf_IsBQLite guard
' and the permission arrays, then build a component with the shared connection string and launch
' it with this form as parent. Several items are disabled while their form opens, and the outer
' Catch re-enables the clicked item before reporting through gp_ExceptionHandler.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinExplorerBar


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Declared WithEvents so that the Handles clauses on both handlers below attach to this bar.
	''' Assigning a different bar object here moves those handlers to the new control.
	''' </summary>
	Friend WithEvents MainExpBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar

#Region "'WINDOW STATEMENTS'"
	
    ''' <summary>
    ''' The handler dispatches on e.Item.Tag, not on the caption or key, so a new bar item does
    ''' something only if its Tag equals one of the case strings. With Option Strict Off, the
    ''' Object-typed Tag is compared to each string through late binding. A Tag that matches no case
    ''' falls through the Select, and the click does nothing.
    ''' </summary>
    Private Sub MainExpBar_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles MainExpBar.ItemClick
        Dim FrmCP As frmProject
        Dim FrmC As frmClient
        Dim FrmE As frmEmp
        Dim FrmV As frmVendor
        Dim FrmT As frmTimeCard
        Dim FrmEx As frmExpLog
        Dim FrmCal As frmCalView
        Dim FrmTmr As frmTimer
        Dim FRMBR As frmBillRev
        Dim FRMIR As frmInvRev
        Dim FRMMan As frmManInv
        Dim FrmPay As frmPayment

        Try
            ' While the global fb_IgnoreToolClick flag is True, every click on the bar is dropped
            ' before any repaint or form opening.
            If fb_IgnoreToolClick Then Exit Sub
            ' Forces a synchronous repaint of the main window before a form load or modal wizard
            ' holds up the UI thread.
            Me.Refresh()
            Select Case e.Item.Tag
                Case "Home"
                    ' Navigator items only swap the navigator pane. The target is named as a
                    ' form-name string, and the second argument is empty in all four navigator
                    ' cases.
                    Call fp_LoadNavigator("frmNavCompany", "")

                Case "Management"
                    Call fp_LoadNavigator("frmNavBM", "")

                ' Two tags lead to the same navigator here and in the Billing case below, so an
                ' item placed in another group can reuse a pane by carrying the second tag.
                Case "TimeExpense", "HomeTimeExpense"
                    Call fp_LoadNavigator("frmNavTE", "")

                Case "Billing", "HomeBilling"
                    Call fp_LoadNavigator("frmNavBilling", "")

                Case "Project"
                    ' The item stays disabled while the single form instance is fetched and shown.
                    ' It is re-enabled once Show returns, also when DefInstance gave Nothing. If
                    ' an exception is thrown in between, the outer Catch re-enables the item and
                    ' reports the error.
                    MainExpBar.Groups(0).Items("Project").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    ' DefInstance is read again on each click, so repeated clicks bring the same
                    ' window forward. When it returns Nothing, the Show block is skipped and no
                    ' message is given.
                    FrmCP = frmProject.DefInstance
                    If Not FrmCP Is Nothing Then
                        ' gb_NonMdi fixes the window mode for every form opened from this bar.
                        ' False makes the form an MDI child of this window, and True leaves it
                        ' top-level with its own taskbar button. The same branch is repeated in
                        ' each form case below, so a change to mode handling must be made in each
                        ' of them.
                        If gb_NonMdi = False Then
                            FrmCP.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmCP.ShowInTaskbar = True
                        End If
                        ' Show leaves an already visible form where it sits among the other
                        ' windows, so BringToFront is what raises a window that was opened earlier
                        ' and left behind others.
                        FrmCP.Show()
                        FrmCP.BringToFront()
                    End If
                    MainExpBar.Groups(0).Items("Project").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Client"
                    MainExpBar.Groups(0).Items("Client").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FrmC = frmClient.DefInstance
                    If Not FrmC Is Nothing Then

                        If gb_NonMdi = False Then
                            FrmC.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmC.ShowInTaskbar = True
                        End If
                        FrmC.Show()
                        FrmC.BringToFront()
                    End If
                    MainExpBar.Groups(0).Items("Client").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Employee"
                    ' Unlike the Project and Client cases, the Employee and Vendor cases never
                    ' disable their bar item. The outer Catch still re-enables the clicked item
                    ' only if it is disabled.
                    FrmE = frmEmp.DefInstance
                    If Not FrmE Is Nothing Then
                        'SM-4-15/11/2007
                        If gb_NonMdi = False Then
                            FrmE.MdiParent = Me
                        Else

                            FrmE.ShowInTaskbar = True
                        End If

                        FrmE.Show()
                        FrmE.BringToFront()
                    End If

                Case "Vendor"
                    FrmV = frmVendor.DefInstance
                    If Not FrmV Is Nothing Then
                        If gb_NonMdi = False Then
                            FrmV.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmV.ShowInTaskbar = True
                        End If
                        ' BV-892
                        'BV-1343
                        'Confirm viewing of supressed record
                        If FrmV.NoAccess Then
                            ' When NoAccess is True, the vendor form is disposed without ever
                            ' being shown, and Exit Select skips Show and BringToFront. This
                            ' handler shows no message in that case.
                            FrmV.Dispose()
                            Exit Select
                        End If
                        FrmV.Show()
                        FrmV.BringToFront()
                    End If

                Case "Time Entry"
                    ' Groups are addressed by position (0, 1, 2) and items by key. Reordering the
                    ' groups or renaming an item key changes what this line reaches or makes the
                    ' lookup fail. The outer Catch then re-enables the clicked item and reports
                    ' the error.
                    MainExpBar.Groups(1).Items("Time Entry").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FrmT = frmTimeCard.DefInstance
                    If Not FrmT Is Nothing Then
                        If gb_NonMdi = False Then
                            FrmT.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmT.ShowInTaskbar = True
                        End If
                        FrmT.Show()
                        FrmT.BringToFront()
                    End If
                    MainExpBar.Groups(1).Items("Time Entry").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Expense Log"
                    MainExpBar.Groups(1).Items("Expense Log").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FrmEx = frmExpLog.DefInstance
                    If Not FrmEx Is Nothing Then
                        If gb_NonMdi = False Then
                            FrmEx.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmEx.ShowInTaskbar = True
                        End If
                        FrmEx.Show()
                        FrmEx.BringToFront()
                    End If
                    MainExpBar.Groups(1).Items("Expense Log").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Calendar View"
                    MainExpBar.Groups(1).Items("Calendar View").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FrmCal = frmCalView.DefInstance
                    If Not FrmCal Is Nothing Then
                        If gb_NonMdi = False Then
                            FrmCal.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmCal.ShowInTaskbar = True
                        End If
                        FrmCal.Show()
                        FrmCal.BringToFront()
                    End If
                    MainExpBar.Groups(1).Items("Calendar View").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Timer"
                    ' A paid-user count of exactly 1 blocks the timer with an information message
                    ' and ends the handler. Any other count, including 0, continues.
                    If gvi_NumOfPaidUsers = 1 Then
                        MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                        Exit Sub
                    End If
                    Try
                        ' Unlike the other forms, the timer is built with New on every click
                        ' rather than fetched through DefInstance. Each click therefore creates a
                        ' fresh window, which the steps below either show or dispose.
                        FrmTmr = New frmTimer
                        ' NoRecords and InstanceIsOn are read through the frmTimer class rather
                        ' than through FrmTmr, so they reflect state held on the type, not on the
                        ' window just built. When NoRecords is True, the new window is disposed
                        ' unseen.
                        If frmTimer.NoRecords = False Then
                            ' gi_TimerSec(2) chooses the rule. A value of 1 shows the new timer
                            ' whatever InstanceIsOn says, and 0 shows it only when InstanceIsOn is
                            ' False. For example, 0 with InstanceIsOn True reaches the Else and
                            ' disposes the window, and any value other than 0 or 1 is also
                            ' disposed.
                            If gi_TimerSec(2) = 1 Then
                                If gb_NonMdi = False Then
                                    FrmTmr.MdiParent = Me
                                Else
                                    FrmTmr.ShowInTaskbar = True
                                End If

                                FrmTmr.Show()
                                FrmTmr.BringToFront()
                            ElseIf (frmTimer.InstanceIsOn = False And gi_TimerSec(2) = 0) Then
                                If gb_NonMdi = False Then
                                    FrmTmr.MdiParent = Me
                                Else
                                    FrmTmr.ShowInTaskbar = True
                                End If
                                FrmTmr.Show()
                                FrmTmr.BringToFront()
                            Else
                                ' Dispose releases the resources of a timer window that will not
                                ' be shown, instead of leaving it for the garbage collector.
                                FrmTmr.Dispose()
                            End If
                        Else
                            FrmTmr.Dispose()
                        End If
                        ' Resets the cursor when the timer steps above finish. The Catch also
                        ' resets it and reports any error from creating or showing the timer.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Catch eTm As Exception
                        ' This inner Catch keeps timer errors from reaching the outer handler. The
                        ' cursor reset and the report here are therefore the only handling this
                        ' case gets, and no bar item needs re-enabling because none was disabled.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        gp_ExceptionHandler(eTm, False, True)
                    End Try

                Case "Billing Review"
                    ' The billing items sit in group index 2 and follow the same disable, open and
                    ' re-enable order as the items in groups 0 and 1.
                    MainExpBar.Groups(2).Items("Billing Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FRMBR = frmBillRev.DefInstance
                    If Not FRMBR Is Nothing Then
                        If gb_NonMdi = False Then
                            FRMBR.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FRMBR.ShowInTaskbar = True
                        End If
                        FRMBR.Show()
                        FRMBR.BringToFront()
                    End If
                    MainExpBar.Groups(2).Items("Billing Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Invoice Review"
                    MainExpBar.Groups(2).Items("Invoice Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FRMIR = frmInvRev.DefInstance
                    If Not FRMIR Is Nothing Then

                        If gb_NonMdi = False Then
                            FRMIR.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FRMIR.ShowInTaskbar = True
                        End If

                        FRMIR.Show()
                        FRMIR.BringToFront()
                    End If
                    MainExpBar.Groups(2).Items("Invoice Review").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Manual Invoice"
                    MainExpBar.Groups(2).Items("Manual Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FRMMan = frmManInv.DefInstance
                    If Not FRMMan Is Nothing Then
                        If gb_NonMdi = False Then
                            FRMMan.MdiParent = Me
                        Else
                            FRMMan.ShowInTaskbar = True
                        End If
                        FRMMan.Show()
                        FRMMan.BringToFront()
                    End If
                    MainExpBar.Groups(2).Items("Manual Invoice").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "Payments"
                    MainExpBar.Groups(2).Items("Payments").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                    FrmPay = frmPayment.DefInstance
                    If Not FrmPay Is Nothing Then
                        If gb_NonMdi = False Then
                            FrmPay.MdiParent = Me
                        Else
                            ' SM-4 12/03/2007
                            FrmPay.ShowInTaskbar = True
                        End If
                        FrmPay.Show()
                        FrmPay.BringToFront()
                    End If
                    MainExpBar.Groups(2).Items("Payments").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True

                Case "BillQuick Interview"
                    ' When lf_IsBQLite returns True, the handler ends with no message from this
                    ' method. The same guard opens each wizard case below and the Timeslips case,
                    ' but not the Invoice Wizard case.
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    ' Clears the text of the first status bar panel before the interview is either
                    ' refused or launched.
                    sbFrmMain.Items(0).Text = ""
                    'Bill Quick Interview
                    'Check the user permission
                    If gi_CompanySec(0) = 0 Then
                        ' This permission test reads gi_CompanySec(0) alone and ignores
                        ' gb_SecurityOn, unlike the wizard checks that follow. A zero there
                        ' refuses the interview even when security is off, and Exit Select then
                        ' ends the click.
                        MessageBox.Show("You do not have permission to StartUp Interview wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim CWLib As BQCompanyWiz90.CompanyWiz
                        ' Every wizard below is prepared in the same order: a new component, the
                        ' shared gs_ConnectString, this form as ParentMDIForm and ShowAsModal
                        ' True, then LaunchMe. Clearing the variable afterwards drops this
                        ' handler's reference to the component.
                        CWLib = New BQCompanyWiz90.CompanyWiz
                        CWLib.ConnectString = gs_ConnectString
                        CWLib.ParentMDIForm = Me
                        CWLib.ShowAsModal = True
                        CWLib.LaunchMe()
                        CWLib = Nothing
                    Catch eC As Exception
                        ' The interview's Catch reports every error, with none of the already-open
                        ' check that the later wizard cases make.
                        gp_ExceptionHandler(eC, False, True)
                    End Try
                    'END Bill Quick Introduction

                Case "ProjectW"
                    'Project wizard
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    'Ver2.01
                    If gb_SecurityOn And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then
                        ' This message is reached only when gb_SecurityOn is True and at least one
                        ' of three flags is 0. And and Or do not short-circuit, so all three array
                        ' entries are read every time. For example, values of 1, 1 and 0 for
                        ' gi_MainSec(16), gi_ProjectSec(0) and gi_ProjectSec(3) refuse the wizard,
                        ' while 1, 1 and 1 open it.
                        MessageBox.Show("You do not have permission to project wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim PWLib As BQProjectWiz90.ProjectWiz
                        PWLib = New BQProjectWiz90.ProjectWiz
                        PWLib.ConnectString = gs_ConnectString
                        PWLib.ParentMDIForm = Me
                        PWLib.ShowAsModal = True
                        PWLib.LaunchMe()
                        PWLib = Nothing
                    Catch ePW As Exception
                        ' A launch that fails with the message matched here by its opening words
                        ' is treated as the wizard already being open, and the user gets a short
                        ' notice. Every other error goes to gp_ExceptionHandler. Because the test
                        ' matches message text, only that exact wording is recognised, and each
                        ' later wizard case repeats it.
                        If ePW.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(ePW, False, True)
                        End If
                    End Try

                ' The client wizard follows the Project pattern: a lite guard, then a permission
                ' test on gi_MainSec(6) with gi_ClientSec entries 0 and 3, then the standard
                ' launch.
                Case "ClientW"
                    'Client wizard
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    'Ver2.01
                    If gb_SecurityOn And (gi_MainSec(6) = 0 Or gi_ClientSec(0) = 0 Or gi_ClientSec(3) = 0) Then
                        MessageBox.Show("You do not have permission to client wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim ClntLib As BQClientWiz90.ClientWiz
                        ClntLib = New BQClientWiz90.ClientWiz
                        ClntLib.ConnectString = gs_ConnectString
                        ClntLib.ParentMDIForm = Me
                        ClntLib.ShowAsModal = True
                        ClntLib.LaunchMe()
                        ClntLib = Nothing
                    Catch eCW As Exception
                        If eCW.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(eCW, False, True)
                        End If
                    End Try

                ' The employee wizard uses gi_MainSec(9) with gi_EmployeeSec entries 0 and 3, and
                ' otherwise matches the client case step for step.
                Case "EmployeeW"
                    'Employee wizard
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    'Ver2.01
                    If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then
                        MessageBox.Show("You do not have permission to employee wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim EmpLib As BQEmployeeWiz90.EmployeeWiz
                        EmpLib = New BQEmployeeWiz90.EmployeeWiz
                        EmpLib.ConnectString = gs_ConnectString
                        EmpLib.ParentMDIForm = Me
                        EmpLib.ShowAsModal = True
                        EmpLib.LaunchMe()
                        EmpLib = Nothing
                    Catch eEW As Exception
                        If eEW.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(eEW, False, True)
                        End If
                    End Try

                Case "Activity"
                    'Activity wizard
                    'Ver2.01
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    ' The activity wizard is refused when security is on and any of gi_MainSec(1),
                    ' gi_ActivitySec(0) or gi_ActivitySec(3) is 0.
                    If gb_SecurityOn And (gi_MainSec(1) = 0 Or gi_ActivitySec(0) = 0 Or gi_ActivitySec(3) = 0) Then
                        MessageBox.Show("You do not have permission to activity wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim ActLib As BQActivityWiz90.ActivityWiz
                        ActLib = New BQActivityWiz90.ActivityWiz
                        ActLib.ConnectString = gs_ConnectString
                        ActLib.ParentMDIForm = Me
                        ActLib.ShowAsModal = True

                        ' The Activity and Expense wizards also receive the data provider, the
                        ' user ID, the security switch and the paid-user count before LaunchMe.
                        ' The other wizards launched here are given only the connection string and
                        ' the parent.
                        ActLib.DataProvider = gs_DataProvider
                        ActLib.LoggedUser = gs_UserID
                        ActLib.SecurityON = gb_SecurityOn
                        ActLib.NumberOfPaidUsers = gvi_NumOfPaidUsers
                        ActLib.LaunchMe()
                        ActLib = Nothing
                    Catch eAW As Exception
                        If eAW.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(eAW, False, True)
                        End If
                    End Try
                Case "Expense"
                    'Expense wizard
                    'Ver2.01
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    ' The expense wizard checks gi_MainSec(21) together with gi_ExpenseCodeSec
                    ' entries 0 and 3. It reuses the catch name eAW, which is scoped to this Try
                    ' and does not clash with the Activity case.
                    If gb_SecurityOn And (gi_MainSec(21) = 0 Or gi_ExpenseCodeSec(0) = 0 Or gi_ExpenseCodeSec(3) = 0) Then
                        MessageBox.Show("You do not have permission to expense wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim ExpLib As BQExpenseWiz90.ExpenseWiz
                        ExpLib = New BQExpenseWiz90.ExpenseWiz
                        ExpLib.ConnectString = gs_ConnectString
                        ExpLib.ParentMDIForm = Me
                        ExpLib.ShowAsModal = True

                        ExpLib.DataProvider = gs_DataProvider
                        ExpLib.LoggedUser = gs_UserID
                        ExpLib.SecurityON = gb_SecurityOn
                        ExpLib.NumberOfPaidUsers = gvi_NumOfPaidUsers

                        ExpLib.LaunchMe()
                        ExpLib = Nothing
                    Catch eAW As Exception
                        If eAW.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(eAW, False, True)
                        End If
                    End Try

                Case "Service Fee Schedule"
                    'Service Fee Schedule wizard
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    'Ver2.01
                    If gb_SecurityOn And (gi_MainSec(11) = 0 Or gi_FeeScheduleSec(0) = 0 Or gi_FeeScheduleSec(3) = 0) Then
                        MessageBox.Show("You do not have permission to sevice fee schedule wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim SFSLib As BQSFSWiz90.SFSWiz
                        SFSLib = New BQSFSWiz90.SFSWiz
                        SFSLib.ConnectString = gs_ConnectString
                        SFSLib.ParentMDIForm = Me
                        SFSLib.ShowAsModal = True
                        SFSLib.LaunchMe()
                        SFSLib = Nothing
                    Catch eSFS As Exception
                        If eSFS.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(eSFS, False, True)
                        End If
                    End Try

                Case "Expense Fee Schedule"
                    'Expense Fee Schedule wizard
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    'Ver2.01
                    If gb_SecurityOn And (gi_MainSec(12) = 0 Or gi_FeeScheduleExpSec(0) = 0 Or gi_FeeScheduleExpSec(3) = 0) Then
                        MessageBox.Show("You do not have permission to expense fee schedule wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    Try    'Ver3.00.00
                        Dim EFSLib As BQEFSWiz90.EFSWiz
                        EFSLib = New BQEFSWiz90.EFSWiz
                        EFSLib.ConnectString = gs_ConnectString
                        EFSLib.ParentMDIForm = Me
                        EFSLib.ShowAsModal = True
                        EFSLib.LaunchMe()
                        EFSLib = Nothing
                    Catch eSFS As Exception
                        If eSFS.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(eSFS, False, True)
                        End If
                    End Try

                Case "Phased Invoice"
                    'Phased wizard
                    'Ver2.01
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    ' The phased invoice permission reads gi_BillReviewSec entries 0 and 8
                    ' regardless of gb_SecurityOn. Either entry being 0 refuses the wizard.
                    If gi_BillReviewSec(0) = 0 Or gi_BillReviewSec(8) = 0 Then
                        MessageBox.Show("You do not have permission to Phased Invoice wizard", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Select
                    End If
                    '' BV-6409
                    gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.DOES_BILLING)
                    ' The message check just above runs outside this Try, so any error it raises
                    ' reaches the outer Catch instead of the handler below.
                    Try    'Ver3.00.00
                        'BV-6826 With JV
                        Dim frmJournal As frmProjectJournal
                        frmJournal = New frmProjectJournal
                        frmJournal.bInsertMode = True
                        ' Size, MinimumSize and MaximumSize are all 585 by 326, and both the
                        ' maximize and minimize boxes are turned off, so the journal window cannot
                        ' be resized, maximized or minimized.
                        frmJournal.Size = New System.Drawing.Size(585, 326)
                        frmJournal.MinimumSize = New System.Drawing.Size(585, 326)
                        frmJournal.MaximumSize = New System.Drawing.Size(585, 326)
                        frmJournal.MaximizeBox = False
                        frmJournal.MinimizeBox = False
                        frmJournal.StartPosition = FormStartPosition.CenterScreen
                        ' The project and link IDs start empty and the employee is the logged-in
                        ' user, so the phased invoice form receives a journal with no project
                        ' chosen.
                        frmJournal.ls_ProjectID = ""
                        frmJournal.ln_JournalType = 6       ' The JV type is a phased invoice
                        frmJournal.ls_EmployeeID = gs_UserID
                        frmJournal.ls_LinkID = ""

                        Dim PILib As BQPhasedInv90.FrmPhasedInv
                        ' The journal form is not shown here but is handed to the phased invoice
                        ' form's constructor. LaunchMe then receives True, the security switch and
                        ' the user ID, and neither reference is cleared afterwards.
                        PILib = New BQPhasedInv90.FrmPhasedInv(frmJournal)
                        PILib.ConnectString = gs_ConnectString
                        PILib.LaunchMe(True, gb_SecurityOn, gs_UserID)
                    Catch ePI As Exception
                        If ePI.Message.StartsWith("Form that is already visible cannot be displayed as a modal") Then
                            MessageBox.Show("This Wizard is already open ...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Else
                            gp_ExceptionHandler(ePI, False, True)
                        End If
                    End Try
                Case "Timeslips Conversion" 'OS BV-5930
                    If lf_IsBQLite() = True Then Exit Sub 'BV-3519
                    ' The Timeslips conversion passes only the lite guard in this handler, with no
                    ' permission test. Any error from the launch reaches the outer Catch.
                    gp_BQTSWizLaunch()
                Case "Invoice Wizard"
                    ' The Invoice Wizard is handed entirely to lp_CallInvoiceWizard, with no lite
                    ' or permission test in this handler.
                    lp_CallInvoiceWizard()
            End Select
        Catch eX As Exception
            ' A clicked item that is still disabled is re-enabled before the report. A failure
            ' between a case's disable and re-enable steps therefore does not leave that item
            ' unusable.
            If e.Item.Settings.Enabled = Infragistics.Win.DefaultableBoolean.False Then
                e.Item.Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
            End If
            gp_ExceptionHandler(eX, False, True)
            Exit Sub
        End Try
    End Sub
#End Region

    Private Sub MainExpBar_ItemEnteringEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.CancelableItemEventArgs) Handles MainExpBar.ItemEnteringEditMode
        ' Every edit-mode request is cancelled, so users cannot rename bar items in place, and the
        ' captions stay as designed while dispatch continues to rely on Tag.
        e.Cancel = True
    End Sub

End Class
