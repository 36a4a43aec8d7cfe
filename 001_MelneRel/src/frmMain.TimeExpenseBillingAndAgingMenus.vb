' Routes toolbar clicks from the main window's time and expense, billing, aging and
' memorized-report menus to the screens and reports they open. Each handler reads the clicked
' tool's Key and picks a branch. Most branches briefly disable a matching toolbar tool and attach
' a shared default form instance to this window as an MDI child, or give it its own taskbar entry
' when gb_NonMdi is set. They then show the form, restore it from minimized, bring it forward and
' re-enable the tool. Edition limits come from gvi_NumOfPaidUsers and gs_ProdFlavor, and screen
' access from gb_SecurityOn with per-screen flag arrays. The aging handler fills the shared
' report-filter form before showing it, and the memorized-report handler looks up a saved query by
' GUID and prints it through gp_PrintReport.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Status-bar label declared WithEvents so that Handles clauses can bind to its events; it is a
    ''' different object from the Panel2 of the report-filter form used below.
    ''' </summary>
    Friend WithEvents Panel2 As System.Windows.Forms.ToolStripStatusLabel


#Region "Timesheet/Exp Log navigator"
    ''' <summary>
    ''' Handles time and expense menu clicks. Unlike mnuBilling, it does not check
    ''' fb_IgnoreToolClick, so every click is acted on. Keys not listed fall through the Select and
    ''' do nothing.
    ''' </summary>
    Public Sub mnuTimeExp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim l_CE As String

        ' The ToolClickEventArgs is cast to its base ToolEventArgs to reach Tool.Key, and the key
        ' alone decides the branch.
        l_CE = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key

        Select Case l_CE
            Case "kNavTE"
                ' Hands the navigator form name to fp_LoadNavigator with an empty second argument.
                fp_LoadNavigator("frmNavTE", "")

            Case "mnuCalendarView"
                ' The tool disabled here has key kCalView, not the clicked key. It stays disabled
                ' only while the form opens and is re-enabled below whether or not DefInstance
                ' returned a form. Me.Refresh repaints the main window so the disabled state is
                ' visible during the open.
                MainMenu.Tools("kCalView").SharedProps.Enabled = False
                Me.Refresh()
                If frmCalView.DefInstance IsNot Nothing Then
                    ' In MDI mode the form becomes a child of this window. With gb_NonMdi set it
                    ' is a top-level window and gets its own taskbar button instead.
                    If Not gb_NonMdi Then
                        frmCalView.DefInstance.MdiParent = Me
                    Else
                        frmCalView.DefInstance.ShowInTaskbar = True
                    End If
                    frmCalView.DefInstance.Show()
                    ' Show by itself does not restore a minimized window, so a form that is
                    ' already open but minimized is put back to Normal before BringToFront.
                    If frmCalView.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmCalView.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmCalView.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kCalView").SharedProps.Enabled = True
            Case "mnuSheetView"
                ' Same open sequence as the calendar view, but for frmTimeCard, with tool kTE held
                ' disabled meanwhile.
                MainMenu.Tools("kTE").SharedProps.Enabled = False
                Me.Refresh()

                If frmTimeCard.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmTimeCard.DefInstance.MdiParent = Me
                    Else
                        frmTimeCard.DefInstance.ShowInTaskbar = True
                    End If
                    frmTimeCard.DefInstance.Show()

                    If frmTimeCard.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmTimeCard.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmTimeCard.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kTE").SharedProps.Enabled = True
            Case "mnuProjectsExpense"
                ' VB And and Or do not short-circuit, so both security arrays are indexed even
                ' when gb_SecurityOn is False. With security on, either flag at 0 blocks access.
                ' For example, gi_ExpLogSec(0)=1 with gi_MainSec(10)=0 still shows the message and
                ' leaves before any tool is disabled.
                If gb_SecurityOn And (gi_ExpLogSec(0) = 0 Or gi_MainSec(10) = 0) Then '0 = hide, 1 = show
                    MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
                    Exit Sub
                End If
                MainMenu.Tools("kEL").SharedProps.Enabled = False
                Me.Refresh()
                If frmExpLog.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmExpLog.DefInstance.MdiParent = Me
                    Else
                        frmExpLog.DefInstance.ShowInTaskbar = True
                    End If
                    frmExpLog.DefInstance.Show()
                    If frmExpLog.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmExpLog.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmExpLog.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kEL").SharedProps.Enabled = True


            Case "mnuViewTimer"
                ' A paid-user count of exactly 1 gets only a message; any other count goes on to
                ' the timer.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                Else
                    Try
                        ' A new frmTimer is built on each click rather than taken from a default
                        ' instance. Every path that does not show it disposes it.
                        Dim refTimer As New frmTimer

                        ' NoRecords and InstanceIsOn are read through frmTimer itself, not through
                        ' refTimer. With NoRecords False, a user whose gi_TimerSec(2) is 1 always
                        ' gets a new timer. A user whose flag is 0 gets one only while
                        ' InstanceIsOn is False; otherwise the new form is just disposed.
                        If frmTimer.NoRecords = False Then
                            If gi_TimerSec(2) = 1 Then
                                If Not gb_NonMdi Then
                                    ' Only the timer checks gb_TabMdi. In MDI mode with gb_TabMdi
                                    ' set, the timer is not parented to this window and gets a
                                    ' taskbar button, as in non-MDI mode.
                                    If gb_TabMdi Then
                                        refTimer.ShowInTaskbar = True
                                    Else
                                        refTimer.MdiParent = Me
                                    End If

                                Else
                                    refTimer.ShowInTaskbar = True
                                End If
                                refTimer.Show()
                                refTimer.BringToFront()
                            ElseIf frmTimer.InstanceIsOn = False And gi_TimerSec(2) = 0 Then
                                If Not gb_NonMdi Then
                                    If gb_TabMdi Then
                                        refTimer.ShowInTaskbar = True
                                    Else
                                        refTimer.MdiParent = Me
                                    End If
                                Else
                                    refTimer.ShowInTaskbar = True
                                End If
                                refTimer.Show()
                                refTimer.BringToFront()
                            Else
                                refTimer.Dispose()
                            End If

                        Else
                            refTimer.Dispose()
                        End If
                        ' The Catch below reports any error from creating or showing the timer.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Catch ex As Exception
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                End If

            Case "kReviewer"

                ' Access is tiered by paid users. A count of 1 gives the first message and 2 to 4
                ' give the second. A count of 5 or more opens the reviewer only when gs_ProdFlavor
                ' is "ENT" and otherwise shows the third message. For example, 3 paid users stop
                ' at the second branch whatever the flavour.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                ElseIf gs_ProdFlavor = "ENT" Then
                    ' frmReviewer is used through its form name as a default instance, not through
                    ' DefInstance. The kReviewer tool is re-enabled after the Try, so it comes
                    ' back even when opening throws.
                    MainMenu.Tools("kReviewer").SharedProps.Enabled = False
                    Try
                        If Not gb_NonMdi Then
                            frmReviewer.MdiParent = Me
                        Else
                            frmReviewer.ShowInTaskbar = True
                        End If


                        frmReviewer.myConn = cnGlobal 'HAD TO DO THIS BECAUSE OF REGISTRY AUTH ISSUE.
                        frmReviewer.Show()


                        ' A minimized reviewer is restored; otherwise a visible one is raised. A
                        ' reviewer restored here is not brought to front in the same click.
                        If frmReviewer.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                            frmReviewer.WindowState = System.Windows.Forms.FormWindowState.Normal
                        ElseIf frmReviewer.Visible Then
                            frmReviewer.BringToFront()
                        End If
                        Me.Refresh()

                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                    End Try
                    MainMenu.Tools("kReviewer").SharedProps.Enabled = True
                Else
                    MsgBox("This feature is not available in BillQuick Pro", MsgBoxStyle.Information, "Message")

                End If
            Case "kSimpleTC"
                ' A fresh frmSimpleTC is created on every click, so each click that passes the
                ' check opens a separate window.
                Dim simpleTC As New frmSimpleTC
                ' With security on and gi_TimeEntrySec(0) at 0, the handler leaves silently, with
                ' no message, unless the user ID is SUPERVISOR. Because the ID is trimmed and
                ' upper-cased first, " supervisor " also passes.
                If gi_TimeEntrySec(0) = 0 And gb_SecurityOn And Not (gs_UserID.Trim.ToUpper = "SUPERVISOR") Then
                    simpleTC = Nothing
                    Exit Sub
                End If
                If simpleTC IsNot Nothing Then
                    If Not gb_NonMdi Then
                        simpleTC.MdiParent = Me
                    Else
                        simpleTC.ShowInTaskbar = True
                    End If
                    simpleTC.Show()
                    simpleTC.BringToFront()

                End If
        End Select
    End Sub

#End Region

#Region "Billing Navigator"
    ''' <summary>
    ''' Handles billing menu clicks. When fb_IgnoreToolClick is set the click is ignored entirely,
    ''' before the key is even read.
    ''' </summary>
    Public Sub mnuBilling(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Dim l_CE As String

        If fb_IgnoreToolClick Then
            Exit Sub
        End If
        l_CE = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key

        Select Case l_CE
            Case "kNavBilling"
                fp_LoadNavigator("frmNavBilling", "")
            Case "mnuBillingSchedule"
                ' Billing schedules are withheld only when the paid-user count is exactly 1. Any
                ' other count opens them with tool kBS disabled during the open.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                Else
                    MainMenu.Tools("kBS").SharedProps.Enabled = False
                    Me.Refresh()


                    If frmBillSched.DefInstance IsNot Nothing Then
                        If Not gb_NonMdi Then
                            frmBillSched.DefInstance.MdiParent = Me
                        Else
                            frmBillSched.DefInstance.ShowInTaskbar = True
                        End If
                        frmBillSched.DefInstance.Show()

                        If frmBillSched.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                            frmBillSched.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                        End If
                        frmBillSched.DefInstance.BringToFront()
                    End If
                    MainMenu.Tools("kBS").SharedProps.Enabled = True
                End If
            ' The billing review, manual invoice and payment branches repeat the same open
            ' sequence with tools kBR, kMI and kPayment.
            Case "mnuBillingReview"
                MainMenu.Tools("kBR").SharedProps.Enabled = False
                Me.Refresh()
                If frmBillRev.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmBillRev.DefInstance.MdiParent = Me
                    Else
                        frmBillRev.DefInstance.ShowInTaskbar = True
                    End If
                    frmBillRev.DefInstance.Show()

                    If frmBillRev.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmBillRev.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmBillRev.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kBR").SharedProps.Enabled = True
            Case "mnuBillingManInv"
                MainMenu.Tools("kMI").SharedProps.Enabled = False
                Me.Refresh()
                If frmManInv.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmManInv.DefInstance.MdiParent = Me
                    Else
                        frmManInv.DefInstance.ShowInTaskbar = True
                    End If
                    frmManInv.DefInstance.Show()
                    If frmManInv.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmManInv.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmManInv.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kMI").SharedProps.Enabled = True
            Case "mnuBillingApply"
                ' Blocked when security is on and either gi_PaymentSec(0) or gi_MainSec(14) is 0.
                ' Both are indexed regardless of gb_SecurityOn.
                If gb_SecurityOn And (gi_PaymentSec(0) = 0 Or gi_MainSec(14) = 0) Then '0 = hide, 1 = show
                    MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
                    Exit Sub
                End If
                MainMenu.Tools("kPayment").SharedProps.Enabled = False
                Me.Refresh()
                If frmPayment.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmPayment.DefInstance.MdiParent = Me
                    Else
                        frmPayment.DefInstance.ShowInTaskbar = True
                    End If
                    frmPayment.DefInstance.Show()

                    If frmPayment.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmPayment.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmPayment.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kPayment").SharedProps.Enabled = True
            Case "kCreditMemo"
                ' Credit memos skip the tool disabling, the Refresh and the restore step, so a
                ' minimized credit memo form is not set back to Normal here.
                If frmCreditMemo.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmCreditMemo.DefInstance.MdiParent = Me
                    Else
                        frmCreditMemo.DefInstance.ShowInTaskbar = True
                    End If
                    frmCreditMemo.DefInstance.Show()
                    frmCreditMemo.DefInstance.BringToFront()
                End If

            Case "mnuBillingInvoiceReview"
                ' Invoice review is gated on gi_InvRevSec(0) and gi_MainSec(13), with the same
                ' non-short-circuit evaluation as the other security checks.
                If gb_SecurityOn And (gi_InvRevSec(0) = 0 Or gi_MainSec(13) = 0) Then '0 = hide, 1 = show
                    MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
                    Exit Sub
                End If
                MainMenu.Tools("kIR").SharedProps.Enabled = False
                Me.Refresh()
                If frmInvRev.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmInvRev.DefInstance.MdiParent = Me
                    Else
                        frmInvRev.DefInstance.ShowInTaskbar = True
                    End If
                    frmInvRev.DefInstance.Show()
                    If frmInvRev.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmInvRev.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmInvRev.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kIR").SharedProps.Enabled = True
            Case "mnuBillingStatements"
                ' Statements open the same frmInvRev instance and disable the same kIR tool as
                ' invoice review.
                MainMenu.Tools("kIR").SharedProps.Enabled = False
                Me.Refresh()
                If frmInvRev.DefInstance IsNot Nothing Then
                    If Not gb_NonMdi Then
                        frmInvRev.DefInstance.MdiParent = Me
                    Else
                        frmInvRev.DefInstance.ShowInTaskbar = True
                    End If
                    frmInvRev.DefInstance.Show()
                    If frmInvRev.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                        frmInvRev.DefInstance.WindowState = System.Windows.Forms.FormWindowState.Normal
                    End If
                    frmInvRev.DefInstance.BringToFront()
                End If
                MainMenu.Tools("kIR").SharedProps.Enabled = True
            Case "kProcessCC"
                ' Card processing needs at least 5 paid users, and counts 1 to 4 all get one
                ' combined message. gf_HasMerchantAccount then decides whether to go on; when it
                ' returns False, this handler leaves without a message of its own.
                If gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Lite and BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If


                If Not gf_HasMerchantAccount() Then
                    Exit Sub
                End If

                ' A new BQCCProcess90 object is configured from the global connection, provider,
                ' merchant-account, help-path and user settings. ProcessCreditCard is then called
                ' with five empty strings.
                Dim bq As New BQCCProcess90.BQCCProcess90

                bq.ConnectionString = gs_ConnectString
                bq.DataProvider = gs_DataProvider
                bq.MerchantAccountNo = gs_CCAccountID
                bq.MerchantAccountPwd = gs_CCAccountPWD
                bq.MerchantAccountEmail = gs_CCAccountEmail
                bq.HelpFilePath = gsHelpFilePath
                bq.UserID = gs_UserID

                bq.ProcessCreditCard("", "", "", "", "")
                bq = Nothing
                ' The log entry is written only after ProcessCreditCard returns, because this
                ' branch has no Try and an exception skips it. Its fields are the user, the
                ' action, "Open" and the source, each joined by "~", Chr(246) and "~".
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Process Card~" & Chr(246) & "~Open~" & Chr(246) & "~Opened from Billing Menu")
            Case "kDownloadCCPayments"
                If gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Lite and BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If

                If Not gf_HasMerchantAccount() Then
                    Exit Sub
                End If

                Dim bq As New BQCCProcess90.BQCCProcess90

                bq.ConnectionString = gs_ConnectString
                bq.DataProvider = gs_DataProvider
                bq.MerchantAccountNo = gs_CCAccountID
                bq.MerchantAccountPwd = gs_CCAccountPWD
                bq.MerchantAccountEmail = gs_CCAccountEmail
                bq.HelpFilePath = gsHelpFilePath
                bq.UserID = gs_UserID

                ' Same setup and checks as card processing, but DownloadPayments is called and a
                ' matching log entry records the download.
                bq.DownloadPayments()
                bq = Nothing
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Download Card Payments~" & Chr(246) & "~Open~" & Chr(246) & "~Opened from Billing Menu")

            Case "mnuRetainerH"
                ' Same paid-user tiers as the reviewer: 1 and 2 to 4 each get their own message,
                ' and 5 or more opens retainer history with no flavour check.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                Else
                    MainMenu.Tools("KRetainer").SharedProps.Enabled = False
                    ' fRetHis is a form field kept between clicks, unlike the DefInstance forms.
                    ' If there is no form yet, one is made and shown. A visible form is only
                    ' raised. A form that exists but is not visible is disposed and replaced by a
                    ' new one, shown the same way.
                    If fRetHis Is Nothing Then
                        fRetHis = New frmRetainerHistory
                        If Not gb_NonMdi Then
                            fRetHis.MdiParent = Me
                        Else
                            fRetHis.ShowInTaskbar = True
                        End If
                        fRetHis.Show()
                        If fRetHis.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                            fRetHis.WindowState = System.Windows.Forms.FormWindowState.Normal
                        End If
                        fRetHis.BringToFront()
                    ElseIf fRetHis.Visible Then
                        fRetHis.BringToFront()
                    Else
                        ' Replacing a hidden form instead of re-showing it means each reopen
                        ' starts from a newly constructed form.
                        fRetHis.Dispose()
                        fRetHis = Nothing
                        fRetHis = New frmRetainerHistory
                        If Not gb_NonMdi Then
                            fRetHis.MdiParent = Me
                        Else
                            fRetHis.ShowInTaskbar = True
                        End If
                        fRetHis.Show()
                        If fRetHis.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                            fRetHis.WindowState = System.Windows.Forms.FormWindowState.Normal
                        End If
                        fRetHis.BringToFront()
                    End If
                    Me.Refresh()
                    MainMenu.Tools("KRetainer").SharedProps.Enabled = True
                End If
        End Select
    End Sub
#End Region

#Region "Aging navigator"
    ''' <summary>
    ''' Configures and shows the shared report-filter form for one of six aging reports. Unlike
    ''' mnuBilling, it does not check fb_IgnoreToolClick.
    ''' </summary>
    Public Sub mnuAging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim l_SC As String


        Dim RFI As frmRptFilter

        ' RFI refers to the single default instance, so every setting below stays on that form
        ' until the next aging click overwrites it.
        RFI = frmRptFilter.DefInstance

        Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
            Case "mnuAgingReport"
                ' Each report path is gs_ReportDir followed directly by a file in its Aging
                ' subfolder, so gs_ReportDir must end with a path separator.
                RFI.fs_ReportName = gs_ReportDir & "Aging\Aging Report.rpt"

            Case "mnuAgingSummary"
                RFI.fs_ReportName = gs_ReportDir & "Aging\Aging Report(Summary)(dd).rpt"

            Case "mnuAgingOverPayments"
                RFI.fs_ReportName = gs_ReportDir & "Aging\Aging With Overpayments.rpt"

            Case "mnuAgingClientAddress"
                RFI.fs_ReportName = gs_ReportDir & "Aging\Aging With Client Address.rpt"

            Case "mnuAgingAsOf"
                RFI.fs_ReportName = gs_ReportDir & "Aging\Aging Report(As_of).rpt"
            Case "mnuAgingSummaryCredits"
                RFI.fs_ReportName = gs_ReportDir & "Aging\Aging Summary with Credits.rpt"

        End Select

        ' Aging filters by client, by two dates and by three filter combos; the project, billable,
        ' billed and approved options are hidden.
        RFI.blnClientsVisible = True
        RFI.blnProjectsVisible = False
        RFI.blnBillableVisible = False
        RFI.blnBilledVisible = False
        RFI.blnApprovedVisible = False

        RFI.dateVisible1 = True
        RFI.dateVisible2 = True

        RFI.filterVisible1 = True
        RFI.filterVisible2 = True
        RFI.filterVisible3 = True


        ' Defaults for the invoice-date filter, which the As-of branch below overrides.
        RFI.dateCaption1 = "All Invoice Dates"
        RFI.dateField1 = "TransactionTable.InvoiceDate"

        ' The As-of report filters on AgingDate, labels and pre-checks the As of option, and hides
        ' the second date and the range controls. The Else branch turns each of those controls
        ' back on because the shared form would otherwise keep the As-of layout. For example,
        ' opening As-of and then Aging Report would leave cmbDate1 hidden.
        If CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key = "mnuAgingAsOf" Then
            RFI.dateField1 = "AgingDate"
            RFI.dateVisible2 = False
            RFI.dateCaption1 = "Aging As Of"
            RFI.Opt1FromDate.Text = "As of"
            RFI.Opt1FromDate.Checked = True
            RFI.Panel2.Enabled = False
            RFI.cmbDate1.Visible = False
            RFI.cmbDate1b.Visible = False
            RFI.Opt1AllDate.Visible = False
            RFI.Label4.Visible = False
        Else
            RFI.Opt1FromDate.Text = "From"
            RFI.Panel2.Enabled = True
            RFI.cmbDate1.Visible = True
            RFI.cmbDate1b.Visible = True
            RFI.dateVisible2 = True
            RFI.Opt1AllDate.Visible = True
            RFI.Label4.Visible = True
        End If

        RFI.dateCaption2 = "All Transaction Dates"
        RFI.dateField2 = "TransactionTable.TransactionDate"

        ' Each caption joins "All " with the first custom label and an s. With a label of
        ' Customer, the caption reads All Customers.
        RFI.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
        RFI.filterField1 = "Client.ClientID"
        RFI.comboField1 = "ClientID"

        ' Each filter pairs a report field (filterField), a column of its query (comboField) and
        ' the query itself (rsSQL). The names line up, as Client.ClientID does with ClientID here,
        ' and every list is ordered by its ID.
        l_SC = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"

        RFI.rsSQL1 = l_SC

        RFI.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
        RFI.filterField2 = "Project.ProjectID"
        RFI.comboField2 = "ProjectID"

        l_SC = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
        RFI.rsSQL2 = l_SC

        RFI.filterCaption3 = "All Managers"
        RFI.filterField3 = "Project.EmployeeID"
        RFI.comboField3 = "EmployeeID"

        l_SC = "SELECT EmployeeID, EmpLName, EmpFName FROM Employee ORDER BY EmployeeID;"
        RFI.rsSQL3 = l_SC

        If l_SC = "" Then Exit Sub

        ' Parenting goes through frmRptFilter.DefInstance, which is the same object RFI holds.
        If Not (gb_NonMdi) Then
            frmRptFilter.DefInstance.MdiParent = Me
        Else
            frmRptFilter.DefInstance.ShowInTaskbar = True
        End If
        RFI.Show()
        RFI.BringToFront()
        ' fp_formActivate runs after Show, once every property above has been set.
        RFI.fp_formActivate()

        ' Clearing RFI only drops the local reference; the default instance still holds the form.
        RFI = Nothing

    End Sub
#End Region

    ''' <summary>
    ''' Prints a memorized report whose saved query is identified by the clicked tool's key. Like
    ''' mnuBilling, it returns at once when fb_IgnoreToolClick is set.
    ''' </summary>
    Public Sub mnuMemorizedReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If fb_IgnoreToolClick Then
            Exit Sub
        End If

        ' Every error in this handler is shown in a message.
        Try
            Dim rsTmp As DataTable
            Dim ls_SQL As String
            Dim ls_Criteria As String
            Dim ls_QueryKey As String = ""

            ls_QueryKey = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
            Dim lg_QueryID As Guid
            ' Keys that do not parse as a GUID end the handler silently, so only text accepted as
            ' a GUID reaches the SQL built below.
            If Not Guid.TryParse(ls_QueryKey, lg_QueryID) Then
                Exit Sub
            End If
            ' The GUID literal depends on the provider. For "SQL" it is a quoted braced string;
            ' otherwise the {guid {...}} escape form is used.
            If mdlMain.gs_DataProvider = "SQL" Then
                ls_SQL = "SELECT * FROM Query WHERE QueryID = '{" & ls_QueryKey & "}';"
            Else
                ls_SQL = "SELECT * FROM Query WHERE QueryID = {guid {" & ls_QueryKey & "}};"
            End If
            ' A Nothing result and a table with zero rows both end the handler without a message,
            ' and only the first row is used.
            rsTmp = gf_GetDataTable(ls_SQL, cnGlobal)

            If Not rsTmp Is Nothing Then
                If rsTmp.Rows.Count > 0 Then
                    Dim ls_FN As String
                    Dim lb_Append As Boolean

                    ' Appending "" turns a DBNull QueryReport into an empty string, so a saved
                    ' query without a report file ends here quietly.
                    ls_FN = rsTmp.Rows(0).Item("QueryReport") & ""

                    If ls_FN = "" Then
                        Exit Sub
                    End If

                    ls_FN = gs_ReportDir & ls_FN

                    ' A DBNull QueryAppend counts as False. A non-null value is converted to
                    ' Boolean implicitly, which Option Strict Off allows.
                    If Not IsDBNull(rsTmp.Rows(0).Item("QueryAppend")) Then
                        lb_Append = rsTmp.Rows(0).Item("QueryAppend")
                    Else
                        lb_Append = False
                    End If

                    ' gf_FilterString builds the selection criteria from the saved query's row,
                    ' and that criteria string goes straight to gp_PrintReport.
                    ls_Criteria = gf_FilterString(rsTmp.Rows(0))

                    ' Both are one-element arrays left empty and passed alongside the argument 0.
                    Dim ls_FieldName(0) As String
                    Dim ls_FieldValue(0) As String

                    ' The wait cursor covers the gp_PrintReport call.
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                    gp_PrintReport("PV", ls_FN, ls_Criteria, 0, ls_FieldName, ls_FieldValue, "", lb_Append, "", False)

                    ' If gp_PrintReport throws, this reset is skipped and the Catch below
                    ' resets the wait cursor instead.
                    System.Windows.Forms.Cursor.Current = Cursors.Default

                End If
            End If

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

End Class
