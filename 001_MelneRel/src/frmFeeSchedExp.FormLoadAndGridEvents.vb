' Edits one expense fee schedule. The combo cmbExpFS picks the schedule, gridFSExp shows its
' entries, and cmbStatus and txtDesc edit the schedule's status and name. A grid row whose
' FSCounter cell is blank is treated as the unsaved add-new row. Handlers use it to block
' selection changes, set fbInAddNewMode, spawn another blank row once it is edited, and keep the
' OleDb adapter from inserting or updating it. Load adds that blank row, sets toolbar rights from
' gi_FeeScheduleExpSec and, when no schedule exists, offers to create one. Status and name edits
' go both to the EFS DataTable and, by direct SQL, to FeeScheduleExp.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.OleDb

Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

    'Form Variables

    'TkMbug id: 775
    'Task id:4090
    Private Sub fp_Groupings(ByRef cb As System.Windows.Forms.CheckBox, ByRef checkboxclick As Short, Optional ByVal MainFilterStatusChanged As Boolean = False)
        On Error GoTo L0

        ' Details are reloaded only when another handler has set fi_ComboChange to -1 or the
        ' caller forces it with MainFilterStatusChanged. Resetting the flag to 0 makes repeated
        ' calls cheap until the next change.
        If fi_ComboChange = -1 Or MainFilterStatusChanged = True Then
            fp_GetFSDetails()
            fi_ComboChange = 0
        End If
        Exit Sub
