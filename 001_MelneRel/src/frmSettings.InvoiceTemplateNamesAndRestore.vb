' Loads the settings that name the default invoice and statement templates, plus several general,
' backup and interest values, into shared globals. Whenever a stored value is blank or its read
' fails, a built-in default takes its place. The same form can restore those globals on request.
' It can also push entered service and expense tax rates to every project and client row through
' one reused OleDb command, and it enables or disables its buttons from the user's security
' rights. The invoice-number and project-ID boxes raise change flags on Leave, and the restore
' path clears those flags after it rewrites the boxes; the remaining handlers filter keystrokes,
' with gp_DoNumKeyPress deciding which keys survive.
Option Strict Off
Option Explicit On

Imports System.data.oledb
Imports Infragistics.Win
Partial Public Class frmSettings
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Shared, so it can refresh the globals without a form instance; cmdRestore_Click calls it
	''' after resetting the display. Each setting follows one pattern: read a section and key with
	''' gf_GetSettings or gf_GetRegistryPrefs, copy the result into its global, and substitute a
	''' default when the trimmed value is empty.
	''' </summary>
	Public Shared Sub gp_GetDefInvNames()
		'Purpose: This procedure gets the Default Invoice Template names
		' and stores it in Global Variables.
		
		
		On Error GoTo OnError
		
		' Runs before the first gf_GetSettings read, the same way cmdApplyTaxes_Click calls it
		' before using cnGlobal.
		gp_cnGlobal(True)
		' Reused for every read below and cleared by the error handler, so it always holds the
		' result of the latest read attempt.
		Dim vlstrSQL As Object
		
		Dim vlstrname As String
		Dim vlstrType As String
		Dim vlstrName1 As String
		Dim vlstrType1 As String
		
		' Invoice defaults fall into groups. The FIXEDINV, PERCENTAGEINV, RECURRINGINV and RNTEINV
		' keys use the fixed invoice file. The HOURLYINV, HNTEINV, MARKETINGINV and OVERHEADINV
		' keys use the hourly account-summary file.
		vlstrname = "REPORTS"
		vlstrType = "FIXEDINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		' Prefixing with an empty string turns a Nothing result into "" so the Trim test below
		' works; a value of only spaces also counts as missing and gets the default.
		gs_fixedInvDef = "" & vlstrSQL
		If Trim(gs_fixedInvDef) = "" Then
			gs_fixedInvDef = "Fixed Invoices\" & "fixed invoice.rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "HOURLYINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_HourlyInvDef = "" & vlstrSQL
		If Trim(gs_HourlyInvDef) = "" Then
			gs_HourlyInvDef = "Hourly Invoices\" & "Hourly Invoice(acc sum).rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "HNTEINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_HnteInvDef = "" & vlstrSQL
		If Trim(gs_HnteInvDef) = "" Then
			gs_HnteInvDef = "Hourly Invoices\" & "Hourly Invoice(acc sum).rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "MARKETINGINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_MarketingInvDef = "" & vlstrSQL
		If Trim(gs_MarketingInvDef) = "" Then
			gs_MarketingInvDef = "Hourly Invoices\" & "Hourly Invoice(acc sum).rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "OVERHEADINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_OverheadInvDef = "" & vlstrSQL
		If Trim(gs_OverheadInvDef) = "" Then
			gs_OverheadInvDef = "Hourly Invoices\" & "Hourly Invoice(acc sum).rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "PERCENTAGEINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_PercentageInvDef = "" & vlstrSQL
		If Trim(gs_PercentageInvDef) = "" Then
			gs_PercentageInvDef = "Fixed Invoices\" & "fixed invoice.rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "RECURRINGINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_RecurringInvDef = "" & vlstrSQL
		If Trim(gs_RecurringInvDef) = "" Then
			gs_RecurringInvDef = "Fixed Invoices\" & "fixed invoice.rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "RNTEINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_RnteInvDef = "" & vlstrSQL
		If Trim(gs_RnteInvDef) = "" Then
			gs_RnteInvDef = "Fixed Invoices\" & "fixed invoice.rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "MANUALINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_ManualInvDef = "" & vlstrSQL
		If Trim(gs_ManualInvDef) = "" Then
			gs_ManualInvDef = "Manual Invoices\" & "manual invoice.rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "JOINTINV"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_JointInvDef = "" & vlstrSQL
		If Trim(gs_JointInvDef) = "" Then
			gs_JointInvDef = "Joint Invoices\" & "Joint Invoice.rpc"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "FIXEDST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_fixedStaDef = "" & vlstrSQL
		If Trim(gs_fixedStaDef) = "" Then
			' Every statement key (the ST entries) defaults to the same by-project statement
			' report, an .rpt file unlike the .rpc invoice templates.
			gs_fixedStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "HOURLYST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_HourlyStaDef = "" & vlstrSQL
		If Trim(gs_HourlyStaDef) = "" Then
			gs_HourlyStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "HNTEST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_HNTEStaDef = "" & vlstrSQL
		If Trim(gs_HNTEStaDef) = "" Then
			gs_HNTEStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "MARKETINGST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_MarketingStaDef = "" & vlstrSQL
		If Trim(gs_MarketingStaDef) = "" Then
			gs_MarketingStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "OVERHEADST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_OverheadStaDef = "" & vlstrSQL
		If Trim(gs_OverheadStaDef) = "" Then
			gs_OverheadStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "PERCENTAGEST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_PercentageStaDef = "" & vlstrSQL
		If Trim(gs_PercentageStaDef) = "" Then
			gs_PercentageStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "RECURRINGST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_RecurringStaDef = "" & vlstrSQL
		If Trim(gs_RecurringStaDef) = "" Then
			gs_RecurringStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "RNTEST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_RNTEStaDef = "" & vlstrSQL
		If Trim(gs_RNTEStaDef) = "" Then
			gs_RNTEStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "MANUALST"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_ManualStaDef = "" & vlstrSQL
		If Trim(gs_ManualStaDef) = "" Then
			gs_ManualStaDef = "Billing\" & "Statement(by project).rpt"
		End If
		
		vlstrname = "REPORTS"
		vlstrType = "RETAINERINVOICE"
		
		vlstrSQL = gf_GetSettings(vlstrname, vlstrType)
		gs_RetainerInvoiceDefault = "" & vlstrSQL
		If Trim(gs_RetainerInvoiceDefault) = "" Then
            ' The retainer invoice default sits in the Payment folder and, like the statements, is
            ' an .rpt file.
            gs_RetainerInvoiceDefault = "Payment\" & "Retainer Invoice.rpt"
		End If
		
		
		
		
		vlstrname = "GENERAL"
		vlstrType = "SKIP_EXIT_WARNING"
		
		
		' This preference comes from gf_GetRegistryPrefs rather than gf_GetSettings. It is read
		' once to test and again to store, and both a missing and a blank value become "0".
		If gf_GetRegistryPrefs(vlstrname, vlstrType) <> "" Then
			vlstrname = "GENERAL"
			vlstrType = "SKIP_EXIT_WARNING"
			
			gs_SkipExitWarn = gf_GetRegistryPrefs(vlstrname, vlstrType)
			gs_SkipExitWarn = Trim(gs_SkipExitWarn)
			
			If gs_SkipExitWarn <> "" Then
			Else
				
				gs_SkipExitWarn = "0"
			End If
		Else
			
			gs_SkipExitWarn = "0"
		End If
		
		
		
		
		vlstrName1 = "MISC"
		vlstrType1 = "BACKUPDIR_LOC"
		
		vlstrSQL = gf_GetSettings(vlstrName1, vlstrType1)
		gs_backupdir = "" & vlstrSQL
		If Trim(gs_backupdir) = "" Then
			' With no stored backup location, gs_backupdir takes whatever gs_directory holds at
			' the time this procedure runs.
			gs_backupdir = gs_directory
		End If
		
		vlstrName1 = "MISC"
		vlstrType1 = "AUTO_RUNS"
		
		vlstrSQL = gf_GetSettings(vlstrName1, vlstrType1)
		' These defaults are kept as strings: "50" for AUTO_RUNS, and further down "1.5" for the
		' interest rate and "45" for the interest days.
		gs_AutoRuns = "" & vlstrSQL
		If Trim(gs_AutoRuns) = "" Then
			gs_AutoRuns = "50"
		End If
		
		vlstrName1 = "INTEREST"
		vlstrType1 = "RATE"
		'UPGRADE_WARNING: Couldn't resolve default property of object gf_GetSettings(vlstrname, vlstrtype). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		vlstrSQL = "" & gf_GetSettings(vlstrName1, vlstrType1)
		gs_IR = "" & vlstrSQL
		If Trim(gs_IR) = "" Then
			gs_IR = "1.5"
		End If
		
		vlstrName1 = "INTEREST"
		vlstrType1 = "DAYS"
		'UPGRADE_WARNING: Couldn't resolve default property of object gf_GetSettings(vlstrname, vlstrtype). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		vlstrSQL = "" & gf_GetSettings(vlstrName1, vlstrType1)
		gs_IRDays = "" & vlstrSQL
		If Trim(gs_IRDays) = "" Then
			gs_IRDays = "45"
		End If
		
		vlstrname = "GENERAL"
		vlstrType = "ACPREFIX"
		
		' ACPREFIX and ECPREFIX default to an empty string rather than to a placeholder value.
		If gf_GetRegistryPrefs(vlstrname, vlstrType) <> "" Then
			vlstrname = "GENERAL"
			vlstrType = "ACPREFIX"
			
			gs_ACPrefix = gf_GetRegistryPrefs(vlstrname, vlstrType)
		Else
			gs_ACPrefix = ""
		End If
		
		vlstrname = "GENERAL"
		vlstrType = "ECPREFIX"
		
		If gf_GetRegistryPrefs(vlstrname, vlstrType) <> "" Then
			vlstrname = "GENERAL"
			vlstrType = "ECPREFIX"
			
			gs_ECPrefix = gf_GetRegistryPrefs(vlstrname, vlstrType)
		Else
			gs_ECPrefix = ""
		End If
		
		'Retrieve the Report Designer setting
		vlstrName1 = ""
		' Read with an empty section name. Unlike the other settings there is no built-in default,
		' so gs_ReportDesigner keeps its earlier value when nothing is stored.
		vlstrType1 = "ReportDesigner"
		'UPGRADE_WARNING: Couldn't resolve default property of object vlstrSQL. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        vlstrSQL = "" & gf_GetRegistryPrefs(vlstrName1, vlstrType1)
		If vlstrSQL <> "" Then
            gs_ReportDesigner = vlstrSQL
        End If
		Exit Sub
