' Handles edits in the gridBR billing grid and sets up the group drop-downs on the form. KeyPress
' filters keystrokes and BeforeCellUpdate rejects bad values before they are committed. CellChange
' reacts to committed edits. For the Bill checkbox it adds an invoice number or calls
' fp_ReAssignInvoiceNos to renumber every billed row, and then it copies the active row into the
' fs_ arrays indexed by the row's "Row" cell. Invoice numbering shares the form-level
' strTempInvNum, which fp_ReAssignInvoiceNos resets from gs_LastInvNum. The combo InitializeLayout
' handlers set captions, colours and an "All ... Groups" first row.
#Region "Imports"
Imports System.math
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Infragistics.Win
#End Region

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Renumbers the grid in two passes. The first pass blanks every Inv cell. The second pass
    ''' gives each row whose Bill text is "True" a number with its braces removed. A row with a
    ''' blank G gets a fresh number. A row with a G value reuses the Inv of another row with the
    ''' same G that is already numbered, and only gets a fresh number if there is none. Example:
    ''' billed rows 0, 1 and 2 with G "", "A", "A" take N1 and N2, then row 2 copies row 1's N2.
    ''' </summary>
    Private Sub fp_ReAssignInvoiceNos()

        Dim li_billCount As Integer
        Dim i As Integer
        Dim j As Integer
        Dim li_IncludeAllRows As Boolean
        Dim lgrid_BR As UltraWinGrid.UltraGrid
        Dim ll_NumOfRows As Integer


        ll_NumOfRows = gridBR.Rows.Count
        ' Restarts numbering from the stored last number, so every renumbering begins from the
        ' same point rather than continuing from earlier calls.
        strTempInvNum = gs_LastInvNum

        lgrid_BR = gridBR
        ' Suppresses repainting while many cells are rewritten; EndUpdate below must always be
        ' reached to show the grid again.
        lgrid_BR.BeginUpdate()

        ' DBNull and non-empty values both become "", so the second pass sees every row as
        ' unnumbered until it assigns one.
        For i = 0 To ll_NumOfRows - 1
            If lgrid_BR.Rows(i).Cells("Inv").Value Is DBNull.Value Then
                lgrid_BR.Rows(i).Cells("Inv").Value = ""
            ElseIf lgrid_BR.Rows(i).Cells("Inv").Value <> "" Then
                lgrid_BR.Rows(i).Cells("Inv").Value = ""
            End If
        Next

        For i = 0 To ll_NumOfRows - 1

            If lgrid_BR.Rows(i).Cells("Bill").Text = "True" Then
                If lgrid_BR.Rows(i).Cells("G").Text.Trim = "" Then
                    lgrid_BR.Rows(i).Cells("Inv").Value = Replace(Replace(fp_GetNextInvNo(), "{", ""), "}", "")
                Else
                    li_IncludeAllRows = False
                    For j = 0 To ll_NumOfRows - 1
                        ' Scans every other row. If several rows in the group already have
                        ' numbers, the last one in grid order wins.
                        If lgrid_BR.Rows(i).Cells("G").Text.Trim = lgrid_BR.Rows(j).Cells("G").Text.Trim And Not i = j And Not lgrid_BR.Rows(j).Cells("Inv").Text.Trim = "" Then
                            lgrid_BR.Rows(i).Cells("Inv").Value = lgrid_BR.Rows(j).Cells("Inv").Value
                            li_IncludeAllRows = True
                        End If
                    Next

                    If li_IncludeAllRows = False Then gridBR.Rows(i).Cells("Inv").Value = Replace(Replace(fp_GetNextInvNo(), "{", ""), "}", "")
                End If
            End If
        Next

        lgrid_BR.EndUpdate()
        lgrid_BR = Nothing

    End Sub


    Private Sub gridBR_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBR.CellChange

        ' Ignores cell changes raised while the grid is being sorted.
        If fi_SortinProgress = True Then Exit Sub

        ' Any error jumps to PROC_ERR, which restores the cursor and re-enables grid events. The
        ' lines after the failing one do not run, including the copy into the fs_ arrays.
        On Error GoTo PROC_ERR
        Dim li_row As Integer
        Dim uGrid_Description As Infragistics.Win.UltraWinGrid.UltraGridCell

        Dim ls_str1 As String
        Dim ls_str2 As String
        Dim ls_str3 As String
        Dim li_II As Short
        Dim lc_ChangedChar As Char

        Dim ls_NewStr As String
        Dim lb_II As Byte
        Dim ll_row As Integer


        uGrid_Description = e.Cell
        ' For these amount columns, non-numeric text is reverted with CancelUpdate and blank text
        ' is stored as "0".
        If uGrid_Description.Column.Key.ToUpper = "AMTNEXTDUE" Or uGrid_Description.Column.Key.ToUpper = "MAINSERVICETAXAMT" Or uGrid_Description.Column.Key.ToUpper = "MAINEXPENSETAXAMT" Then
            If Not IsDBNull(uGrid_Description.Text.Trim) And Not IsNumeric(uGrid_Description.Text.Trim) Then
                e.Cell.CancelUpdate()
            ElseIf uGrid_Description.Text.Trim = "" Then
                e.Cell.Value = "0"
            End If
        ElseIf uGrid_Description.Column.Key = "Bill" Then

            If uGrid_Description.Text.Trim <> "" Then

                If uGrid_Description.Text.Trim = "True" Then

                    ' "-1" marks the row as billed in fs_Bill, matching the numeric value of VB
                    ' True.
                    fs_Bill(CType(gridBR.ActiveRow.Cells("Row").Text, Double)) = "-1"

                    ' Only an unnumbered row gets a new number; an existing one is kept and
                    ' recorded in fs_InvNum.
                    If gridBR.ActiveRow.Cells("Inv").Text.Trim = "" Then subAddInvNo(Nothing)
                    fs_InvNum(CType(gridBR.ActiveRow.Cells("Row").Text, Double)) = gridBR.ActiveRow.Cells("Inv").Text.Trim
                ElseIf uGrid_Description.Text.Trim = "False" Then

                    ' Turns off grid events so the many cell writes in fp_ReAssignInvoiceNos do
                    ' not re-enter this handler. They are turned back on below or at PROC_ERR.
                    gridBR.EventManager.AllEventsEnabled = False

                    fp_ReAssignInvoiceNos()

                    ' Splits strTempInvNum into the text before "{", the digits inside the braces
                    ' and the text after "}". Example: "INV-{0042}/A" gives "INV-", "0042" and
                    ' "/A".
                    li_II = strTempInvNum.IndexOf("{")

                    If li_II >= 0 Then
                        li_row = strTempInvNum.IndexOf("}", li_II)
                        ' Requires a "}" after the "{"; otherwise strTempInvNum is left unchanged.
                        If li_row > 0 And li_row > li_II Then
                            ls_str1 = strTempInvNum.Substring(0, li_II)
                            ls_str2 = strTempInvNum.Substring(li_II + 1, li_row - li_II - 1)
                            ls_str3 = strTempInvNum.Substring(li_row + 1)

                            'Added to handle other special characters before InvNo {}
                            'Compares the Invoice generated without the special characters before InvNo with the current Invoice Number in the
                            'grid. If they match InvNo will be modified
                            If ls_str1 & ls_str2 & ls_str3 = gridBR.ActiveRow.Cells("Inv").Text.Trim Or _
                            (ls_str1 & CType(CType(ls_str2, Int64), String) & ls_str3) = gridBR.ActiveRow.Cells("Inv").Text.Trim Then
                                'Preserves no of Zeros before InvNo
                                Dim li_LenOfInvNo As Integer = ls_str2.Length
                                ' Decrements the braced number and left-pads it back to its
                                ' original width. Example: "0042" becomes "41", then two zeros
                                ' give "{0041}", and "1000" becomes "{0999}". Digits that do not
                                ' convert to Int64 raise and end at PROC_ERR.
                                ls_str2 = CType(CType(ls_str2, Int64) - 1, String)
                                Dim ls_Zeros As String = ""
                                Dim li_Len As Integer = li_LenOfInvNo - ls_str2.Length
                                For li_II = 0 To li_Len - 1
                                    ls_Zeros = ls_Zeros & "0"

                                Next
                                strTempInvNum = ls_str1 & "{" & ls_Zeros & ls_str2 & "}" & ls_str3
                            End If
                        End If
                    End If

                    ' Clears the unbilled row's number on screen and in fs_InvNum, and marks it
                    ' "0" in fs_Bill.
                    gridBR.ActiveRow.Cells("Inv").Value = ""

                    fs_InvNum(gridBR.ActiveRow.Cells("Row").Text) = ""
                    fs_Bill(gridBR.ActiveRow.Cells("Row").Text) = "0"
                    gridBR.EventManager.AllEventsEnabled = True
                End If
            End If

        ElseIf uGrid_Description.Column.Key = "Inv" Then
            ' Checks committed Inv text character by character, matching the keystroke filter in
            ' gridBR_KeyPress for pasted or otherwise entered text.
            If e.Cell.Text.Trim.Length > 0 Then
                ls_NewStr = e.Cell.Text.Trim
                ' lb_II is a Byte, so text of 257 or more characters overflows the loop limit and
                ' ends at PROC_ERR.
                For lb_II = 0 To ls_NewStr.Length - 1

                    lc_ChangedChar = ls_NewStr.Substring(lb_II, 1)

                    ' Only digits, letters, "/", "\", "-", "." and "," are allowed. The first other
                    ' character clears the whole number.
                    If Not IsNumeric(lc_ChangedChar) And Not lc_ChangedChar Like "[A-Za-z]" And lc_ChangedChar <> "/" And lc_ChangedChar <> "\" And lc_ChangedChar <> "-" And lc_ChangedChar <> "." And lc_ChangedChar <> "," Then
                        ' Turns off BeforeCellUpdate and CellChange only while blanking the cell,
                        ' so the write does not re-validate or re-enter this handler.
                        With gridBR.EventManager
                            .SetEnabled(UltraWinGrid.GridEventIds.BeforeCellUpdate, False)
                            .SetEnabled(UltraWinGrid.GridEventIds.CellChange, False)
                            e.Cell.Value = ""
                            .SetEnabled(UltraWinGrid.GridEventIds.BeforeCellUpdate, True)
                            .SetEnabled(UltraWinGrid.GridEventIds.CellChange, True)
                        End With
                        Exit For
                    End If
                Next

                ' Records the accepted or cleared Inv text for this row.
                fs_InvNum(gridBR.ActiveRow.Cells("Row").Text) = gridBR.ActiveRow.Cells("Inv").Text.Trim

            End If

        End If

        uGrid_Description = Nothing

        ' Runs after every column branch. The "Row" cell is the index into each fs_ array; & ""
        ' with Val turns blank text into row 0.
        With gridBR.ActiveRow
            li_row = CLng(Val(.Cells("Row").Text & ""))
            fs_AmtBillable(li_row) = .Cells("AmtBillable").Text()
            fs_Hrs(li_row) = .Cells("Hrs").Text
            ' Blank text is copied as 0. CDec raises on other non-numeric text, which ends at
            ' PROC_ERR before the remaining fields are copied.
            fs_AmtNextDue(li_row) = CStr(CDec(If(.Cells("AmtNextDue").Text.Trim = "", "0", .Cells("AmtNextDue").Text)))
            fs_Exp(li_row) = .Cells("Exp").Text
            fs_Memo(li_row) = .Cells("Memo").Text
            fs_ServiceAmt(li_row) = .Cells("ServiceAmt").Text
            fs_ExpAmt(li_row) = .Cells("ExpAmt").Text
            fs_ServiceTaxAmt(li_row) = .Cells("ServiceTaxAmt").Text
            fs_ExpTaxAmt(li_row) = .Cells("ExpTaxAmt").Text
            fs_InvDate(li_row) = .Cells("InvDate").Text
            fs_PercentComplete(li_row) = .Cells("PercentComplete").Text
        End With

        Exit Sub
' Reached only through On Error, because the normal path exits above. It restores grid events and
' the cursor but leaves any partial array copy as is.
PROC_ERR:
        gridBR.EventManager.AllEventsEnabled = True
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbEmp2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmp2.KeyDown
        ' Hands the key to the shared drop-down key handler, the same way cboCG_KeyDown does for
        ' the group combos.
        gp_ddkeyup(e, cmbEmp2, True)
    End Sub

    Private Sub gridBR_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridBR.BeforeRowsDeleted
        ' Cancels every row deletion, so rows in this grid can never be removed by the user.
        e.Cancel = True
    End Sub

    Private Sub cmbViewBy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.TextChanged
        ' Runs the same logic as closing the drop-down, so typing a value has the same effect as
        ' picking one.
        cmbViewBy_AfterCloseUp(cmbViewBy, New System.EventArgs)

    End Sub

    Private Sub cmbViewBy_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbViewBy.InitializeLayout
        ' Hides the column headers of the view-by list and widens it to 160 for the drop-down.
        e.Layout.Bands(0).ColHeadersVisible = False
        gp_SetGridlayout(e, True)
        cmbViewBy.DropDownWidth = 160

    End Sub

    Private Sub gridProjectList_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridProjectList.InitializeLayout

        With e.Layout.Bands(0)
            ' The ID and Name captions are built from the first custom label for projects or
            ' clients. The three columns other than SelectionFlag are ActivateOnly, so they can be
            ' selected but not edited.
            .Columns("SelectionFlag").Header.Caption = "Incl"
            .Columns("SelectionFlag").Width = 30
            .Columns("SelectionFlag").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) + " " + "ID"
            .Columns("ProjectID").Width = 130
            .Columns("ProjectID").CellActivation = UltraWinGrid.Activation.ActivateOnly
            .ScrollTipField = .Columns("ProjectID").Key
            .Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) + " " + "Name"
            .Columns("ProjectName").Width = 250
            .Columns("ProjectName").CellActivation = UltraWinGrid.Activation.ActivateOnly
            .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) + " " + "ID"
            .Columns("ClientID").Width = 130
            .Columns("ClientID").CellActivation = UltraWinGrid.Activation.ActivateOnly
        End With


        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    Private Sub gridProjectList_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridProjectList.AfterCellUpdate
        Dim li_Temp As Integer
        Dim ls_sql As String
        Dim lerror As Exception

        ' Assigning True to an Integer gives -1, so a checked box stores -1 and an unchecked box
        ' stores 0.
        li_Temp = IIf(CType(e.Cell.Value, Boolean) = True, True, 0)

        Try
            ' Writes the flag straight to the Project row on each checkbox change. Single quotes
            ' in the ID are doubled so the SQL literal stays intact.
            ls_sql = _
            "UPDATE Project SET SelectionFlag = " & li_Temp & " WHERE ProjectID = '" & Replace(gridProjectList.ActiveRow.Cells("projectID").Text.Trim, "'", "''") & "';"
            gf_ExecuteQuery(ls_sql, Nothing)
        Catch lerror

        End Try

    End Sub

    Private Sub gridBR_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridBR.AfterSortChange
        ' Makes the scroll tip show the value of the first sorted column.
        gridBR.DisplayLayout.Bands(0).ScrollTipField = e.Band.SortedColumns(0).Key
    End Sub

    Private Sub gridBR_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridBR.BeforeCellUpdate

        Select Case UCase(e.Cell.Column.Key)
            ' Accepts a number, or text that ends in "%" with a number before it, such as "10%".
            ' The percent check reads the cell's edit text, not e.NewValue.
            Case "DISCOUNT", "RETAINER"
                If Not IsDBNull(e.NewValue) Then
                    If Not IsNumeric(e.NewValue) Then
                        If Not (IsNumeric(e.Cell.Text.Trim.Substring(0, e.Cell.Text.Trim.Length - 1)) And e.Cell.Text.Trim.EndsWith("%")) Then
                            e.Cancel = True
                        End If
                    End If
                End If
            Case "PERCENTCOMPLETE"
                ' Only parsing matters here; the parsed value is discarded. A value too large for
                ' Double gets its own message, and any other parse failure gets a general one.
                ' Both cancel the update.
                Try
                    Dim PercentCompleteValue As Double
                    PercentCompleteValue = Double.Parse(e.NewValue)
                Catch overflowEx As OverflowException
                    MessageBox.Show("Percent Complete Value is too large." _
                  , "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Cancel = True
                Catch ex As Exception
                    MessageBox.Show("Percent Complete Value is not Valid." _
                 , "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    e.Cancel = True
                End Try
            Case "AMTNEXTDUE", "MAINSERVICETAXAMT", "MAINEXPENSETAXAMT"
                If Not IsDBNull(e.NewValue) Then
                    If Not IsNumeric(e.NewValue) Then
                        e.Cancel = True
                    End If
                End If
            ' An invoice date is mandatory: a null or any non-date value cancels the update.
            Case "INVDATE"
                If IsDBNull(e.NewValue) Or IsDate(e.NewValue) = False Then
                    e.Cancel = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Filters keys before they reach the active cell. Asc 8 is Backspace, which stays allowed in
    ''' every filtered column.
    ''' </summary>
    Private Sub gridBR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridBR.KeyPress

        If Not (gridBR.ActiveCell Is Nothing) Then
            Select Case UCase(gridBR.ActiveCell.Column.Key)
                ' Amount and percent columns take only digits, "." and ",".
                Case "AMTNEXTDUE", "PERCENTCOMPLETE", "MAINSERVICETAXAMT", "MAINEXPENSETAXAMT"
                    If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "." And e.KeyChar <> "," And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                ' Discount and retainer also take "%", so values like "10%" can be typed and then
                ' pass gridBR_BeforeCellUpdate.
                Case "DISCOUNT", "RETAINER"
                    If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "." And e.KeyChar <> "," And e.KeyChar <> "%" And Asc(e.KeyChar) <> 8 Then
                        e.Handled = True
                    End If
                ' Inv allows digits, letters and the separators \ / - . , which is the same set
                ' gridBR_CellChange checks after the edit.
                Case "INV"

                    If Char.IsNumber(e.KeyChar) = False And Char.IsLetter(e.KeyChar) = False And Asc(e.KeyChar) <> 8 And e.KeyChar <> "\" And e.KeyChar <> "/" And e.KeyChar <> "-" And e.KeyChar <> "." And e.KeyChar <> "," Then
                        e.Handled = True
                    End If
            End Select
        End If

    End Sub


    Private Sub gridProjectList_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridProjectList.AfterSortChange
        ' Same scroll-tip behaviour as gridBR_AfterSortChange, reached through the band's layout.
        e.Band.Layout.Bands(0).ScrollTipField = e.Band.Layout.Bands(0).SortedColumns(0).Key
    End Sub
    Private Sub gridBR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBR.KeyDown
        ' Passes grid key handling to the shared navigation routine.
        gp_GridNavigation(sender, e)
    End Sub


    ''' <summary>
    ''' One handler serves all six group combos, so each uses the same drop-down key behaviour.
    ''' </summary>
    Private Sub cboCG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCG.KeyDown, cboEG.KeyDown, cboPG.KeyDown, cboCG2.KeyDown, cboEG2.KeyDown, cboPG2.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub

    ''' <summary>
    ''' Sets up both client group combos. The handlers for the other two group types differ only in
    ''' their column keys and first-row text. The wait cursor is restored in Finally even if setup
    ''' fails.
    ''' </summary>
    Private Sub cboCG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCG.InitializeLayout, cboCG2.InitializeLayout
        Cursor.Current = Cursors.WaitCursor

        Try
            With e.Layout
                ' ScrollToFill keeps the last rows filling the drop-down when it is scrolled to
                ' the end.
                .ScrollBounds = UltraWinGrid.ScrollBounds.ScrollToFill

                With .Bands(0)
                    .Columns("CGID").Header.Caption = "ID"
                    .Columns("CGID").Width = 200
                    .Columns("CGName").Header.Caption = "Name"
                End With

            End With

            gp_SetGridlayout(e, False)

            gp_SetColorScheme(sender, False, False, True, True, 10, 0)

            ' Row 0 is styled as the catch-all entry, labelled with the first client custom label,
            ' for example "All Client Groups".
            gp_SetFirstRowStyle(CType(sender, UltraWinGrid.UltraCombo), 0, "All " & gs_Client_CusLabels(0) & " Groups")

        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Sets up both manager group combos. The first row has a fixed "All Manager Groups" label
    ''' instead of a custom label.
    ''' </summary>
    Private Sub cboEG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboEG.InitializeLayout, cboEG2.InitializeLayout
        Cursor.Current = Cursors.WaitCursor

        Try
            With e.Layout
                .ScrollBounds = UltraWinGrid.ScrollBounds.ScrollToFill

                With .Bands(0)
                    .Columns("EGID").Header.Caption = "ID"
                    .Columns("EGID").Width = 200
                    .Columns("EGName").Header.Caption = "Name"

                End With

            End With

            gp_SetGridlayout(e, False)

            gp_SetColorScheme(sender, False, False, True, True, 10, 0)

            gp_SetFirstRowStyle(CType(sender, UltraWinGrid.UltraCombo), 0, "All Manager Groups")

        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Sets up both project group combos. The first-row label uses the first project custom label.
    ''' </summary>
    Private Sub cboPG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboPG.InitializeLayout, cboPG2.InitializeLayout
        Cursor.Current = Cursors.WaitCursor

        Try
            With e.Layout
                .ScrollBounds = UltraWinGrid.ScrollBounds.ScrollToFill

                With .Bands(0)
                    .Columns("PGID").Header.Caption = "ID"
                    .Columns("PGID").Width = 200
                    .Columns("PGName").Header.Caption = "Name"
                End With

            End With

            gp_SetGridlayout(e, False)

            gp_SetColorScheme(sender, False, False, True, True, 10, 0)

            ' Row 0 is styled as the catch-all "All ... Groups" entry, the same way as in the
            ' client and manager group combos.
            gp_SetFirstRowStyle(CType(sender, UltraWinGrid.UltraCombo), 0, "All " & gs_Project_CusLabels(0) & " Groups")

        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

End Class
