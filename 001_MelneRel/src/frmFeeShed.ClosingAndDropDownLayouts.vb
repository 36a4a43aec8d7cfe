' Saves the form's layout and user choices when it closes, then disposes its data objects, and
' sets up the look of the combo, drop-down and filter grids as each is bound. The closing handler
' passes window size and position, filter check states, grid column widths, row height, column
' positions, sort orders and toolbar toggles to gf_SaveRegSetting and related helpers, keyed by
' "BQ90" and the form name. Each layout handler sets captions, widths and visible columns first,
' then applies the shared color scheme and, for the drop-downs, saved preferences and a styled
' first row. The filter handlers keep the four filter check boxes and their grids in step and
' finish by calling fp_SetFilters.
#Region "Imports"
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
#End Region
Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Runs on every close attempt, and all saving happens inside one Try, so an exception in any
    ''' step skips the remaining saves while the Finally block still disposes the data objects.
    ''' </summary>
    Private Sub frmFeeShed_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' If the description box still has focus, its Leave handler has not run yet, so it is
            ' called by hand to process the pending edit; the delete flag is set only after that
            ' call.
            If Me.ActiveControl.Name = "txtDesc" Then
                Call txtDesc_Leave(txtDesc, System.EventArgs.Empty)
                fb_DeleteinProgress = True
            End If
            Call gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", (chkShowVendors.CheckState))
            ' Position and size are saved only in the Normal state. When Maximized, only State "2"
            ' is written, so the last Normal bounds stay stored; when Minimized, nothing here is
            ' written.
            If Me.WindowState = FormWindowState.Normal Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If
            ' Each filter check box is saved together with the grid it controls, in the same
            ' pairing the toggle handler below uses.
            Call gp_SaveFilterSettings(Me.Name, chkActivity, GridActFilter)
            Call gp_SaveFilterSettings(Me.Name, chkAG, GridActGrpFilter)
            Call gp_SaveFilterSettings(Me.Name, chkEmp, GridEmpFilter)
            Call gp_SaveFilterSettings(Me.Name, chkEG, GridEmpGrpFilter)
            ' The last column index is passed rather than the count; a grid with 10 columns passes
            ' 9.
            Call gp_RegistrySetColWidths(Me, gridFS, (gridFS.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetRowHeight(Me, gridFS)
            Call gp_RegistrySetColPos(Me, gridFS, (gridFS.DisplayLayout.Bands(0).Columns.Count - 1))

            ' Only the main grid passes "EmployeeID" as the last argument; the four filter grids
            ' pass an empty string.
            SaveGridSort(gridFS, Me.Name, "RECORDSORT", "RECORDSOURCE", "EmployeeID")
            SaveGridSort(GridActFilter, Me.Name, "RECORDSORTOFACT", "RECORDSOURCEOFACT", "")
            SaveGridSort(GridActGrpFilter, Me.Name, "RECORDSORTOFACTGRP", "RECORDSOURCEOFACTGRP", "")
            SaveGridSort(GridEmpFilter, Me.Name, "RECORDSORTOFACTEMP", "RECORDSOURCEOFACTEMP", "")
            SaveGridSort(GridEmpGrpFilter, Me.Name, "RECORDSORTOFACTEMPGRP", "RECORDSOURCEOFACTEMPGRP", "")

            Call gp_RegistrySetColWidths(Me, GridActFilter, (GridActFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColWidths(Me, GridEmpFilter, (GridEmpFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColWidths(Me, GridActGrpFilter, (GridActGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColWidths(Me, GridEmpGrpFilter, (GridEmpGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColPos(Me, GridActFilter, (GridActFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColPos(Me, GridEmpFilter, (GridEmpFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColPos(Me, GridActGrpFilter, (GridActGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            Call gp_RegistrySetColPos(Me, GridEmpGrpFilter, (GridEmpGrpFilter.DisplayLayout.Bands(0).Columns.Count - 1))
            ' Each toolbar tool is cast to StateButtonTool, so a tool of another kind under that
            ' key would throw and skip the saves that follow.
            Call gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutofit"), StateButtonTool).Checked)
            Call gf_SaveRegSetting("BQ90", Me.Name, "BF", CType(TB.Tools("kBestFit"), StateButtonTool).Checked)
            Call gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CType(TB.Tools("kAutofit"), StateButtonTool).Checked)
            ' Records the close time in the shared g_dtFeeSchedule.
            g_dtFeeSchedule = Now()
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        Finally
            ' Disposal and clearing the shared DefInstance reference run whether or not the saves
            ' above succeeded.
            Call f_daCombos.Dispose()
            Call f_daFeeSchedule.Dispose()
            Call f_daFeeSheDetails.Dispose()
            Call f_dsFeeSchedule.Dispose()
            DefInstance = Nothing
        End Try
    End Sub
#End Region
#Region "Menu Button Events"

#End Region

    ''' <summary>
    ''' Has no Handles clause, so it runs only when called directly. It copies the kFilters tool's
    ''' checked state to all four filter check boxes: checked sets fi_FiltersOff to 1, unchecked
    ''' sets it to 0. It then reapplies the filters.
    ''' </summary>
    Private Sub chkFilterStatus_MouseUp()

        ' Returns at once while a filter run is in progress, so changing the check boxes during
        ' that run does not start a second pass.
        If fbFilterInProgress Then Exit Sub

        ' Any error jumps to L0, which reports it under this handler's name and restores the
        ' default cursor.
        On Error GoTo L0

        If CType(TB.Tools("kFilters"), StateButtonTool).Checked Then
            chkActivity.CheckState = CheckState.Checked
            chkAG.CheckState = CheckState.Checked
            chkEmp.CheckState = CheckState.Checked
            chkEG.CheckState = CheckState.Checked
            fi_FiltersOff = 1
        Else
            chkActivity.CheckState = CheckState.Unchecked
            chkAG.CheckState = CheckState.Unchecked
            chkEmp.CheckState = CheckState.Unchecked
            chkEG.CheckState = CheckState.Unchecked
            fi_FiltersOff = 0
        End If
        Call fp_SetFilters()
        Exit Sub

L0:
        gp_ErrHandler(Err.Number, Err.Description, "frmFeeSched_chkFilterStatus_MouseUp", False, True)
        Cursor.Current = Cursors.Default
    End Sub

#Region "ControlEvents"
    Private Sub cmbFS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFS.KeyDown
        ' Errors are ignored, so a failed key handler or an empty grid does not stop the remaining
        ' lines.
        On Error Resume Next
        gp_ddkeyup(e, Me.cmbFS, True)
        ' After the combo handles the key, the main grid jumps back to its first row, scrolling it
        ' into view and making it active.
        If gridFS.Rows.Count > 0 Then
            gridFS.ActiveRowScrollRegion.ScrollRowIntoView(gridFS.Rows(0))
            gridFS.Rows(0).Activated = True
        End If
    End Sub
    ''' <summary>
    ''' Columns are addressed by position, so the combo's source needs at least five columns: 0 and
    ''' 1 are shown as ID and Name, and 2 to 4 are hidden.
    ''' </summary>
    Private Sub cmbFS_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFS.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 90
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 220
            .Columns(2).Hidden = True
            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub 'cmbFS_InitializeLayout
    Private Sub gridFS_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridFS.Error
        ' Cancels the event, which keeps the grid from acting on its own error.
        e.Cancel = True
    End Sub
    Private Sub dropdownEmp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEmp.InitializeLayout
        Dim i As Integer

        With e.Layout.Bands(0)
            .Columns.Item("EmployeeID").Header.Caption = "ID"
            .Columns.Item("EmployeeID").Width = 130
            .Columns.Item("EmployeeID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns.Item("EmpLName").Header.Caption = "Last Name"
            .Columns.Item("EmpLName").Width = 110
            .Columns.Item("EmpLName").Header.Appearance.TextHAlign = HAlign.Left
            .Columns.Item("EmpFName").Header.Caption = "First Name"
            .Columns.Item("EmpFName").Width = 110
            .Columns.Item("EmpFName").Header.Appearance.TextHAlign = HAlign.Left
            .Columns.Item("EmpMI").Header.Caption = "MI"
            .Columns.Item("EmpMI").Width = 20
            .Columns.Item("EmpMI").Header.Appearance.TextHAlign = HAlign.Left
            .Columns.Item("EmpTitle").Header.Caption = "Title"
            .Columns.Item("EmpTitle").Width = 120
            ' Visible position 5 puts Sub after the other five listed columns.
            .Columns.Item("IsSub").Header.VisiblePosition = 5
            .Columns.Item("IsSub").Header.Caption = "Sub"
            .Columns.Item("IsSub").Width = 40
            .Columns.Item("IsSub").Style = ColumnStyle.CheckBox
            ' Any column not in the six named keys is hidden, so columns later added to the source
            ' stay out of view unless added to this list.
            For i = 0 To .Columns.Count - 1
                If (.Columns(i).Key = "EmployeeID" Or .Columns(i).Key = "EmpLName" Or .Columns(i).Key = "EmpFName" _
                    Or .Columns(i).Key = "EmpMI" Or .Columns(i).Key = "EmpTitle" Or .Columns(i).Key = "IsSub") = False Then
                    .Columns(i).Hidden = True
                End If
            Next i
        End With
        gp_SetColorScheme(sender, False, True, True, True, 10, 0)
        ' Called after the default captions and widths are set, passing the full column count.
        gp_GetPreferencesDropDowns2(Me.Name, dropdownEmp, dropdownEmp.DisplayLayout.Bands(0).Columns.Count, False, False)
        ' Row 0 is styled with the "_Add New ..." text.
        gp_SetFirstRowStyle(dropdownEmp, 0, "_Add New ...")
    End Sub
    Private Sub dropdownEmpGroup_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEmpGroup.InitializeLayout
        ' Unlike the other drop-downs, the color scheme is applied here before the columns are
        ' set.
        gp_SetColorScheme(sender, False, True, True, True, 10, 0)
        Dim myex As Exception
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(0).Width = 100
            .Columns(0).Header.Appearance.TextHAlign = HAlign.Left
            .Columns(1).Header.Caption = "Group Name"
            .Columns(1).Width = 200
            .Columns(1).Header.Appearance.TextHAlign = HAlign.Left
            ' The source may lack a LastUpdated column; the lookup error is caught and ignored so
            ' the layout still finishes.
            Try
                .Columns("LastUpdated").Hidden = True
            Catch myex
            End Try
            gp_GetPreferencesDropDowns2(Me.Name, dropdownEmpGroup, dropdownEmpGroup.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_SetFirstRowStyle(dropdownEmpGroup, 0, "_Add New ...")
        End With
    End Sub
    Private Sub dropdownAC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownAC.InitializeLayout
        ' sender is typed Object, so this setting is made through late binding.
        sender.DisplayLayout.Override.HeaderClickAction = 2
        Dim i As Integer
        With e.Layout.Bands(0)
            .Columns("ActivityID").Header.Caption = "ID"
            .Columns("ActivityID").Width = 75
            .Columns("ActivityID").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("ActivityDescription").Header.Caption = "Description"
            .Columns("ActivityDescription").Width = 200
            .Columns("ActivityDescription").Header.Appearance.TextHAlign = HAlign.Left
            .Columns("ActivityBillable").Header.Caption = "Billable"
            .Columns("ActivityBillable").Style = ColumnStyle.CheckBox
            ' Only ActivityID, ActivityDescription and ActivityBillable stay visible.
            For i = 0 To .Columns.Count - 1
                If (.Columns(i).Key = "ActivityID" Or .Columns(i).Key = "ActivityDescription" _
                    Or .Columns(i).Key = "ActivityBillable") = False Then
                    .Columns(i).Hidden = True
                End If
            Next i
        End With
        gp_SetColorScheme(sender, False, True, True, True, 10, 0)
        gp_GetPreferencesDropDowns2(Me.Name, dropdownAC, dropdownAC.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_SetFirstRowStyle(dropdownAC, 0, "_Add New ...")
    End Sub 'dropdownAC_InitializeLayout
    Private Sub dropdownAG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownAG.InitializeLayout
        ' Columns are set by position; only the first two are given captions and widths, and none
        ' are hidden.
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(0).Width = 100
            .Columns(0).Header.Appearance.TextHAlign = HAlign.Left
            .Columns(1).Header.Caption = "Activity Group Name"
            .Columns(1).Width = 200
            .Columns(1).Header.Appearance.TextHAlign = HAlign.Left
        End With
        gp_SetColorScheme(sender, False, True, True, True, 10, 0)
        gp_GetPreferencesDropDowns2(Me.Name, dropdownAG, dropdownAG.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_SetFirstRowStyle(dropdownAG, 0, "_Add New ...")
    End Sub 'dropdownAG_InitializeLayout
    Private Sub GridActFilter_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles GridActFilter.InitializeLayout
        Dim i As Integer
        With e.Layout.Bands(0)
            .Columns("ActivityID").Header.Caption = "ID"
            .Columns("ActivityID").Width = 75
            .Columns("ActivityDescription").Header.Caption = "Description"
            .Columns("ActivityDescription").Width = 202
            .Columns("ActivityBillable").Header.Caption = "Billable"
            .Columns("ActivityBillable").Width = 50
            .Columns("ActivityBillable").Style = ColumnStyle.CheckBox
            ' Same three visible columns as the activity drop-down, but the Billable column also
            ' gets a fixed width of 50.
            For i = 0 To .Columns.Count - 1
                If (.Columns(i).Key = "ActivityID" Or .Columns(i).Key = "ActivityDescription" _
                    Or .Columns(i).Key = "ActivityBillable") = False Then
                    .Columns(i).Hidden = True
                End If
            Next i
        End With
        ' The active row is drawn in bold, marking the current selection in the filter list.
        GridActFilter.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True

        ' gp_SetGridlayout receives the event arguments after the column settings above are made.
        Call gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub GridActGrpFilter_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles GridActGrpFilter.InitializeLayout
        ' Only the two named columns are captioned and sized here; other columns keep their
        ' visibility.
        With e.Layout.Bands(0)
            .Columns("AGID").Header.Caption = "ID"
            .Columns("AGID").Width = 55
            .Columns("AGDesc").Header.Caption = "Activity Group Name"
            .Columns("AGDesc").Width = 165
        End With
        GridActGrpFilter.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = DefaultableBoolean.True

        Call gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
#End Region
    ''' <summary>
    ''' Has no Handles clause. The report picker is shown modally, and gs_SelectedRptPath set to an
    ''' empty string is treated as a cancel.
    ''' </summary>
    Private Sub cmdPrint_Click()
        Dim anArray() As String
        Dim anArray_values() As String
        Dim aReportPath As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim rpt1 As New frmSelectReport()
            rpt1.fs_CallingForm = "FRMFEESCHED"
            rpt1.ShowDialog()
            rpt1 = Nothing

            If gs_SelectedRptPath <> "" Then
                aReportPath = gs_SelectedRptPath
            Else
                Exit Sub
            End If
            ' One-element arrays are passed to the print call with an empty report parameter
            ' string.
            ReDim anArray(0)
            ReDim anArray_values(0)
            Call gp_PrintReport("PV", aReportPath, "", 0, anArray, anArray_values, "", False, "", False)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when the employee filter grid becomes hidden outside of form load.
    ''' fbFilterSelInProgress is True while the grid's selections are read into the count label and
    ''' check box, then the filters are reapplied.
    ''' </summary>
    Private Sub GridEmpFilter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEmpFilter.VisibleChanged

        Try
            If Me.GridEmpFilter.Visible = True Or fi_FormLoad = True Then Exit Sub
            Cursor.Current = Cursors.WaitCursor
            fbFilterSelInProgress = True
            Call frmFilter.lp_PopulateFilterSettings(GridEmpFilter, Me.lblEmpCount, Me.chkEmp)
            fbFilterSelInProgress = False
            Call fp_SetFilters()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
End Class
