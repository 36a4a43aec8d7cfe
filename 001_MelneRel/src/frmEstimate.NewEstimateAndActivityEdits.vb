' Creates a new estimate, or a budget made from an estimate, by copying a chosen budget row under
' a new ID and, for the "BudgetID" type, copying its activity and expense rows as well. It also
' keeps the activity grid's hours, rates, totals and saved rows in step while the user edits.
' fp_NewEstimate reads the new ID and description from frmPanSEB.DefInstance and writes the header
' through dAdapterGen. It then saves the copied children through dAdapterActivity and
' OleDbDataAdapter1. fp_RefreshEstimates rebuilds dAdapterGen and reloads the estimate list bound
' to cmbBudgetID. The grid handlers stand aside while gb_AddNewinProgress is set, and they switch
' off grid events while they write cells so that their own writes do not fire them again.
Imports System.Drawing.Color
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NewType is ByRef and is set to "BLANK" when BudgetID matches no loaded row, so the caller
    ''' sees the change and no child rows are copied. IsEstimateToBudget turns the copy into a
    ''' budget: IsEstimate becomes 0, blank activity and expense codes are left out, and group
    ''' fields are reset.
    ''' </summary>
    Public Sub fp_NewEstimate(ByRef NewType As String, ByRef BudgetID As String, Optional ByVal IsEstimateToBudget As Boolean = False)
        Dim rowSeek As DataRow()
        Dim Row1 As DataRow
        Dim dadapter1 As OleDbDataAdapter
        Dim dsTemp As DataSet
        Dim sCommand As String
        Dim command1 As OleDbCommand
        Dim i As Integer

        ' Any failure jumps to L0, which only shows a message, so anything saved before the
        ' failure stays in the database.
        On Error GoTo L0

        'Open connection.
        gp_cnGlobal(True)

        Row1 = dsBudget.Tables("Budg").NewRow()

        ' Single quotes are doubled so the ID is safe inside the filter expression; for example,
        ' A'1 becomes 'A''1'.
        rowSeek = dsBudget.Tables("Budg").Select("BudgetID='" & Replace(BudgetID, "'", "''") & "'")
        If rowSeek.Length > 0 Then
            ' Copies every column of the source, including fields that are not overwritten below,
            ' such as FSID and BudgetMiscAmt; when there is no source, the new row starts empty.
            Row1.ItemArray = rowSeek(0).ItemArray
        Else
            NewType = "BLANK"
        End If

        With frmPanSEB.DefInstance

            'following lines change the data of the copied Budget with the new data provided by the user
            Row1.BeginEdit()

            Row1("BudgetID") = .txtNewID.Text.Trim ' New BudgetID
            Row1("Islocked") = 0

            ' -1 marks an estimate, which is the value fp_RefreshEstimates filters on; 0 makes a
            ' budget, which that list will not show.
            If IsEstimateToBudget = True Then
                Row1("IsEstimate") = 0
            Else
                Row1("IsEstimate") = -1   'New Estimate
            End If
            chkApprove.CheckState = CheckState.Unchecked

            ' When the new description is blank, the description copied from the source row is
            ' kept.
            If .txtNewDesc.Text.Trim <> "" Then
                Row1("BudgetGroupDesc") = .txtNewDesc.Text.Trim
            End If
            ' With gbRUDNurBudg set, the new record is owned by the current user, the same user
            ' that fp_RefreshEstimates filters on.
            If gbRUDNurBudg = True Then

                Row1("EmployeeID") = gs_UserID
                cmbEmpID.Text = gs_UserID
            End If

            Row1("Status") = "Active"

            Row1.EndEdit()


            dsBudget.Tables("budg").Rows.Add(Row1)

            ' The header is saved before any child rows, through the commands generated by the
            ' command builder set up in fp_RefreshEstimates.
            dAdapterGen.Update(dsBudget.Tables("budg"))

            Row1 = Nothing
            rowSeek = Nothing

            ' After a conversion the list is reloaded, and the new budget drops out of it because
            ' the list query only selects estimates.
            If IsEstimateToBudget = True Then
                fp_RefreshEstimates()
            End If
            ' Pending edits are discarded and the tables are emptied, so only the copied rows
            ' below are in the Added state when they are saved.
            dsBudget.Tables("BjtActivity").RejectChanges()
            dsBudget.Tables("BjtExpense").RejectChanges()
            If dsBudget.Tables("BjtActivity") Is Nothing = False Then
                dsBudget.Tables("BjtActivity").Clear()
            End If
            If dsBudget.Tables("BjtExpense") Is Nothing = False Then
                dsBudget.Tables("BjtExpense").Clear()
            End If

            dsTemp = New DataSet

            ' Only "BudgetID" copies children; "BLANK" or any other type leaves the new record
            ' without activities or expenses.
            Select Case NewType

                Case "BudgetID"

                    'Copy the rows of the source estimate into new rows in the destination table.
                    If IsEstimateToBudget = True Then
                        ' A budget takes only activity rows that have an ActivityID.
                        sCommand = "SELECT  BudgetActivity.EmployeeID, " & _
                               "BudgetActivity.EGID, " & _
                               "BudgetActivity.ActivityID, " & _
                               "BudgetActivity.AGID, " & _
                               "BudgetActivity.BADescription, " & _
                               "BudgetActivity.BAHours, " & _
                               "BudgetActivity.BARate, " & _
                               "BudgetActivity.BAID, " & _
                               " BudgetActivity.BudgetID ," & _
                               "BudgetActivity.LastUpdated, " & _
                               "BudgetActivity.QBLinkID " & _
                               "FROM BudgetActivity " & _
                               "WHERE BudgetActivity.BudgetID = ? AND BudgetActivity.ActivityID <> ''"
                    Else
                        sCommand = "SELECT  BudgetActivity.EmployeeID, " & _
                                   "BudgetActivity.EGID, " & _
                                   "BudgetActivity.ActivityID, " & _
                                   "BudgetActivity.AGID, " & _
                                   "BudgetActivity.BADescription, " & _
                                   "BudgetActivity.BAHours, " & _
                                   "BudgetActivity.BARate, " & _
                                   "BudgetActivity.BAID, " & _
                                   " BudgetActivity.BudgetID ," & _
                                   "BudgetActivity.LastUpdated, " & _
                                   "BudgetActivity.QBLinkID " & _
                                   "FROM BudgetActivity " & _
                                   "WHERE BudgetActivity.BudgetID = ?"
                    End If

                    command1 = New OleDbCommand(sCommand, cnGlobal)
                    ' The value fills the positional ? placeholder; appending "" turns a Nothing
                    ' ID into an empty string.
                    command1.Parameters.AddWithValue("BudgetID", BudgetID & "")
                    dadapter1 = New OleDbDataAdapter(command1)  'Take a new adapter not dAdapterGen

                    ' The source rows go into a separate dataset, so the bound tables in dsBudget
                    ' stay untouched until the copies are added.
                    dadapter1.Fill(dsTemp, "Source")

                    If dsBudget.Tables("BjtActivity") Is Nothing = False Then
                        dsBudget.Tables("BjtActivity").Clear()
                    End If

                    For i = 0 To dsTemp.Tables("Source").Rows.Count - 1

                        Row1 = dsBudget.Tables("BjtActivity").NewRow()
                        ' ItemArray assigns values by position, so the order of the SELECT columns
                        ' must line up with the columns of BjtActivity.
                        Row1.ItemArray = dsTemp.Tables("Source").Rows(i).ItemArray
                        Row1("BudgetID") = .txtNewID.Text.Trim ' new Budget Id

                        ' A fresh key for each copy keeps it apart from the source row's BAID.
                        Row1("BAID") = System.Guid.NewGuid
                        Row1("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
                        If IsEstimateToBudget = True Then
                            ' Rows copied into a budget get the group "ALL" in place of the
                            ' estimate's EGID.
                            Row1("EGID") = "ALL"
                        End If

                        dsBudget.Tables("BjtActivity").Rows.Add(Row1)

                    Next

                    Row1 = Nothing

                    ' The save is skipped when the source had no activity rows.
                    If dsBudget.HasChanges(DataRowState.Added) = True Then


                        dAdapterActivity.Update(dsBudget.Tables("BjtActivity"))
                    End If
                    dadapter1 = Nothing

                    '/*now handle the expenses*/
                    If IsEstimateToBudget = True Then
                        sCommand = "SELECT BudgetExpense.EmployeeID, " & _
                        "BudgetExpense.EGID, " & _
                        "BudgetExpense.ExpID, " & _
                        "BudgetExpense.XGID, " & _
                        "BudgetExpense.BEDescription, " & _
                        "BudgetExpense.BEUnits, " & _
                        "BudgetExpense.BEAmt, " & _
                        "BudgetExpense.BEMarkup, " & _
                        "BudgetExpense.BETax1_Rate, " & _
                        "BudgetExpense.BETax2_Rate, " & _
                        "BudgetExpense.BETax3_Rate, " & _
                        "BudgetExpense.BudgetID, " & _
                        "BudgetExpense.BEID, " & _
                        "BudgetExpense.LastUpdated, " & _
                        "BudgetExpense.QBLinkID " & _
                        "FROM BudgetExpense WHERE BudgetExpense.BudgetID=? AND BudgetExpense.ExpID <> ''"
                    Else
                        sCommand = "SELECT BudgetExpense.EmployeeID, " & _
                       "BudgetExpense.EGID, " & _
                       "BudgetExpense.ExpID, " & _
                       "BudgetExpense.XGID, " & _
                       "BudgetExpense.BEDescription, " & _
                       "BudgetExpense.BEUnits, " & _
                       "BudgetExpense.BEAmt, " & _
                       "BudgetExpense.BEMarkup, " & _
                       "BudgetExpense.BETax1_Rate, " & _
                       "BudgetExpense.BETax2_Rate, " & _
                       "BudgetExpense.BETax3_Rate, " & _
                       "BudgetExpense.BudgetID, " & _
                       "BudgetExpense.BEID, " & _
                       "BudgetExpense.LastUpdated, " & _
                       "BudgetExpense.QBLinkID " & _
                       "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"
                    End If

                    ' The same command is reused, so the old parameter is cleared first and
                    ' exactly one value is bound to the single ?.
                    command1.CommandText = sCommand
                    command1.Parameters.Clear()
                    command1.Parameters.AddWithValue("BudgetID", BudgetID & "")
                    dadapter1 = New OleDbDataAdapter(command1)
                    ' Like the activity query, the expense query for a budget leaves out rows with
                    ' an empty ExpID.
                    dadapter1.Fill(dsTemp, "SourceExp")

                    If dsBudget.Tables("BjtExpense") Is Nothing = False Then
                        dsBudget.Tables("BjtExpense").Clear()
                    End If

                    For i = 0 To dsTemp.Tables("SourceExp").Rows.Count - 1

                        Row1 = dsBudget.Tables("BjtExpense").NewRow()
                        ' As with activities, values are set by position to match the BjtExpense
                        ' columns.
                        Row1.ItemArray = dsTemp.Tables("SourceExp").Rows(i).ItemArray
                        Row1("BudgetID") = .txtNewID.Text.Trim ' new Budget Id

                        Row1("BEID") = System.Guid.NewGuid
                        Row1("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
                        If IsEstimateToBudget = True Then
                            ' Expense lines moved into a budget lose their employee and XGID and
                            ' are grouped under "ALL".
                            Row1("EmployeeID") = ""
                            Row1("EGID") = "ALL"
                            Row1("XGID") = ""
                        End If
                        dsBudget.Tables("BjtExpense").Rows.Add(Row1)

                    Next

                    Row1 = Nothing

                    ' Earlier updates have accepted their own rows, so at this point the test is
                    ' driven by the copied expense rows.
                    If dsBudget.HasChanges(DataRowState.Added) = True Then


                        OleDbDataAdapter1.Update(dsBudget.Tables("BjtExpense"))
                    End If


                    ' The temporary dataset, command and adapter are disposed once both child
                    ' tables are saved.
                    If dsTemp Is Nothing = False Then dsTemp.Dispose()
                    If command1 Is Nothing = False Then command1.Dispose()
                    If dadapter1 Is Nothing = False Then dadapter1.Dispose()

            End Select

            cmbBudgetID.Text = .txtNewID.Text.Trim ' new Budget Id

        End With

        ' For a new estimate, the appended row is the last one in the bound list, so both the
        ' combo and the currency manager move to it.
        If IsEstimateToBudget = False Then
            cmbBudgetID.SelectedRow = cmbBudgetID.Rows(cmbBudgetID.Rows.Count - 1)

            cMgr.Position = cMgr.Count - 1
        Else
            ' The budget is not in the estimate list, so the estimate it was made from is shown again.
            cmbBudgetID.Value = BudgetID
            ' The position is synced only when the old estimate's ID matched a row in the reloaded
            ' list; fp_GetEstimateDetails then shows that estimate again.
            If Not cmbBudgetID.SelectedRow Is Nothing Then cMgr.Position = cmbBudgetID.SelectedRow.Index
            fp_GetEstimateDetails()
        End If


        Exit Sub
L0:
        ' The message shows the error text and number; none of the saves made before the error are
        ' undone.
        MsgBox("Error Occurred. fp_NewEstimateErrhandler" & ErrorToString(), MsgBoxStyle.Critical, " Error No. " & Err.Number)
    End Sub

    ''' <summary>
    ''' Reloads Budg with estimates only (IsEstimate=-1), filtered to the current user when
    ''' gbRUDNurBudg is set. It replaces dAdapterGen and cmdBldr on every call, and later
    ''' dAdapterGen.Update calls depend on the insert and update commands built here.
    ''' </summary>
    Private Sub fp_RefreshEstimates()
        dsBudget.Tables("Budg").Clear()
        Dim strActiveEstimates As String
        If gbRUDNurBudg = True Then
            strActiveEstimates = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status, LastUpdated, QBLinkID, isLocked, IsEstimate FROM Budget WHERE EmployeeID=? AND IsEstimate=-1 ORDER BY BudgetID;"
        Else
            strActiveEstimates = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status,  LastUpdated, QBLinkID, isLocked, IsEstimate FROM Budget WHERE IsEstimate=-1 ORDER BY BudgetID;"
        End If
        dAdapterGen = New OleDbDataAdapter(New OleDbCommand(strActiveEstimates, cnGlobal))
        If gbRUDNurBudg = True Then
            ' Only the per-user query has a ? placeholder, so the parameter is added only in that
            ' branch.
            dAdapterGen.SelectCommand.Parameters.AddWithValue("EmployeeID", gs_UserID & "")
        End If
        ' The command builder derives its insert, update and delete commands from this SELECT,
        ' which needs a key column to do so.
        cmdBldr = New OleDbCommandBuilder(dAdapterGen)
        dAdapterGen.Fill(dsBudget, "Budg")

        Dim row As DataRow
        Dim i As Integer
        ' Null isLocked values become 0 and are written back at once, so a reload can itself save
        ' rows.
        For i = 0 To dsBudget.Tables("Budg").Rows.Count - 1
            row = dsBudget.Tables("Budg").Rows(i)
            If IsDBNull(row("isLocked")) Then
                row.BeginEdit()
                row("isLocked") = 0
                row.EndEdit()
            End If
        Next
        dAdapterGen.Update(dsBudget, "Budg")
        ' The source schema goes into a separate table, BudgSch, and leaves the loaded rows alone.
        dAdapterGen.FillSchema(dsBudget, SchemaType.Source, "BudgSch")
        cmbBudgetID.DataSource = dsBudget.Tables("Budg")

    End Sub

    ''' <summary>
    ''' Runs fp_CellChange, then recomputes total as hours times rate and fills in activity details
    ''' when an ActivityID is typed. Events stay disabled while the handler sets cells, and they are
    ''' switched back on both at the end and in the error path.
    ''' </summary>
    Private Sub gridBudgetActivity_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBudgetActivity.AfterCellUpdate
        If gb_AddNewinProgress = True Then
            Exit Sub
        End If
        On Error GoTo L1
        fp_CellChange(gridBudgetActivity, gridBudgetActivity.ActiveCell)
        gridBudgetActivity.EventManager.AllEventsEnabled = False
        Dim activeRow As UltraGridRow
        activeRow = gridBudgetActivity.ActiveRow
        Dim rowSeek As Integer
        Dim sActivityDesc As String
        Dim sActivityAmt As String
        Dim sActivityHours As String

        'Begin: Activity Calculation
        Select Case UCase(e.Cell.Column.Key)
            ' Blank hours become 0, negative hours are made positive, and a blank rate becomes 0.
            ' For example, -3 hours at a rate of 50 gives 3 hours and a total of 150.
            Case "BAHOURS"
                If IsDBNull(e.Cell.Text) = True Or e.Cell.Text.Trim = "" Then
                    e.Cell.Value = 0
                End If
                If e.Cell.Value < 0 Then
                    e.Cell.Value = Math.Abs(e.Cell.Value)
                End If
                If IsDBNull(activeRow.Cells("BARate").Text) = True Or activeRow.Cells("BARate").Text.Trim = "" Then
                    activeRow.Cells("BARate").Value = 0
                End If
                activeRow.Cells("total").Value = e.Cell.Value * activeRow.Cells("BARate").Value
            Case "BARATE"
                If IsDBNull(e.Cell.Text) = True Or e.Cell.Text.Trim = "" Then
                    e.Cell.Value = 0
                End If
                If e.Cell.Value < 0 Then
                    e.Cell.Value = Math.Abs(e.Cell.Value)
                End If
                If IsDBNull(activeRow.Cells("BAHours").Text) = True Or activeRow.Cells("BAHours").Text.Trim = "" Then
                    activeRow.Cells("BAHours").Value = 0
                End If
                activeRow.Cells("total").Value = activeRow.Cells("BAHours").Value * e.Cell.Value
            ' A blank total becomes 0 but is not recomputed from hours and rate.
            Case "TOTAL"
                If IsDBNull(e.Cell.Text) = True Or e.Cell.Text.Trim = "" Then
                    e.Cell.Value = 0
                End If
            ' For any other column, blank hours and rate are filled with 0 so that later
            ' multiplications have numbers to work with.
            Case Else
                If activeRow.Cells("BAHours").Text.Trim & "" = "" Then
                    activeRow.Cells("BAHours").Value = 0
                End If
                If activeRow.Cells("BARate").Text.Trim & "" = "" Then
                    activeRow.Cells("BARate").Value = 0
                End If
        End Select
        activeRow = Nothing
        'End: Activity Calculation

        Dim row1 As UltraGridRow
        row1 = gridBudgetActivity.ActiveRow
        ' Every cell edit stamps the row's LastUpdated in UTC, whichever column changed.
        row1.Cells("LastUpdated").Value = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
        Select Case e.Cell.Column.Key.ToUpper
            Case "BUDGETID"

            Case "ACTIVITYID"
                If e.Cell.Text.Trim <> "" Then
                    e.Cell.Value = e.Cell.Text.Trim
                    ' Find needs the view sorted on the search column, so the sort is set before
                    ' each lookup.
                    dvAC.Sort = "ActivityID"
                    rowSeek = dvAC.Find(e.Cell.Text.Trim)

                    ' An ActivityID that is not in dvAC is cleared, and the other cells are left
                    ' as they were.
                    If rowSeek < 0 Then
                        e.Cell.Value = ""
                    Else

                        sActivityDesc = dvAC.Item(rowSeek)("ActivityDescription") & ""
                        sActivityHours = dvAC.Item(rowSeek)("AC_MinHours") & ""
                        sActivityAmt = dvAC.Item(rowSeek)("AC_BillRate") & ""
                        ' A missing bill rate becomes "0", while missing minimum hours stay blank
                        ' and are handled below.
                        If sActivityAmt = "" Then sActivityAmt = "0"

                        row1.Cells("BADescription").Value = sActivityDesc
                        row1.Cells("BARate").Value = sActivityAmt
                        row1.Cells("BAHours").Value = sActivityHours

                        'Update the total with the hours of the selected activity
                        Dim xyz As String
                        xyz = row1.Cells("BAHours").Value & ""
                        If xyz.Trim = "" Then
                            xyz = "0"
                        End If
                        ' Blank hours count as 0: a blank minimum at a rate of 75 gives a total of
                        ' 0, and 2 hours at 75 gives 150.
                        row1.Cells("total").Value = CDbl(xyz) * row1.Cells("BARATE").Value

                    End If
                End If
            Case "BADESCRIPTION"

            Case "BAHOURS"
                ' This repeats the total already set in the first Select for the same column, so
                ' the result is the same.
                row1.Cells("total").Value = e.Cell.Value * row1.Cells("BARATE").Value

            Case "BARATE"
                row1.Cells("total").Value = row1.Cells("BAHOURS").Value * e.Cell.Value

            Case "TOTAL"

        End Select
        row1 = Nothing
        gridBudgetActivity.EventManager.AllEventsEnabled = True
        Exit Sub
L1:
        With Err
            gp_ErrHandler(.Number, ErrorToString(), "gridBudgetActivity_AfterCellUpdate", False, True)
        End With
        ' Events are re-enabled on failure as well, so the grid is not left ignoring its own
        ' events.
        gridBudgetActivity.EventManager.AllEventsEnabled = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Saves either the Added rows only (when fbIsAddNewMode is set) or the modified rows only. It
    ''' then recalculates the activity and budget totals and writes a Modify entry for the estimate
    ''' to the event log.
    ''' </summary>
    Private Sub gridBudgetActivity_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridBudgetActivity.AfterRowUpdate
        If gb_AddNewinProgress = True Then
            Exit Sub
        End If

        On Error GoTo L0

        If (dsBudget.HasChanges(DataRowState.Modified) Or dsBudget.HasChanges(DataRowState.Added)) Then
            If fbIsAddNewMode = True Then
                dAdapterActivity.Update(dsBudget.Tables("bjtActivity").Select(Nothing, Nothing, DataViewRowState.Added))
            Else
                dAdapterActivity.Update(dsBudget.Tables("bjtActivity").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
            End If
        End If

        fp_BudgetActivityTotal()

        fp_BudgetTotal()

        ' The log entry is made of the user, "Estimate", "Modify" and the estimate ID, joined by
        ' "~", Chr(246), "~".
        mdlDrabevia.WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Estimate~" & Chr(246) & "~Modify~" & Chr(246) & "~" & cmbBudgetID.Text.Trim)

        Exit Sub
L0:
        ' This one error number is passed over: execution resumes at the statement after the one
        ' that failed, so the totals and the log still run.
        If Err.Number = -2147217888 Then
            Resume Next
        End If
        With Err
            gp_ErrHandler(.Number, ErrorToString(), "frmEstimate_gridBudgetActivity_AfterUpdate", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Gives the row a new BAID when it has none and requires an ActivityID before the row is
    ''' committed. A row without one gets a warning, and then it is deleted in add-new mode or its
    ''' update is cancelled otherwise. Rows that pass have blank BudgetID, hours and total filled
    ''' in.
    ''' </summary>
    Private Sub gridBudgetActivity_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridBudgetActivity.BeforeRowUpdate
        If gb_AddNewinProgress = True Then
            Exit Sub
        End If

        On Error GoTo L0

        Dim BudgetID, SEmployee, SUnit, SActivity, AGID As String
        gridBudgetActivity.EventManager.AllEventsEnabled = False
        If e.Row.Cells("BAID").Text.Trim = "" Then
            e.Row.Cells("BAID").Value = System.Guid.NewGuid
        End If

        BudgetID = Trim(e.Row.Cells("BudgetID").Text) & ""
        SEmployee = Trim(e.Row.Cells("EmployeeID").Text) & ""
        SUnit = Trim(e.Row.Cells("EGID").Text) & ""
        SActivity = Trim(e.Row.Cells("ACTIVITYID").Text) & ""
        AGID = Trim(e.Row.Cells("AGID").Text) & ""

        If BudgetID = "" And SEmployee = "" And SUnit = "" And SActivity = "" And AGID = "" Then
        End If
        If SEmployee = "" And SUnit = "" Then
        End If

        If SActivity = "" Then
            MessageBox.Show("You must enter a value for Activity ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            If e.Row.Cells("BudgetID").Text.Trim & "" = "" Then
                ' A blank BudgetID takes the budget currently selected in cmbBudgetID.
                e.Row.Cells("BudgetID").Value = cmbBudgetID.Value

            End If

            If e.Row.Cells("BAHours").Text.Trim & "" = "" Then
                e.Row.Cells("BAHours").Value = 0
            End If

            If e.Row.Cells("Total").Text.Trim & "" = "" Then
                e.Row.Cells("Total").Value = 0

            End If

            gridBudgetActivity.EventManager.AllEventsEnabled = True

            Exit Sub
        End If

        If fbIsAddNewMode = True Then
            ' In add-new mode the incomplete row is deleted without a confirmation prompt;
            ' otherwise cancelling keeps the row and stops the commit.
            e.Row.Delete(False)
        Else
            e.Cancel = True
        End If

        gridBudgetActivity.EventManager.AllEventsEnabled = True
        Exit Sub
L0:
        ' The error path ends any grid update and turns events back on before reporting.
        gridBudgetActivity.EndUpdate()
        gridBudgetActivity.EventManager.AllEventsEnabled = True
        With Err
            gp_ErrHandler(.Number, ErrorToString(), "gridBudgetActivity_BeforeRowUpdate", False, True)
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
End Class
