' Moves control items between the Available grid (gridUnAssigned, backed by dtUnAssigned) and the
' Assigned grid (gridAssigned, backed by dtAssigned) for either a project or an employee, and
' saves each move. Adding builds a new PrjCtrl or EmpCtrl row in dsPCtrl with a fresh GUID and
' mirrors it into dtAssigned, with that GUID as the first column. It then logs the move and
' removes the source rows. Removing reverses this: it finds the control row through that GUID,
' deletes it and copies the item back to dtUnAssigned. Each operation ends with one adapter
' Update, so the database sees the whole batch only after the loop finishes.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmprojectCtrl
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its trimmed text is the EmployeeID written into every new EmpCtrl row, and an empty value
    ''' blocks every employee add and remove.
    ''' </summary>
    Friend WithEvents cmbEmployeeID As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' Adapter that writes the EmpCtrl table of dsPCtrl back to the database; the employee methods
    ''' call its Update once after each batch of row changes.
    ''' </summary>
    Friend WithEvents daEmpCtrl As System.Data.OleDb.OleDbDataAdapter

	''' <summary>
	''' Assigns only the rows selected in the Available grid to the employee in cmbEmployeeID.
	''' strControlType picks the ControlType code: the activity label gives 2, the expense label 3
	''' and the employee label 1. The employee branch also copies two extra display columns into
	''' dtAssigned.
	''' </summary>
	Private Sub fp_AddItemsEmpCtrl(ByVal strControlType As String)
        ''*************************************************************************************************
        ''Crtd: 05/10/2007
        ''Desc: 
        ''     1. Read the Associated Row from the Available Items
        ''     2. Write to Table dsPCtrl.tables("EmpCrtrl") 
        ''     3. Insert rows in Assigned Items
        ''     4. Update the dataadapter
        ''*************************************************************************************************
        If gridUnAssigned.Selected.Rows.Count < 1 Then
            MessageBox.Show("Select at least one row from the Available Items", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Checked after the selection, so with nothing selected the user sees only the selection
        ' message. Both checks come before any table change, so exiting here leaves dsPCtrl and
        ' the grids as they were.
        If cmbEmployeeID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Employee_CusLabels(0) & " ID first.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim nxtRow As DataRow
        Dim guidID As Guid
        Dim ind As Integer
        ' The cursor is reset in Finally, so it is restored even when the adapter update throws.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            ' strControlType is compared with the first entry of each label array, so it must be
            ' the exact label text. The activity and expense labels share one loop and differ only
            ' in the ControlType code.
            Select Case strControlType
                Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                    For ind = 0 To gridUnAssigned.Selected.Rows.Count - 1
                        ' The same GUID becomes EmployeeControlID here and column 0 of the
                        ' dtAssigned row below; fp_RemoveItemEmpCtrl later reads it back from the
                        ' grid to find this control row.
                        guidID = Guid.NewGuid
                        nxtRow = dsPCtrl.Tables("EmpCtrl").NewRow()
                        nxtRow("EmployeeControlID") = guidID
                        nxtRow("EmployeeID") = cmbEmployeeID.Text.Trim
                        If strControlType = gs_ActivityCode_CusLabels(0) Then
                            nxtRow("ControlType") = 2
                        Else
                            nxtRow("ControlType") = 3
                        End If
                        nxtRow("ControlID") = gridUnAssigned.Selected.Rows(ind).Cells(0).Text
                        ' LastUpdated is stored as the current local time converted to UTC.
                        nxtRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)
                        ' Adding to the table only marks the row as added; nothing reaches the
                        ' database until daEmpCtrl.Update runs after the loop.
                        dsPCtrl.Tables("EmpCtrl").Rows.Add(nxtRow)

                        nxtRow = Nothing
                        ' dtAssigned layout for activity and expense items: column 0 holds the
                        ' control GUID as text, and columns 1 and 2 hold the first two cell texts
                        ' of the source row.
                        nxtRow = dtAssigned.NewRow
                        nxtRow(0) = guidID.ToString
                        nxtRow(1) = gridUnAssigned.Selected.Rows(ind).Cells(0).Text
                        nxtRow(2) = gridUnAssigned.Selected.Rows(ind).Cells(1).Text
                        dtAssigned.Rows.Add(nxtRow)
                        ' Log fields are joined with a separator made of "~", Chr(246) and "~".
                        ' The fields are the user ID, the screen name, the action with the project
                        ' ID, and the item code.
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Employee_CusLabels(0) & " Control~" & Chr(246) & "~Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Selected.Rows(ind).Cells(0).Text)
                    Next
                Case gs_Employee_CusLabels(0) '"Staff Code"
                    For ind = 0 To gridUnAssigned.Selected.Rows.Count - 1
                        guidID = Guid.NewGuid
                        nxtRow = dsPCtrl.Tables("EmpCtrl").NewRow()
                        nxtRow("EmployeeControlID") = guidID
                        nxtRow("EmployeeID") = cmbEmployeeID.Text.Trim
                        ' ControlType 1 marks an item chosen under the employee label; the two
                        ' extra cells copied below give these dtAssigned rows five filled columns
                        ' instead of three.
                        nxtRow("ControlType") = 1
                        nxtRow("ControlID") = gridUnAssigned.Selected.Rows(ind).Cells(0).Text
                        nxtRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)
                        dsPCtrl.Tables("EmpCtrl").Rows.Add(nxtRow)

                        nxtRow = Nothing
                        nxtRow = dtAssigned.NewRow
                        nxtRow(0) = guidID.ToString
                        nxtRow(1) = gridUnAssigned.Selected.Rows(ind).Cells(0).Text
                        nxtRow(2) = gridUnAssigned.Selected.Rows(ind).Cells(1).Text
                        nxtRow(3) = gridUnAssigned.Selected.Rows(ind).Cells(2).Text
                        nxtRow(4) = gridUnAssigned.Selected.Rows(ind).Cells(3).Text
                        dtAssigned.Rows.Add(nxtRow)
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Employee_CusLabels(0) & " Control~" & Chr(246) & "~Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Selected.Rows(ind).Cells(0).Text)
                    Next
            End Select
            ' Runs after the loop because it removes the very selection the loop indexes into.
            ' gridUnAssigned_BeforeRowsDeleted has already turned off the confirmation prompt for
            ' this delete.
            gridUnAssigned.DeleteSelectedRows()
            ' One Update sends every row added in the loop. If it throws, the handler reports it,
            ' but the new rows stay in dsPCtrl and dtAssigned and the source rows are already gone
            ' from the grid.
            daEmpCtrl.Update(dsPCtrl.Tables("EmpCtrl"))

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Assigns every row of the Available grid, not just the selection, to the project in
    ''' cmbProjectID, writing PrjCtrl rows that daPCtrl saves. With an empty grid it returns without
    ''' a message.
    ''' </summary>
    Private Sub fp_AddAllItemsProjCtrl(ByVal strControlType As String)
        '*************************************************************************************************
        'Crtd: 05/10/2007
        'DescChg: 
        '     1. Read the Associated Row from the Available Items
        '     2. Write to Table dsPCtrl.tables("PrjCrtrl") 
        '     3. Insert rows in Assigned Items
        '     4. Update the dataadapter
        '*************************************************************************************************
        If gridUnAssigned.Rows.Count < 1 Then Exit Sub

        If cmbProjectID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Project_CusLabels(0) & " ID first.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim nxtRow As DataRow
        Dim guidID As Guid
        Dim ind As Integer
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            Select Case strControlType
                Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                    ' Loops over all gridUnAssigned rows, so five available rows give five PrjCtrl
                    ' rows and five dtAssigned rows, each pair sharing one new GUID.
                    For ind = 0 To gridUnAssigned.Rows.Count - 1
                        guidID = Guid.NewGuid
                        nxtRow = dsPCtrl.Tables("PrjCtrl").NewRow()
                        nxtRow("ProjectControlID") = guidID
                        nxtRow("ProjectID") = cmbProjectID.Text.Trim
                        If strControlType = gs_ActivityCode_CusLabels(0) Then
                            nxtRow("ControlType") = 2
                        Else
                            nxtRow("ControlType") = 3
                        End If
                        nxtRow("ControlID") = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)
                        dsPCtrl.Tables("PrjCtrl").Rows.Add(nxtRow)

                        nxtRow = Nothing
                        nxtRow = dtAssigned.NewRow
                        nxtRow(0) = guidID.ToString
                        nxtRow(1) = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow(2) = gridUnAssigned.Rows(ind).Cells(1).Text
                        dtAssigned.Rows.Add(nxtRow)
                        ' Project log entries use the fixed text "Project Control" where the
                        ' employee methods use the employee label.
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project Control~" & Chr(246) & "~Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Rows(ind).Cells(0).Text)
                    Next
                Case gs_Employee_CusLabels(0) '"Staff Code"
                    For ind = 0 To gridUnAssigned.Rows.Count - 1
                        guidID = Guid.NewGuid
                        nxtRow = dsPCtrl.Tables("PrjCtrl").NewRow()
                        nxtRow("ProjectControlID") = guidID
                        nxtRow("ProjectID") = cmbProjectID.Text.Trim
                        nxtRow("ControlType") = 1
                        nxtRow("ControlID") = gridUnAssigned.Rows(ind).Cells(0).Text
                        ' Classification is copied only when the grid has a Col6 column. If that
                        ' key is missing, the lookup throws and the field stays unset instead of
                        ' aborting the whole add.
                        Try
                            nxtRow("Classification") = gridUnAssigned.Rows(ind).Cells("Col6").Text
                        Catch ex As Exception
                        End Try
                        nxtRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)

                        dsPCtrl.Tables("PrjCtrl").Rows.Add(nxtRow)

                        nxtRow = Nothing
                        nxtRow = dtAssigned.NewRow
                        nxtRow(0) = guidID.ToString
                        nxtRow(1) = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow(2) = gridUnAssigned.Rows(ind).Cells(1).Text
                        nxtRow(3) = gridUnAssigned.Rows(ind).Cells(2).Text
                        nxtRow(4) = gridUnAssigned.Rows(ind).Cells(3).Text
                        Try
                            ' Same Col6 guard for dtAssigned column 5, which fp_RemoveItemProjCtrl
                            ' does not copy back.
                            nxtRow(5) = gridUnAssigned.Rows(ind).Cells("Col6").Text
                        Catch ex As Exception
                        End Try
                        dtAssigned.Rows.Add(nxtRow)
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project Control~" & Chr(246) & "~Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Rows(ind).Cells(0).Text)
                    Next
            End Select
            ' Clearing the backing table empties the whole Available grid at once, matching the
            ' loop having assigned every row.
            dtUnAssigned.Clear()
            ' A single Update pushes all new PrjCtrl rows; a failure goes to gp_ExceptionHandler
            ' after the in-memory tables have already changed.
            daPCtrl.Update(dsPCtrl.Tables("PrjCtrl"))

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Employee counterpart of fp_AddAllItemsProjCtrl: every Available row becomes an EmpCtrl row
    ''' for cmbEmployeeID. It uses the same ControlType codes and dtAssigned layouts as
    ''' fp_AddItemsEmpCtrl and has no Classification column.
    ''' </summary>
    Private Sub fp_AddAllItemsEmpCtrl(ByVal strControlType As String)
        '*************************************************************************************************
        'Crtd: 05/10/2007
        'DescChg: 
        '     1. Read the Associated Row from the Available Items
        '     2. Write to Table dsPCtrl.tables("EmpCrtrl") 
        '     3. Insert rows in Assigned Items
        '     4. Update the dataadapter
        '*************************************************************************************************
        If gridUnAssigned.Rows.Count < 1 Then Exit Sub

        If cmbEmployeeID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Employee_CusLabels(0) & " ID first.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim nxtRow As DataRow
        Dim guidID As Guid
        Dim ind As Integer
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            Select Case strControlType
                Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                    For ind = 0 To gridUnAssigned.Rows.Count - 1
                        guidID = Guid.NewGuid
                        nxtRow = dsPCtrl.Tables("EmpCtrl").NewRow()
                        nxtRow("EmployeeControlID") = guidID
                        nxtRow("EmployeeID") = cmbEmployeeID.Text.Trim
                        If strControlType = gs_ActivityCode_CusLabels(0) Then
                            nxtRow("ControlType") = 2
                        Else
                            nxtRow("ControlType") = 3
                        End If
                        nxtRow("ControlID") = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)
                        dsPCtrl.Tables("EmpCtrl").Rows.Add(nxtRow)

                        nxtRow = Nothing
                        nxtRow = dtAssigned.NewRow
                        nxtRow(0) = guidID.ToString
                        nxtRow(1) = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow(2) = gridUnAssigned.Rows(ind).Cells(1).Text
                        dtAssigned.Rows.Add(nxtRow)
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Employee_CusLabels(0) & " Control~" & Chr(246) & "~Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Rows(ind).Cells(0).Text)
                    Next
                Case gs_Employee_CusLabels(0) '"Staff Code"
                    For ind = 0 To gridUnAssigned.Rows.Count - 1
                        guidID = Guid.NewGuid
                        nxtRow = dsPCtrl.Tables("EmpCtrl").NewRow()
                        nxtRow("EmployeeControlID") = guidID
                        nxtRow("EmployeeID") = cmbEmployeeID.Text.Trim
                        nxtRow("ControlType") = 1
                        nxtRow("ControlID") = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(System.DateTime.Now)
                        dsPCtrl.Tables("EmpCtrl").Rows.Add(nxtRow)

                        nxtRow = Nothing
                        nxtRow = dtAssigned.NewRow
                        nxtRow(0) = guidID.ToString
                        nxtRow(1) = gridUnAssigned.Rows(ind).Cells(0).Text
                        nxtRow(2) = gridUnAssigned.Rows(ind).Cells(1).Text
                        nxtRow(3) = gridUnAssigned.Rows(ind).Cells(2).Text
                        nxtRow(4) = gridUnAssigned.Rows(ind).Cells(3).Text
                        dtAssigned.Rows.Add(nxtRow)
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Employee_CusLabels(0) & " Control~" & Chr(246) & "~Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Rows(ind).Cells(0).Text)
                    Next
            End Select
            ' Clears all available items after the loop, as the project version does, then saves
            ' through daEmpCtrl.
            dtUnAssigned.Clear()
            daEmpCtrl.Update(dsPCtrl.Tables("EmpCtrl"))

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

	''' <summary>
	''' Both AfterCellActivate handlers size the first column of cmbClassification from the Col6
	''' cell of the first Available row. When that grid is empty or has no Col6, the lookup throws
	''' and the width is left as it was.
	''' </summary>
	Private Sub gridAssigned_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridAssigned.AfterCellActivate
		Try
			cmbClassification.DisplayLayout.Bands(0).Columns(0).Width = gridUnAssigned.Rows(0).Cells("Col6").Width
		Catch ex As Exception
			'nothing to do
		End Try
	End Sub

	''' <summary>
	''' Turns off the grid's own delete confirmation, so DeleteSelectedRows in fp_RemoveItemProjCtrl
	''' and fp_RemoveItemEmpCtrl runs without asking the user.
	''' </summary>
	Private Sub gridAssigned_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridAssigned.BeforeRowsDeleted
		e.DisplayPromptMsg = False
	End Sub

	''' <summary>
	''' Same width sync as gridAssigned_AfterCellActivate, triggered from the Available grid.
	''' </summary>
	Private Sub gridUnAssigned_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridUnAssigned.AfterCellActivate
		Try
			cmbClassification.DisplayLayout.Bands(0).Columns(0).Width = gridUnAssigned.Rows(0).Cells("Col6").Width
		Catch ex As Exception
			'nothing to do
		End Try
	End Sub

	''' <summary>
	''' Lets fp_AddItemsEmpCtrl remove the selected Available rows without a confirmation dialog.
	''' </summary>
	Private Sub gridUnAssigned_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridUnAssigned.BeforeRowsDeleted
		e.DisplayPromptMsg = False
	End Sub

    ''' <summary>
    ''' The Val cell of the active view-by row picks the project or employee path, and funGetViewBy
    ''' supplies the control-type label the add method switches on. Any other Val value does
    ''' nothing.
    ''' </summary>
    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case ViewBY.Project
                fp_AddAllItemsProjCtrl(funGetViewBy())
            Case ViewBY.Employee
                fp_AddAllItemsEmpCtrl(funGetViewBy())
        End Select
    End Sub

    ''' <summary>
    ''' Unassigns the selected Assigned rows from the project. Each row's GUID in column 0 locates
    ''' its PrjCtrl row, which is marked deleted, and the item goes back to dtUnAssigned.
    ''' </summary>
    Private Sub fp_RemoveItemProjCtrl(ByVal strControlType As String)
        '*************************************************************************************************
        'Crtd: 05/10/2007
        'DescChg: 
        '     1. Read the Associated Row from the Assigned Items
        '     2. remove associated row from table dsPCtrl.tables("PrjCrtrl") 
        '     3. Insert rows in Available Items
        '     4. Update the dataadapter
        '*************************************************************************************************
        If gridAssigned.Selected.Rows.Count < 1 Then
            MessageBox.Show("Select at least one row from the Assigned Items", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If cmbProjectID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Project_CusLabels(0) & " ID first.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ctlRow As DataRow()
        Dim nxtRow As DataRow
        Dim ind As Integer
        Dim guidID As String
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            For ind = 0 To gridAssigned.Selected.Rows.Count - 1
                guidID = gridAssigned.Selected.Rows(ind).Cells(0).Text
                ' The GUID text is quoted into a DataTable filter expression and matches the
                ' ProjectControlID written by the add methods.
                ctlRow = dsPCtrl.Tables("PrjCtrl").Select("ProjectControlID='" & guidID & "'")
                ' Delete marks the row for removal rather than dropping it, so daPCtrl.Update
                ' below sends the database delete. With no match, ctlRow is empty and indexing it
                ' throws, so the handler ends the loop before any Update.
                ctlRow(0).Delete()

                ' Columns shift left by one when copied back, since the GUID in column 0 has no
                ' place in the Available layout; Assigned cells 1 and 2 become Available columns 0
                ' and 1.
                nxtRow = dtUnAssigned.NewRow
                nxtRow(0) = gridAssigned.Selected.Rows(ind).Cells(1).Text
                nxtRow(1) = gridAssigned.Selected.Rows(ind).Cells(2).Text
                ' Only employee-label items carry the two extra columns, matching the five-column
                ' rows the add methods build for that label.
                If strControlType = gs_Employee_CusLabels(0) Then
                    nxtRow(2) = gridAssigned.Selected.Rows(ind).Cells(3).Text
                    nxtRow(3) = gridAssigned.Selected.Rows(ind).Cells(4).Text
                End If
                dtUnAssigned.Rows.Add(nxtRow)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project Control~" & Chr(246) & "~UnAssign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridAssigned.Selected.Rows(ind).Cells(1).Text)
            Next
            ' Deleted after the loop so the selection stays intact while it is read; the prompt is
            ' already suppressed by gridAssigned_BeforeRowsDeleted.
            gridAssigned.DeleteSelectedRows()
            daPCtrl.Update(dsPCtrl.Tables("PrjCtrl"))

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Employee version of the remove. It locates EmpCtrl rows by EmployeeControlID and copies only
    ''' the first two item columns back to dtUnAssigned, whatever strControlType is.
    ''' </summary>
    Private Sub fp_RemoveItemEmpCtrl(ByVal strControlType As String)
        '*************************************************************************************************
        'Crtd: 05/10/2007
        'DescChg: 
        '     1. Read the Associated Row from the Assigned Items
        '     2. remove associated row from table dsPCtrl.tables("EmpCrtrl") 
        '     3. Insert rows in Available Items
        '     4. Update the dataadapter
        '*************************************************************************************************

        If gridAssigned.Selected.Rows.Count < 1 Then
            MessageBox.Show("Select at least one row from the Assigned Items", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If cmbEmployeeID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Employee_CusLabels(0) & " ID first.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ctlRow As DataRow()
        Dim nxtRow As DataRow
        Dim ind As Integer
        Dim guidID As String
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            For ind = 0 To gridAssigned.Selected.Rows.Count - 1
                guidID = gridAssigned.Selected.Rows(ind).Cells(0).Text
                ctlRow = dsPCtrl.Tables("EmpCtrl").Select("EmployeeControlID='" & guidID & "'")
                ctlRow(0).Delete()

                nxtRow = dtUnAssigned.NewRow
                nxtRow(0) = gridAssigned.Selected.Rows(ind).Cells(1).Text
                nxtRow(1) = gridAssigned.Selected.Rows(ind).Cells(2).Text
                dtUnAssigned.Rows.Add(nxtRow)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & gs_Employee_CusLabels(0) & " Control~" & Chr(246) & "~UnAssign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridAssigned.Selected.Rows(ind).Cells(1).Text)
            Next
            gridAssigned.DeleteSelectedRows()
            ' Saves all the deletions in one call; if it fails, the rows already marked deleted
            ' stay that way in dsPCtrl.
            daEmpCtrl.Update(dsPCtrl.Tables("EmpCtrl"))

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
	End Sub

End Class