L0:
        ' Clears the filter-in-progress flag so a failed reload does not leave it set, then
        ' reports the error and restores the cursor.
        fbFilterSelInProgress = False
        gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeScheduleExpense_fp_Groupings", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub gridFSExp_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridFSExp.AfterSortChange
        ' Errors are swallowed, for example when SortedColumns is empty and SortedColumns(0)
        ' fails. Execution still reaches the line that clears fbSortInProgress.
        On Error Resume Next
        If gridFSExp.Rows.Count < 1 Then
            Exit Sub
        End If

        ' fbSortInProgress stays True only while the grid is being rearranged below.
        fbSortInProgress = True

        ' If sorting moved the blank placeholder row to the top, it is deleted and a fresh blank
        ' row is added through the band. This keeps exactly one unsaved row in the grid.
        If gridFSExp.GetRow(0).Cells("FSCounter").Text & "" = "" Then
            gridFSExp.GetRow(0).Delete()
            gridFSExp.DisplayLayout.Bands(0).AddNew()
        End If

        With gridFSExp

            With .ActiveRowScrollRegion
                .ScrollRowIntoView(gridFSExp.Rows(0))
            End With

            With .DisplayLayout.Bands(0)
                ' Scroll tips show the values of the first sorted column, so dragging the
                ' scrollbar shows the sort key.
                .ScrollTipField = e.Band.SortedColumns(0).Key
            End With

        End With

        fbSortInProgress = False

    End Sub
    Private Sub chkExpense_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExpense.CheckStateChanged

    End Sub

    ''' <summary>
    ''' With no rows there is nothing to activate. Otherwise the row from GetRow(1) becomes active
    ''' when none is, and the grid scrolls to it.
    ''' </summary>
    Private Sub gridFSExp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFSExp.Enter
        If gridFSExp.Rows.Count < 1 Then
            Exit Sub

        Else

            If gridFSExp.ActiveRow Is Nothing Then
                gridFSExp.ActiveRow = gridFSExp.GetRow(1)
            End If
            ' Entering the grid always lands on the EmployeeID cell of the active row, so typing
            ' starts in the first lookup column.
            gridFSExp.ActiveCell = gridFSExp.ActiveRow.Cells("EmployeeID") 'TkMbug : 784
            gridFSExp.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(sender.ActiveRow)

        End If


    End Sub

    Private Sub gridFSExp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridFSExp.KeyDown
        If fi_AddNewMode = -1 Then Exit Sub 'Task#25092011 - grid crashes if user selects roll up entry and tries to delete(fi_AddNewMode used)
        On Error Resume Next
        With gridFSExp

            ' Tab or Enter on the last visible column of the GetRow(1) row, while that row is
            ' still blank, moves the active toolbar tool to kFilters. This lets the user leave the
            ' grid instead of wrapping around inside it.
            If .ActiveRow Is .GetRow(1) And (e.KeyCode = System.Windows.Forms.Keys.Tab Or e.KeyCode = System.Windows.Forms.Keys.Return) Then
                If .ActiveCell.Column.Index = .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then
                    If .ActiveRow.Cells("FSCounter").Text & "".Trim = "" Then TB.ActiveTool = TB.Tools("kFilters")
                End If
            End If

        End With

        ' Typing a digit or letter in one of the four lookup columns opens that cell's dropdown.
        ' The KeyUp handler then searches the list with the typed key. If ActiveCell is Nothing,
        ' the resulting error is ignored by On Error Resume Next.
        If e.KeyCode >= System.Windows.Forms.Keys.D0 And e.KeyCode <= System.Windows.Forms.Keys.Z And e.KeyCode <> System.Windows.Forms.Keys.Tab And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
            'Open dropdown on typing letter in Combo
            Select Case gridFSExp.ActiveCell.Column.Key.ToUpper
                Case "EMPLOYEEID"
                    If Not gridFSExp.ActiveCell.DroppedDown Then
                        gridFSExp.ActiveCell.DroppedDown = True
                    End If
                Case "EGID"
                    If Not gridFSExp.ActiveCell.DroppedDown Then
                        gridFSExp.ActiveCell.DroppedDown = True
                    End If
                Case "EXPID"
                    If Not gridFSExp.ActiveCell.DroppedDown Then
                        gridFSExp.ActiveCell.DroppedDown = True
                    End If
                Case "XGID"
                    If Not gridFSExp.ActiveCell.DroppedDown Then
                        gridFSExp.ActiveCell.DroppedDown = True
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' New rows default Reimbursable to False. Events are switched off while the value is set, so
    ''' the assignment raises no other grid handlers. Resume Next ensures events are switched back
    ''' on even if the cell is missing.
    ''' </summary>
    Private Sub gridFSExp_AfterRowInsert(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridFSExp.AfterRowInsert

        On Error Resume Next


        With gridFSExp.EventManager
            .AllEventsEnabled = False
            e.Row.Cells("Reimbursable").Value = False
            .AllEventsEnabled = True
        End With
    End Sub
    Private Sub frmFeeSchedExp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' gs_Formload is a global marker set to "EFS" for this form.
        gs_Formload = "EFS"
        ' The blank add-new row is created before row 0 is scrolled to and activated, so the grid
        ' is never empty here.
        gridFSExp.DisplayLayout.Bands(0).AddNew()
        gridFSExp.ActiveRowScrollRegion.ScrollRowIntoView(gridFSExp.Rows(0))

        If gridFSExp.Rows.Count > 0 Then

            gridFSExp.Rows(0).Activated = True

        End If
        Call gp_SetTabs(Me.tabFS)

        ' Both toolbar toggles are restored from saved settings, defaulting to "0" (unchecked) and
        ' "1" (checked) when nothing is stored.
        CType(TB.Tools("kBestFit"), StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "BF", "0"))
        CType(TB.Tools("kAutofit"), StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "1"))

        ' An empty schedule combo means no schedule exists yet. With add rights, all editing
        ' controls are disabled and the user may run the wizard (Yes) or open the new-ID panel
        ' (No).
        If cmbExpFS.Rows.Count = 0 Then
            If fbAllowAddNew = True Then
                cmbExpFS.Enabled = False

                gridFSExp.Enabled = False
                TB.Tools("kDelete").SharedProps.Enabled = False
                TB.Tools("kDeleteEFS").SharedProps.Enabled = False
                'User does not have any expense fee schedule
                Dim strMsg As String
                strMsg = "There are no existing Expense Fee Schedule record in your BillQuick Datafile. " & vbCrLf
                strMsg = strMsg & "Expense Fee Schedule wizard will walk you through the simple steps to " & vbLf
                strMsg = strMsg & "create a new Expense Fee Schedule." & vbLf & vbLf
                strMsg = strMsg & "Would you like to run the wizard?"
                Dim ansFSEXP As Integer = MessageBox.Show(strMsg, "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If ansFSEXP = MsgBoxResult.Yes Then
                    'Run Expense Fee Schedule wizard
                    Dim EFSWiz As New BQEFSWiz90.EFSWiz
                    EFSWiz.ConnectString = gs_ConnectString
                    EFSWiz.ShowAsModal = True
                    EFSWiz.LaunchMe()
                    EFSWiz = Nothing

                    ' The wizard writes straight to the database, so the data is refreshed
                    ' afterward to pick up any schedule it created.
                    fp_RefreshData()
                ElseIf ansFSEXP = MsgBoxResult.No Then
                    'Show, UserControl - New Expense Fee Schedule screen
                    frmPanSEB.DefInstance.txtNewID.Focus()
                    cmdNewFS_Click()
                ElseIf ansFSEXP = MsgBoxResult.Cancel Then
                End If
                ' Controls are re-enabled only if the wizard or the New ID panel actually created a schedule.
                ' Otherwise the form stays disabled.
                If dsEFS.Tables("EFS").Rows.Count > 0 Then

                    ' Security element 4 gates deleting a single entry (kDelete) and element 2
                    ' gates deleting the whole schedule (kDeleteEFS). Only the value 1 enables a
                    ' button.
                    If gi_FeeScheduleExpSec(4) = 1 Then
                        TB.Tools("kDelete").SharedProps.Enabled = True
                    Else
                        TB.Tools("kDelete").SharedProps.Enabled = False
                    End If

                    If gi_FeeScheduleExpSec(2) = 1 Then
                        TB.Tools("kDeleteEFS").SharedProps.Enabled = True
                    Else
                        TB.Tools("kDeleteEFS").SharedProps.Enabled = False
                    End If
                    cmbExpFS.Enabled = True

                    gridFSExp.Enabled = True
                    cmbStatus.Enabled = True
                    ' Calling the close-up handler directly loads the details and status of the
                    ' now-selected schedule, as if the user had picked it.
                    cmbExpFS_AfterCloseUp(cmbExpFS, New System.EventArgs())
                End If

            Else
                ' Without add rights the controls disabled above stay disabled, and only this
                ' message is shown.
                Dim strMsg As String
                strMsg = "You do not have permission to add new" & vbCrLf & " Expense Fee Schedule record."
                MessageBox.Show(strMsg, "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' Schedules exist, so editing is enabled and the delete buttons follow the same
            ' security elements as above.
            cmbExpFS.Enabled = True
            gridFSExp.Enabled = True

            If gi_FeeScheduleExpSec(4) = 1 Then
                TB.Tools("kDelete").SharedProps.Enabled = True
            Else
                TB.Tools("kDelete").SharedProps.Enabled = False
            End If

            If gi_FeeScheduleExpSec(2) = 1 Then
                TB.Tools("kDeleteEFS").SharedProps.Enabled = True
            Else
                TB.Tools("kDeleteEFS").SharedProps.Enabled = False
            End If
        End If

        If gridExpenseID.Visible Then
            gridExpenseID.Visible = False

        End If
        Me.ActiveControl = cmbExpFS
        cmbExpFS.Focus()
        ' These key and bookkeeping columns are passed to gp_SetColumnChooser as the hide list.
        ' The lines after it also keep the lookup columns and Amount out of the column chooser, so
        ' the user cannot toggle them there.
        Dim strHidecolumns As String = "FSCounter,FSExpID,QBLinkID,LastUpdated"
        gp_SetColumnChooser(gridFSExp, strHidecolumns) 'Modified for TkMbug id: 418

        'Task id:3285

        gridFSExp.DisplayLayout.Bands(0).Columns("EmployeeID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFSExp.DisplayLayout.Bands(0).Columns("EGID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFSExp.DisplayLayout.Bands(0).Columns("ExpID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFSExp.DisplayLayout.Bands(0).Columns("XGID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        gridFSExp.DisplayLayout.Bands(0).Columns("AGID").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]
        'Task id:3571
        gridFSExp.DisplayLayout.Bands(0).Columns("Amount").ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[True]

        'To set the Tag used in grid events from here
        Me.Tag = "Expense Schedule"

        'TkMbug-id:TK 705
        If fbAllowAddNew = False Then
            ' Without add rights, a grid holding a single row is disabled. After the AddNew above,
            ' that row may be only the blank one.
            If gridFSExp.Rows.Count = 1 Then
                gridFSExp.Enabled = False

            End If
        End If

        ' Records when this form's data was last loaded.
        f_dtLastRefreshed = Now

        ' Usage tracking runs only when the global instrumentation object has been created.
        If Not objBQInstrumentGlobal Is Nothing Then

            objBQInstrumentGlobal.StartUsageTrack(Me.Name)

        End If

    End Sub
    Private Sub gridFSExp_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridFSExp.CellChange
        Call fp_CellChange(gridFSExp.ActiveCell)
    End Sub

    ''' <summary>
    ''' Runs on cell edits and list close-ups. When the edited cell is on the GetRow(1) row and the
    ''' row before it already has an FSCounter, a new blank row is added so one unsaved row stays
    ''' available.
    ''' </summary>
    Private Sub fp_CellChange(ByVal e As UltraGridCell)
        On Error Resume Next
        With gridFSExp

            If e.Row Is .GetRow(1) And .Rows(.GetRow(1).Index - 1).Cells("FSCounter").Text & "" <> "" Then

                .BeginUpdate()
                ' Updates are suspended and all events are off, so the AddNew does not raise
                ' AfterRowInsert or re-enter this method.
                .EventManager.AllEventsEnabled = False
                .DisplayLayout.Bands(0).AddNew()
                ' AddNew activates the new row; clearing ActiveRow and setting ActiveCell back to
                ' e returns focus to the cell being edited.
                .ActiveRow = Nothing
                .ActiveCell = e
                .EndUpdate()

                ' The cell goes back into edit mode with the caret at the end of its text before
                ' the value is rewritten.
                .PerformAction(UltraGridAction.EnterEditMode)
                .ActiveCell.SelStart = .ActiveCell.Text.Length
                .ActiveCell.Value = (.ActiveCell.Text & " ")
                ' Events are turned back on only here. Because of Resume Next, this line is
                ' reached even if an earlier step fails.
                .EventManager.AllEventsEnabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Picking an item from a cell's dropdown counts as an edit, so it can also spawn the next
    ''' blank row.
    ''' </summary>
    Private Sub gridFSExp_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridFSExp.AfterCellListCloseUp
        Call fp_CellChange(gridFSExp.ActiveCell)
    End Sub
    ''' <summary>
    ''' While the active row is the blank, unsaved row, selection changes are cancelled.
    ''' </summary>
    Private Sub gridFSExp_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridFSExp.BeforeSelectChange
        With gridFSExp
            If Not (.ActiveRow Is Nothing) Then
                If .ActiveRow.Cells("FSCounter").Text & "" = "" Then
                    e.Cancel = True
                End If
            End If
        End With
    End Sub
    Private Sub cmdHelp_Click()
        On Error GoTo L0
        ' Errors opening help are reported under the name frmEFS_cmdhelp_Click.
        Call gp_ShowHelp(42, Me)
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEFS_cmdhelp_Click()", False, True)
    End Sub

    ''' <summary>
    ''' The schedule combo needs at least three columns: a 90-wide ID, a 180-wide name, and a hidden
    ''' third column.
    ''' </summary>
    Private Sub cmbExpFS_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpFS.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Width = 90
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 180
            .Columns(2).Hidden = True
        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    Private Sub cmbExpFS_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbExpFS.AfterCloseUp
        On Error GoTo L0
        ' Appending "" turns a Nothing fs_LastID into an empty string, so Trim does not fail.
        ' Re-selecting the same schedule then returns without reloading.
        fs_LastID = fs_LastID & ""
        If fs_LastID.Trim = cmbExpFS.Value Then Exit Sub

        ' Details load before status, and fs_LastID is updated only after both succeed. If either
        ' fails, the next close-up retries the same ID.
        fp_GetFSDetails()
        fp_GetStatus()
        fs_LastID = cmbExpFS.Value
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEFS_cmbExpFS_AfterCloseUp", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbExpFS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbExpFS.KeyDown
        Call gp_ddkeyup(e, cmbExpFS, True)
    End Sub
    Private Sub gridFSExp_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFSExp.AfterCellActivate
        ' A blank FSCounter marks the active row as the unsaved add-new row.
        If gridFSExp.ActiveRow.Cells("FSCounter").Text.ToString = "" Then
            fbInAddNewMode = True
        Else
            fbInAddNewMode = False
        End If

    End Sub
    ''' <summary>
    ''' For inserts and updates, a row with a blank FSCounter is skipped. Deletes are not filtered.
    ''' RowUpdating below applies the same test before the command runs.
    ''' </summary>
    Private Sub OleDbDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles OleDbDataAdapter1.RowUpdated
        If e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update Then
            If e.Row.Item("FSCounter").ToString = "" Then
                e.Status = UpdateStatus.SkipCurrentRow
            End If
        End If
    End Sub
    ''' <summary>
    ''' Skipping here stops the INSERT or UPDATE command from running for the blank placeholder row.
    ''' </summary>
    Private Sub OleDbDataAdapter1_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles OleDbDataAdapter1.RowUpdating
        If e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update Then
            If e.Row.Item("FSCounter").ToString = "" Then
                e.Status = UpdateStatus.SkipCurrentRow
            End If
        End If
    End Sub
    Private Sub gridFSExp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridFSExp.KeyUp
        On Error Resume Next
        'Open dropdown on typing letter in Combo
        If Asc(CStr(e.KeyCode)) >= Asc("0") And Asc(CStr(e.KeyCode)) <= Asc("z") And e.KeyCode <> System.Windows.Forms.Keys.Tab And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
            ' Each lookup column passes the key to gp_ddkeyup2 with its own dropdown. The expense
            ' code and expense group columns also pass gs_ACPrefix; the employee columns pass an
            ' empty prefix.
            Select Case gridFSExp.ActiveCell.Column.Key.ToUpper
                Case "EMPLOYEEID"

                    Call gp_ddkeyup2(e.KeyCode, dropdownEmp, gridFSExp, "")

                Case "EGID"

                    Call gp_ddkeyup2(e.KeyCode, dropdownEmpGroup, gridFSExp, "")

                Case "EXPID"
                    Call gp_ddkeyup2(e.KeyCode, dropdownEC, gridFSExp, gs_ACPrefix)

                Case "XGID"

                    Call gp_ddkeyup2(e.KeyCode, dropdownXG, gridFSExp, gs_ACPrefix)

            End Select
        End If
    End Sub

