' Mirrors the line-item grid of a manual invoice into parallel form-level arrays that are indexed
' by grid row (fs_MIDescription, fs_ManInvItemID, fd_MITax, fd_MITot, fb_ExpFlag and others), so
' that fp_CalcRowTot and fp_CalcArrayTotsLoop can recompute row totals and invoice totals from
' them. Cell edits flow through AfterCellUpdate, which stamps each row's hidden ArrayNum on its
' first edit, grows the arrays, stores the edited value and triggers recalculation. fi_RowNum and
' fi_LastRowNum track the last row; they are raised on a row's first edit and on an Enter-key add,
' and lowered before a deletion. The isKeyPress flag is True only while the KeyPress handler runs,
' and AfterCellUpdate checks it before auto-adding rows. The file also lays out the grid and the
' invoice combo, and handles leaving the grid, printing and help.
Partial Public Class frmManInv
    ' ********************************************************************************
    '   Description:        The Manual Invoicing form
    '   ********************************************************************************
    Inherits System.Windows.Forms.Form


    'Used for tracking last row's values when adding a new row

    Private Sub gridManInv_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridManInv.AfterRowsDeleted
        Dim l_row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim li_Pos As Integer
        Dim li_UBoundLoop As Integer
        Dim ni_numChildRows As Integer

        Dim newRow As DataRow

        ' A deletion that removes every row leaves the table empty, so a blank row is added here
        ' and the grid always keeps at least one row to edit.
        If myTable.Rows.Count = 0 Then
            newRow = myTable.NewRow()
            myTable.Rows.Add(newRow)
        End If
        ni_numChildRows = 0

        ' Activating each row in turn leaves the last row active when the loop ends.
        For Each l_row In gridManInv.Rows
            gridManInv.ActiveRow = l_row
        Next
        ' fp_CalcRowTot works on the active row, so each row is activated before it is
        ' recalculated. The upper bound of Count - 2 skips the last row; with 4 rows, only indices
        ' 0 to 2 are recalculated.
        For li_Pos = 0 To gridManInv.Rows.Count - 2
            gridManInv.ActiveRow = gridManInv.Rows(li_Pos)
            fp_CalcRowTot()
        Next

        ' Totals are summed from the arrays only after every row's values have been refreshed
        ' above.
        fp_CalcArrayTotsLoop()

        Try
            ' The loop runs once, for fi_LastRowNum only, and re-reads that row's cells into the
            ' arrays. If that index is outside the grid or the arrays, the empty Catch ends the
            ' copy silently and leaves the remaining entries as they were.
            For li_Pos = fi_LastRowNum To fi_LastRowNum
                gridManInv.ActiveRow = gridManInv.Rows(li_Pos)
                fs_MIDescription(li_Pos) = gridManInv.ActiveRow.Cells("Description").Text

                fs_ManInvItemID(li_Pos) = gridManInv.ActiveRow.Cells("ManInvItemID").Text
                ' Null cells become "" in the string arrays, 0 in the Double arrays and False in
                ' fb_ExpFlag, so later totals never meet DBNull.
                If Not IsDBNull(gridManInv.ActiveRow.Cells("ManInvItemType").Value) Then
                    fs_ManInvItemType(li_Pos) = gridManInv.ActiveRow.Cells("ManInvItemType").Value
                Else
                    fs_ManInvItemType(li_Pos) = ""
                End If

                If Not IsDBNull(gridManInv.ActiveRow.Cells("Amount").Value) Then
                    fs_MIAmt(li_Pos) = gridManInv.ActiveRow.Cells("Amount").Value
                Else
                    fs_MIAmt(li_Pos) = ""
                End If

                If Not IsDBNull(gridManInv.ActiveRow.Cells("PercentComplete").Value) Then
                    fs_PercentComplete(li_Pos) = gridManInv.ActiveRow.Cells("PercentComplete").Value
                Else
                    fs_PercentComplete(li_Pos) = ""
                End If

                If Not IsDBNull(gridManInv.ActiveRow.Cells("Taxpercent").Value) Then
                    fd_MITax(li_Pos) = CDbl(gridManInv.ActiveRow.Cells("Taxpercent").Value)
                Else
                    fd_MITax(li_Pos) = 0
                End If
                If Not IsDBNull(gridManInv.ActiveRow.Cells("TaxAmt").Value) Then
                    fd_MITaxAmt(li_Pos) = CDbl(gridManInv.ActiveRow.Cells("TaxAmt").Value)
                Else
                    fd_MITaxAmt(li_Pos) = 0
                End If
                If Not IsDBNull(gridManInv.ActiveRow.Cells("TotalAmt").Value) Then
                    fd_MITot(li_Pos) = CDbl(gridManInv.ActiveRow.Cells("TotalAmt").Value)
                Else
                    fd_MITot(li_Pos) = 0
                End If
                If Not IsDBNull(gridManInv.ActiveRow.Cells("ExpFlag").Value) Then
                    fb_ExpFlag(li_Pos) = CBool(gridManInv.ActiveRow.Cells("ExpFlag").Value)
                Else
                    fb_ExpFlag(li_Pos) = False
                End If
                ' fi_LastRowNum equals li_Pos here, because the loop covers that single index.
                fb_Memo(fi_LastRowNum) = ""
                fs_MITotalAmt(li_Pos) = ""
                ' Overwrites the PercentComplete value stored a few steps earlier with the cell's
                ' display text; appending "" turns the text into a String.
                fs_PercentComplete(li_Pos) = gridManInv.ActiveRow.Cells("PercentComplete").Text & ""

            Next

        Catch ex As Exception

        End Try
    End Sub
    Private Sub gridManInv_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridManInv.InitializeLayout
        Dim Band0 As Infragistics.Win.UltraWinGrid.UltraGridBand

        ' Free row sizing lets each row keep its own height. AfterCellUpdate re-applies this
        ' setting after a description edit.
        gridManInv.DisplayLayout.Bands(0).Override.RowSizing() = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Band0 = e.Layout.Bands(0)
        With Band0
            .Columns("ManInvItemID").Header.Caption = "Item"
            .Columns("ManInvItemID").Header.VisiblePosition = 0
            .Columns("ManInvItemID").Width = 150
            .Columns("ManInvItemID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ManInvItemID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            ' ddItems becomes the drop-down for the Item column, and it both stores and shows the
            ' ID field. ff_ItemExists later checks typed IDs against ActExp.
            ddItems.ValueMember = "ID"
            ddItems.DisplayMember = "ID"
            .Columns("ManInvItemID").ValueList = ddItems

            .Columns("Description").Header.Caption = "Description"
            .Columns("Description").Header.VisiblePosition = 1
            .Columns("Description").Width = 320
            .Columns("Description").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Description").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

            .Columns("Amount").Header.Caption = "Amount"
            .Columns("Amount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Amount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            ' Amount and Total are shown as currency through the form's BQNumberFormatInfo.
            .Columns("Amount").Format = "c"
            .Columns("Amount").FormatInfo = BQNumberFormatInfo
            .Columns("Amount").Header.VisiblePosition = 2

            .Columns("PercentComplete").Header.Caption = "% Done"
            .Columns("PercentComplete").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("PercentComplete").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("PercentComplete").Header.VisiblePosition = 3
            ' PercentComplete keeps a visible position but is hidden, so it is only filled and
            ' read through code.
            .Columns("PercentComplete").Hidden = True

            .Columns("Taxpercent").Header.Caption = "Tax %"
            .Columns("Taxpercent").Header.VisiblePosition = 4
            .Columns("Taxpercent").Width = 60
            .Columns("Taxpercent").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Taxpercent").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

            .Columns("TotalAmt").Header.Caption = "Total"

            .Columns("TotalAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("TotalAmt").Format = "c"
            .Columns("TotalAmt").FormatInfo = BQNumberFormatInfo
            .Columns("TotalAmt").Header.VisiblePosition = 5
            .Columns("TotalAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right

            .Columns("TotalAmt").Width = 80

            .Columns("ExpFlag").Header.Caption = "Exp"
            .Columns("ExpFlag").Header.VisiblePosition = 6
            .Columns("ExpFlag").Style() = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("ExpFlag").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("ExpFlag").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center

            .Columns("ExpFlag").Width = 60

            ' ArrayNum, TaxAmt and ManInvItemType stay in the data but are never shown. ArrayNum
            ' being empty is how AfterCellUpdate detects a row's first edit.
            .Columns("ArrayNum").Hidden = True
            .Columns("TaxAmt").Hidden = True
            .Columns("ManInvItemType").Hidden = True

            With .Override
                ' With column moving blocked, the VisiblePosition order set above cannot be
                ' changed by the user.
                .AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
            End With

            gridManInv.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        'make sure that the empty rows are visible
        gridManInv.DisplayLayout.EmptyRowSettings.ShowEmptyRows = True
        ' Empty rows are drawn in line with the data rows, so the grid area looks filled even with
        ' few items.
        gridManInv.DisplayLayout.EmptyRowSettings.Style = Infragistics.Win.UltraWinGrid.EmptyRowStyle.AlignWithDataRows


    End Sub


    '=======================================================================
    Private Function ff_ItemExists(ByVal lsCellText As String) As Boolean
        '=======================================================================
        Dim lrows() As DataRow

        ' The ID is trimmed and each single quote is doubled for the DataTable filter syntax; for
        ' example, O'Neil becomes the filter ID='O''Neil'. Any match counts as existing and writes
        ' a notice to the main form's first status bar panel.
        lrows = ActExp.Select("ID='" & lsCellText.Trim.Replace("'", "''") & "'")

        If lrows.Length > 0 Then
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Matching ID Found"
            Return True
        Else
            lrows = Nothing
            Return False
        End If


    End Function


    '=======================================================================
    Private Sub gridManInv_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridManInv.AfterCellUpdate
        '=======================================================================
        'Tax fields include Amt, TaxAmt, TaxPercent

        On Error GoTo ErrHandler
        ' BeforeCellUpdate is turned off while this handler writes to cells. Every exit path turns
        ' it back on, and so does the error handler.
        gridManInv.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeCellUpdate, False)

        ' An empty ArrayNum marks a row being edited for the first time. The row is stamped with
        ' its index, and the row counters are raised only in this branch.
        If gridManInv.ActiveRow.Cells("ArrayNum").Text = "" Then
            gridManInv.ActiveRow.Cells("ArrayNum").Value = gridManInv.ActiveRow.Index

            'This code comes into play when you are in the last ROW and Column, hit tab
            'The editor will atuamtically add a new row if you are in rows by using .addnew
            'and tab back in the last column (like done above)

            If e.Cell.Row Is gridManInv.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.Last) And Not isKeyPress Then
                ' A new row is added only when the edited cell is in the last row and the update
                ' did not come from inside the KeyPress handler. The edited cell is then
                ' reactivated in edit mode, so the user stays on it.
                gridManInv.DisplayLayout.Bands(0).AddNew()
                gridManInv.ActiveCell = e.Cell
                gridManInv.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If


            ' Only the length of fs_MIDescription is checked before resizing. For example, a
            ' length of 3 and a row index of 3 give 3 < 4, so the arrays grow before index 3 is
            ' written.
            If fs_MIDescription.Length < (gridManInv.ActiveRow.Index + 1) Then
                lp_ReDefineArraySize() ' resizes the arrays to have the thickness one greater.  Leaves meaningful values
            End If
            ' Column keys are upper-cased, so the match ignores case, unlike the exact-case keys
            ' in BeforeCellUpdate.
            Select Case UCase(e.Cell.Column.Key)
                Case Is = "DESCRIPTION"
                    fs_MIDescription(gridManInv.ActiveRow.Index) = gridManInv.ActiveRow.Cells("Description").Text
                    gridManInv.DisplayLayout.Bands(0).Override.RowSizing() = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree

                Case Is = "AMOUNT"
                    fp_CalcRowTot()
                Case Is = "PERCENTCOMPLETE"
                    fp_CalcRowTot()
                Case Is = "TAXPERCENT"
                    fp_CalcRowTot()
                Case Is = "TAXAMT"
                    'The tax amount is the Total Tax for the that row, which the calc generates
                    'Don't let the user enter any value for this field, or ignore it
                Case Is = "TOTALAMT"
                    'Read only, generated by calculator
                Case Is = "ARRAYNUM"
                    'Hidden, ignore
                Case Is = "EXPFLAG"
                    fp_CalcRowTot()

                Case Is = "MANINVITEMID"
                    ' A non-blank Item ID that is not found in ActExp is cleared. The array
                    ' therefore stores "" for unknown IDs, and a blank ID skips the lookup.
                    If Trim(e.Cell.Text) <> "" Then
                        If Not ff_ItemExists(e.Cell.Text) Then
                            gridManInv.ActiveRow.Cells("ManInvItemID").Value = ""
                        End If
                    End If
                    fs_ManInvItemID(gridManInv.ActiveRow.Index) = gridManInv.ActiveRow.Cells("ManInvItemID").Text

                Case Is = "MANINVITEMTYPE"
                    fs_ManInvItemType(gridManInv.ActiveRow.Index) = gridManInv.ActiveRow.Cells("ManInvItemType").Text
            End Select

            gridManInv.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeCellUpdate, True)

            ' Each first-time edit of a row moves both counters forward by one, and the current
            ' tax and total strings are reset to "0".
            fi_RowNum = fi_RowNum + 1  'this variable isn't just counted.  It tracks the last row
            fi_LastRowNum = fi_RowNum
            fs_CurrTaxAmt = "0"
            fs_CurrTotal = "0"
        Else
            ' This is the same handling for rows already stamped with ArrayNum, except that the
            ' arrays are not resized and the counters are not changed. It relies on the arrays
            ' having been sized when the row was first stamped.
            If e.Cell.Row Is gridManInv.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.Last) And Not isKeyPress Then
                gridManInv.DisplayLayout.Bands(0).AddNew()
                gridManInv.ActiveCell = e.Cell
                gridManInv.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            End If


            Select Case UCase(e.Cell.Column.Key)
                Case Is = "DESCRIPTION"
                    fs_MIDescription(gridManInv.ActiveRow.Index) = gridManInv.ActiveRow.Cells("Description").Text

                Case Is = "AMOUNT"
                    fp_CalcRowTot()
                Case Is = "PERCENTCOMPLETE"
                    fp_CalcRowTot()
                Case Is = "TAXPERCENT"
                    fp_CalcRowTot()
                Case Is = "TAXAMT"
                    'The tax amount is the Total Tax for the that row, which the calc generates
                    'Don't let the user enter any value for this field, or ignore it
                Case Is = "TOTALAMT"
                    'Read only, generated by calculator
                Case Is = "ARRAYNUM"
                    'Hidden, ignore
                Case Is = "EXPFLAG"
                    fp_CalcRowTot()

                Case Is = "MANINVITEMID"
                    If Trim(e.Cell.Text) <> "" Then
                        If Not ff_ItemExists(e.Cell.Text) Then
                            gridManInv.ActiveRow.Cells("ManInvItemID").Value = ""
                        End If
                    End If
                    fs_ManInvItemID(gridManInv.ActiveRow.Index) = gridManInv.ActiveRow.Cells("ManInvItemID").Text

                Case Is = "MANINVITEMTYPE"
                    fs_ManInvItemType(gridManInv.ActiveRow.Index) = gridManInv.ActiveRow.Cells("ManInvItemType").Text
            End Select
            gridManInv.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeCellUpdate, True)

        End If
        Exit Sub
