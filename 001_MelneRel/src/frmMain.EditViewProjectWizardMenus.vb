Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Edit / View / Project / Wizards menus"

    ''' <summary>
    ''' Handles the Edit menu. Find is the same search screen the File handler opens for kFind;
    ''' Change Password changes the password of the user logged in.
    ''' </summary>
    Public Sub mnuEdit(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' While fb_IgnoreToolClick is True every Edit click is dropped; each handler in this
        ' region opens with the same guard.
        If fb_IgnoreToolClick Then Exit Sub
        Select Case e.Tool.Key
            Case "mnuEditFind"
                ' The unchanged sender and event arguments are passed on, so mnuFile receives the
                ' key "mnuEditFind" and decides from that key what to open.
                mnuFile(sender, e)
            Case "kChangePassword"
                Dim oFrmPwd As New frmChangeUserPassword
                ' ShowDialog is modal, so this handler returns only after the password dialog is
                ' closed.
                oFrmPwd.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Handles the View menu and the toolbar buttons and navigator links routed to it. Each
    ''' screen is the shared instance; a screen whose DefInstance is Nothing (no access, no
    ''' records) is not shown, and its tool is enabled again.
    ''' </summary>
    Public Sub mnuView(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        If fb_IgnoreToolClick Then Exit Sub
        Select Case e.Tool.Key
            Case "mnuSettingsCompany"
                ' Each tool here is greyed before the screen is opened and enabled again
                ' afterwards, so it cannot be clicked a second time meanwhile. Every key passed to
                ' MainMenu.Tools must be a tool defined in the toolbar manager.
                MainMenu.Tools("kCompany").SharedProps.Enabled = False
                fp_SettingsCompany()
                MainMenu.Tools("kCompany").SharedProps.Enabled = True
            Case "mnuViewEmployee"
                MainMenu.Tools("kEmp").SharedProps.Enabled = False
                ' Repaints the main window so the greyed tool is visible before DefInstance is
                ' read and the screen is prepared.
                Me.Refresh()
                ' When DefInstance is Nothing, nothing is shown and control goes straight to
                ' enabling the tool again.
                If frmEmp.DefInstance IsNot Nothing Then
                    ' With gb_NonMdi False the screen becomes a child window inside the main
                    ' window. With it True the screen is a separate top-level window that gets its
                    ' own taskbar button.
                    If Not gb_NonMdi Then
                        frmEmp.DefInstance.MdiParent = Me
                    Else
                        frmEmp.DefInstance.ShowInTaskbar = True
                    End If
                    frmEmp.DefInstance.Show()
                    ' Show does not restore a minimized window, so the state is set to Normal
                    ' before BringToFront. Otherwise a minimized screen would stay on the taskbar
                    ' and never come forward.
                    If frmEmp.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmEmp.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmEmp.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kEmp").SharedProps.Enabled = True
            Case "mnuViewClient"
                MainMenu.Tools("kClient").SharedProps.Enabled = False
                Me.Refresh()
                If frmClient.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmClient.DefInstance.MdiParent = Me
                    Else
                        frmClient.DefInstance.ShowInTaskbar = True
                    End If
                    frmClient.DefInstance.Show()
                    If frmClient.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmClient.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmClient.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kClient").SharedProps.Enabled = True
            Case "mnuViewActivity"
                MainMenu.Tools("kAC").SharedProps.Enabled = False
                Me.Refresh()
                If frmActivity.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmActivity.DefInstance.MdiParent = Me
                    Else
                        frmActivity.DefInstance.ShowInTaskbar = True
                    End If
                    frmActivity.DefInstance.Show()
                    If frmActivity.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmActivity.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmActivity.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kAC").SharedProps.Enabled = True
            Case "mnuViewExpense"
                MainMenu.Tools("kEC").SharedProps.Enabled = False
                Me.Refresh()
                If frmExpense.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmExpense.DefInstance.MdiParent = Me
                    Else
                        frmExpense.DefInstance.ShowInTaskbar = True
                    End If
                    frmExpense.DefInstance.Show()
                    If frmExpense.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmExpense.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmExpense.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kEC").SharedProps.Enabled = True
            Case "mnuViewFee"
                MainMenu.Tools("kFS").SharedProps.Enabled = False
                Me.Refresh()
                If frmFeeShed.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmFeeShed.DefInstance.MdiParent = Me
                    Else
                        frmFeeShed.DefInstance.ShowInTaskbar = True
                    End If
                    frmFeeShed.DefInstance.Show()
                    If frmFeeShed.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmFeeShed.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmFeeShed.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kFS").SharedProps.Enabled = True
            Case "mnuViewFeeExp"
                MainMenu.Tools("kFSExp").SharedProps.Enabled = False
                Me.Refresh()
                If frmFeeSchedExp.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmFeeSchedExp.DefInstance.MdiParent = Me
                    Else
                        frmFeeSchedExp.DefInstance.ShowInTaskbar = True
                    End If
                    frmFeeSchedExp.DefInstance.Show()
                    If frmFeeSchedExp.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmFeeSchedExp.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmFeeSchedExp.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kFSExp").SharedProps.Enabled = True
            Case "mnuVendors"
                MainMenu.Tools("kVendor").SharedProps.Enabled = False
                Me.Refresh()
                ' DefInstance is read once into FrmV, so the parent setting, the NoAccess test and
                ' Dispose or Show all act on that same object.
                Dim FrmV As frmVendor = frmVendor.DefInstance
                If FrmV IsNot Nothing Then
                    If Not gb_NonMdi Then
                        FrmV.MdiParent = Me
                    Else
                        FrmV.ShowInTaskbar = True
                    End If
                    ' As from the explorer bar, a vendor screen without access is disposed unseen.
                    If FrmV.NoAccess Then
                        FrmV.Dispose()
                    Else
                        FrmV.Show()
                        If FrmV.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                            FrmV.WindowState = System.Windows.Forms.FormWindowState.Normal
                        End If
                        FrmV.BringToFront()
                    End If
                End If
                MainMenu.Tools("kVendor").SharedProps.Enabled = True
            Case "mnuViewClientContact"
                If frmCliCon.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmCliCon.DefInstance.MdiParent = Me
                    Else
                        frmCliCon.DefInstance.ShowInTaskbar = True
                    End If
                    ' Unlike the cases above, no tool is greyed and a minimized window is not
                    ' restored. Show and BringToFront leave a minimized Client Contact screen
                    ' minimized, and the same holds for Terms and Messages.
                    frmCliCon.DefInstance.Show()
                    frmCliCon.DefInstance.BringToFront()
                End If
            Case "kTerms"
                ' The same rights the client screen checks before it opens the terms screen.
                If gb_SecurityOn And (gi_MainSec(38) = 0 Or gi_TermsSec(0) = 0) Then
                    ' With gb_SecurityOn False the rights are not checked. With it on, a 0 in
                    ' either array entry shows this message, and the handler returns before the
                    ' terms screen is touched.
                    MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
                    Exit Sub
                End If
                If frmTerms.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmTerms.DefInstance.MdiParent = Me
                    Else
                        frmTerms.DefInstance.ShowInTaskbar = True
                    End If
                    frmTerms.DefInstance.Show()
                    frmTerms.DefInstance.BringToFront()
                End If
            Case "kMessages"
                If frmMessage.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmMessage.DefInstance.MdiParent = Me
                    Else
                        frmMessage.DefInstance.ShowInTaskbar = True
                    End If
                    frmMessage.DefInstance.Show()
                    frmMessage.DefInstance.BringToFront()
                End If
            Case "mnuViewReminders"
                ' openDatabase also calls fp_viewReminders after a database is opened, when the
                ' START_REMINDER setting is anything but "0".
                fp_viewReminders()
            Case "mnuViewNavigator"
                ' openDatabase reaches this case through a click it builds with the
                ' mnuViewNavigator key, whenever frmNavCompany is not loaded. That built click is
                ' also dropped while fb_IgnoreToolClick is True.
                fp_LoadNavigator("Default", "")
            Case "kNavBM"
                fp_LoadNavigator("frmNavBM", "")
            Case "mnuHelpBillQuickWeb"
                ' If the browser cannot be started, the exception is swallowed and the user sees
                ' no message.
                Try
                    Process.Start(New ProcessStartInfo("http://www.vendor.example"))
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Handles the Project menu and the toolbar buttons and navigator links routed to it.
    ''' </summary>
    Public Sub mnuProjects(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' As in the other menu handlers, the click is dropped while fb_IgnoreToolClick is True.
        If fb_IgnoreToolClick Then Exit Sub
        Select Case e.Tool.Key
            Case "mnuProjectsReview"
                MainMenu.Tools("kProj").SharedProps.Enabled = False
                Me.Refresh()
                If frmProject.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmProject.DefInstance.MdiParent = Me
                    Else
                        frmProject.DefInstance.ShowInTaskbar = True
                    End If
                    frmProject.DefInstance.Show()
                    If frmProject.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmProject.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmProject.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kProj").SharedProps.Enabled = True
            Case "mnuProjectControl"
                ' The same screen and edition limits as Employee Control in the Settings menu,
                ' shown in its project view.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                MainMenu.Tools("kProjCtrl").SharedProps.Enabled = False
                Me.Refresh()
                ' The shared instance is read once. If it has no projects it is disposed without
                ' being shown, in the same way as the vendor screen with NoAccess.
                Dim formRef As frmprojectCtrl = frmprojectCtrl.DefInstance
                If formRef IsNot Nothing Then
                    If gb_NonMdi = False Then
                        formRef.MdiParent = Me
                    Else
                        formRef.ShowInTaskbar = True
                    End If
                    If formRef.NoProjects = True Then
                        formRef.Dispose()
                    Else
                        formRef.Show()
                        If formRef.WindowState = FormWindowState.Minimized Then
                            formRef.WindowState = FormWindowState.Normal
                        End If
                        formRef.BringToFront()
                    End If
                End If
                MainMenu.Tools("kProjCtrl").SharedProps.Enabled = True
            Case "mnuDocManagement"
                MainMenu.Tools("KDocMng").SharedProps.Enabled = False
                Me.Refresh()
                ' A new instance is created on every click rather than a shared one, so repeated
                ' clicks open separate document windows. It needs no minimized-state check.
                Dim formDoc As New frmDocManagement
                If Not gb_NonMdi Then
                    formDoc.MdiParent = Me
                Else
                    formDoc.ShowInTaskbar = True
                End If
                formDoc.Show()
                formDoc.BringToFront()
                ' Show is modeless, so the tool is enabled again right away. It stays greyed only
                ' while the form is created and shown.
                MainMenu.Tools("KDocMng").SharedProps.Enabled = True
            Case "mnuProjectsBudget"
                MainMenu.Tools("kBudget").SharedProps.Enabled = False
                Me.Refresh()
                If frmBudg.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmBudg.DefInstance.MdiParent = Me
                    Else
                        frmBudg.DefInstance.ShowInTaskbar = True
                    End If
                    frmBudg.DefInstance.Show()
                    If frmBudg.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmBudg.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmBudg.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kBudget").SharedProps.Enabled = True
            Case "mnuProjectsEstimate"
                MainMenu.Tools("KEstimate").SharedProps.Enabled = False
                Me.Refresh()
                If frmEstimate.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmEstimate.DefInstance.MdiParent = Me
                    Else
                        frmEstimate.DefInstance.ShowInTaskbar = True
                    End If
                    frmEstimate.DefInstance.Show()
                    If frmEstimate.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmEstimate.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmEstimate.DefInstance.BringToFront()
                End If
                MainMenu.Tools("KEstimate").SharedProps.Enabled = True
            Case "mnuProjectJournal"
                ' Journals are not offered in Lite, as on the manual invoice screen.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite.", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                ' A fresh journal form opens modally in insert mode, centred on the screen, with
                ' empty project and link IDs and the logged-in user gs_UserID as employee. These
                ' fields are set before ShowDialog, so they are already in place when the form
                ' loads.
                Dim oForm As New frmProjectJournal
                oForm.bInsertMode = True
                oForm.StartPosition = FormStartPosition.CenterScreen
                oForm.ls_ProjectID = ""
                oForm.ls_EmployeeID = gs_UserID
                oForm.ls_LinkID = ""
                oForm.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Handles the Wizards menu. Each wizard is the explorer bar's item of the same name, so the
    ''' click is passed on to MainExpBar_ItemClick with that item, with the same edition and
    ''' security checks.
    ''' </summary>
    Public Sub mnuWizards(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' The variable is not initialised, but Case Else leaves for any unlisted key, so it is
        ' always assigned before it is used below.
        Dim ls_ItemKey As String
        If fb_IgnoreToolClick Then Exit Sub
        Select Case e.Tool.Key
            Case "mnuInterview"
                ls_ItemKey = "BillQuick Interview"
            Case "menuProject"
                ls_ItemKey = "ProjectW"
            Case "menuClient"
                ls_ItemKey = "ClientW"
            Case "menuEmployee"
                ls_ItemKey = "EmployeeW"
            Case "mnuACWizard"
                ls_ItemKey = "Activity"
            Case "mnuExpWizard"
                ls_ItemKey = "Expense"
            Case "mnuSFSWiz"
                ls_ItemKey = "Service Fee Schedule"
            Case "mnuEFSWiz"
                ls_ItemKey = "Expense Fee Schedule"
            Case "menuPhasedInv"
                ls_ItemKey = "Phased Invoice"
            Case "mnuBAWWiz"
                ls_ItemKey = "Invoice Wizard"
            Case Else
                Exit Sub
        End Select
        ' Each mapped string must equal an item key in MainExpBar; for example menuProject maps to
        ' "ProjectW". The explorer bar is passed as sender, so the wizard runs exactly as if its
        ' bar item had been clicked.
        MainExpBar_ItemClick(MainExpBar, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(MainExpBar.GetItemByKey(ls_ItemKey)))
    End Sub

#End Region

#Region "File menu: server databases"

    ''' <summary>
    ''' File > New > SQL Server / MSDE database: as for a new Access file, the open screens close,
    ''' the module's create path runs (server dialog, new database, company and setup wizards)
    ''' and the navigator opens on the new database.
    ''' </summary>
    Private Sub NewDatabase(ByVal sProvider As String)
        ' The wait cursor covers closing the screens and the whole create path. It is reset before
        ' the navigator loads.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Clears status panel 0, where openDatabase writes "Login failed ...", so an old message
        ' does not outlast the switch.
        sbFrmMain.Items(0).Text = ""
        ' Screens are closed before fp_createNewFile replaces the current database, so none stay
        ' bound to the old one.
        fp_CloseOpenForms()
        fp_createNewFile(sProvider)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' The default navigator is loaded only if it is not already open, so an open navigator is
        ' not loaded a second time.
        If Not IsLoaded(fp_GetDefaultNavigator, False) Then fp_LoadNavigator(fp_GetDefaultNavigator, "")
        ' If the create path left the company screen open, it is brought in front of the navigator
        ' that was just loaded.
        If IsLoaded("frmCompany", False) Then frmCompany.DefInstance.BringToFront()
    End Sub

    ''' <summary>
    ''' File > Open > SQL Server / MSDE database: the module's open path (server dialog), then the
    ''' same time lock check, login and reloads as opening an Access file. A failed time lock or
    ''' login goes back to the data file that was open before.
    ''' </summary>
    Private Sub openDatabase(ByVal sProvider As String)
        ' A snapshot of the provider, connection string, data directory and status caption. It is
        ' used to go back to the previous database when the time lock or the login fails.
        Dim ls_PrevProvider As String = gs_DataProvider
        Dim ls_PrevConnect As String = gs_ConnectString
        Dim ls_PrevDBDir As String = gs_DBDir
        Dim ls_PrevCaption As String = sbFrmMain.Items(1).Text
        Dim li_Resp As Integer

        sbFrmMain.Items(0).Text = ""
        fp_CloseOpenForms()
        ' 2 is a cancelled server dialog: nothing was changed.
        If fp_openDB(sProvider) <> 0 Then Exit Sub
        ' An unchanged connection string means the same database was picked again. The method then
        ' returns without the time lock check or any reload.
        If gs_ConnectString = ls_PrevConnect Then Exit Sub

        ' 0 means a normal licence and 999 evaluation mode. Any other value is reported as an
        ' error and skips dbSet and the security check.
        li_Resp = gf_LicKeyCheck60()
        If (li_Resp <> 0) And (li_Resp <> 999) Then
            MsgBox("BillQuick CheckTimeLock returned the error number " & li_Resp, MsgBoxStyle.Critical, "TimeLock Error")
        Else
            ' gb_InEvalMode is True only for 999. The main window's FormClosed handler shows the
            ' evaluation reminder on every close while it is True.
            gb_InEvalMode = (li_Resp = 999)
            Call dbSet()
            gp_SecurityCheck()
        End If
        ' Failure is a time lock error or a set gb_LoginFailed. On a time lock error the security
        ' check did not run, so gb_LoginFailed keeps whatever value it already had.
        If (li_Resp <> 0 And li_Resp <> 999) OrElse gb_LoginFailed Then
            If gb_LoginFailed Then sbFrmMain.Items(0).Text = " Login failed ..."
            ' UCase makes the test case-insensitive, so a stored "sql" also counts. A previous
            ' server database is restored by putting the saved globals and caption back, while any
            ' other provider is reopened as an Access file from the saved directory.
            If UCase(ls_PrevProvider) = "SQL" Then
                gs_DataProvider = ls_PrevProvider
                gs_ConnectString = ls_PrevConnect
                gs_DBDir = ls_PrevDBDir
                sbFrmMain.Items(1).Text = ls_PrevCaption
                sbFrmMain.Items(1).ToolTipText = ls_PrevCaption
            Else
                fp_OpenAccessDB(True, ls_PrevDBDir)
            End If
        End If
        ' The reloads from here on run after success and after rollback alike, so they reflect
        ' whichever database is current at this point.
        gp_LoadSaveToolbar(Me, True)
        Call gp_GetReportDir()
        Call frmSettings.gp_GetDefInvNames()
        gp_GetLastInvNum(-1)
        gp_FloodCustomLabels("ALL")
        ' Processes pending window messages, so the main window repaints before reminders or the
        ' navigator are opened.
        System.Windows.Forms.Application.DoEvents()
        ' The default "0" means that a missing START_REMINDER setting shows no reminders.
        If gf_GetRegSetting("BQ90", "GENERAL", "START_REMINDER", "0") <> "0" Then fp_viewReminders()
        ' The navigator is opened by building a click on the mnuViewNavigator tool and sending it
        ' through mnuView. It uses the same path as the menu, which loads the "Default" navigator.
        If Not IsLoaded("frmNavCompany", False) Then mnuView(MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(MainMenu.Tools("mnuViewNavigator"), Nothing))
    End Sub

#End Region

End Class
