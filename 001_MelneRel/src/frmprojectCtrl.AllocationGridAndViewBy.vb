Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinTree
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinTabControl
Imports System.IO
Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Friend WithEvents cmbIDTb2ForGrid As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmployeeIDTb2ForGrid As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblViewBy As System.Windows.Forms.Label
#End Region
    Private Sub cmbActivityIDTb2_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbActivityIDTb2.RowSelected
        ' The flag is set only on selection and is never cleared in this handler.
        bIsActivity = True 'ActivityID In combo should be selected since row selected
    End Sub
    Private Sub cmbExpenseIDTb2_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbExpenseIDTb2.RowSelected
        bIsExpense = True 'ExpID in combo should be selected since row selected
    End Sub
    Private Sub grdEmployeeProjectData_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployeeProjectData.AfterRowActivate
        fp_RefreshCombosTb2ForGrid()
    End Sub
    Private Sub grdEmployeeProjectData_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmployeeProjectData.AfterRowsDeleted
        If dsPCtrl.HasChanges(DataRowState.Deleted) = True Then
            ' Only rows in the Deleted state go to the adapter here, so added or edited rows are
            ' not sent by this call. The confirmation shows only when the DataSet actually held
            ' deleted rows.
            daEmpProjData.Update(dsPCtrl.Tables("EmpProjData").Select(Nothing, Nothing, DataViewRowState.Deleted))
            gp_ShowConfirmMessage("Data Deleted Successfully!", True)
        End If
    End Sub
    Private Sub grdEmployeeProjectData_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdEmployeeProjectData.AfterRowUpdate
        fp_SaveTb2()
    End Sub
    Private Sub grdEmployeeProjectData_BeforeCellDeactivate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdEmployeeProjectData.BeforeCellDeactivate
        ' When the active column key is empty, both item flags are set before the cell loses
        ' focus.
        If grdEmployeeProjectData.ActiveCell.Column.Key = "" Then
            bIsExpense = True
            bIsActivity = True
        End If
    End Sub
    Private Sub grdEmployeeProjectData_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles grdEmployeeProjectData.BeforeCellUpdate
        Try
            Select Case (e.Cell.Column.Key.ToUpper())
                Case "EMPLOYEEID"
                    ' Single quotes in the typed value are doubled so the text stays one SQL
                    ' literal. An empty scalar result means no matching employee.
                    Dim strQuerySel As String = "SELECT EmployeeID FROM Employee WHERE EmployeeID = '" & e.Cell.Text.Replace("'", "''") & "';"
                    Dim strScalarVal As String = gf_ExecuteQueryScalar(strQuerySel, cnGlobal)
                    If strScalarVal = "" Then
                        ' Cancel UpdateMode to leave the edit cell in edit state.
                        e.Cancel = True
                    End If
                ' ID must exist in either the Activity table or the Expense table. Activity is
                ' checked first, and Expense only if that finds nothing.
                Case "ID"
                    Dim strQuerySel As String = "SELECT ActivityID FROM Activity WHERE ActivityID = '" & e.Cell.Text.Replace("'", "''") & "';"
                    Dim strScalarVal As String = gf_ExecuteQueryScalar(strQuerySel, cnGlobal)
                    If strScalarVal = "" Then 'Not Found in ActivityCode Tbl, Search in Expense Tbl
                        strQuerySel = "SELECT ExpID FROM Expense WHERE ExpID = '" & e.Cell.Text.Replace("'", "''") & "';"
                        strScalarVal = gf_ExecuteQueryScalar(strQuerySel, cnGlobal)
                        If strScalarVal = "" Then 'Not Found in Expense Tbl 
                            e.Cancel = True 'Don't Save, Leave in Edit mode, val not found in either tbl
                        End If
                    End If
            End Select
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub
    Private Sub grdEmployeeProjectData_BeforeRowInsert(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowInsertEventArgs) Handles grdEmployeeProjectData.BeforeRowInsert
        Dim iViewBy As Object
        ' cmbViewBy must have an active row. fp_fillCombos always activates one after binding.
        iViewBy = cmbViewBy.ActiveRow.Cells.Item("Val").Value
        ' The new row gets the key of the record being viewed, so it belongs to the shown project
        ' or employee. The other key is cleared so the user must pick it in its visible column.
        If iViewBy = ViewBY.Project Then
            grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("ProjectID").DefaultCellValue = cmbProjectID.Value
            grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("EmployeeID").DefaultCellValue = Nothing
        ElseIf iViewBy = ViewBY.Employee Then
            grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("ProjectID").DefaultCellValue = Nothing
            grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("EmployeeID").DefaultCellValue = cmbEmployeeID.Value
        End If
    End Sub
    Private Sub grdEmployeeProjectData_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles grdEmployeeProjectData.BeforeRowsDeleted
        'IT is up to us to delete or do not delete a row/cell value in a DataBound
        'Grid
        If grdEmployeeProjectData.ActiveRow Is Nothing Then
            MessageBox.Show("Nothing Selected", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim strMessage As String = "Are you sure you want to delete these entries"

            If (MessageBox.Show(strMessage, "BillQuick", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) _
          = DialogResult.Yes) Then
                ' The user has already confirmed above, so the grid's own delete prompt is turned
                ' off to avoid asking twice.
                e.DisplayPromptMsg = False
                For i As Integer = 0 To grdEmployeeProjectData.Selected.Rows.Count - 1
                    ' One log line per selected row, with fields split by "~" & Chr(246) & "~":
                    ' user, screen label, action, then EmployeeID:ProjectID:ID of the row.
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Project_CusLabels(0) & " Control ~" & Chr(246) & "~Delete~" & Chr(246) & "~" & grdEmployeeProjectData.Selected.Rows(i).Cells("EmployeeID").Text & ":" & grdEmployeeProjectData.Selected.Rows(i).Cells("ProjectID").Text & ":" & grdEmployeeProjectData.Selected.Rows(i).Cells("ID").Text)
                Next
            Else
                e.Cancel = True
            End If

        End If

    End Sub
    Private Sub grdEmployeeProjectData_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles grdEmployeeProjectData.BeforeRowUpdate
        'For the following
        'scenario: If we add a row in the Activity column and we don't enter
        'activity, OLEDBCommand builder
        'just uses the where clause in the update statement
        'to find the record to update the ProjRef value
        'instead of the clause used originally to retrieve
        'the data and set the value to -1 since where clause is not met
        'in order to addres this problem, we are generating guid ourselves
        'and inserting it in the Saves statement
        If e.Row.IsAddRow Then
            grdEmployeeProjectData.ActiveRow.Cells.Item("LineID").Value = Guid.NewGuid
        End If
    End Sub
    Private Sub grdEmployeeProjectData_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles grdEmployeeProjectData.Error
        'This generic error event handler both checks for data type errors
        'and server errors like -Duplicate Key error, -value not
        'found in the related table 

        ' Therefore, there are 2 potential error conditions to check
        ' Data Type mismatch or server error
        If Not e.DataErrorInfo.Exception Is Nothing Then
            ' Only exceptions whose Source is "System.Data" (DataSet constraint errors) get a
            ' message and a cancel. Any other source shows nothing and does not cancel.
            Select Case e.DataErrorInfo.Exception.Source
                Case "System.Data"
                    Dim strErrorMsg As String
                    ' This matches the exact framework message text. Any other wording falls to
                    ' Case Else and shows the raw message.
                    Select Case e.DataErrorInfo.Exception.Message
                        Case "Column 'ID' does not allow nulls."
                            ' The message names both the activity and the expense label, since ID
                            ' holds either kind of item.
                            strErrorMsg = "" & gs_ActivityCode_CusLabels(0) & " ID " & " or " & gs_ExpenseCode_CusLabels(0) & " ID are required field"
                            MessageBox.Show(strErrorMsg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case "Column 'Units' does not allow nulls."
                            strErrorMsg = "Please enter control units "
                            MessageBox.Show(strErrorMsg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case Else
                            MessageBox.Show(e.DataErrorInfo.Exception.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                    e.Cancel = True
                Case Else
            End Select
        Else
            ' With no exception, the error comes from the grid itself, such as a data type
            ' mismatch, so its ErrorText is shown and the change is cancelled.
            MessageBox.Show(e.DataErrorInfo.ErrorText, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End If
    End Sub
    Private Sub grdEmployeeProjectData_InitializeLayout(ByVal sender As System.Object, _
        ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdEmployeeProjectData.InitializeLayout
        ' Central Location for formatting the Band Zero
        ' Since it may be used in any of the child bands
        With e.Layout
            With .Bands(0)
                'SC 13326

                '| Consultants
                .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
                .Columns("EmployeeID").Width = 70
                .Columns("EmployeeID").Header.VisiblePosition = 0

                .Columns("EmployeeID").ValueList = cmbEmployeeIDTb2ForGrid
                .Columns("EmployeeID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
                .Columns("ProjectID").Header.VisiblePosition = 1

                .Columns("ProjectID").ValueList = cmbProjectIDTb2ForGrid
                ' ProjectID starts hidden to match the default Project view. fp_setVisibleInvisble
                ' switches it along with EmployeeID.
                .Columns("ProjectID").Hidden = True
                .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("ID").Header.VisiblePosition = 2 'this col stands for ActivityID or ExpID. Value should be typed here 
                .Columns("ID").Header.Caption = "Item"
                ' One value list serves both activities and expenses. Picking a row in it sets
                ' IsExpense through cmbIDTb2ForGrid_RowSelected.
                .Columns("ID").ValueList = cmbIDTb2ForGrid 'this combo will show both element Activity item, Expense nItem
                .Columns("ID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

                .Columns("Units").Header.Caption = "Units"
                .Columns("Units").Header.VisiblePosition = 3
                .Columns("Units").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right

                .Columns("IsExpense").Header.Caption = gs_ExpenseCode_CusLabels(0)
                .Columns("IsExpense").Header.VisiblePosition = 4
                .Columns("IsExpense").Style = ColumnStyle.CheckBox
                ' IsExpense cannot be edited and is hidden. It is set only from the item combo
                ' selection.
                .Columns("IsExpense").CellActivation = Activation.NoEdit
                .Columns("IsExpense").Hidden = True
                .Columns("LineID").Hidden = True
                .Columns("LastUpdated").Hidden = True
                ' Extended selection allows several rows to be deleted at once. BeforeRowsDeleted
                ' logs each of them.
                .Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
            End With
        End With
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
        'V6.7: Increase Grid Performance.
        With sender.DisplayLayout.Override
            .AllowColSizing = AllowColSizing.None
            .AllowColMoving = AllowColMoving.WithinGroup
            ' New rows come from the template row on top. BeforeRowInsert seeds its key column.
            .AllowAddNew = AllowAddNew.TemplateOnTopWithTabRepeat
            .HeaderClickAction = HeaderClickAction.SortMulti
        End With
        'End V6.7: Increase Grid Performance.

    End Sub
    Private Sub cmbProjectIDTb2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProjectIDTb2.Validating

        ' Closing the form validates every control on Mono: only the combo the user is leaving is checked.
        If Not cmbProjectIDTb2.ContainsFocus Then Exit Sub
        If cmbProjectIDTb2.SelectedRow Is Nothing Or cmbProjectIDTb2.Text.ToUpper = "_Add New ...".ToUpper Then
            MessageBox.Show("Invalid Value", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End If
    End Sub


    Private Sub cmbProjectID_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbProjectID.RowSelected
        Try
            ' This keeps cmbProjectIDTb2 in step with the project chosen in the view combo before
            ' the grid is filtered to it.
            cmbProjectIDTb2.Text = cmbProjectID.Text 'update grid with selected record
            fp_FilterGridForTb2(cmbProjectID.Text, FilterType.PROJECT, "") 'filter data accoridngly..grid use "EmployeeID combo and not linked", means not stright values are being shown...rather we're displaying full name only
        Catch ex As Exception

        End Try

    End Sub
    Private Sub fp_FilterGridForTb2(ByVal strFilterValue1 As String, ByVal enumFilterType As FilterType, Optional ByVal StrFilterValue2 As String = "")
        'V6.7: It filters the Grid based to specified values

        Dim strColName As String
        Dim strFilterCriteria As String
        Select Case enumFilterType
            Case FilterType.PROJECT
                strColName = "ProjectID"
                If StrFilterValue2 = "" Then
                    strFilterCriteria = "ProjectID" & "=" & strFilterValue1
                Else
                    strFilterCriteria = "ProjectID" & ">" & strFilterValue1 & " AND " & "ProjectID" & "<" & StrFilterValue2
                End If
            Case FilterType.ACTIVITY
                strColName = "ACTIVITYID"
                If StrFilterValue2 = "" Then
                    strFilterCriteria = "ACTIVITYID" & "=" & strFilterValue1
                Else
                    strFilterCriteria = "ACTIVITYID" & ">" & strFilterValue1 & " AND " & "ACTIVITYID" & "<" & StrFilterValue2
                End If
            Case FilterType.EMPLOYEE
                strColName = "EMPLOYEEID"
                If StrFilterValue2 = "" Then
                    strFilterCriteria = "EMPLOYEEID" & "=" & strFilterValue1
                Else
                    strFilterCriteria = "EMPLOYEEID" & ">" & strFilterValue1 & " AND " & "EMPLOYEEID" & "<" & StrFilterValue2
                End If
            Case FilterType.EXPENSE
                strColName = "EXPENSEID"
                If StrFilterValue2 = "" Then
                    strFilterCriteria = "EXPENSEID" & "=" & strFilterValue1
                Else
                    strFilterCriteria = "EXPENSEID" & ">" & strFilterValue1 & " AND " & "EXPENSEID" & "<" & StrFilterValue2
                End If
        End Select
        ' Both key filters are cleared first so that switching between project and employee
        ' filtering does not stack conditions.
        grdEmployeeProjectData.DisplayLayout.Bands(0).ColumnFilters("EmployeeID").ClearFilterConditions()
        grdEmployeeProjectData.DisplayLayout.Bands(0).ColumnFilters("ProjectID").ClearFilterConditions()
        ' This also clears ACTIVITYID or EXPENSEID, which the two lines above do not cover.
        grdEmployeeProjectData.DisplayLayout.Bands(0).ColumnFilters(strColName).ClearFilterConditions()
        ' Only an Equals condition on strFilterValue1 is applied. StrFilterValue2 does not reach
        ' the grid filter.
        grdEmployeeProjectData.DisplayLayout.Bands(0).ColumnFilters(strColName).FilterConditions.Add(FilterComparisionOperator.Equals, strFilterValue1)
    End Sub
    Private Sub cmbIDTb2ForGrid_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbIDTb2ForGrid.RowSelected

        'V6.7: If Item selected in grid is Service then set Isexpense=0
        'going by the assumption that combo values may not be in sync with what is
        'going to be present in tables so we are indicating that distinctively
        'this event arg triggers every time the row is selected, but we do not set 
        'the value in the Tb until anythign is changed in the row
        'ALSO please note: that Item code will be stored in the EVENT LOG, but the values
        'are only updated to corresponding tables through the "OLEDBUPDATE" and "OLEDBINSERT"
        '"COMMANDS" WHICH ARE TRIGGERED WHEN USER OPERATIONS IS DOEN
        If cmbIDTb2ForGrid.SelectedRow Is Nothing Then
            ' No selected row, for example after the text is cleared, leaves IsExpense untouched.
            Exit Sub
        End If
        ' The combo's Type decides the flag: "Service" stores 0 and "Expense" stores -1. Any other
        ' type leaves IsExpense as it was.
        If cmbIDTb2ForGrid.SelectedRow.Cells("Type").Value = "Service" Then 'both columns type as well as value member is type which contains the same value. First column is mentioned to display type, 2nd column is mentioned as value meber
            grdEmployeeProjectData.ActiveRow.Cells("IsExpense").Value = 0
        ElseIf cmbIDTb2ForGrid.SelectedRow.Cells("Type").Value = "Expense" Then
            grdEmployeeProjectData.ActiveRow.Cells("IsExpense").Value = -1
        End If

    End Sub
    Private Sub fp_fillCombos()
        Try
            Dim strQuery As String
            '=== Fill Classification Combo
            strQuery = "SELECT DISTINCT EmpTitle FROM Employee WHERE EmpTitle IS NOT NULL AND EmpTitle <> '' AND (IsSub IS NULL OR isSub <> -1) AND Status = 'Active' "
            Dim cmdFill As New OleDb.OleDbCommand
            cmdFill.CommandText = strQuery
            Dim rDr_Fill As OleDb.OleDbDataReader

            ' The shared connection is opened only for this reader and closed after it.
            gp_cnGlobal(True)
            cmdFill.Connection = cnGlobal
            rDr_Fill = cmdFill.ExecuteReader
            Dim strFillValue1() As String = Nothing
            Dim i As Integer = 0
            While rDr_Fill.Read
                ' The array grows by one slot per row read, so 3 titles give an array of length 3.
                ' With no rows it stays Nothing.
                ReDim Preserve strFillValue1(i)
                strFillValue1(i) = rDr_Fill(0).ToString
                i = i + 1
            End While
            rDr_Fill.Close()
            gp_cnGlobal(False)

            cmbClassification.DataSource = strFillValue1

            '=== Fill Viewby combo
            Dim dtViewBy As New DataTable
            Dim dRow As DataRow
            dtViewBy.Columns.Add("ViewBy", Type.GetType("System.String"))
            ' Val holds the ViewBY value as Int16. BeforeRowInsert and fp_setVisibleInvisble
            ' compare against it.
            dtViewBy.Columns.Add("Val", Type.GetType("System.Int16"))


            dRow = dtViewBy.NewRow
            'SC 13326

            dRow.Item("ViewBy") = gs_Project_CusLabels(0)
            dRow.Item("Val") = ViewBY.Project

            dtViewBy.Rows.Add(dRow)
            dRow = dtViewBy.NewRow
            'SC 13326

            dRow.Item("ViewBy") = gs_Employee_CusLabels(0)
            dRow.Item("Val") = ViewBY.Employee

            dtViewBy.Rows.Add(dRow)
            cmbViewBy.DataSource = dtViewBy
            ' Row order matters here: Rows(0) is Project and Rows(1) is Employee, so the
            ' employee-control role opens in Employee view.
            If RoleisEmpControl Then
                cmbViewBy.ActiveRow = cmbViewBy.Rows(1)
            Else
                cmbViewBy.ActiveRow = cmbViewBy.Rows(0)
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub fp_setVisibleInvisble(ByVal iVal As Integer)

        Select Case iVal
            Case ViewBY.Project
                ' In each view the selected key's combo is shown and its grid column hidden,
                ' because every row shares that key. The other key's column stays visible for
                ' editing.
                cmbEmployeeID.Visible = False
                cmbEmployeeID.SendToBack()
                cmbProjectID.Visible = True
                cmbProjectID.BringToFront()
                lblViewBy.Text = gs_Project_CusLabels(0) & " ID:"   'SC 13326
                ' The radio button is labelled with the entity shown in the grid column, the
                ' opposite of the view.
                radEmployee.Text = gs_Employee_CusLabels(0)
                grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("EmployeeID").Hidden = False
                grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("ProjectID").Hidden = True
            Case ViewBY.Employee
                cmbProjectID.Visible = False
                cmbProjectID.SendToBack()
                cmbEmployeeID.Visible = True
                cmbEmployeeID.BringToFront()
                lblViewBy.Text = gs_Employee_CusLabels(0) & " ID:"          'SC 13326
                radEmployee.Text = gs_Project_CusLabels(0)
                grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("EmployeeID").Hidden = True
                grdEmployeeProjectData.DisplayLayout.Bands(0).Columns("ProjectID").Hidden = False

            ' Classification changes no controls, but the filter panel and grids are still
            ' refreshed below.
            Case ViewBY.Classification
        End Select
        fp_PopulateFilterPanel(funGetViewBy()) 'populate data in the filter panel
        fp_RefreshGrids(funGetViewBy()) 'filter data (Upper & Lower grid both)

        'reset values in the left filter
        chkFromTo.CheckState = CheckState.Unchecked
        chkGroup.CheckState = CheckState.Unchecked
        cmbFrom.Text = ""
        cmbTo.Text = ""
        cmbGroup.Text = ""

        'SC 13326 X05
        Dim strNewView As String = funGetViewBy()
        ' When the view label equals the employee label, the vendor checkbox shows in Project view
        ' and hides in Employee view.
        If strNewView = gs_Employee_CusLabels(0) Then
            Dim iViewBy As Object = cmbViewBy.ActiveRow.Cells("val").Value
            If iViewBy = ViewBY.Employee Then
                chkShowVendors.Visible = False
            ElseIf iViewBy = ViewBY.Project Then
                chkShowVendors.Visible = True
            End If

        ElseIf strNewView = gs_ActivityCode_CusLabels(0) OrElse strNewView = gs_ExpenseCode_CusLabels(0) Then
            chkShowVendors.Visible = False
        End If

    End Sub

    Private Sub cmbViewBy_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbViewBy.InitializeLayout

        ' using the stylelib and override.Remember that all the props in the style lib
        ' must be set ie ALWAYS and ALWAYS Override must be set when the style lib is set
        ' otherwise the default behaviours at the run time will reflect  

        ' Change the default list

        cmbViewBy.DisplayMember = "ViewBy"
        cmbViewBy.ValueMember = "val"
        With cmbViewBy.DisplayLayout
            With .Bands(0)
                'SC 13326
                .Columns("val").Hidden = True
            End With
        End With
        ' With headers hidden, the ViewBy column is sized to the combo's width.
        e.Layout.Bands(0).ColHeadersVisible = False
        e.Layout.Bands(0).Columns("ViewBy").Width = cmbViewBy.Width
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    Private Sub cmbEmployeeID_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmployeeID.InitializeLayout
        'SC 9579
        'SC 13326
        'SC 9759, V7.0.
        'Note: InitializeLayout doesnt fire always. It is events like Export, InsertDLL etc that fires it
        ' Central Location for formatting the Band Zero
        ' Since it may be used in any of the child bands

        'In Office grids one doesn't tab across cell editors but rather tabs 
        ' from LastCell in one row to the firstcell in the next row. 
        ' Tabbing across selects the cell when override.celelclickaction = select
        ' This is an overridable option on a office autotemplate grid. But is not yet fit for us
        '  Therefore necessary to change this here.

        e.Layout.Override.CellClickAction = CellClickAction.RowSelect
        e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti
        e.Layout.Override.AllowDelete = DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = DefaultableBoolean.False


        e.Layout.Override.HeaderAppearance.TextHAlign = HAlign.Center
        e.Layout.Override.ResetEditCellAppearance()

        With e.Layout.Bands(0)

            '| Consultants
            .Columns("EmployeeId").Header.Caption = "ID"

            '.Employee ID
            .Columns("EmployeeId").Header.VisiblePosition = 0
            .Columns("EmployeeId").Width = 70
            'SC 13326
            '2.Last Name
            .Columns("EmpLname").Header.Caption = "Last Name"
            .Columns("EmpLname").Header.VisiblePosition = 1
            ' .MI
            .Columns("EmpMI").Header.Caption = "MI"
            .Columns("EmpMI").Header.VisiblePosition = 2
            '.First Name
            .Columns("EmpFname").Header.Caption = "First Name"
            .Columns("EmpFname").Header.VisiblePosition = 3
            .Columns("isSub").Header.Caption = "Sub"
            .Columns("isSub").Style = ColumnStyle.CheckBox 'References Column Camels style
            .Columns("isSub").Header.VisiblePosition = 4
            'SC 13326
            'X05

        End With
        ' The first row is styled as the "_Add New ..." entry.
        gp_SetFirstRowStyle(sender, 0, "_Add New ...")
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)

    End Sub
End Class
