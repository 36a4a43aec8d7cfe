' Form code for the service fee schedule screen: it applies filter selections, sets permissions,
' saves schedule status and description, and drives grid entry and the menu. When a filter
' dropdown grid closes, its selection is copied into its count label and check box, and then
' fp_SetFilters applies all filters. fp_SetSFSSecurity turns the gi_FeeScheduleSec flags into the
' fbAllow* fields and toolbar states, and MnuSFS_BeforeToolDropdown copies those states onto the
' menu. Status and description edits are written to the FeeSchedule row whose FSID matches cmbFS
' and saved through f_daFeeSchedule. A blank FSCounter marks the unsaved entry row: it sets
' add-new mode, and the detail adapter skips it.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

#Region "Group DropDown Code"

    ''' <summary>
    ''' Runs when the activity group filter dropdown hides, which is when the user closes it. The
    ''' show event is ignored, and so is any visibility change while fi_FormLoad is set, so filters
    ''' are not applied during form setup.
    ''' </summary>
    Private Sub GridActGrpFilter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridActGrpFilter.VisibleChanged
        '/*
        '+------------------------------------------------------------------------------------------+
        '||   VisibleChanged                                  Modified            Date             ||
        '|| Called from UltraGroupFilterDropdowns Visible                           01/23/02         ||
        '|| Creates/Inserts changes in the list into a string containing           04/17/06         ||
        '|| the current selected items                                                               ||
        '+------------------------------------------------------------------------------------------+
        '*/
        Try
            If GridActGrpFilter.Visible = False Then
                If fi_FormLoad = False Then
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' fbFilterSelInProgress is raised only while the selection is copied into the
                    ' label and check box, so other code can tell these changes come from a filter
                    ' selection.
                    fbFilterSelInProgress = True

                    frmFilter.lp_PopulateFilterSettings(GridActGrpFilter, lblActGrpCount, chkAG)

                    fbFilterSelInProgress = False
                    ' Filters are applied only after the flag is lowered, so fp_SetFilters sees
                    ' the finished selection.
                    fp_SetFilters()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
            End If
        Catch ex As Exception
            'Send the control on the screen where error messages can be seen
            gp_ExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the activity group handler, for the employee group filter grid with its count
    ''' label and check box.
    ''' </summary>
    Private Sub GridEmpGrpFilter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEmpGrpFilter.VisibleChanged
        '/*
        '+------------------------------------------------------------------------------------------+
        '||   VisibleChanged                                   Modified           Date             ||
        '|| Called from UltraGroupFilterDropdowns Visible                           01/23/02         ||
        '|| Creates/Inserts the list changes into a string that contains           04/17/06         ||
        '|| the current selected items                                                              ||
        '+------------------------------------------------------------------------------------------+
        '*/
        Try
            If GridEmpGrpFilter.Visible = False Then
                If fi_FormLoad = False Then
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    fbFilterSelInProgress = True

                    frmFilter.lp_PopulateFilterSettings(GridEmpGrpFilter, lblEmpGrpCount, chkEG)

                    fbFilterSelInProgress = False
                    fp_SetFilters()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
            End If
        Catch ex As Exception
            'Send the control on the screen where error messages can be seen
            gp_ExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the other filter handlers, for the activity filter grid, its count label and
    ''' the activity check box.
    ''' </summary>
    Private Sub GridActFilter_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridActFilter.VisibleChanged
        '/*
        '+------------------------------------------------------------------------------------------+
        '||   VisibleChanged                                   Modified           Date             ||
        '|| Called from UltraGroupFilterDropdowns Visible                           01/23/02         ||
        '|| Creates/Inserts the list changes into a string that contains           04/17/06          ||
        '|| the current selected items                                                               ||
        '+------------------------------------------------------------------------------------------+
        '*/
        Try
            If GridActFilter.Visible = False Then
                If fi_FormLoad = False Then
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    fbFilterSelInProgress = True

                    frmFilter.lp_PopulateFilterSettings(GridActFilter, lblActCount, chkActivity)

                    fbFilterSelInProgress = False
                    fp_SetFilters()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                End If
            End If
        Catch ex As Exception
            'Send the control on the screen where error messages can be seen
            gp_ExceptionHandler(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves focus to the tab control when the close button loses focus.
    ''' </summary>
    Private Sub cmdClose_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tabFS.Focus()
    End Sub
    ''' <summary>
    ''' Each count label passes its key presses to KeysNavigate with the filter grid it belongs to,
    ''' so the keyboard can reach a dropdown list from its label.
    ''' </summary>
    Private Sub lblActCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblActCount.KeyDown
        KeysNavigate(GridActFilter, e.KeyCode)
    End Sub
    Private Sub lblActGrpCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblActGrpCount.KeyDown
        KeysNavigate(GridActGrpFilter, e.KeyCode)
    End Sub
    Private Sub lblEmpCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblEmpCount.KeyDown
        KeysNavigate(GridEmpFilter, e.KeyCode)
    End Sub

    Private Sub lblEmpGrpCount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblEmpGrpCount.KeyDown
        KeysNavigate(GridEmpGrpFilter, e.KeyCode)
    End Sub

    ''' <summary>
    ''' Clicking any of the four filter check boxes reapplies all filters at once, not only the one
    ''' clicked.
    ''' </summary>
    Private Sub chkActivity_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkActivity.MouseUp
        fp_SetFilters()
    End Sub
    Private Sub chkEmp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkEmp.MouseUp
        fp_SetFilters()
    End Sub

    Private Sub chkEG_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkEG.MouseUp
        fp_SetFilters()
    End Sub

    Private Sub chkAG_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkAG.MouseUp
        fp_SetFilters()
    End Sub