OnError:
		' A failed read leaves vlstrSQL empty, so the built-in default is applied.
		vlstrSQL = ""
		' Execution continues at the statement after the failing one, so one bad key never stops
		' the remaining settings from loading.
		Resume Next
		
	End Sub
	
	
	''' <summary>
	''' After a Yes confirmation, rebuilds the display from defaults, rereads the last invoice
	''' number and the default template names, and records the restore in the event log file.
	''' </summary>
	Private Sub cmdRestore_Click()
		' Purpose : This routine allows the user to reset the settings
		'           to the default values as coded here.
		
        If True Then
            Dim intAns As Integer
            Dim strMsg As String

            ' With Resume Next in force, a failure in any step below is skipped and the rest of
            ' the restore still runs, including the log entry and the cursor reset.
            On Error Resume Next
            strMsg = "You have selected to restore the Global Settings to" & Chr(10)
            strMsg = strMsg & "the default settings. Please confirm by clicking on the" & Chr(10)
            strMsg = strMsg & "Yes button below." & Chr(10) & Chr(10)
            ' MessageBox.Show returns a DialogResult, stored here as an Integer and compared with
            ' DialogResult.Yes; answering No leaves every setting untouched.
            intAns = MessageBox.Show(strMsg, "Confirm Reset", MessageBoxButtons.YesNo, _
                                           MessageBoxIcon.Question)

            If intAns = System.Windows.Forms.DialogResult.Yes Then
                Cursor.Current = Cursors.WaitCursor
                lp_LogEnabledDisabled()
                fp_SetDisplayVars(True)
                fp_FillDisplayVars()
                'Fix for 20189
                gp_GetLastInvNum(0)
                'Fix for 20189
                txtLastInvNum.Text = gs_LastInvNum
                ' The text box was just written by code, not by the user, so the flag that
                ' txtLastInvNum_Leave sets to -1 goes back to 0; the project ID flag is reset the
                ' same way below.
                fi_InvNumChanged = 0

                'Fix for 20192
                gp_GetDefInvNames()
                'Fix for 20192
                txtLastProjectID.Text = gs_LastProjectID
                fi_LastProjectIDChanged = 0


                ' The entry joins the user ID, the module, the action and a message, with each
                ' neighbouring pair separated by a tilde, Chr(246) and another tilde.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Settings~" & Chr(246) & "~Restored~" & Chr(246) & "~Global Settings restored to default values")
                Cursor.Current = Cursors.Default
            End If
        End If
	End Sub
	
	Private Sub txtMST_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMST.KeyPress
		' Purpose : This function strips alpabets from the input
		'           and allows only numbers to be entered for Tax Values
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' A KeyAscii of 0 after gp_DoNumKeyPress means the key was rejected, and setting Handled
		' keeps the character out of the box. The IR, IR days and three tax amount handlers below
		' follow the same pattern.
		gp_DoNumKeyPress(sender, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	
	
	''' <summary>
	''' Neither update has a WHERE clause, so every Project row and then every Client row receives
	''' the entered rates. A blank box leaves its column out of both statements.
	''' </summary>
	Private Sub cmdApplyTaxes_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdApplyTaxes.Click
		' Purpose : This function updates taxes in all Clients
		'           and all projects with specified values
		
		On Error GoTo OnError
		
		Dim pstrSQL As String
		Dim clstrSQL As String
		
		Dim vlcommand As OleDbCommand
		
		pstrSQL = ""
		If Trim(txtMST.Text) = "" And Trim(txtMET.Text) = "" Then
			
			MessageBox.Show("Both MET and MST taxes cannot be blank", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		
		gp_cnGlobal(True)
		
		If Trim(txtMST.Text) <> "" Then
			' Both SET lists are built in the same order, service tax first, so one set of
			' parameters fits both statements. For example, filling only MET gives "Update Project
			' Set Project.MainExpenseTax=?" with a single parameter.
			pstrSQL = "Update Project Set Project.MainServiceTax=?"
			clstrSQL = "Update Client Set Client.MainServiceTax=?"
		End If
		If Trim(txtMET.Text) <> "" Then
			If pstrSQL.Trim = "" Then
                pstrSQL = "Update Project Set Project.MainExpenseTax=?"
                clstrSQL = "Update Client Set Client.MainExpenseTax=?"
            Else
                pstrSQL = pstrSQL & ", Project.MainExpenseTax=?"
                clstrSQL = clstrSQL & ", Client.MainExpenseTax=?"
            End If
        End If

        vlcommand = New OleDbCommand(pstrSQL, cnGlobal)
        If Trim(txtMST.Text) <> "" Then
            ' OleDb binds ? placeholders by position and ignores the parameter names, so
            ' parameters must be added in SET-list order. Val reads the leading number of the
            ' text, so "12.5%" becomes 12.5 and non-numeric text becomes 0.
            vlcommand.Parameters.AddWithValue("@MainServiceTax", Val(Trim(txtMST.Text)))
        End If
        If Trim(txtMET.Text) <> "" Then
            vlcommand.Parameters.AddWithValue("@MainExpenseTax", Val(Trim(txtMET.Text)))
        End If
        vlcommand.ExecuteNonQuery()

        ' Only CommandText changes and the parameters added above are reused, which works because
        ' the client SET list has the same placeholders in the same order.
        vlcommand.CommandText = clstrSQL
        vlcommand.ExecuteNonQuery()
        MessageBox.Show("Taxes applied successfully", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Exit Sub
' Any failure goes to gp_ErrHandler instead of the success message. If the client update is the
' step that fails, the project update that already ran is not undone here.
OnError:
        Dim lErr As ErrObject = Err
        gp_ErrHandler(lErr.Number, Err.Description, "frmSettings_cmdApplyTaxes_Click()", False, True)
        Cursor.Current = Cursors.Default

    End Sub
	
	
	Private Sub cmdHelp_Click()
		'Purpose:This procedure displays Help whenever, help button is clicked
		
		Dim lintI As Short
		
		On Error GoTo OnError
        ' The active tab's Tag is converted to a Short and passed to gp_ShowHelp as the help
        ' topic; a Tag that cannot convert jumps to the empty handler, and the click ends
        ' silently.
        lintI = (tabSettings.ActiveTab.Tag)
		gp_ShowHelp(lintI, Me)
		Exit Sub
OnError: 
		
	End Sub
	
	
	Private Sub txtLastInvNum_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLastInvNum.Leave
		' In the VB convention -1 is True; the flag is raised whenever focus leaves, even if the
		' text was not edited.
		fi_InvNumChanged = - 1 'This field has changed so set change
	End Sub
	
	
	Private Sub txtLastProjectID_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLastProjectID.Leave
		fi_LastProjectIDChanged = - 1 'This field has changed so set change  187
	End Sub
	
	
	Private Sub txtLastInvNum_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLastInvNum.Enter
		' Keeps the number shown when focus arrived, before any edit.
		fi_CurrentInvNum = txtLastInvNum.Text
	End Sub
	
	
	
	Private Sub frmSettings_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        'fix for issue 26936

        frmMain.DefInstance.Refresh()
        Me.WindowState = FormWindowState.Normal
        frmMain.DefInstance.Refresh()

        ' Records whether event logging was on when the form opened.
        blnInitialLogAction = (chkLogEvents.CheckState <> System.Windows.Forms.CheckState.Unchecked)
        ' Element 0 of the activity custom labels renames both the Activity tab and the word
        ' Activity inside lblCustomizable.
        tabSettings.Tabs("Activity").Text = gs_ActivityCode_CusLabels(0)
        lblCustomizable.Text = Replace(lblCustomizable.Text, "Activity", gs_ActivityCode_CusLabels(0))

        ' Company label 14 captions the two expense tax labels and 13 the two service tax labels.
        ' A Nothing entry leaves the designer text in place.
        If gs_Company_CusLabels(14) Is Nothing = False Then
            lblMETAT.Text = gs_Company_CusLabels(14) & " :"
        End If
        If gs_Company_CusLabels(13) Is Nothing = False Then
            lblMSTAT.Text = gs_Company_CusLabels(13) & " :"
        End If
        If gs_Company_CusLabels(14) Is Nothing = False Then
            lblMETCT.Text = gs_Company_CusLabels(14) & " :"
        End If
        If gs_Company_CusLabels(13) Is Nothing = False Then
            lblMSTCT.Text = gs_Company_CusLabels(13) & " :"
        End If

        Me.Tag = "Settings"
        ' DecimalSeperator makes the example use the user's decimal mark, e.g. 0.25 or 0,25.
        Label74.Text = "Smallest time increment for Time Entry(s) (e.g. 0:15 mins = 0" & DecimalSeperator & "25):"

        ' Usage tracking starts only when the global instrument object exists.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub
	
	Private Sub txtIR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIR.KeyPress
		' Purpose : This function strips alpabets from the input
		'           and allows only numbers to be entered for Taking IR
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtIR, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtIRDays_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIRDays.KeyPress
		' Purpose : This function strips alpabets from the input
		'           and allows only numbers to be entered for Taking IR days
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtIRDays, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtTETime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTETime.KeyPress
		'UPGRADE_WARNING: Event txtTETime.KeyPress may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		' A colon skips the numeric filter only while the box has none, so "0:15" can be typed; a
		' second colon falls through to gp_DoNumKeyPress.
		If eventArgs.KeyChar = ":" AndAlso txtTETime.Text.Contains(":") = False Then


			Exit Sub

        End If
		
        gp_DoNumKeyPress(txtTETime, KeyAscii)
        ' A period is refused even if gp_DoNumKeyPress accepted it, leaving the colon form as the
        ' only way to enter a fraction of an hour.
        If eventArgs.KeyChar = "." Then
            KeyAscii = 0
        End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtTax2Amt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTax2Amt.KeyPress
		' Purpose : This function strips alpabets from the input
		'           and allows only numbers to be entered for Taking second Tax percentage.
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtTax2Amt, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtTax1Amt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTax1Amt.KeyPress
		' Purpose : This function strips alpabets from the input
		'           and allows only numbers to be entered for Taking first Tax percentage.
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtTax1Amt, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtTax3Amt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTax3Amt.KeyPress
		' Purpose : This function strips alpabets from the input
		'           and allows only numbers to be entered for Taking third Tax percentage.
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtTax3Amt, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Nothing is restricted when security is off or the user is SUPERVISOR in any letter case.
	''' Otherwise gi_SettingsSec index 0 gates entry, 1 editing, 2 restore and 3 the change button,
	''' and a 0 removes that right.
	''' </summary>
	Private Sub fp_SetSystemSecurity()
		' Purpose : This code accomplishes the system security based on User ID
		'           Limiting his/her access to see/changing items restricted.
		
		'UPGRADE_WARNING: Couldn't resolve default property of object gi_SettingsSec(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Not gb_SecurityOn OrElse gs_UserID.ToUpper() = "SUPERVISOR" Then
			
			Exit Sub
			
		End If

		fbAllowRead = True ''19785 allow read permission 
		If gi_SettingsSec(0) = 0 Then
            MessageBox.Show("You don't have full Rights to Access this Module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
			fbAllowRead = False '19785 remove read permission
			' Throwing CustomException after the message ends this method and hands control to
			' whatever catches it.
			Throw New CustomException
		End If
		
		fbAllowRead = True ''19785 allow read permission 
		'UPGRADE_WARNING: Couldn't resolve default property of object gi_SettingsSec(1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If gi_SettingsSec(1) = 0 Then
            ' Without edit rights, every button that writes settings is disabled, restore
            ' included. Index 2 therefore changes anything only when index 1 is nonzero.
            TB.Tools("kSave").SharedProps.Enabled = False
            TB.Tools("kRestore").SharedProps.Enabled = False
            cmdApplyTaxes.Enabled = False
            cmdGo.Enabled = False
            cmdbackupdir.Enabled = False
        End If

		'UPGRADE_WARNING: Couldn't resolve default property of object gi_SettingsSec(2). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If gi_SettingsSec(2) = 0 Then
            TB.Tools("kRestore").SharedProps.Enabled = False
        End If

		'UPGRADE_WARNING: Couldn't resolve default property of object gi_SettingsSec(3). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If gi_SettingsSec(3) = 0 Then
            cmdChange.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Attached to txtELDateLimitFro and txtELDateLimit. Tab (9) passes straight through. Period
    ''' (46), comma (44) and minus (45) are refused, so only whole non-negative numbers remain.
    ''' Every other key goes to gp_DoNumKeyPress.
    ''' </summary>
    Private Sub txtSSTimeIncr_KeyPress(ByVal sender As System.Object, _
                                       ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtELDateLimitFro.KeyPress, txtELDateLimit.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 9 Then Exit Sub

        If KeyAscii = 46 Or KeyAscii = 44 Or KeyAscii = 45 Then
            e.Handled = True
            Exit Sub
        Else
            gp_DoNumKeyPress(sender, KeyAscii)  ' -- All numbers are handled here.
            If KeyAscii = 0 Then
                e.Handled = True
                Exit Sub
            End If
        End If

    End Sub

End Class