ErrHandler:
        gridManInv.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.BeforeCellUpdate, True)

        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_gridManInv_AfterColUpdate", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub gridManInv_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridManInv.BeforeCellUpdate
        '========================================================================
        'Tax fields include Amt, TaxAmt, TaxPercent
        On Error Resume Next

        ' Cells are matched by column key. Any conversion error, such as CDbl on empty
        ' text, is skipped by On Error Resume Next.
        Select Case e.Cell.Column.Key
            Case "Amount", "TaxAmt"  'Amount, TaxAmt
                ' A new value that converts to zero is written back as the text "0".
                If CDbl(e.NewValue) = 0 Then
                    e.Cell.Value = "0"
                End If
            Case "Taxpercent"   'TaxPercent
                ' A cleared tax percent becomes "0", so the row calculation always has a number.
                If IsDBNull(e.NewValue) Then
                    e.Cell.Value = "0"
                End If
        End Select

    End Sub

    '=======================================================================
    Private Sub gridManInv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridManInv.KeyPress
        '=======================================================================

        If Not gridManInv.ActiveCell Is Nothing Then
            'Used to check if an update is being triggered by a keypress or not.
            isKeyPress = True

            'e.KeyChar = Chr(13) is the enter key
            If e.KeyChar = Chr(13) And gridManInv.ActiveRow.Cells("Description").Text.Trim = "" Then
                ' Enter on a row whose Description is blank adds a new row, raises both row
                ' counters, and puts the first cell into edit mode. Handled is set so the Enter
                ' key is not processed further.
                gridManInv.DisplayLayout.Bands(0).AddNew()
                fi_LastRowNum = fi_LastRowNum + 1
                fi_RowNum = fi_RowNum + 1
                gridManInv.ActiveRow.Activate()
                gridManInv.ActiveRow.Cells(0).Activated = True
                gridManInv.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
                e.Handled = True
                isKeyPress = False
            Else
                ' The numeric columns accept only digits, '.', '-', ',' and Backspace. For
                ' example, "1,250.50" can be typed into Amount, but a letter is dropped. All other
                ' columns take any key.
                Select Case gridManInv.ActiveCell.Column.Key
                    Case "Amount", "Taxpercent", "TotalAmt"
                        'Check if the input character is numeric
                        If (Char.IsDigit(e.KeyChar) Or CStr(e.KeyChar) = "." Or CStr(e.KeyChar) = "-" Or Asc(e.KeyChar) = Keys.Back Or CStr(e.KeyChar) = ",") Then
                            e.Handled = False
                        Else
                            e.Handled = True
                        End If
                    Case Else
                End Select
                isKeyPress = False
            End If
        End If
    End Sub
    Private Sub gridManInv_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridManInv.Leave
        On Error GoTo ErrHandler

        ' The wait cursor covers the totals loop, and focus then moves to mskMisc.
        Cursor.Current = Cursors.WaitCursor

        fp_CalcArrayTotsLoop()

        Cursor.Current = Cursors.Default

        mskMisc.Focus()
        Exit Sub
