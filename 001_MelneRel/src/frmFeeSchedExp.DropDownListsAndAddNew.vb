' Loads the four lookup lists (employees, employee groups, expense codes and expense groups) that
' feed the gridFSExp dropdowns, puts an "_Add New ..." entry at row 0 of each, and binds a
' matching filter grid from the same query. When the user closes a dropdown on row 0, its
' AfterCloseUp handler records which list it was in CURRENT_ADDNEW_COMBO and suspends grid events,
' and fp_ShowAddNewForm checks security rights and opens the matching entry form in new-record
' mode. Form.Show is not modal, so the new ID arrives later: fp_FillNewlyAddedID copies
' gs_NewlyAddedRecord into the right cell of the active row and clears both shared values. The
' check-box and tab handlers hide the "_Add New ..." row in whichever filter grids are visible.
Imports System.Data.OleDb
Imports Infragistics.Win

Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes its result from the shared pair gs_NewlyAddedRecord and CURRENT_ADDNEW_COMBO. It does
    ''' nothing while the ID is blank or whitespace. With a pending ID and a NONE combo, no cell is
    ''' written, but both values are still reset. It expects gridFSExp to have an active row
    ''' whenever an ID is pending.
    ''' </summary>
    Private Sub fp_FillNewlyAddedID()

        If gs_NewlyAddedRecord.Trim <> "" Then
            ' Grid events are off while the key cell is written, so the assignment does not set
            ' off the grid's own change handlers.
            gridFSExp.EventManager.AllEventsEnabled = False

            Select Case CURRENT_ADDNEW_COMBO
                Case ADDNEW_DROPDOWN.EMP_DD
                    gridFSExp.ActiveRow.Cells("EmployeeID").Value = gs_NewlyAddedRecord.Trim
                Case ADDNEW_DROPDOWN.EMPGRP_DD
                    gridFSExp.ActiveRow.Cells("EGID").Value = gs_NewlyAddedRecord.Trim
                Case ADDNEW_DROPDOWN.EXPENSE_DD
                    gridFSExp.ActiveRow.Cells("ExpID").Value = gs_NewlyAddedRecord.Trim
                Case ADDNEW_DROPDOWN.EXPENSEGRP_DD
                    gridFSExp.ActiveRow.Cells("XGID").Value = gs_NewlyAddedRecord.Trim
            End Select

            gridFSExp.EventManager.AllEventsEnabled = True
            ' Resetting both values makes a second call a no-op until another add-new round
            ' begins.
            CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.NONE
            gs_NewlyAddedRecord = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns True once the dropdown and the filter grid are bound. Any exception is swallowed,
    ''' and the function then returns the Boolean default, False.
    ''' </summary>
    Public Function fp_PopulateEmpDropDownTables() As Boolean
        Dim strSQL As String
        Dim da As OleDbDataAdapter

        Try
            strSQL = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, "
            strSQL = strSQL & "EmpCostRate,IsSub FROM Employee "
            strSQL = strSQL & "WHERE (Employee.Status = 'Active') "

            ' The base WHERE already requires Status = 'Active', which the checked clause also
            ' allows, so checking the box keeps rows whatever their isSub value. Unchecked keeps
            ' only rows whose isSub is 0 or NULL.
            If chkShowVendors.Checked Then
                strSQL = strSQL & " AND (Status='Active' OR Status IS NULL ) "
            Else
                strSQL = strSQL & " AND (isSub = 0 OR isSub IS NULL ) "
            End If

            strSQL = strSQL & "ORDER BY EmployeeID;"

            da = New OleDbDataAdapter(strSQL, cnGlobal)

            ' DataAdapter.Fill adds rows to an existing table. Clearing first keeps repeated calls
            ' from stacking duplicate rows and a second "_Add New ..." row.
            If dsEFS.Tables("EmpTable") IsNot Nothing Then
                dsEFS.Tables("EmpTable").Rows.Clear()
            End If

            da.Fill(dsEFS, "EmpTable")

            Dim rowNew As DataRow
            ' Row 0 must be the add-new entry, because the AfterCloseUp handlers and
            ' fp_ShowAddNewForm read SelectedRow.Index = 0 as a request to create a record.
            rowNew = dsEFS.Tables("EmpTable").NewRow()
            rowNew("EmployeeID") = "_Add New ..."
            dsEFS.Tables("EmpTable").Rows.InsertAt(rowNew, 0)

            dvEmp = New DataView(dsEFS.Tables("EmpTable"))
            With dropdownEmp
                .DataSource = Nothing
                .DataSource = dsEFS.Tables("EmpTable")
                .Enabled = True
            End With

            ' The filter grid gets the table that gf_GetDataTable returns for the same SQL, not
            ' EmpTable, so the row inserted above is not part of its source.
            gridExpEmpID.DataSource = gf_GetDataTable(strSQL, cnGlobal)

            Return True
        Catch ex As Exception
        Finally
            da.Dispose()
        End Try
    End Function

    Public Function fp_FloodDropDownEmpGroup() As Boolean
        Dim strSQL As String
        Dim da As OleDbDataAdapter

        Try
            ' Rows whose isInactive is NULL fail the <> comparison in SQL and are left out. The
            ' expense query below tests for NULL explicitly.
            strSQL = "SELECT EGID, EGName, LastUpdated FROM EmployeeGroup WHERE isInactive<>-1 ORDER BY EGID;"

            da = New OleDbDataAdapter(strSQL, cnGlobal)

            If dsEFS.Tables("EG") IsNot Nothing Then
                dsEFS.Tables("EG").Rows.Clear()
            End If

            da.Fill(dsEFS, "EG")

            Dim rowNew As DataRow
            rowNew = dsEFS.Tables("EG").NewRow()
            rowNew("EGID") = "_Add New ..."
            dsEFS.Tables("EG").Rows.InsertAt(rowNew, 0)

            dvEG = New DataView(dsEFS.Tables("EG"))

            dsEFS.Tables("EG").Dispose()

            With dropdownEmpGroup
                .DataSource = Nothing
                .DataSource = dsEFS.Tables("EG")
                .Enabled = True
            End With

            gridExpEmpGrpID.DataSource = gf_GetDataTable(strSQL, cnGlobal)

            Return True
        Catch ex As Exception
        Finally
            da.Dispose()
        End Try
    End Function

    Public Function fp_FloodDropdownExpenses() As Boolean
        Dim strSQL As String
        Dim da As OleDbDataAdapter

        Try
            strSQL = "SELECT ExpID, ExpDescription,ExpBillable, ExpCost, Tax1_Rate, Tax2_Rate, Tax3_Rate, ExpMarkup, Reimbursable  "
            ' The expense list is narrowed only when employee control is not skipped, the user ID
            ' is not SUPERVISOR (any case, through ToUpper) and security is on. The join then
            ' keeps only expense codes listed for this user in EmployeeControl with ControlType 3.
            If fb_SkipEmployeeControl = False And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn = True Then
                strSQL = strSQL & "FROM Expense INNER JOIN "
                strSQL = strSQL & "(SELECT ControlID FROM EmployeeControl WHERE EmployeeControl.ControlType = 3 "
                ' Single quotes in the user ID are doubled for the SQL literal, so O'Neil becomes
                ' 'O''Neil'.
                strSQL = strSQL & "AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') ec "
                strSQL = strSQL & "ON Expense.ExpID = ec.ControlID "
            Else
                strSQL = strSQL & "FROM Expense "
            End If
            ' Keeps rows where IsInActive is NULL or any value other than -1.
            strSQL = strSQL & "WHERE (IsInActive <> -1 or IsInActive is NULL) "
            strSQL = strSQL & "ORDER BY ExpID;"

            da = New OleDbDataAdapter(strSQL, cnGlobal)

            If dsEFS.Tables("ExpCodeTable") IsNot Nothing Then
                dsEFS.Tables("ExpCodeTable").Rows.Clear()
            End If

            da.Fill(dsEFS, "ExpCodeTable")

            Dim rowNew As DataRow
            rowNew = dsEFS.Tables("ExpCodeTable").NewRow()
            rowNew("ExpID") = "_Add New ..."
            dsEFS.Tables("ExpCodeTable").Rows.InsertAt(rowNew, 0)

            dvEC = New DataView(dsEFS.Tables("ExpCodeTable"))

            dsEFS.Tables("ExpCodeTable").Dispose()

            With dropdownEC
                .DataSource = Nothing
                .DataSource = dsEFS.Tables("ExpCodeTable")
                .Enabled = True
            End With

            gridExpenseID.DataSource = gf_GetDataTable(strSQL, cnGlobal)

            Return True
        Catch ex As Exception
        Finally
            da.Dispose()
        End Try
    End Function

    Public Function fp_FloodDropdownExpenseGroup() As Boolean
        Dim strSQL As String
        Dim da As OleDbDataAdapter

        Try
            ' Same isInactive rule as the employee-group query: NULL rows are excluded.
            strSQL = "SELECT XGID, XGName FROM ExpenseGroup WHERE isInactive<>-1 ORDER BY XGID;"

            da = New OleDbDataAdapter(strSQL, cnGlobal)

            If dsEFS.Tables("XG") IsNot Nothing Then
                dsEFS.Tables("XG").Rows.Clear()
            End If

            da.Fill(dsEFS, "XG")

            Dim rowNew As DataRow
            rowNew = dsEFS.Tables("XG").NewRow()
            rowNew("XGID") = "_Add New ..."
            dsEFS.Tables("XG").Rows.InsertAt(rowNew, 0)

            dvXG = New DataView(dsEFS.Tables("XG"))

            dsEFS.Tables("XG").Dispose()

            With dropdownXG
                .DataSource = Nothing
                .DataSource = dsEFS.Tables("XG")
                .Enabled = True
            End With

            gridExpGrpID.DataSource = gf_GetDataTable(strSQL, cnGlobal)

            Return True
        Catch ex As Exception
        Finally
            da.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' All four dropdowns send their key presses to gp_ddkeyup2, along with the dropdown itself and
    ''' gridFSExp.
    ''' </summary>
    Private Sub dropdownEC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dropdownEC.KeyDown, dropdownXG.KeyDown, dropdownEmp.KeyDown, dropdownEmpGroup.KeyDown
        gp_ddkeyup2(e.KeyCode, sender, gridFSExp, "")
    End Sub

    ''' <summary>
    ''' Acts only when the selected row of the dropdown or combo is index 0, the add-new entry.
    ''' sender is typed Object, so SelectedRow and Name are resolved late, at run time. The branch
    ''' is picked by the control's Name, so renaming a dropdown silently disables its add-new path.
    ''' </summary>
    Private Sub fp_ShowAddNewForm(ByRef eventSender As Object, ByVal IsDropDown As Boolean)
        Dim sender As Object

        If IsDropDown = True Then
            sender = CType(eventSender, Infragistics.Win.UltraWinGrid.UltraDropDown)
        Else
            sender = CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo)
        End If

        If sender.SelectedRow Is Nothing Then
            Exit Sub
        End If

        ' Clears any ID left over from an earlier round before a new entry form can supply one.
        gs_NewlyAddedRecord = ""

        Cursor.Current = Cursors.WaitCursor

        Try
            Dim strFormToCall As String = sender.Name
            If sender.SelectedRow.Index = 0 Then

                Select Case strFormToCall

                    Case "dropdownEmp"
                        ' Creation is refused when security is on and any one of the three listed
                        ' rights is 0. For the employee and expense-code lists the Else skips the
                        ' form. For the two group lists, Exit Sub returns through Finally, which
                        ' restores the cursor but skips the selection reset at the end.
                        If gb_SecurityOn = True And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then
                            MessageBox.Show("You do not have proper security rights to create new " & gs_Employee_CusLabels(0) & ".", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' If the cell still shows the add-new caption, assigning the stored
                            ' value back (Nothing becomes "") replaces that text in the cell.
                            If gridFSExp.ActiveRow.Cells("EmployeeID").Text & "" = "_Add New ..." Then
                                gridFSExp.ActiveRow.Cells("EmployeeID").Value = gridFSExp.ActiveRow.Cells("EmployeeID").Value & ""
                            End If
                            ' Events stay off while the entry form opens; the calling AfterCloseUp
                            ' handler turns them back on after it cancels the row's edit.
                            gridFSExp.EventManager.AllEventsEnabled = False

                            With frmEmp.DefInstance
                                .MdiParent = frmMain.DefInstance
                                .Show()
                                .BringToFront()
                                ' Opens frmEmp as an MDI child of frmMain and starts a new record
                                ' with cmdNew_Click.
                                .cmdNew_Click()
                            End With
                        End If

                    Case "dropdownEmpGroup"
                        If gb_SecurityOn = True And (gi_MainSec(9) = 0 Or gi_EmployeeSec(8) = 0 Or gi_EmployeeSec(5) = 0) Then
                            MessageBox.Show("You do not have proper security rights to create new " & gs_Employee_CusLabels(0) & " group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If gridFSExp.ActiveRow.Cells("EGID").Text & "" = "_Add New ..." Then
                            gridFSExp.ActiveRow.Cells("EGID").Value = gridFSExp.ActiveRow.Cells("EGID").Value & ""
                        End If
                        gridFSExp.EventManager.AllEventsEnabled = False

                        ' frmGrouping serves both group kinds. gs_GroupingType and the caption are
                        ' set before Show and cmdNew_Click, and the expense branch sets them to
                        ' EXPENSE.
                        gs_GroupingType = "EMPLOYEE"

                        With frmGrouping.DefInstance
                            .MdiParent = frmMain.DefInstance
                            .Text = gs_Employee_CusLabels(0) & " Group"
                            .Show()
                            .BringToFront()
                            .cmdNew_Click()
                        End With

                    Case "dropdownEC"
                        If gb_SecurityOn = True And (gi_MainSec(21) = 0 Or gi_ExpenseCodeSec(0) = 0 Or gi_ExpenseCodeSec(3) = 0) Then
                            MessageBox.Show("You do not have proper security rights to  create new " & gs_ExpenseCode_CusLabels(0) & ".", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            If gridFSExp.ActiveRow.Cells("ExpID").Text & "" = "_Add New ..." Then
                                gridFSExp.ActiveRow.Cells("ExpID").Value = gridFSExp.ActiveRow.Cells("ExpID").Value & ""
                            End If
                            gridFSExp.EventManager.AllEventsEnabled = False

                            With frmExpense.DefInstance
                                .MdiParent = frmMain.DefInstance
                                .Show()
                                .BringToFront()
                                ' The expense form starts its new record by adding a row to its
                                ' own grid, not through cmdNew_Click.
                                .gridExpense.PerformAction(UltraWinGrid.UltraGridAction.AddNewRow, True, True)
                            End With
                        End If

                    Case "dropdownXG"
                        If gb_SecurityOn = True And (gi_MainSec(21) = 0 Or gi_ExpenseCodeSec(8) = 0 Or gi_ExpenseCodeSec(5) = 0) Then
                            MessageBox.Show("You do not have proper security rights to create new " & gs_ExpenseCode_CusLabels(0) & " group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If gridFSExp.ActiveRow.Cells("XGID").Text & "" = "_Add New ..." Then
                            gridFSExp.ActiveRow.Cells("XGID").Value = gridFSExp.ActiveRow.Cells("XGID").Value & ""
                        End If
                        gridFSExp.EventManager.AllEventsEnabled = False

                        gs_GroupingType = "EXPENSE"

                        With frmGrouping.DefInstance
                            .MdiParent = frmMain.DefInstance
                            .Text = gs_ExpenseCode_CusLabels(0) & " Group"
                            .Show()
                            .BringToFront()
                            .cmdNew_Click()
                        End With
                End Select

                ' 3/28/2005 - Clearing the dropdown selected row because when the addnew is selected in the drop down,
                '     the selected row is not getting cleared and the drop-down denotes the newly saved record also as "New SAve"
                '     whenever the Drop down is opened again to select some already existing entry from the list.
                sender.SelectedRow = Nothing

            End If


        Catch ex As Exception
            ' Any failure while opening a form goes to gp_ExceptionHandler. The Finally block
            ' still restores the default cursor.
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Before focus leaves any of the four dropdowns, its text is replaced with the result of
    ''' gf_CleanString2.
    ''' </summary>
    Private Sub dropdownEC_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dropdownEC.Validating, dropdownXG.Validating, dropdownEmp.Validating, dropdownEmpGroup.Validating
        CType(sender, UltraWinGrid.UltraDropDown).Text = gf_CleanString2(CType(sender, UltraWinGrid.UltraDropDown).Text)
    End Sub

    ''' <summary>
    ''' Tied to MouseUp, not CheckedChanged, so Checked changes made in code or from the keyboard do
    ''' not reload details. fi_FiltersOff = 1 suppresses the reload.
    ''' </summary>
    Private Sub chkEmp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkEmp.MouseUp
        If fi_FiltersOff = 1 Then
        Else
            fp_GetFSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as chkEmp: mouse clicks reload details unless fi_FiltersOff is 1.
    ''' </summary>
    Private Sub chkExpense_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkExpense.MouseUp
        If fi_FiltersOff = 1 Then
        Else
            fp_GetFSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as chkEmp for the employee-group filter box.
    ''' </summary>
    Private Sub chkEG_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkEG.MouseUp
        If fi_FiltersOff = 1 Then
        Else
            fp_GetFSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as chkEmp for the expense-group filter box.
    ''' </summary>
    Private Sub chkXG_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkXG.MouseUp
        If fi_FiltersOff = 1 Then
        Else
            fp_GetFSDetails()
        End If
    End Sub

    Private Sub dropdownEmp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dropdownEmp.Leave, dropdownEmpGroup.Leave, dropdownEC.Leave, dropdownXG.Leave
        'This will handle the case where a new row is created in the drop-down and the user cancels out.
        'This will for sure remove the "_Add New..." text from the cell.
        If sender.Text.Trim = "_Add New ..." Then
            sender.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Any of the four filter boxes changing state hides the add-new row in every filter grid
    ''' currently visible. Each grid is passed the name of its key column.
    ''' </summary>
    Private Sub chkExpense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExpense.CheckedChanged, chkEmp.CheckedChanged, chkXG.CheckedChanged, chkEG.CheckedChanged
        If gridExpenseID.Visible Then lpRemoveAddNewRow("ExpID", gridExpenseID)
        If gridExpEmpID.Visible Then lpRemoveAddNewRow("EmployeeID", gridExpEmpID)
        If gridExpGrpID.Visible Then lpRemoveAddNewRow("XGID", gridExpGrpID)
        If gridExpEmpGrpID.Visible Then lpRemoveAddNewRow("EGID", gridExpEmpGrpID)
    End Sub

    ''' <summary>
    ''' Runs after the list closes, so the row the user chose is final. CURRENT_ADDNEW_COMBO is set
    ''' before the form opens so that fp_FillNewlyAddedID later writes to EmployeeID. The entry form
    ''' is not modal, so this handler finishes while it is still open.
    ''' </summary>
    Private Sub dropdownEmp_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownEmp.AfterCloseUp
        If IsNothing(dropdownEmp.SelectedRow) = False Then
            If dropdownEmp.SelectedRow.Index = 0 Then
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.EMP_DD

                gridFSExp.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(sender, True)
                ' Leaves edit mode before cancelling the row's pending changes.
                gridFSExp.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)

                If gridFSExp.ActiveRow IsNot Nothing Then
                    ' Each AfterCloseUp handler discards the active row's pending edits after leaving edit
                    ' mode, so the add-new text is not committed to the row.
                    gridFSExp.ActiveRow.CancelUpdate()
                End If


                ' Turns events back on, which fp_ShowAddNewForm left off.
                gridFSExp.EventManager.AllEventsEnabled = True
            End If
        End If
    End Sub

    Private Sub dropdownEmpGroup_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownEmpGroup.AfterCloseUp
        If IsNothing(dropdownEmpGroup.SelectedRow) = False Then
            If dropdownEmpGroup.SelectedRow.Index = 0 Then
                ' Marks EGID as the target for the ID that comes back, then follows the same
                ' pattern as the employee handler.
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.EMPGRP_DD

                gridFSExp.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(sender, True)
                gridFSExp.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)

                If gridFSExp.ActiveRow IsNot Nothing Then
                    gridFSExp.ActiveRow.CancelUpdate()
                End If

                gridFSExp.EventManager.AllEventsEnabled = True
            End If
        End If

    End Sub

    Private Sub dropdownEC_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownEC.AfterCloseUp
        If IsNothing(dropdownEC.SelectedRow) = False Then
            If dropdownEC.SelectedRow.Index = 0 Then
                ' Marks ExpID as the target for the ID that comes back.
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.EXPENSE_DD

                gridFSExp.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(sender, True)
                gridFSExp.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)

                If gridFSExp.ActiveRow IsNot Nothing Then
                    gridFSExp.ActiveRow.CancelUpdate()
                End If

                gridFSExp.EventManager.AllEventsEnabled = True
            End If
        End If
    End Sub

    Private Sub dropdownXG_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles dropdownXG.AfterCloseUp
        If IsNothing(dropdownXG.SelectedRow) = False Then
            If dropdownXG.SelectedRow.Index = 0 Then
                ' Marks XGID as the target for the ID that comes back.
                CURRENT_ADDNEW_COMBO = ADDNEW_DROPDOWN.EXPENSEGRP_DD

                gridFSExp.EventManager.AllEventsEnabled = False
                fp_ShowAddNewForm(sender, True)
                gridFSExp.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)

                If gridFSExp.ActiveRow IsNot Nothing Then
                    gridFSExp.ActiveRow.CancelUpdate()
                End If

                gridFSExp.EventManager.AllEventsEnabled = True
            End If
        End If

    End Sub
    Private Sub tabFS_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tabFS.SelectedTabChanged

        ' Only the tab at index 1 triggers the cleanup, using the same column-and-grid pairs as
        ' the check-box handler.
        If e.Tab.Index = 1 Then
            If gridExpenseID.Visible Then lpRemoveAddNewRow("ExpID", gridExpenseID)
            If gridExpEmpID.Visible Then lpRemoveAddNewRow("EmployeeID", gridExpEmpID)
            If gridExpGrpID.Visible Then lpRemoveAddNewRow("XGID", gridExpGrpID)
            If gridExpEmpGrpID.Visible Then lpRemoveAddNewRow("EGID", gridExpEmpGrpID)
        End If
    End Sub

    ''' <summary>
    ''' Hides the first row whose trimmed value in the given column is exactly "_Add New ..."
    ''' (case-sensitive), then stops; the row is hidden, not deleted. Value.Trim is resolved late. A
    ''' cell value with no Trim member, such as DBNull, throws, and the empty Catch ends the scan
    ''' without hiding anything further.
    ''' </summary>
    Private Sub lpRemoveAddNewRow(ByVal strCellValue As String, ByRef grid As UltraWinGrid.UltraGrid)
        Try
            Dim i As Integer
            For i = 0 To grid.Rows.Count - 1
                If grid.Rows(i).Cells(strCellValue).Value.Trim.Equals("_Add New ...") Then
                    grid.Rows(i).Hidden = True
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
