' Keeps the fee-schedule expense form's layout and settings between sessions and writes grid edits
' back to the database. On close, it saves window geometry, column widths and positions, column
' visibility, filters, sorts, toolbar state and dropdown sorts under the "BQ90" settings key, then
' releases the data objects. For the main grid, BeforeCellUpdate checks the four key columns
' against lookup tables in dsEFS. AfterRowUpdate sends added or modified rows through
' OleDbDataAdapter1, and BeforeRowsDeleted and AfterRowsDeleted confirm, log and send deletions.
' The handlers share dsEFS and the flags fbInAddNewMode, fi_AddNewMode and fbSortInProgress, and
' the employee dropdowns mark their first row as the "_Add New ..." entry that the validation
' refuses.
#Region "Imports"
Imports System.Math
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.IO

Imports CrystalDecisions
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32
#End Region
Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

#Region " Declarations, Types, and API Calls "

#End Region


#Region " Form Preferences "
    ''' <summary>
    ''' Runs once the form has closed, so every value read here is the user's final layout. Settings
    ''' are saved first and the data objects are disposed only at the end, because several saves
    ''' still read the grids and dropdowns bound to dsEFS.
    ''' </summary>
    Private Sub frmFeeSchedExp_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' With Resume Next, a setting that fails to save is skipped and the remaining saves and
        ' disposals still run.
        On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()

        'save the current position of the form
        Dim ls_ModuleName As String
        Dim ls_Entry As String
        Dim ls_ModuleSub As String
        ' A minimized window is restored to Normal first so the branch below stores real on-screen
        ' bounds and state "0", not the minimized placeholder position.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        'normal state - save the current position, height and width to the registry
        If Me.WindowState <> FormWindowState.Maximized Then

            'save the top position to the registry
            ls_ModuleName = "BQ90"
            ' Each value goes to module "BQ90", subkey = form name, entry =
            ' Top/Height/Width/Left/State; the form name is copied out before the call and
            ' assigned back after it.
            ls_ModuleSub = Me.Name
            ls_Entry = "Top"
            GetRegistrySettings.gf_SaveRegSetting(ls_ModuleName, ls_ModuleSub, ls_Entry, Me.Top)
            Me.Name = ls_ModuleSub

            'save the height to the registry
            ls_ModuleName = "BQ90"
            ls_ModuleSub = Me.Name
            ls_Entry = "Height"
            GetRegistrySettings.gf_SaveRegSetting(ls_ModuleName, ls_ModuleSub, ls_Entry, Me.Height)
            Me.Name = ls_ModuleSub

            'save the width to the registry
            ls_ModuleName = "BQ90"
            ls_ModuleSub = Me.Name
            ls_Entry = "Width"
            GetRegistrySettings.gf_SaveRegSetting(ls_ModuleName, ls_ModuleSub, ls_Entry, Me.Width)
            Me.Name = ls_ModuleSub

            'save the Left to the registry
            ls_ModuleName = "BQ90"
            ls_ModuleSub = Me.Name
            ls_Entry = "Left"
            GetRegistrySettings.gf_SaveRegSetting(ls_ModuleName, ls_ModuleSub, ls_Entry, Me.Left)
            Me.Name = ls_ModuleSub

            'save the state of the form - in this case NORMAL or 0
            ls_ModuleName = "BQ90"
            ls_ModuleSub = Me.Name
            ls_Entry = "State"
            ' State "0" records a normal window, with the four bounds written just above.
            GetRegistrySettings.gf_SaveRegSetting(ls_ModuleName, ls_ModuleSub, ls_Entry, "0")
            Me.Name = ls_ModuleSub

            'maximized state -----
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            'save the state of the form - in this case MAXIMIZED or 2
            ls_ModuleName = "BQ90"
            ls_ModuleSub = Me.Name
            ls_Entry = "State"
            ' When maximized, only State "2" is written; the stored Top/Left/Height/Width keep
            ' their earlier values, so the window has normal bounds to return to.
            GetRegistrySettings.gf_SaveRegSetting(ls_ModuleName, ls_ModuleSub, ls_Entry, "2")
            Me.Name = ls_ModuleSub

        End If


        ' Column widths, column order and row height of the main grid are saved under the form's
        ' name; here the full column count is passed.
        Call GetRegistrySettings.gp_RegistrySetColWidths(Me, gridFSExp, gridFSExp.DisplayLayout.Bands.Item(0).Columns.Count)
        Call GetRegistrySettings.gp_RegistrySetColPos(Me, gridFSExp, gridFSExp.DisplayLayout.Bands.Item(0).Columns.Count)
        Call GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridFSExp)

        With gridFSExp.DisplayLayout.Bands(0)
            ' The Hidden flag of each of these six optional columns goes under the "ShowHideCols"
            ' subkey, one entry per column key, so the user's show/hide choice persists.
            gf_SaveRegSetting("BQ90", (Me.Name & "\ShowHideCols"), "ExpCost", .Columns("ExpCost").Hidden)
            gf_SaveRegSetting("BQ90", (Me.Name & "\ShowHideCols"), "FSExpMarkup", .Columns("FSExpMarkup").Hidden)
            gf_SaveRegSetting("BQ90", (Me.Name & "\ShowHideCols"), "Tax1_Rate", .Columns("Tax1_Rate").Hidden)
            gf_SaveRegSetting("BQ90", (Me.Name & "\ShowHideCols"), "Tax2_Rate", .Columns("Tax2_Rate").Hidden)
            gf_SaveRegSetting("BQ90", (Me.Name & "\ShowHideCols"), "Tax3_Rate", .Columns("Tax3_Rate").Hidden)
            gf_SaveRegSetting("BQ90", (Me.Name & "\ShowHideCols"), "Reimbursable", .Columns("Reimbursable").Hidden)
        End With
        ' The vendor checkbox is stored as its CheckState value.
        gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", (chkShowVendors.CheckState))
        ' Each call pairs a filter checkbox with the lookup grid it filters: expense, expense
        ' group, employee and employee group.
        Call gp_SaveFilterSettings(Me.Name, chkExpense, gridExpenseID)
        Call gp_SaveFilterSettings(Me.Name, chkXG, gridExpGrpID)
        Call gp_SaveFilterSettings(Me.Name, chkEmp, gridExpEmpID)
        Call gp_SaveFilterSettings(Me.Name, chkEG, gridExpEmpGrpID)

        CType(TB.Tools.Item("kAutofit"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "AFC", "1")
        ' Sort order is saved per grid under its own RECORDSORT/RECORDSOURCE entry names; the main
        ' grid passes "EmployeeID" and the lookup grids pass an empty string.
        Call SaveGridSort(gridFSExp, Me.Name, "RECORDSORTEFS", "RECORDSOURCEEFS", "EmployeeID")
        Call SaveGridSort(gridExpenseID, Me.Name, "RECORDSORTOFEXP", "RECORDSOURCEOFEXP", "")
        Call SaveGridSort(gridExpGrpID, Me.Name, "RECORDSORTOFEXPGRP", "RECORDSOURCEOFEXPGRP", "")
        Call SaveGridSort(gridExpEmpID, Me.Name, "RECORDSORTOFEXPEMP", "RECORDSOURCEOFEXPEMP", "")
        Call SaveGridSort(gridExpEmpGrpID, Me.Name, "RECORDSORTOFEXPEMPGRP", "RECORDSOURCEOFEXPEMPGRP", "")


        ' For the four lookup grids, the column count passed for widths and positions is
        ' Columns.Count - 1.
        Call gp_RegistrySetColWidths(Me, gridExpenseID, gridExpenseID.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, gridExpEmpID, gridExpEmpID.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, gridExpGrpID, gridExpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColWidths(Me, gridExpEmpGrpID, gridExpEmpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)

        Call gp_RegistrySetColPos(Me, gridExpenseID, gridExpenseID.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColPos(Me, gridExpEmpID, gridExpEmpID.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColPos(Me, gridExpGrpID, gridExpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)
        Call gp_RegistrySetColPos(Me, gridExpEmpGrpID, gridExpEmpGrpID.DisplayLayout.Bands(0).Columns.Count - 1)


        'save the current state before closing the form
        Call gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CType(TB.Tools.Item("kAutofit"), StateButtonTool).Checked)
        ' The Best Fit button's checked state is saved as "BF", next to the Autofit state saved as
        ' "AFCFilter".
        Call gf_SaveRegSetting("BQ90", Me.Name, "BF", CType(TB.Tools.Item("kBestFit"), StateButtonTool).Checked)

        Call gp_SaveComboSort2(cmbExpFS, Me.Name)


        ' Saves where the first toolbar is docked.
        Call gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        Call gp_SaveComboSort2(dropdownEC, Me.Name)
        Call gp_SaveComboSort2(dropdownEmp, Me.Name)
        Call gp_SaveComboSort2(dropdownEmpGroup, Me.Name)
        Call gp_SaveComboSort2(dropdownXG, Me.Name)

        ' The adapter, its four commands, the dataset and the command builder are disposed only
        ' after every save above has read the grids.
        OleDbDataAdapter1.Dispose()
        OleDbSelectCommand1.Dispose()
        OleDbInsertCommand1.Dispose()
        OleDbUpdateCommand1.Dispose()
        OleDbDeleteCommand1.Dispose()

        dsEFS.Dispose()
        cmdBldrFSE.Dispose()
        ' Clears the shared form instance reference so the disposed form is not handed out again.
        DefInstance = Nothing

    End Sub

#End Region

#Region "Datagrids: gridFSExp"

    ''' <summary>
    ''' Runs after the user commits a row edit and saves that row's pending changes to the database.
    ''' </summary>
    Private Sub gridFSExp_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridFSExp.AfterRowUpdate
        On Error GoTo ERROR_gridFSExp_AfterRowUpdate

        ' A row whose FSCounter cell is empty is not saved or logged.
        If e.Row.Cells("FSCounter").Text = "" Then
            Exit Sub
        End If

        If dsEFS.HasChanges(DataRowState.Modified) Or dsEFS.HasChanges(DataRowState.Added) Then
            ' In add mode, only rows in the Added state are sent to the adapter; otherwise only
            ' ModifiedCurrent rows are sent.
            If fbInAddNewMode Then
                OleDbDataAdapter1.Update(dsEFS.Tables("EFSDetails").Select(Nothing, Nothing, DataViewRowState.Added))
                ' The log line is the user ID, then fields joined by "~" with Chr(246) between
                ' them, then the action, then the composite key EmployeeID:EGID:ExpID:XGID. For
                ' example, employee "E5", expense "X2" and blank groups give "E5::X2:".
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Fee Schedule~" & Chr(246) & "~New~" & Chr(246) & "~" & e.Row.Cells("EmployeeID").Text.Trim & ":" & e.Row.Cells("EGID").Text.Trim & ":" & e.Row.Cells("ExpID").Text.Trim & ":" & e.Row.Cells("XGID").Text.Trim)

            Else
                OleDbDataAdapter1.Update(dsEFS.Tables("EFSDetails").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Fee Schedule~" & Chr(246) & "~Modify~" & Chr(246) & "~" & e.Row.Cells("EmployeeID").Text.Trim & ":" & e.Row.Cells("EGID").Text.Trim & ":" & e.Row.Cells("ExpID").Text.Trim & ":" & e.Row.Cells("XGID").Text.Trim)
            End If

            Dim ls_Temp As String
            ' The confirmation sound plays only when there were pending changes to send.
            ls_Temp = AppPath & "\bqsnd1.wav"
            Call gp_playSound(ls_Temp)

        End If
        Exit Sub

ERROR_gridFSExp_AfterRowUpdate:
        ' Error 6 is the VB Overflow error; this path warns that a Cost or markup value is out of
        ' currency range, and no further handling follows.
        If Err.Number = 6 Then
            MessageBox.Show("Record cannot be saved," & vbCrLf & "the value for currency in 'Cost' or 'M.U %' is either too large or too small." & vbCrLf & "Thank you", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            gp_ErrHandler(Err.Number, ErrorToString(), "gridFSExp_AfterRowUpdate", True, False)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Closes the form unless one of the four lookup dropdowns is open, so a close request made
    ''' while a list is dropped down is ignored.
    ''' </summary>
    Private Sub cmdClose_Click()
        Try
            If dropdownEmp.IsDroppedDown = True Or dropdownEC.IsDroppedDown = True Or dropdownXG.IsDroppedDown = True Or dropdownEmpGroup.IsDroppedDown = True Then
                Exit Sub

            Else
                Me.Close()

            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        End Try

    End Sub

    ''' <summary>
    ''' Cancels an edit to EmployeeID, EGID, ExpID or XGID unless the new value exists in the
    ''' matching lookup table in dsEFS. Other columns pass through unchecked.
    ''' </summary>
    Private Sub gridFSExp_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridFSExp.BeforeCellUpdate
        Dim bFound As Boolean

        ' When fi_AddNewMode is -1, validation is skipped entirely.
        If fi_AddNewMode = -1 Then Exit Sub
        On Error GoTo ERROR_gridFSExp_BeforeCellUpdate

        Select Case UCase(e.Cell.Column.Key)
            Case Is = "EMPLOYEEID"
                ' The "_Add New ..." text belongs to the dropdowns' first row, so the edit is
                ' cancelled instead of storing that text as a key.
                If (e.Cell.Text = "_Add New ...") Then
                    e.Cancel = True
                    Exit Sub
                Else
                    Dim EmployeeID_newValue As Object

                    EmployeeID_newValue = e.NewValue
                    Dim dvEmp As DataTable = dsEFS.Tables("Emp")
                    Dim EmployeeID_columnName As String

                    EmployeeID_columnName = "EmployeeID"

                    ' gf_ddValidate looks up the new value in the given column of the given table;
                    ' its result decides the cancel below.
                    bFound = gf_ddValidate(EmployeeID_newValue, dvEmp, EmployeeID_columnName)
                End If

            Case Is = "EGID"
                If (e.Cell.Text = "_Add New ...") Then
                    e.Cancel = True
                    Exit Sub
                Else
                    Dim EGID_newValue As Object

                    EGID_newValue = e.NewValue
                    Dim dvEG As DataTable = dsEFS.Tables("EG")
                    Dim EGID_columnName As String

                    EGID_columnName = "EGID"

                    bFound = gf_ddValidate(EGID_newValue, dvEG, EGID_columnName)
                End If


            Case Is = "EXPID"
                If (e.Cell.Text = "_Add New ...") Then
                    e.Cancel = True
                    Exit Sub
                Else
                    Dim ExpID_newValue As Object

                    ExpID_newValue = e.NewValue
                    Dim dvEC As DataTable = dsEFS.Tables("EC")
                    Dim ExpID_columnName As String

                    ExpID_columnName = "ExpID"

                    bFound = gf_ddValidate(ExpID_newValue, dvEC, ExpID_columnName)

                End If

            Case Is = "XGID"
                If (e.Cell.Text = "_Add New ...") Then
                    e.Cancel = True
                    Exit Sub
                Else
                    Dim XGID_newValue As Object

                    XGID_newValue = e.NewValue
                    ' The XGID case checks against the "XG" table.
                    Dim dvEG As DataTable = dsEFS.Tables("XG")
                    Dim XGID_columnName As String

                    XGID_columnName = "XGID"

                    bFound = gf_ddValidate(XGID_newValue, dvEG, XGID_columnName)

                End If

        End Select


        ' bFound starts False and is set only by the four cases above, so it is consulted only for
        ' those keys; every other column is never cancelled here.
        Select Case UCase(e.Cell.Column.Key)
            Case Is = "EMPLOYEEID", "EGID", "EXPID", "XGID"
                If bFound = False Then

                    e.Cancel = True
                End If
            Case Else
                'no cancel


        End Select
        Exit Sub
ERROR_gridFSExp_BeforeCellUpdate:
        ' Errors are reported and the cursor is reset; the cell edit is not cancelled on this
        ' path.
        Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEFS_gridFSExp_BeforeCellUpdate()", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends only rows in the Deleted state to the adapter, after the grid has removed them from
    ''' dsEFS.
    ''' </summary>
    Private Sub gridFSExp_AfterRowsDeleted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridFSExp.AfterRowsDeleted
        Try
            'Update the database with the deleted row(s) from the grid
            If dsEFS.HasChanges(DataRowState.Deleted) Then
                OleDbDataAdapter1.Update(dsEFS.Tables("EFSDetails").Select(Nothing, Nothing, DataViewRowState.Deleted))
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the grid's own delete prompt with a confirmation that defaults to No, and logs each
    ''' selected row before it is removed.
    ''' </summary>
    Private Sub gridFSExp_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridFSExp.BeforeRowsDeleted
        On Error GoTo ERROR_gridFSExs_BeforeRowsDeleted

        Dim ls_Temp As String

        'cancel built in dialog box
        e.DisplayPromptMsg = False

        ' While a sort is in progress, the method returns without prompting or logging, and the
        ' deletion is not cancelled.
        If fbSortInProgress = True Then
            'do this to avoid Prompt when clicking on column header to trigger a sort
            Exit Sub

        End If

        ls_Temp = "Are you sure you want to delete the selected record(s)?"

        If MessageBox.Show(ls_Temp, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        Dim i As Integer
        ' Rows are logged here, while their cells can still be read; AfterRowsDeleted runs only
        ' after they are gone.
        For i = 0 To gridFSExp.Selected.Rows.Count - 1
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Fee Schedule~" & Chr(246) & "~Delete~" & Chr(246) & "~" & gridFSExp.Selected.Rows(i).Cells("EmployeeID").Text.Trim & ":" & gridFSExp.Selected.Rows(i).Cells("EGID").Text.Trim & ":" & gridFSExp.Selected.Rows(i).Cells("ExpID").Text.Trim & ":" & gridFSExp.Selected.Rows(i).Cells("XGID").Text.Trim)
        Next

        Exit Sub

ERROR_gridFSExs_BeforeRowsDeleted:

        Call gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEFS_gridFSExp_BeforeRowsDeleted()", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub gridFSExp_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridFSExp.Error
        ' Cancelling stops the grid from showing its own error dialog.
        e.Cancel = True

    End Sub

#End Region

#Region " Drop-down Load: dropdownEmp, dropdownEmpGroup"

    ''' <summary>
    ''' Sets the default order, captions and widths of the employee dropdown and hides the two rate
    ''' columns. Saved preferences are applied afterwards, so they override these defaults.
    ''' </summary>
    Private Sub dropdownEmp_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEmp.InitializeLayout
        'Set the color scheme
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        'Set the layout of the combo dropdown
        With e.Layout.Bands(0)
            .Columns.Item("EmployeeID").Header.VisiblePosition = 0
            .Columns.Item("EmployeeID").Header.Caption = "ID"

            .Columns.Item("EmpFName").Header.VisiblePosition = 1
            .Columns.Item("EmpFName").Header.Caption = "First Name"
            .Columns.Item("EmpFName").Width = 100

            .Columns.Item("EmpMI").Header.VisiblePosition = 2
            .Columns.Item("EmpMI").Header.Caption = "MI"
            .Columns.Item("EmpMI").Width = 100

            .Columns.Item("EmpLName").Header.VisiblePosition = 3
            .Columns.Item("EmpLName").Header.Caption = "Last Name"
            .Columns.Item("EmpLName").Width = 100

            .Columns.Item("EmpTitle").Header.VisiblePosition = 4
            .Columns.Item("EmpTitle").Header.Caption = "Title"
            .Columns.Item("EmpTitle").Width = 75

            .Columns.Item("IsSub").Header.VisiblePosition = 5
            .Columns.Item("IsSub").Header.Caption = "Sub"
            .Columns.Item("IsSub").Width = 40
            .Columns.Item("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            .Columns.Item("EmpBillRate").Hidden() = True
            .Columns.Item("EmpCostRate").Hidden() = True

        End With

        Call gp_GetPreferencesDropDowns2(Me.Name, dropdownEmp, dropdownEmp.DisplayLayout.Bands.Item(0).Columns.Count, False, False)
        ' Styles row 0 as the "_Add New ..." entry that BeforeCellUpdate refuses as a value.
        Call gp_SetFirstRowStyle(dropdownEmp, 0, "_Add New ...")

    End Sub

    ''' <summary>
    ''' Works by column index: column 0 is captioned ID, column 1 is Name at width 200, and column 2
    ''' is hidden. Stored preferences are then applied, and the first row is marked "_Add New ...".
    ''' </summary>
    Private Sub dropdownEmpGroup_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEmpGroup.InitializeLayout
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns.Item(0).Header.Caption = "ID"
            .Columns.Item(1).Header.Caption = "Name"
            .Columns.Item(1).Width = 200
            .Columns.Item(2).Hidden = True

        End With
        Call gp_GetPreferencesDropDowns2(Me.Name, dropdownEmpGroup, dropdownEmpGroup.DisplayLayout.Bands.Item(0).Columns.Count, False, False)
        Call gp_SetFirstRowStyle(dropdownEmpGroup, 0, "_Add New ...")

    End Sub

#End Region

End Class
