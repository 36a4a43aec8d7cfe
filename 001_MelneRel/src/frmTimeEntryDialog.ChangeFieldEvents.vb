' Keeps the change and paste fields of the dialog in step with their tick boxes: most fields have
' a paired check box that their TextChanged handler ticks when the field holds non-blank text and
' unticks when it is blank. Leave handlers normalize numeric entries, Validating handlers then
' blank any text that is not numeric or not a listed row and untick the box, and KeyPress handlers
' filter keys through gp_DoNumKeyPress. WinForms raises Leave before Validating, so validation
' sees the reformatted text. The date field is checked against the security day limits, and the
' memo gets spell checking and font tools through TBSpell, sharing fntStyle, ls_fontName and
' li_fontsize with gp_SpellCheckToolClick.
Partial Public Class frmTimeEntryDialog
	Inherits System.Windows.Forms.Form
	
	Private Sub cmbChAC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbChAC.InitializeLayout
		gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		
		' Columns are looked up by key, so the bound list must supply ActivityID,
		' ActivityDescription and ActivityBillable under exactly these names.
		With cmbChAC.DisplayLayout.Bands(0)
			.Columns("ActivityID").Header.Caption = "ID"
			.Columns("ActivityDescription").Header.Caption = "Description"
			.Columns("ActivityDescription").Width = 200
			.Columns("ActivityBillable").Width = 50
			.Columns("ActivityBillable").Header.Caption = "Billable"
			' The billable flag is drawn as a check box instead of raw text.
			.Columns("ActivityBillable").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
		End With
	End Sub
	
	Private Sub cmbChDate_CloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbChDate.CloseUp
		' Any runtime error, such as CDate failing on unparseable text, is skipped and execution
		' moves on to the next statement instead of surfacing.
		On Error Resume Next
		' The limits apply only when security is on and the user ID is not SUPERVISOR; ToUpper
		' makes that comparison ignore case.
		If gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn = True Then
			Dim limit As Integer = fi_TEDateLimit
			Dim futureDays As Integer = fi_TEDateFutureDays
			Dim dayDiff As Object
			Dim td As String
			' When fbAllowBeyondSysTime is True, or the date text is blank, no day limit is
			' checked at all.
			If fbAllowBeyondSysTime = False Then
				If cmbChDate.Text <> "" Then
					' DateDiff counts from the chosen date to today, so a past date gives a
					' positive count and a future date a negative one; a date seven days back
					' gives 7, and three days ahead gives -3.
					dayDiff = DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(cmbChDate.Text), Today)
					Select Case dayDiff
						Case 0
						'Today we are sure that no matter what the security setting is
						'the entered date will always be less than today's date for the superuser
						Case Is > 0
							' With limit 5 a date seven days back gives 7, which exceeds the limit
							' and is rejected; a date five days back gives 5 and passes, because
							' the bound is inclusive.
							If dayDiff <= limit Then
								'alls well
							Else
								td = "Your security settings restrict you from deleting a time entry" & vbCrLf
								td = td & "that is more than " & CStr(limit) & " days old." & vbCrLf
								Call MessageBox.Show(td, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								' Resetting the value raises ValueChanged, which ticks chkChDate,
								' so the untick on the next line must come after it to leave the
								' box cleared.
								cmbChDate.Value = Date.Today
								chkChDate.CheckState = System.Windows.Forms.CheckState.Unchecked
								Exit Sub
							End If
						Case Is < 0 'Chosen date is later than the current date (future date)
							' The count is negated to compare it as a positive number of days
							' ahead: three days ahead gives -3, so 3 is tested against futureDays.
							If -dayDiff <= futureDays Then
								'alls well
							Else
								td = "Your security settings restrict you from deleting a time entry" & vbCrLf
								td = td & "that is more than " & CStr(futureDays) & " days in advance." & vbCrLf
								Call MessageBox.Show(td, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
								cmbChDate.Value = Date.Today
								chkChDate.CheckState = System.Windows.Forms.CheckState.Unchecked
								Exit Sub
							End If
					End Select
				End If
			End If
		End If
		chkChDate.CheckState = chkChDate.CheckState
	End Sub
	
	Private Sub cmbChDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChDate.ValueChanged
		chkChDate.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub
	
	Private Sub cmbChProj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChProj.TextChanged
		If Trim(cmbChProj.Text) <> "" Then
			chkChProjID.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChProjID.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmbChEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChEmp.TextChanged
		If Trim(cmbChEmp.Text) <> "" Then
			chkChEmp.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChEmp.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmbChAC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbChAC.TextChanged
		If Trim(cmbChAC.Text) <> "" Then
			chkChAC.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChAC.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtBillRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillRate.TextChanged
		If Trim(txtBillRate.Text) <> "" Then
			chkChBR.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChBR.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
		If Trim(txtDesc.Text) <> "" Then
			chkChDesc.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChDesc.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtCostRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostRate.TextChanged
		If Trim(txtCostRate.Text) <> "" Then
			chkChCR.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChCR.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtBillRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBillRate.Leave
		' A blank field is left blank here, and Validating will also leave it blank and unticked.
		If Trim(txtBillRate.Text) = "" Then Exit Sub
		If Not IsNumeric(Trim(txtBillRate.Text)) Then
			' Non-numeric input becomes a zero amount, and that text change ticks
			' chkChBR.
			txtBillRate.Text = Format(0, "Currency")
		Else
			' Format uses the current culture's currency pattern, and CDbl then reads that
			' formatted text back to test the upper bound.
			txtBillRate.Text = Format(txtBillRate.Text, "Currency")
			If CDbl(txtBillRate.Text) > 999999999999.9999 Then
				MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				' Any value over the bound is replaced by a zero amount; the text change still
				' ticks chkChBR because the box is not blank.
				txtBillRate.Text = Format(0, "Currency")
			End If
		End If
	End Sub
	
	Private Sub txtCostRate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostRate.Leave
		' Same steps as txtBillRate_Leave, for the cost rate and its chkChCR tick box.
		If Trim(txtCostRate.Text) = "" Then Exit Sub
		If Not IsNumeric(Trim(txtCostRate.Text)) Then
			txtCostRate.Text = Format(0, "Currency")
		Else
			txtCostRate.Text = Format(txtCostRate.Text, "Currency")
			If CDbl(txtCostRate.Text) > 999999999999.9999 Then
				MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtCostRate.Text = Format(0, "Currency")
			End If
		End If
	End Sub
	
	Private Sub cmbChProj_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbChProj.KeyDown
		gp_ddkeyup(eventArgs, cmbChProj, True)
	End Sub
	
	Private Sub cmbChEmp_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbChEmp.KeyDown
		gp_ddkeyup(eventArgs, cmbChEmp, True)
	End Sub
	
	Private Sub cmbChAC_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbChAC.KeyDown
		gp_ddkeyup(eventArgs, cmbChAC, True)
	End Sub
	
	Private Sub txtBillRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBillRate.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' gp_DoNumKeyPress gets the key code; when KeyAscii comes back as zero the key is marked
		' handled so it never reaches the box.
		gp_DoNumKeyPress(txtBillRate, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCostRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCostRate.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		gp_DoNumKeyPress(txtCostRate, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub chkUpDown_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUpDown.CheckedChanged
		txtWUDPercentage.Enabled = chkUpDown.Checked
	End Sub
	
	Private Sub cmdChHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChHelp.Click
		' Errors from the help call go to gp_ErrHandler with the error number and its text; Exit
		' Sub keeps the normal path from falling into the handler.
		On Error GoTo ErrorHandler
		
		gp_ShowHelp(57, Me)
		
		Exit Sub
ErrorHandler: 
		gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmTimeCard_cmdhelp_Click()", False, True)
	End Sub
	
	Private Sub txtTax1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax1.TextChanged
		If Trim(txtTax1.Text) <> "" Then
			chkChTax1.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChTax1.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtTax2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax2.TextChanged
		If Trim(txtTax2.Text) <> "" Then
			chkChTax2.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChTax2.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtTax3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax3.TextChanged
		If Trim(txtTax3.Text) <> "" Then
			chkChTax3.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChTax3.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtTax1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTax1.KeyPress
		' A dollar sign is always swallowed in the tax boxes, before the shared filter runs;
		' Handled is only ever set to True, so the later check cannot undo this.
		If eventArgs.KeyChar = "$" Then
			eventArgs.Handled = True
		End If
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		gp_DoNumKeyPress(txtTax1, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtTax2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTax2.KeyPress
		If eventArgs.KeyChar = "$" Then
			eventArgs.Handled = True
		End If
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		gp_DoNumKeyPress(txtTax2, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtTax3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTax3.KeyPress
		If eventArgs.KeyChar = "$" Then
			eventArgs.Handled = True
		End If
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		gp_DoNumKeyPress(txtTax3, KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtTax1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax1.Leave
		If Trim(txtTax1.Text) = "" Then Exit Sub
		If Not IsNumeric(Trim(txtTax1.Text)) Then
			txtTax1.Text = 0
		Else
			' Val reads the leading number with a period as decimal separator, and the Double
			' result is stored back as plain text, so tax values get no currency formatting.
			txtTax1.Text = Val(txtTax1.Text.Trim)
			If Val(txtTax1.Text) > 999999999999.9999 Then
				MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				' The number 0 converts to the text "0", which keeps the box non-blank and its
				' tick box ticked.
				txtTax1.Text = 0
			End If
		End If
	End Sub
	
	Private Sub txtTax2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax2.Leave
		If Trim(txtTax2.Text) = "" Then Exit Sub
		If Not IsNumeric(Trim(txtTax2.Text)) Then
			txtTax2.Text = 0
		Else
			txtTax2.Text = Val(txtTax2.Text.Trim)
			If Val(txtTax2.Text) > 999999999999.9999 Then
				MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtTax2.Text = 0
			End If
		End If
	End Sub
	
	Private Sub txtTax3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTax3.Leave
		If Trim(txtTax3.Text) = "" Then Exit Sub
		If Not IsNumeric(Trim(txtTax3.Text)) Then
			txtTax3.Text = 0
		Else
			txtTax3.Text = Val(txtTax3.Text.Trim)
			If Val(txtTax3.Text) > 999999999999.9999 Then
				MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtTax3.Text = 0
			End If
		End If
	End Sub
	
	Private Sub txtTax3_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTax3.Validating
		' Runs after Leave, so text is normally numeric by now; a blank box fails IsNumeric and is
		' cleared and unticked here.
		If Not IsNumeric(Trim(txtTax3.Text)) Then
			chkChTax3.CheckState = System.Windows.Forms.CheckState.Unchecked
			txtTax3.Text = ""
		End If
	End Sub
	
	Private Sub txtTax2_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTax2.Validating
		If Not IsNumeric(Trim(txtTax2.Text)) Then
			chkChTax2.CheckState = System.Windows.Forms.CheckState.Unchecked
			txtTax2.Text = ""
		End If
	End Sub
	
	Private Sub txtTax1_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTax1.Validating
		If Not IsNumeric(Trim(txtTax1.Text)) Then
			chkChTax1.CheckState = System.Windows.Forms.CheckState.Unchecked
			txtTax1.Text = ""
		End If
	End Sub
	
	Private Sub txtBillRate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtBillRate.Validating
		If Not IsNumeric(Trim(txtBillRate.Text)) Then
			chkChBR.CheckState = System.Windows.Forms.CheckState.Unchecked
			txtBillRate.Text = ""
		End If
	End Sub
	
	Private Sub txtCostRate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCostRate.Validating
		If Not IsNumeric(Trim(txtCostRate.Text)) Then
			chkChCR.CheckState = System.Windows.Forms.CheckState.Unchecked
			txtCostRate.Text = ""
		End If
	End Sub
	
	Private Sub cmbChAC_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbChAC.Validating
		' SelectedRow is Nothing when the typed text matches no list row; clearing the text raises
		' TextChanged, which unticks chkChAC.
		If cmbChAC.SelectedRow Is Nothing Then
			cmbChAC.Text = ""
		End If
	End Sub
	
	Private Sub cmbChEmp_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbChEmp.Validating
		' Same rule as cmbChAC_Validating, but the tick box is also cleared directly.
		If cmbChEmp.SelectedRow Is Nothing Then
			cmbChEmp.Text = ""
			chkChEmp.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmbChProj_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbChProj.Validating
		If cmbChProj.SelectedRow Is Nothing Then
			cmbChProj.Text = ""
			chkChProjID.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtIncrDay_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIncrDay.TextChanged
		' Uses the Checked property rather than CheckState, with the same blank versus non-blank
		' rule as the other fields.
		If txtIncrDay.Text.Trim.Length > 0 Then
			chkIncrTE.Checked = True
		Else
			chkIncrTE.Checked = False
		End If
	End Sub
	
	Private Sub txtIncrDay_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtIncrDay.Validating
		' Any text that is not numeric, including blank, is removed and the increment tick
		' cleared.
		If Not IsNumeric(txtIncrDay.Text.Trim) Then
			txtIncrDay.Text = ""
			chkIncrTE.Checked = False
		End If
	End Sub
	
	Private Sub txtDecr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDecr.TextChanged
		If txtDecr.Text.Trim.Length > 0 Then
			chkDecr.Checked = True
		Else
			chkDecr.Checked = False
		End If
	End Sub
	
	Private Sub txtDecr_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtDecr.Validating
		If Not IsNumeric(txtDecr.Text.Trim) Then
			txtDecr.Text = ""
			chkDecr.Checked = False
		End If
	End Sub
	
	Private Sub cmbPasteProjID_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbPasteProjID.Validating
		' Only a value picked from the list survives leaving the combo; free text is dropped and
		' the paste tick cleared.
		If cmbPasteProjID.SelectedRow Is Nothing Then
			cmbPasteProjID.Text = ""
			chkPasteProjID.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmbPasteEmpID_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbPasteEmpID.Validating
		If cmbPasteEmpID.SelectedRow Is Nothing Then
			cmbPasteEmpID.Text = ""
			chkPasteEmpID.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick
		Select Case e.Tool.Key
			' A new C1Spell object is built for each click, using the custom dictionary file in
			' AppPath; nothing is checked when the memo is empty.
			Case "kSpell"
				Dim oSpell As C1.Win.C1Spell.C1Spell
				oSpell = New C1.Win.C1Spell.C1Spell
				With oSpell
					.CustomDictFilesCount = 1
					.CustomDictFiles(0) = AppPath & "\CustDict.txt"
					If txtMemo.Text <> "" Then
						' TopMost is dropped for the check so a window the spell checker opens is
						' not kept behind this form; it is set back to True afterwards whatever it
						' was before.
						Me.TopMost = False
						.CheckControl(txtMemo)
						Me.TopMost = True
						If .BadWordCount > 0 Then
							MessageBox.Show("Spelling check complete. " & .BadWordCount & " typing errors.")
						Else
							MessageBox.Show("Done spell checking. No spelling errors.")
						End If
					End If
				End With
			Case Else
				' Any other toolbar key is handed to the shared routine along with the memo and
				' the current font state fields.
				gp_SpellCheckToolClick(sender, e, Me.txtMemo, Me.TBSpell, fntStyle, ls_fontName, li_fontsize)
		End Select
	End Sub
	
	Private Sub TB_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged
		' Both font tools route to routines that reapply a font to the memo's current selection.
		Select Case e.Tool.Key
			Case "kFontSize"
				cmbFontSize_SelectedIndexChanged()
			Case "kFontList"
				cmbFontList_SelectedIndexChanged()
		End Select
	End Sub
	
	Private Sub cmbFontSize_SelectedIndexChanged()
		' Skipped while the form is loading, so filling the toolbar tools does not change the memo
		' font.
		If fb_IsLoading = True Then Exit Sub
		' Errors are skipped; a failed size or name conversion leaves li_fontsize or ls_fontName
		' at its previous value.
		On Error Resume Next
		' fntStyle is rebuilt here from the style bits of the current selection.
		fntStyle = FontStyle.Regular
		If txtMemo.SelectionFont.Bold Then fntStyle = fntStyle Or FontStyle.Bold
		If txtMemo.SelectionFont.Italic Then fntStyle = fntStyle Or FontStyle.Italic
		If txtMemo.SelectionFont.Underline Then fntStyle = fntStyle Or FontStyle.Underline
		If txtMemo.SelectionFont.Strikeout Then fntStyle = fntStyle Or FontStyle.Strikeout
		
		' This routine reads the size tool's Text, while cmbFontList_SelectedIndexChanged reads
		' its Value.
		li_fontsize = CShort(CType(TBSpell.Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text)
		
		' While the font list tool is disabled, the last stored ls_fontName is reused.
		If TBSpell.Tools("kFontList").SharedProps.Enabled = True Then
			ls_fontName = CType(TBSpell.Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Text
		End If
		
		' The new font combines the kept style bits with the chosen size and name, so a bold
		' selection stays bold after a size change.
		txtMemo.SelectionFont = New System.Drawing.Font(ls_fontName, CSng(li_fontsize), fntStyle)
	End Sub
	
	Private Sub cmbFontList_SelectedIndexChanged()
		If fb_IsLoading = True Then Exit Sub
		On Error Resume Next
		fntStyle = FontStyle.Regular
		If txtMemo.SelectionFont.Bold Then fntStyle = fntStyle Or FontStyle.Bold
		If txtMemo.SelectionFont.Italic Then fntStyle = fntStyle Or FontStyle.Italic
		If txtMemo.SelectionFont.Underline Then fntStyle = fntStyle Or FontStyle.Underline
		If txtMemo.SelectionFont.Strikeout Then fntStyle = fntStyle Or FontStyle.Strikeout
		
		' Same rebuild as cmbFontSize_SelectedIndexChanged, but size and name come from the tools'
		' Value properties.
		li_fontsize = CShort(CType(TBSpell.Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value)
		
		If TBSpell.Tools("kFontList").SharedProps.Enabled = True Then
			ls_fontName = CType(TBSpell.Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Value
		End If
		
		txtMemo.SelectionFont = New System.Drawing.Font(ls_fontName, CSng(li_fontsize), fntStyle)
	End Sub
	
	Private Sub txtMemo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.GotFocus
		' Turns on as-you-type checking for the memo each time it gains focus.
		C1Spell1.CheckTyping(txtMemo)
		C1Spell1.IntegerTag = 1
	End Sub
	
	Private Sub txtMemo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged
		If txtMemo.Text.Trim <> "" Then
			chkChMemo.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkChMemo.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub cmbPasteEG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPasteEG.InitializeLayout
		' Columns are set by position, so the bound list must put the ID first and the name
		' second.
		With e.Layout.Bands(0)
			.Columns(0).Header.Caption = "ID"
			.Columns(1).Header.Caption = "Name"
			.Columns(1).Width = 200
		End With
		e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
		gp_SetColorScheme(sender, False, False, True, True, 10, 0)
	End Sub
	
	Private Sub chkPasteEG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPasteEG.CheckedChanged
		' The group box cannot stay ticked while the group combo is blank; unticking here raises
		' this handler again, which with blank text leaves it unticked.
		If cmbPasteEG.Text.Trim.Length < 1 Then
			chkPasteEG.Checked = False
		Else
			' A group and a single employee ID exclude each other, so ticking the group clears the
			' employee ID and its tick.
			chkPasteEmpID.Checked = False
			cmbPasteEmpID.Text = ""
		End If
	End Sub
	
	Private Sub cmbPasteEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPasteEG.TextChanged
		If cmbPasteEG.Text.Trim = "" Then
			chkPasteEG.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' Ticking here raises chkPasteEG_CheckedChanged, which clears the employee ID as well;
			' both paths leave the same result.
			chkPasteEG.CheckState = System.Windows.Forms.CheckState.Checked
			chkPasteEmpID.Checked = False
			cmbPasteEmpID.Text = ""
		End If
	End Sub
	
	Private Sub cmbPasteEG_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbPasteEG.KeyDown
		gp_ddkeyup(eventArgs, cmbPasteEG, True)
	End Sub
	
	Private Sub cmbPasteEG_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbPasteEG.Validating
		' An unmatched group text is cleared and its tick removed, which also lets an employee ID
		' be chosen again.
		If cmbPasteEG.SelectedRow Is Nothing Then
			cmbPasteEG.Text = ""
			chkPasteEG.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
	End Sub
	
	Private Sub txtMemo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown
		Dim Keycode As Short = eventArgs.KeyCode
		' Integer division by &H10000 moves the modifier bits of KeyData down: Shift gives 1,
		' Control 2 and Alt 4, and they add when combined.
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		' Each key pressed in the memo is passed to the shared auto-complete object together with
		' the key event.
		g_objAutoComp.cf_traceKey(Me.txtMemo, eventArgs)
	End Sub
End Class
