' Creates a new budget header on the budget form and, when a source budget is named, copies that
' budget's activity and expense lines under the new ID. The header row is built from the source
' row or from defaults, saved through dAdapterGen, and then the local BjtActivity and BjtExpense
' tables are emptied and refilled from queries against the source budget. Each copied line gets a
' new key and timestamp and is saved through its own adapter. An estimate copy also clears
' employees, applies markups from frmPanSEB, and fills in missing activity or expense IDs. Finally
' the form's drop-down and currency manager are moved to the last row.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Diagnostics
Imports System.Runtime.CompilerServices
Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NewType is ByRef and is overwritten with "BLANK" when BudgetID matches no row, so the caller
    ''' sees that no lines were copied. The new ID, description and markups are read from
    ''' frmPanSEB.DefInstance, which must be filled in before this runs. Every failure jumps to the
    ''' message box at the end, and anything already saved by an earlier Update stays saved.
    ''' </summary>
    Public Sub fp_NewBudget(ByRef NewType As String, ByRef BudgetID As String, Optional ByVal IsBudgetToEstimate As Boolean = False)
        '** To Create a new budget dataset
        '** IsBudgetToEstimate: if True the copy becomes an estimate (IsEstimate = -1), employees are cleared
        '** and missing activities and expenses are created.
        '** Data will be copied from another Budget to new Budget.
        On Error GoTo fp_NewBudgetErrhandler

        ' Runs before any of the data work below; the copy queries later run on cnGlobal.
        gp_cnGlobal(True)
        Dim rowRowBudget As DataRow
        Dim rowsBudget() As DataRow
        ' The row takes the Budg table's schema, but it is not part of the table until Rows.Add
        ' further down.
        rowRowBudget = dsBudget.Tables("Budg").NewRow

        ' Single quotes are doubled so that an ID such as O'Neil cannot break the Select filter
        ' expression.
        rowsBudget = dsBudget.Tables("Budg").Select("BudgetID='" & Replace(BudgetID, "'", "''") & "'")

        If rowsBudget.Length > 0 Then
            ' ItemArray copies every header column, including the old BudgetID, which is replaced
            ' just below.
            rowRowBudget.ItemArray = rowsBudget(0).ItemArray
        Else
            ' When there is no source row, the header keeps its column defaults, and the Select
            ' Case below copies no lines.
            NewType = "BLANK"
        End If

        With frmPanSEB.DefInstance
            rowRowBudget.BeginEdit()
            rowRowBudget.Item("BudgetID") = .txtNewID.Text.Trim
            If IsBudgetToEstimate Then
                rowRowBudget.Item("IsEstimate") = -1
            Else
                rowRowBudget.Item("IsEstimate") = 0
            End If
            rowRowBudget.Item("Islocked") = 0
            ' A new budget always starts unlocked and unapproved, whatever the source row held.
            chkApprove.CheckState = CheckState.Unchecked
            rowRowBudget.Item("BudgetGroupDesc") = .txtNewDesc.Text.Trim
            ' When gbRUDNurBudg is True, the budget is assigned to the current user, and the combo
            ' box shows the same value.
            If gbRUDNurBudg = True Then
                rowRowBudget.Item("EmployeeID") = gs_UserID
                cmbEmpID.Text = gs_UserID
            End If
            rowRowBudget.Item("Status") = "Active"
            rowRowBudget.EndEdit()
            dsBudget.Tables("budg").Rows.Add(rowRowBudget)

            ' The adapter sends every pending change in the budg table, not only this row. After a
            ' successful Update the row counts as unchanged, so the HasChanges checks below do not
            ' pick it up again.
            dAdapterGen.Update(dsBudget.Tables("budg"))
            rowRowBudget = Nothing
            rowsBudget = Nothing
            If IsBudgetToEstimate Then
                ' Only estimate copies refresh, and they do it after the header is saved, so any
                ' refreshed data already includes the new budget.
                fp_RefreshBudgets()
            End If


            Dim cmdFromGen As System.Data.OleDb.OleDbCommand
            Dim dsData As DataSet
            Dim dAdapterFromData As System.Data.OleDb.OleDbDataAdapter
            Dim lcount As Integer
            Dim sSQLStmnt As String
            Dim XSMU As Double
            Dim XEMU As Double


            ' Pending edits are rejected and the tables cleared, so the only Added rows left are
            ' the copied lines created below.
            dsBudget.Tables("BjtActivity").RejectChanges()
            dsBudget.Tables("BjtExpense").RejectChanges()
            If dsBudget.Tables("BjtActivity") Is Nothing = False Then dsBudget.Tables("BjtActivity").Clear()
            If dsBudget.Tables("BjtExpense") Is Nothing = False Then dsBudget.Tables("BjtExpense").Clear()

            dsData = New DataSet()

            ' Only "BudgetID" copies lines. Any other value, including "BLANK", leaves the new
            ' budget with a header and no lines.
            Select Case NewType
                'Copy the lines of the source budget
                Case "BudgetID"

                    If IsBudgetToEstimate = True Then
                        If gs_DataProvider.ToUpper = "SQL" Then
                            ' SQL Server needs CASE WHEN and the other provider needs IIf. The
                            ' Employee and Activity columns fall back to the group IDs (EGID and
                            ' AGID) when the individual ID is empty. The column order must match
                            ' BjtActivity, because the ItemArray copy below assigns values by
                            ' position.
                            sSQLStmnt = "SELECT  " & _
                             "CASE WHEN(BudgetActivity.EmployeeID <> '') THEN BudgetActivity.EmployeeID ELSE BudgetActivity.EGID END AS Employee, " & _
                             "CASE WHEN(BudgetActivity.ActivityID <> '') THEN BudgetActivity.ActivityID ELSE BudgetActivity.AGID END AS Activity, " & _
                             "BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, BudgetActivity.BADescription, " & _
                             "BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID, BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, " & _
                             "BudgetActivity.QBLinkID, BudgetActivity.PercentComplete " & _
                             "FROM BudgetActivity WHERE BudgetActivity.BudgetID = ?"
                        Else
                            sSQLStmnt = "SELECT  " & _
                            "IIf(BudgetActivity.EmployeeID <> '', BudgetActivity.EmployeeID, BudgetActivity.EGID) AS Employee, " & _
                            "IIf(BudgetActivity.ActivityID <> '', BudgetActivity.ActivityID, BudgetActivity.AGID) AS Activity, " & _
                            "BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, BudgetActivity.BADescription, " & _
                            "BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID, BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, " & _
                            "BudgetActivity.QBLinkID, BudgetActivity.PercentComplete " & _
                           "FROM BudgetActivity WHERE BudgetActivity.BudgetID = ?"
                        End If
                    Else
                        If gs_DataProvider.ToUpper = "SQL" Then
                            sSQLStmnt = "SELECT  " & _
                            "CASE WHEN(BudgetActivity.EmployeeID <> '') THEN BudgetActivity.EmployeeID ELSE BudgetActivity.EGID END AS Employee, " & _
                             "CASE WHEN(BudgetActivity.ActivityID <> '') THEN BudgetActivity.ActivityID ELSE BudgetActivity.AGID END AS Activity, " & _
                             "BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, BudgetActivity.BADescription, " & _
                             "BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID, BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, " & _
                             "BudgetActivity.QBLinkID, BudgetActivity.PercentComplete " & _
                             "FROM BudgetActivity WHERE BudgetActivity.BudgetID = ?"
                        Else
                            sSQLStmnt = "SELECT  " & _
                             "IIf(BudgetActivity.EmployeeID <> '', BudgetActivity.EmployeeID, BudgetActivity.EGID) AS Employee, " & _
                             "IIf(BudgetActivity.ActivityID <> '', BudgetActivity.ActivityID, BudgetActivity.AGID) AS Activity, " & _
                             "BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, BudgetActivity.BADescription, " & _
                             "BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID, BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, " & _
                             "BudgetActivity.QBLinkID, BudgetActivity.PercentComplete " & _
                            "FROM BudgetActivity WHERE BudgetActivity.BudgetID = ?"
                        End If
                    End If
                    ' OleDb binds the ? placeholder by position, so the parameter name is only a
                    ' label. Appending "" turns a Nothing BudgetID into an empty string.
                    cmdFromGen = New OleDb.OleDbCommand(sSQLStmnt, cnGlobal)
                    cmdFromGen.Parameters.AddWithValue("@BudgetID", BudgetID & "")

                    dAdapterFromData = New OleDb.OleDbDataAdapter(cmdFromGen)

                    dAdapterFromData.Fill(dsData, "Source")

                    If dsBudget.Tables("BjtActivity") Is Nothing = False Then dsBudget.Tables("BjtActivity").Clear()
                    XSMU = 0
                    If IsBudgetToEstimate = True Then
                        ' An empty markup box leaves XSMU at 0, which means no change. Text that
                        ' is not numeric makes CDbl fail, and the error handler takes over.
                        If (frmPanSEB.DefInstance.txtSMU.Text & "").Trim.Length > 0 Then
                            XSMU = CDbl(frmPanSEB.DefInstance.txtSMU.Text)
                        End If

                    End If


                    ' If the source has no lines, the loop does not run and no activity rows are
                    ' added.
                    For lcount = 0 To dsData.Tables("Source").Rows.Count - 1
                        rowRowBudget = dsBudget.Tables("BjtActivity").NewRow
                        rowRowBudget.ItemArray = dsData.Tables("Source").Rows(lcount).ItemArray
                        rowRowBudget.Item("BudgetID") = .txtNewID.Text.Trim
                        ' A fresh GUID keeps the copied line from reusing the source line's BAID
                        ' key.
                        rowRowBudget.Item("BAID") = System.Guid.NewGuid()
                        ' The current local time is converted to UTC, so every copied line is
                        ' stamped with the moment of copying.
                        rowRowBudget.Item("LastUpdated") = System.TimeZone.CurrentTimeZone().ToUniversalTime(Now)
                        If IsBudgetToEstimate = True Then
                            rowRowBudget.Item("EmployeeID") = System.DBNull.Value
                            If Not IsDBNull(rowRowBudget.Item("BAHours")) Then

                                If XSMU > 0 Then
                                    ' XSMU is a percentage of the hours. For example, 10 hours
                                    ' with XSMU = 20 gives 10 + 0.2 × 10 = 12. A zero or negative
                                    ' XSMU leaves the hours as they are.
                                    rowRowBudget.Item("BAHours") = rowRowBudget.Item("BAHours") + ((XSMU / 100) * rowRowBudget.Item("BAHours"))
                                End If

                            End If
                            ' A line with a null or blank ActivityID is given the value returned
                            ' by gf_CreateActivityOnFly, so every estimate line carries an
                            ' activity.
                            If IsDBNull(rowRowBudget.Item("ActivityID")) OrElse rowRowBudget.Item("ActivityID").ToString.Trim.Length = 0 Then

                                rowRowBudget.Item("ActivityID") = gf_CreateActivityOnFly()

                            End If


                        End If
                        dsBudget.Tables("BjtActivity").Rows.Add(rowRowBudget)
                    Next
                    rowRowBudget = Nothing

                    ' HasChanges looks at the whole dataset. The header was already accepted, so
                    ' here the check reflects the copied activity rows.
                    If dsBudget.HasChanges(DataRowState.Added) Then
                        dAdapterActivity.Update(dsBudget.Tables("BjtActivity"))
                    End If


                    dAdapterFromData = Nothing

                    ' The expense query follows the same provider split and fallback pattern as
                    ' the activity query. Its column order must match BjtExpense for the
                    ' positional ItemArray copy.
                    If IsBudgetToEstimate = True Then
                        If gs_DataProvider.ToUpper = "SQL" Then
                            sSQLStmnt = "SELECT CASE WHEN(BudgetExpense.EmployeeID <> '') THEN BudgetExpense.EmployeeID ELSE BudgetExpense.EGID END AS Employee, " & _
                              "CASE WHEN(BudgetExpense.ExpID <> '') THEN BudgetExpense.ExpID ELSE BudgetExpense.XGID END AS Expense, BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, " & _
                              "BudgetExpense.XGID, BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, BudgetExpense.BETax1_Rate, " & _
                              "BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, BudgetExpense.QBLinkID, BudgetExpense.PercentComplete " & _
                              "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"
                        Else
                            sSQLStmnt = "SELECT IIf(BudgetExpense.EmployeeID <> '', BudgetExpense.EmployeeID, BudgetExpense.EGID) AS Employee, " & _
                            "IIf(BudgetExpense.ExpID <> '', BudgetExpense.ExpID, BudgetExpense.XGID) AS Expense, BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, " & _
                              "BudgetExpense.XGID, BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, BudgetExpense.BETax1_Rate, " & _
                              "BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, BudgetExpense.QBLinkID, BudgetExpense.PercentComplete " & _
                              "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"

                        End If
                    Else
                        If gs_DataProvider.ToUpper = "SQL" Then
                            sSQLStmnt = "SELECT CASE WHEN(BudgetExpense.EmployeeID <> '') THEN BudgetExpense.EmployeeID ELSE BudgetExpense.EGID END AS Employee, " & _
                              "CASE WHEN(BudgetExpense.ExpID <> '') THEN BudgetExpense.ExpID ELSE BudgetExpense.XGID END AS Expense, BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, " & _
                              "BudgetExpense.XGID, BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, BudgetExpense.BETax1_Rate, " & _
                              "BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, BudgetExpense.QBLinkID, BudgetExpense.PercentComplete " & _
                              "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"
                        Else
                            sSQLStmnt = "SELECT IIf(BudgetExpense.EmployeeID <> '', BudgetExpense.EmployeeID, BudgetExpense.EGID) AS Employee, " & _
                            "IIf(BudgetExpense.ExpID <> '', BudgetExpense.ExpID, BudgetExpense.XGID) AS Expense, BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, " & _
                              "BudgetExpense.XGID, BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, BudgetExpense.BETax1_Rate, " & _
                              "BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, BudgetExpense.QBLinkID, BudgetExpense.PercentComplete " & _
                              "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"
                        End If
                    End If
                    ' The command is reused for the second query. The parameters are cleared
                    ' first; otherwise a second ? value would be added to the parameter list.
                    cmdFromGen.CommandText = sSQLStmnt
                    cmdFromGen.Parameters.Clear()
                    cmdFromGen.Parameters.AddWithValue("@BudgetID", BudgetID & "")
                    dAdapterFromData = New OleDb.OleDbDataAdapter(cmdFromGen)

                    dAdapterFromData.Fill(dsData, "SourceExp")

                    If dsBudget.Tables("BjtExpense") Is Nothing = False Then dsBudget.Tables("BjtExpense").Clear()
                    XEMU = 0
                    If IsBudgetToEstimate Then
                        ' As with the activity markup, an empty box means 0, and text that is not
                        ' numeric goes to the error handler.
                        If (frmPanSEB.DefInstance.txtEMU.Text & "").Trim.Length > 0 Then
                            XEMU = CDbl(frmPanSEB.DefInstance.txtEMU.Text)
                        End If
                    End If

                    For lcount = 0 To dsData.Tables("SourceExp").Rows.Count - 1
                        rowRowBudget = dsBudget.Tables("BjtExpense").NewRow
                        rowRowBudget.ItemArray = dsData.Tables("SourceExp").Rows(lcount).ItemArray
                        rowRowBudget.Item("BudgetID") = .txtNewID.Text.Trim
                        ' A new BEID keeps the copied expense from reusing the source line's key.
                        rowRowBudget.Item("BEID") = System.Guid.NewGuid()
                        rowRowBudget.Item("LastUpdated") = System.TimeZone.CurrentTimeZone().ToUniversalTime(Now)

                        If IsBudgetToEstimate = True Then
                            rowRowBudget.Item("EmployeeID") = System.DBNull.Value
                            If Not IsDBNull(rowRowBudget.Item("BEMarkup")) Then
                                If XEMU > 0 Then
                                    ' Unlike the hours markup, XEMU is added directly to BEMarkup.
                                    ' For example, a markup of 10 with XEMU = 5 becomes 15.
                                    rowRowBudget.Item("BEMarkup") = rowRowBudget.Item("BEMarkup") + XEMU
                                End If
                            End If
                            ' A missing ExpID is replaced with the value from
                            ' gf_CreateExpenseOnFly, the expense counterpart of the activity case
                            ' above.
                            If IsDBNull(rowRowBudget.Item("ExpID")) OrElse rowRowBudget.Item("ExpID").ToString.Trim.Length = 0 Then

                                rowRowBudget.Item("ExpID") = gf_CreateExpenseOnFly()

                            End If

                        End If
                        dsBudget.Tables("BjtExpense").Rows.Add(rowRowBudget)
                    Next
                    rowRowBudget = Nothing

                    ' The activity rows were accepted by their Update, so this check now reflects
                    ' the expense rows added in the loop above.
                    If dsBudget.HasChanges(DataRowState.Added) Then
                        Me.OleDbDataAdapter1.Update(dsBudget.Tables("BjtExpense"))
                    End If

                    ' The objects are released only on the copy path; the error handler skips
                    ' these lines.
                    If IsNothing(dsData) = False Then dsData.Dispose()
                    If IsNothing(cmdFromGen) = False Then cmdFromGen.Dispose()
                    If IsNothing(dAdapterFromData) = False Then dAdapterFromData.Dispose()

            End Select
            ' The combo box text is set to the new ID inside the With block, while frmPanSEB's
            ' text box is still in scope.
            cmbBudgetID.Text = .txtNewID.Text.Trim

        End With

        ' Both the drop-down selection and cMgr move to the last row. This relies on the new
        ' budget appearing last in each of them.
        CType(cmbBudgetID, Infragistics.Win.UltraWinGrid.UltraDropDownBase).SelectedRow = cmbBudgetID.Rows(cmbBudgetID.Rows.Count - 1)
        cMgr.Position = cMgr.Count - 1

        Exit Sub
fp_NewBudgetErrhandler:
        ' The message shows the error text and number. No earlier Update is undone here, so a
        ' header can remain saved without its lines.
        MsgBox("Error Occurred. fp_NewBudgetErrhandler" & ErrorToString(), MsgBoxStyle.Critical, " Error No. " & Err.Number)
    End Sub

End Class
