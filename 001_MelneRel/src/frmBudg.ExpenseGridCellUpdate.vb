Option Strict Off
Option Explicit On
Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    '*****************************************************************************/
    ' Description: This process fires when a cell is updated.
    '
    '/*****************************************************************************/
    Private Sub gridBudgetExpense_AfterCellUpdate(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBudgetExpense.AfterCellUpdate

        Dim i As Integer

        Dim lsAMT, lsMarkup, lsTax1, lsTax2, lsTax3 As String
        Dim q1, q2, q3, q4, q5, q6, q7 As String

        ' While a new row is being added, this handler does no checks, lookups or totals, and it
        ' leaves grid events as they are.
        If gb_AddNewinProgress Then Exit Sub
        On Error GoTo GridErr

        fp_CellChange(gridBudgetExpense, gridBudgetExpense.ActiveCell)

        ' All grid events stay off until the end so the cell writes below do not fire this handler
        ' again. A side effect is that amounts and rates filled in by the lookups do not trigger
        ' the total recalculation further down.
        gridBudgetExpense.EventManager.AllEventsEnabled = False

        Select Case UCase(eventArgs.Cell.Column.Key)


            ' Blank quantities and rates become 0, and negative ones are made positive, so -5 is
            ' stored as 5. The totals step below therefore never sees a blank or negative value in
            ' these columns.
            Case "BEUNITS", "BEMARKUP", "BETAX1_RATE", "BETAX2_RATE", "BETAX3_RATE"

                If IsDBNull(eventArgs.Cell.Text) Or eventArgs.Cell.Text.Trim = "" Then
                    eventArgs.Cell.Value = 0
                End If

                If eventArgs.Cell.Value < 0 Then eventArgs.Cell.Value = Math.Abs(eventArgs.Cell.value)

            Case "BEAMT"
                If IsDBNull(eventArgs.Cell.Text) Or eventArgs.Cell.Text.Trim = "" Then
                    eventArgs.Cell.Value = 0
                End If

                If eventArgs.Cell.Value < 0 Then eventArgs.Cell.Value = Math.Abs(eventArgs.Cell.value)

            ' A blank charge amount becomes 0, but unlike the columns above a negative charge
            ' amount is left as entered.
            Case "CHGAMOUNT"
                If IsDBNull(eventArgs.Cell.Text) Or eventArgs.Cell.Text.Trim = "" Then
                    eventArgs.Cell.Value = 0
                End If

        End Select

        With gridBudgetExpense.ActiveRow

            ' Every edit, including one to BudgetID, stamps the row with the current time
            ' converted to UTC.
            .Cells("LastUpdated").Value = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

            Select Case UCase(eventArgs.Cell.Column.Key)

                Case "BUDGETID"
                    'Do Nothing

                Case "EMPLOYEEID", "EMPLOYEE"


                    If eventArgs.Cell.Text.Trim <> "" Then

                        eventArgs.Cell.Value = eventArgs.Cell.Text.Trim

                        If eventArgs.Cell.Column.Key.ToUpper = "EMPLOYEE" Then
                            dvEmployeeGroup.Sort = "EmployeeID"
                            ' DataView.Find searches on the Sort column, so Sort must be set
                            ' first. It returns -1 when the key is not found.
                            i = dvEmployeeGroup.Find(eventArgs.Cell.Text.Trim)
                        Else
                            dvEmp.Sort = "EmployeeID"
                            i = dvEmp.Find(eventArgs.Cell.Text.Trim)
                        End If

                        If i < 0 Then
                            ' An ID that is not in the list is cleared instead of being kept as
                            ' free text.
                            eventArgs.Cell.Value = ""
                        Else

                            ' The current amount, markup and taxes are saved only on rows that
                            ' have an expense or an expense group. They are written back below for
                            ' any field the fee schedule leaves blank.
                            If gridBudgetExpense.ActiveRow.Cells("ExpID").Text <> "" Or gridBudgetExpense.ActiveRow.Cells("XGID").Text <> "" Then 'This is a detailed row

                                'in case the cell was blank
                                lsAMT = gridBudgetExpense.ActiveRow.Cells("BEAmt").Value
                                lsMarkup = gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value
                                lsTax1 = gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value
                                lsTax2 = gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value
                                lsTax3 = gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value


                            End If
                            If eventArgs.Cell.Column.Key.ToUpper = "EMPLOYEEID" Then
                                ' A row holds either an employee or an employee group, never both,
                                ' so choosing an employee clears the group.
                                gridBudgetExpense.ActiveRow.Cells("EGID").Value = ""
                            End If

                            ' The fee schedule is consulted only when one is chosen on the form
                            ' and the row names an expense or an expense group. Otherwise the
                            ' row's rates are left untouched.
                            If cmbEFS.Text.Trim <> "" And eventArgs.Cell.Text <> "" And (gridBudgetExpense.ActiveRow.Cells("ExpID").Text <> "" Or gridBudgetExpense.ActiveRow.Cells("XGID").Text <> "") Then

                                ' Arguments are schedule, employee, employee group, expense,
                                ' expense group. The results come back in gs_EfsArray: 0 amount, 1
                                ' markup, 2 to 4 tax rates 1 to 3.
                                gf_EFSSearch(dvEFSD, cmbEFS.Text.Trim, eventArgs.Cell.Text, gridBudgetExpense.ActiveRow.Cells("EGID").Text, gridBudgetExpense.ActiveRow.Cells("ExpID").Text, gridBudgetExpense.ActiveRow.Cells("XGID").Text)

                                ' Each field is judged on its own. A blank entry means the
                                ' schedule has no value for it, so one row can mix schedule values
                                ' with kept values.
                                If gs_EfsArray(0).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = gs_EfsArray(0).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = lsAMT
                                End If

                                If gs_EfsArray(1).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = gs_EfsArray(1).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = lsMarkup
                                End If

                                If gs_EfsArray(2).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = gs_EfsArray(2).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = lsTax1
                                End If

                                If gs_EfsArray(3).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = gs_EfsArray(3).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = lsTax2
                                End If

                                If gs_EfsArray(4).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = gs_EfsArray(4).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = lsTax3
                                End If

                            End If

                        End If

                    End If

                Case "EGID", "EMPLOYEE"

                    If Trim(eventArgs.Cell.Text) <> "" Then

                        eventArgs.Cell.Value = eventArgs.Cell.Text.Trim

                        If eventArgs.Cell.Column.Key.ToUpper = "EMPLOYEE" Then
                            dvEmployeeGroup.Sort = "EmployeeID"
                            i = dvEmployeeGroup.Find(eventArgs.Cell.Text.Trim)
                        Else
                            dvEG.Sort = "EGID"
                            i = dvEG.Find(eventArgs.Cell.Text.Trim)
                        End If


                        If i < 0 Then
                            eventArgs.Cell.Value = ""
                        Else

                            If gridBudgetExpense.ActiveRow.Cells("ExpID").Text <> "" Or gridBudgetExpense.ActiveRow.Cells("XGID").Text <> "" Then 'This is a detailed row

                                'in case the cell was blank
                                lsAMT = gridBudgetExpense.ActiveRow.Cells("BEAmt").Value
                                lsMarkup = gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value
                                lsTax1 = gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value
                                lsTax2 = gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value
                                lsTax3 = gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value


                            End If

                            ' Choosing an employee group clears the employee, the mirror of the
                            ' employee branch above.
                            .Cells("EMPLOYEEID").Value = ""

                            If cmbEFS.Text.Trim <> "" And eventArgs.Cell.Text.Trim <> "" And (.Cells("ExpID").Text.Trim <> "" Or .Cells("XGID").Text.Trim <> "") Then

                                ' The group just entered is passed in the employee-group slot,
                                ' together with the row's current employee, expense and expense
                                ' group.
                                gf_EFSSearch(dvEFSD, cmbEFS.Text.Trim, .Cells("EmployeeID").Text, eventArgs.Cell.Text, .Cells("EXPID").Text, .Cells("XGID").Text)

                                If gs_EfsArray(0).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = gs_EfsArray(0).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = lsAMT

                                End If

                                If gs_EfsArray(1).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = gs_EfsArray(1).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = lsMarkup
                                End If

                                If gs_EfsArray(2).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = gs_EfsArray(2).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = lsTax1
                                End If

                                If gs_EfsArray(3).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = gs_EfsArray(3).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = lsTax2
                                End If

                                If gs_EfsArray(4).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = gs_EfsArray(4).Trim
                                Else ' no match in the EFS write back what was originally there
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = lsTax3
                                End If

                            End If

                        End If

                    End If

                Case "EXPID", "EXPENSE"

                    If eventArgs.Cell.Text.Trim <> "" Then

                        eventArgs.Cell.Value = eventArgs.Cell.Text.Trim

                        If eventArgs.Cell.Column.Key.ToUpper = "EXPENSE" Then
                            dvExpenseGroup.Sort = "ExpID"
                            i = dvExpenseGroup.Find(eventArgs.Cell.Text.Trim)
                        Else
                            dvEC.Sort = "ExpID"
                            i = dvEC.Find(eventArgs.Cell.Text.Trim)
                        End If
                        ' An unknown expense ID is cleared and the row's rates are not changed.
                        If i < 0 Then
                            eventArgs.Cell.Value = ""
                        Else
                            If eventArgs.Cell.Column.Key.ToUpper = "EXPENSE" Then
                                q1 = dvExpenseGroup(i).Item("ExpDescription") & ""
                                q2 = dvExpenseGroup(i).Item("ExpCost") & ""
                                q3 = dvExpenseGroup(i).Item("ExpMarkup") & ""
                                q4 = dvExpenseGroup(i).Item("Tax1_Rate") & ""
                                q5 = dvExpenseGroup(i).Item("Tax2_Rate") & ""
                                q6 = dvExpenseGroup(i).Item("Tax3_Rate") & ""
                            Else
                                q1 = dvEC(i).Item("ExpDescription") & ""
                                q2 = dvEC(i).Item("ExpCost") & ""
                                q3 = dvEC(i).Item("ExpMarkup") & ""
                                q4 = dvEC(i).Item("Tax1_Rate") & ""
                                q5 = dvEC(i).Item("Tax2_Rate") & ""
                                q6 = dvEC(i).Item("Tax3_Rate") & ""
                            End If

                            'in case there is no tax rate for the user read in the row
                            '**********************
                            If q4 = "" Then q4 = "0"
                            ' Blank cost, markup or tax values from the expense list are stored as
                            ' "0", so the grid never receives an empty number. The description is
                            ' not defaulted.
                            If q5 = "" Then q5 = "0"
                            If q6 = "" Then q6 = "0"
                            If q2 = "" Then q2 = "0"
                            If q3 = "" Then q3 = "0"

                            If eventArgs.Cell.Column.Key.ToUpper = "EXPID" Then
                                ' A row holds either an expense or an expense group, so choosing
                                ' an expense clears the group.
                                gridBudgetExpense.ActiveRow.Cells("XGID").Value = ""
                            End If

                            If cmbEFS.Text.Trim <> "" And eventArgs.Cell.Text <> "" And (gridBudgetExpense.ActiveRow.Cells("ExpID").Text <> "" Or gridBudgetExpense.ActiveRow.Cells("XGID").Text <> "") Then

                                ' The lookup uses the row's employee and group together with the
                                ' expense just chosen.
                                gf_EFSSearch(dvEFSD, Trim(cmbEFS.Text), Trim(.Cells("EmployeeID").Text), Trim(.Cells("EGID").Text), Trim(.Cells("ExpID").Text), Trim(.Cells("XGID").Text))

                                'change the Amount field to the value found in the EFS
                                If gs_EfsArray(0).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = gs_EfsArray(0).Trim
                                Else ' no match in the EFS write back what came with the expense
                                    ' With no schedule match, values fall back to the expense
                                    ' list's defaults rather than to what the row held before.
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = q2
                                End If

                                If gs_EfsArray(1).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = gs_EfsArray(1).Trim
                                Else ' no match in the EFS write back what came with the expense
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = q3
                                End If

                                If gs_EfsArray(2).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = gs_EfsArray(2).Trim
                                Else ' no match in the EFS write back what came with the expense
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = q4
                                End If

                                If gs_EfsArray(3).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = gs_EfsArray(3).Trim
                                Else ' no match in the EFS write back what came with the expense
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = q5
                                End If

                                If gs_EfsArray(4).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = gs_EfsArray(4).Trim
                                Else ' no match in the EFS write back what came with the expense
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = q6
                                End If
                            Else
                                ' Without a fee schedule, the row takes the cost, markup and taxes
                                ' straight from the expense list.
                                gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = q2
                                gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = q3
                                gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = q4
                                gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = q5
                                gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = q6
                            End If

                            If eventArgs.Cell.Column.Key.ToUpper = "EXPENSE" Then
                                q1 = dvExpenseGroup(i).Item("ExpDescription") & ""
                            Else
                                q1 = dvEC(i).Item("ExpDescription") & ""
                            End If
                            ' Choosing an expense always replaces the row description, including
                            ' any text typed by hand.
                            .Cells("BEDescription").Value = q1


                            'unit
                            If (.Cells("BEUnits").Text = "") Then
                                ' A blank quantity defaults to 1, while an existing quantity is
                                ' kept.
                                .Cells("BEUnits").Value = "1"
                            End If

                        End If


                    End If

                Case "XGID", "EXPENSE"
                    If Trim(eventArgs.Cell.Text) <> "" Then

                        eventArgs.Cell.Value = eventArgs.Cell.Text.Trim

                        If eventArgs.Cell.Column.Key.ToUpper = "EXPENSE" Then
                            dvExpenseGroup.Sort = "ExpID"
                            i = dvExpenseGroup.Find(eventArgs.Cell.Text.Trim)
                        Else
                            dvXG.Sort = "XGID"
                            i = dvXG.Find(eventArgs.Cell.Text.Trim)
                        End If


                        If i < 0 Then
                            eventArgs.Cell.Value = ""
                        Else

                            .Cells("ExpID").Value = "" 'reset the ExpenseID on the row, it will be filled in after grid processing

                            ' The description is read from the drop-down's selected row, not from
                            ' the expense-group view found above.
                            q7 = ExpenseDropDown.SelectedRow.Cells("ExpDescription").Text

                            ' Unlike the expense branch, this lookup needs an employee or employee
                            ' group on the row as well as a schedule.
                            If cmbEFS.Text.Trim <> "" And (Trim(.Cells("EmployeeID").Text) <> "" Or Trim(.Cells("EGID").Text) <> "") And Trim(eventArgs.Cell.Text) <> "" Then

                                ' ExpID was just cleared, so the schedule is searched by employee
                                ' or group and expense group only.
                                gf_EFSSearch(dvEFSD, Trim(cmbEFS.Text), Trim(.Cells("EmployeeID").Text), Trim(.Cells("EGID").Text), Trim(.Cells("ExpID").Text), Trim(eventArgs.Cell.Text))

                                If gs_EfsArray(0).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = gs_EfsArray(0).Trim
                                Else ' no match in the EFS, reset to zero
                                    ' Unlike the other branches, a missing schedule value resets
                                    ' the field to 0 instead of restoring an earlier value.
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = 0
                                End If

                                If gs_EfsArray(1).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = gs_EfsArray(1).Trim
                                Else ' no match in the EFS, reset to zero
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = 0
                                End If

                                If gs_EfsArray(2).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = gs_EfsArray(2).Trim
                                Else ' no match in the EFS, reset to zero
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = 0
                                End If

                                If gs_EfsArray(3).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = gs_EfsArray(3).Trim
                                Else ' no match in the EFS, reset to zero
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = 0
                                End If

                                If gs_EfsArray(4).Trim <> "" Then 'a match was found in the EFS.  override the previous values
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = gs_EfsArray(4).Trim
                                Else ' no match in the EFS, reset to zero
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = 0
                                End If
                            Else
                                ' With no schedule, or with no employee or group on the row, all
                                ' amounts and rates for the expense group start at 0.
                                gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = 0
                                gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = 0
                                gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = 0
                                gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = 0
                                gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = 0
                            End If

                            q1 = q7

                            .Cells("BEDescription").Value = q1

                            'unit
                            'if unit is blank, put in a '1'
                            If (.Cells("BEUnits").Text = "") Then
                                ' Same rule as for expenses: only a blank quantity is set to 1.
                                .Cells("BEUnits").Value = "1"
                            End If

                        End If


                    End If

                Case "BEDESCRIPTION"

                Case "BEUNITS"
                    ' Quantity, amount, markup or tax changes recalculate the edited row. By this
                    ' point the value has already been made non-blank and non-negative above.
                    fp_TotExpAmt(eventArgs.Cell.Row)

                Case "BEAMT"
                    fp_TotExpAmt(eventArgs.Cell.Row)

                Case "BEMARKUP"
                    fp_TotExpAmt(eventArgs.Cell.Row)

                Case "BETAX1_RATE"
                    fp_TotExpAmt(eventArgs.Cell.Row)

                Case "BETAX2_RATE"
                    fp_TotExpAmt(eventArgs.Cell.Row)

                Case "BETAX3_RATE"
                    fp_TotExpAmt(eventArgs.Cell.Row)

                Case "CHGAMOUNT"
                    ' A charge amount change recalculates markup. No row is passed here, unlike
                    ' the totals calls above.
                    fp_CalcMarkup()


            End Select

        End With

        ' Turns grid events back on. This is reached only when no error occurred.
        gridBudgetExpense.EventManager.AllEventsEnabled = True

        ' Stops here so a normal run does not fall into the error handler.
        Exit Sub

GridErr:

        ' On error all grid events are switched back on, so later edits still reach this
        ' handler and the other grid handlers. The error is then reported.
        gridBudgetExpense.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
        gridBudgetExpense.EventManager.AllEventsEnabled = True
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_gridBudgetExpense_AfterCellUpdate", False, True)
        ' Puts back the default cursor after the error report.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
