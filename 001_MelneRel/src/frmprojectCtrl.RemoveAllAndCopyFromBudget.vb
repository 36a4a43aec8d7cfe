' Handles the project-control form's unassign actions, grid setup, close-time persistence and
' copying of budget lines. Remove and Remove All pick the employee-control or project-control
' routine from the View By combo. Remove All marks each assigned control row deleted in dsPCtrl,
' copies its display cells into dtUnAssigned and logs it, then saves all the deletions with one
' adapter Update. Double-clicking a selected row in either grid clicks the Add or Remove button,
' so it follows the same path. On close the form writes its bounds, toolbar, filter and grid
' layouts to registry settings before disposing its data objects. Copy from budget reads the
' project's BudgetID, then adds one EmpProjData row for each budget line that has an employee,
' saving each row as it goes.
Imports System.Data.OleDb

Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disposed with the other data objects when the form closes.
    ''' </summary>
    Private dAdapterGen As OleDbDataAdapter

    ''' <summary>
    ''' Its column widths, column positions and row height are saved to the registry when the form
    ''' closes, alongside those of the two assignment grids.
    ''' </summary>
    Private WithEvents grdEmployeeProjectData As Infragistics.Win.UltraWinGrid.UltraGrid 'TFS 1542 : DataGrid Replaced by UltraGrid control 
    ''' <summary>
    ''' Saves the EmpProjData rows that the budget copy adds; only rows in Added state are passed to
    ''' it.
    ''' </summary>
    Friend WithEvents daEmpProjData As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents cmbProjectIDTb2ForGrid As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents grpBxFilter As Infragistics.Win.Misc.UltraExpandableGroupBox
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Private WithEvents cmdAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' These three commands are disposed on close together with daPCtrl.
    ''' </summary>
    Friend WithEvents cmdSelPCtrl As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInsPCtrl As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdDelPCtrl As System.Data.OleDb.OleDbCommand
    ''' <summary>
    ''' The docked position of the first toolbar and the checked state of the kAutoFit state button
    ''' are stored on close.
    ''' </summary>
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager

    ''' <summary>
    ''' Dispatches on the View By combo's Val cell, matched against the enum members' GetHashCode;
    ''' any other value does nothing. The string funGetViewBy returns is passed on as the control
    ''' type.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case ViewBY.Employee.GetHashCode
                fp_RemoveItemEmpCtrl(funGetViewBy())
            Case ViewBY.Project.GetHashCode
                fp_RemoveItemProjCtrl(funGetViewBy())
        End Select
    End Sub
    'TPS #1018
    Private Sub fp_RemoveAllItemsProjCtrl(ByVal ControlType As String)
        Dim rowCtrl() As DataRow
        Dim row As DataRow
        Dim intCounter As Integer
        Dim strProjCtrlID As String
        ' Nothing is deleted without a selected project; the check uses the trimmed text, so a
        ' combo holding only spaces counts as empty.
        If cmbProjectID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Project_CusLabels(0) & " ID first.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Walks every assigned grid row by index. Cell 0 holds the control ID used to find the
            ' dataset row; cells 1 and 2, and for the employee label also cells 3 and 4, are
            ' copied to the unassigned table.
            For intCounter = 0 To gridAssigned.Rows.Count - 1
                strProjCtrlID = gridAssigned.Rows(intCounter).Cells(0).Text
                'Find Project Control Table Row for Current Project Id 
                rowCtrl = dsPCtrl.Tables("PrjCtrl").Select("ProjectControlID='" & strProjCtrlID & "'")
                ' Delete only marks the row; the database row is removed when daPCtrl.Update runs
                ' after the loop. The ID is placed between quotes in the filter text. If no row
                ' matches, indexing the empty result throws, the Catch reports it, and the Update
                ' is not reached.
                rowCtrl(0).Delete()

                'Setup a DataRow for the new Record in Summary DataTable
                row = dtUnAssigned.NewRow()
                row(0) = gridAssigned.Rows(intCounter).Cells(1).Text
                row(1) = gridAssigned.Rows(intCounter).Cells(2).Text
                ' The extra columns are copied only when the control type equals the employee
                ' label, for example when employees are being unassigned from a project.
                If ControlType = gs_Employee_CusLabels(0) Then
                    row(2) = gridAssigned.Rows(intCounter).Cells(3).Text
                    row(3) = gridAssigned.Rows(intCounter).Cells(4).Text
                End If
                'Add this row to Summary DataTble
                dtUnAssigned.Rows.Add(row)
                'TPS #1391
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project Control~" & Chr(246) & "~UnAssign " & ControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridAssigned.Rows(intCounter).Cells(1).Text)
            Next intCounter
            ' Cleared once, after the loop has copied every row across.
            dtAssigned.Clear()

            ' Sends the Deleted rows of PrjCtrl to the database in one call; a failure goes to the
            ' shared exception handler.
            daPCtrl.Update(dsPCtrl.Tables("PrjCtrl"))
        Catch exdb As Exception
            gp_ExceptionHandler(exdb, False, True) 'tts 1013
        Finally
            ' Runs on success and failure alike, so the wait cursor does not remain.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    'TPS #1437
    Private Sub fp_RemoveAllItemsEmpCtrl(ByVal ControlType As String)
        Dim rowCtrl() As DataRow
        Dim row As DataRow
        Dim intCounter As Integer
        Dim strProjCtrlID As String
        If cmbProjectID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Employee_CusLabels(0) & " ID first.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Follows the same flow as the project version, but against the EmpCtrl table keyed by
            ' EmployeeControlID. It copies only cells 1 and 2 and saves through daEmpCtrl.
            For intCounter = 0 To gridAssigned.Rows.Count - 1
                strProjCtrlID = gridAssigned.Rows(intCounter).Cells(0).Text
                'Find Project Control Table Row for Current Employee Id 
                rowCtrl = dsPCtrl.Tables("EmpCtrl").Select("EmployeeControlID='" & strProjCtrlID & "'")
                rowCtrl(0).Delete()

                'Setup a DataRow for the new Record in Summary DataTable
                row = dtUnAssigned.NewRow()
                row(0) = gridAssigned.Rows(intCounter).Cells(1).Text
                row(1) = gridAssigned.Rows(intCounter).Cells(2).Text
                'Add this row to Summary DataTble
                dtUnAssigned.Rows.Add(row)
                'TPS #1391
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Employee_CusLabels(0) & " Control~" & Chr(246) & "~UnAssign " & ControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridAssigned.Rows(intCounter).Cells(1).Text)
            Next intCounter
            dtAssigned.Clear()

            ' Deletions marked in EmpCtrl are written here; if a lookup inside the loop threw,
            ' this line is not reached.
            daEmpCtrl.Update(dsPCtrl.Tables("EmpCtrl"))
        Catch exdb As Exception
            gp_ExceptionHandler(exdb, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same View By dispatch as cmdRemove, but calls the routines that unassign every row.
    ''' </summary>
    Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case ViewBY.Employee.GetHashCode
                fp_RemoveAllItemsEmpCtrl(funGetViewBy())
            Case ViewBY.Project.GetHashCode
                fp_RemoveAllItemsProjCtrl(funGetViewBy())
        End Select
    End Sub
    ''' <summary>
    ''' The unassigned grid is read-only: clicks select whole rows, and rows can be neither edited
    ''' nor deleted, so items leave it only through Add.
    ''' </summary>
    Private Sub gridUnAssigned_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridUnAssigned.InitializeLayout
        ' ##12115- set CellClickAction to allow only one row to be selected at a time
        e.Layout.Bands(0).Columns(0).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
        With e.Layout.Override
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .ResetEditCellAppearance()

        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    ''' <summary>
    ''' Unlike the unassigned grid, clicking a cell here enters edit mode and updates are allowed.
    ''' Deleting rows is still blocked, so removal goes through the Remove buttons.
    ''' </summary>
    Private Sub gridAssigned_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridAssigned.InitializeLayout
        With e.Layout.Override
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.True
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .ResetEditCellAppearance()
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    Private Sub gridAssigned_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridAssigned.DoubleClick
        'TFS #1458: Label Changes for the DataGrid 
        If gridAssigned.Selected.Rows.Count < 1 Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' Delegates to the Remove button, so a double-click runs the same checks and path;
        ' exceptions raised there are swallowed here.
        Try
            cmdRemove.PerformClick()
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub gridUnAssigned_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridUnAssigned.DoubleClick
        'TFS #1458: Label Changes for the DataGrid 
        If gridUnAssigned.Selected.Rows.Count < 1 Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Mirrors the assigned grid, but routes the double-click to Add.
            cmdAdd.PerformClick()
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub frmprojectCtrl_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' Restoring a minimized window first means Top, Left, Width and Height below hold
        ' normal-state bounds rather than minimized ones.
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal

        ' Bounds are saved only when the window is not maximized, together with State 0. A
        ' maximized window saves just State 2, which leaves the earlier bounds in place for
        ' restoring.
        If WindowState <> FormWindowState.Maximized Then

            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        gf_SaveRegSetting("BQ90", Me.Name, "kAutoFit", DirectCast(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", chkShowVendors.CheckState)

        ' Column widths, row heights and column positions of both assignment grids are saved
        ' together; each column count is taken from band 0 of its grid.
        gp_RegistrySetColWidthsTWO(Me, gridAssigned, CShort(gridAssigned.DisplayLayout.Bands(0).Columns.Count), gridUnAssigned, CShort(gridUnAssigned.DisplayLayout.Bands(0).Columns.Count))
        gp_RegistrySetRowHeightTWO(Me, gridAssigned, gridUnAssigned)
        gp_RegistrySetColPosTWO(Me, gridAssigned, CShort(gridAssigned.DisplayLayout.Bands(0).Columns.Count), gridUnAssigned, CShort(gridUnAssigned.DisplayLayout.Bands(0).Columns.Count))

        ' TFS 1542 : Changes to save the grid seletion in the Employee/Project tab in the registry.
        gp_RegistrySetColWidths(Me, grdEmployeeProjectData, CShort(grdEmployeeProjectData.DisplayLayout.Bands(0).Columns.Count))
        gp_RegistrySetRowHeight(Me, grdEmployeeProjectData)
        gp_RegistrySetColPos(Me, grdEmployeeProjectData, CShort(grdEmployeeProjectData.DisplayLayout.Bands(0).Columns.Count))

        ' Filter and selection state is saved so it can be reloaded; the View By choice is stored
        ' as its row index.
        gf_SaveRegSetting("BQ90", Me.Name, "cmbProject", cmbProjectID.Value)
        gf_SaveRegSetting("BQ90", Me.Name, "cmbViewBy", cmbViewBy.SelectedRow.Index.ToString)
        gf_SaveRegSetting("BQ90", Me.Name, "chkGroup", chkGroup.CheckState)
        gf_SaveRegSetting("BQ90", Me.Name, "chkFromTo", chkFromTo.CheckState)
        gf_SaveRegSetting("BQ90", Me.Name, "cmbFrom", cmbFrom.Text)
        gf_SaveRegSetting("BQ90", Me.Name, "cmbTo", cmbTo.Text)
        gf_SaveRegSetting("BQ90", Me.Name, "cmbGroup", cmbGroup.Text)
        gf_SaveRegSetting("BQ90", Me.Name, "grpBxFilter", CInt(grpBxFilter.Expanded))

        ' Data objects are released only after all settings are saved; an exception while
        ' disposing is ignored.
        Try
            dsPCtrl.Dispose()
            dAdapterGen.Dispose()
            dtAssigned.Dispose()
            dtUnAssigned.Dispose()
            daPCtrl.Dispose()
            cmdSelPCtrl.Dispose()
            cmdInsPCtrl.Dispose()
            cmdDelPCtrl.Dispose()
            ' Clearing the shared instance makes the next request build a new form instead of
            ' reusing this disposed one.
            frmprojectCtrl.DefInstance = Nothing

        Catch exdb As Exception
        Finally
            Cursor.Current = Cursors.Default
            ' Runs even if disposal failed, so the cursor is reset and the confirmation message is
            ' cleared. Usage tracking for this form is ended only when the tracker exists.
            gp_ShowConfirmMessage("", False)

            'TFS #1811
            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.EndUsageTrack(Me.Name)
            End If

        End Try

    End Sub
    Private Sub cmbProjectID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProjectID.InitializeLayout
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)
                .Columns(0).Width = 200
                .Columns(0).Header.Caption = "ID"
                .Columns(1).Header.Caption = "Name"
            End With
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        End With

        ' The '_Add New ...' first row is styled on every combo except one named
        ' cmbProjectIDTb2ForGrid, and the names are compared without regard to case.
        If sender.Name.ToString.ToUpper() <> "cmbProjectIDTb2ForGrid".ToUpper Then
            gp_SetFirstRowStyle(sender, 0, "_Add New ...")
        End If

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
    ''' <summary>
    ''' Looks up the project's budget, loads its budgeted items and copies its hours into
    ''' EmpProjData. Exceptions are reported through gp_ExceptionHandler.
    ''' </summary>
    Private Sub fp_CopyFromBudget(ByVal strprojectID As String, ByVal strControlType As String)
        Try
            Dim lsBudgetID As String
            Cursor.Current = Cursors.WaitCursor
            Dim gcOnADO As OleDbConnection
            ' Single quotes in the ID are doubled before it goes into the SQL text, so AB'C is
            ' sent as 'AB''C'.
            lsBudgetID = gf_ExecuteQueryScalar("Select BudgetID From project Where ProjectID='" & Replace(strprojectID, "'", "''") & "'", gcOnADO)
            ' Appending an empty string turns a null result into an empty one, so a missing budget
            ' and a blank BudgetID both end here.
            If lsBudgetID & "" = "" Then
                MessageBox.Show("No " & gs_Budget_Cuslabels(0) & " exists for this " & gs_Project_CusLabels(0), "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' Budgeted items are loaded first; the budget hours for the same BudgetID are then
                ' copied into EmpProjData.
                fp_GetBudgetedAEE(lsBudgetID, strControlType)
                '@TPS #18#, PJ Tracking Table Entry, If Populate with AEE button is clicked**********start
                fp_getBudgetedHrsToEmpProjData(strprojectID, lsBudgetID)
                '@TPS #18#, PJ Tracking Table Entry, If Populate with AEE button is clicked**********End
            End If

        Catch exdb As Exception
            gp_ExceptionHandler(exdb, False, True)
        Finally

        End Try
    End Sub
    ' #18 Adding Budgeted Employee/Activity/Budget/Hours to EmployeeprojectData Table
    Private Sub fp_getBudgetedHrsToEmpProjData(ByVal strprojectID As String, ByVal lsBudgetID As String)
        Dim rowEmpPrjData As DataRow
        Dim drBudgetRec As OleDbDataReader
        Dim strSql As String
        Dim qrycmd As OleDbCommand
        Try
            Dim blnblankEmp As Boolean = False
            Dim blnactivity As Boolean = False
            Dim blnexpense As Boolean = False
            Dim msg As String = ""
            'Collect Budget Activity codes, Hours for updating after checking, any budget with  group then do report from create to budget for Employee/Activity/Expense Code
            strSql = "SELECT BudgetExpense.BEUnits AS Units, BudgetExpense.EmployeeID AS EmployeeID, " & _
                    "BudgetExpense.ExpID AS ID,  '-1' AS IsExpense,  BudgetExpense.EGID  as EG, BudgetExpense.XGID as GID" & _
                    " FROM Budget INNER  JOIN BudgetExpense ON Budget.BudgetID = BudgetExpense.BudgetID where " & _
                    " BudgetExpense.BudgetID=?" & _
                    " UNION SELECT BudgetActivity.BAHours AS Units, BudgetActivity.EmployeeID AS EmployeeID, " & _
                    "BudgetActivity.ActivityID AS ID,  '0' AS IsExpense, BudgetActivity.EGID as EG, BudgetActivity.AGID as GID" & _
                    "  FROM Budget INNER JOIN BudgetActivity ON Budget.BudgetID =  BudgetActivity.BudgetID where" & _
                    " BudgetActivity.BudgetID=?;"
            Dim intIsExpense As Integer = 0
            ' The union returns expense units and activity hours in the same columns, and
            ' IsExpense tells them apart. Each half filters on BudgetID with a positional ?
            ' placeholder, so the same value is added twice, in order.
            qrycmd = New OleDbCommand(strSql, cnGlobal)
            qrycmd.Parameters.AddWithValue("?", lsBudgetID & "")
            qrycmd.Parameters.AddWithValue("?", lsBudgetID & "")
            drBudgetRec = qrycmd.ExecuteReader()
            While drBudgetRec.Read()
                ' Only lines with a non-blank employee become rows; a blank one sets blnblankEmp
                ' and is skipped.
                If drBudgetRec("EmployeeID").ToString.Trim <> String.Empty Then
                    rowEmpPrjData = dsPCtrl.Tables("EmpProjData").NewRow
                    ' Each copied line gets a new GUID as its LineID, so no two inserted rows
                    ' share a key.
                    rowEmpPrjData("LineID") = System.Guid.NewGuid
                    rowEmpPrjData("EmployeeID") = drBudgetRec("EmployeeID")
                    rowEmpPrjData("ProjectID") = strprojectID
                    ' A null ID sets the flag of its own kind, and the flag stays set. The query
                    ' returns IsExpense as the text '0' or '-1'; this comparison converts it, so
                    ' '0' marks activity rows and '-1' expense rows.
                    If drBudgetRec("ID") Is System.DBNull.Value Then
                        If drBudgetRec("IsExpense") = 0 Then
                            blnactivity = True
                        Else
                            blnexpense = True
                        End If
                    End If
                    rowEmpPrjData("ID") = drBudgetRec("ID")

                    rowEmpPrjData("Units") = drBudgetRec("Units")

                    rowEmpPrjData("IsExpense") = drBudgetRec("IsExpense")
                    dsPCtrl.Tables("EmpProjData").Rows.Add(rowEmpPrjData)
                    ' Saved inside the loop. Only rows still in Added state are sent, and a
                    ' successful Update accepts them, so each pass inserts just the row added
                    ' above.
                    daEmpProjData.Update(dsPCtrl.Tables("EmpProjData").Select(Nothing, Nothing, DataViewRowState.Added))
                    gp_ShowConfirmMessage("Data Updated Successfully!", True)
                Else
                    blnblankEmp = True
                    Continue While
                End If

            End While
            If blnactivity Then ' if only Activity/Hours data found, this is not to be converted to control table by checking
                msg = gs_Budget_Cuslabels(0) & " with " & gs_ActivityCode_CusLabels(0) & _
                                            " groups were found "
            End If
            If blnexpense Then ' if only expense  data found , this is not to be converted to control table by checking budteid in report call
                msg = gs_Budget_Cuslabels(0) & " with " & gs_ExpenseCode_CusLabels(0) & _
                                            " groups were found "
            End If

            ' Example: a null activity ID plus a line without an employee gives '<budget> with
            ' <activity> groups were found  and', then a line break, then '<budget> lines without
            ' <employee> were found, ', and finally the closing clause.
            If blnactivity And blnblankEmp Then
                msg = msg & " and " & vbCrLf
            End If
            If blnblankEmp Then
                msg = msg & gs_Budget_Cuslabels(0) & " lines without " & gs_Employee_CusLabels(0) & _
                                            " were found, "
            End If

            ' The message appears only when at least one flag is set; a budget whose lines all
            ' copied shows nothing beyond the per-row confirmation.
            If blnblankEmp Or blnactivity Or blnexpense Then
                msg = msg & " " & "these cannot be converted to " & gs_Project_CusLabels(0) & " control"

                MessageBox.Show(msg, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' Reader and command are declared outside the Try, so they can be closed here even
            ' when the query or a row insert failed.
            If drBudgetRec IsNot Nothing Then drBudgetRec.Close()
            If qrycmd IsNot Nothing Then qrycmd.Dispose()
        End Try
    End Sub
End Class
