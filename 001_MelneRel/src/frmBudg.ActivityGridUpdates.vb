' Keeps the budget activity grid consistent while the user edits it, and saves each row once it is
' committed. After a cell changes, the first handler turns blank or negative hours and rates into
' usable numbers and stamps the row's update time in UTC. For an employee, employee group,
' activity or activity group entry it looks up the bill rate, description and minimum hours, then
' recomputes the total as hours times rate. Rates come first from the fee schedule chosen in cmbFS
' through gf_FSSearch, then from the activity or the employee rate depending on chkActRates. When
' a row is committed, the second handler writes its rows through dAdapterActivity, refreshes the
' activity and budget totals and logs the change; both handlers do nothing while
' gb_AddNewinProgress is set.
Imports System.io
Imports Microsoft.Office.Interop
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinMaskedEdit

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    'private
    'declaration for grid binding

    Private Sub gridBudgetActivity_AfterCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBudgetActivity.AfterCellUpdate
        Dim intEmployRef As Integer
        Dim vEmployeeRate As String
        Dim vActivityDescription As String
        Dim vMinHours As String
        Dim intActivityRef As Integer
        Dim vActivityRate As String
        Dim strBARate As String
        Dim dHours As String

        ' Skip all recalculation while gb_AddNewinProgress is set, so values written into a row
        ' that is being added are not reworked here.
        If gb_AddNewinProgress Then
            Exit Sub
        End If

        ' From here on, any runtime error jumps to L1, which reports it and turns grid events back
        ' on.
        On Error GoTo L1
        fp_CellChange(gridBudgetActivity, gridBudgetActivity.ActiveCell)

        ' Grid events are switched off so that the cell values this handler writes do not raise
        ' AfterCellUpdate again and recurse; every exit path must switch them back on.
        gridBudgetActivity.EventManager.AllEventsEnabled = False

        With gridBudgetActivity.ActiveRow

            ' The first Select only cleans the numeric cells; column keys are compared in upper
            ' case, so the match ignores the key's casing.
            Select Case UCase(e.Cell.Column.Key)
                Case "BAHOURS"
                    ' A blank hours cell becomes 0 so that the multiplication below has a number
                    ' to work with.
                    If IsDBNull(e.Cell.Text) Or e.Cell.Text.Trim() = "" Then
                        e.Cell.Value = 0
                    End If

                    ' Negative hours are flipped to positive, e.g. -3 becomes 3.
                    If e.Cell.Value < 0 Then
                        e.Cell.Value = Math.Abs(e.Cell.Value)
                    End If

                    If IsDBNull(.Cells("BARate").Text) Or .Cells("BARate").Text.Trim() = "" Then
                        .Cells("BARate").Value = 0
                    End If

                    ' Total is hours times rate, e.g. 7.5 hours at a rate of 120 gives 900.
                    .Cells("total").Value = e.Cell.Value * .Cells("BARate").Value
                Case "BARATE"
                    ' The rate cell gets the same treatment as hours: blank becomes 0 and a
                    ' negative value becomes positive.
                    If IsDBNull(e.Cell.Text) Or e.Cell.Text.Trim() = "" Then
                        e.Cell.Value = 0
                    End If

                    If e.Cell.Value < 0 Then
                        e.Cell.Value = Math.Abs(e.Cell.Value)
                    End If

                    If IsDBNull(.Cells("BAHours").Text) Or .Cells("BAHours").Text.Trim() = "" Then
                        .Cells("BAHours").Value = 0
                    End If

                    ' Recomputed with the new rate, e.g. 4 hours at 85 gives 340.
                    .Cells("total").Value = .Cells("BAHours").Value * e.Cell.Value

                Case "TOTAL"
                    If IsDBNull(e.Cell.Text) Or e.Cell.Text.Trim() = "" Then
                        e.Cell.Value = 0
                    End If
                Case Else
                    ' For any other column, blank hours and rate are filled with 0, so later total
                    ' calculations on this row see numbers.
                    If .Cells("BAHours").Text.Trim() & "" = "" Then
                        .Cells("BAHours").Value = 0
                    End If
                    If .Cells("BARate").Text.Trim() & "" = "" Then
                        .Cells("BARate").Value = 0
                    End If

            End Select

        End With

        With gridBudgetActivity.ActiveRow
            ' The last-updated time is stored in UTC, converted from the local clock.
            .Cells("LastUpdated").Value = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
            Select Case e.Cell.Column.Key.ToUpper
                Case "BUDGETID"
                Case "EMPLOYEEID", "EMPLOYEE"

                    ' A blank employee entry is left as it is; otherwise the trimmed text is
                    ' written back before the lookup.
                    If Not e.Cell.Text.Trim = "" Then
                        e.Cell.Value = e.Cell.Text.Trim()
                        'get employee bill rate.
                        If e.Cell.Column.Key.ToUpper = "EMPLOYEE" Then
                            ' DataView.Find searches on the view's Sort column, so the sort is set
                            ' to EmployeeID first; Find returns -1 when no row matches.
                            dvEmployeeGroup.Sort = "EmployeeID"
                            intEmployRef = dvEmployeeGroup.Find(e.Cell.Text.Trim())
                        Else
                            dvEmp.Sort = "EmployeeID"
                            intEmployRef = dvEmp.Find(e.Cell.Text.Trim())

                        End If


                        ' An ID that is not in the lookup view is cleared from the cell instead of
                        ' being kept.
                        If intEmployRef < 0 Then
                            e.Cell.Value = ""
                        Else
                            If (e.Cell.Column.Key.ToUpper = "EMPLOYEE") Then
                                vEmployeeRate = dvEmployeeGroup.Item(intEmployRef).Item("EmpBillRate") & ""
                            Else
                                vEmployeeRate = dvEmp.Item(intEmployRef).Item("EmpBillRate") & ""
                            End If
                            ' An employee with no bill rate on file is treated as rate 0.
                            If vEmployeeRate = "" Then
                                vEmployeeRate = "0"
                            End If

                            If e.Cell.Column.Key.ToUpper = "EMPLOYEEID" Then
                                ' Picking a single employee clears the employee group, so a row
                                ' carries either an employee or a group.
                                gridBudgetActivity.ActiveRow.Cells("EGID").Value = ""
                            End If

                            'to allow emp without fee schedule and rate, but activity must be set up with rate
                            If cmbFS.Text <> "" And e.Cell.Text <> "" And (gridBudgetActivity.ActiveRow.Cells("ActivityID").Text <> "" Or gridBudgetActivity.ActiveRow.Cells("AGID").Text <> "") Then
                                ' The fee schedule is searched with schedule, employee, employee
                                ' group, activity and activity group; a non-blank result takes
                                ' precedence over any other rate.
                                strBARate = gf_FSSearch(dvFSD, cmbFS.Text, e.Cell.Text, gridBudgetActivity.ActiveRow.Cells("EGID").Text, gridBudgetActivity.ActiveRow.Cells("ActivityID").Text, gridBudgetActivity.ActiveRow.Cells("AGID").Text)
                                If strBARate <> "" Then

                                    gridBudgetActivity.ActiveRow.Cells("BARate").Value = strBARate
                                Else
                                    ' With no fee schedule match, chkActRates decides whether the
                                    ' activity's own bill rate or the employee's rate is used.
                                    If chkActRates.Checked Then
                                        If gridBudgetActivity.ActiveRow.Cells("ActivityID").Text <> "" Then
                                            intActivityRef = dvAC.Find(Trim(.Cells("ActivityID").Text))
                                            gridBudgetActivity.ActiveRow.Cells("BARate").Value = dvAC.Item(intActivityRef).Item("AC_BillRate") & ""
                                        End If
                                    Else
                                        gridBudgetActivity.ActiveRow.Cells("BARate").Value = vEmployeeRate
                                    End If
                                End If
                            Else
                                ' Without a fee schedule, or with no activity on the row, the same
                                ' choice is made: activity rate when chkActRates is checked,
                                ' employee rate otherwise.
                                If chkActRates.Checked Then
                                    If gridBudgetActivity.ActiveRow.Cells("ActivityID").Text <> "" Then
                                        intActivityRef = dvAC.Find(Trim(.Cells("ActivityID").Text))

                                        gridBudgetActivity.ActiveRow.Cells("BARate").Value = dvAC.Item(intActivityRef).Item("AC_BillRate") & ""

                                    End If
                                Else
                                    gridBudgetActivity.ActiveRow.Cells("BARate").Value = vEmployeeRate
                                End If
                            End If


                        End If
                    End If
                Case "EGID", "EMPLOYEE"
                    If Trim(e.Cell.Text) <> "" Then
                        e.Cell.Value = e.Cell.Text.Trim()
                        ' Choosing an employee group clears the single employee, the mirror of the
                        ' EGID reset done for an employee entry.
                        .Cells("EMPLOYEEID").Value = ""
                        'to allow emp without fee schedule and rate, but activity must be set up with rate
                        If cmbFS.Text.Trim <> "" And e.Cell.Text.Trim <> "" And (.Cells("ActivityID").Text.Trim <> "" Or .Cells("AGID").Text.Trim <> "") Then

                            ' The search takes the row's employee ID and the group just entered; a
                            ' blank result sets the rate to 0 rather than falling back to another
                            ' rate.
                            strBARate = gf_FSSearch(dvFSD, cmbFS.Text.Trim, .Cells("EmployeeID").Text, e.Cell.Text, .Cells("ACTIVITYID").Text, .Cells("AGID").Text)
                            If strBARate <> "" Then
                                .Cells("BARate").Value = strBARate
                            Else
                                .Cells("BARate").Value = 0
                            End If

                        Else

                            If chkActRates.Checked Then
                                If gridBudgetActivity.ActiveRow.Cells("ActivityID").Text <> "" Then
                                    intActivityRef = dvAC.Find(Trim(.Cells("ActivityID").Text))
                                    gridBudgetActivity.ActiveRow.Cells("BARate").Value = dvAC.Item(intActivityRef).Item("AC_BillRate") & ""

                                End If
                            Else
                                ' Without a fee schedule and with chkActRates unchecked, a group
                                ' entry gets rate 0, because a group has no single employee rate
                                ' to fall back on.
                                .Cells("BARate").Value = 0

                            End If
                        End If

                    End If
                Case "ACTIVITYID", "ACTIVITY"

                    If e.Cell.Text.Trim() <> "" Then
                        e.Cell.Value = e.Cell.Text.Trim()
                        'bill_rate
                        If e.Cell.Column.Key.ToUpper = "ACTIVITY" Then
                            ' Activity entries are looked up in dvActivityGroup or dvAC, depending
                            ' on which column changed, after sorting by ActivityID so Find works.
                            dvActivityGroup.Sort = "ActivityID"
                            intActivityRef = dvActivityGroup.Find(e.Cell.Text.Trim())
                        Else
                            dvAC.Sort = "ActivityID"
                            intActivityRef = dvAC.Find(e.Cell.Text.Trim())
                        End If
                        ' An unknown activity ID clears the cell and leaves rate, description and
                        ' total untouched.
                        If intActivityRef < 0 Then
                            e.Cell.Value = ""
                        Else
                            If (e.Cell.Column.Key.ToUpper = "ACTIVITY") Then
                                vActivityDescription = dvActivityGroup.Item(intActivityRef).Item("ActivityDescription") & ""
                                vMinHours = dvActivityGroup.Item(intActivityRef).Item("AC_MinHours") & ""
                                vActivityRate = dvActivityGroup.Item(intActivityRef).Item("AC_BillRate") & ""

                                If vActivityRate = "" Then
                                    vActivityRate = "0"
                                End If
                            Else
                                vActivityDescription = dvAC.Item(intActivityRef).Item("ActivityDescription") & ""
                                vMinHours = dvAC.Item(intActivityRef).Item("AC_MinHours") & ""
                                vActivityRate = dvAC.Item(intActivityRef).Item("AC_BillRate") & ""

                                If vActivityRate = "" Then
                                    vActivityRate = "0"
                                End If
                            End If
                            ' The employee rate is only fetched when the row has an employee; if
                            ' the employee is not found, the rate falls through to the blank
                            ' check.
                            If Trim(.Cells("EmployeeID").Text) <> "" Then

                                dvEmp.Sort = "EmployeeID"
                                intEmployRef = dvEmp.Find(Trim(.Cells("EmployeeID").Text))
                                If intEmployRef >= 0 Then
                                    vEmployeeRate = dvEmp.Item(intEmployRef).Item("EmpBillRate") & ""
                                End If
                                If vEmployeeRate = "" Then
                                    vEmployeeRate = "0"
                                End If
                            End If

                            ' With no employee on the row the employee rate is still unset here;
                            ' it is forced to "0" so the fallbacks below always assign a number.
                            If Trim("" & vEmployeeRate) = "" Then
                                vEmployeeRate = "0"
                            End If

                            ' Entering a specific activity clears the activity group, so a row
                            ' holds either an activity or a group.
                            If e.Cell.Column.Key.ToUpper = "ACTIVITYID" Then
                                .Cells("AGID").Value = ""
                            End If

                            'to allow emp without fee schedule and rate, but activity must be set up with rate
                            If cmbFS.Text.Trim <> "" And (Trim(.Cells("EmployeeID").Text) <> "" Or Trim(.Cells("EGID").Text) <> "") And Trim(e.Cell.Text) <> "" Then

                                ' A fee schedule search needs a schedule, an employee or employee
                                ' group, and the activity.
                                strBARate = gf_FSSearch(dvFSD, cmbFS.Text.Trim, .Cells("EmployeeID").Text, .Cells("EGID").Text, e.Cell.Text, .Cells("AGID").Text)
                                If strBARate <> "" Then
                                    .Cells("BARate").Value = strBARate

                                    ' Errors in the minimum-hours step are ignored, so a failure
                                    ' there cannot stop the rest of the row update.
                                    On Error Resume Next
                                    ' Hours are only filled in when still 0: first from the fee
                                    ' schedule's minimum hours, else from the activity's
                                    ' AC_MinHours, so hours the user already typed are kept.
                                    If .Cells("BAHours").Value = 0 Then
                                        strBARate = gf_FSSearchMinHours(dvFSD, cmbFS.Text.Trim, .Cells("EmployeeID").Text, .Cells("EGID").Text, e.Cell.Text, .Cells("AGID").Text)
                                        If strBARate <> "" Then
                                            .Cells("BAHours").Value = strBARate
                                        Else
                                            .Cells("BAHours").Value = vMinHours

                                        End If
                                    End If
                                    ' Normal error handling resumes after the minimum-hours step.
                                    On Error GoTo L1

                                ElseIf chkActRates.Checked Then
                                    'Do not change bill rate if activity has no rate when override checked
                                    If gridBudgetActivity.ActiveRow.Cells("ActivityID").Text <> "" Then

                                        .Cells("BARate").Value = vActivityRate

                                    End If
                                Else
                                    .Cells("BARate").Value = vEmployeeRate
                                End If
                            ElseIf chkActRates.Checked Then
                                ' Without a fee schedule search, the rate comes from the activity
                                ' when chkActRates is checked and from the employee otherwise.
                                .Cells("BARate").Value = vActivityRate
                            Else
                                .Cells("BARate").Value = vEmployeeRate
                            End If

                            .Cells("BADescription").Value = vActivityDescription
                            ' Blank hours count as 0, e.g. blank hours at rate 95 give a total of
                            ' 0, and 2 hours at 95 give 190.
                            dHours = .Cells("BAHours").Value & ""
                            If dHours.Trim() = "" Then
                                dHours = "0"
                            End If
                            .Cells("total").Value = CDbl(dHours) * .Cells("BARATE").Value

                        End If
                    End If
                Case "AGID", "ACTIVITY"
                    If Trim(e.Cell.Text) <> "" Then
                        e.Cell.Value = e.Cell.Text.Trim()
                        ' Choosing an activity group clears the single activity, and the
                        ' description is taken from the row selected in ActivityDropDown.
                        .Cells("ActivityID").Value = ""
                        vActivityDescription = ActivityDropDown.SelectedRow.Cells("ActivityDescription").Text


                        'to allow emp without fee schedule and rate, but activity must be set up with rate
                        If cmbFS.Text.Trim <> "" And (Trim(.Cells("EmployeeID").Text) <> "" Or Trim(.Cells("EGID").Text) <> "") And Trim(e.Cell.Text) <> "" Then

                            ' ActivityID was just cleared, so this search runs with a blank
                            ' activity and the group in the last argument.
                            strBARate = gf_FSSearch(dvFSD, cmbFS.Text.Trim, Trim(.Cells("EmployeeID").Text), Trim(.Cells("EGID").Text), Trim(.Cells("ActivityID").Text), Trim(e.Cell.Text))
                            If strBARate <> "" Then
                                .Cells("BARate").Value = strBARate
                            ElseIf Trim(.Cells("EmployeeID").Text) <> "" Then
                                dvEmp.Sort = "EmployeeID"
                                intEmployRef = dvEmp.Find(Trim(.Cells("EmployeeID").Text))

                                vEmployeeRate = dvEmp.Item(intEmployRef).Item("EmpBillRate") & ""
                                If vEmployeeRate = "" Then
                                    vEmployeeRate = "0"
                                End If
                                If chkActRates.Checked Then
                                    If gridBudgetActivity.ActiveRow.Cells("ActivityID").Text <> "" Then
                                        intActivityRef = dvAC.Find(Trim(.Cells("ActivityID").Text))
                                        .Cells("BARate").Value = dvAC.Item(intActivityRef).Item("AC_BillRate") & ""
                                    End If
                                Else
                                    .Cells("BARate").Value = vEmployeeRate
                                End If
                            End If


                        End If
                        ' The description is set whenever a group was entered, even when no rate
                        ' search ran.
                        .Cells("BADescription").Value = vActivityDescription
                    End If
                Case "BADESCRIPTION"
                Case "BAHOURS"
                    ' Hours and rate edits also reach this second Select, so the total is computed
                    ' again with the values cleaned above.
                    .Cells("total").Value = e.Cell.Value * .Cells("BARATE").Value
                Case "BARATE"
                    .Cells("total").Value = .Cells("BAHOURS").Value * e.Cell.Value
                Case "TOTAL"
            End Select
        End With
        ' Events are switched back on at the end of the normal path.
        gridBudgetActivity.EventManager.AllEventsEnabled = True

        Exit Sub
