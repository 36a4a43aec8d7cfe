' Sets up the timer form's six selection grids (project, project group, employee, employee group,
' activity, activity group) and keeps their layout, sort, filter and default choices between
' sessions. Each grid's InitializeLayout handler applies the colour scheme, captions and the
' shared fp_SetGridlayout. Its VisibleChanged handler re-syncs filter settings through frmFilter
' while fbFilterSelInProgress is raised. fp_FormLoad reads stored settings under section "BQ90"
' keyed by the form name, and frmTimer_Closed writes the same keys back, so key names in the two
' methods must stay paired.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports ExplorerLib
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

Partial Public Class frmTimer
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Applies the colour scheme, then the captions, then fp_SetGridlayout. The bold active row is
	''' set last, so it takes effect over whatever the earlier calls set. The gridAG, gridEG and
	''' gridPG handlers follow the same order.
	''' </summary>
	Private Sub gridActivity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridActivity.InitializeLayout

		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

		With e.Layout.Bands(0)
			.Columns(0).Header.Caption = "ID"
			.Columns(1).Header.Caption = "Description"
			.Columns(1).Width = 211
		End With
		
		fp_SetGridlayout(e)

		sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

	End Sub
    ''' <summary>
    ''' Because of On Error Resume Next, the reset of fbFilterSelInProgress still runs if
    ''' lp_PopulateFilterSettings raises an error, so the flag is not left True. The gridAG, gridEG
    ''' and gridPG handlers rely on the same pattern.
    ''' </summary>
    Private Sub gridActivity_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridActivity.VisibleChanged
        On Error Resume Next

        ' Only the change to visible triggers a sync. Hiding the grid leaves its text box and
        ' check box as they are.
        If sender.Visible = True Then
            fbFilterSelInProgress = True
			Call frmFilter.lp_PopulateFilterSettings(gridActivity, txtActivitySel, chkActivity)
            fbFilterSelInProgress = False
        End If


    End Sub
    ''' <summary>
    ''' The guard is needed because Rows(0) on an empty grid would raise an error.
    ''' </summary>
    Private Sub gridAG_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridAG.AfterSortChange
        'Since the grid was sorted, the visible row has gotten changed. Scroll to the top
        If gridAG.Rows.Count < 1 Then Exit Sub
        gridAG.ActiveRowScrollRegion.ScrollRowIntoView(gridAG.Rows(0))
    End Sub
	Private Sub gridAG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridAG.InitializeLayout

		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

		With e.Layout.Bands(0)
			.Columns(0).Header.Caption = "ID"
			.Columns(1).Header.Caption = "Name"
			.Columns(1).Width = 211
		End With
		
		fp_SetGridlayout(e)
		sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

	End Sub
    Private Sub gridAG_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridAG.VisibleChanged
        On Error Resume Next

        If sender.Visible = True Then
            fbFilterSelInProgress = True
			Call frmFilter.lp_PopulateFilterSettings(gridAG, txtAGSel, chkAG)
            fbFilterSelInProgress = False
        End If

    End Sub
    Private Sub gridEG_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridEG.AfterSortChange
        'Since the grid was sorted, the visible row has gotten changed. Scroll to the top
        If gridEG.Rows.Count < 1 Then Exit Sub
        gridEG.ActiveRowScrollRegion.ScrollRowIntoView(gridEG.Rows(0))
    End Sub
	Private Sub gridEG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridEG.InitializeLayout

		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

		With e.Layout.Bands(0)
			.Columns(0).Header.Caption = "ID"
			.Columns(1).Header.Caption = "Name"
		End With

		fp_SetGridlayout(e)

		sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

	End Sub
    Private Sub gridEG_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEG.VisibleChanged
        On Error Resume Next

        If sender.Visible = True Then
            fbFilterSelInProgress = True
			Call frmFilter.lp_PopulateFilterSettings(gridEG, txtEGsel, chkEG)
            fbFilterSelInProgress = False
        End If
    End Sub
    Private Sub gridPG_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridPG.AfterSortChange
        'Since the grid was sorted, the visible row has gotten changed. Scroll to the top
        If gridPG.Rows.Count < 1 Then Exit Sub
        gridPG.ActiveRowScrollRegion.ScrollRowIntoView(gridPG.Rows(0))
    End Sub
	Private Sub gridPG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridPG.InitializeLayout

		Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

		With e.Layout.Bands(0)
			.Columns(0).Header.Caption = "ID"
			.Columns(1).Header.Caption = "Name"
			.Columns(1).Width = 210
		End With

		fp_SetGridlayout(e)

		sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

	End Sub
    Private Sub gridPG_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridPG.VisibleChanged
        On Error Resume Next

        If sender.Visible = True Then
            fbFilterSelInProgress = True
			Call frmFilter.lp_PopulateFilterSettings(gridPG, txtPGSel, chkPG)
            fbFilterSelInProgress = False
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all six selection text boxes, and the Text property is read late-bound
    ''' under Option Strict Off. When the box being left is empty, it clears every row selection in
    ''' the first visible grid. The order checked is Project, PG, Employee, EG, Activity, AG. The
    ''' grid is picked by visibility, not by which text box fired, and at most one grid is cleared.
    ''' </summary>
    Private Sub lblGenericCount_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
        txtProjectSel.Leave, _
        txtPGSel.Leave, _
        txtEmployeeSel.Leave, _
        txtEGsel.Leave, _
        txtActivitySel.Leave, _
        txtAGSel.Leave
        If eventSender.text = "" Then
            Dim i As Integer
            If gridProject.Visible Then
                ' BeginUpdate and EndUpdate wrap the loop so that deselecting many rows repaints
                ' once. For a 50-row grid, i runs from 0 to 49. For an empty grid, Count - 1 is -1
                ' and the loop body never runs.
                gridProject.BeginUpdate()
                For i = 0 To gridProject.Rows.Count - 1
                    gridProject.Rows(i).Selected = False
                Next i
                gridProject.EndUpdate()
            ElseIf gridPG.Visible Then
                gridPG.BeginUpdate()
                For i = 0 To gridPG.Rows.Count - 1
                    gridPG.Rows(i).Selected = False
                Next i
                gridPG.EndUpdate()
            ElseIf gridEmployee.Visible Then
                gridEmployee.BeginUpdate()
                For i = 0 To gridEmployee.Rows.Count - 1
                    gridEmployee.Rows(i).Selected = False
                Next i
                gridEmployee.EndUpdate()
            ElseIf gridEG.Visible Then
                gridEG.BeginUpdate()
                For i = 0 To gridEG.Rows.Count - 1
                    gridEG.Rows(i).Selected = False
                Next i
                gridEG.EndUpdate()
            ElseIf gridActivity.Visible Then
                gridActivity.BeginUpdate()
                For i = 0 To gridActivity.Rows.Count - 1
                    gridActivity.Rows(i).Selected = False
                Next i
                gridActivity.EndUpdate()
            ElseIf gridAG.Visible Then
                gridAG.BeginUpdate()
                For i = 0 To gridAG.Rows.Count - 1
                    gridAG.Rows(i).Selected = False
                Next i
                gridAG.EndUpdate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restores state in a fixed order: grid and combo preferences, then sorts, then filters and
    ''' defaults, then the date limits, and the optional timer auto-start comes last. The auto-start
    ''' therefore runs with every stored setting already applied.
    ''' </summary>
    Private Sub fp_FormLoad()

		'get user prefs for non-dropdown grids
		
		Call gp_GetPreferences((Me.Name), Me.gridEmployee, Me.gridEmployee.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, grid, column count

		Call gp_GetPreferences((Me.Name), Me.gridEG, Me.gridEG.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, grid, column count

		Call gp_GetPreferences((Me.Name), Me.gridActivity, Me.gridActivity.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, grid, column count

		Call gp_GetPreferences((Me.Name), Me.gridAG, Me.gridAG.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, grid, column count
		
		Call gp_GetPreferences((Me.Name), Me.gridProject, Me.gridProject.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, grid, column count

		Call gp_GetPreferences((Me.Name), Me.gridPG, Me.gridPG.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, grid, column count

		'get user prefs for dropdown combos

		Call gp_GetPreferencesDropDowns2(Me.Name, Me.cmbEmp, Me.cmbEmp.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, combo, column count

		Call gp_GetPreferencesDropDowns2(Me.Name, Me.cmbProj, Me.cmbProj.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, combo, column count

		Call gp_GetPreferencesDropDowns2(Me.Name, Me.cmbAC, Me.cmbAC.DisplayLayout.Bands(0).Columns.Count, False, False) 'formname, combo, column count
		
		'sort grids based on reg settings
		
		Call gp_SortFromRegistry(Me.gridProject, Me.Name, "RSProj", "RSORTProj", "")

		Call gp_SortFromRegistry(Me.gridPG, Me.Name, "RSPG", "RSORTPG", "")

		Call gp_SortFromRegistry(Me.gridEmployee, Me.Name, "RSEmp", "RSORTEmp", "")

		Call gp_SortFromRegistry(Me.gridEG, Me.Name, "RSEG", "RSORTEG", "")

		Call gp_SortFromRegistry(Me.gridActivity, Me.Name, "RSAC", "RSORTAC", "")
		
		Call gp_SortFromRegistry(Me.gridAG, Me.Name, "RSAG", "RSORTAG", "")
		
		' Filter check boxes, text boxes and default combos are restored while
		' fbFilterSelInProgress is True. The flag goes back to False only after the two default
		' check boxes are set.
		fbFilterSelInProgress = True
		Call gp_GetFilterSettings(Me.Name, Me.chkActivity, gridActivity, txtActivitySel)
		Call gp_GetFilterSettings(Me.Name, Me.chkAG, gridAG, txtAGSel)
		Call gp_GetFilterSettings(Me.Name, Me.chkProj, gridProject, txtProjectSel)
		Call gp_GetFilterSettings(Me.Name, Me.chkPG, gridPG, txtPGSel)
		Call gp_GetFilterSettings(Me.Name, Me.chkEmp, gridEmployee, txtEmployeeSel)
		Call gp_GetFilterSettings(Me.Name, Me.chkEG, gridEG, txtEGsel)
		Call gp_GetPreferencesDropDowns2(Me.Name, Me.cmbDefaultAC, Me.cmbDefaultAC.DisplayLayout.Bands(0).Columns.Count, False, False)
		Call gp_GetPreferencesDropDowns2(Me.Name, Me.cmbDefaultProj, Me.cmbDefaultProj.DisplayLayout.Bands(0).Columns.Count, False, False)
		' An empty default leaves the combo text blank when nothing has been stored.
		cmbDefaultAC.Text = gf_GetRegSetting("BQ90", Me.Name, "DefaultAC", "")
		cmbDefaultProj.Text = gf_GetRegSetting("BQ90", Me.Name, "DefaultProjID", "")
		' The stored value is converted with CInt. A missing setting falls back to 0, which is the
		' Unchecked state.
		chkDefaultAC.CheckState = CInt(gf_GetRegSetting("BQ90", Me.Name, "chkDefaultAC", 0))
		chkDefaultProj.CheckState = CInt(gf_GetRegSetting("BQ90", Me.Name, "chkDefaultProj", 0))
		fbFilterSelInProgress = False
		
		' DoEvents lets pending UI messages from the restores above be processed before the date
		' limits are set.
		System.Windows.Forms.Application.DoEvents()
		
		' The allowed range is centred on the current moment. For example, with fi_TEDateLimit =
		' 30 and fi_TEDateFutureDays = 7, MinDate is 30 days before now and MaxDate is 7 days
		' after now.
		dateTimer.MinDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1 * fi_TEDateLimit, Microsoft.VisualBasic.Now)
		dateTimer.MaxDate = DateAdd(Microsoft.VisualBasic.DateInterval.Day, fi_TEDateFutureDays, Microsoft.VisualBasic.Now)

		' This key is read under the literal section "frmTimer", not Me.Name. Only the exact
		' stored string "1" starts the timer.
		If gf_GetRegSetting("BQ90", "frmTimer", "AUTOSTARTTIMER", "0") = "1" Then
			Call cmdStart_Click()
		End If

	End Sub
	''' <summary>
	''' Fills each data set as a pair: the project combo then the project-group grid, the employee
	''' combo then the employee-group grid, and the activity combo then the activity-group grid.
	''' </summary>
	Private Sub fp_PopulateDropDownCombos()

		Call fp_PopulateProjectCombo()
		Call fp_PopulateGridPG()
		Call fp_PopulateEmpCombo()
		Call fp_PopulateGridEG()
		Call fp_PopulateActivityCombo()
		Call fp_populateGridAG()

	End Sub
	''' <summary>
	''' Writes back the same keys that fp_FormLoad reads. Any error jumps to ERROR_Renamed, so every
	''' save after the failing line is skipped for this close.
	''' </summary>
	Private Sub frmTimer_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		On Error GoTo ERROR_Renamed

        'save grid widths
        Call gp_RegistrySetColWidths(Me, Me.gridProject, Me.gridProject.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, Me.gridPG, Me.gridPG.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, Me.gridEmployee, Me.gridEmployee.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, Me.gridEG, Me.gridEG.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, Me.gridActivity, Me.gridActivity.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, Me.gridAG, Me.gridAG.DisplayLayout.Bands(0).Columns.Count - 1)

        'save grid sort
        Call SaveGridSort(gridProject, Me.Name, "RSORTProj", "RSProj", "")
        Call SaveGridSort(gridPG, Me.Name, "RSORTPG", "RSPG", "")
        Call SaveGridSort(gridEmployee, Me.Name, "RSORTEmp", "RSEmp", "")
        Call SaveGridSort(gridEG, Me.Name, "RSORTEG", "RSEG", "")
        Call SaveGridSort(gridActivity, Me.Name, "RSORTAC", "RSAC", "")
        Call SaveGridSort(gridAG, Me.Name, "RSORTAG", "RSAG", "")

        'save filter settings
        Call gp_SaveFilterSettings(Me.Name, Me.chkActivity, gridActivity)
        Call gp_SaveFilterSettings(Me.Name, Me.chkAG, gridAG)
        Call gp_SaveFilterSettings(Me.Name, Me.chkProj, gridProject)
        Call gp_SaveFilterSettings(Me.Name, Me.chkPG, gridPG)
        Call gp_SaveFilterSettings(Me.Name, Me.chkEmp, gridEmployee)
        Call gp_SaveFilterSettings(Me.Name, Me.chkEG, gridEG)
        ' Stores the Checked state of the kAutofit state button on TbrFilter.
        gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CType(TbrFilter.Tools.Item("kAutofit"), StateButtonTool).Checked)
        Call gp_SaveComboSort2(Me.cmbProj, Me.Name)
        Call gp_SaveComboSort2(Me.cmbEmp, Me.Name)
        Call gp_SaveComboSort2(Me.cmbAC, Me.Name)

        ' Only the docked position of the first toolbar on TB is stored.
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        gf_SaveRegSetting("BQ90", Me.Name, "DefaultAC", Me.cmbDefaultAC.Text)
        gf_SaveRegSetting("BQ90", Me.Name, "DefaultProjID", Me.cmbDefaultProj.Text)
        gf_SaveRegSetting("BQ90", Me.Name, "chkDefaultAC", Me.chkDefaultAC.CheckState)
        gf_SaveRegSetting("BQ90", Me.Name, "chkDefaultProj", Me.chkDefaultProj.CheckState)

        ' Usage tracking is ended only when the global tracking object exists; if it is Nothing,
        ' this step is skipped.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack((Me.Name))
        End If

        Exit Sub
' Reports the error without stopping the close. It then resets the cursor to the default and pumps
' messages so the form does not stay with a busy cursor.
ERROR_Renamed:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmTimer_form_Closed", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
    End Sub
End Class
