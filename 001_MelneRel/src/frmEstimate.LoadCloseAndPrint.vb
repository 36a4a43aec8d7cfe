' Manages the estimate form's lifetime and its two grids, one for activities and one for expenses.
' Load restores saved layouts and settings, locks or unlocks editing from the approval box and
' global permission flags, relabels tools with custom labels, and starts usage tracking.
' FormClosed offers to save modified budget rows, writes the same settings back, drops its adapter
' and dataset references, and ends usage tracking. The grid handlers use an empty BAID or BEID key
' to spot an unsaved row and set the shared fbIsAddNewMode flag from it. cmdPrint_Click builds a
' BudgetID filter for the report the user picks.
Imports System.Data.OleDb
Partial Public Class frmEstimate
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	Private Sub frmEstimate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Resume Next lets the close finish even if saving or any settings write fails; the
		' Err.Number test after Update depends on it.
		On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		System.Windows.Forms.Application.DoEvents()
		' Commits the pending edit from bound controls into dsBudget so that HasChanges sees it.
		cMgr.EndCurrentEdit()
		' Load disables Save for approved estimates when posted updates are not allowed, so those
		' records never get this prompt.
		If TB.Tools("kSave").SharedProps.Enabled = True Then 'If Save is enabled then ask for save
			' Only Modified rows count; added or deleted rows on their own do not bring up the
			' prompt.
			If dsBudget.HasChanges(DataRowState.Modified) Then
				If MsgBox("Save Changes to previous record?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Question") = MsgBoxResult.Yes Then
					' Clearing first means Err.Number below reflects only the Update call.
					Err.Clear()
					dAdapterGen.Update(dsBudget.Tables("Budg"))
					If Err.Number = 0 Then
						gp_ShowConfirmMessage("Data Update was successful", True)
						' The log entry joins user ID, form, action and BudgetID, each divided by
						' "~", a Chr(246) separator and "~".
						WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Estimate~" & Chr(246) & "~Modify~" & Chr(246) & "~" & Me.cmbBudgetID.Text.Trim)
					Else
						MsgBox("Data Update failed: " & Err.Description, MsgBoxStyle.Critical, "Error")
						Err.Clear()
					End If
				End If
			End If
		End If
		'-- Save the Form position only eif not maximized
		If Me.Windowstate = System.Windows.Forms.FormWindowState.Minimized Then
			' A minimized window is restored first so the bounds saved below are real screen
			' values, not those of the minimized state.
			Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		End If
		' State "0" saves the bounds along with it; a maximized window saves only "2", so the last
		' normal-size bounds stay stored.
		If Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
			gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
			gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
			gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
			gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
			gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
		ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
			gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
		End If
		' Stores where the first toolbar is docked.
		gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
		'-- Save Grid column order and width
		gp_RegistrySetColWidthsTWO(Me, gridBudgetActivity, gridBudgetActivity.DisplayLayout.Bands(0).Columns.Count, gridBudgetExpense, gridBudgetExpense.DisplayLayout.Bands(0).Columns.Count)
		gp_RegistrySetRowHeightTWO(Me, gridBudgetActivity, gridBudgetExpense)
		gp_RegistrySetColPosTWO(Me, gridBudgetActivity, gridBudgetActivity.DisplayLayout.Bands(0).Columns.Count, gridBudgetExpense, gridBudgetExpense.DisplayLayout.Bands(0).Columns.Count)
		SaveGridSort(gridBudgetActivity, Me.Name, "RECORDSORTBUDA", "RECORDSOURCEBUDA", "EmployeeID")
		SaveGridSort(gridBudgetExpense, Me.Name, "RECORDSORTOFBUDE", "RECORDSOURCEOFBUDE", "EmployeeID")
		' The two fit toggles are read back in Load with defaults "0" for best fit and "1" for
		' auto fit.
		gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
		gf_SaveRegSetting("BQ90", Me.Name, "BF", CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
		gf_SaveRegSetting("BQ90", Me.Name, "chkShowPercentDone", chkShowPercentDone.CheckState)
		' Hidden flags of six optional expense columns; Load restores each one with its own
		' default.
		With gridBudgetExpense.DisplayLayout.Bands(0)
			gf_SaveRegSetting("BQ90", Me.Name, "BEMarkup", .Columns("BEMarkup").Hidden)
			gf_SaveRegSetting("BQ90", Me.Name, "BETax1_Rate", .Columns("BETax1_Rate").Hidden)
			gf_SaveRegSetting("BQ90", Me.Name, "BETax2_Rate", .Columns("BETax2_Rate").Hidden)
			gf_SaveRegSetting("BQ90", Me.Name, "BETax3_Rate", .Columns("BETax3_Rate").Hidden)
			gf_SaveRegSetting("BQ90", Me.Name, "PercentComplete", .Columns("PercentComplete").Hidden)
			gf_SaveRegSetting("BQ90", Me.Name, "chgAmount", .Columns("chgAmount").Hidden)
		End With
		'Closing recordsets and closing the database
		dAdapterActivity = Nothing
		' Clears the form's adapter, command and dataset references, and the shared DefInstance
		' reference.
		cmdSelectActivity = Nothing
		cmdInserttActivity = Nothing
		cmdUpdateActivity = Nothing
		cmdDeleteActivity = Nothing
		OleDbDataAdapter1 = Nothing
		OleDbSelectCommand1 = Nothing
		OleDbInsertCommand1 = Nothing
		OleDbDeleteCommand1 = Nothing
		OleDbUpdateCommand1 = Nothing
		dsBudget = Nothing
		DefInstance = Nothing

		If Not objBQInstrumentGlobal Is Nothing Then
			' Pairs with StartUsageTrack at the end of Load.
			objBQInstrumentGlobal.EndUsageTrack(Me.Name)
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub frmEstimate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Swaps the word "Estimate" in captions for the first custom estimate label.
		MnuBud.Tools("Del Budget").SharedProps.Caption = Replace(MnuBud.Tools("Del Budget").SharedProps.Caption, "Estimate", gs_Estimate_Cuslabels(0))
		TB.Tools("kDeleteBudget").SharedProps.Caption = Replace(TB.Tools("kDeleteBudget").SharedProps.Caption, "Estimate", gs_Estimate_Cuslabels(0))
		ToolTipBudget.SetToolTip(Me.lnkSearch, "Find " & gs_Estimate_Cuslabels(0))
		System.Windows.Forms.Application.DoEvents()
		' Restores saved layouts for each drop-down before the grids are restored.
		gp_GetPreferencesDropDowns2(Me.Name, dropdownActivity, dropdownActivity.DisplayLayout.Bands(0).Columns.Count, False, False)
		gp_GetPreferencesDropDowns2(Me.Name, dropdownExpense, dropdownExpense.DisplayLayout.Bands(0).Columns.Count, False, False)
		gp_GetPreferencesDropDowns2(Me.Name, cmbFS, cmbFS.DisplayLayout.Bands(0).Columns.Count, False, False)
		gp_GetPreferencesDropDowns2(Me.Name, cmbEFS, cmbEFS.DisplayLayout.Bands(0).Columns.Count, False, False)
		gp_GetPreferencesDropDowns2(Me.Name, cmbEmpID, cmbEmpID.DisplayLayout.Bands(0).Columns.Count, False, False)
		gp_GetPreferencesDropDowns2(Me.Name, cmbBudgetID, cmbBudgetID.DisplayLayout.Bands(0).Columns.Count, False, False)

		'Retrieving Grid Column Order, Width and data-type
		gp_GetPreferences(Me.Name, gridBudgetActivity, gridBudgetActivity.DisplayLayout.Bands(0).Columns.Count, False, False)
		gp_GetPreferences(Me.Name, gridBudgetExpense, gridBudgetExpense.DisplayLayout.Bands(0).Columns.Count, False, False)
		System.Windows.Forms.Application.DoEvents()
		' Activates the first row of each grid only when it has rows.
		If Me.gridBudgetActivity.Rows.Count > 0 Then gridBudgetActivity.Rows(0).Activated = True
		If Me.gridBudgetExpense.Rows.Count > 0 Then gridBudgetExpense.Rows(0).Activated = True

		' Editing locks apply only when posted estimates may not be changed; otherwise the
		' controls keep whatever state they already have. An approved estimate locks both grids,
		' Save, the approve box and mskMisc. An unapproved one follows gbAllowUpdate.
		If gbAllowUpdPostedBudg = False Then
			If chkApprove.CheckState = CheckState.Checked Then
				Me.gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
				Me.gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
				TB.Tools("kSave").SharedProps.Enabled = False
				chkApprove.Enabled = False
				mskMisc.Enabled = False
			Else
				If gbAllowUpdate Then
					gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
					gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
				End If
				TB.Tools("kSave").SharedProps.Enabled = gbAllowUpdate
				chkApprove.Enabled = True
				mskMisc.Enabled = gbAllowUpdate
			End If
		End If

		' Registry strings go through CBool; with no saved value, best fit starts off and auto fit
		' starts on.
		CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "BF", "0"))
		CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFC", "1"))

		' A missing or empty Budg table disables both grids and shows the tip. The form is shown
		' and brought to front before a new record is started, so the start happens on a visible
		' window; this runs only when gbAllowAddNew is set, and blnAddedNew records it.
		If (dsBudget.Tables("Budg") Is Nothing) OrElse dsBudget.Tables("Budg").Rows.Count < 1 Then 'If no budget is present for the project, then display a message
			System.Windows.Forms.Application.DoEvents()
			gridBudgetActivity.Enabled = False
			gridBudgetExpense.Enabled = False
			Dim strMessage As String
			strMessage = "Prior to adding new " & gs_Estimate_Cuslabels(0) & " for a Project, it is " & vbLf
			strMessage = strMessage & "recommended that you review the Help file and " & vbLf
			strMessage = strMessage & "understand the purpose of each field." & vbLf & vbLf
			System.Windows.Forms.MessageBox.Show(strMessage, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Me.Show()
			Me.BringToFront()
			If gbAllowAddNew = True Then
				frmPanSEB.DefInstance.txtNewID.Focus()
				cmdNew_Click()
				blnAddedNew = True
			End If
		Else
			gridBudgetActivity.Enabled = True
			gridBudgetExpense.Enabled = True
			' The summary is computed only when budget rows exist.
			lp_Summary()
		End If
		' Default "0" leaves the percent-done box unchecked on first use.
		chkShowPercentDone.CheckState = gf_GetRegSetting("BQ90", Me.Name, "chkShowPercentDone", "0")
		Me.Tag = gs_Estimate_Cuslabels(0)

		Dim strColList As String = "EmployeeID, EGID, ExpID, XGID, BEDescription, BEUnits, " & _
								   "BEAmt, BudgetID, BEID, LastUpdated, QBLinkID"
		' Passes the listed expense columns to gp_SetColumnChooser.
		gp_SetColumnChooser(Me.gridBudgetExpense, strColList)

		With gridBudgetExpense.DisplayLayout.Bands(0)
			' On first run Markup, Tax1 and chgAmount are shown, while Tax2, Tax3 and
			' PercentComplete are hidden.
			.Columns("BEMarkup").Hidden = gf_GetRegSetting("BQ90", Me.Name, "BEMarkup", False)
			.Columns("BETax1_Rate").Hidden = gf_GetRegSetting("BQ90", Me.Name, "BETax1_Rate", False)
			.Columns("BETax2_Rate").Hidden = gf_GetRegSetting("BQ90", Me.Name, "BETax2_Rate", True)
			.Columns("BETax3_Rate").Hidden = gf_GetRegSetting("BQ90", Me.Name, "BETax3_Rate", True)
			.Columns("PercentComplete").Hidden = gf_GetRegSetting("BQ90", Me.Name, "PercentComplete", True)
			.Columns("chgAmount").Hidden = gf_GetRegSetting("BQ90", Me.Name, "chgAmount", False)
		End With

		' Swaps "Budget" in tool captions for the first custom budget label.
		TB.Tools("kBudget").SharedProps.Caption = Replace(TB.Tools("kBudget").SharedProps.Caption, "Budget", gs_Budget_Cuslabels(0))
		TB.Tools("kConvertBudget").SharedProps.Caption = Replace(TB.Tools("kConvertBudget").SharedProps.Caption, _
																 "Budget", gs_Budget_Cuslabels(0))
		Me.TB.Tools("kConvertBudget").SharedProps.ToolTipText = "Convert to " & gs_Budget_Cuslabels(0)

		If Not objBQInstrumentGlobal Is Nothing Then
			objBQInstrumentGlobal.StartUsageTrack(Me.Name)
		End If
	End Sub
#End Region

	Private Sub gridBudgetExpense_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridBudgetExpense.BeforeRowsDeleted
		' The grid's own delete prompt is turned off; the confirmation below takes its place.
		e.DisplayPromptMsg = False
		If Me.gridBudgetExpense.Rows.Count = 1 Then
			' A single row with an empty BEID is the blank new row, so the delete is cancelled
			' with no prompt.
			If gridBudgetExpense.Rows(0).Cells("BEID").Text & "" = "" Then
				e.Cancel = True
				Exit Sub
			End If
		End If
		Dim strMessage As String = "Are you sure you want to delete the selected Record(s)?"
		Dim dlres As DialogResult
		' Button2 (No) is the default, so pressing Enter keeps the records.
		dlres = MessageBox.Show(strMessage, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
		If dlres = DialogResult.No Then e.Cancel = True
	End Sub

	''' <summary>
	''' Picks BEID or BAID by grid name, ignoring case. When the changed cell is on the last row and
	''' the row above has a key, the cell is made active again with events off. Example: rows 0 to
	''' 2, an edit on row 2, row 1 BAID "17": ActiveCell is set again.
	''' </summary>
	Private Sub fp_CellChange(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal e As Infragistics.Win.UltraWinGrid.UltraGridCell)
		On Error Resume Next
		Dim strSqlString As String
		If UCase(grid.Name) = UCase("gridBudgetExpense") Then
			strSqlString = "BEID"
		Else
			strSqlString = "BAID"
		End If
		With grid
			If e.Row Is .GetRow(Infragistics.Win.UltraWinGrid.ChildRow.Last) And Not .Rows(.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.Last).Index - 1).Cells(strSqlString).Text & "" = "" Then
				.BeginUpdate()
				' With events off, resetting ActiveCell does not raise AfterCellActivate or other
				' handlers again.
				.EventManager.AllEventsEnabled = False
				.ActiveCell = e
				.EventManager.AllEventsEnabled = True
				.EndUpdate()
			End If
		End With
	End Sub

	Private Sub gridBudgetActivity_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridBudgetActivity.BeforeSelectChange
		' While the active row has no BAID (not saved yet), selection changes are cancelled, which
		' keeps the user on that row.
		If Not gridBudgetActivity.ActiveRow Is Nothing Then
			If gridBudgetActivity.ActiveRow.Cells("BAID").Text & "" = "" Then e.Cancel = True
		End If
	End Sub

	Private Sub gridBudgetExpense_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridBudgetExpense.BeforeSelectChange
		If Not gridBudgetExpense.ActiveRow Is Nothing Then
			If gridBudgetExpense.ActiveRow.Cells("BEID").Text & "" = "" Then e.Cancel = True
		End If
	End Sub

	Private Sub cmdPrint_Click()
		Try
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			Dim frmSelectReport As New frmSelectReport
			Dim strCriteria As String
			Dim strClientID As String = ""

			frmSelectReport.fs_CallingForm = "frmEstimate"
			frmSelectReport.ShowDialog()
			' Report index 1 needs a client ID; if none is returned, printing stops.
			If frmSelectReport.gridReportList.ActiveRow.Index = 1 Then
				strClientID = gf_GetClientID() & ""
				If strClientID.Trim.Length = 0 Then
					frmSelectReport.Dispose()
					Exit Sub
				End If
			End If
			frmSelectReport.Dispose()
			frmSelectReport = Nothing
			Dim strReportPath As String
			' An empty selected report path ends the routine without printing.
			If gs_SelectedRptPath <> "" Then
				strReportPath = gs_SelectedRptPath
			Else
				Exit Sub
			End If
			Dim strParamFields(0) As String
			Dim strParamValues(0) As String


			' IndexOf > 0 means "Comparis" appears after the first character, e.g.
			' "C:\Rpt\Comparison.rpt", and that report filters on Project.BudgetID; all others use
			' Budget.BudgetID.
			If strReportPath.IndexOf("Comparis") > 0 Then
				strCriteria = "{Project.BudgetID} = '" & cmbBudgetID.Value & "'"
			Else
				strCriteria = "{Budget.BudgetID} = '" & cmbBudgetID.Value & "'"
			End If

			' The single-element parameter arrays are filled only when a client ID was obtained.
			If strClientID.Trim.Length > 0 Then
				strParamFields(0) = "ClientNameAddress"
				strParamValues(0) = "'" & strClientID & "'"
			End If


			gp_PrintReport("PV", strReportPath, strCriteria, 1, strParamFields, strParamValues, "", False, "", False)
			Cursor.Current = System.Windows.Forms.Cursors.Default

		Catch excep As System.Exception
			' Any exception goes to gp_ExceptionHandler and the cursor is reset.
			gp_ExceptionHandler(excep, False, True)
			Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try

	End Sub

	''' <summary>
	''' fbIsAddNewMode is shared by both grids, so whichever grid last had a cell activated sets it,
	''' true when that row's key is empty.
	''' </summary>
	Private Sub gridBudgetActivity_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetActivity.AfterCellActivate
		'See if the grid is in Edit Mode.
		If gridBudgetActivity.ActiveRow.Cells("BAID").Text = "" Then
			fbIsAddNewMode = True
		Else
			fbIsAddNewMode = False
		End If
	End Sub

	Private Sub gridBudgetExpense_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetExpense.AfterCellActivate
		'See if the grid is in Edit Mode.
		If gridBudgetExpense.ActiveRow.Cells("BEID").Text = "" Then
			fbIsAddNewMode = True
		Else
			fbIsAddNewMode = False
		End If
	End Sub
End Class
