' Builds and saves the second tab of the project-control form, which holds per-employee,
' per-project control records. fp_fillCombosForTab2 loads the employee, activity and expense lists
' into the tab's dropdowns, preferring items assigned to the project in ProjectControl. It falls
' back to all active items when the project has none, and narrows one list by the range or group
' options. The tab-change handler triggers that load when the user leaves the first tab.
' fp_initVarforTb2 fills the EmpProjData table and sets its key, and fp_SaveTb2 writes pending
' rows through daEmpProjData. fp_EnableDisable toggles the editors against the New and Delete
' tools after loading and saving.
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form
    Private Sub fp_fillCombosForTab2(ByVal sProjectID As String)
        ' Runs before any query here, because every gf_GetDataTable call in this method passes
        ' cnGlobal.
        gp_cnGlobal(True)
        Dim sQuery, sProjID As String
        Dim sActivityQuery, sExpenseQuery, sEmployeeQuery As String

        'TABLE ActivityIDTb2
        sProjID = Replace(sProjectID, "'", "''")
        sActivityQuery = "SELECT Activity.ActivityID AS ID, Activity.ActivityDescription AS Description, 'Service' AS Type FROM ProjectControl, Activity WHERE "
        ' ControlType 2 marks activity assignments in ProjectControl, as 3 marks expenses and 1
        ' employees in the queries below.
        sActivityQuery = sActivityQuery & " ProjectControl.ControlID=Activity.ActivityID AND ProjectControl.ProjectID='" & sProjID & "' AND ProjectControl.ControlType=2"
        tblActivityTb2 = gf_GetDataTable(sActivityQuery, cnGlobal)
        ' When the project has no assigned activities, the query falls back to every activity
        ' whose IsInActive is 0 or NULL. Both query forms end in a WHERE condition, so the AND
        ' clauses below can be appended to either.
        If tblActivityTb2.Rows.Count <= 0 Then
            sActivityQuery = " SELECT Activity.ActivityID AS ID, Activity.ActivityDescription AS Description, 'Service' AS Type FROM Activity  " & _
                                      " WHERE ((((Activity.IsInActive)=0)) OR (((Activity.IsInActive) Is Null))) "

            tblActivityTb2 = Nothing
        End If

        ' The range or group filter narrows only the list whose radio button is selected. The
        ' From/To range takes precedence over the group when both boxes are checked.
        If radActivity.Checked Then
            If chkFromTo.Checked And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                ' BETWEEN compares the IDs as strings, so From "A100" To "A199" keeps "A150" but
                ' also "A15".
                sActivityQuery += " AND  (Activity.ActivityID BETWEEN '" & Replace(cmbFrom.Value.Trim(), "'", "''") & "' AND '" & Replace(cmbTo.Value.Trim(), "'", "''") & "')"
            ElseIf chkGroup.Checked And cmbGroup.Value <> "" Then
                sActivityQuery += " AND (Activity.ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                sActivityQuery += " WHERE ActivityGroupDetail.AGID='" & Replace(cmbGroup.Value.Trim(), "'", "''") & "'))"
            End If
        End If
        ' This is the query whose result is bound, whether project-specific or fallback, filtered
        ' or not.
        tblActivityTb2 = gf_GetDataTable(sActivityQuery, cnGlobal)
        'TABLE ExpenseIDTb2
        sExpenseQuery = "SELECT  ProjectControl.ControlID AS ID, Expense.ExpDescription AS Description, 'Expense' AS Type  FROM ProjectControl, Expense WHERE "
        sExpenseQuery = sExpenseQuery & " ProjectControl.ControlID=Expense.ExpID AND ProjectControl.ProjectID='" & sProjID & "' AND ProjectControl.ControlType=3"
        tblExpenseTb2 = gf_GetDataTable(sExpenseQuery, cnGlobal)
        ' The same project-first and active-fallback rule as for activities, applied to expenses
        ' with ControlType 3.
        If tblExpenseTb2.Rows.Count <= 0 Then
            sExpenseQuery = "SELECT Expense.ExpID AS ID,  Expense.ExpDescription AS Description, 'Expense' AS Type  FROM Expense " & _
                    " WHERE ((((Expense.IsInActive)=0)) OR (((Expense.IsInActive) Is Null))) "

            tblExpenseTb2 = Nothing
        End If
        If radExpense.Checked Then
            If chkFromTo.Checked And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                sExpenseQuery += " AND  (Expense.ExpID BETWEEN '" & Replace(cmbFrom.Value.Trim(), "'", "''") & "' AND '" & Replace(cmbTo.Value.Trim(), "'", "''") & "')"
            ElseIf chkGroup.Checked And cmbGroup.Value <> "" Then
                sExpenseQuery += " AND (Expense.ExpID IN(SELECT ExpenseGroupDetail.ExpID FROM ExpenseGroupDetail "
                sExpenseQuery += " WHERE ExpenseGroupDetail.XGID='" & Replace(cmbGroup.Value.Trim(), "'", "''") & "'))"
            End If
        End If
        tblExpenseTb2 = gf_GetDataTable(sExpenseQuery, cnGlobal)

        'TABLE EmployeeIDTb2
        sEmployeeQuery = "SELECT  ProjectControl.ControlID as EmployeeID , Employee.EmpLName, Employee.EmpMI,Employee.EmpFName,Employee.isSub FROM ProjectControl, Employee WHERE "
        sEmployeeQuery = sEmployeeQuery & " ProjectControl.ControlID=Employee.EmployeeID AND ProjectControl.ProjectID='" & sProjID & "' AND ProjectControl.ControlType=1"
        tblEmployeeTb2 = gf_GetDataTable(sEmployeeQuery, cnGlobal)
        ' Employees use ControlType 1. The fallback keeps employees whose Status is 'Active' or
        ' NULL.
        If tblEmployeeTb2.Rows.Count <= 0 Then
            sEmployeeQuery = "SELECT Employee.EmployeeID,  Employee.EmpLName, Employee.EmpMI, Employee.EmpFName, Employee.IsSub  " & _
                      " FROM Employee  WHERE (((Employee.Status)='Active' Or (Employee.Status) Is Null)) "

            tblEmployeeTb2 = Nothing
        End If
        If radEmployee.Checked Then
            If chkFromTo.Checked And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                sEmployeeQuery += " AND  (Employee.EmployeeID BETWEEN '" & Replace(cmbFrom.Value.Trim(), "'", "''") & "' AND '" & Replace(cmbTo.Value.Trim(), "'", "''") & "')"
            ElseIf chkGroup.Checked And cmbGroup.Value <> "" Then
                sEmployeeQuery += " AND (Employee.EmployeeID IN(SELECT EmployeeGroupDetail.EmployeeID FROM EmployeeGroupDetail "
                sEmployeeQuery += " WHERE EmployeeGroupDetail.EGID='" & Replace(cmbGroup.Value.Trim(), "'", "''") & "'))"
            End If
            ' Status is re-checked whenever the employee filter option is selected, including on
            ' the project-specific query.
            sEmployeeQuery += " AND (Status='Active' OR Status IS NULL) "
        End If
        tblEmployeeTb2 = gf_GetDataTable(sEmployeeQuery, cnGlobal)
        cmbEmployeeIDTb2.DataSource = tblEmployeeTb2
        ' Both employee combos share one DataTable, so they show the same rows.
        cmbEmployeeIDTb2ForGrid.DataSource = tblEmployeeTb2

        cmbExpenseIDTb2.DataSource = tblExpenseTb2
        cmbActivityIDTb2.DataSource = tblActivityTb2
        Dim dtTbForGrid As New DataTable
        ' Builds a single UNION list of activities and expenses for the grid's ID column, tagged
        ' 'Service' or 'Expense' in the Type column.
        sQuery = "SELECT Activity.ActivityID AS ID, Activity.ActivityDescription AS Description, 'Service' AS Type "
        sQuery += "FROM Activity "

        'Employee Control Grid
        If RoleisEmpControl Then
            sQuery += " INNER JOIN EmployeeControl ON Activity.ActivityID= EmployeeControl.ControlID "
            sQuery += " WHERE (EmployeeControl.EmployeeID='" & Replace(s_UserID, "'", "''") & "') AND (EmployeeControl.ControlType=2) "
            ' Under SQL comparison rules, rows with IsInActive NULL fail <> -1 and are left out of
            ' this grid list.
            sQuery += "AND (((Activity.IsInActive)<>-1)) "
        Else
            sQuery += "WHERE (((Activity.IsInActive)<>-1)) "
        End If

        sQuery += "UNION "
        sQuery += "SELECT Expense.ExpID AS ID, Expense.ExpDescription AS Description, 'Expense' AS Type "
        sQuery += "FROM Expense "

        'Employeecontrol Grid
        If RoleisEmpControl Then
            sQuery += " INNER JOIN EmployeeControl ON Expense.ExpID= EmployeeControl.ControlID "
            sQuery += " WHERE (EmployeeControl.EmployeeID='" & Replace(s_UserID, "'", "''") & "') AND (EmployeeControl.ControlType=3) "
            sQuery += "AND (((Expense.IsInActive)<>-1))" 'End Employee Control Grid
        Else
            sQuery += "WHERE (((Expense.IsInActive)<>-1)) " 'End Employee Control Grid
        End If

        ' Without the employee-control role, the grid list is replaced by the activity and expense
        ' queries built above. It therefore carries the same project restriction, fallback and
        ' range or group filter as the tab's own combos. UNION removes duplicate rows.
        If Not RoleisEmpControl Then


            sQuery = sActivityQuery & " Union " & sExpenseQuery

        End If
        dtTbForGrid = gf_GetDataTable(sQuery, cnGlobal)
        cmbIDTb2ForGrid.DataSource = dtTbForGrid
    End Sub
    ''' <summary>
    ''' Labels the employee dropdown's columns and hides the middle initial before applying the
    ''' shared grid layout and colours.
    ''' </summary>
    Private Sub cmbEmployeeIDTb2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmployeeIDTb2.InitializeLayout

        Dim sVendor As String

        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)
                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = 80
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpFName").Width = 120
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpMI").Header.Caption = "MI"
                .Columns("EmpMI").Hidden = True

                ' The isSub column caption comes from the first vendor custom label. A label of
                ' "Subcontractor" gives "is Subcontractor"; a missing or blank label gives
                ' "Vender".
                If gs_Vendor_CusLabels(0) IsNot Nothing Then


                    If gs_Vendor_CusLabels(0).Trim() <> "" Then

                        sVendor = "is " & gs_Vendor_CusLabels(0)
                    Else
                        sVendor = "Vender"
                    End If
                Else
                    sVendor = "Vender"
                End If

                .Columns("isSub").Header.Caption = sVendor
                .Columns("isSub").Style = ColumnStyle.CheckBox

            End With
        End With

        ' Display and value are both EmployeeID, so the box shows and returns the ID rather than
        ' the name.
        With cmbEmployeeIDTb2
            .DisplayMember = "EmployeeID"
            .ValueMember = "EmployeeID"
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' The expense and activity dropdowns get only the shared layout and colour scheme, with the
    ''' same arguments as the employee dropdown.
    ''' </summary>
    Private Sub cmbExpenseIDTb2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbExpenseIDTb2.InitializeLayout
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub cmbActivityIDTb2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbActivityIDTb2.InitializeLayout
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    ''' <summary>
    ''' Passes the key event and the dropdown to gp_ddkeyup for shared dropdown keyboard handling.
    ''' </summary>
    Private Sub cmbActivityIDTb2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbActivityIDTb2.KeyDown
        Dim drpDown As Infragistics.Win.UltraWinGrid.UltraCombo
        drpDown = CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo)
        gp_ddkeyup(e, drpDown, True)
        sender = drpDown

    End Sub
    ''' <summary>
    ''' Filters the three tab-2 dropdowns to the project in cmbProjectIDTb2's active row, and does
    ''' nothing without an active row.
    ''' </summary>
    Private Sub fp_RefreshCombosTb2ProjectView()

        Dim dr() As DataRow
        Dim sProjectID As String
        If cmbProjectIDTb2.ActiveRow Is Nothing Then Exit Sub
        sProjectID = cmbProjectIDTb2.ActiveRow.Cells("ProjectID").Value

        'EMPLOYEE
        dr = tblEmployeeTb2.Select("ProjectID='" & sProjectID.Replace("'", "''") & "'")

        ' A filter is applied only when the table has at least one row for the project. Otherwise
        ' any earlier ProjectID filter is cleared so the full list shows again, rather than an
        ' empty one.
        If dr.Length > 0 Then
            cmbEmployeeIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()
            cmbEmployeeIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").FilterConditions.Add(FilterComparisionOperator.Equals, sProjectID)

        Else
            cmbEmployeeIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()
        End If

        'EXPENSE
        dr = tblExpenseTb2.Select("ProjectID='" & sProjectID.Replace("'", "''") & "'")

        If dr.Length > 0 Then

            cmbExpenseIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()
            cmbExpenseIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").FilterConditions.Add(FilterComparisionOperator.Equals, sProjectID)

        Else

            cmbExpenseIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()

        End If
        'ACTIVITY
        dr = tblActivityTb2.Select("ProjectID='" & sProjectID.Replace("'", "''") & "'")

        If dr.Length > 0 Then
            cmbActivityIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()
            cmbActivityIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").FilterConditions.Add(FilterComparisionOperator.Equals, sProjectID)

        Else

            cmbActivityIDTb2.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()

        End If

    End Sub
    ''' <summary>
    ''' Works like the project view but keys on the employee in cmbEmployeeIDTb2's active row and
    ''' filters each dropdown's EmployeeID column.
    ''' </summary>
    Private Sub fp_RefreshCombosTb2EmpView()

        Dim dr() As DataRow
        Dim sEmployeeID As String

        If cmbEmployeeIDTb2.ActiveRow Is Nothing Then Exit Sub
        'Filter Employee Dropdown based on current Employee selected

        sEmployeeID = cmbEmployeeIDTb2.ActiveRow.Cells("EmployeeID").Value

        'EMPLOYEE
        dr = tblEmployeeTb2.Select("EmployeeID='" & sEmployeeID.Replace("'", "''") & "'")

        If dr.Length > 0 Then
            cmbEmployeeIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
            cmbEmployeeIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").FilterConditions.Add(FilterComparisionOperator.Equals, sEmployeeID)

        Else
            cmbEmployeeIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
        End If

        'EXPENSE
        dr = tblExpenseTb2.Select("EmployeeID='" & sEmployeeID.Replace("'", "''") & "'")

        If dr.Length > 0 Then
            cmbExpenseIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
            cmbExpenseIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").FilterConditions.Add(FilterComparisionOperator.Equals, sEmployeeID)

        Else
            cmbExpenseIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
        End If
        'ACTIVITY
        dr = tblActivityTb2.Select("EmployeeID='" & sEmployeeID.Replace("'", "''") & "'")

        If dr.Length > 0 Then
            cmbActivityIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
            cmbActivityIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").FilterConditions.Add(FilterComparisionOperator.Equals, sEmployeeID)

        Else
            cmbActivityIDTb2.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
        End If
    End Sub
    Private Sub fp_RefreshCombosTb2ForGrid()

    End Sub
    ''' <summary>
    ''' SelectedTab is still the tab being left during this event, so the work runs when the user
    ''' moves away from the first tab.
    ''' </summary>
    Private Sub TBProjCtrl_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles TBProjCtrl.SelectedTabChanging
        Try
            If TBProjCtrl.SelectedTab IsNot Nothing Then
                If TBProjCtrl.SelectedTab.Index = 0 Then
                    If cmbProjectID.Text Is Nothing Then

                    Else
                        ' If no employee row is active, the failure is swallowed and s_UserID
                        ' keeps its previous value for the employee-control queries.
                        Try
                            s_UserID = cmbEmployeeID.ActiveRow.Cells("EmployeeID").Value.ToString()
                        Catch ex As Exception

                        End Try
                        ' The combos are refilled for the project chosen on the first tab before
                        ' subFillProjectCombo runs. Any exception in the handler is swallowed, so
                        ' the tab change proceeds.
                        Call fp_fillCombosForTab2(cmbProjectID.Text)
                        Call subFillProjectCombo()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selecting all text on entry lets a typed value replace the hours or units instead of
    ''' appending to them.
    ''' </summary>
    Private Sub txtCtrlHrsTb2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCtrlHrsTb2.Enter, txtCtrlUnitsTb2.Enter
        Try
            Dim txt As TextBox
            txt = CType(sender, TextBox)
            txt.SelectAll()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCtrlHrsTb2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCtrlHrsTb2.KeyPress, txtCtrlUnitsTb2.KeyPress

        ' Only digits, '.', ',' and backspace (character code 8) reach the box. Typing 'a' sets
        ' Handled and the key is dropped.
        If Char.IsDigit(e.KeyChar) Or (e.KeyChar = ".") Or Asc(e.KeyChar) = 8 Or (e.KeyChar = ",") Then e.Handled = False Else e.Handled = True

    End Sub
    ''' <summary>
    ''' Points the adapter's four commands at cnGlobal before Fill, so loading and later saves use
    ''' the same connection.
    ''' </summary>
    Private Sub fp_initVarforTb2()
        gp_cnGlobal(True)

        'Connection For Command Object
        selCmdEmpProjData.Connection = cnGlobal
        DelCmdEmpProjData.Connection = cnGlobal
        InsCmdEmpProjData.Connection = cnGlobal
        updCmdEmpProjData.Connection = cnGlobal

        daEmpProjData.Fill(dsPCtrl, "EmpProjData")
        grdEmployeeProjectData.DataSource = dsPCtrl.Tables("EmpProjData")

        ' The key combines EmployeeID, ProjectID and ID, so a second row with the same three
        ' values raises ConstraintException. Null key values or a null Units raise
        ' NoNullAllowedException. fp_SaveTb2 turns both into messages.
        Dim pk2(3) As DataColumn
        pk2(0) = dsPCtrl.Tables("EmpProjData").Columns("EmployeeID")
        pk2(1) = dsPCtrl.Tables("EmpProjData").Columns("ProjectID")
        pk2(2) = dsPCtrl.Tables("EmpProjData").Columns("ID")
        dsPCtrl.Tables("EmpProjData").Columns("Units").AllowDBNull = False
        dsPCtrl.Tables("EmpProjData").PrimaryKey = pk2
        ' An empty table opens with the editors enabled for entry. Otherwise the editors start
        ' locked and the New and Delete tools are enabled.
        If dsPCtrl.Tables("EmpProjData").Rows.Count < 1 Then
            Call fp_EnableDisable("E")
        Else
            Call fp_EnableDisable("D")
        End If

    End Sub
    ''' <summary>
    ''' "D" locks the six editors and enables New and Delete; "E" does the reverse. Comparison
    ''' ignores case, and any other value changes nothing.
    ''' </summary>
    Private Sub fp_EnableDisable(ByVal sAction As String)

        If sAction.ToUpper = "D" Then
            cmbProjectIDTb2.Enabled = False
            cmbEmployeeIDTb2.Enabled = False
            cmbActivityIDTb2.Enabled = False
            cmbExpenseIDTb2.Enabled = False
            txtCtrlHrsTb2.Enabled = False
            txtCtrlUnitsTb2.Enabled = False
            TB.Tools("kNew").SharedProps.Enabled = True
            TB.Tools("kDelete").SharedProps.Enabled = True

        ElseIf sAction.ToUpper = "E" Then
            cmbProjectIDTb2.Enabled = True
            cmbEmployeeIDTb2.Enabled = True
            cmbActivityIDTb2.Enabled = True
            cmbExpenseIDTb2.Enabled = True
            txtCtrlHrsTb2.Enabled = True
            txtCtrlUnitsTb2.Enabled = True
            TB.Tools("kNew").SharedProps.Enabled = False
            TB.Tools("kDelete").SharedProps.Enabled = False

        End If


    End Sub
    Private Sub fp_SaveTb2()
        Try


            ' When any row is modified, only modified rows are sent in this branch, with no log
            ' entry. Both messages are then shown, "Data Updated" here and "Data Saved" below.
            If dsPCtrl.HasChanges(DataRowState.Modified) Then
                daEmpProjData.Update(dsPCtrl.Tables("EmpProjData").Select(Nothing, Nothing, DataViewRowState.ModifiedOriginal))
                gp_ShowConfirmMessage("Data Updated Successfully!", True)


            Else
                Dim dtTemp As New DataTable
                ' The changes are captured before Update, because Update accepts the rows and
                ' leaves nothing to read afterwards. The log entry describes only the first
                ' pending row; with none pending (the row was saved as it was left) nothing is logged.
                dtTemp = dsPCtrl.Tables("EmpProjData").GetChanges
                daEmpProjData.Update(dsPCtrl.Tables("EmpProjData").Select(Nothing, Nothing, DataViewRowState.Added))
                ' The log entry joins the user, the form label, an action text with the project
                ' ID, and "EmployeeID:ID", each part separated by "~", Chr(246) and "~".
                If dtTemp IsNot Nothing Then WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Project_CusLabels(0) & "  Control" & "~" & Chr(246) & "~" & "New: Set " & gs_Project_CusLabels(0) & " Control Hours " & dtTemp.Rows(0).Item("ProjectID") & "~" & Chr(246) & "~" & dtTemp.Rows(0).Item("EmployeeID") & ":" & dtTemp.Rows(0).Item("ID"))
                ' Marks every row in the table as unchanged, so the next save starts with no
                ' pending edits.
                dsPCtrl.Tables("EmpProjData").AcceptChanges()
            End If

            gp_ShowConfirmMessage("Data Saved Successfully!", True)

            ' After a successful save the editors are locked again until New is used.
            Call fp_EnableDisable("D")

        Catch ex As Exception

            ' The exception is identified by its type name. Either data error rolls back every
            ' pending edit in EmpProjData, not just the failing row, and all other errors go to
            ' the shared handler.
            If ex.GetType.FullName = "System.Data.NoNullAllowedException" Then
                MessageBox.Show("Employee ID and ProjectID are required", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dsPCtrl.Tables("EmpProjData").RejectChanges()
            ElseIf ex.GetType.FullName = "System.Data.ConstraintException" Then
                MessageBox.Show("Cannot enter a duplicate values", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                dsPCtrl.Tables("EmpProjData").RejectChanges()
            Else
                gp_ExceptionHandler(ex, False, True)
            End If
        End Try
    End Sub

End Class
