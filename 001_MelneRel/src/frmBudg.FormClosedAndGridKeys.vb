' Handles the budget form's closing, the keyboard and focus behaviour of its activity and expense
' grids, and the currency binding of the mskMisc box. On close, pending edits are committed
' through cMgr, modified Budg rows can be saved through dAdapterGen, and a successful save writes
' an audit line to the event log. Window, toolbar, checkbox and grid settings are then stored
' under "BQ90" with the form name, and the form's data objects are released. The two grids share
' one pattern: Tab or Return past the last visible cell of a last row with a blank ID moves focus
' to mskMisc, and typing in certain columns opens their dropdown.
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data.OleDb

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets fixed captions and widths on the first two columns of the dropdown, then applies the
    ''' shared layout and colour helpers and gives gp_SetFirstRowStyle the "_Add New ..." text for
    ''' row 0.
    ''' </summary>
    Private Sub dropdownAG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownAG.InitializeLayout
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            With .Bands(0)
                .Columns(0).Header.Caption = "ID"
                .Columns(1).Header.Caption = "Description"
                .Columns(0).Width = 65
                .Columns(1).Width = 180
            End With
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        gp_SetFirstRowStyle(dropdownAG, 0, "_Add New ...")
    End Sub

    ''' <summary>
    ''' Setting Cancel stops the grid from showing its own error message, so a data error in this
    ''' grid is dropped without notice.
    ''' </summary>
    Private Sub gridBudgetActivity_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridBudgetActivity.Error
        e.Cancel = True
    End Sub

    Private Sub gridBudgetExpense_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridBudgetExpense.Error
        e.Cancel = True
    End Sub

    Private Sub frmBudg_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' With Resume Next, a failing step is skipped and the rest of the close still runs; Err is
        ' checked only around the update.
        On Error Resume Next
        Dim ans As Integer
        Dim strarray(0 To 8) As String   'audit log array

        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        ' Ending the current edit first pushes any value still being typed into the dataset, so
        ' HasChanges below can see it.
        cMgr.EndCurrentEdit()
        ' The prompt appears only when the save tool is enabled and rows are in the Modified
        ' state; rows that are only added or deleted do not trigger it.
        If TB.Tools("kSave").SharedProps.Enabled = True Then
            If dsBudget.HasChanges(DataRowState.Modified) Then
                ans = MsgBox("Save Changes to previous record?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Question")
                If ans = MsgBoxResult.Yes Then
                    ' Clearing Err first means a nonzero Err.Number afterwards can only come from
                    ' the Update call.
                    Err.Clear()
                    dAdapterGen.Update(dsBudget.Tables("Budg"))
                    If Err.Number <> 0 Then
                        MsgBox("Data Update failed: " & Err.Description, MsgBoxStyle.Exclamation, "Error")
                    Else
                    gp_ShowConfirmMessage("Data Update was successful", True)
                    ' Joined with no separator, the nine parts give the user ID, "~", Chr(246),
                    ' "~Budget~", Chr(246), "~Modify~", Chr(246), "~" and the trimmed budget ID.
                    ' For user U1 and budget B7 the result is "U1~" & Chr(246) & "~Budget~" &
                    ' Chr(246) & "~Modify~" & Chr(246) & "~B7".
                    strarray(0) = gs_UserID
                    strarray(1) = "~"
                    strarray(2) = VB.Chr(246)
                    strarray(3) = "~Budget~"
                    strarray(4) = VB.Chr(246)
                    strarray(5) = "~Modify~"
                    strarray(6) = VB.Chr(246)
                    strarray(7) = "~"
                    strarray(8) = Me.cmbBudgetID.Text.Trim
                    WriteToEventLogFile(Join(strarray, ""))
                    End If
                End If
            End If
        End If
        ' Restoring a minimized window first means the following branch reads the normal bounds
        ' and stores them with State "0".
        If Me.WindowState = FormWindowState.Minimized Then    'Store size and position
            ' but only if window isn't minimized.
            Me.WindowState = CInt(FormWindowState.Normal)
        End If
        ' Geometry is written only for a normal window; a maximized one stores just State "2" and
        ' leaves the earlier Top, Left, Height and Width values as they were.
        If Me.WindowState <> FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)
        gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", Me.chkShowVendors.CheckState)
        ' Widths, row heights and column positions for both grids are saved in one call each,
        ' using the band-0 column count of each grid.
        gp_RegistrySetColWidthsTWO(Me, Me.gridBudgetActivity, Me.gridBudgetActivity.DisplayLayout.Bands(0).Columns.Count, Me.gridBudgetExpense, Me.gridBudgetExpense.DisplayLayout.Bands(0).Columns.Count)
        gp_RegistrySetRowHeightTWO(Me, Me.gridBudgetActivity, Me.gridBudgetExpense)
        gp_RegistrySetColPosTWO(Me, Me.gridBudgetActivity, Me.gridBudgetActivity.DisplayLayout.Bands(0).Columns.Count, Me.gridBudgetExpense, Me.gridBudgetExpense.DisplayLayout.Bands(0).Columns.Count)
        ' Each grid's sort is saved under its own pair of keys, with "EmployeeID" passed as the
        ' last argument.
        SaveGridSort(Me.gridBudgetActivity, Me.Name, "RECORDSORTBUDA", "RECORDSOURCEBUDA", "EmployeeID")
        SaveGridSort(Me.gridBudgetExpense, Me.Name, "RECORDSORTOFBUDE", "RECORDSOURCEOFBUDE", "EmployeeID")
        gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        gf_SaveRegSetting("BQ90", Me.Name, "BF", CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        gf_SaveRegSetting("BQ90", Me.Name, "chkShowPercentDone", Me.chkShowPercentDone.CheckState)
        ' The hidden state of six optional expense columns is stored under each column's key. A
        ' missing column raises an error that Resume Next skips.
        With gridBudgetExpense.DisplayLayout.Bands(0)
            gf_SaveRegSetting("BQ90", Me.Name, "BEMarkup", .Columns("BEMarkup").Hidden)
            gf_SaveRegSetting("BQ90", Me.Name, "BETax1_Rate", .Columns("BETax1_Rate").Hidden)
            gf_SaveRegSetting("BQ90", Me.Name, "BETax2_Rate", .Columns("BETax2_Rate").Hidden)
            gf_SaveRegSetting("BQ90", Me.Name, "BETax3_Rate", .Columns("BETax3_Rate").Hidden)
            gf_SaveRegSetting("BQ90", Me.Name, "PercentComplete", .Columns("PercentComplete").Hidden)
            gf_SaveRegSetting("BQ90", Me.Name, "chgAmount", .Columns("chgAmount").Hidden)
        End With
        ' References to the adapters, commands and dataset are dropped after every setting has
        ' been read from the live controls.
        Me.dAdapterActivity = Nothing
        Me.cmdSelectActivity = Nothing
        Me.cmdInserttActivity = Nothing
        Me.cmdUpdateActivity = Nothing
        Me.cmdDeleteActivity = Nothing
        Me.OleDbDataAdapter1 = Nothing
        Me.OleDbSelectCommand1 = Nothing
        Me.OleDbInsertCommand1 = Nothing
        Me.OleDbDeleteCommand1 = Nothing
        Me.OleDbUpdateCommand1 = Nothing
        Me.dsBudget = Nothing
        ' Usage tracking is ended only when the global tracking object exists.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
        Cursor.Current = Cursors.Default
        ' Clears DefInstance so that shared reference no longer points at this closed form.
        DefInstance = Nothing
    End Sub

    Private Sub gridBudgetActivity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBudgetActivity.KeyDown
        On Error Resume Next
        With Me.gridBudgetActivity
            ' Focus leaves the grid for mskMisc only when all three hold: the last row is active,
            ' Tab or Return was pressed, and the active cell is in the last visible column.
            If .ActiveRow Is .GetRow(ChildRow.Last) And _
                       (e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Return) Then
                If .ActiveCell.Column.Index = _
                .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then
                    ' Appending "" turns a missing text into an empty string. Trim applies only to
                    ' the literal, so a BAID made of spaces does not count as blank.
                    If (.ActiveRow.Cells("BAID").Text & "".Trim) = "" Then
                        Me.mskMisc.Focus()
                    End If
                End If
            End If
        End With
        ' Codes 48 to 122 cover the digit keys (48–57), the letters (65–90), the numpad keys and
        ' F1–F11. Pressing "A" (65) in the Employee cell opens its list, while Return (13) does
        ' not.
        If (CInt(e.KeyCode) >= 48 And CInt(e.KeyCode) <= 122 And Not e.KeyCode = Keys.Tab And Not e.KeyCode = Keys.Delete) Then
            If Not Me.gridBudgetActivity.ActiveCell Is Nothing Then
                ' The column key is upper-cased, so the match ignores case. A list that is already
                ' dropped down is left alone, so each keystroke does not re-open it.
                Select Case Me.gridBudgetActivity.ActiveCell.Column.Key.ToUpper
                    Case "ACTIVITY"
                        If Not Me.gridBudgetActivity.ActiveCell.DroppedDown Then
                            Me.gridBudgetActivity.ActiveCell.DroppedDown = True
                        End If
                    Case "EMPLOYEE"
                        If Not Me.gridBudgetActivity.ActiveCell.DroppedDown Then
                            Me.gridBudgetActivity.ActiveCell.DroppedDown = True
                        End If
                    Case "EMPLOYEEID"
                        If Not Me.gridBudgetActivity.ActiveCell.DroppedDown Then
                            Me.gridBudgetActivity.ActiveCell.DroppedDown = True
                        End If
                    Case "EGID"
                        If Not Me.gridBudgetActivity.ActiveCell.DroppedDown Then
                            Me.gridBudgetActivity.ActiveCell.DroppedDown = True
                        End If
                    Case "ACTIVITYID"
                        If Not Me.gridBudgetActivity.ActiveCell.DroppedDown Then
                            Me.gridBudgetActivity.ActiveCell.DroppedDown = True
                        End If
                    Case "AGID"
                        If Not Me.gridBudgetActivity.ActiveCell.DroppedDown Then
                            Me.gridBudgetActivity.ActiveCell.DroppedDown = True
                        End If
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the activity grid's handler, using BEID as the blank-row test and the expense set of
    ''' dropdown columns.
    ''' </summary>
    Private Sub gridBudgetExpense_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBudgetExpense.KeyDown
        On Error Resume Next
        With Me.gridBudgetExpense
            If .ActiveRow Is .GetRow(ChildRow.Last) And _
                        (e.KeyCode = Keys.Tab Or e.KeyCode = Keys.Return) Then
                If .ActiveCell.Column.Index = _
                .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then
                    If (.ActiveRow.Cells("BEID").Text & "".Trim) = "" Then
                        Me.mskMisc.Focus()
                    End If
                End If
            End If
        End With
        ' Uses the same key range as the activity grid: digits, letters, numpad keys and F1–F11
        ' open the list in the matched column.
        If (CInt(e.KeyCode) >= 48 And CInt(e.KeyCode) <= 122 And Not e.KeyCode = Keys.Tab And Not e.KeyCode = Keys.Delete) Then
            If Not Me.gridBudgetExpense.ActiveCell Is Nothing Then
                Select Case Me.gridBudgetExpense.ActiveCell.Column.Key.ToUpper
                    Case "EXPENSE"
                        If Not Me.gridBudgetExpense.ActiveCell.DroppedDown Then
                            Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                        End If
                    Case "EMPLOYEE"
                        If Not Me.gridBudgetExpense.ActiveCell.DroppedDown Then
                            Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                        End If
                    Case "EMPLOYEEID"
                        If Not Me.gridBudgetExpense.ActiveCell.DroppedDown Then
                            Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                        End If
                    Case "EGID"
                        If Not Me.gridBudgetExpense.ActiveCell.DroppedDown Then
                            Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                        End If
                    Case "EXPID"
                        If Not Me.gridBudgetExpense.ActiveCell.DroppedDown Then
                            Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                        End If
                    Case "XGID"
                        If Not Me.gridBudgetExpense.ActiveCell.DroppedDown Then
                            Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                        End If
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' The grid's built-in delete prompt is turned off and replaced by this one. A grid whose only
    ''' row has a blank BAID cancels the delete without asking.
    ''' </summary>
    Private Sub gridBudgetActivity_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridBudgetActivity.BeforeRowsDeleted
        Try
            e.DisplayPromptMsg = False
            If gridBudgetActivity.Rows.Count = 1 Then
                If gridBudgetActivity.Rows(0).Cells("BAID").Text & "" = "" Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            Dim strDeleteMsg As String = "Are you sure you want to delete the selected Record(s)?"
            ' Button2 is the default, so pressing Enter at the prompt answers No and keeps the
            ' rows.
            If MessageBox.Show(strDeleteMsg, _
               "Delete Confirmation", MessageBoxButtons.YesNo, _
               MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
               DialogResult.No Then
                e.Cancel = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Binds BudgetMiscAmt of the Budg table to mskMisc.Text through the shared format and parse
    ''' helpers. Calling this a second time adds a second binding to the same Text property, which
    ''' Windows Forms rejects with an ArgumentException.
    ''' </summary>
    Private Sub fp_CurrencyBinding()
        'Binds data to controls
        Dim b As New Binding("Text", dsBudget.Tables("Budg"), "BudgetMiscAmt")
        AddHandler b.Format, AddressOf gp_subSetCurrencyFormat
        AddHandler b.Parse, AddressOf gp_subSetCurrencyToDecimal
        mskMisc.DataBindings.Add(b)
    End Sub

    ''' <summary>
    ''' Acts only when the binding asks for a String and leaves DBNull unchanged. Format "c" uses
    ''' the current culture, so 1234.5 shows as "$1,234.50" under en-US.
    ''' </summary>
    Private Sub DecimalToCurrencyString(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        Try
            'The method converts only to string type. Test this using the DesiredType.
            If Not cevent.DesiredType Is GetType(String) Then Exit Sub

            'Use the ToString method to format the value as currency ("c").
            If Not IsDBNull(cevent.Value) Then
                cevent.Value = CType(cevent.Value, Decimal).ToString("c")
            End If
        Catch e As InvalidCastException
            ' Only a failed cast to Decimal is caught, and its stack trace is shown in a message
            ' box.
            MessageBox.Show(e.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the binding asks for a Decimal. Passing Nothing as the provider makes
    ''' Decimal.Parse use the current culture, so "$1,234.50" becomes 1234.50. NumberStyles.Currency
    ''' also accepts parentheses, so "(5.00)" becomes -5.
    ''' </summary>
    Private Sub CurrencyStringToDecimal(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        Try
            'The method converts back to decimal type only. Is this a decimal?
            If Not cevent.DesiredType Is GetType(Decimal) Then Exit Sub

            'Use the static Parse method of Decimal to convert back from the string.
            If Not IsDBNull(cevent.Value) Then
                ' Text that is not a number raises a FormatException, which the
                ' InvalidCastException handler below does not catch.
                cevent.Value = Decimal.Parse(cevent.Value.ToString, Globalization.NumberStyles.Currency, Nothing)
            End If
        Catch e As InvalidCastException
            MessageBox.Show(e.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' On entering a non-empty grid with no active row, the last row is activated. The cursor then
    ''' goes to that row's Employee cell, which is scrolled into view. Any exception is swallowed.
    ''' </summary>
    Private Sub gridBudgetActivity_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetActivity.Enter
        Try
            If Me.gridBudgetActivity.Rows.Count < 1 Then
                Exit Sub
            End If
            If Me.gridBudgetActivity.ActiveRow Is Nothing Then
                Me.gridBudgetActivity.ActiveRow = Me.gridBudgetActivity.GetRow(ChildRow.Last)
            End If
            Me.gridBudgetActivity.ActiveCell = Me.gridBudgetActivity.ActiveRow.Cells("Employee")
            Me.gridBudgetActivity.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(Me.gridBudgetActivity.ActiveRow)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the activity grid's Enter handler, but without a Try block, so an error here
    ''' reaches the caller.
    ''' </summary>
    Private Sub gridBudgetExpense_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetExpense.Enter
        If Me.gridBudgetExpense.Rows.Count < 1 Then
            Exit Sub
        End If
        If Me.gridBudgetExpense.ActiveRow Is Nothing Then
            Me.gridBudgetExpense.ActiveRow = Me.gridBudgetExpense.GetRow(ChildRow.Last)
        End If
        Me.gridBudgetExpense.ActiveCell = Me.gridBudgetExpense.ActiveRow.Cells("Employee")
        Me.gridBudgetExpense.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(Me.gridBudgetExpense.ActiveRow)
    End Sub

    ''' <summary>
    ''' All key handling for the budget combo is delegated to gp_ddkeyup with the flag set to True.
    ''' </summary>
    Private Sub cmbBudgetID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBudgetID.KeyDown
        gp_ddkeyup(e, cmbBudgetID, True)
    End Sub
End Class