L1:
        ' After reporting the error, events are switched back on and the cursor is reset, so a
        ' failed edit does not leave the grid silent.
        gp_ErrHandler(Err.Number, ErrorToString(), "gridBudgetActivity_AfterCellUpdate", False, False)
        gridBudgetActivity.EventManager.AllEventsEnabled = True
        gridBudgetActivity.EventManager.SetEnabled(CType(4, GridEventIds), True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs when the grid commits a row: pending rows go to the database, then totals are refreshed
    ''' and a log entry is written.
    ''' </summary>
    Private Sub gridBudgetActivity_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridBudgetActivity.AfterRowUpdate

        ' Rows being added are not saved here while gb_AddNewinProgress is set.
        If gb_AddNewinProgress Then Exit Sub

        On Error GoTo Err_Handler

        ' DataSet.HasChanges with a row state tells whether any modified or added rows are
        ' waiting, so Update is skipped when nothing changed.
        If (dsBudget.HasChanges(DataRowState.Modified) Or dsBudget.HasChanges(DataRowState.Added)) Then

            ' In add-new mode only rows in the Added state are sent; otherwise only rows in the
            ' ModifiedCurrent state are sent, so rows in the other state are not written by this
            ' call.
            If fbIsAddNewMode Then
                dAdapterActivity.Update(dsBudget.Tables("bjtActivity").Select(Nothing, Nothing, DataViewRowState.Added))
            Else
                dAdapterActivity.Update(dsBudget.Tables("bjtActivity").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
            End If
        End If

        ' Totals are recalculated after the save, including when nothing was sent.
        fp_BudgetActivityTotal()
        fp_BudgetTotal()

        'write to log file
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Budget~" & Chr(246) & "~Modify~" & Chr(246) & "~" & cmbBudgetID.Text.Trim)
        Exit Sub

Err_Handler:

        'dividor added for itrack-112
        If Err.Number = -2147217888 Then 'Microsoft SQL native client: Dividor or subquery could not be evaluated. Execution halted at subquery level
            ' For this error number, execution goes on with the statement after the one that
            ' failed, so totals and logging still run.
            Resume Next
        End If
        ' Any other error is reported and the cursor is reset, and the totals and log entry are
        ' skipped.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_gridBudgetActivity_AfterUpdate", False, False)
        Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
End Class