#Region "ID code and name functions"
    ''' <summary>
    ''' Writes only while cmbStatus has focus, which its Enter and Leave handlers track. When
    ''' fp_GetStatus fills cmbStatus.Text from code, nothing is written back.
    ''' </summary>
    Private Sub fp_SetStatus()
        'Set status/ID
        If fiIscmbFSIDFocus = 0 Then
            Exit Sub
        End If

        On Error Resume Next

        Dim rwSelectedRowUpdate() As DataRow = Nothing
        ' Single quotes are doubled for the filter and SQL literals, so an ID of O'Neil becomes
        ' O''Neil.
        rwSelectedRowUpdate = dsEFS.Tables("EFS").Select("FSExpID='" & CStr(cmbExpFS.Value & "").Replace("'", "''") & "'")

        If (rwSelectedRowUpdate.Length > 0) Then
            rwSelectedRowUpdate(0).BeginEdit()
            rwSelectedRowUpdate(0)("Status") = cmbStatus.Text.Trim
            rwSelectedRowUpdate(0).EndEdit()
        End If

        ' HasChanges looks at any modified row in dsEFS, not only this schedule's row. The UPDATE
        ' itself targets only the selected FSExpID.
        If dsEFS.HasChanges(DataRowState.Modified) Then
            Dim strSQL As String
            strSQL = "UPDATE FeeScheduleExp SET Status = '" & cmbStatus.Text.Replace("'", "''") & "' WHERE FSExpID = '" & CStr(cmbExpFS.Value & "").Replace("'", "''") & "';"
            gf_ExecuteQueryScalar(strSQL, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Fills status and description from the cached EFS table. If no row matches the selected ID,
    ''' both fields keep their current text.
    ''' </summary>
    Private Sub fp_GetStatus()
        'Get status from table
        On Error Resume Next

        Dim rwSelectedRowUpdate() As DataRow = Nothing
        rwSelectedRowUpdate = dsEFS.Tables("EFS").Select("FSExpID='" & CStr(cmbExpFS.Value & "").Replace("'", "''") & "'")

        If rwSelectedRowUpdate.Length > 0 Then
            cmbStatus.Text = rwSelectedRowUpdate(0).Item("Status") & ""
            txtDesc.Text = rwSelectedRowUpdate(0).Item("FSName") & ""
        End If

    End Sub

    Private Sub cmbStatus_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStatus.Enter
        ' Set to -1 on Enter and 0 on Leave; this flag is what fp_SetStatus checks before saving.
        fiIscmbFSIDFocus = -1
    End Sub

    Private Sub cmbStatus_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStatus.Leave
        fiIscmbFSIDFocus = 0
    End Sub

    Private Sub cmbStatus_SelectedValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStatus.SelectedValueChanged
        Call fp_SetStatus()
    End Sub
    Private Sub txtDesc_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        ' Any keystroke marks the description as edited. Leave then saves it to the cached row and
        ' to FeeScheduleExp, but only when a matching schedule row exists.
        fbe_CheckDesc = True
    End Sub
    Private Sub txtDesc_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.Leave
        If fbe_CheckDesc = True Then
            Dim rwSelectedRowUpdate() As DataRow = Nothing
            rwSelectedRowUpdate = dsEFS.Tables("EFS").Select("FSExpID='" & CStr(cmbExpFS.Value & "").Replace("'", "''") & "'")
            If rwSelectedRowUpdate.Length > 0 Then
                rwSelectedRowUpdate(0).BeginEdit()
                rwSelectedRowUpdate(0)("FSName") = txtDesc.Text & ""
                rwSelectedRowUpdate(0).EndEdit()
                gf_ExecuteQueryScalar("UPDATE FeeScheduleExp SET FSName = '" & txtDesc.Text.Replace("'", "''") & "' WHERE FSExpID = '" & CStr(cmbExpFS.Value & "").Replace("'", "''") & "';", Nothing)
            End If
            rwSelectedRowUpdate = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Button tooltips are built from the user's custom labels for expense codes and employees
    ''' (element 0), with " Group" appended for the group buttons.
    ''' </summary>
    Private Sub fp_AssignToolTips()
        'Spoofed sub sets tool tips
        On Error GoTo L0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.ToolTipEFS.SetToolTip(cmdExpenseIDShow, gs_ExpenseCode_CusLabels(0))
        Me.ToolTipEFS.SetToolTip(cmdExpGrpIDShow, gs_ExpenseCode_CusLabels(0) & " Group")
        Me.ToolTipEFS.SetToolTip(cmdExpEmpIDShow, gs_Employee_CusLabels(0))
        Me.ToolTipEFS.SetToolTip(cmdExpEmpGrpIDShow, gs_Employee_CusLabels(0) & " Group")

        TB.Tools("kClose").SharedProps.ToolTipText = "Close Expense Fee Schedule"
        TB.Tools("kDeleteEFS").SharedProps.ToolTipText = "Delete the Entire Expense Fee Schedule"
        TB.Tools("kDelete").SharedProps.ToolTipText = "Delete the Selected Schedule Entry"
        TB.Tools("kNew").SharedProps.ToolTipText = "Add a New Expense Fee Schedule"
        TB.Tools("kPrint").SharedProps.ToolTipText = "View/Print the Expense Fee Schedule Report"
        TB.Tools("kHelp").SharedProps.ToolTipText = "Help for Expense Fee Schedule"
        TB.Tools("kFilters").SharedProps.ToolTipText = "Turn On/Off All Filters"

        Me.ToolTipEFS.SetToolTip(Label4, "Schedule Description")

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "fp_AssignToolTips", False, True)

    End Sub

#End Region

End Class
