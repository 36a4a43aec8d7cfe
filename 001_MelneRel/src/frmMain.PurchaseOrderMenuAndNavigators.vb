' Routes the main form's purchasing menu commands to their screens, switches the navigator panel,
' and sets up and launches the invoice wizard. mnuPO checks the paid-user count and permission
' slots, then opens one shared form instance as an MDI child or as a taskbar window, depending on
' gb_NonMdi. fp_LoadNavigator relies on fp_GetDefaultNavigator to resolve a blank or "Default"
' name, and records the active navigator in fs_CurrentNavigator. fp_SetNavigatorCustomLabels later
' reads which navigator is loaded. lp_CallInvoiceWizard copies global settings into the wizard's
' shared properties before starting it, then shows the bill review form if the wizard reports
' success.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinToolbars
Imports BQInvoicesToLedesExportWiz90
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles clicks on the purchasing tools, branching on the tool key. Any key not listed falls
    ''' through the Select and does nothing.
    ''' </summary>
    Public Sub mnuPO(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Runs before any key is examined, so installations with fewer than 5 paid users never
        ' reach the Select below.
        If gvi_NumOfPaidUsers < 5 Then
            MsgBox("This feature is not available in current version of BillQuick", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If


        Select Case e.Tool.Key
            Case "kPurchaseOrder"
                'This menu shows purchase order screen
                'in this (create) mode for creating a new purchase order.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")

                ElseIf gb_SecurityOn = True And gs_UserID.ToUpper() <> "SUPERVISOR" And gi_PurchaseOrder(0) = 0 Then
                    MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    ' The tool stays disabled while the form is configured and shown, so a
                    ' repeated click cannot run this branch again until it is re-enabled below.
                    MainMenu.Tools("kPurchaseOrder").SharedProps.Enabled = False
                    ' frmPO is used through its default instance, so the role and connection set
                    ' here apply to the one form that is shown.
                    frmPO.frmRole = frmPO.FormRole.CREATE
                    frmPO.myConn = cnGlobal
                    ' In MDI mode the form lives inside this window; otherwise it stands alone and
                    ' needs its own taskbar button.
                    If gb_NonMdi = False Then
                        frmPO.MdiParent = Me
                    Else
                        frmPO.ShowInTaskbar = True
                    End If
                    frmPO.Show()
                    If (frmPO Is Nothing = False) Then
                        ' Show does not restore a minimized window, so a form that was already
                        ' open and minimized is restored here; a visible one is raised instead.
                        If frmPO.WindowState = FormWindowState.Minimized Then
                            frmPO.WindowState = FormWindowState.Normal
                        ElseIf frmPO.Visible = True Then
                            frmPO.BringToFront()
                        End If
                        Refresh()
                    End If
                    MainMenu.Tools("kPurchaseOrder").SharedProps.Enabled = True
                End If

            Case "kViewExistingPO"
                'This menu shows purchase order screen in view mode.
                'User can use this mode to view, change, delete existing purchase order
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                ElseIf gb_SecurityOn = True And gs_UserID.ToUpper() <> "SUPERVISOR" And gi_PurchaseOrder(0) = 0 Then
                    MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    MainMenu.Tools("kViewExistingPO").SharedProps.Enabled = False
                    ' Same CREATE role as the create branch; the ViewPO flag set next is the only
                    ' thing that tells the form to open in view mode.
                    frmPO.frmRole = frmPO.FormRole.CREATE
                    frmPO.ViewPO = True
                    frmPO.myConn = cnGlobal
                    If gb_NonMdi = False Then
                        frmPO.MdiParent = Me
                    Else
                        frmPO.ShowInTaskbar = True
                    End If
                    frmPO.Show()
                    If frmPO.WindowState = FormWindowState.Minimized Then
                        frmPO.WindowState = FormWindowState.Normal
                    ElseIf frmPO.Visible = True Then
                        frmPO.BringToFront()
                    End If
                    Refresh()
                    MainMenu.Tools("kViewExistingPO").SharedProps.Enabled = True
                End If

            Case "kChartOfAccount"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")

                Else
                    ' Unlike the other branches, this one wraps the opening in Try/Finally. Any
                    ' exception is reported in a message box, and the Finally block re-enables the
                    ' tool whatever happens.
                    Try
                        MainMenu.Tools("kChartOfAccount").SharedProps.Enabled = False

                        ' The form is shown first and given its MDI parent or taskbar setting
                        ' afterwards.
                        frmChartOfAccounts.Show()
                        If (System.Windows.Forms.Application.OpenForms.Item("frmChartOfAccounts").Visible = False) Then

                        End If
                        If gb_NonMdi = False Then
                            frmChartOfAccounts.MdiParent = Me
                        Else
                            frmChartOfAccounts.ShowInTaskbar = True
                        End If
                        If (frmChartOfAccounts.WindowState = FormWindowState.Minimized) Then
                            frmChartOfAccounts.WindowState = FormWindowState.Normal
                        ElseIf (frmChartOfAccounts.Visible) Then
                            frmChartOfAccounts.BringToFront()
                        End If
                        Refresh()
                    Catch excp As Exception
                        MessageBox.Show(excp.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        MainMenu.Tools("kChartOfAccount").SharedProps.Enabled = True
                    End Try
                End If

            Case "kReceiveItems"
                'This menu is to show purchase order screen in Other mode.
                'This mode is used to receive items for purchase orders
                'from supplier.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                ElseIf gb_SecurityOn = True And gs_UserID.ToUpper() <> "SUPERVISOR" And (gi_PurchaseOrder(0) = 0 Or gi_PurchaseOrder(5) = 0) Then
                    MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    MainMenu.Tools("kReceiveItems").SharedProps.Enabled = False
                    ' Receiving items and receiving bills share frmPOOther. Only the bill branch
                    ' sets CreateBill; this branch leaves that flag as it is.
                    frmPOOther.myConn = cnGlobal
                    If gb_NonMdi = False Then
                        frmPOOther.MdiParent = Me
                    Else
                        frmPOOther.ShowInTaskbar = True
                    End If
                    frmPOOther.Show()
                    If frmPOOther.WindowState = FormWindowState.Minimized Then
                        frmPOOther.WindowState = FormWindowState.Normal
                    ElseIf frmPOOther.Visible = True Then
                        frmPOOther.BringToFront()
                    End If
                    Refresh()

                    MainMenu.Tools("kReceiveItems").SharedProps.Enabled = True
                End If

            Case "kReceiveBill"
                'This menu is to show purchase order screen in Other mode.
                'This mode is used to receive bills from suppliers
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                ElseIf gb_SecurityOn = True And gs_UserID.ToUpper() <> "SUPERVISOR" And (gi_PurchaseOrder(0) = 0 Or gi_PurchaseOrder(5) = 0) Then
                    MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    MainMenu.Tools("kReceiveBill").SharedProps.Enabled = False
                    ' Tells the shared frmPOOther instance to work in bill mode before it is
                    ' shown.
                    frmPOOther.CreateBill = True
                    frmPOOther.myConn = cnGlobal
                    If gb_NonMdi = False Then
                        frmPOOther.MdiParent = Me
                    Else
                        frmPOOther.ShowInTaskbar = True
                    End If
                    frmPOOther.Show()
                    If frmPOOther.WindowState = FormWindowState.Minimized Then
                        frmPOOther.WindowState = FormWindowState.Normal
                    ElseIf frmPOOther.Visible = True Then
                        frmPOOther.BringToFront()
                    End If
                    Refresh()
                    MainMenu.Tools("kReceiveBill").SharedProps.Enabled = True
                End If

            Case "kVendorBills"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                ElseIf gb_SecurityOn = True And gs_UserID.ToUpper() <> "SUPERVISOR" And gi_VendorBillSec(0) = 0 Then
                    MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    MainMenu.Tools("kVendorBills").SharedProps.Enabled = False
                    ' Any exception while setting the parent or taskbar option is swallowed, so
                    ' the form is still shown with whatever settings it already had.
                    Try
                        If gb_NonMdi = False Then
                            frmVendorBills.MdiParent = Me
                        Else
                            frmVendorBills.ShowInTaskbar = True
                        End If
                    Catch ex As Exception

                    End Try


                    frmVendorBills.Show()
                    If ((frmVendorBills Is Nothing) = False) Then
                        If frmVendorBills.WindowState = FormWindowState.Minimized Then
                            frmVendorBills.WindowState = FormWindowState.Normal
                        ElseIf frmVendorBills.Visible = True Then
                            frmVendorBills.BringToFront()
                        End If
                        Refresh()
                    End If
                    MainMenu.Tools("kVendorBills").SharedProps.Enabled = True
                End If

        End Select


    End Sub
    ''' <summary>
    ''' Reads the navigator name stored in the registry. The name is kept only if that navigator's
    ''' own registry section has chkDefault set to something other than "0"; otherwise frmNavRole is
    ''' used. Example: DefaultNavigator holds "frmNavTE" but section frmNavTE has chkDefault "0", so
    ''' the result is "frmNavRole".
    ''' </summary>
    Friend Function fp_GetDefaultNavigator() As String
        Dim sDefNavigator As String

        'The default
        sDefNavigator = "frmNavRole"

        'Get the default from the registry
        sDefNavigator = CStr(gf_GetRegSetting("BQ90", "GENERAL", "DefaultNavigator", "frmNavRole"))
        If gf_GetRegSetting("BQ90", sDefNavigator, "chkDefault", "0") = "0" Then
            sDefNavigator = "frmNavRole"
        End If
        fp_GetDefaultNavigator = sDefNavigator
    End Function

    ''' <summary>
    ''' Swaps the navigator panel shown in the main window. The optional pRole is passed only to a
    ''' newly created frmNavRole.
    ''' </summary>
    Friend Sub fp_LoadNavigator(ByVal sNavName As String, Optional ByVal pRole As String = "")

        Dim aForm As Form
        Dim iLeft, iTop As Integer

        ' A maximized active child is set back to Normal before the navigator changes.
        If (ActiveMdiChild Is Nothing) = False Then
            If ActiveMdiChild.WindowState = FormWindowState.Maximized Then
                ActiveMdiChild.WindowState = FormWindowState.Normal
            End If
        End If

        'If a blank or default was sent, determine the default
        If (sNavName = "") Or (sNavName = "Default") Then
            sNavName = fp_GetDefaultNavigator()
        End If


        If pRole = "" Then
            ' With no role given, the current user's role is looked up and passed to frmNavRole.
            pRole = gf_GetMyRole(gs_UserID)
        End If

        ' Nothing to do if the requested navigator is already the current one and still loaded.
        If (fs_CurrentNavigator = sNavName) AndAlso IsLoaded(fs_CurrentNavigator, True) Then Exit Sub

        'Close any open navigators
        If gb_NonMdi Then
            ' Non-MDI mode has no MDI child list, so the application's open forms are searched
            ' instead.
            For Each aForm In System.Windows.Forms.Application.OpenForms
                If (aForm.Name = "frmNavCompany") Or (aForm.Name = "frmNavBM") Or (aForm.Name = "frmNavTE") Or (aForm.Name = "frmNavBilling") Then
                    If sNavName <> "frmNavRole" Then
                        iTop = aForm.Top
                        iLeft = aForm.Left
                        ' Closing a form changes the collection being looped over; Exit For leaves
                        ' the loop straight away, so the loop never continues over the changed
                        ' collection.
                        aForm.Close()
                        aForm.Dispose()
                        Exit For
                    End If
                End If
            Next
        Else
            For Each aForm In Me.MdiChildren

                If (aForm.Name = "frmNavCompany") Or (aForm.Name = "frmNavBM") Or (aForm.Name = "frmNavTE") Or (aForm.Name = "frmNavBilling") Then
                    If sNavName <> "frmNavRole" Then
                        iTop = aForm.Top
                        iLeft = aForm.Left
                        aForm.Close()
                        aForm.Dispose()
                        Exit For
                    End If
                End If
            Next
        End If
        aForm = Nothing

        Select Case sNavName
            Case "frmNavCompany"
                ' These four navigators are always made MDI children of this form, even when
                ' gb_NonMdi is set.
                frmNavCompany.DefInstance.MdiParent = Me
                frmNavCompany.DefInstance.Top = iTop
                frmNavCompany.DefInstance.Left = iLeft
                frmNavCompany.DefInstance.Show()
                frmNavCompany.DefInstance.BringToFront()
                ' Recording the name lets the early-exit check above skip reloading this navigator
                ' next time.
                fs_CurrentNavigator = "frmNavCompany"
            Case "frmNavBM"
                frmNavBM.DefInstance.MdiParent = Me
                frmNavBM.DefInstance.Top = iTop
                frmNavBM.DefInstance.Left = iLeft
                frmNavBM.DefInstance.Show()
                frmNavBM.DefInstance.BringToFront()
                fs_CurrentNavigator = "frmNavBM"
            Case "frmNavTE"
                frmNavTE.DefInstance.MdiParent = Me
                frmNavTE.DefInstance.Top = iTop
                frmNavTE.DefInstance.Left = iLeft
                frmNavTE.DefInstance.Show()
                frmNavTE.DefInstance.BringToFront()
                fs_CurrentNavigator = "frmNavTE"
            Case "frmNavBilling"
                frmNavBilling.DefInstance.MdiParent = Me
                frmNavBilling.DefInstance.Top = iTop
                frmNavBilling.DefInstance.Left = iLeft
                frmNavBilling.DefInstance.Show()
                frmNavBilling.DefInstance.BringToFront()
                fs_CurrentNavigator = "frmNavBilling"
            Case "frmNavRole"
                ' The IsLoaded check is what prevents a second frmNavRole. fs_CurrentNavigator is
                ' not updated in this branch.
                If IsLoaded("frmNavRole", False) Then Exit Select
                ' A new instance is built with the role, rather than using a default instance,
                ' because the role is passed to the constructor.
                Dim frmTmp As New frmNavRole(pRole)

                frmTmp.MdiParent = frmMain.DefInstance
                frmTmp.Show()

        End Select

    End Sub


    ''' <summary>
    ''' Refreshes custom labels on the first loaded navigator in this fixed order. At most one
    ''' navigator is updated, and frmNavRole is never updated here.
    ''' </summary>
    Friend Sub fp_SetNavigatorCustomLabels()
        If IsLoaded("frmNavCompany", False) Then
            frmNavCompany.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavBM", False) Then
            frmNavBM.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavTE", False) Then
            frmNavTE.DefInstance.fp_DisplayCustomLabels()
        ElseIf IsLoaded("frmNavBilling", False) Then
            frmNavBilling.DefInstance.fp_DisplayCustomLabels()
        End If
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Repaints the whole client area after every resize rather than only the newly exposed
        ' parts.
        Invalidate()
    End Sub

    ''' <summary>
    ''' Starts the invoice wizard and, on success, shows the bill review form.
    ''' </summary>
    Private Sub lp_CallInvoiceWizard()

        ' A non-supervisor user under security needs slots 0, 2 and 7 of gi_BillReviewSec all
        ' non-zero. A zero in any of them stops the wizard before any settings are passed.
        If gb_SecurityOn = True And (gs_UserID.ToUpper() <> "SUPERVISOR") Then
            If (gi_BillReviewSec(0) = 0 Or gi_BillReviewSec(2) = 0 Or gi_BillReviewSec(7) = 0) Then
                MessageBox.Show("You need a higher level of permissions to access Invoice wizard.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If


        gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.DOES_BILLING)

        ' The wizard is configured only through shared properties, so every value must be set
        ' before start is called; it gets no other link to this form's state.
        BillingAgentWiz90.clsBAWiz.Provider = gs_DataProvider
        BillingAgentWiz90.clsBAWiz.ConnectionString = gs_ConnectString
        BillingAgentWiz90.clsBAWiz.HelpFile = gsHelpFilePath
        BillingAgentWiz90.clsBAWiz.HelpIndex = 49

        BillingAgentWiz90.clsBAWiz.BQUserName = gs_UserID
        BillingAgentWiz90.clsBAWiz.ReportsFolder = gs_ReportDir
        BillingAgentWiz90.clsBAWiz.InvoiceFolder = gs_InvoiceDir
        BillingAgentWiz90.clsBAWiz.DefaultManInv = gs_ManualInvDef
        BillingAgentWiz90.clsBAWiz.UsePrinter = gb_UserPrinter
        ' Printer validity, name and copies are read from this form's print settings at the moment
        ' of the call.
        BillingAgentWiz90.clsBAWiz.PrinterSettingIsValid = DefInstance.BillQuickPrinter.PrinterSettings.IsValid
        BillingAgentWiz90.clsBAWiz.PrinterName = DefInstance.BillQuickPrinter.PrinterSettings.PrinterName
        BillingAgentWiz90.clsBAWiz.Copies = DefInstance.BillQuickPrinter.PrinterSettings.Copies
        BillingAgentWiz90.clsBAWiz.DefaultGENCOMP = gs_DefaultGENCOMP
        BillingAgentWiz90.clsBAWiz.DefaultGENHOL = gs_DefaultGENHOL
        BillingAgentWiz90.clsBAWiz.DefaultGENSICK = gs_DefaultGENSICK

        BillingAgentWiz90.clsBAWiz.DefaultGENVAC = gs_DefaultGENVAC

        BillingAgentWiz90.clsBAWiz.CoName = gs_CoName
        BillingAgentWiz90.clsBAWiz.CoAddress = gs_CoAddress
        BillingAgentWiz90.clsBAWiz.CoCity = gs_CoCity
        BillingAgentWiz90.clsBAWiz.CoState = gs_CoState
        BillingAgentWiz90.clsBAWiz.CoZip = gs_CoZip
        BillingAgentWiz90.clsBAWiz.CoPhone = gs_CoPhone
        BillingAgentWiz90.clsBAWiz.CoFax = gs_CoFax
        Dim bb_ShowConsultantBudgetRemainingOverall As Boolean
        bb_ShowConsultantBudgetRemainingOverall = True
        ' The budget-remaining flag is always True below 5 paid users. Otherwise it follows slot
        ' 12 of gi_BillReviewSec: zero turns it off, and any other value turns it on.
        If gvi_NumOfPaidUsers < 5 Then
            bb_ShowConsultantBudgetRemainingOverall = True
        Else
            If gi_BillReviewSec(12) = 0 Then
                bb_ShowConsultantBudgetRemainingOverall = False
            Else
                bb_ShowConsultantBudgetRemainingOverall = True
            End If
        End If


        ' IIf yields the strings "True" or "False", which Convert.ToBoolean turns into flags. The
        ' first flag is inverted: it is True when slot 4 is zero. The others are True only when
        ' their slot equals exactly 1, so a slot holding 2 gives False. The review form opens only
        ' if start returns True.
        If BillingAgentWiz90.clsBAWiz.start("", Convert.ToBoolean(IIf(gi_BillReviewSec(4) = 0, "True", "False")), False, Convert.ToBoolean(IIf(gi_BillReviewSec(9) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(10) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(8) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(11) = 1, "True", "False")), Convert.ToBoolean(IIf(gi_BillReviewSec(6) = 1, "True", "False")), bb_ShowConsultantBudgetRemainingOverall) = True Then
            Refresh()

            ' Uses the bill review default instance, placing it in the MDI frame or the taskbar as
            ' the other screens do.
            Dim oBillRev As frmBillRev = frmBillRev.DefInstance
            If oBillRev Is Nothing = False Then
                If (gb_NonMdi = False) Then
                    oBillRev.MdiParent = Me
                Else
                    oBillRev.ShowInTaskbar = True
                End If

                oBillRev.Show()
                oBillRev.BringToFront()
            End If

        End If

    End Sub
End Class