#End Region


    ''' <summary>
    ''' Sets access from gi_FeeScheduleSec, where each slot holds 1 for granted. Slot 0 controls
    ''' entry, slot 1 grid edits, slot 2 deleting a whole schedule, slot 3 new schedules, slot 4
    ''' deleting grid rows, slot 5 print and export, and slot 6 the employee control setting.
    ''' </summary>
    Private Sub fp_SetSFSSecurity()

        ' Without slot 0 the user is told, _NoRecords is set, and CustomException is thrown, so
        ' the caller must stop loading the screen.
        If gi_FeeScheduleSec(0) <> 1 Then
            MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            _NoRecords = True
            Throw New CustomException()
        End If
        ' Everything starts out allowed, and the checks below then switch each feature off when
        ' its slot is not 1.
        fbAllowUpdate = True
        fbAllowDelete = True
        fbAllowInsert = True
        'If user doesn't have update permission then only allow to view the information
        TB.Tools("kDeleteSFS").SharedProps.Enabled = True
        TB.Tools("kDelete").SharedProps.Enabled = True
        TB.Tools("kPrint").SharedProps.Enabled = True

        If gi_FeeScheduleSec(1) = 1 Then
            gridFS.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
            fbAllowUpdate = True
        Else
            gridFS.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            fbAllowUpdate = False
        End If


        If gi_FeeScheduleSec(2) = 1 Then
            TB.Tools("kDeleteSFS").SharedProps.Enabled = True
            fbAllowDelete = True
        Else
            fbAllowDelete = False
            TB.Tools("kDeleteSFS").SharedProps.Enabled = False
        End If

        If gi_FeeScheduleSec(3) = 1 Then
            TB.Tools("kNew").SharedProps.Enabled = True
            fbAllowInsert = True
        Else
            fbAllowInsert = False
            TB.Tools("kNew").SharedProps.Enabled = False
        End If


        If gi_FeeScheduleSec(4) = 1 Then
            gridFS.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
            TB.Tools("kDelete").SharedProps.Enabled = True
        Else
            gridFS.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            TB.Tools("kDelete").SharedProps.Enabled = False
        End If

        ' Print and Export share one permission, and Export is set directly on the menu because
        ' the dropdown handler does not copy it.
        If gi_FeeScheduleSec(5) = 1 Then
            TB.Tools("kPrint").SharedProps.Enabled = True
            MnuSFS.Tools("Export").SharedProps.Enabled = True
        Else
            TB.Tools("kPrint").SharedProps.Enabled = False
            MnuSFS.Tools("Export").SharedProps.Enabled = False
        End If

        ' With fewer than 5 paid users the employee control is always skipped. Example: 3 users
        ' gives True whatever slot 6 holds, while 10 users with slot 6 at 0 gives False.
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        Else
            If gi_FeeScheduleSec(6) = 1 Then
                fb_SkipEmployeeControl = True
            Else
                fb_SkipEmployeeControl = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty FSCounter means the active row has not been saved yet, so fb_AddNewMode tells later
    ''' code it is adding rather than editing.
    ''' </summary>
    Private Sub gridFS_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFS.AfterRowActivate
        Try
            With gridFS
                If .ActiveRow.Cells("FSCounter").Text = "" Then
                    fb_AddNewMode = True
                Else
                    fb_AddNewMode = False
                End If
            End With
        Catch ex As Exception
            'Send the control on the screen where error messages can be seen
            gp_ExceptionHandler(ex)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Writes the status from cmbStatus into the schedule row selected in cmbFS, saves it and logs
    ''' the change.
    ''' </summary>
    Private Sub fp_SetStatus()
        Dim FSDR As DataRow()
        'Get the Schedule ID for changing the description
        FSDR = f_dsFeeSchedule.Tables("FeeSchedule").Select("FSID='" & CStr(cmbFS.Value & "").Replace("'", "''") & "'")
        If FSDR.Length > 0 Then
            FSDR(0).BeginEdit()
            FSDR(0)("Status") = cmbStatus.Text.Trim
            FSDR(0).EndEdit()
        End If
        ' Only rows in the ModifiedCurrent state are passed to the adapter, so added or deleted
        ' FeeSchedule rows are not saved here.
        If f_dsFeeSchedule.HasChanges(DataRowState.Modified) Then
            'Only add the changes to the database
            f_daFeeSchedule.Update(f_dsFeeSchedule.Tables("FeeSchedule").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
            ' The log entry joins user ID, module, action and new status, each separated by tildes
            ' around a delimiter character.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Service Fee Schedule~" & Chr(246) & "~Modify~" & Chr(246) & "~" & cmbStatus.Text.Trim)
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' Checks the filter's check box when the grid has at least one selected row, and also turns on
    ''' the kFilters toggle. With no selection the box is cleared, but kFilters is left as it was.
    ''' </summary>
    Public Sub gp_CheckBox(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal chkBox As CheckBox)
        If grid.Selected.Rows.Count >= 1 Then
            chkBox.CheckState = CheckState.Checked
            CType(Me.TB.Tools("kFilters"), StateButtonTool).Checked = True
        Else
            chkBox.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Opens help topic 39 for this form, and any failure goes to gp_ErrHandler with the routine's
    ''' name.
    ''' </summary>
    Private Sub cmdHelp_Click()

        On Error GoTo ErrorHandler


        gp_ShowHelp(39, Me)

        Exit Sub

ErrorHandler:
        gp_ErrHandler(Err.Number, Err.Description, "frmFeeShed_cmdhelp_Click()")
    End Sub

    ''' <summary>
    ''' Rows with an empty FSCounter are marked to skip, like the RowUpdating handler does. Delete
    ''' statements are left alone.
    ''' </summary>
    Private Sub f_daFeeSheDetails_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles f_daFeeSheDetails.RowUpdated
        'Skip the update/insert of rows with no input to enable to ID fields
        If e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update Then
            If e.Row("FSCounter").ToString = "" Then e.Status = UpdateStatus.SkipCurrentRow
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Stops the blank entry row, which has no FSCounter yet, from being inserted or updated before
    ''' its statement runs.
    ''' </summary>
    Private Sub f_daFeeSheDetails_RowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs) Handles f_daFeeSheDetails.RowUpdating
        'Skip the insert/update of rows with no input before the statement runs
        If e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update Then
            If e.Row("FSCounter").ToString = "" Then e.Status = UpdateStatus.SkipCurrentRow
        End If
    End Sub

    ''' <summary>
    ''' Closing a cell's list with a value chosen passes the active cell to fp_CellChange, and an
    ''' empty choice does nothing.
    ''' </summary>
    Private Sub gridFS_AfterCellListCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridFS.AfterCellListCloseUp
        If Not e.Cell.Text = "" Then
            'This function will update the gridrow and checks if the shceule has only one entry and
            'if fee calc. is based on ShedLookup table (Hourly, Discounted, Retainer amount

            fp_CellChange(gridFS.ActiveCell)

        End If
    End Sub

    ''' <summary>
    ''' Typing a digit or letter in one of the four lookup ID columns opens that column's dropdown,
    ''' so the list is shown as the user types. Errors such as having no active cell are ignored.
    ''' </summary>
    Private Sub gridFS_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridFS.KeyUp
        On Error Resume Next
        'Use the dropdown when we type the following c
        'ActivityID,EGID,EmployeeID
        'ActivityGroup,EmployeeGroup
        'And also we are catching EntryCode and Act Desc in the dropdown, repective functions will get called while exitingthe dropdown and particular values will be
        'updated into the table, this is taken care by controls cell ValueChanged() event
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.Z And e.KeyCode <> Keys.Tab And e.KeyCode <> Keys.Enter Then
            With gridFS.ActiveCell
                Select Case .Column.Key.ToUpper()
                    Case "EMPLOYEEID", "EGID", "ACTIVITYID", "AGID" 'Case the dropdown if it not appear now, If you want to add any column change them here
                        If .DroppedDown = False Then
                            .DroppedDown = True
                        End If
                        ' DoEvents lets the dropdown open and paint before the next keystroke is
                        ' handled.
                        Application.DoEvents()
                End Select
            End With
        End If
    End Sub

    ''' <summary>
    ''' Copies status and description from the schedule row selected in cmbFS into cmbStatus and
    ''' txtDesc. The reverse path is fp_SetStatus and txtDesc_Leave.
    ''' </summary>
    Private Sub fp_FillStatus()
        Dim ScheduleID() As DataRow
        On Error Resume Next
        'Get the Schedule ID for changing the description
        ScheduleID = f_dsFeeSchedule.Tables("FeeSchedule").Select("FSID='" & CStr(cmbFS.Value & "").Replace("'", "''") & "'")
        If ScheduleID.Length > 0 Then
            ' Appending "" turns a DBNull field into an empty string for display.
            cmbStatus.Text = ScheduleID(0)("Status") & ""
            txtDesc.Text = ScheduleID(0)("FSName") & ""
        End If
        'Populate the status dropdown with the status stored in database of this fee schedule
    End Sub

    Private Sub lblHow1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        gp_ShowHelp(65, Me)
    End Sub
    ''' <summary>
    ''' On entering a grid that has rows, the first row is made active if none is, and the cursor
    ''' goes to its EmployeeID cell. An empty grid is left as it is.
    ''' </summary>
    Private Sub gridFS_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFS.Enter
        If gridFS.Rows.Count < 1 Then
            Exit Sub
        Else
            If gridFS.ActiveRow Is Nothing Then gridFS.ActiveRow = gridFS.GetRow(ChildRow.First)
        End If
        gridFS.ActiveCell = gridFS.ActiveRow.Cells("EmployeeID")
        'Select the First Row
        gridFS.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(gridFS.ActiveRow)
    End Sub


    ''' <summary>
    ''' Any key typed in the description sets fb_CheckDesc, so the Leave handler writes the
    ''' description only after it may have changed.
    ''' </summary>
    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        fb_CheckDesc = True
    End Sub
    ''' <summary>
    ''' Saves the edited description into the schedule's FSName when the box loses focus. This is
    ''' skipped while a delete is running and when nothing was typed.
    ''' </summary>
    Private Sub txtDesc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.Leave
        Dim FSDesc() As DataRow
        If fb_DeleteinProgress = True Then Exit Sub
        Try
            If fb_CheckDesc Then
                'Get the Schedule ID for changing the description
                FSDesc = f_dsFeeSchedule.Tables("FeeSchedule").Select("FSID='" & cmbFS.Text.Trim.Replace("'", "''") & "'")
                If FSDesc.Length > 0 Then
                    FSDesc(0).BeginEdit()
                    If cmbFS.Text.Trim = "" Then
                        FSDesc(0)("FSName") = txtDesc.Text & ""
                    Else
                        ' this is creating   FSName not null error if the description field is empty

                        FSDesc(0)("FSName") = txtDesc.Text & ""
                    End If
                    FSDesc(0).EndEdit()
                    ' As in fp_SetStatus, only modified FeeSchedule rows are sent to the database.
                    If f_dsFeeSchedule.HasChanges(DataRowState.Modified) Then
                        'Only add the changes to the database
                        f_daFeeSchedule.Update(f_dsFeeSchedule.Tables("FeeSchedule").Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                    End If
                End If
            End If
        Catch ex As Exception
            'Send the control on the screen where error messages can be seen
            gp_ExceptionHandler(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets toolbar and button tooltips. The activity and employee buttons use the first custom
    ''' label, with " Group(s)" added for the group buttons.
    ''' </summary>
    Private Sub fp_AssignToolTips()
        On Error GoTo ErrHand

        System.Windows.Forms.Cursor.Current = Cursors.Default
        TB.Tools("kClose").SharedProps.ToolTipText = "Close Service Fee Schedule"
        TB.Tools("kDeleteSFS").SharedProps.ToolTipText = "Delete the Entire Service Fee Schedule"
        TB.Tools("kDelete").SharedProps.ToolTipText = "Delete the Selected Schedule Entry"
        TB.Tools("kNew").SharedProps.ToolTipText = "Add a New Service Fee Schedule"
        TB.Tools("kPrint").SharedProps.ToolTipText = "View/Print the Service Fee Schedule Report"
        TB.Tools("kHelp").SharedProps.ToolTipText = "Help for Service Fee Schedule"
        TB.Tools("kFilters").SharedProps.ToolTipText = "Turn On/Off All Filters"

        ToolTip1.SetToolTip(Me.cmdShowAct, gs_ActivityCode_CusLabels(0))
        ToolTip1.SetToolTip(Me.cmdShowActGrp, gs_ActivityCode_CusLabels(0) & " Group(s)")
        ToolTip1.SetToolTip(Me.cmdShowEmp, gs_Employee_CusLabels(0))
        ToolTip1.SetToolTip(Me.cmdShowEmpGrp, gs_Employee_CusLabels(0) & " Group(s)")
        ToolTip1.SetToolTip(Me.Label2, "Schedule Description")
        Exit Sub
ErrHand:
        gp_ErrHandler(Err.Number, Err.Description, "fp_AssignToolTips")
    End Sub

    ''' <summary>
    ''' After the user re-sorts the grid, the last row's pending edit is cancelled and all unsaved
    ''' FeeScheduleDetail changes are rejected. A fresh entry row is then added and the top row is
    ''' activated and scrolled into view. Errors are ignored.
    ''' </summary>
    Private Sub gridFS_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridFS.AfterSortChange
        On Error Resume Next
        If gridFS.Rows.Count > 0 Then
            gridFS.Rows(gridFS.Rows.Count - 1).CancelUpdate()
            f_dsFeeSchedule.Tables("FeeScheduleDetail").RejectChanges()
            ' A new entry row is added whether or not the grid had rows before, so there is always
            ' a row to type into.
            gridFS.DisplayLayout.Bands(0).AddNew()
            gridFS.Rows(0).Activated = True
            gridFS.ActiveRowScrollRegion.ScrollRowIntoView(gridFS.Rows(0))
        Else
            gridFS.DisplayLayout.Bands(0).AddNew()
            gridFS.Rows(0).Activated = True
            gridFS.ActiveRowScrollRegion.ScrollRowIntoView(gridFS.Rows(0))

        End If
    End Sub

    ''' <summary>
    ''' Sends each menu item to the same routine its toolbar button uses, so menu and toolbar behave
    ''' alike.
    ''' </summary>
    Private Sub MnuSFS_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuSFS.ToolClick
        Dim ls_XLFilePath As String
        Select Case e.Tool.Key
            Case "Print"
                cmdPrint_Click()
            Case "New FS"
                cmdNewFS_Click()
            Case "Delete"
                cmdDelete_Click()
            Case "Del FS"
                cmdDeleteFS_Click()
            Case "Close"
                cmdClose_Click()
            Case "Search"
                gp_LoadSearchScreen("SFS")
            Case "Export"
                ' gp_SendToExcel exports the grid and returns a file path. An empty path means
                ' nothing to open, otherwise the file is opened with gp_Navigate.
                ls_XLFilePath = gp_SendToExcel(gridFS)
                If ls_XLFilePath <> "" Then
                    gp_Navigate(Me, ls_XLFilePath)
                End If
            ' Sorts the lookup list by its ID column. The focused control's parent tells whether
            ' the schedule combo or a grid column's dropdown is in use.
            Case "ID"
                If Me.ActiveControl.Parent.Name = "cmbFS" Then
                    'For Schedule ID Set the Sort indicator to True
                    cmbFS.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                End If
                Select Case Me.ActiveControl.Parent.Name
                    Case "gridFS"
                        Select Case gridFS.ActiveCell.Column.Key.ToUpper()
                            Case "ACTIVITYID"
                                ' The other column's indicator is cleared first, so the list is
                                ' sorted by a single column.
                                dropdownAC.DisplayLayout.Bands(0).Columns("ActivityDescription").SortIndicator = SortIndicator.None
                                dropdownAC.DisplayLayout.Bands(0).Columns("ActivityID").SortIndicator = SortIndicator.Ascending
                            Case "AGID"
                                dropdownAG.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.None
                                dropdownAG.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                            Case "EMPLOYEEID"
                                dropdownEmp.DisplayLayout.Bands(0).Columns("EmpLName").SortIndicator = SortIndicator.None
                                dropdownEmp.DisplayLayout.Bands(0).Columns("EmployeeID").SortIndicator = SortIndicator.Ascending
                            Case "EGID"
                                dropdownEmpGroup.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.None
                                dropdownEmpGroup.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.Ascending
                        End Select
                End Select
            ' Same as the ID case, but sorts by the name or description column: column 1 in the
            ' combo and in the group dropdowns.
            Case "Name"
                If Me.ActiveControl.Parent.Name = "cmbFS" Then
                    cmbFS.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                End If
                Select Case Me.ActiveControl.Parent.Name
                    Case "gridFS"
                        Select Case gridFS.ActiveCell.Column.Key.ToUpper()
                            Case "ACTIVITYID"
                                dropdownAC.DisplayLayout.Bands(0).Columns("ActivityID").SortIndicator = SortIndicator.None
                                dropdownAC.DisplayLayout.Bands(0).Columns("ActivityDescription").SortIndicator = SortIndicator.Ascending
                            Case "AGID"
                                dropdownAG.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.None
                                dropdownAG.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                            Case "EMPLOYEEID"
                                dropdownEmp.DisplayLayout.Bands(0).Columns("EmployeeID").SortIndicator = SortIndicator.None
                                dropdownEmp.DisplayLayout.Bands(0).Columns("EmpLName").SortIndicator = SortIndicator.Ascending
                            Case "EGID"
                                dropdownEmpGroup.DisplayLayout.Bands(0).Columns(0).SortIndicator = SortIndicator.None
                                dropdownEmpGroup.DisplayLayout.Bands(0).Columns(1).SortIndicator = SortIndicator.Ascending
                        End Select
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Just before the menu opens, each item's enabled state is copied from its toolbar twin, so
    ''' permissions set in fp_SetSFSSecurity apply to the menu as well.
    ''' </summary>
    Private Sub MnuSFS_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MnuSFS.BeforeToolDropdown
        MnuSFS.Tools("Del FS").SharedProps.Enabled = TB.Tools("kDeleteSFS").SharedProps.Enabled
        MnuSFS.Tools("New FS").SharedProps.Enabled = TB.Tools("kNew").SharedProps.Enabled
        MnuSFS.Tools("Delete").SharedProps.Enabled = TB.Tools("kDelete").SharedProps.Enabled
        MnuSFS.Tools("Print").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
    End Sub

End Class
