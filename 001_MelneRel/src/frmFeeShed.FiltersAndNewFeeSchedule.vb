' Handles keyboard input in the fee schedule detail grid, rebuilds that grid and its lookup
' dropdowns from the filter selections, and creates a new fee schedule, optionally copying another
' schedule's detail rows. fp_SetFilters turns the checked activity, activity group, employee and
' employee group selections into quoted IN lists and ANDs them under the schedule chosen in cmbFS.
' It then refills FeeScheduleDetail through f_daFeeSheDetails and refills the four dropdown tables
' through the f_daCombos adapter. fp_NewFS saves a header row from frmPanSEB.DefInstance's text
' boxes and copies detail rows through a Clone table. Both routines share f_dsFeeSchedule and
' f_daCombos: fp_NewFS needs f_daCombos to exist, and fp_SetFilters creates it.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

    Private Sub gridFS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridFS.KeyDown
        ' -1 is the numeric value of True in Visual Basic, so arrow navigation is off in the same
        ' add-new state that gridFS_KeyPress checks for.
        If gi_AddNewMode = -1 Then Exit Sub

        If e.KeyCode = 13 Then Exit Sub

        With gridFS
            If (.ActiveRow Is .GetRow(ChildRow.First)) And ((e.KeyCode = 9) Or (e.KeyCode = 13)) Then
                If .ActiveCell IsNot Nothing AndAlso .ActiveCell.Column.Index = .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then
                End If
            End If
        End With

        Try
            ' Arrow keys are taken over only while a cell is being edited. Outside edit mode the
            ' grid's default navigation applies.
            If (gridFS.CurrentState And Infragistics.Win.UltraWinGrid.UltraGridState.InEdit) <> Infragistics.Win.UltraWinGrid.UltraGridState.InEdit Then Exit Sub
            ' When a cell's dropdown list is open, the arrows are left alone so they can move
            ' through the list.
            If Not gridFS.ActiveCell.DroppedDown Then
                ' Key code 37 (Keys.Left). Setting Handled stops the editor from moving its caret.
                ' The grid then leaves edit mode, moves to the previous cell and re-enters edit
                ' mode, so the user keeps typing in the new cell.
                If e.KeyCode = 37 Then
                    e.Handled = True
                    gridFS.PerformAction(UltraGridAction.ExitEditMode, False, False)
                    gridFS.PerformAction(UltraGridAction.PrevCellByTab, False, False)
                    gridFS.PerformAction(UltraGridAction.EnterEditMode, False, False)
                End If
                ' Key code 39 (Keys.Right) uses the same exit, move and re-enter sequence, this
                ' time to the next cell in tab order.
                If e.KeyCode = 39 Then
                    e.Handled = True
                    gridFS.PerformAction(UltraGridAction.ExitEditMode, False, False)
                    gridFS.PerformAction(UltraGridAction.NextCellByTab, False, False)
                    gridFS.PerformAction(UltraGridAction.EnterEditMode, False, False)
                End If
                ' Key code 38 (Keys.Up) uses the same sequence, moving to the cell in the row
                ' above.
                If e.KeyCode = 38 Then
                    e.Handled = True
                    gridFS.PerformAction(UltraGridAction.ExitEditMode, False, False)
                    gridFS.PerformAction(UltraGridAction.AboveCell, False, False)
                    gridFS.PerformAction(UltraGridAction.EnterEditMode, False, False)
                End If
                ' Key code 40 (Keys.Down) uses the same sequence, moving to the cell in the row
                ' below.
                If e.KeyCode = 40 Then
                    e.Handled = True
                    gridFS.PerformAction(UltraGridAction.ExitEditMode, False, False)
                    gridFS.PerformAction(UltraGridAction.BelowCell, False, False)
                    gridFS.PerformAction(UltraGridAction.EnterEditMode, False, False)
                End If
            End If

        Catch ex As Exception
            ' The two Boolean arguments are passed unchanged to the shared handler. Their meaning
            ' is defined there.
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    Private Sub gridFS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridFS.KeyPress
        Try
            ' None of these early exits has disabled any grid event yet. They run inside the Try,
            ' so the Finally block still runs on each of them.
            If (gridFS.ActiveRow Is Nothing) Then Exit Sub
            If Me.gridFS.ActiveRow.IsAddRow Then Exit Sub
            ' Typing checks are skipped on the add row and while add-new mode is on.
            If gi_AddNewMode = True Then
                Exit Sub
            End If

            ' Only printable characters reach the column checks. Enter, Tab and every other
            ' character below code 32 return here.
            If (e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab)) Then Exit Sub
            If Asc(e.KeyChar) < 32 Then Exit Sub
            If (gridFS.ActiveCell Is Nothing) OrElse (gridFS.ActiveCell.Column Is Nothing) Then Exit Sub
            ' ClickCellButton and AfterExitEditMode are switched off while this handler may change
            ' a cell's value or show a message box. The Finally block switches both back on,
            ' however the handler ends.
            gridFS.EventManager.SetEnabled(GridEventIds.ClickCellButton, False)
            gridFS.EventManager.SetEnabled(GridEventIds.AfterExitEditMode, False)

            Select Case gridFS.ActiveCell.Column.Key
                Case "FSDirectMulti", "FSBRMarkup", "FSOTMulti", _
                     "FSBillRate", "FSCostRate", "FSMinHours"
                    ' Character code 45 is the minus sign. Rejecting it here means a negative
                    ' number cannot be typed into these rate, multiplier and hours columns.
                    If Asc(e.KeyChar) = 45 Then e.Handled = True
            End Select

            ' The two multiplier columns are blocked on rows that carry an employee group.
            ' Example: a row with EGID "G1" gets a keystroke in FSBRMarkup. The key is rejected,
            ' the cell is blanked and the warning is shown.
            If gridFS.ActiveCell.Column.Key = "FSDirectMulti" Or gridFS.ActiveCell.Column.Key = "FSBRMarkup" Then
                If Len(gridFS.ActiveRow.Cells("EGID").Text.Trim) > 0 Then
                    e.Handled = True
                    gridFS.ActiveRow.Cells(gridFS.ActiveCell.Column.Key).Value = ""
                    MsgBox("Rate multipliers only applicable to an individual employee, not employee groups.", MsgBoxStyle.Exclamation, "Warning")
                    ' Focus goes back to the grid after the message box, but only if the grid is
                    ' enabled.
                    If gridFS.Enabled Then gridFS.Focus()
                End If
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Cursor.Current = Cursors.Default
        Finally
            gridFS.EventManager.SetEnabled(GridEventIds.ClickCellButton, True)
            gridFS.EventManager.SetEnabled(GridEventIds.AfterExitEditMode, True)
        End Try
    End Sub

    Private Sub fp_SetFilters()

        ' Unlike the other routines here, this one uses unstructured error handling. Any runtime
        ' error jumps to PROC_ERR.
        On Error GoTo PROC_ERR

        Dim ls_SQLString As String = ""
        Dim ls_ActivityFilter As String = ""
        Dim ls_EmpFilter As String = ""
        Dim ls_ActivityGroupFilter As String = ""
        Dim ls_EmpGroupFilter As String = ""

        Dim lrowNewRow As DataRow
        Dim li_Counter As Integer
        Dim lcmdBQCommand As OleDb.OleDbCommand

        lcmdBQCommand = New OleDb.OleDbCommand

        gp_cnGlobal(True)

        fbFilterInProgress = True

        With lcmdBQCommand
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            ' The timeout comes from the registry, with "90" as the default. Option Strict Off
            ' lets the string convert to the Integer timeout.
            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
        End With
        With Me.gridFS
            If .Rows.Count > 0 Then
                fbSortInProgress = True
                ' When the first grid row has no FSCounter text, its pending edit is cancelled
                ' before the detail table is cleared and refilled below. fbSortInProgress is True
                ' only around this cancel.
                If .GetRow(ChildRow.First).Cells("FSCounter").Text & "" = "" Then
                    .GetRow(ChildRow.First).CancelUpdate()
                End If
                fbSortInProgress = False
            End If
        End With

        ' Each of the four filter blocks follows the same pattern, and each runs only when its
        ' checkbox is checked and rows are selected. It appends " AND " if a clause already
        ' exists, opens an IN list, and adds each trimmed value in quotes with single quotes
        ' doubled. It then replaces the trailing comma with "))" and checks the kFilters toolbar
        ' button. Example: selected activities A1 and O'B produce " (ActivityID IN
        ' ('A1','O''B'))".
        Select Case chkActivity.CheckState
            Case System.Windows.Forms.CheckState.Checked
                With Me.GridActFilter.Selected
                    If .Rows.Count >= 1 Then
                        If ls_SQLString <> "" Then ls_SQLString = ls_SQLString & " AND "
                        ls_SQLString = ls_SQLString & " (ActivityID IN ("
                        For li_Counter = 0 To .Rows.Count - 1
                            ls_SQLString = ls_SQLString & "'" & Replace(Trim(.Rows(li_Counter).Cells("ActivityID").Value), "'", "''") & "',"
                        Next
                        ls_SQLString = ls_SQLString.Substring(0, ls_SQLString.Length - 1) & "))"
                        ' The activity block runs first, so ls_SQLString holds only the activity
                        ' clause here. That makes it usable on its own for the activity dropdown
                        ' query.
                        ls_ActivityFilter = ls_SQLString
                        CType(Me.TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                End With
        End Select
        Select Case chkAG.CheckState
            Case System.Windows.Forms.CheckState.Checked
                With Me.GridActGrpFilter.Selected
                    If .Rows.Count >= 1 Then
                        If ls_SQLString <> "" Then ls_SQLString = ls_SQLString & " AND "
                        ls_SQLString = ls_SQLString & " (AGID  IN("
                        ' The group, employee and employee-group blocks each build a second,
                        ' stand-alone copy of their clause. The dropdown queries below reuse those
                        ' copies without the other filters.
                        ls_ActivityGroupFilter = " (AGID  IN("
                        For li_Counter = 0 To .Rows.Count - 1
                            ls_SQLString = ls_SQLString & "'" & Replace(Trim(.Rows(li_Counter).Cells("AGID").Value), "'", "''") & "',"
                            ls_ActivityGroupFilter = ls_ActivityGroupFilter & "'" & Replace(Trim(.Rows(li_Counter).Cells("AGID").Value), "'", "''") & "',"
                        Next
                        ls_SQLString = ls_SQLString.Substring(0, ls_SQLString.Length - 1) & "))"
                        ls_ActivityGroupFilter = ls_ActivityGroupFilter.Substring(0, ls_ActivityGroupFilter.Length - 1) & "))"
                        CType(Me.TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                End With
        End Select
        Select Case chkEmp.CheckState
            Case System.Windows.Forms.CheckState.Checked
                With Me.GridEmpFilter.Selected
                    If .Rows.Count >= 1 Then
                        If ls_SQLString <> "" Then ls_SQLString = ls_SQLString & " AND "
                        ls_SQLString = ls_SQLString & " (EmployeeID IN ("
                        ls_EmpFilter = " (EmployeeID IN ("
                        For li_Counter = 0 To .Rows.Count - 1
                            ls_SQLString = ls_SQLString & "'" & Replace(Trim(.Rows(li_Counter).Cells("EmployeeID").Value), "'", "''") & "',"
                            ls_EmpFilter = ls_EmpFilter & "'" & Replace(Trim(.Rows(li_Counter).Cells("EmployeeID").Value), "'", "''") & "',"
                        Next
                        ls_SQLString = ls_SQLString.Substring(0, ls_SQLString.Length - 1) & "))"
                        ls_EmpFilter = ls_EmpFilter.Substring(0, ls_EmpFilter.Length - 1) & "))"
                        CType(Me.TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                End With
        End Select
        Select Case chkEG.CheckState
            Case System.Windows.Forms.CheckState.Checked
                With Me.GridEmpGrpFilter.Selected
                    If .Rows.Count >= 1 Then
                        If ls_SQLString <> "" Then ls_SQLString = ls_SQLString & " AND "
                        ls_SQLString = ls_SQLString & " (EGID IN ("
                        ls_EmpGroupFilter = ls_EmpGroupFilter & " (EGID IN ("
                        For li_Counter = 0 To .Rows.Count - 1
                            ls_SQLString = ls_SQLString & "'" & Replace(Trim(.Rows(li_Counter).Cells("EGID").Value), "'", "''") & "',"
                            ls_EmpGroupFilter = ls_EmpGroupFilter & "'" & Replace(Trim(.Rows(li_Counter).Cells("EGID").Value), "'", "''") & "',"
                        Next
                        ls_SQLString = ls_SQLString.Substring(0, ls_SQLString.Length - 1) & "))"
                        ls_EmpGroupFilter = ls_EmpGroupFilter.Substring(0, ls_EmpGroupFilter.Length - 1) & "))"
                        CType(Me.TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                    End If
                End With
        End Select

        ' Example: with cmbFS "FS1" and only the activity filter above, the result is " WHERE
        ' ((FSID = 'FS1') AND  (ActivityID IN ('A1','O''B')))". With no filters it is " WHERE
        ' (FSID = 'FS1')".
        If Trim(ls_SQLString) <> "" Then
            fs_Where(1) = " WHERE ((FSID = '" & Replace(Trim(cmbFS.Value), "'", "''") & "') AND " & ls_SQLString & ")"
        Else
            fs_Where(1) = " WHERE (FSID = '" & Replace(Trim(cmbFS.Value), "'", "''") & "')"
        End If

        ' The detail query is built from element 1 of the four form-level clause arrays. Only the
        ' WHERE part is rebuilt here.
        ls_SQLString = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1)

        lcmdBQCommand.CommandText = ls_SQLString
        f_daFeeSheDetails.SelectCommand = lcmdBQCommand

        ' Fill adds rows to an existing table, so the detail table is cleared first to avoid
        ' keeping rows from the previous filter.
        f_dsFeeSchedule.Tables("FeeScheduleDetail").Clear()
        f_daFeeSheDetails.Fill(f_dsFeeSchedule, "FeeScheduleDetail")

        'Do the Master
        ' The Activity Master Dropdown

        ls_SQLString = "SELECT ActivityID, ActivityDescription, ActivityBillable, AC_MinHours, AC_CostRate, AC_BillRate "

        ' Unless employee control is skipped, the user is SUPERVISOR, or security is off, the
        ' activity list is limited by an inner join to ControlIDs that EmployeeControl lists for
        ' this user with ControlType 2.
        If fb_SkipEmployeeControl = False And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn = True Then
            ls_SQLString = ls_SQLString & "FROM Activity INNER JOIN "
            ls_SQLString = ls_SQLString & "(SELECT ControlID FROM EmployeeControl WHERE EmployeeControl.ControlType = 2 "
            ls_SQLString = ls_SQLString & "AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') ec "
            ls_SQLString = ls_SQLString & "ON Activity.ActivityID = ec.ControlID "
        Else
            ls_SQLString = ls_SQLString & "FROM Activity "
        End If
        ' Only active activities are listed. When the activity filter is on, only the selected
        ' activities are listed.
        If chkActivity.Checked And Not ls_ActivityFilter = "" Then
            ls_SQLString = ls_SQLString & " Where IsInActive = 0 And " & ls_ActivityFilter
        Else
            ls_SQLString = ls_SQLString & " Where IsInActive = 0"
        End If

        ' A new f_daCombos adapter is created on each call. The later dropdown queries, and
        ' fp_NewFS, reuse it by swapping its CommandText.
        f_daCombos = New OleDb.OleDbDataAdapter(ls_SQLString, cnGlobal)

        ' A table is cleared only if an earlier Fill created it. Without the clear, rows and the
        ' "_Add New ..." entry would pile up on each call.
        If f_dsFeeSchedule.Tables("cmbAct") Is Nothing Then
        Else
            f_dsFeeSchedule.Tables("cmbAct").Clear()
        End If
        f_daCombos.SelectCommand.CommandText = ls_SQLString
        f_daCombos.Fill(f_dsFeeSchedule, "cmbAct")
        ' An "_Add New ..." row is inserted at position 0 so it appears first in the dropdown.
        lrowNewRow = f_dsFeeSchedule.Tables("cmbAct").NewRow
        lrowNewRow("ActivityID") = "_Add New ..."
        f_dsFeeSchedule.Tables("cmbAct").Rows.InsertAt(lrowNewRow, 0)

        ' DataSource is cleared before being reassigned. The refilled table is the same object
        ' each time, so this binds the dropdown afresh.
        dropdownAC.DataSource = Nothing
        dropdownAC.DataSource = f_dsFeeSchedule.Tables("cmbAct")

        ' The Employee Master dropdown
        ls_SQLString = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, (EmpCostRate * OverheadFactor) AS EmpCostRate ,OverheadFactor , IsSub FROM Employee "
        ' Only employees with Status 'Active' are listed, narrowed to the selected employees when
        ' that filter is on.
        If chkEmp.Checked And Not ls_EmpFilter = "" Then
            ls_SQLString = ls_SQLString & " Where " & ls_EmpFilter & " AND (Employee.Status = 'Active') "
        Else
            ls_SQLString = ls_SQLString & " Where (Employee.Status = 'Active') "
        End If
        ' When vendors are shown, IsSub is not restricted. Otherwise only rows with IsSub 0 or
        ' NULL are kept.
        If chkShowVendors.Checked Then
            ls_SQLString = ls_SQLString & " AND (Status='Active' OR Status IS NULL ) "
        Else
            ls_SQLString = ls_SQLString & " AND (isSub = 0 OR isSub IS NULL ) "
        End If

        ls_SQLString = ls_SQLString & "ORDER BY EmployeeID"

        If f_dsFeeSchedule.Tables("cmbEmp") Is Nothing Then
        Else
            f_dsFeeSchedule.Tables("cmbEmp").Clear()
        End If
        f_daCombos.SelectCommand.CommandText = ls_SQLString
        f_daCombos.Fill(f_dsFeeSchedule, "cmbEmp")
        lrowNewRow = f_dsFeeSchedule.Tables("cmbEmp").NewRow
        lrowNewRow("EmployeeID") = "_Add New ..."
        f_dsFeeSchedule.Tables("cmbEmp").Rows.InsertAt(lrowNewRow, 0)

        dropdownEmp.DataSource = Nothing
        dropdownEmp.DataSource = f_dsFeeSchedule.Tables("cmbEmp")

        ' The employee filter grid is rebound to this same query. So while an employee filter is
        ' active, that grid lists only the selected employees.
        GridEmpFilter.DataSource = gf_GetDataTable(ls_SQLString, cnGlobal)

        ' The Employee Group Master dropdown
        ls_SQLString = "SELECT EGID, EGName FROM EmployeeGroup "
        ' Without an employee group filter, the query has no WHERE or ORDER BY and returns every
        ' group.
        If ls_EmpGroupFilter.Length > 0 Then
            ls_SQLString = ls_SQLString & " Where " & ls_EmpGroupFilter & " ORDER BY EGID;"
        End If

        If f_dsFeeSchedule.Tables("cmbEmpGroup") Is Nothing Then
        Else
            f_dsFeeSchedule.Tables("cmbEmpGroup").Clear()
        End If
        f_daCombos.SelectCommand.CommandText = ls_SQLString
        f_daCombos.Fill(f_dsFeeSchedule, "cmbEmpGroup")
        lrowNewRow = f_dsFeeSchedule.Tables("cmbEmpGroup").NewRow
        lrowNewRow("EGID") = "_Add New ..."
        f_dsFeeSchedule.Tables("cmbEmpGroup").Rows.InsertAt(lrowNewRow, 0)

        dropdownEmpGroup.DataSource = Nothing
        ' The group dropdown both shows and returns EGID.
        dropdownEmpGroup.DisplayMember = "EGID"
        dropdownEmpGroup.ValueMember = "EGID"
        dropdownEmpGroup.DataSource = f_dsFeeSchedule.Tables("cmbEmpGroup")

        ' The Items in a FeeSchedule dropdown
        ls_SQLString = "SELECT AGID, AGDesc FROM ActivityGroup"

        ' Activity groups follow the same rule: they are filtered and ordered only when an
        ' activity group filter exists.
        If ls_ActivityGroupFilter.Length > 0 Then
            ls_SQLString = ls_SQLString & " Where " & ls_ActivityGroupFilter & " ORDER BY AGID;"
        End If

        If f_dsFeeSchedule.Tables("cmbActGroup") Is Nothing Then
        Else
            f_dsFeeSchedule.Tables("cmbActGroup").Clear()
        End If
        f_daCombos.SelectCommand.CommandText = ls_SQLString
        f_daCombos.Fill(f_dsFeeSchedule, "cmbActGroup")
        lrowNewRow = f_dsFeeSchedule.Tables("cmbActGroup").NewRow
        lrowNewRow("AGID") = "_Add New ..."
        f_dsFeeSchedule.Tables("cmbActGroup").Rows.InsertAt(lrowNewRow, 0)

        dropdownAG.DataSource = Nothing
        dropdownAG.DataSource = f_dsFeeSchedule.Tables("cmbActGroup")
        ' The filter flag is cleared before a new blank row is added to band 0 for data entry.
        fbFilterInProgress = False
        Me.gridFS.DisplayLayout.Bands(0).AddNew()
        Exit Sub
PROC_ERR:
        ' After reporting the error, the cursor is reset. Code after the failing statement does
        ' not run.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmFeeSched_fp_SetFilters", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' NewType "FSID" copies the detail rows of the schedule named by FSID. Any other value creates
    ''' only the header. Neither ByRef argument is changed.
    ''' </summary>
    Sub fp_NewFS(ByRef NewType As String, ByRef FSID As String)
        Dim lrowNewRow As DataRow
        Dim llrowArray() As DataRow
        Dim i As Integer
        Dim lsSQL As String
        Try
            With frmPanSEB.DefInstance
                lrowNewRow = f_dsFeeSchedule.Tables("FeeSchedule").NewRow
                ' The new header takes its ID, optional description and an Active status from
                ' frmPanSEB.DefInstance.
                lrowNewRow.Item("FSID") = .txtNewID.Text.Trim
                If .txtNewDesc.Text.Trim <> "" Then
                    lrowNewRow.Item("FSName") = .txtNewDesc.Text.Trim
                End If
                lrowNewRow.Item("Status") = "Active"
                f_dsFeeSchedule.Tables("FeeSchedule").Rows.Add(lrowNewRow)
                ' HasChanges checks the whole dataset for added rows. Update then writes every
                ' pending change in the FeeSchedule table and logs the creation.
                If f_dsFeeSchedule.HasChanges(DataRowState.Added) = True Then
                    f_daFeeSchedule.Update(f_dsFeeSchedule.Tables("FeeSchedule"))
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Service Fee Schedule" & "~" & Chr(246) & "~" & "New" & "~" & Chr(246) & "~" & "SFS ID :" & frmPanSEB.DefInstance.txtNewID.Text.Trim)

                End If

                Select Case NewType
                    Case "FSID"
                        ' copy the details of this Fee Schedule into the new FS
                        lsSQL = "SELECT FSCounter, FSID, ActivityID, FSBillRate, FSOTMulti, EmployeeID, " & _
                                "FSDirectMulti, EGID, AGID, FSBRMarkup, FSCostRate,FSMinHours, FSMemo, LastUpdated, QBLinkID " & _
                                " FROM FeeScheduleDetail WHERE FSID = '" & Replace(FSID, "'", "''") & "'"

                        ' The source schedule's detail rows are read into a separate Clone table,
                        ' cleared first so repeated calls do not pile up rows.
                        f_daCombos.SelectCommand.CommandText = lsSQL
                        If f_dsFeeSchedule.Tables("Clone") Is Nothing Then
                        Else
                            f_dsFeeSchedule.Tables("Clone").Clear()
                        End If
                        f_daCombos.Fill(f_dsFeeSchedule, "Clone")
                        ' Select with no arguments returns every row of the Clone table.
                        llrowArray = f_dsFeeSchedule.Tables("Clone").Select
                        With f_dsFeeSchedule.Tables("FeeScheduleDetail")
                            For i = 0 To llrowArray.Length - 1
                                lrowNewRow = .NewRow
                                ' ItemArray copies values by position, so the query's column order
                                ' must match FeeScheduleDetail. FSID and FSCounter are then
                                ' overwritten.
                                lrowNewRow.ItemArray = llrowArray(i).ItemArray
                                lrowNewRow("FSID") = frmPanSEB.DefInstance.txtNewID.Text.Trim
                                ' A fresh Guid gives each copied row its own FSCounter, distinct
                                ' from its source row's.
                                lrowNewRow("FSCounter") = Guid.NewGuid
                                .Rows.Add(lrowNewRow)
                            Next
                        End With
                        If f_dsFeeSchedule.HasChanges(DataRowState.Added) = True Then
                            ' Update sends every pending change in FeeScheduleDetail, not only the
                            ' copied rows.
                            f_daFeeSheDetails.Update(f_dsFeeSchedule.Tables("FeeScheduleDetail"))
                        End If
                End Select
                ' The form is pointed at the new schedule by setting cmbFS's text and the
                ' description box.
                Me.cmbFS.Text = .txtNewID.Text.Trim
                Me.txtDesc.Text = .txtNewDesc.Text.Trim
            End With
            ' Pending window messages are processed before the row references are released.
            Application.DoEvents()
            llrowArray = Nothing
            lrowNewRow = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
            ' On failure the error text is shown and add-new mode is reset to 0. Rows already
            ' added to the dataset are left as they are.
            gi_AddNewMode = 0
        End Try
    End Sub

End Class
