' Handles the fee schedule detail grid gridFS, turning user edits into saved rows of the
' FeeScheduleDetail table in f_dsFeeSchedule. An edited cell is first checked against its lookup
' table in BeforeCellUpdate, then AfterCellUpdate fills in dependent cells such as rates, group
' IDs and the FSCounter key. When a row is committed, BeforeRowUpdate rejects incomplete rows and
' stamps LastUpdated, and AfterRowUpdate saves added or modified rows through f_daFeeSheDetails
' and writes a log line. Deletions are logged in BeforeRowsDeleted and saved in AfterRowsDeleted.
' A blank FSCounter marks a row not yet started, and the flags gi_AddNewMode, fb_AddNewMode and
' fbSortInProgress decide which branches run.
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

    Private Sub gridFS_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridFS.AfterCellUpdate

        ' When the edited cell belongs to the grid's last row, a fresh band-0 row is added, the
        ' edited cell is made active again and its row is committed, so a new entry line is always
        ' available below the one being filled in.
        If e.Cell.Row Is gridFS.GetRow(ChildRow.Last) Then
            gridFS.DisplayLayout.Bands(0).AddNew()
            gridFS.ActiveCell = e.Cell

            gridFS.PerformAction(UltraGridAction.CommitRow, False, False)
        End If

        Dim Row_arr() As DataRow
        Try

            ' This exit happens before any events are disabled; the Finally block still runs and
            ' re-enables them, which has no effect here.
            If gi_AddNewMode = -1 Then

                Exit Sub
            End If

            Dim ls_EmployeeBillRate, ls_EmployeeCostRate, ls_ActBillRate, ls_ActCostRate As String
            Dim ll_FSMarkup As Single
            Dim ll_FSPercentage As Single
            Dim ls_OverHeadFactor As String

            ' Rates start at "0" and the overhead factor at "1", so a lookup that finds a null
            ' value leaves a neutral value in place rather than Nothing.
            ls_EmployeeBillRate = "0"
            ls_EmployeeCostRate = "0"
            ls_ActBillRate = "0"
            ls_ActCostRate = "0"
            ls_OverHeadFactor = "1"

            ' The handler writes to other cells of the row, so AfterCellUpdate is switched off to
            ' stop it calling itself for each write, and BeforeRowUpdate is switched off so its
            ' row checks are not run on a half-finished row. The Finally block turns both back on
            ' for every exit path.
            gridFS.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
            ' Disable the BeforeRowUpdate Event
            gridFS.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeRowUpdate, False)

            ' All writes below go to the active row, and the Select Case is keyed on the active
            ' cell's column, which is the cell just edited.
            With gridFS.ActiveRow

                ' Assign a unique FSCounter
                If (String.Concat(.Cells("FSCounter").Text.ToString, "") = "") Then .Cells("FSCounter").Value = System.Guid.NewGuid

                ' Set the FSID if not
                If String.Concat(.Cells("FSID").Text.ToString, "") = "" Or IsDBNull(.Cells("FSID").Text.ToString) Then .Cells("FSID").Value = cmbFS.Value

                ' An employee and an employee group are mutually exclusive on a line, as are an
                ' activity and an activity group: setting one side clears the other.
                Select Case gridFS.ActiveCell.Column.Key

                    Case "EmployeeID"

                        If .Cells("EmployeeID").Text.Trim <> "" Then .Cells("EGID").Value = ""

                        ' The rates are copied only when the employee is found in cmbEmp; with no
                        ' match the existing FSBillRate and FSCostRate are left untouched. A found
                        ' employee with a null rate writes "0".
                        Row_arr = f_dsFeeSchedule.Tables("cmbEmp").Select("EmployeeID = '" & .Cells("EmployeeID").Text & "'")

                        If Row_arr.Length = 0 Then
                            Exit Select
                        End If

                        If Not Row_arr(0)("EmpBillRate") Is DBNull.Value Then ls_EmployeeBillRate = Row_arr(0)("EmpBillRate")
                        If Not Row_arr(0)("EmpCostRate") Is DBNull.Value Then ls_EmployeeCostRate = Row_arr(0)("EmpCostRate")

                        .Cells("FSBillRate").Value = ls_EmployeeBillRate
                        .Cells("FSCostRate").Value = ls_EmployeeCostRate

                    Case "EGID"

                        If .Cells("EGID").Text.Trim <> "" Then
                            .Cells("EmployeeID").Value = DBNull.Value
                            ls_EmployeeBillRate = 0
                            ls_EmployeeCostRate = 0
                        End If

                    Case "ActivityID"

                        If .Cells("ActivityID").Text.Trim <> "" Then .Cells("AGID").Value = ""

                        ' Activity rates default to 0 when null; the current employee's rates are
                        ' then looked up so that the two can be compared.
                        Row_arr = f_dsFeeSchedule.Tables("CmbAct").Select("ActivityID = '" & .Cells("ActivityID").Text & "'")

                        If Row_arr.Length = 0 Then
                            Exit Select
                        End If

                        If Not IsDBNull(Row_arr(0)("AC_BillRate")) Then ls_ActBillRate = Row_arr(0)("AC_BillRate") Else ls_ActBillRate = 0
                        If Not IsDBNull(Row_arr(0)("AC_CostRate")) Then ls_ActCostRate = Row_arr(0)("AC_CostRate") Else ls_ActCostRate = 0

                        ' Find the Employees Bill/Cost Rate
                        Row_arr = f_dsFeeSchedule.Tables("cmbEmp").Select("EmployeeID = '" & .Cells("EmployeeId").Text & "'")

                        If Row_arr.Length > 0 Then

                            If Not IsDBNull(Row_arr(0)("EmpBillRate")) Then ls_EmployeeBillRate = Row_arr(0)("EmpBillRate") Else ls_EmployeeBillRate = 0
                            If Not IsDBNull(Row_arr(0)("EmpCostRate")) Then ls_EmployeeCostRate = Row_arr(0)("EmpCostRate") Else ls_EmployeeCostRate = 0

                        Else

                            ls_EmployeeBillRate = "0"
                            ls_EmployeeCostRate = "0"

                        End If

                        ' Rates are filled only when an employee is set and only into rate cells
                        ' that are still null, so rates already on the line are never overwritten.
                        ' The higher of the activity and employee rate wins: activity bill 120
                        ' against employee bill 95 gives 120, and equal values take the
                        ' employee's.
                        If Trim(.Cells("EmployeeId").Text) <> "" Then

                            If IsDBNull(.Cells("FSBillRate").Value) Then
                                If CDbl(ls_ActBillRate) > CDbl(ls_EmployeeBillRate) Then
                                    .Cells("FSBillRate").Value = ls_ActBillRate
                                Else
                                    .Cells("FSBillRate").Value = ls_EmployeeBillRate
                                End If
                            End If
                            If IsDBNull(.Cells("FSCostRate").Value) Then
                                If CDbl(ls_ActCostRate) > CDbl(ls_EmployeeCostRate) Then
                                    .Cells("FSCostRate").Value = ls_ActCostRate
                                Else
                                    .Cells("FSCostRate").Value = ls_EmployeeCostRate
                                End If
                            End If
                        End If

                    Case "AGID"

                        If .Cells("AGID").Text.Trim <> "" Then .Cells("ActivityID").Value = DBNull.Value

                    Case "FSDirectMulti"

                        ' A blank multiplier rejects the edit and keeps the previous value.
                        If Trim(e.Cell.Text) = "" Or e.Cell.Value Is DBNull.Value Then
                            ' Cancel the Update
                            e.Cell.CancelUpdate()
                        Else

                            ll_FSMarkup = e.Cell.Value

                            ' Check Valid values and Negative Sign
                            If Not IsNumeric(ll_FSMarkup) Then
                                e.Cell.Value = ""
                                e.Cell.CancelUpdate()
                            End If

                            ' A negative entry is stored as its absolute value, so -2.5 becomes
                            ' 2.5.
                            If ll_FSMarkup < 0 Then
                                ll_FSMarkup = Math.Abs(ll_FSMarkup)
                                e.Cell.Value = ll_FSMarkup
                            End If

                            If CStr(ll_FSMarkup) <> "" Then

                                ' The direct multiplier and the bill rate markup are alternative
                                ' ways of pricing a line, so entering one clears the other.
                                .Cells("FSBRMarkup").Value = DBNull.Value

                                If Trim(.Cells("EmployeeId").Text) <> "" Then

                                    Row_arr = f_dsFeeSchedule.Tables("cmbEmp").Select("EmployeeID = '" & .Cells("EmployeeID").Value & "'")

                                    If Row_arr.Length = 0 Then
                                        Exit Select
                                    End If
                                    If Not Row_arr(0)("OverheadFactor") Is DBNull.Value Then ls_OverHeadFactor = Row_arr(0)("OverheadFactor")
                                    If Not IsDBNull(Row_arr(0)("EmpCostRate")) Then
                                        ls_EmployeeCostRate = Row_arr(0)("EmpCostRate")
                                        ' Bill rate is derived as cost rate divided by overhead
                                        ' factor times the multiplier: cost 60, overhead 1.5,
                                        ' multiplier 2.5 gives 60 / 1.5 = 40, times 2.5 = 100. A
                                        ' null overhead factor leaves it at 1, so the bill rate
                                        ' becomes cost times multiplier.
                                        .Cells("FSBillRate").Value = ls_EmployeeCostRate / ls_OverHeadFactor * ll_FSMarkup
                                    End If

                                End If
                            End If
                        End If
                    Case "FSBRMarkup"

                        If Trim(e.Cell.Text) = "" Or e.Cell.Value Is DBNull.Value Then
                            ' Cancel the Update
                            e.Cell.CancelUpdate()
                        Else

                            ' Same blank and negative handling as the direct multiplier, but this
                            ' value multiplies the employee's bill rate.
                            ll_FSPercentage = e.Cell.Value

                            ' Check Valid values and Negative Sign
                            If Not IsNumeric(ll_FSPercentage) Then
                                e.Cell.Value = ""
                                e.Cell.CancelUpdate()
                            End If

                            If ll_FSPercentage < 0 Then
                                ll_FSPercentage = Math.Abs(ll_FSPercentage)
                                e.Cell.Value = ll_FSPercentage
                            End If

                            If CStr(ll_FSPercentage) <> "" Then

                                .Cells("FSDirectMulti").Value = DBNull.Value

                                If Trim(.Cells("EmployeeId").Text) <> "" Then

                                    Row_arr = f_dsFeeSchedule.Tables("cmbEmp").Select("EmployeeID = '" & .Cells("EmployeeID").Value & "'")

                                    If Row_arr.Length = 0 Then
                                        Exit Select
                                    End If
                                    If Not IsDBNull(Row_arr(0)("EmpBillRate")) Then
                                        ls_EmployeeBillRate = Row_arr(0)("EmpBillRate")
                                        ' The markup is applied as a plain factor: bill rate 100
                                        ' with markup 1.1 gives 110, while an entry of 10 would
                                        ' give 1000.
                                        .Cells("FSBillRate").Value = ls_EmployeeBillRate * ll_FSPercentage
                                    End If
                                End If
                            End If
                        End If

                    Case "FSOTMulti"

                    Case "FSBillRate", "FSCostRate"

                        ' A cleared bill or cost rate is stored as 0 instead of blank.
                        If (e.Cell.Value & "") = "" Then
                            e.Cell.Value = 0
                        End If

                    Case "FSID"
                    Case Else

                End Select

            End With

            ' With only one row in the grid and both an employee side and an activity side filled
            ' in, UpdateData pushes the pending edits to the data source at once. BeforeRowUpdate
            ' is still disabled at this point, so the conditions here stand in for its blank
            ' checks on this commit.
            If gridFS.Rows.Count = 1 Then
                If ((Trim(gridFS.ActiveRow.Cells("EmployeeID").Text) & "") = "") = False Or ((Trim(gridFS.ActiveRow.Cells("EGID").Text) & "") = "") = False Then
                    If ((Trim(gridFS.ActiveRow.Cells("ActivityID").Text) & "") = "") = False Or ((Trim(gridFS.ActiveRow.Cells("AGID").Text) & "") = "") = False Then
                        gridFS.UpdateData()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors are shown to the user as they are; events are still restored below.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            gridFS.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeRowUpdate, True)
            gridFS.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
            Row_arr = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Only rows in the Deleted state are passed to the adapter, so deletions are saved as soon as
    ''' the grid removes them, independent of pending added or modified rows.
    ''' </summary>
    Private Sub gridFS_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFS.AfterRowsDeleted

        Try
            ' Update the Database
            f_daFeeSheDetails.Update(f_dsFeeSchedule.Tables("FeeScheduleDetail").Select(Nothing, Nothing, DataViewRowState.Deleted))
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the committed row's changes and records them in the event log file.
    ''' </summary>
    Private Sub gridFS_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridFS.AfterRowUpdate
        ' A row without an FSCounter has not been started through AfterCellUpdate, so nothing is
        ' saved for it.
        Try
            ' Check if this is the First FS Detail Record Added to this FS
            If e.Row.Cells("FSCounter").Text = "" Then Exit Sub

            ' ldst_TmpTable refers to the same DataSet as f_dsFeeSchedule, so the save acts on the
            ' form's own data.
            Dim ldst_TmpTable As DataSet = f_dsFeeSchedule
            If ldst_TmpTable.HasChanges Then

                ' Each call saves one row state only: Added rows while fb_AddNewMode is set,
                ' otherwise ModifiedCurrent rows. Log entries are built from the user, the screen
                ' name, the action and the row's employee, activity and group keys joined by "~"
                ' and Chr(246) separators.
                If fb_AddNewMode Then
                    f_daFeeSheDetails.Update(ldst_TmpTable.Tables("FeeScheduleDetail").Select(Nothing, Nothing, DataViewRowState.Added))
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Service Fee Schedule" & "~" & Chr(246) & "~" & "New" & "~" & Chr(246) & _
                                       "~" & e.Row.Cells("EmployeeID").Text.Trim & _
                                        ":" & e.Row.Cells("ActivityID").Text.Trim & _
                                        ":" & e.Row.Cells("AGID").Text.Trim & _
                                        ":" & e.Row.Cells("EGID").Text.Trim)
                Else
                    f_daFeeSheDetails.Update(ldst_TmpTable.Tables("FeeScheduleDetail").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Service Fee Schedule" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & _
                                       "~" & e.Row.Cells("EmployeeID").Text.Trim & _
                                        ":" & e.Row.Cells("ActivityID").Text.Trim & _
                                        ":" & e.Row.Cells("AGID").Text.Trim & _
                                        ":" & e.Row.Cells("EGID").Text.Trim)
                End If

            End If

            ldst_TmpTable = Nothing

        Catch ex As Exception
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Checks a new value for an ID column against its lookup table before the grid accepts it; a
    ''' cancelled edit keeps the old value.
    ''' </summary>
    Private Sub gridFS_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridFS.BeforeCellUpdate

        Dim b_pass As Boolean = True
        Dim header As String

        With e.Cell
            Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn = .Column
            header = col.Key
            ' The key is upper-cased so the match ignores case, while header keeps the column's
            ' own key for gf_ddValidate.
            Select Case UCase(col.Key)

                Case "EMPLOYEEID"

                    ' While the cell shows the "_Add New ..." entry the edit is cancelled
                    ' outright, without validation.
                    If e.Cell.Text = "_Add New ..." Then e.Cancel = True : Exit Sub
                    b_pass = gf_ddValidate(e.NewValue, f_dsFeeSchedule.Tables("cmbEmp"), header)

                Case "ACTIVITYID"

                    If e.Cell.Text = "_Add New ..." Then e.Cancel = True : Exit Sub
                    b_pass = gf_ddValidate(e.NewValue, f_dsFeeSchedule.Tables("cmbAct"), header)

                Case "AGID"

                    If e.Cell.Text = "_Add New ..." Then e.Cancel = True : Exit Sub
                    b_pass = gf_ddValidate(e.NewValue, f_dsFeeSchedule.Tables("cmbActGroup"), header)

                Case "EGID"

                    If e.Cell.Text = "_Add New ..." Then e.Cancel = True : Exit Sub
                    b_pass = gf_ddValidate(e.NewValue, f_dsFeeSchedule.Tables("cmbEmpGroup"), header)

            End Select

            ' Any column outside the four cases keeps b_pass True and is accepted.
            If b_pass = False Then e.Cancel = True
        End With

    End Sub

    ''' <summary>
    ''' Logs each row about to be deleted and blocks deleting the empty entry row.
    ''' </summary>
    Private Sub gridFS_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridFS.BeforeRowsDeleted

        Dim i_cnt As Integer

        Try
            ' The grid's own confirmation prompt is suppressed.
            e.DisplayPromptMsg = False

            ' Don't raise this event if the columns are being re-sorted
            If fbSortInProgress = True Then Exit Sub

            ' Do not Allow Delete of the Add New Record row
            If gridFS.Rows.Count = 1 Then
                ' A lone row with no FSCounter is the blank entry line and cannot be deleted.
                If (gridFS.Rows(0).Cells("FSCounter").Text & "") = "" Then e.Cancel = True : Exit Sub
            End If

            ' Each selected row is logged with its keys before the delete takes place, so the log
            ' is written even if the later save fails.
            For i_cnt = 0 To gridFS.Selected.Rows.Count - 1
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Service Fee Schedule" & "~" & Chr(246) & "~" & "Delete" & "~" & Chr(246) _
                                    & "~" & gridFS.Selected.Rows(i_cnt).Cells("EmployeeID").Text.Trim & _
                                    ":" & gridFS.Selected.Rows(i_cnt).Cells("ActivityID").Text.Trim & _
                                    ":" & gridFS.Selected.Rows(i_cnt).Cells("AGID").Text.Trim & _
                                    ":" & gridFS.Selected.Rows(i_cnt).Cells("EGID").Text.Trim)
            Next

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Rejects a committed row unless it names an employee or employee group and an activity or
    ''' activity group, then stamps LastUpdated.
    ''' </summary>
    Private Sub gridFS_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridFS.BeforeRowUpdate

        Try

            Dim ls_ActivityID As String
            Dim ls_AGID As String
            Dim ls_EmployeeID As String
            Dim ls_EGID As String

            ' Rows skipped here, in add-new mode -1 or without an FSCounter, are committed without
            ' checks.
            If gi_AddNewMode = -1 Then Exit Sub

            ' Skip rows that have no FSCounter yet
            If e.Row.Cells("FSCounter").Text = "" Then Exit Sub

            ' Disable Everything to prevent nested calls
            gridFS.EventManager.AllEventsEnabled = False

            With e.Row

                ls_EmployeeID = .Cells("EmployeeID").Text.Trim & ""
                ls_EGID = .Cells("EGID").Text.Trim & ""

                ls_ActivityID = .Cells("ActivityID").Text.Trim & ""
                ls_AGID = .Cells("AGID").Text.Trim & ""

                ' A line with all four keys blank is cancelled silently, without a message.
                If ls_ActivityID = "" And ls_AGID = "" And ls_EmployeeID = "" And ls_EGID = "" Then
                    e.Cancel = True
                    Exit Sub

                End If
                If ((String.Concat(.Cells("EmployeeID").Text.Trim & "", "") = "") Or IsDBNull(.Cells("EmployeeID").Text.Trim)) And ((String.Concat(.Cells("EGID").Text.Trim & "", "") = "") Or IsDBNull(.Cells("EGID").Text.Trim)) Then

                    MsgBox("Entry ignored: Employee ID or Employee Group ID was blank", MsgBoxStyle.Exclamation, "Change Cancelled")
                    ' A new line is dropped: the table row behind the grid row being updated is
                    ' deleted. A change to a saved line is only cancelled.
                    If fb_AddNewMode Then CType(e.Row.ListObject, DataRowView).Delete()
                    e.Cancel = True
                    Exit Sub

                End If

                ' The activity check mirrors the employee check, deleting an unsaved new row and
                ' cancelling edits to a saved one.
                If ((String.Concat(.Cells("ActivityID").Text.Trim & "", "") = "") Or IsDBNull(.Cells("ActivityID").Text.Trim)) And ((String.Concat(.Cells("AGID").Text.Trim & "", "") = "") Or IsDBNull(.Cells("AGID").Text.Trim)) Then

                    MsgBox("Entry ignored: Activity ID or Activity Group ID was blank.", MsgBoxStyle.Exclamation, "Change Cancelled")
                    If fb_AddNewMode Then CType(e.Row.ListObject, DataRowView).Delete()
                    e.Cancel = True
                    Exit Sub

                End If
                ' Update the LastUpdated Date
                .Cells("LastUpdated").Value = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            End With

            ' Enable Everything
            gridFS.EventManager.AllEventsEnabled = True

        Catch ex As Exception
            Call gp_ExceptionHandler(ex, False, True)
        Finally
            gridFS.EndUpdate()
            gridFS.EventManager.AllEventsEnabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the user from changing the selection while the active row has not been started; with
    ''' no active row the change is allowed.
    ''' </summary>
    Private Sub gridFS_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles gridFS.BeforeSelectChange

        ' Don't allow selection while the active row has no FSCounter
        If gridFS.ActiveRow Is Nothing Then Exit Sub
        If (String.Concat(gridFS.ActiveRow.Cells("FSCounter").Text, "") = "") Then e.Cancel = True

    End Sub

    ''' <summary>
    ''' Applies the grid colour scheme when the layout is built, then runs InitializeUI.
    ''' </summary>
    Private Sub gridFS_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridFS.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        InitializeUI()

    End Sub
End Class
