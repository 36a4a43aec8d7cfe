' Keeps a budget estimate's expense grid consistent and saved. Each edited expense row is
' normalized, filled from expense-code and fee-schedule lookups, recalculated, and then written
' back through the data adapters, after which budget totals are refreshed. fp_CalcMarkup works
' backward from a typed charge amount to a markup percentage. Grid events are switched off around
' programmatic cell writes so that the cell-update handler does not run again on its own changes.
' The budget ID and fee schedule handlers reload data into dsBudget. Saving, deleting and row
' updates each append a log line keyed by user and budget ID.
Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form

#Region " Markup Calculation "
    ''' <summary>
    ''' Derives markup from the active row's charge amount as (charge / (units × amount × tax
    ''' factor) − 1) × 100. For example, units 2, amount 50 and tax rates 5 and 3 give a factor of
    ''' 1.08 and a base cost of 108; a charge of 135 gives 135 / 108 = 1.25, so the markup is 25.
    ''' Any exception is swallowed, leaving the row as it was.
    ''' </summary>
    Private Sub fp_CalcMarkup()
        Dim ls_budamt, ls_chgamt, ls_markup As String
        Dim ls_tax1, ls_tax2, ls_tax3 As String
        Dim ls_unit, ls_tax As String
        Try
            With gridBudgetExpense.ActiveRow

                ' A blank units cell counts as one unit.
                ls_unit = Trim(.Cells("BEUnits").Text) & ""
                If ls_unit = "" Then ls_unit = "1"
                ls_budamt = Trim(.Cells("BEAmt").Text) & ""
                ' A blank or zero amount, or zero units, leaves the row untouched; this also keeps
                ' the divisor used for the markup from being zero.
                If ls_budamt = "" Then ls_budamt = "0" : Exit Sub
                If CDec(ls_budamt) = 0 Then Exit Sub
                If CDec(ls_unit) = 0 Then Exit Sub

                ls_tax1 = Trim(.Cells("betax1_rate").Text) & ""
                If ls_tax1 = "" Then ls_tax1 = "0"
                ' Rates are entered as percentages and turned into fractions. Values move between
                ' String and Double through implicit conversion, since the variables are Strings.
                ls_tax1 = CDbl(ls_tax1) * 0.01
                ls_tax1 = CDbl(ls_tax1)

                ls_tax2 = Trim(.Cells("betax2_rate").Text) & ""
                If ls_tax2 = "" Then ls_tax2 = "0"
                ls_tax2 = CDbl(ls_tax2) * 0.01
                ls_tax2 = CDbl(ls_tax2)

                ls_tax3 = Trim(.Cells("betax3_rate").Text) & ""
                If ls_tax3 = "" Then ls_tax3 = "0"
                ls_tax3 = CDbl(ls_tax3) * 0.01
                ls_tax3 = CDbl(ls_tax3)

                ' Builds the tax multiplier, e.g. rates 5, 3 and 0 give 1.08.
                ls_tax = 1 + ls_tax1 + ls_tax2 + ls_tax3
                ' Read through Value rather than Text; a null charge makes the string assignment
                ' or CDec throw, and the Catch then ends the method with no change.
                ls_chgamt = .Cells("chgAmount").Value

                ' A charge below cost is raised to cost with zero markup. With units 2, amount 50
                ' and factor 1.08, a charge of 100 becomes 108.
                If CDbl(ls_unit) * CDbl(ls_budamt) * CDbl(ls_tax) > CDec(ls_chgamt) Then
                    .Cells("chgAmount").Value = CDbl(ls_unit) * CDbl(ls_budamt) * CDbl(ls_tax)
                    .Cells("BEMarkup").Value = 0
                    Exit Sub
                End If

                ls_markup = CDbl(ls_chgamt) / (CDbl(ls_unit) * CDbl(ls_budamt) * CDbl(ls_tax))
                ls_markup = CDbl(ls_markup) - 1
                ls_markup = CDbl(ls_markup) * 100

                ' Events are off so writing BEMarkup does not fire AfterCellUpdate and recompute
                ' the row; they are switched back on unconditionally afterward.
                gridBudgetExpense.EventManager.AllEventsEnabled = False
                .Cells("BEMarkup").Value = ls_markup
                gridBudgetExpense.EventManager.AllEventsEnabled = True
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Acts only when the ID differs from fs_LastID. It moves the currency manager to the selected
    ''' row so bound controls follow it, then loads the estimate details. If the list has rows but
    ''' nothing is selected, it warns and returns without loading. An empty list skips the
    ''' positioning but still loads.
    ''' </summary>
    Private Sub cmbBudgetID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBudgetID.Leave
        On Error GoTo errHand
        If fs_LastID <> cmbBudgetID.Value Then
            If cmbBudgetID.Rows.Count > 0 Then
                If cmbBudgetID.SelectedRow Is Nothing Then
                    MessageBox.Show("Please enter a valid ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                cMgr.Position = cmbBudgetID.SelectedRow.Index
            End If

            ' DoEvents lets the wait cursor paint before the load blocks the UI.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            fp_GetEstimateDetails()
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
        Exit Sub
errHand:
        ' On error the failure is reported and the cursor is restored, so it is not left as a wait
        ' cursor.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimate_cmbBudgetID_LostFocus", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbEmpID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmpID.KeyDown
        Dim lcb As Infragistics.Win.UltraWinGrid.UltraCombo
        ' The cast gives the shared key helper a typed combo; an invalid cast would throw, since
        ' this handler has no error trap.
        lcb = CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo)
        Call gp_ddkeyup(e, lcb, True)
        sender = lcb
    End Sub

    ''' <summary>
    ''' Reloads the FeeScheduleDetail rows for the chosen fee schedule into table FSD and rebuilds
    ''' dvFSD over them. A blank selection keeps the previously loaded detail.
    ''' </summary>
    Private Sub cmbFS_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFS.AfterCloseUp
        On Error Resume Next
        On Error GoTo errHand
        Dim ls_sql As String
        Dim ldAdapterGen As Object

        If Trim(cmbFS.Text) <> "" Then
            If dsBudget.Tables("FSD") IsNot Nothing Then
                ' Existing rows are cleared first; otherwise Fill would add the new schedule's
                ' rows to those of the previous one.
                dsBudget.Tables("FSD").Clear()
                dvFSD = Nothing
            End If
            ' OleDb binds the ? placeholder by position, so the parameter name does not matter.
            ls_sql = "SELECT * FROM FeeScheduleDetail WHERE FSID = ?;"

            Dim lcmd As New System.Data.OleDb.OleDbCommand(ls_sql, cnGlobal)
            lcmd.Parameters.AddWithValue("@FSID", cmbFS.Text.Trim)
            ldAdapterGen = New System.Data.OleDb.OleDbDataAdapter(lcmd)
            ldAdapterGen.Fill(dsBudget, "FSD")
            dvFSD = New DataView(dsBudget.Tables("FSD"))
            dsBudget.Tables("FSD").Dispose()
        End If
        Exit Sub
