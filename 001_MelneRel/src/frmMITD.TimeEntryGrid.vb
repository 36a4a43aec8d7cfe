' Loads one project's time entries into the TimeEntry table of f_dsTimeEntry through the shared
' adapter f_daTimeEntry, shows them in gridTD, and writes edits back to the database. Two
' dataset-only Boolean columns, Exclude and MarkPaid, stand in for the one-letter TEBillStatus
' code. InitializeRow turns the status into checkbox values, and AfterCellUpdate turns checkbox
' edits back into a status. In FRMBILLREV mode, AfterCellUpdate also calls fp_BillRevModTot.
' AfterRowUpdate saves whenever the dataset has changes or fi_datachange is -1. fp_PopulateGrid
' must run before anything else here, because it creates the adapter. cmdEdit_Click later swaps
' that adapter's query to load the selected rows into a separate edit grid.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Math
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

#End Region

Partial Public Class frmMITD
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Wizard Declarations"
    'Class Level Declares
#End Region

    ''' <summary>
    ''' Updates every selected row in two phases. First, with AfterCellUpdate switched off, it
    ''' clears Exclude and writes status "P" so the Exclude branch of AfterCellUpdate does not run.
    ''' Then it switches events back on and sets MarkPaid to -1, which the Boolean column stores as
    ''' True. That fires the MarkPaid "True" branch, which sets "P" again and, in FRMBILLREV mode,
    ''' adjusts totals for billable rows.
    ''' </summary>
    Private Sub cmdMarkPaid_Click()
        'Click event for Mark Paid menu item
        'NOTE: THE USE OF THIS ITEM IS PROHIBITED IN COFIG.EXE AND CHANGEEXPENSE.EXE

        Dim liSelectedRows As Int64
        Dim liIndex As Integer
        Dim lvar As Object

        'Get the number of selected items; must be at least 1
        liSelectedRows = gridTD.Selected.Rows.Count
        ' Returns before the wait cursor and BeginUpdate, so nothing has to be restored on this
        ' path.
        If liSelectedRows = 0 Then
            'No rows selected so ask the user to select at least one row
            lvar = MsgBox("Please select at least one row.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Message")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Suspend grid painting while the selected rows are updated
        gridTD.BeginUpdate()

        'Update the exclusion flag
        For liIndex = 0 To liSelectedRows - 1
            ' AfterCellUpdate reads gridTD.ActiveRow rather than the row of the edited cell, so
            ' each row must be active before its cells are changed.
            gridTD.Selected.Rows.Item(liIndex).Activate()
            gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)
            gridTD.Selected.Rows.Item(liIndex).Activate()
            gridTD.Selected.Rows.Item(liIndex).Cells("Exclude").Value = 0
            gridTD.Selected.Rows.Item(liIndex).Cells("TEBillStatus").Value = "P"
            gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
            ' Events are enabled again here on purpose, so that only this cell change reaches
            ' AfterCellUpdate.
            gridTD.Selected.Rows.Item(liIndex).Cells("MarkPaid").Value = -1
        Next
        gridTD.Selected.Rows.Item(0).Activate()
        ' A value of -1 makes AfterRowUpdate save even when the dataset reports no changes.
        fi_datachange = -1
        gridTD.EndUpdate()
		' Commits the pending grid edits to the data source only when a detail type is set;
		' committing raises the row update events that save to the database.
		If gs_DetailType <> "" Then gridTD.UpdateData() '***
        Cursor.Current = Cursors.Default
        ' Lets the grid repaint right away once EndUpdate has released painting.
        Application.DoEvents()
    End Sub
#Region "Time Entries - Grid Events"

    Private Sub gridTD_BeforeRowDeactivate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles gridTD.BeforeRowDeactivate

    End Sub

    ''' <summary>
    ''' Reapplies row colouring just before an edited row is committed, so its look follows the new
    ''' status and checkbox values.
    ''' </summary>
    Private Sub gridTD_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridTD.BeforeRowUpdate
        fp_ApplyColorCoding(e.Row)
    End Sub

    ''' <summary>
    ''' e.Shift is a Boolean. True converts to -1, and -1 And 1 gives 1, which is &gt; 0, so
    ''' ll_result is True only while Shift is held. This handler only ever sets fi_ShiftDown to
    ''' True; it never clears it.
    ''' </summary>
    Private Sub gridTD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridTD.KeyDown
        'How BillQuick handles Shift key depresing for multiple row selection in same column cell 
        Dim ll_result As Object = (e.Shift And 1) > 0
        'If Shift key is down then set Multiple Auto-Edit cell selection
        If ll_result Then
            fi_ShiftDown = True
            'Resets column swapping to the default setting
            gridTD.DisplayLayout.Bands(0).Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.Default
        End If
    End Sub

    ''' <summary>
    ''' Maps the status code to checkboxes: "N" checks Exclude, "L" clears both boxes, and "P"
    ''' checks MarkPaid. Any other code leaves the boxes as they are. AfterCellUpdate is switched
    ''' off so these writes are not mapped back into TEBillStatus.
    ''' </summary>
    Private Sub gridTD_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridTD.InitializeRow
        ' Error number 5 resumes at the next statement; any other error goes to gp_ErrHandler and
        ' the cursor is reset.
        On Error GoTo ErrHandler
        gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)

        ''Set current row controls
        Select Case e.Row.Cells("TEBillStatus").Text
            Case "N"
                e.Row.Cells("Exclude").Value = True
            Case "L"
                e.Row.Cells("Exclude").Value = False
                e.Row.Cells("MarkPaid").Value = False
            Case "P"
                e.Row.Cells("MarkPaid").Value = True
        End Select

        ' Alternate Row Shading
        fp_ApplyColorCoding(e.Row)
        gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
        Exit Sub

ErrHandler:
        If Err.Number = 5 Then Resume Next
        gp_ErrHandler(Err.Number, ErrorToString(), "frmMITD_gridTD_InitializeRow", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps TEBillStatus in step with the checkboxes of the active row. The handler turns its own
    ''' event off while it runs, so writing TEBillStatus or TEBill does not call it again; Finally
    ''' turns the event back on even after an exception.
    ''' </summary>
    Private Sub gridTD_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridTD.AfterCellUpdate

        If gridTD.ActiveRow Is Nothing Then
            Exit Sub
        End If

        Try
            gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)

            ' In FRMBILLREV mode, fp_BillRevModTot gets False when a billable row becomes excluded
            ' or marked billed. It gets True when a billable row goes back to being neither.
            Select Case e.Cell.Column.Key
                Case "Exclude"
                    ' A checked Boolean cell has the text "True".
                    If e.Cell.Text = "True" Then
                        gridTD.ActiveRow.Cells("TEBillStatus").Value = "N"

                        If gs_DetailType = "FRMBILLREV" Then
                            If gridTD.ActiveRow.Cells("TEBill").Value = True And _
                               gridTD.ActiveRow.Cells("Exclude").Value = True And _
                               gridTD.ActiveRow.Cells("MarkPaid").Value = False Then
                                fp_BillRevModTot(False, Nothing, True)
                            End If
                        End If

                        fi_datachange = -1
                    Else
                        ' Clearing Exclude restores the status from MarkPaid: "P" if it is
                        ' checked, otherwise "L".
                        If gridTD.ActiveRow.Cells("MarkPaid").Value = True Then
                            gridTD.ActiveRow.Cells("TEBillStatus").Value = "P"
                        Else
                            gridTD.ActiveRow.Cells("TEBillStatus").Value = "L"
                        End If

                        If gs_DetailType = "FRMBILLREV" Then
                            If gridTD.ActiveRow.Cells("TEBill").Value = True And _
                               gridTD.ActiveRow.Cells("MarkPaid").Value = False Then
                                fp_BillRevModTot(True, Nothing, True)
                            End If
                        End If

                        fi_datachange = -1
                    End If
                Case "MarkPaid"
                    If e.Cell.Text = "True" Then

                        gridTD.ActiveRow.Cells("TEBillStatus").Value = "P"

                        If gs_DetailType = "FRMBILLREV" Then
                            If gridTD.ActiveRow.Cells("TEBill").Value = True And
                                    gridTD.ActiveRow.Cells("MarkPaid").Value = True And
                                    gridTD.ActiveRow.Cells("Exclude").Value = False Then
                                fp_BillRevModTot(False, Nothing, True)
                            End If
                        End If

                        fi_datachange = -1
                    Else
                        ' Clearing MarkPaid always sets status "L", even if Exclude is still
                        ' checked. The totals call here checks only TEBill and does not look at
                        ' Exclude.
                        If gs_DetailType = "FRMBILLREV" Then
                            If gridTD.ActiveRow.Cells("TEBill").Value = True Then
                                fp_BillRevModTot(True, Nothing, True)
                            End If
                        End If

                        gridTD.ActiveRow.Cells("TEBillStatus").Value = "L"

                        fi_datachange = -1
                    End If
                Case "TEBill"

                    ' Normalises the billable value to -1 or 0. Checked -1 or 1 gives Abs 1, times
                    ' -1 gives -1; unchecked 0 stays 0. Events are off, so this write does not
                    ' call the handler again.
                    gridTD.ActiveRow.Cells("TEBill").Value = Math.Abs(gridTD.ActiveRow.Cells("TEBill").Value) * -1

                    If gs_DetailType = "FRMBILLREV" Then
                        If gridTD.ActiveRow.Cells("MarkPaid").Value = False And _
                           gridTD.ActiveRow.Cells("Exclude").Value = False Then
                            ' The TEBill value is passed on directly, so a check counts as True
                            ' and an uncheck as False, matching the pattern of the other branches.
                            fp_BillRevModTot(gridTD.ActiveRow.Cells("TEBill").Value, Nothing, True)
                        End If
                    End If

                    fi_datachange = -1
            End Select

        Catch Exc As Exception
            gp_ExceptionHandler(Exc, False, True)
        Finally
            gridTD.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
        End Try

    End Sub

    ''' <summary>
    ''' Sets captions and fixed positions 0 to 10 for the first eleven columns. Only Exclude,
    ''' MarkPaid and TEBill can be edited. TEBill is hidden when gi_TimeEntrySec(7) is 0. The
    ''' project, employee and activity captions come from element 0 of the custom label arrays.
    ''' </summary>
    Private Sub gridTD_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTD.InitializeLayout
        With e.Layout.Bands(0)

            'Excluded
            .Columns("Exclude").Header.Caption = "Exclude"
            .Columns("Exclude").Header.VisiblePosition = 0
            .Columns("Exclude").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("Exclude").CellAppearance.TextHAlign = HAlign.Center
            .Columns("Exclude").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

            'MarkPaid
            .Columns("MarkPaid").Header.Caption = "Mark Billed"
            .Columns("MarkPaid").Header.VisiblePosition = 1
            .Columns("MarkPaid").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("MarkPaid").CellAppearance.TextHAlign = HAlign.Center
            .Columns("MarkPaid").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

            'Billable
            .Columns("TEBill").Header.Caption = "Billable"
            .Columns("TEBill").Header.VisiblePosition = 2
            .Columns("TEBill").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("TEBill").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("TEBill").CellAppearance.TextHAlign = HAlign.Center
            .Columns("TEBill").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            If gi_TimeEntrySec(7) = 0 Then .Columns("TEBill").Hidden = True
            'Date
            .Columns("TEDate").Header.Caption = "Date"
            .Columns("TEDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TEDate").Header.VisiblePosition = 3

            'ProjectID
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Header.VisiblePosition = 4
            .Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'EmployeeID
            .Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
            .Columns("EmployeeID").Header.VisiblePosition = 5
            .Columns("EmployeeID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'ActivityID
            .Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0)
            .Columns("ActivityID").Header.VisiblePosition = 6
            .Columns("ActivityID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'Hours
            .Columns("TEHours").Header.Caption = "B-Hrs"
            .Columns("TEHours").Header.VisiblePosition = 7
            .Columns("TEHours").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'Description
            .Columns("TEDescription").Header.Caption = "Description"
            .Columns("TEDescription").Header.VisiblePosition = 8
            .Columns("TEDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'TEAmount
            .Columns("TEAmount").Header.Caption = "Amount" ' wMoney
            .Columns("TEAmount").Header.VisiblePosition = 9
            .Columns("TEAmount").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            ' Format(0, "Currency") renders zero in the current culture's currency style, and that
            ' text is used as the column's format pattern. For example, "$0.00" would show 12.5 as
            ' "$12.50".
            .Columns("TEAmount").Format = Format(0, "Currency")

            ''ProjectName
            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
            .Columns("ProjectName").Header.VisiblePosition = 10
            .Columns("ProjectName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            'TECostRate
            .Columns("TECostRate").Header.Caption = "Cost Rate"
            .Columns("TECostRate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TECostRate").Format = Format(0, "Currency")

            'TEBillRate
            .Columns("TEBillRate").Header.Caption = "Bill Rate"
            .Columns("TEBillRate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TEBillRate").Format = Format(0, "Currency")

            'TEOT
            .Columns("TEOT").Header.Caption = "OT" ' wOT
            .Columns("TEOT").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TEOT").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("TEOT").CellAppearance.TextHAlign = HAlign.Center
            .Columns("TEOT").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            'TEPosted
            .Columns("TEPosted").Header.Caption = "Approved" 'wApproved
            .Columns("TEPosted").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TEPosted").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("TEPosted").CellAppearance.TextHAlign = HAlign.Center
            .Columns("TEPosted").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("TEPosted").Hidden = True

            'TEXtraWork
            .Columns("TEXtraWork").Header.Caption = "Xtra" 'wXtra
            .Columns("TEXtraWork").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("TEXtraWork").Header.Appearance.TextHAlign = HAlign.Center
            .Columns("TEXtraWork").CellAppearance.TextHAlign = HAlign.Center
            .Columns("TEXtraWork").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox


            'TEBillStatus
            .Columns("TEBillStatus").Header.Caption = "BillStatus"
            .Columns("TEBillStatus").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

            .Columns("TEID").Hidden = True

            .Columns("TETax1").Hidden = True
            .Columns("TETax2").Hidden = True
            .Columns("TETax3").Hidden = True
            ' The BillStatus caption and NoEdit setting above still apply, but the column is
            ' hidden. The code reaches the status only through the checkboxes.
            .Columns("TEBillStatus").Hidden = True
            .Columns("TEMemoExists").Hidden = True
            'Added WUD
            .Columns("TEMemo").Hidden = True
            .Columns("WUD").Hidden = True

            'TEHours Sum
            gp_SetGridSummary("TEHours,TEAmount", gridTD, False, "TEAmount")
            ' Clicking a header sorts by that column, and more than one sort column is allowed.
            .Override.HeaderClickAction = HeaderClickAction.SortMulti
        End With

        'Call Standard BQ code to setup Alternate Row Row coloring and other attributes
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        'Turn AutoFit style to No Auto Fit
        gridTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
    End Sub

    ''' <summary>
    ''' Saves the whole TimeEntry table through f_daTimeEntry after any row commit. This uses
    ''' whatever SelectCommand the adapter holds at that moment, which cmdEdit_Click replaces.
    ''' fi_datachange is not reset here.
    ''' </summary>
    Private Sub gridTD_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridTD.AfterRowUpdate

        ' The command builder must exist during Update so the adapter can generate its INSERT,
        ' UPDATE and DELETE commands from the current SelectCommand. It is disposed in Finally.
        Dim lts_CB As New OleDbCommandBuilder(f_daTimeEntry)
        Try
            If f_dsTimeEntry.HasChanges() Or fi_datachange = -1 Then
                f_daTimeEntry.Update(f_dsTimeEntry, "TimeEntry")
            End If
        Catch Exc As Exception
            gp_ExceptionHandler(Exc, False, True)
        Finally
            lts_CB.Dispose()
        End Try
    End Sub

    Private Sub gridTD_CellChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridTD.CellChange

    End Sub

    ''' <summary>
    ''' Cancels every delete request, so rows can never be removed through this grid.
    ''' </summary>
    Private Sub gridTD_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridTD.BeforeRowsDeleted
        'Dont allow row Deletion
        'IMPORTANT: this event is reset to False at end of
        'gridTE.AfterRowsDeleted event by design
        e.Cancel = True
    End Sub

#End Region

    ''' <summary>
    ''' Loads the selected rows again, by TEID, into the TEChange table, binds it to gridChgTD and
    ''' shows the edit panel over the form. It then switches the toolbar to edit mode.
    ''' </summary>
    Private Sub cmdEdit_Click()
        Try
            'Click event for Edit toolbar button
            Dim lst_SQL As String
            Dim lst_where As String
            Dim liSelectedRows As Integer
            Dim liIndex As Integer

            'If no rows selected then auto-select the active row which could happen
            'if user tabbed around the grid
            If gridTD.Selected.Rows.Count = 0 Then
                ' Selects the active row so the loop below has at least one row to work with.
                If Not gridTD.ActiveRow Is Nothing Then
                    gridTD.ActiveRow.Selected = True
                Else
                    'If no rows at all in grid
                    MessageBox.Show("Nothing Selected", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            ''Reset Data Change Flag
            fi_datachange = 0

            ''Other Toolbar buttons

            TB.Tools("kAutoFit").SharedProps.Visible = False
            TB.Tools("kAutoFit2").SharedProps.Visible = True
            TB.Tools("kBestFit").SharedProps.Visible = False
            TB.Tools("kBestFit2").SharedProps.Visible = True

            'Create where clause used in multiple SQL statements 
            ''Restrict the data to just the selected records
            liSelectedRows = gridTD.Selected.Rows.Count

            ' Removes the @ProjectID parameter added by fp_PopulateGrid. OleDb binds "?"
            ' placeholders by position, so the values must be added in the same order as the
            ' placeholders.
            f_daTimeEntry.SelectCommand.Parameters.Clear()
            For liIndex = 0 To liSelectedRows - 1
                If liIndex = 0 Then
                    lst_where = "?"
                Else
                    lst_where = lst_where & ",?"
                End If
                ' One placeholder and one value per row. For example, three selected rows give
                ' "?,?,?" with @TEID0, @TEID1 and @TEID2 filled from each row's trimmed TEID text.
                f_daTimeEntry.SelectCommand.Parameters.AddWithValue("@TEID" & liIndex, gridTD.Selected.Rows.Item(liIndex).Cells("TEID").Text.Trim)
            Next

            lst_SQL = "SELECT TEID, TEDate, TEMemo, ProjectID, EmployeeID, ActivityID, TEHours, TEDescription, "
            lst_SQL = lst_SQL & " ProjectName, TECostRate, TEBillRate, TEOT, TEXtraWork, TEBill, TEBillStatus, TEPosted, "
            lst_SQL = lst_SQL & " TETax1, TETax2, TETax3, TEMemoExists,WUD "
            lst_SQL = lst_SQL & " FROM TimeEntry WHERE TEID IN (" & lst_where & ");"

            f_daTimeEntry.SelectCommand.CommandText = lst_SQL
            ' Removes rows from an earlier edit, so the refill does not leave them in the table.
            If (f_dsTimeEntry.Tables("TEChange") IsNot Nothing) Then '***
                f_dsTimeEntry.Tables("TEChange").Clear()
            End If '***
            f_daTimeEntry.Fill(f_dsTimeEntry, "TEChange")
            gridChgTD.DataSource = f_dsTimeEntry.Tables("TEChange")


            ''Position the TE form over the Billing to Ledes form
            pnlChgTE.Top = 0
            pnlChgTE.Left = 0

            ''Set up the Edit exp form
            pnlChgTE.Width = Me.Width - 5
            pnlChgTE.Height = Me.Height + 28

            ''Activate the Edit exp control 
            pnlChgTE.Visible = True
            pnlChgTE.BringToFront()

        Catch Exc As Exception
            gp_ExceptionHandler(Exc, False, True)
            ' On error the handler returns before the toolbar switch, so the toolbar stays in
            ' browse mode.
            Exit Sub
        End Try

        ''Set the new toolbar mode 
        TB.Tools("kOK").SharedProps.Enabled = True

        'I need to check security on the memo here so that someone who might not have access to a record wont by bypassing the grid
        If gb_SecurityOn = True Then
            ' The memo tool is enabled when security is off, or when gi_TimeEntrySec(14) is
            ' nonzero.
            If gi_TimeEntrySec(14) = 0 Then
                TB.Tools("kMemo").SharedProps.Enabled = False
            Else
                TB.Tools("kMemo").SharedProps.Enabled = True
            End If
        Else
            TB.Tools("kMemo").SharedProps.Enabled = True
        End If

        ' Edit mode: only OK, Cancel and, depending on security, Memo stay usable; browse actions
        ' are disabled until the edit ends.
        TB.Tools("kCancel").SharedProps.Enabled = True
        TB.Tools("kClose").SharedProps.Enabled = False
        TB.Tools("kEdit").SharedProps.Enabled = False
        TB.Tools("kXAll").SharedProps.Enabled = False
        TB.Tools("kMP").SharedProps.Enabled = False
        TB.Tools("kPrint").SharedProps.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the query for one project. FRMBILLREV and FRMMANINV read status "L" entries with
    ''' TEPosted = -1; every other detail type reads status "P" entries. TEAmount = rate × hours ×
    ''' WUD × (1 + (tax1+tax2+tax3)/100). For example, rate 100, 2 hours, WUD 1 and taxes 5, 3 and 0
    ''' give 200 + 16 = 216.
    ''' </summary>
    Private Sub fp_PopulateGrid()
        Dim lst_SQL As String = ""
        Try
            If gs_DetailType = "FRMBILLREV" Or gs_DetailType = "FRMMANINV" Then
                lst_SQL = "SELECT TEID, TEDate, TEMemo, ProjectID, EmployeeID, ActivityID, TEHours, TEDescription, "
                lst_SQL = lst_SQL & "ProjectName, TECostRate, TEBillRate, TEOT, TEXtraWork, TEBill, TEBillStatus, TEPosted, "
                lst_SQL = lst_SQL & "TETax1, TETax2, TETax3, TEMemoExists, WUD "
                lst_SQL = lst_SQL & ",((TEBillRate*TEHours*WUD )+"
                lst_SQL = lst_SQL & "(TimeEntry.WUD*TimeEntry.TEHours*TimeEntry.TEBillRate*((((TimeEntry.tetax1)+ "
                lst_SQL = lst_SQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100))) ) AS TEAmount "
                lst_SQL = lst_SQL & "FROM TimeEntry "
                lst_SQL = lst_SQL & "WHERE TEBillStatus='L' AND "
                lst_SQL = lst_SQL & "ProjectID=?"
                lst_SQL = lst_SQL & " AND TEPosted=-1;"
            Else
                lst_SQL = "SELECT TEID, TEDate, TEMemo, ProjectID, EmployeeID, ActivityID, TEHours, TEDescription, "
                lst_SQL = lst_SQL & "ProjectName, TECostRate, TEBillRate, TEOT, TEXtraWork, TEBill, TEBillStatus, TEPosted, "
                lst_SQL = lst_SQL & "TETax1, TETax2, TETax3,TEMemoExists, WUD "
                lst_SQL = lst_SQL & ",((TEBillRate*TEHours*WUD )+"
                lst_SQL = lst_SQL & "(TimeEntry.WUD*TimeEntry.TEHours*TimeEntry.TEBillRate*((((TimeEntry.tetax1)+ "
                lst_SQL = lst_SQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100))) ) AS TEAmount "
                lst_SQL = lst_SQL & "FROM TimeEntry "
                lst_SQL = lst_SQL & "WHERE TEBillStatus='P' AND "
                lst_SQL = lst_SQL & "ProjectID=?"
                lst_SQL = lst_SQL & ";"
            End If

            ' Replaces the shared adapter on every call. cmdEdit_Click and AfterRowUpdate then use
            ' this new adapter.
            f_daTimeEntry = New OleDbDataAdapter(lst_SQL, cnGlobal)
            ' Joining with "" turns a Nothing project ID into an empty string, so the parameter
            ' always has a value.
            f_daTimeEntry.SelectCommand.Parameters.AddWithValue("@ProjectID", "" & gs_TEDProjectID)
            ' Clear removes only rows and keeps the columns, including the added Exclude and
            ' MarkPaid, so a refill neither duplicates rows nor loses those columns.
            If (f_dsTimeEntry.Tables("TimeEntry") IsNot Nothing) Then '***
                f_dsTimeEntry.Tables("TimeEntry").Clear()
            End If '***
            f_daTimeEntry.Fill(f_dsTimeEntry, "TimeEntry")
            Application.DoEvents()

            ' Add the Calculated Fields once and once only.
            'If Populate is called in another context then there's no need to repeat.

            If fb_formIsLoading Then
                With f_dsTimeEntry.Tables("TimeEntry").Columns
                    Dim Col As System.Data.DataColumn
                    Col = .Add("Exclude", System.Type.GetType("System.Boolean"))
                    Col.ReadOnly = False
                    Col.Unique = False
                    Col.DefaultValue = 0

                    Col = .Add("MarkPaid", System.Type.GetType("System.Boolean"))
                    Col.ReadOnly = False
                    Col.Unique = False
                    Col.DefaultValue = 0
                End With
            End If

        Catch Exc As Exception
            gp_ExceptionHandler(Exc, False, True)
        End Try
    End Sub

    Private Sub dropdownProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownProj.InitializeLayout


    End Sub
End Class
