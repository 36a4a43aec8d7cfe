' Sets up the budget form when it loads and handles events from its activity and expense grids and
' their data adapters. On load it relabels toolbar and menu captions from custom label arrays and
' restores dropdown, grid and column preferences. It locks editing of an approved budget when
' posted budgets may not be updated, then either starts a new record when the Budg table is empty
' or builds the summary. The grid handlers share one rule: a row whose key cell (BAID for
' activities, BEID for expenses) is blank counts as unsaved. That rule drives fbIsAddNewMode,
' blocks selection changes, cancels deletion of a lone blank row and makes the adapters skip such
' rows on insert or update.
Imports System.Data.OleDb
Partial Public Class frmBudg
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

	''' <summary>
	''' Runs when the form loads, before it is first shown; the lock and empty-table checks below
	''' read chkApprove and dsBudget as they stand at that moment.
	''' </summary>
	Private Sub frmBudg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strFieldOrder As String

        ' Only the literal word is replaced, so with a label of "Quote" a caption "Convert
        ' Estimate" becomes "Convert Quote"; the tooltips are rebuilt outright instead of edited.
        TB.Tools("kEstimate").SharedProps.Caption = Replace(TB.Tools("kEstimate").SharedProps.Caption, "Estimate", mdlGDecl.gs_Estimate_Cuslabels(0))
        TB.Tools("kEstimate").SharedProps.ToolTipText = "Open " & mdlGDecl.gs_Estimate_Cuslabels(0)
        TB.Tools("kConvertEstimate").SharedProps.Caption = Replace(TB.Tools("kConvertEstimate").SharedProps.Caption, "Estimate", mdlGDecl.gs_Estimate_Cuslabels(0))
        TB.Tools("kConvertEstimate").SharedProps.ToolTipText = "Convert to " & mdlGDecl.gs_Estimate_Cuslabels(0)
        MnuBud.Tools("Del Budget").SharedProps.Caption = Replace(MnuBud.Tools("Del Budget").SharedProps.Caption, "Budget", mdlGDecl.gs_Budget_Cuslabels(0))
        TB.Tools("kDeleteBudget").SharedProps.Caption = Replace(TB.Tools("kDeleteBudget").SharedProps.Caption, "Budget", mdlGDecl.gs_Budget_Cuslabels(0))

        'Get dropdown values for comboboxes
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.cmbBudgetID, Me.cmbBudgetID.DisplayLayout.Bands(0).Columns.Count, False, False)
        ' Every dropdown is passed with the form name and the column count of its first band, plus
        ' the same two False flags, so a dropdown added to the form needs its own call here.
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.cmbEmpID, Me.cmbEmpID.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.cmbFS, Me.cmbFS.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.cmbEFS, Me.cmbEFS.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.dropdownActivity, Me.dropdownActivity.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.dropdownAG, Me.dropdownAG.DisplayLayout.Bands(0).Columns.Count, False, False)
		Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.dropdownEmpGroup, Me.dropdownEmpGroup.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.dropdownEmpID, Me.dropdownEmpID.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.dropdownExpense, Me.dropdownExpense.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call mdlLorrivo.gp_GetPreferencesDropDowns2(Me.Name, Me.dropdownExpenseGroup, Me.dropdownExpenseGroup.DisplayLayout.Bands(0).Columns.Count, False, False)

        ' The two editable grids go through gp_GetPreferences instead of the dropdown variant,
        ' with the same argument pattern.
        Call GetRegistrySettings.gp_GetPreferences(Me.Name, Me.gridBudgetActivity, Me.gridBudgetActivity.DisplayLayout.Bands(0).Columns.Count, False, False)
        Call GetRegistrySettings.gp_GetPreferences(Me.Name, Me.gridBudgetExpense, Me.gridBudgetExpense.DisplayLayout.Bands(0).Columns.Count, False, False)

        ' Activating the first row, when one exists, gives each grid an ActiveRow for the
        ' select-change and cell-activate handlers to inspect.
        If Me.gridBudgetActivity.Rows.Count > 0 Then Me.gridBudgetActivity.Rows(0).Activated = True
        If Me.gridBudgetExpense.Rows.Count > 0 Then Me.gridBudgetExpense.Rows(0).Activated = True

        ' Locking applies only when posted budgets may not be edited: an approved budget gets
        ' read-only grids, a disabled Save and frozen approve and misc controls, while an
        ' unapproved one is reopened with Save following gbAllowUpdate instead of being forced on.
        ' When gbAllowUpdPostedBudg is True neither branch runs and the existing settings stand.
        If mdlGDecl.gbAllowUpdPostedBudg = False Then
            If Me.chkApprove.CheckState = CheckState.Checked Then
                Me.gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                Me.gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                Me.TB.Tools("kSave").SharedProps.Enabled = False
                Me.chkApprove.Enabled = False
                Me.mskMisc.Enabled = False

            Else
                Me.gridBudgetActivity.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                Me.gridBudgetExpense.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                Me.TB.Tools("kSave").SharedProps.Enabled = mdlGDecl.gbAllowUpdate
                Me.chkApprove.Enabled = True
                Me.mskMisc.Enabled = True

            End If
        End If


		' Toolbar toggles are read from stored settings under this form's name; best fit defaults
		' to off ("0") and auto fit to on ("1") when nothing is stored.
		CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BF", "0"))
		CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "1"))

		' A missing Budg table and an empty one are treated alike; OrElse keeps Rows from being
		' read when the table is Nothing.
		If dsBudget.Tables("Budg") Is Nothing OrElse dsBudget.Tables("Budg").Rows.Count < 1 Then
            ' DoEvents processes pending window messages before the grids are disabled and the
            ' modal tip appears.
            System.Windows.Forms.Application.DoEvents()
            Me.gridBudgetActivity.Enabled = False
            Me.gridBudgetExpense.Enabled = False

            Dim msgString As String
			msgString = "Prior to adding new " & mdlGDecl.gs_Budget_Cuslabels(0) & " for a Project, it is " & vbLf
			msgString = msgString & "recommended that you review the Help file and " & vbLf
			msgString = msgString & "understand the purpose of each field." & vbLf & vbLf
			MessageBox.Show(msgString, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Load runs before the form is first displayed, so it is shown and raised here so the
            ' user sees it before a new record is started.
            Me.Show()
            Me.BringToFront()

			' Without add permission the form stays open with both grids disabled; with it, a new
			' record is started and blnAddedNew records that this happened.
			If mdlGDecl.gbAllowAddNew Then
				frmPanSEB.DefInstance.txtNewID.Focus()
				Call cmdNew_Click()
				blnAddedNew = True
			End If
		Else
			' With existing rows the grids are enabled again and lp_Summary is run.
			gridBudgetActivity.Enabled = True
			gridBudgetExpense.Enabled = True
			lp_Summary()
		End If

        Me.chkShowPercentDone.Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chkShowPercentDone", "0"))

        ' String.Replace is case-sensitive, so only the exact word "Vendor" in the checkbox text
        ' is swapped for the custom label.
        Me.chkShowVendors.Text = Me.chkShowVendors.Text.Replace("Vendor", mdlGDecl.gs_Vendor_CusLabels(0))

        Me.Tag = mdlGDecl.gs_Budget_Cuslabels(0)

        ' BEMarkup, the tax rates, PercentComplete and chgAmount are left out of this chooser
        ' list; their visibility comes from stored settings just below.
        strFieldOrder = "Employee,Expense,EmployeeID, EGID, ExpID, XGID, BEDescription, BEUnits, BEAmt, BudgetID, BEID, LastUpdated, QBLinkID"
        Call mdlLorrivo.gp_SetColumnChooser(Me.gridBudgetExpense, strFieldOrder)
        With Me.gridBudgetExpense.DisplayLayout.Bands(0)
            ' Each stored value is a True/False string; when nothing is stored, markup, the first
            ' tax rate and chgAmount are shown and the second and third tax rates and
            ' PercentComplete are hidden.
            .Columns("BEMarkup").Hidden = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BEMarkup", CStr(False)))
            .Columns("BETax1_Rate").Hidden = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BETax1_Rate", CStr(False)))
            .Columns("BETax2_Rate").Hidden = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BETax2_Rate", CStr(True)))
            .Columns("BETax3_Rate").Hidden = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BETax3_Rate", CStr(True)))
            .Columns("PercentComplete").Hidden = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "PercentComplete", CStr(True)))
            .Columns("chgAmount").Hidden = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chgAmount", CStr(False)))
        End With


        ' Usage tracking runs only when the global instrument object exists.
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)

    End Sub

	''' <summary>
	''' The grid's own prompt is turned off and replaced by the message box below. A lone row with
	''' no BEID is unsaved, so deleting it is cancelled without asking; any other delete needs an
	''' explicit Yes, with No as the default button.
	''' </summary>
	Private Sub gridBudgetExpense_BeforeRowsDeleted(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridBudgetExpense.BeforeRowsDeleted
		eventArgs.DisplayPromptMsg = False
		If gridBudgetExpense.Rows.Count = 1 Then
			If gridBudgetExpense.Rows(0).Cells("BEID").Text & "" = "" Then
				eventArgs.Cancel = True
				Exit Sub
			End If
		End If

		Dim msgString As String
		Dim msgResult As DialogResult
		msgString = "Are you sure you want to delete the selected Record(s)?"
		msgResult = MessageBox.Show(msgString, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
		Select Case msgResult
			Case DialogResult.No
				eventArgs.Cancel = True
		End Select
	End Sub

	''' <summary>
	''' Re-assigns e as the active cell when e belongs to the first row and the row before it has a
	''' key value. The key column is BEID for the grid named gridBudgetExpense, matched ignoring
	''' case, and BAID for any other grid. BeginUpdate and disabled events keep the reassignment
	''' from repainting or raising grid events, and both are restored afterwards. On Error Resume
	''' Next keeps runtime errors from reaching the caller.
	''' </summary>
	Private Sub fp_CellChange(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal e As Infragistics.Win.UltraWinGrid.UltraGridCell)
		Dim strCheckID As String

		On Error Resume Next

        If grid.Name.ToUpper = "GRIDBUDGETEXPENSE" Then
            strCheckID = "BEID"
        Else
            strCheckID = "BAID"
        End If

        With grid
            If (e.Row Is .GetRow(Infragistics.Win.UltraWinGrid.ChildRow.First)) And .Rows(.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.First).Index - 1).Cells(strCheckID).Text & "" <> "" Then
                .BeginUpdate()
                .EventManager.AllEventsEnabled = False

                .ActiveCell = e

                .EventManager.AllEventsEnabled = True
                .EndUpdate()
            End If
        End With
    End Sub

	''' <summary>
	''' Blocks selection changes while the active activity row has no BAID, keeping the user on the
	''' unsaved row; the Try swallows any error from reading the cell and lets the change proceed.
	''' </summary>
	Private Sub gridBudgetActivity_BeforeSelectChange(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridBudgetActivity.BeforeSelectChange
        Try
            If Not gridBudgetActivity.ActiveRow Is Nothing Then
                If gridBudgetActivity.ActiveRow.Cells("BAID").Text & "" = "" Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
	End Sub

	''' <summary>
	''' Same rule for expenses keyed on BEID, with no error trapping.
	''' </summary>
	Private Sub gridBudgetExpense_BeforeSelectChange(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridBudgetExpense.BeforeSelectChange
		If Not gridBudgetExpense.ActiveRow Is Nothing Then
			If gridBudgetExpense.ActiveRow.Cells("BEID").Text & "" = "" Then
				eventArgs.Cancel = True
				Exit Sub
			End If
		End If
	End Sub

    ''' <summary>
    ''' Lets the user pick a report in a modal dialog, then reads gs_SelectedRptPath after it
    ''' closes; an empty path ends the routine, otherwise the report is passed to gp_PrintReport
    ''' filtered to the budget in cmbBudgetID.
    ''' </summary>
    Private Sub cmdPrint_Click()
        Dim strSelect As String
        Dim aFormula(0) As String
        Dim aFormValue(0) As String

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim formSelRpt As New frmSelectReport
            formSelRpt.fs_CallingForm = "FRMBUDG"
            formSelRpt.ShowDialog()
            formSelRpt = Nothing
            System.Windows.Forms.Application.DoEvents()

            If gs_SelectedRptPath = "" Then Exit Sub
            ' Paths containing "Comparis" filter on Project.BudgetID and others on
            ' Budget.BudgetID; a match at the very start of the path returns 0 and takes the
            ' Budget branch. Single quotes are doubled, so an ID AB'1 becomes 'AB''1' inside the
            ' selection formula.
            If gs_SelectedRptPath.IndexOf("Comparis") > 0 Then
                strSelect = "{Project.BudgetID} = '" & Replace(Me.cmbBudgetID.Value & "", "'", "''") & "'"
            Else
                strSelect = "{Budget.BudgetID} = '" & Replace(Me.cmbBudgetID.Value & "", "'", "''") & "'"
            End If
            gp_PrintReport("PV", gs_SelectedRptPath, strSelect, 0, aFormula, aFormValue, "", False, "", False)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' Errors go to gp_ExceptionHandler, and the cursor is reset to default afterwards.
            Call gp_ExceptionHandler(ex, False, True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub

        End Try
    End Sub

	''' <summary>
	''' fbIsAddNewMode tracks whether the row holding the newly active cell lacks a BAID; errors
	''' such as a missing active row are ignored and leave the flag as it was.
	''' </summary>
	Private Sub gridBudgetActivity_AfterCellActivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridBudgetActivity.AfterCellActivate
        Try
            If Me.gridBudgetActivity.ActiveRow.Cells("BAID").Text = "" Then
                fbIsAddNewMode = True
            Else
                fbIsAddNewMode = False
            End If
        Catch ex As Exception

        End Try
    End Sub

	''' <summary>
	''' Expense counterpart keyed on BEID.
	''' </summary>
	Private Sub gridBudgetExpense_AfterCellActivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridBudgetExpense.AfterCellActivate
        If Me.gridBudgetExpense.ActiveRow.Cells("BEID").Text = "" Then
            fbIsAddNewMode = True
        Else
            fbIsAddNewMode = False
        End If
    End Sub

	''' <summary>
	''' After each insert or update statement, a row whose BAID is still empty gets SkipCurrentRow,
	''' so the adapter moves on to the next row without finishing this one; deletes are left alone.
	''' </summary>
	Private Sub dAdapterActivity_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles dAdapterActivity.RowUpdated

		If (e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update) Then
			If e.Row("BAID").ToString = "" Then
				e.Status = UpdateStatus.SkipCurrentRow
			End If
		End If

	End Sub


	''' <summary>
	''' Same rule for the expense adapter, keyed on BEID.
	''' </summary>
	Private Sub OleDbDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles OleDbDataAdapter1.RowUpdated
		If (e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update) Then
			If e.Row("BEID").ToString = "" Then
				e.Status = UpdateStatus.SkipCurrentRow
			End If
		End If
	End Sub

	''' <summary>
	''' Routes typed keys in the lookup columns to gp_ddkeyup2 with the dropdown for that column;
	''' Tab and Delete are excluded, and the column key is upper-cased so its case does not matter.
	''' The activity ID and activity group columns pass gs_ACPrefix, the other four an empty string.
	''' On Error Resume Next keeps errors, such as having no active cell, from surfacing.
	''' </summary>
	Private Sub gridBudgetActivity_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles gridBudgetActivity.KeyUp
		On Error Resume Next

		Dim KeyCode As Short = eventArgs.KeyCode

        If Asc(KeyCode) >= 48 And Asc(KeyCode) <= 122 And KeyCode <> System.Windows.Forms.Keys.Tab And KeyCode <> System.Windows.Forms.Keys.Delete Then
            Select Case gridBudgetActivity.ActiveCell.Column.Key.ToUpper
                Case "ACTIVITY"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.ActivityDropDown, Me.gridBudgetActivity, "")
                Case "EMPLOYEE"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.EmployeeDropDown, Me.gridBudgetActivity, "")
                Case "EMPLOYEEID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownEmpID, Me.gridBudgetActivity, "")
                Case "EGID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownEmpGroup, Me.gridBudgetActivity, "")
                Case "ACTIVITYID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownActivity, Me.gridBudgetActivity, gs_ACPrefix)
                Case "AGID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownAG, Me.gridBudgetActivity, gs_ACPrefix)
            End Select
        End If

    End Sub

	''' <summary>
	''' Checks entries before they are committed. For hours, rate and percent complete the text must
	''' convert with CDbl, or the exception path cancels the edit silently, so "abc" is rejected. A
	''' value above 999999999999.9999, such as 1000000000000, shows a message and is cancelled;
	''' anything else is allowed. Any exception in the lookup-column branch also cancels the update.
	''' </summary>
	Private Sub gridBudgetActivity_BeforeCellUpdate(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridBudgetActivity.BeforeCellUpdate
		Dim dblCellValue As Double

        Try
            Select Case eventArgs.Cell.Column.Key.ToUpper
                Case "AGID", "ACTIVITYID", "EMPLOYEEID", "EGID", "EMPLOYEE", "ACTIVITY"
                    If eventArgs.Cell.Column.ValueList.SelectedItemIndex >= 1 Then
                    End If

                Case "BAHOURS", "BARATE", "PERCENTCOMPLETE"
                    dblCellValue = CDbl(eventArgs.Cell.Text)

                    If dblCellValue > 999999999999.9999# Then
                        dblCellValue = 0.0#
                        MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        eventArgs.Cancel = True
                    Else
                        dblCellValue = 0.0#
                    End If

            End Select
        Catch ex As Exception
            eventArgs.Cancel = True
            Exit Sub
        End Try
    End Sub

	''' <summary>
	''' Expense counterpart of the activity key handler; only the expense ID column passes
	''' gs_ECPrefix, while the expense group column passes an empty string.
	''' </summary>
	Private Sub gridBudgetExpense_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles gridBudgetExpense.KeyUp
		On Error Resume Next

		Dim KeyCode As Short = eventArgs.KeyCode

		If Asc(KeyCode) >= 48 And Asc(KeyCode) <= 122 And KeyCode <> System.Windows.Forms.Keys.Tab And KeyCode <> System.Windows.Forms.Keys.Delete Then
			Select Case Me.gridBudgetExpense.ActiveCell.Column.Key.ToUpper
				Case "EXPENSE"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.ExpenseDropDown, Me.gridBudgetExpense, "")
                Case "EMPLOYEE"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.EmployeeDropDown, Me.gridBudgetExpense, "")
                Case "EMPLOYEEID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownEmpID, Me.gridBudgetExpense, "")
                Case "EGID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownEmpGroup, Me.gridBudgetExpense, "")
                Case "EXPID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownExpense, Me.gridBudgetExpense, gs_ECPrefix)
                Case "XGID"
                    Call mdlGProc.gp_ddkeyup2(KeyCode, Me.dropdownExpenseGroup, Me.gridBudgetExpense, "")
            End Select
        End If

    End Sub

End Class