errHand:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimate_cmbFS_AfterCloseUp", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbFS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFS.KeyDown
        Call gp_ddkeyup(e, cmbFS, True)
    End Sub

    ''' <summary>
    ''' Saves the current budget header. Pending edits are committed before the change check so the
    ''' last edit is included. Only modified rows trigger the update, followed by AcceptChanges,
    ''' leaving add-new mode, a confirmation and a log entry.
    ''' </summary>
    Private Sub cmdUpdate_Click()
        On Error GoTo errHand

        ' With no budgets loaded there is nothing to save.
        If cmbBudgetID.Rows.Count < 1 Then Exit Sub
        Dim Mlngvalue As Integer
        ' A non-numeric or blank misc field becomes 0; an out-of-range number makes CInt throw
        ' into errHand.
        If Not IsNumeric(Me.mskMisc.Text) Or Trim(mskMisc.Text) = "" Then
            Mlngvalue = 0
        Else
            Mlngvalue = CInt(mskMisc.Text)
        End If

        Call lp_Summary()
        gp_WriteFocused(Me)
        ' EndCurrentEdit pushes the bound controls' values into the current row; without it
        ' HasChanges could miss the last edit.
        cMgr.EndCurrentEdit()
        If (dsBudget.HasChanges(DataRowState.Modified)) Then
            dAdapterGen.Update(dsBudget.Tables("Budg"))
            dsBudget.Tables("Budg").AcceptChanges()

            fbIsInAddNewEstimateMode = False

            gp_ShowConfirmMessage("Data Updated Successfully!", True)
            ' The log record holds the user, "Estimate", "Modify" and the budget ID, separated by
            ' "~" and Chr(246).
            Dim lsMsg() As String = {gs_UserID, "~", Chr(246), "~Estimate~", Chr(246), "~Modify~", Chr(246), "~", cmbBudgetID.Text.Trim}
            WriteToEventLogFile(String.Concat(lsMsg))
        End If
        Exit Sub
errHand:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimate_cmdUpdate_Click", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbBudgetID_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBudgetID.BeforeDropDown
        ' Opening the list with no active row preselects the first row.
        If cmbBudgetID.ActiveRow Is Nothing And cmbBudgetID.Rows.Count > 0 Then
            cmbBudgetID.SelectedRow = cmbBudgetID.Rows.Item(0)
        End If
    End Sub

    Private Sub gridBudgetExpense_AfterCellCancelUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBudgetExpense.AfterCellCancelUpdate
    End Sub

    ''' <summary>
    ''' Skipped while a new row is being added. Otherwise it normalizes the edited numeric cell,
    ''' stamps LastUpdated in UTC, then acts by column. Events stay disabled throughout so its own
    ''' cell writes do not re-enter it. The error path re-enables them too, so the grid is not left
    ''' silent.
    ''' </summary>
    Private Sub gridBudgetExpense_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBudgetExpense.AfterCellUpdate
        Dim ll_index As Integer
        Dim ls_exp_desc, ls_markup As String
        Dim ls_exp_cost As String
        Dim ls_tax1, ls_tax2, ls_tax3 As String


        If gb_AddNewinProgress = True Then Exit Sub

        On Error GoTo errHand

        Call fp_CellChange(gridBudgetExpense, gridBudgetExpense.ActiveCell)

        gridBudgetExpense.EventManager.AllEventsEnabled = False

        Select Case UCase(e.Cell.Column.Key)
            Case "BEUNITS", "BEMARKUP", "BETAX1_RATE", "BETAX2_RATE", "BETAX3_RATE"
                ' Blank cells become 0. Negative units, markup, tax rates and amount are made
                ' positive; a negative charge amount is kept.
                If IsDBNull(e.Cell.Text) Or e.Cell.Text.Trim() = "" Then
                    e.Cell.Value = 0
                End If
                If e.Cell.Value < 0 Then e.Cell.Value = Math.Abs(e.Cell.Value)
            Case "BEAMT"
                If IsDBNull(e.Cell.Text) Or e.Cell.Text.Trim() = "" Then
                    e.Cell.Value = 0
                End If
                If e.Cell.Value < 0 Then e.Cell.Value = Math.Abs(e.Cell.Value)
            Case "CHGAMOUNT"
                If IsDBNull(e.Cell.Text) Or e.Cell.Text.Trim() = "" Then
                    e.Cell.Value = 0
                End If

        End Select

        With gridBudgetExpense.ActiveRow
            ' The local time is converted to UTC before it is stored.
            .Cells("LastUpdated").Value = TimeZone.CurrentTimeZone.ToUniversalTime(Now)

            Select Case UCase(e.Cell.Column.Key)
                Case "BUDGETID"
                    'Do nothing here...
                Case "EXPID"
                    '*************************************************************************************
                    '   Description:
                    '       Used AfterCellUpdate to both validate Expense ID and update
                    '       the grid row.
                    '
                    '	Modified: 9/20/03
                    '*************************************************************************************
                    'Only research data when the Exp ID is valid

                    If e.Cell.Text.Trim() <> "" Then
                        e.Cell.Value = e.Cell.Text.Trim()
                        ' Find needs the view sorted on ExpID. An unknown ID clears the cell, so
                        ' the row keeps its previous amounts.
                        dvEC.Sort = "ExpID"
                        ll_index = dvEC.Find(e.Cell.Text.Trim())

                        If ll_index < 0 Then
                            e.Cell.Value = ""
                        Else
                            ls_exp_desc = dvEC.Item(ll_index).Item("ExpDescription") & ""
                            ls_exp_cost = dvEC.Item(ll_index).Item("ExpCost") & ""
                            ls_markup = dvEC.Item(ll_index).Item("ExpMarkup") & ""
                            ls_tax1 = dvEC.Item(ll_index).Item("Tax1_Rate") & ""
                            ls_tax2 = dvEC.Item(ll_index).Item("Tax2_Rate") & ""
                            ls_tax3 = dvEC.Item(ll_index).Item("Tax3_Rate") & ""

                            ' Missing expense-code values default to zero.
                            If ls_tax1 = "" Then ls_tax1 = "0"
                            If ls_tax2 = "" Then ls_tax2 = "0"
                            If ls_tax3 = "" Then ls_tax3 = "0"
                            If ls_exp_cost = "" Then ls_exp_cost = "0"
                            If ls_markup = "" Then ls_markup = "0"


                            ' XGID is cleared before the search, so the second half of the
                            ' condition reduces to ExpID being non-blank.
                            gridBudgetExpense.ActiveRow.Cells("XGID").Value = ""
                            If cmbEFS.Text.Trim <> "" And e.Cell.Text <> "" And (gridBudgetExpense.ActiveRow.Cells("ExpID").Text <> "" Or gridBudgetExpense.ActiveRow.Cells("XGID").Text <> "") Then
                                ' gf_EFSSearch fills gs_EfsArray: slot 0 is the amount, 1 the
                                ' markup and 2–4 the tax rates. Each non-blank slot overrides the
                                ' expense-code default on its own. For example, a schedule amount
                                ' of 40 with a blank markup gives amount 40 and the expense code's
                                ' markup.
                                Call gf_EFSSearch(dvEFSD, Trim(cmbEFS.Text), Trim(.Cells("EmployeeID").Text), Trim(.Cells("EGID").Text), Trim(.Cells("ExpID").Text), Trim(.Cells("XGID").Text))
                                If gs_EfsArray(0).Trim <> "" Then
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = gs_EfsArray(0).Trim
                                Else
                                    gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = ls_exp_cost
                                End If

                                If gs_EfsArray(1).Trim <> "" Then
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = gs_EfsArray(1).Trim
                                Else
                                    gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = ls_markup
                                End If

                                If gs_EfsArray(2).Trim <> "" Then
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = gs_EfsArray(2).Trim
                                Else
                                    gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = ls_tax1
                                End If

                                If gs_EfsArray(3).Trim <> "" Then
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = gs_EfsArray(3).Trim
                                Else
                                    gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = ls_tax2
                                End If

                                If gs_EfsArray(4).Trim <> "" Then
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = gs_EfsArray(4).Trim
                                Else
                                    gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = ls_tax3
                                End If
                            Else
                                ' With no fee schedule selected, the expense-code values are used
                                ' unchanged.
                                gridBudgetExpense.ActiveRow.Cells("BEAmt").Value = ls_exp_cost
                                gridBudgetExpense.ActiveRow.Cells("BEMarkup").Value = ls_markup
                                gridBudgetExpense.ActiveRow.Cells("BETax1_Rate").Value = ls_tax1
                                gridBudgetExpense.ActiveRow.Cells("BETax2_Rate").Value = ls_tax2
                                gridBudgetExpense.ActiveRow.Cells("BETax3_Rate").Value = ls_tax3
                            End If

                            ls_exp_desc = dvEC.Item(ll_index).Item("ExpDescription") & ""
                            .Cells("BEDescription").Value = ls_exp_desc

                            ' Choosing a new expense resets units to 1 before the row total is
                            ' recomputed.
                            .Cells("BEUnits").Value = "1"
                            Call fp_TotExpAmt(gridBudgetExpense.ActiveRow)

                        End If

                    End If

                Case "BEDESCRIPTION"
                    'Do nothing ...

                Case "BEUNITS", "BEAMT", "BEMARKUP", "BETAX1_RATE", "BETAX2_RATE", "BETAX3_RATE"
                    ' Cost inputs recompute the row forward; a typed charge amount instead derives
                    ' the markup.
                    Call fp_TotExpAmt(e.Cell.Row)
                Case "CHGAMOUNT"
                    Call fp_CalcMarkup()
            End Select
        End With

        gridBudgetExpense.EventManager.AllEventsEnabled = True
        Exit Sub
errHand:
        gridBudgetExpense.EventManager.AllEventsEnabled = True
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimate_gridBudgetExpense_AfterCellUpdate", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub gridBudgetExpense_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetExpense.AfterRowsDeleted
        On Error GoTo errHand

        If dsBudget.HasChanges(DataRowState.Deleted) Then
            ' Only rows in the Deleted state are passed, so other pending edits stay unsaved. The
            ' activity, expense and overall totals are then recomputed in that order.
            OleDbDataAdapter1.Update(dsBudget.Tables("BjtExpense").Select(Nothing, Nothing, DataViewRowState.Deleted))
        End If
        Call fp_BudgetActivityTotal()
        Call fp_BudgetExpenseTotal()
        Call fp_BudgetTotal()

        Dim lsMsg() As String = {gs_UserID, "~", Chr(246), "~Estimate~", Chr(246), "~Modify~", Chr(246), "~", cmbBudgetID.Text.Trim}
        WriteToEventLogFile(String.Concat(lsMsg))

        Exit Sub
errHand:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimateet_gridBudgetExpense_AfterRowsDeleted()", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    '**********************************************************************
    '
    '   Sub : GridBudgetExpense_AfterRowUpdate
    '
    '   Description:
    '
    '       Update expense after cell changes.
    '       Accounts for both grid changes and changes made to a new row. 
    '**********************************************************************
    Private Sub gridBudgetExpense_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridBudgetExpense.AfterRowUpdate
        ' Skipped during add-new. Otherwise it saves only Added rows in add-new mode and only
        ' modified rows otherwise, so changes in the other state wait for a later update. Totals
        ' are then refreshed and the change is logged.
        On Error GoTo errHand
        If gb_AddNewinProgress = True Then Exit Sub
        If fbIsAddNewMode Then
            OleDbDataAdapter1.Update(dsBudget.Tables("bjtExpense").Select(Nothing, Nothing, DataViewRowState.Added))
        Else
            OleDbDataAdapter1.Update(dsBudget.Tables("bjtExpense").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
        End If

        Call fp_BudgetExpenseTotal()
        Call fp_BudgetTotal()

        Dim lsMsg() As String = {gs_UserID, "~", Chr(246), "~Estimate~", Chr(246), "~Modify~", Chr(246), "~", cmbBudgetID.Text.Trim}
        WriteToEventLogFile(String.Concat(lsMsg))
        Exit Sub
errHand:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEstimateet_gridBudgetExpense_AfterRowUpdate()", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
