' Keeps the budget form's totals current and handles its help, new, row-delete and budget-delete
' commands. fp_TotExpAmt prices one expense row in the grid, while fp_BudgetExpenseTotal gets the
' expense total for the selected budget from the database. fp_BudgetTotal adds that total to the
' activity total label and the misc box. The totals must be refreshed in that order, because
' fp_BudgetTotal reads the labels the other two fill. The delete handlers save changes through the
' form's data adapters, write a line to the event log and then refresh the totals or reload the
' form.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmBudg
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prices one expense row as units times amount plus a markup percentage, then adds three tax
    ''' percentages taken on that marked-up amount. For example, units 2, amount 50, markup 10 and
    ''' tax1 5 give 100 + 10 = 110, then 110 + 5.5 = 115.5, which is written to chgAmount.
    ''' </summary>
    Private Sub fp_TotExpAmt(ByVal row As UltraGridRow)

        'To get Total Expense Amount
        Dim lsBEUnits, lsBEAmt, lsBEmarkup, lsBETax1_rate, lsBETax2_rate, lsBETax3_rate As String
        lsBEUnits = row.Cells("BEUnits").Text.Trim
        lsBEUnits = lsBEUnits & ""
        ' A blank cell means one unit. A cell whose text shows something but whose value is a
        ' database null also falls back to 1.
        If lsBEUnits = "" Then
            lsBEUnits = "1"
        Else
            If Not IsDBNull(row.Cells("BEUnits").Value) Then
                lsBEUnits = CStr(row.Cells("BEUnits").Value)
            Else
                lsBEUnits = "1"
            End If
        End If
        lsBEAmt = row.Cells("BEAmt").Text.Trim & ""
        If lsBEAmt = "" Then
            lsBEAmt = "0"
        Else
            If Not IsDBNull(row.Cells("BEAmt").Value) Then
                lsBEAmt = CStr(row.Cells("BEAmt").Value)
            Else
                lsBEAmt = "0"
            End If
        End If
        lsBEmarkup = row.Cells("BEMarkup").Text.Trim
        lsBEmarkup = lsBEmarkup & ""
        If lsBEmarkup = "" Then
            lsBEmarkup = "0"
        Else
            If Not IsDBNull(row.Cells("BEMarkup").Value) Then
                lsBEmarkup = CStr(row.Cells("BEMarkup").Value)
            Else
                lsBEmarkup = "0"
            End If
        End If
        ' Turns the markup percentage into a fraction, so 10 becomes 0.1.
        lsBEmarkup = CStr(CDbl(lsBEmarkup) * 0.01)
        'This calculates the multiplication of units per amt, plus markup.
        Dim TotAmt As String
        ' TotAmt is a String, so this Double result is stored as text and turned back into a
        ' number with CDbl below.
        TotAmt = (CDbl(lsBEUnits) * CDbl(lsBEAmt) + ((CDbl(lsBEmarkup) * (CDbl(lsBEUnits) * CDbl(lsBEAmt)))))
        lsBETax1_rate = row.Cells("BETax1_Rate").Text.Trim
        lsBETax1_rate = lsBETax1_rate & ""
        ' Unlike the fields above, the tax rates are read only from the cell text, and a blank
        ' rate counts as zero.
        If lsBETax1_rate = "" Then lsBETax1_rate = "0"
        lsBETax1_rate = CStr(CDbl(lsBETax1_rate) * 0.01)
        ' The variable now holds the tax amount on TotAmt, not the rate.
        lsBETax1_rate = CStr((CDbl(lsBETax1_rate) * CDbl(TotAmt)))
        lsBETax2_rate = row.Cells("BETax2_Rate").Text.Trim
        lsBETax2_rate = lsBETax2_rate & ""
        If lsBETax2_rate = "" Then lsBETax2_rate = "0"
        lsBETax2_rate = CStr((CDbl(lsBETax2_rate) * 0.01))
        lsBETax2_rate = CStr(CDbl(lsBETax2_rate) * CDbl(TotAmt))
        lsBETax3_rate = row.Cells("BETax3_Rate").Text.Trim
        lsBETax3_rate = lsBETax3_rate & ""
        If lsBETax3_rate = "" Then lsBETax3_rate = "0"
        lsBETax3_rate = CStr(CDbl(lsBETax3_rate) * 0.01)
        lsBETax3_rate = CStr(CDbl(lsBETax3_rate) * CDbl(TotAmt))
        TotAmt = CStr(CDbl(TotAmt) + CDbl(lsBETax1_rate) + CDbl(lsBETax2_rate) + CDbl(lsBETax3_rate))
        row.Cells("chgAmount").Value = FormatNumber(TotAmt, DecimalPlaces)

    End Sub
    Public Sub fp_BudgetExpenseTotal()
        Dim cmdBudgetTotal As OleDbCommand
        Dim lsBudgetTotal As String
        Dim dBudgetTotal As Double
        Try
            gp_cnGlobal(True)
            ' This is the same formula as fp_TotExpAmt, summed in SQL.
            lsBudgetTotal = "SELECT " & gf_BudgetExpenseSum() & " "
            lsBudgetTotal = lsBudgetTotal & " AS ExpenseTotal From BudgetExpense"
            lsBudgetTotal = lsBudgetTotal & " GROUP BY BudgetExpense.BudgetID"
            lsBudgetTotal = lsBudgetTotal & " HAVING (((BudgetExpense.BudgetID)=?));"
            ' The OleDb provider matches the "?" placeholder by position, so the single parameter
            ' added next fills it.
            cmdBudgetTotal = New OleDbCommand(lsBudgetTotal, cnGlobal)
            cmdBudgetTotal.Parameters.AddWithValue("?", Me.cmbBudgetID.Value & "")
            ' With no rows for this budget the result is Nothing, which becomes 0 here, as does a
            ' database null. Any error is reported through gp_ErrHandler.
            Dim loBudgetTotal As Object = cmdBudgetTotal.ExecuteScalar()
            If Not IsDBNull(loBudgetTotal) Then dBudgetTotal = loBudgetTotal
            ' A zero or negative sum is shown as a zero currency amount.
            If dBudgetTotal > 0 Then
                lblExpenseTot.Text = FormatCurrency(dBudgetTotal, DecimalPlaces)
            Else
                lblExpenseTot.Text = FormatCurrency("0", DecimalPlaces)
            End If
            ' Lets the label repaint before control returns to the caller.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            gp_ErrHandler(Err.Number, ex.Message, "frmBudg_fp_BudgetExpenseTotal()", False, False)
        End Try

        cmdBudgetTotal = Nothing
    End Sub
    Public Sub fp_BudgetTotal()
        'This calculates the budget total
        Dim lsActTotal As String
        Dim lsExpTotal As String
        Dim lsMiscTotal As String

        ' A blank label or box counts as "0" so that CDbl can parse it. The labels hold whatever
        ' the activity and expense total routines last wrote there.
        lsActTotal = lblActivityTot.Text.ToString & ""
        If lsActTotal = "" Then
            lsActTotal = 0
        End If

        lsExpTotal = lblExpenseTot.Text.ToString & ""
        If lsExpTotal = "" Then
            lsExpTotal = 0
        End If

        lsMiscTotal = mskMisc.Text.ToString & ""
        If lsMiscTotal = "" Then
            lsMiscTotal = 0
        End If
        lblBudgetTotal.Text = FormatCurrency(CDbl(lsActTotal) + CDbl(lsExpTotal) + CDbl(lsMiscTotal), DecimalPlaces)

    End Sub

    Private Sub cmdHelp_Click()
        On Error GoTo cmdHelp_Click_Error

        gp_ShowHelp(44, Me)

        Exit Sub

cmdHelp_Click_Error:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmBudget_cmdhelp_Click()", False, False)

    End Sub

    Public Sub cmdNew_Click()
        ' While a new record is already being added, the command does nothing.
        If blnAddedNew = True Then
            Exit Sub
        End If
        ' The New tool stays disabled while the dialog is open. Afterwards it is enabled again
        ' only when gi_BudgetSec(3) is 1.
        Me.TB.Tools("kNew").SharedProps.Enabled = False

        On Error GoTo cmdNew_Error
        'To ask for the ID of the project
        gs_Formload = "BUDGET"
        With frmPanSEB.DefInstance
            .ShowDialog(Me)
        End With

        If gi_BudgetSec(3) = 1 Then
            Me.TB.Tools("kNew").SharedProps.Enabled = True
        End If

        fbIsInAddNewEstimateMode = True

        ' Event log fields are separated by "~", Chr(246), "~".
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Budget~" & Chr(246) & "~New~" & Chr(246) & "~" & cmbBudgetID.Text.Trim())


        Exit Sub
cmdNew_Error:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_cmdNew_Click", False, True)
        ' On an error, the error path applies the same check as the normal path before enabling
        ' the New tool again.
        If gi_BudgetSec(3) = 1 Then
            Me.TB.Tools("kNew").SharedProps.Enabled = True
        End If
        Cursor.Current = Cursors.Default


    End Sub
    Private Sub cmdDelete_Click()
        'to delete the selected activity row
        On Error GoTo cmdDelete_Click_Error
        Cursor.Current = Cursors.WaitCursor

        ' The first tab removes rows from the activity grid, and any other tab removes rows from
        ' the expense grid.
        If Me.tabBudget.SelectedTab.Index = 0 Then

            If Me.gridBudgetActivity.Selected.Rows.Count < 1 Then
                MessageBox.Show("None of the " + gs_Budget_Cuslabels(0) + " entry is selected...", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Deleting rows here raises AfterRowsDeleted, and the handler below saves the
            ' deletions and recalculates the totals.
            Me.gridBudgetActivity.DeleteSelectedRows()
        Else
            If Me.gridBudgetExpense.Selected.Rows.Count < 1 Then
                MessageBox.Show("None of the " + gs_Budget_Cuslabels(0) + " entry is selected...", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.gridBudgetExpense.DeleteSelectedRows()
        End If

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.Default
        Exit Sub
cmdDelete_Click_Error:
        MsgBox("Error Occurred. FrmBudg_CmdDelete_Click" & ErrorToString(), MsgBoxStyle.Critical, " Error No. " & Err.Number)
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub gridBudgetActivity_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetActivity.AfterRowsDeleted


        On Error GoTo gridBudgetActivity_AfterRowsDeleted_Error
        'This updates the data set for deleting row.

        If dsBudget.HasChanges(DataRowState.Deleted) Then
            ' Only the rows marked deleted are passed to the adapter, so other pending edits in
            ' BjtActivity are not saved here.
            dAdapterActivity.Update(dsBudget.Tables("BjtActivity").Select(Nothing, Nothing, DataViewRowState.Deleted))
        End If
        ' The activity and expense totals are refreshed before fp_BudgetTotal, which adds up their
        ' labels.
        fp_BudgetActivityTotal()
        fp_BudgetExpenseTotal()
        fp_BudgetTotal()
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Budget~" & Chr(246) & "~Modify~" & Chr(246) & "~" & cmbBudgetID.Text.Trim())

        Exit Sub
gridBudgetActivity_AfterRowsDeleted_Error:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudget_gridBudgetActivity_AfterRowsDeleted()", False, True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdDeleteBudget_Click()
        'to delete the selected budget and all occurrences
        Dim lcmbDel As OleDbCommand
        Dim lsUpd As String

        ' If the Budg table is missing, the code carries on. Only an empty table ends the command
        ' early.
        If dsBudget.Tables("Budg") IsNot Nothing Then
            If dsBudget.Tables("Budg").Rows.Count < 1 Then
                Exit Sub
            End If
        End If

        On Error GoTo cmdDeleteBudget_Click_Error

        Dim liAns As Short
        Dim lsMsg As String
        lsMsg = "Are you sure you want to delete this " + gs_Budget_Cuslabels(0) + "?"
        ' Button2 makes No the default. MessageBox returns a DialogResult, and comparing it to
        ' MsgBoxResult.Yes works because both give Yes the value 6.
        liAns = MessageBox.Show(lsMsg, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If liAns = MsgBoxResult.Yes Then

            Dim lsCurrBudgetID As String
            'Check whether project exists using this budget
            Dim lsSQL As String
            Dim lsResult As String
            lsCurrBudgetID = cmbBudgetID.Value
            ' Errors are ignored during the project count, so a failed query leaves lsResult empty
            ' and the budget is deleted without the second prompt.
            On Error Resume Next
            ' Single quotes in the ID are doubled, because the ID is placed inside a quoted SQL
            ' literal here and in the Select filter below.
            lsSQL = "SELECT COUNT(BudgetID) FROM Project WHERE BudgetID = '" & Replace(lsCurrBudgetID, "'", "''") & "';"
            lsResult = gf_ExecuteQueryScalar(lsSQL, cnGlobal)

            If lsResult = "" Or lsResult = "0" Then
            Else
                lsMsg = "The budget you are about to delete is assigned to " & lsResult & " " & gs_Project_CusLabels(0) & "(s)." & vbCrLf & vbCrLf
                lsMsg = lsMsg & "Are you sure you want to delete this budget?" & vbCrLf
                If MessageBox.Show(lsMsg, "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            On Error GoTo cmdDeleteBudget_Click_Error
            'Delete the corresponding record
            Dim lrowBudgDelDataCur() As DataRow
            lrowBudgDelDataCur = dsBudget.Tables("Budg").Select("BudgetID='" & Replace(lsCurrBudgetID, "'", "''") & "'")
            If lrowBudgDelDataCur.Length > 0 Then
                ' Only the first matching row is deleted, and dAdapterGen then sends that deletion
                ' to the database.
                lrowBudgDelDataCur(0).Delete()
                dAdapterGen.Update(dsBudget.Tables("Budg"))

                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Budget~" & Chr(246) & "~Delete~" & Chr(246) & "~" & cmbBudgetID.Text.Trim())

                lcmbDel = New OleDbCommand()
                ' Projects that used the deleted budget are left with no budget instead of
                ' pointing at a missing ID.
                lsUpd = "UPDATE Project SET BudgetID = NULL WHERE BudgetID = ?"
                gp_cnGlobal(True)
                With lcmbDel
                    .CommandType = CommandType.Text
                    .CommandText = lsUpd
                    .Parameters.AddWithValue("?", lsCurrBudgetID & "")
                    .Connection = cnGlobal
                    ' The timeout comes from the registry and falls back to "90" when no setting
                    ' is stored.
                    .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                    .ExecuteNonQuery()
                    .Dispose()
                End With
                ' After the delete, the combo moves to its first budget. If no budgets remain, the
                ' combo is cleared and both grids are locked. fp_GetBudgetDetails then reloads the
                ' form for that selection.
                If dsBudget.Tables("Budg").Rows.Count > 0 Then
                    cmbBudgetID.Text = cmbBudgetID.Rows(0).Cells("BudgetID").Value
                Else
                    cmbBudgetID.Text = ""
                    gridBudgetActivity.Enabled = False
                    gridBudgetExpense.Enabled = False
                End If
                fp_GetBudgetDetails()
            End If


        End If

        Exit Sub
cmdDeleteBudget_Click_Error:
        MsgBox("Error Occurred. FrmBudg_CmdDelete_Click" & ErrorToString(), MsgBoxStyle.Critical, " Error No. " & Err.Number)
    End Sub


End Class