ErrHandler:

        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_gridManInv_LostFocus", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub gridManInv_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridManInv.Error
        ' Cancelling stops the grid from showing its own error message for data errors.
        e.Cancel = True
    End Sub
    Private Sub cmbInv_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbInv.InitializeLayout

        ' TransactionID stays in the combo's data but is hidden, and the Inv Num column is as wide
        ' as the combo itself.
        e.Layout.Bands(0).Columns("TransactionID").Hidden = True

        With e.Layout.Bands(0)
            .Columns("TransactionInvNum").Header.Caption = "Inv Num"
            .Columns("TransactionInvNum").Width = cmbInv.Width

            .Columns("InvoiceDate").Header.Caption = "Inv Date"
            .Columns("InvoiceDate").Width() = 80
            ' The project column caption comes from the first entry of gs_Project_CusLabels.
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Width() = 130

            .Columns("TransactionInvBillAmt").Header.Caption = "Inv Amount"
            .Columns("TransactionInvBillAmt").Format() = Format(0, "Currency")
            .Columns("TransactionInvBillAmt").Width() = 80

        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    Private Sub cmdPrint_Click()

        Dim liProcess As Short

        ' Printing stops early with a warning when no project is entered, and nothing is
        ' processed.
        If Trim(cmbProj.Text) = "" Then
            MessageBox.Show("You must enter a Project ID before printing an invoice.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        On Error GoTo ErrHandler

        Cursor.Current = Cursors.WaitCursor


        'prepare to print by updating the recordset of the transaction table or inserting rows if necessary
        liProcess = ff_process()
        If liProcess = -1 Then
            fp_PrintInv("PV")

            fp_MarkInvPrinted()

            If UCase(gs_DataProvider) = "JET" Then
            End If
            ' DoEvents lets the form handle pending messages between the steps above.
            Application.DoEvents()

            cmdNew_Click()
            Application.DoEvents()

        End If

        Cursor.Current = Cursors.Default
        Exit Sub
ErrHandler:

        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_cmdPrint_Click", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    '*************************************************************************
    Private Sub gridManInv_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridManInv.BeforeRowsDeleted
        '=======================================================================
        e.DisplayPromptMsg = False

        ' The only remaining row can never be deleted.
        If gridManInv.Rows.Count = 1 Then
            e.Cancel = True
        End If

        If MessageBox.Show("Are you sure you want to delete the selected row(s)?", "Delete Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            e.Cancel = True 'Do not delete the row
        ElseIf Not e.Cancel Then
            ' The counters drop by the number of selected rows only when the deletion goes ahead;
            ' for example, fi_LastRowNum 5 with 2 rows selected becomes 3.
            fi_LastRowNum = fi_LastRowNum - gridManInv.Selected.Rows.Count
            fi_RowNum = fi_RowNum - gridManInv.Selected.Rows.Count

        End If

    End Sub

    '=======================================================================
    Private Sub cmdHelp_Click()
        '=======================================================================
        On Error GoTo ErrHandler
        ' Any error raised while showing help goes to gp_ErrHandler instead of out of the handler.
        gp_ShowHelp(71, Me)
        Exit Sub
ErrHandler:

        gp_ErrHandler(Err.Number, Err.Description, "frmManualInvoice_cmdhelp_Click()", False, True)

    End Sub
End Class
