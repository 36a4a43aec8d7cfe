Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinCalcManager
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.OleDb
Partial Public Class frmFeeSchedExp
	Inherits System.Windows.Forms.Form

	Private Sub fp_FormLoad()
		'------------------------------------------------------
		' PURPOSE: Initialize the form objects.
		'
		' INPUT:
		'	Form beig initialized
		'
		' RETURN:
		'------------------------------------------------------

		Try

			Cursor.Current = Cursors.WaitCursor

			'Establish the connection and open it if required.
			gp_cnGlobal(True)

			'Close the form when the user has no access to this module
			Try
				fp_AssignToolTips()

				' Up to the first three characters of each custom label are used. A shorter label
				' is used whole.
				cmdExpenseIDShow.Text = gs_ExpenseCode_CusLabels(0) & "s..."
				cmdExpGrpIDShow.Text = gs_ExpenseCode_CusLabels(0).Substring(0, Math.Min(3, gs_ExpenseCode_CusLabels(0).Length)) & " Groups"
				cmdExpEmpIDShow.Text = gs_Employee_CusLabels(0) & "s..."
				cmdExpEmpGrpIDShow.Text = gs_Employee_CusLabels(0).Substring(0, Math.Min(3, gs_Employee_CusLabels(0).Length)) & " Groups"
				chkShowVendors.Text = "Show " & gs_Vendor_CusLabels(0) & "s"
				' This must run before fp_populateCombos, because it sets fb_SkipEmployeeControl,
				' which decides whether the expense-code list is limited to the user's own codes.
				fp_SetEFSSecurity()
			Catch ex As CustomException
				' Only a CustomException from fp_SetEFSSecurity closes the form. That exception
				' means the user has no access to this module.
				Me.Close()
				Exit Sub
			End Try

			' A stored State of 2 matches FormWindowState.Maximized. Any other value restores the
			' saved bounds, which default to 0,0 with a size of 618 by 198.
			If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
				Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "618"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "198"))
				System.Windows.Forms.Application.DoEvents()
			Else
				Me.WindowState = FormWindowState.Maximized
			End If

			' DoEvents above can let the cursor revert, so the wait cursor is set again.
			Cursor.Current = Cursors.WaitCursor

			'Move this to declaration section to prevent
			'any NULL reference exception.
			OleDbSelectCommand1.Connection = cnGlobal
			' All four commands share cnGlobal, which gp_cnGlobal(True) opened above.
			OleDbInsertCommand1.Connection = cnGlobal
			OleDbUpdateCommand1.Connection = cnGlobal
			OleDbDeleteCommand1.Connection = cnGlobal

			'Fill the Expense, Expense Group, Employee and Employee Group drop down lists
			fp_populateCombos()

			'UPGRADE_WARNING: Couldn't resolve default property of object fbFilterSelInProgress. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			fbFilterSelInProgress = True


			'Row behavior
			gp_GetFilterSettings(Me.Name, chkExpense, gridExpenseID, txtExpenseIDSel)
			gp_GetFilterSettings(Me.Name, chkXG, gridExpGrpID, txtExpGrpID)
			gp_GetFilterSettings(Me.Name, chkEmp, gridExpEmpID, txtEmpID)
			gp_GetFilterSettings(Me.Name, chkEG, gridExpEmpGrpID, txtEmpGrpID)

			'UPGRADE_WARNING: Couldn't resolve default property of object fbFilterSelInProgress. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			fbFilterSelInProgress = False

			'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			chkShowVendors.CheckState = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chkShowVendors", "0")

			'Sets the SQL statement for the grid
			fp_GetFSDetails()
			' fp_populateDropDrowns and gp_GetPreferences look up band 0 columns by name and
			' count, so the grid must be bound before they run.
			gridFSExp.DataSource = dsEFS.Tables("EFSDetails")

			'Set up the dropdown lists
			fp_populateDropDrowns()

			'Pause execution to allow objects to refresh
			Application.DoEvents()

			'fs_LastID is used to test whether a commit
			'is necessary when the forms unloads.  If FS ID on
			'form unload is equal to the current FS ID, then
			'no commit is done as a safety-net--assuming that
			'the current FS has already been committed.
			'UPGRADE_WARNING: Couldn't resolve default property of object fs_LastID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			fs_LastID = cmbExpFS.Value

			'Display the status of the FS ID just selected
			fp_GetStatus()

			' These run after binding, so the column counts reflect the loaded schema.
			GetRegistrySettings.gp_GetPreferences(Me.Name, gridFSExp, gridFSExp.DisplayLayout.Bands(0).Columns.Count, False, False)
			GetRegistrySettings.gp_GetPreferences(Me.Name, gridExpenseID, gridExpenseID.DisplayLayout.Bands(0).Columns.Count, False, False)
			GetRegistrySettings.gp_GetPreferences(Me.Name, gridExpEmpID, gridExpEmpID.DisplayLayout.Bands(0).Columns.Count, False, False)
			GetRegistrySettings.gp_GetPreferences(Me.Name, gridExpGrpID, gridExpGrpID.DisplayLayout.Bands(0).Columns.Count, False, False)
			GetRegistrySettings.gp_GetPreferences(Me.Name, gridExpEmpGrpID, gridExpEmpGrpID.DisplayLayout.Bands(0).Columns.Count, False, False)

			'Set the text box's MaxLength property
			txtDesc.MaxLength = dsEFS.Tables("EFS").Columns("FSName").MaxLength

			System.Windows.Forms.Application.DoEvents()

			' Focus is only moved when the list is enabled.
			If cmbExpFS.Enabled = True Then
				cmbExpFS.Focus()
			End If

			gp_MakeEnterActLikeTab(gridFSExp)

			' Count - 1 is passed as the last column index. For example, 9 columns give 8.
			GetRegistrySettings.gp_RegistrySetColWidths(Me, gridExpenseID, gridExpenseID.DisplayLayout.Bands(0).Columns.Count - 1)
			GetRegistrySettings.gp_RegistrySetColWidths(Me, gridExpEmpID, gridExpEmpID.DisplayLayout.Bands(0).Columns.Count - 1)
			GetRegistrySettings.gp_RegistrySetColWidths(Me, gridExpGrpID, gridExpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)
			GetRegistrySettings.gp_RegistrySetColWidths(Me, gridExpEmpGrpID, gridExpEmpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)

			GetRegistrySettings.gp_RegistrySetColPos(Me, gridExpenseID, gridExpenseID.DisplayLayout.Bands(0).Columns.Count - 1)
			GetRegistrySettings.gp_RegistrySetColPos(Me, gridExpEmpID, gridExpEmpID.DisplayLayout.Bands(0).Columns.Count - 1)
			GetRegistrySettings.gp_RegistrySetColPos(Me, gridExpGrpID, gridExpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)
			GetRegistrySettings.gp_RegistrySetColPos(Me, gridExpEmpGrpID, gridExpEmpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)

			System.Windows.Forms.Application.DoEvents()

			cmdExpenseIDShow.Text = gs_ExpenseCode_CusLabels(0) & "s..."
			cmdExpEmpIDShow.Text = gs_Employee_CusLabels(0) & "s..."
			' If the image file is missing, FromFile throws. The outer handler then skips the
			' sorting, column visibility and fp_AutoRefreshData steps below.
			cmdExpenseIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
			cmdExpEmpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
			cmdExpGrpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
			cmdExpEmpGrpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))

			' This clears the main form's first status pane, left over from any earlier screen.
			frmMain.DefInstance.sbFrmMain.Items(0).Text = ""

			' The main grid falls back to sorting by EmployeeID when nothing is saved. The lookup
			' grids have no default sort.
			gp_SortFromRegistry(gridFSExp, Me.Name, "RECORDSOURCEEFS", "RECORDSORTEFS", "EmployeeID")

			gp_SortFromRegistry(gridExpenseID, Me.Name, "RECORDSOURCEOFEXP", "RECORDSORTOFEXP", "")
			gp_SortFromRegistry(gridExpGrpID, Me.Name, "RECORDSOURCEOFEXPGRP", "RECORDSORTOFEXPGRP", "")

			gp_SortFromRegistry(gridExpEmpID, Me.Name, "RECORDSOURCEOFEXPEMP", "RECORDSORTOFACTEMP", "")
			gp_SortFromRegistry(gridExpEmpGrpID, Me.Name, "RECORDSOURCEOFEXPEMPGRP", "RECORDSORTOFEXPEMPGRP", "")

			gp_SortComboFromRegistry2(cmbExpFS, Me.Name)
			gp_SortComboFromRegistry2(dropdownEC, Me.Name)
			gp_SortComboFromRegistry2(dropdownEmp, Me.Name)
			gp_SortComboFromRegistry2(dropdownEmpGroup, Me.Name)
			gp_SortComboFromRegistry2(dropdownXG, Me.Name)

			'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
				' Only a stored value of "1" docks the toolbar at the top. Otherwise the designer
				' position stays.
				TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
			End If

			'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			chkShowVendors.CheckState = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chkShowVendors", "0")

			' The registry strings are converted to Boolean under Option Strict Off. By default
			' cost, markup and Tax1 are shown, while Tax2, Tax3 and Reimbursable are hidden.
			With gridFSExp.DisplayLayout.Bands(0)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				.Columns("ExpCost").Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "ExpCost", False)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				.Columns("FSExpMarkup").Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "FSExpMarkup", False)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				.Columns("Tax1_Rate").Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Tax1_Rate", False)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				.Columns("Tax2_Rate").Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Tax2_Rate", True)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				.Columns("Tax3_Rate").Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Tax3_Rate", True)
				'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
				.Columns("Reimbursable").Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\ShowHideCols", "Reimbursable", True)
			End With

			'UPGRADE_WARNING: Couldn't resolve default property of object GetRegistrySettings.gf_GetRegSetting(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			CType(Me.tbrFilter.Tools("kAutoFit"), StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", False)

			' This runs last, after the layout, sort and filters have been restored.
			fp_AutoRefreshData()


		Catch ex As Exception
			' Any failure in the load lands here. The cursor is reset and the error is shown; the
			' form stays open with whatever was loaded up to that point.
			Cursor.Current = Cursors.Default
			gp_ExceptionHandler(ex, False, True)

		Finally
		End Try
	End Sub


	Private Sub fp_SetEFSSecurity()
		'*******************************************************
		'NAME:           fp_SetEFSSecurity
		'PURPOSE:        To disable/enable Toolbar components and data
		'                access based on Security Matrix.
		'
		'INPUT:          None
		'RETURN:         None
		'DATE CREATED:   9/4/98
		'*******************************************************

		'Find access to this module
		If CDbl(gi_FeeScheduleExpSec(0)) <> 1 Then

			' A value other than 1 at index 0 means no access to the module at all.
			MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

			'disable the accessibility to the recordsets
			fbAllowRead = False

			' fp_FormLoad catches this and closes the form. The message above is the only feedback
			' the user gets.
			Throw New CustomException
		End If
		'  SET READ AND UPDATE WITH OUT CONDITION
		fbAllowRead = True
		' These are starting values. The checks below overwrite update and delete, and may disable
		' kDeleteEFS and kPrint again.
		fbAllowUpdate = True
		fbAllowDelete = True
		'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		TB.Tools("kDeleteEFS").SharedProps.Enabled = True
		'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		TB.Tools("kPrint").SharedProps.Enabled = True

		'  CHECK TO SEE IF USER CAN UPDATE TO THIS MODULE
		'BEGIN SET UPDATE
		'**************************************
		If CDbl(gi_FeeScheduleExpSec(1)) = 1 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Override.AllowUpdate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
			'UPGRADE_WARNING: Couldn't resolve default property of object txtDesc.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			txtDesc.Enabled = True
			' Index 1 of the security matrix controls grid editing and the description box. A
			' value of 1 grants; anything else denies.
			fbAllowUpdate = True
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Override.AllowUpdate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
			'UPGRADE_WARNING: Couldn't resolve default property of object txtDesc.Enabled. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			txtDesc.Enabled = False
			fbAllowUpdate = False
		End If
		'END SET UPDATE
		'**************************************

		'BEGIN SET DELETE
		'**************************************
		' CHECK TO SEE IF USER CAN DELETE FROM THIS MODULE
		'UPGRADE_WARNING: Couldn't resolve default property of object gi_FeeScheduleExpSec(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If CDbl(gi_FeeScheduleExpSec(2)) = 1 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kDeleteEFS").SharedProps.Enabled = True
			fbAllowDelete = True
		Else
			fbAllowDelete = False
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kDeleteEFS").SharedProps.Enabled = False
		End If
		'END SET DELETE
		'**************************************

		'BEGIN SET INSERT
		'**************************************
		' CHECK TO SEE IF USER CAN ADD NEW TO THIS MODULE
		'UPGRADE_WARNING: Couldn't resolve default property of object gi_FeeScheduleExpSec(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If CDbl(gi_FeeScheduleExpSec(3)) = 1 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kNew").SharedProps.Enabled = True
			' Index 3 grants adding new fee schedules.
			fbAllowAddNew = True
		Else
			fbAllowAddNew = False
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kNew").SharedProps.Enabled = False
		End If

		'  	 BEGIN DELETE IN THE GRID CHECK
		'    MODIFY USER'S PERMISSION IN THE GRID CONTROLS
		' *************************************************************
		'  CHECK TO SEE IF USER CAN DELETE ROWS FROM THE GRID
		'UPGRADE_WARNING: Couldn't resolve default property of object gi_FeeScheduleExpSec(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If CDbl(gi_FeeScheduleExpSec(4)) = 1 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Override.AllowDelete. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kDelete").SharedProps.Enabled = True
			' This overwrites the value set from gi_FeeScheduleExpSec(2), so fbAllowDelete always
			' ends up following index 4. Index 2 only affects the kDeleteEFS button.
			fbAllowDelete = True
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Override.AllowDelete. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kDelete").SharedProps.Enabled = False
			fbAllowDelete = False
		End If
		'END DELETE IN THE GRID CHECK
		' *************************************************************

		' CHECK TO SEE IF USER CAN PRINT TO THIS MODULE
		'UPGRADE_WARNING: Couldn't resolve default property of object gi_FeeScheduleExpSec(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If CDbl(gi_FeeScheduleExpSec(5)) = 1 Then
			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kPrint").SharedProps.Enabled = True
			'UPGRADE_WARNING: Couldn't resolve default property of object MnuEFS.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			MnuEFS.Tools("kExport").SharedProps.Enabled = True

		Else

			'UPGRADE_WARNING: Couldn't resolve default property of object TB.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TB.Tools("kPrint").SharedProps.Enabled = False
			'UPGRADE_WARNING: Couldn't resolve default property of object MnuEFS.Tools(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			MnuEFS.Tools("kExport").SharedProps.Enabled = False

		End If
		' With fewer than 5 paid users the employee control is always skipped, whatever
		' gi_FeeScheduleExpSec(6) holds.
		If gvi_NumOfPaidUsers < 5 Then
			fb_SkipEmployeeControl = True
		Else
			' Index 6 equal to 1 exempts the user from the per-employee expense-code restriction.
			If CDbl(gi_FeeScheduleExpSec(6)) = 1 Then
				fb_SkipEmployeeControl = True
			Else
				fb_SkipEmployeeControl = False
			End If
		End If
	End Sub

	''' <summary>
	''' This binds each lookup table to a dropdown and attaches it as the ValueList of the matching
	''' grid column. The ID serves as both value and display text.
	''' </summary>
	Private Sub fp_populateDropDrowns()
		Try

			'Populate Dropdown lists
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEmp.DataSource. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEmp.DataSource = dsEFS.Tables("Emp")
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEmp.ValueMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEmp.ValueMember = "EmployeeID"
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEmp.DisplayMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEmp.DisplayMember = "EmployeeID"
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Bands().Columns(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Bands(0).Columns("EmployeeID").ValueList = dropdownEmp
			' Control is yielded after each dropdown so the grid can repaint during a long load.
			System.Windows.Forms.Application.DoEvents()

			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEmpGroup.DataSource. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEmpGroup.DataSource = dsEFS.Tables("EG")
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEmpGroup.ValueMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEmpGroup.ValueMember = "EGID"
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEmpGroup.DisplayMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEmpGroup.DisplayMember = "EGID"
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Bands().Columns(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Bands(0).Columns("EGID").ValueList = dropdownEmpGroup
			System.Windows.Forms.Application.DoEvents()


			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownXG.DataSource. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownXG.DataSource = dsEFS.Tables("XG")
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownXG.ValueMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownXG.ValueMember = "XGID"
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownXG.DisplayMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownXG.DisplayMember = "XGID"
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Bands().Columns(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Bands(0).Columns("XGID").ValueList = dropdownXG
			System.Windows.Forms.Application.DoEvents()

			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEC.DataSource. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEC.DataSource = dsEFS.Tables("EC")
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEC.ValueMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEC.ValueMember = "ExpID"
			'UPGRADE_WARNING: Couldn't resolve default property of object dropdownEC.DisplayMember. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			dropdownEC.DisplayMember = "ExpID"
			'UPGRADE_WARNING: Couldn't resolve default property of object gridFSExp.DisplayLayout.Bands().Columns(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			gridFSExp.DisplayLayout.Bands(0).Columns("ExpID").ValueList = dropdownEC

		Catch ex As Exception
			'UPGRADE_WARNING: Couldn't resolve default property of object Err().Description. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			MessageBox.Show(Err.Description)

		End Try
	End Sub

	Private Sub fp_populateCombos()
		' Any failure jumps to L0. That skips the remaining fills, including the EFS table and the
		' first-row selection in cmbExpFS.
		On Error GoTo L0

		' Assign employees to the db
		Dim strSql As String

		strSql = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, "
		strSql += "EmpCostRate FROM Employee "
		strSql += "WHERE (Employee.Status = 'Active') "

		' While chkShowVendors is unchecked, employees with a nonzero IsSub are left out. A NULL
		' IsSub counts as zero. At load this reads the checkbox before its saved state is
		' restored.
		If chkShowVendors.Checked = False Then
			strSql += "AND (IsSub IS NULL OR IsSub = 0) "
		End If
		strSql += "ORDER BY Employeeid;"
		' Given a connection string, the adapter opens and closes its own connection for each
		' Fill. This keeps these lookups apart from cnGlobal.
		objAdapterFSE = New OleDbDataAdapter(strSql, gs_ConnectString)

		objAdapterFSE.Fill(dsEFS, "Emp")

		'Populate the Empid dropdown list
		gridExpEmpID.DataSource = dsEFS.Tables("Emp")

		' Assign Employee groups from the db
		strSql = "SELECT EGID, EGName, LastUpdated FROM EmployeeGroup where isInactive<>-1 ORDER BY EGID;"
		' The same adapter is reused for each lookup by changing only its CommandText.
		objAdapterFSE.SelectCommand.CommandText = strSql

		objAdapterFSE.Fill(dsEFS, "EG")

		'Populate the EmpGroupID dropdown list
		gridExpEmpGrpID.DataSource = dsEFS.Tables("EG")

		' Assign Expense Groups from the db
		strSql = "SELECT XGID, XGName FROM ExpenseGroup WHERE isInactive<>-1 ORDER BY XGID;"
		objAdapterFSE.SelectCommand.CommandText = strSql

		objAdapterFSE.Fill(dsEFS, "XG")

		'Populate the XGID dropdown list
		gridExpGrpID.DataSource = dsEFS.Tables("XG")

		' Assign Expense codes from the db
		strSql = "SELECT ExpID, ExpDescription,ExpBillable, ExpCost, Tax1_Rate, Tax2_Rate, Tax3_Rate, ExpMarkup, Reimbursable  "
		' Expense codes are limited through EmployeeControl (ControlType 3) only when security is
		' on, the user is not SUPERVISOR (any letter case), and fp_SetEFSSecurity has not set the
		' skip flag.
		If fb_SkipEmployeeControl = False And gs_UserID.ToUpper() <> "SUPERVISOR" And gb_SecurityOn = True Then
			strSql = strSql & "FROM Expense INNER JOIN "
			strSql = strSql & "(SELECT ControlID FROM EmployeeControl WHERE EmployeeControl.ControlType = 3 "
			strSql = strSql & "AND EmployeeControl.EmployeeID = ?) ec "
			' The positional ? is filled from this parameter. It stays on the shared
			' SelectCommand, so the refill after the expense dialog uses the same employee filter.
			objAdapterFSE.SelectCommand.Parameters.AddWithValue("@EmployeeID", gs_UserID)
			strSql = strSql & "ON Expense.ExpID = ec.ControlID "

		Else
			strSql = strSql & "FROM Expense "

		End If
		strSql = strSql & "WHERE (IsInActive <> -1 or IsInActive is NULL) "
		strSql = strSql & "ORDER BY ExpID;"

		objAdapterFSE.SelectCommand.CommandText = strSql

		' Only active expense codes are loaded, and a NULL IsInActive counts as active.
		objAdapterFSE.Fill(dsEFS, "EC")

		'Populate the Expense ID dropdown list
		' UPGRADE_WARNING: Couldn't resolve default property of object gridExpenseID.DataSource. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"
		gridExpenseID.DataSource = dsEFS.Tables("EC")

		'we are checking to see if there are any expense codes.

		If dsEFS.Tables("EC").Rows.Count = 0 Then
			' An empty EC table means there are no active expense codes, or none this user may
			' see. The user is offered the expense screen to add some.
			Dim ExpenseMsg As String
			ExpenseMsg = "There are no " + gs_ExpenseCode_CusLabels(0) + " codes in your BillQuick Company file. " & vbNewLine
			ExpenseMsg += "if " + gs_ExpenseCode_CusLabels(0) + " codes exist, then make sure at least one " + gs_ExpenseCode_CusLabels(0) & vbNewLine
			ExpenseMsg += "is marked active prior to using an Expense Fee Schedule screen." & vbNewLine & vbNewLine
			ExpenseMsg += "Would you like to open the " + gs_ExpenseCode_CusLabels(0) + " code screen?"

			If MessageBox.Show(ExpenseMsg, "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
				frmExpense.DefInstance.ShowDialog()
				' This reruns the expense-code query last set on the command, including its
				' employee parameter, into the same EC table.
				objAdapterFSE.Fill(dsEFS, "EC")
				gridExpenseID.DataSource = dsEFS.Tables("EC")
			End If
		End If

		' Dispose (we are done with the setup adapter)
		objAdapterFSE.Dispose()
		' Slot 0 of the fs_ arrays holds the query for the schedule list. The empty Where and
		' Order By parts mean every schedule is loaded, in no set order.
		fs_Select(0) = "SELECT FeeScheduleExp.FSExpID,FeeScheduleExp.FSName, FeeScheduleExp.Status"
		fs_From(0) = " FROM FeeScheduleExp"
		fs_Where(0) = ""
		fs_Orderby(0) = ""

		strSql = fs_Select(0) & fs_From(0) & fs_Where(0) & fs_Orderby(0)

		objAdapterFSE = New OleDbDataAdapter(strSql, cnGlobal)

		' The builder derives insert, update and delete commands from this SELECT. It needs the
		' key FSExpID to be part of the selected columns.
		cmdBldrFSE = New OleDbCommandBuilder(objAdapterFSE)

		' Generated dataset
		objAdapterFSE.FillSchema(dsEFS, SchemaType.Source, "EFS")
		' FillSchema above has already loaded the key and column lengths. FSName's MaxLength is
		' what sets txtDesc.MaxLength in fp_FormLoad.
		objAdapterFSE.Fill(dsEFS, "EFS")

		cmbExpFS.DataSource = dsEFS.Tables("EFS")


		If cmbExpFS.Rows.Count > 0 Then
			' When there are no schedules nothing is selected, so fs_LastID starts out empty at
			' load.
			cmbExpFS.SelectedRow = cmbExpFS.Rows(0)
			' Cell 0 is FSExpID, the first column of the schedule SELECT.
			cmbExpFS.Text = cmbExpFS.Rows(0).Cells(0).Text
		End If

		Exit Sub

L0:
		' This name identifies the routine in the error report.
		Const C_Sub As String = "frmEFS_fp_PopulateCombos()"
		'UPGRADE_WARNING: Couldn't resolve default property of object Err().Number. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		gp_ErrHandler(Err.Number, ErrorToString(Err.Number), C_Sub, False, True)
		' The cursor is reset here because the normal Exit Sub path is skipped after an error.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub


End Class
