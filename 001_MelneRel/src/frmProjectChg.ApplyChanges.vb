' Runs a bulk-change form for Project records. The user picks either individual projects from a
' filterable drop-down grid or one project group, ticks the fields to change, and applies them to
' every matching row at once. The two option buttons enable one selector, and cmdApply_Click reads
' the same choice to build its query. The apply step loads rows through f_daProject, writes only
' the ticked fields, saves through the same adapter, then refreshes the main project form and
' closes. Captions and messages take their noun from the custom label arrays.
Imports System.Data.OleDb
Imports System.Text

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Partial Public Class frmProjectChg
	Inherits System.Windows.Forms.Form
#Region "Global Declarations"

	''' <summary>
	''' Shows the drop-down grid and moves its active cell one row up (Up or Left) or down (Down or
	''' Right), then copies the first cell of the new active row into the text box. An empty grid is
	''' still shown but nothing is copied.
	''' </summary>
	Private Sub KeysNavigate(ByVal txtBox As System.Windows.Forms.TextBox, ByVal grd As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal keycode As Windows.Forms.Keys)
		'Text Populate With ActiveControl Key Pressed
		Try
			grd.Visible = True
			grd.BringToFront()
			If grd.Rows.Count = 0 Then Exit Sub

			If keycode = Keys.Up Or keycode = Keys.Left Then
				grd.PerformAction(UltraGridAction.AboveCell, False, False)
			ElseIf keycode = Keys.Down Or keycode = Keys.Right Then
				grd.PerformAction(UltraGridAction.BelowCell, False, False)
			End If
			txtBox.Text = grd.ActiveRow.Cells(0).Text.Trim

		Catch Exp As Exception
			gp_ExceptionHandler(Exp, False, True)
		End Try

	End Sub
	''' <summary>
	''' After a header click re-sorts the drop-down, scrolls back to the first row so the view
	''' starts at the top of the new order.
	''' </summary>
	Private Sub grdProjDrpDown_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles grdProjDrpDown.AfterSortChange
		If grdProjDrpDown.Rows.Count > 0 Then
			grdProjDrpDown.ActiveRowScrollRegion.ScrollRowIntoView(grdProjDrpDown.Rows(0))
		End If
	End Sub

	''' <summary>
	''' Element 0 of each label array serves as the singular noun in captions, so "Select " &amp;
	''' label &amp; "(s):" reads as a plural prompt.
	''' </summary>
	Private Sub fp_DisplayCustomLabels()
		Text = gs_Project_CusLabels(0) & " Change"
		chkProjStatus.Text = gs_Project_CusLabels(0) & " Status"
		optProjects.Text = "Select " & gs_Project_CusLabels(0) & "(s):"
		chkClientId.Text = gs_Client_CusLabels(0) & " ID"

		' Appending "" turns a Nothing entry into an empty string, so a missing custom label
		' leaves the designer caption in place instead of blanking it.
		If gs_Project_CusLabels(1) & "" <> "" Then
			chkOther1.Text = gs_Project_CusLabels(1)
		End If
		If gs_Project_CusLabels(2) & "" <> "" Then
			chkOther2.Text = gs_Project_CusLabels(2)
		End If

		'Use this to add any new tooltips... Never hard code the tooltips texts
		TB.Tools("kHelp").SharedProps.ToolTipText = TB.Tools("kHelp").SharedProps.ToolTipText.Replace("Project", gs_Project_CusLabels(0))
		TB.Tools("kApply").SharedProps.ToolTipText = TB.Tools("kApply").SharedProps.ToolTipText.Replace("Project", gs_Project_CusLabels(0))
		TB.Tools("kClose").SharedProps.ToolTipText = TB.Tools("kClose").SharedProps.ToolTipText.Replace("Project", gs_Project_CusLabels(0))

	End Sub

#End Region

	''' <summary>
	''' Sets the group combo's captions and width before the shared layout and color helpers run, so
	''' those helpers style columns that are already renamed.
	''' </summary>
	Private Sub cmbPG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPG.InitializeLayout
		Try
			Dim Layout As UltraGridLayout = e.Layout
			Layout.ScrollBounds = ScrollBounds.ScrollToFill
			Dim Band As UltraGridBand = Layout.Bands(0)

			Band.Columns("PGID").Header.Caption = "ID"
			Band.Columns("PGName").Header.Caption = "Name"
			Band.Columns("PGName").Width = 150

			Band = Nothing : Layout = Nothing
			gp_SetGridlayout(e, False)
			gp_SetColorScheme(sender, False, False, True, True, 10, 0)
		Catch exp As Exception
			gp_ExceptionHandler(exp, False, True)
		End Try
	End Sub
	''' <summary>
	''' Choosing a group disables the project text filter and its show button and enables the group
	''' combo; optProjects_Click does the reverse. cmdApply_Click relies on optProjects.Checked to
	''' decide which selection it reads.
	''' </summary>
	Private Sub optPG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPG.Click
		txtDrpDwn.Enabled = False
		cmdDrpDwnShow.Enabled = False
		cmbPG.Enabled = True
	End Sub
	Private Sub optProjects_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optProjects.Click
		txtDrpDwn.Enabled = True
		cmdDrpDwnShow.Enabled = True
		cmbPG.Enabled = False
	End Sub
	''' <summary>
	''' One handler serves ten combos and casts each sender to UltraCombo, so only UltraCombo
	''' controls can be added to this Handles list.
	''' </summary>
	Private Sub cmbPG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbContType.KeyDown, cmbProjStatus.KeyDown, cmbFeeSchd.KeyDown, cmbExpFeeSchd.KeyDown, cmbBudget.KeyDown, cmbEmpID.KeyDown, cmbClientID.KeyDown, cmbRecrFreq.KeyDown, cmbPG.KeyDown, cmbCliConID.KeyDown
		gp_ddkeyup(e, CType(sender, UltraCombo), True)
	End Sub
	''' <summary>
	''' Clicking any group box hides the floating project drop-down grid, so it closes when the user
	''' clicks elsewhere on the form.
	''' </summary>
	Private Sub GroupBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox4.Click
		grdProjDrpDown.Visible = False
	End Sub
	Private Sub GroupBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox5.Click
		grdProjDrpDown.Visible = False
	End Sub
	Private Sub GroupBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.Click

		grdProjDrpDown.Visible = False
	End Sub

	Private Sub GroupBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
		grdProjDrpDown.Visible = False
	End Sub

	Private Sub GroupBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox3.Click
		grdProjDrpDown.Visible = False
	End Sub

	Private Sub Panel1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		grdProjDrpDown.Visible = False
	End Sub

	''' <summary>
	''' fb_SkipValidation lets code set the text without refiltering the drop-down grid.
	''' </summary>
	Private Sub txtDrpDwn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrpDwn.TextChanged
		If fb_SkipValidation = True Then Exit Sub
		gp_SearchFilterDropDown(txtDrpDwn, grdProjDrpDown)
	End Sub
	Private Sub frmProjectChg_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
	End Sub
	''' <summary>
	''' Validates the selection and the dependent fields first, then builds one SELECT for the
	''' target projects, edits each loaded row in memory, and saves them all with a single adapter
	''' Update. Every validation failure shows a message and exits before any data is read.
	''' </summary>
	Private Sub cmdApply_Click()
		Dim li_Cntr As Integer
		Dim sSQLWhere As String
		Dim blnArchivedStatus As Boolean
		Dim lcmd_Update As OleDbCommand
		Dim strMessage As String
		Dim rtbStoredMemo As RichTextBox
		Dim rtbNewMemo As RichTextBox

		If optProjects.Checked Then
			If grdProjDrpDown.Selected.Rows.Count = 0 Then
				MessageBox.Show("Please Select " & gs_Project_CusLabels(0) & "(s) to be changed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
		Else
			If cmbPG.Text.Trim = "" Then
				MessageBox.Show("Please Select " & gs_Project_CusLabels(0) & " Group to be changed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Exit Sub
			End If
		End If
		' The literal "0" is rejected here. Other zero forms are caught by the contract-type check
		' below or by Validate_txtContAmt.
		If chkContAmt.CheckState = CheckState.Checked And txtContAmt.Text = "0" Then
			MessageBox.Show("Contract Amount cannot be set to zero.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtContAmt.Focus()
			Exit Sub
		End If

		If Validate_txtContAmt() = False Then Exit Sub


		' Contract types other than the five listed need a nonzero amount. Empty, "0" and the
		' currency-formatted zero for DecimalPlaces all count as zero. For example, ticking the
		' type with "Fixed" and amount "0" stops here, while "Hourly" with "0" passes.
		If chkConType.Checked = True _
				And (Me.cmbContType.Text.Trim <> "Recurring" _
				And Me.cmbContType.Text.Trim <> "Hourly" _
				And Me.cmbContType.Text.Trim <> "Marketing" _
				And Me.cmbContType.Text.Trim <> "Overhead" _
				And Me.cmbContType.Text.Trim <> "Recurring + Expense") _
				And (CStr(Me.txtContAmt.Text.Trim) = "" Or (CStr(Me.txtContAmt.Text.Trim) = "0") Or Me.txtContAmt.Text.Trim = FormatCurrency("0", DecimalPlaces)) Then
			MessageBox.Show("You need to specify a contract amount greater than zero.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Exit Sub
		End If

		' StartsWith catches both "Recurring" and "Recurring + Expense". When both the frequency
		' and the amount are empty, the amount box takes focus last and keeps it.
		If chkConType.Checked = True And cmbContType.Text.Trim.StartsWith("Recurring") Then
			If chkRecrrFreq.Checked = False Or cmbRecrFreq.Text = "" Or txtRecrAmt.Text = "" Or chkRecrrAmt.Checked = False Then
				MessageBox.Show("For Recurring " & gs_Project_CusLabels(0) & "s you need to specify frequency and recurring amount.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				If cmbRecrFreq.Text = String.Empty Then
					cmbRecrFreq.Focus()
				End If
				If txtRecrAmt.Text = String.Empty Then
					txtRecrAmt.Focus()
				End If
				Exit Sub
			End If
		End If

		Windows.Forms.Cursor.Current = Cursors.WaitCursor
		cmdDrpDwnShow.Focus()


		Dim sbName As New StringBuilder
		Dim dtProject As New DataTable

		Dim blnAllowDataUpdate As Boolean
		Dim strQuery As String
		blnAllowDataUpdate = True
		' Updates are allowed outright with fewer than 5 paid users or when security entry 14
		' equals 1. Otherwise the group query below is narrowed by the user's EmployeeControl
		' rows. This narrowing applies only in group mode, not to individually selected projects.
		If gvi_NumOfPaidUsers < 5 Then
			blnAllowDataUpdate = True
		ElseIf CDbl(gi_ProjectSec(14)) = 1 Then
			blnAllowDataUpdate = True
		Else
			blnAllowDataUpdate = False
		End If

		Try
			' In project mode the list becomes quoted IDs with embedded quotes doubled. For
			' example, A and O'B give IN('A','O''B'), and the trailing comma is cut before ")" is
			' added. In group mode a subquery fills the IN, and its last ")" closes the outer IN.
			sbName.Append("SELECT Project.* FROM Project WHERE ProjectID IN(")
			If Me.optProjects.Checked Then
				For li_Cntr = 0 To grdProjDrpDown.Selected.Rows.Count - 1
					sbName.Append("'" & grdProjDrpDown.Selected.Rows(li_Cntr).Cells(0).Text.Replace("'", "''") & "',")
				Next
				sSQLWhere = sbName.ToString.Substring(0, sbName.ToString.Length - 1) & ")"
			Else
				sbName.Append("SELECT ProjectGroupDetail.ProjectID")
				sbName.Append(" FROM ProjectGroupDetail")
				If Not blnAllowDataUpdate And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
					' The inner join keeps only group members whose ProjectID appears as a
					' ControlType 1 ControlID for the current user. The SUPERVISOR user and
					' sessions with security off skip it.
					sbName.Append(" INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC ")
					sbName.Append("ON ProjectGroupDetail.ProjectID = EC.ControlID ")
				End If
				sbName.Append(" WHERE (ProjectGroupDetail.PGID IN('" & cmbPG.Text.Replace("'", "''") & "')))")
				sSQLWhere = sbName.ToString
			End If
			' The adapter's select text is replaced on every apply. The adapter's update command
			' then writes back the rows filled here.
			f_daProject.SelectCommand.CommandText = sSQLWhere
			f_daProject.Fill(dtProject)
			lcmd_Update = New System.Data.OleDb.OleDbCommand
			lcmd_Update.Connection = cnGlobal
			'Loop through all changed records in data table
			For li_Cntr = 0 To dtProject.Rows.Count - 1
				If chkProjStatus.CheckState = CheckState.Checked And cmbProjStatus.Text <> "" Then
					' A null status is passed as "". When the validator rejects the change, that
					' row keeps its old status. blnArchivedStatus limits the warning to one
					' message per apply, however many rows are rejected.
					If Validate_cmbProjStatus(IIf(IsDBNull(dtProject.Rows(li_Cntr)("ProjectStatus")), "", dtProject.Rows(li_Cntr)("ProjectStatus"))) = False Then
						If blnArchivedStatus = False Then
							strMessage = "In One or More " & gs_Project_CusLabels(0) & "s you have changed the status either" & vbLf
							strMessage = strMessage & "from 'Archived' to Other Status or Vice Versa." & vbLf
							strMessage = strMessage & "This is automatically done by Archive utility." & vbLf
							strMessage = strMessage & "This change was not applied"
							MessageBox.Show(strMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
							blnArchivedStatus = True
						End If
					Else
						dtProject.Rows(li_Cntr)("ProjectStatus") = cmbProjStatus.Text.Trim
					End If
				End If
				If chkContAmt.CheckState = CheckState.Checked And txtContAmt.Text <> "" Then
					' The Currency number style accepts symbols and group separators, so
					' "$1,250.00" parses to 1250.00. Both contract columns receive the same value.
					dtProject.Rows(li_Cntr)("ProjectConAmt") = Decimal.Parse(txtContAmt.Text.Trim, Globalization.NumberStyles.Currency)
					dtProject.Rows(li_Cntr)("ContractLaborAmount") = Decimal.Parse(txtContAmt.Text.Trim, Globalization.NumberStyles.Currency)
				End If
				If chkConType.CheckState = CheckState.Checked And cmbContType.Text <> "" Then dtProject.Rows(li_Cntr)("ProjectConType") = cmbContType.Text.Trim
				If chkFeeSchd.CheckState = CheckState.Checked And cmbFeeSchd.Text <> "" Then dtProject.Rows(li_Cntr)("FSID") = cmbFeeSchd.Text.Trim
				If chkExpFeeSchd.CheckState = CheckState.Checked And cmbExpFeeSchd.Text <> "" Then dtProject.Rows(li_Cntr)("FSExpID") = cmbExpFeeSchd.Text.Trim
				If chkBudID.CheckState = CheckState.Checked And cmbBudget.Text <> "" Then dtProject.Rows(li_Cntr)("BudgetID") = cmbBudget.Text.Trim
				If chkName.CheckState = CheckState.Checked And txtName.Text <> "" Then
					dtProject.Rows(li_Cntr)("ProjectName") = txtName.Text.Trim
					' TimeEntry names are updated immediately for each row, before the Project
					' rows are saved. These updates stay in place even if a later step throws.
					strQuery = "UPDATE TimeEntry SET ProjectName = '" & txtName.Text.Trim.Replace("'", "''") & "' WHERE ProjectID = '" & dtProject.Rows(li_Cntr)("ProjectID").ToString.Replace("'", "''") & "';"
					gf_ExecuteQuery(strQuery, Nothing)
				End If
				If ChkDue.CheckState = CheckState.Checked And ProjectDueDate.Value <> Nothing Then
					dtProject.Rows(li_Cntr)("DueDate") = ProjectDueDate.Value
				End If
				If chkMemo.CheckState = CheckState.Checked And txtMemo.Text <> "" Then
					rtbStoredMemo = New RichTextBox
					rtbNewMemo = New RichTextBox
					' Setting Rtf throws on DBNull or non-RTF text. In that case the stored memo
					' is read as plain text (DBNull gives empty), so an append to an empty memo leaves a leading or trailing space.
					Try
						rtbStoredMemo.Rtf = dtProject.Rows(li_Cntr)("ProjectMemo")
						rtbNewMemo.Rtf = rtbStoredMemo.Rtf
					Catch ex As Exception
						rtbStoredMemo.Text = dtProject.Rows(li_Cntr)("ProjectMemo").ToString
					End Try
					' Both append modes convert the combined plain text back to RTF. Overwrite
					' stores the typed text as plain text. For example, stored "Old" plus new
					' "New" gives "Old New" at the bottom and "New Old" at the top.
					If optBottom.Checked Then 'Append to Bottom
						rtbNewMemo.Text = rtbStoredMemo.Text.Trim & " " & txtMemo.Text.Trim
						dtProject.Rows(li_Cntr)("ProjectMemo") = rtbNewMemo.Rtf
					ElseIf optOverwrite.Checked Then   'Overwrite
						dtProject.Rows(li_Cntr)("ProjectMemo") = txtMemo.Text.Trim
					Else    'Append to Top
						rtbNewMemo.Text = txtMemo.Text.Trim & " " & rtbStoredMemo.Text.Trim
						dtProject.Rows(li_Cntr)("ProjectMemo") = rtbNewMemo.Rtf
					End If
					rtbStoredMemo.Dispose()
					rtbNewMemo.Dispose()
				End If
				If chkContact.CheckState = CheckState.Checked And cmbCliConID.Text.Trim <> "" Then dtProject.Rows(li_Cntr)("CliConID") = cmbCliConID.Text.Trim

				' These flags are tri-state. Checked writes CInt(True), which is -1 in VB, and
				' Unchecked writes 0 in the block below. Indeterminate leaves each row's existing
				' value untouched.
				If chkSkipTE.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("SkipTEEval") = CInt(chkSkipTE.Checked)
				If chkSkipEL.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("SkipELEval") = CInt(chkSkipEL.Checked)
				If chkLockContAmt.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("StopatLimit") = CInt(chkLockContAmt.Checked)
				If chkUseActRates.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("ACRateSwitch") = CInt(chkUseActRates.Checked)
				If chkUseBudEmp.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("Use_EmpfromBudgetOnly") = CInt(chkUseBudEmp.Checked)
				If chkBudAct.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("Use_ACfromBudgetOnly") = CInt(chkBudAct.Checked)
				If chkBudExp.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("Use_ECfromBudgetOnly") = CInt(chkBudExp.Checked)
				If chkJointInv.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("Joint_Invoice") = CInt(chkJointInv.Checked)
				If chkInvoiceEmail.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("Email_Invoice") = CInt(chkInvoiceEmail.Checked)
				If chkUnPostEl.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("PreventTEEL") = CInt(chkUnPostEl.Checked)
				If chkAutoApproveTE.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("AutoApproveTE") = CInt(chkAutoApproveTE.Checked)
				If chkAutoApproveEL.CheckState = CheckState.Checked Then dtProject.Rows(li_Cntr)("AutoApproveEL") = CInt(chkAutoApproveEL.Checked)

				'Handling those False cases
				If chkSkipTE.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("SkipTEEval") = 0
				If chkSkipEL.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("SkipELEval") = 0
				If chkLockContAmt.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("StopatLimit") = 0
				If chkUseActRates.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("ACRateSwitch") = 0
				If chkUseBudEmp.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("Use_EmpfromBudgetOnly") = 0
				If chkBudAct.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("Use_ACfromBudgetOnly") = 0
				If chkBudExp.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("Use_ECfromBudgetOnly") = 0
				If chkJointInv.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("Joint_Invoice") = 0
				If chkInvoiceEmail.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("Email_Invoice") = 0
				If chkUnPostEl.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("PreventTEEL") = 0
				If chkAutoApproveTE.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("AutoApproveTE") = 0
				If chkAutoApproveEL.CheckState = CheckState.Unchecked Then dtProject.Rows(li_Cntr)("AutoApproveEL") = 0

				If chkMST.CheckState = CheckState.Checked And txtMST.Text <> "" Then dtProject.Rows(li_Cntr)("MainServiceTax") = txtMST.Text.Trim
				If chkMET.CheckState = CheckState.Checked And txtMET.Text <> "" Then dtProject.Rows(li_Cntr)("MainExpenseTax") = txtMET.Text.Trim

				If chkRecrrAmt.CheckState = CheckState.Checked And txtRecrAmt.Text <> "" Then
					' CDbl parses the recurring amount without the Currency style used for the
					' contract amount above.
					dtProject.Rows(li_Cntr)("ProjectBillSchedRecurrAmt") = CDbl(txtRecrAmt.Text)
				End If
				If chkRecrrFreq.CheckState = CheckState.Checked And cmbRecrFreq.Text <> "" Then
					dtProject.Rows(li_Cntr)("ProjectBillSchedFreq") = cmbRecrFreq.Text.Trim
				End If
				If chkExstPerComp.CheckState = CheckState.Checked And txtPerComp.Text <> "" Then dtProject.Rows(li_Cntr)("PercentComplete") = txtPerComp.Text.Trim

				If chkClientId.CheckState = CheckState.Checked And cmbClientID.Text <> "" Then dtProject.Rows(li_Cntr)("ClientID") = cmbClientID.Text.Trim
				If chkProjMang.CheckState = CheckState.Checked And cmbEmpID.Text <> "" Then dtProject.Rows(li_Cntr)("EmployeeID") = cmbEmpID.Text.Trim
				If chkOther1.CheckState = CheckState.Checked And txtOther1.Text <> "" Then dtProject.Rows(li_Cntr)("ProjectOther1") = txtOther1.Text.Trim
				If chkOther2.CheckState = CheckState.Checked And txtOther2.Text <> "" Then dtProject.Rows(li_Cntr)("ProjectOther2") = txtOther2.Text.Trim

				If chkTerm.CheckState = CheckState.Checked And cboTerms.Text <> "" Then
					' Terms and currency store the combo's Value rather than its display text,
					' unlike the other combos, which store trimmed Text.
					dtProject.Rows(li_Cntr)("TermID") = cboTerms.Value
				End If
				If chkCurrency.CheckState = CheckState.Checked And cboCurrency.Text <> "" Then
					dtProject.Rows(li_Cntr)("CurrencyID") = cboCurrency.Value
				End If
				' Writes one log entry per modified row: user, "Project", "Modify" and the
				' ProjectID, joined by the "~", Chr(246), "~" separator sequence.
				WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Project" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & dtProject.Rows(li_Cntr)("ProjectID"))
			Next
			'Update database
			f_daProject.Update(dtProject)
			' Records when projects last changed, then reloads the main project form with its
			' filters reset so the edits show there.
			g_dtProject = Now
			gp_ShowConfirmMessage("Changes applied successfully", True)
			With frmProject.DefInstance
				.fp_SetFilters(False)
				.fp_PopulateGrid()
			End With
			If grdProjDrpDown.Visible Then grdProjDrpDown.Visible = False
			Me.Close()
			Windows.Forms.Cursor.Current = Cursors.Default

		Catch ex As Exception
			' Any failure in the loop or the save ends up here. The adapter Update is then
			' skipped, but TimeEntry renames already executed for earlier rows remain.
			gp_ExceptionHandler(ex, False, True)
			Windows.Forms.Cursor.Current = Cursors.Default
			MessageBox.Show("An Unknown Error Occured while applying the changes" & vbNewLine & "Error: " & ex.Message & vbNewLine & "Please Contact Technical Support for Assistance.")
		End Try
	End Sub
#Region "Enable Checkboxes"
	''' <summary>
	''' Typing a name ticks its checkbox and clearing it unticks it, so cmdApply_Click writes the
	''' name only after the user has entered one.
	''' </summary>
	Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
		If txtName.Text = "" Then
			chkName.CheckState = CheckState.Unchecked
		Else
			chkName.CheckState = CheckState.Checked
		End If
	End Sub
	''' <summary>
	''' Picking a due date ticks ChkDue and clearing the value unticks it, matching the name box's
	''' behavior.
	''' </summary>
	Private Sub ProjectDueDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProjectDueDate.ValueChanged
		If ProjectDueDate.Value = Nothing Then
			ChkDue.CheckState = CheckState.Unchecked
		Else
			ChkDue.CheckState = CheckState.Checked
		End If
	End Sub
#End Region
	Private Sub GroupBox6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox6.Click
		grdProjDrpDown.Visible = False
	End Sub

	Private Sub GroupBox7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox7.Click
		grdProjDrpDown.Visible = False
	End Sub

	''' <summary>
	''' On Error Resume Next means any error raised while opening help topic 221 is ignored
	''' silently.
	''' </summary>
	Private Sub cmdHelp_Click()
		On Error Resume Next


		gp_ShowHelp(221, Me)

	End Sub
End Class
