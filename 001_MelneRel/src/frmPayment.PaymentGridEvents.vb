' Keeps a payment's running totals in step with edits in gridP and sets up that grid's columns.
' BeforeCellUpdate screens each new Amt Appl or Late Fee Appl entry. AfterCellUpdate then backs
' the row's previously stored amount out of the Remainder and Net Balance labels and the row
' arrays before applying the new one. Each row's arrays (fs_AmtApplied, fs_LateFeeRecd, fs_Bal,
' fs_Foreign, fs_CurMult, fs_CurFormat) are indexed by the hidden Row cell, which InitializeLayout
' hides along with other data columns. Both update handlers do nothing while fi_SortinProgress is
' -1.
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

#Region " DECLARATIONS "

#End Region

    Private Sub gridP_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.AfterCellUpdate

        If fi_SortinProgress = -1 Then
            Exit Sub
        End If

        On Error GoTo ERROR_Renamed
        Dim l_Remainder As String
        Dim l_NetBal As String
        Dim la_CurSplit() 'Foreign Currency Split
        Dim la_CurDefSplit() 'Currency Default Format Split

        ' The labels hold formatted currency text, and CDbl fails on an empty string, so an empty
        ' label is read as zero.
        l_Remainder = lblRemainder.Text & ""
        If l_Remainder = "" Then
            l_Remainder = "0"
        End If
        l_NetBal = lblNetBal.Text & ""
        If l_NetBal = "" Then
            l_NetBal = "0"
        End If

        ' Events are switched off so that writing Value to the AmtApplied, Bal, LateFeeRecd and
        ' Foreign cells below does not re-enter this handler. Both the normal exit and the error
        ' path switch them back on.
        gridP.EventManager.AllEventsEnabled = False
        Select Case e.Cell.Column.Key
            Case "AmtApplied" 'ADD to remainder column if needed
                ' First undo the amount stored for this row by the last edit. For Debit the stored
                ' amount is negative (see the store below), so multiplying by -1 adds back the
                ' amount the user typed. Either way Remainder regains the previous entry.
                If cmbMethod.Text <> "Debit" Then
                    l_Remainder = CStr(CDbl(l_Remainder) + (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                Else
                    l_Remainder = CStr(CDbl(l_Remainder) + (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))) * -1) '* -1
                End If

                ' Net balance and the row balance get the stored amount back with its sign, so for
                ' Debit they drop here and rise again below. Foreign is always recomputed as the
                ' row balance times the row's multiplier.
                l_NetBal = CStr(CDbl(l_NetBal) + (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) + (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) * CDbl(fs_CurMult(CShort(gridP.ActiveRow.Cells("Row").Text))))
                gridP.ActiveRow.Cells("AmtApplied").Value = gridP.ActiveRow.Cells("AmtApplied").Text & "" 'The following is to ensure theentry with "." as digit is converted to format "XX.00"

                ' A cleared cell becomes zero on a new entry. On an existing entry it gets the
                ' previously entered amount back, so the totals end where they started.
                If (gridP.ActiveRow.Cells("AmtApplied").Text & "") = "" Then 'Clear out old total
                    If fi_AddNew = -1 Then
                        gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(0, DecimalPlaces)
                    Else
                        ' The stored Debit amount is negative, so it is flipped back to the sign
                        ' the user typed. The Debit store below negates it again, leaving the
                        ' stored value unchanged.
                        gridP.ActiveRow.Cells("AmtApplied").Value = CStr(CDec(fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))) * If(cmbMethod.Text = "Debit", -1D, 1D))
                    End If
                End If

                ' Example, not Debit: Remainder 100, stored 20, new entry 30. The back-out made it
                ' 120, and this step subtracts 30, giving 90. Debit with stored -20: the back-out
                ' gives 100 + 20 = 120, the new store is -30, and 120 - (-30 * -1) = 90. Remainder
                ' falls by the entry in both modes.
                If cmbMethod.Text <> "Debit" Then
                    fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(gridP.ActiveRow.Cells("AmtApplied").Text))
                    l_Remainder = CStr(CDbl(l_Remainder) - (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                Else
                    fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(gridP.ActiveRow.Cells("AmtApplied").Text) * -1) '* -1
                    l_Remainder = CStr(CDbl(l_Remainder) - (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))) * -1) '* -1
                End If
                lblRemainder.Text = FormatCurrency(l_Remainder, DecimalPlaces)
                ' Example: Net Bal 500 with stored 20 becomes 520 and then 490 for an entry of 30.
                ' With Debit (stored -20, new -30) it becomes 480 and then 510, so a Debit raises
                ' the balances instead of lowering them.
                l_NetBal = CStr(CDbl(l_NetBal) - (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) - (fs_AmtApplied(CShort(gridP.ActiveRow.Cells("Row").Text))))
                fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) * CDbl(fs_CurMult(CShort(gridP.ActiveRow.Cells("Row").Text))))
                lblNetBal.Text = FormatCurrency(l_NetBal, DecimalPlaces)
                gridP.ActiveRow.Cells("Bal").Value = FormatCurrency(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)), DecimalPlaces)
                ' fs_CurFormat holds symbol|group separator|decimal separator for the row and must
                ' split into at least three parts. Fewer parts raise an error that goes to the
                ' handler below. A blank format falls back to the local symbols, so the
                ' replacements leave the text as FormatCurrency produced it.
                If fs_CurFormat(CShort(gridP.ActiveRow.Cells("Row").Text)).Trim <> "" Then
                    la_CurSplit = Split(fs_CurFormat(CShort(gridP.ActiveRow.Cells("Row").Text)), "|")
                Else
                    la_CurSplit = New Object() {fl_CurrencySymbol, fl_SeperatorSymbol, fl_DecimalSymbol}
                End If
                ' The local decimal symbol is first swapped to vbNullChar as a placeholder. This
                ' keeps a row whose group separator equals the local decimal symbol from being
                ' mangled. Example with local $ , . and format €|.|, : $1,234.50 becomes
                ' €1,234.50, then €1,234<nul>50, then €1.234<nul>50, then €1.234,50.
                gridP.ActiveRow.Cells("Foreign").Value = FormatCurrency(fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)), DecimalPlaces).Replace(fl_CurrencySymbol, CStr(la_CurSplit(0))).Replace(fl_DecimalSymbol, vbNullChar).Replace(fl_SeperatorSymbol, CStr(la_CurSplit(1))).Replace(vbNullChar, CStr(la_CurSplit(2)))
            Case "LateFeeRecd" 'ADD to remainder column if needed
                ' Late fees touch only Remainder and ignore the Debit method. The stored fee is
                ' added back, and the new fee is stored and subtracted. Net balance, fs_Bal and
                ' fs_Foreign are not changed; Bal and Foreign are only rewritten from the arrays.
                l_Remainder = CStr(CDbl(l_Remainder) + (fs_LateFeeRecd(CShort(gridP.ActiveRow.Cells("Row").Text))))
                If (gridP.ActiveRow.Cells("LateFeeRecd").Text & "") = "" Then 'Clear out old total
                    If fi_AddNew = -1 Then
                        gridP.ActiveRow.Cells("LateFeeRecd").Value = FormatCurrency("0", DecimalPlaces)
                    Else
                        ' A cleared cell on an existing entry gets the stored fee back unchanged,
                        ' so Remainder ends where it began. A new entry gets zero instead.
                        gridP.ActiveRow.Cells("LateFeeRecd").Value = CStr(CDec(fs_LateFeeRecd(CShort(gridP.ActiveRow.Cells("Row").Text))))
                    End If
                End If
                fs_LateFeeRecd(CShort(gridP.ActiveRow.Cells("Row").Text)) = CStr(CDbl(gridP.ActiveRow.Cells("LateFeeRecd").Text))
                l_Remainder = CStr(CDbl(l_Remainder) - (fs_LateFeeRecd(CShort(gridP.ActiveRow.Cells("Row").Text))))
                lblRemainder.Text = FormatCurrency(l_Remainder, DecimalPlaces)
                gridP.ActiveRow.Cells("Bal").Value = FormatCurrency(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text)), DecimalPlaces)
                If fs_CurFormat(CShort(gridP.ActiveRow.Cells("Row").Text)).Trim <> "" Then
                    la_CurDefSplit = Split(fs_CurFormat(CShort(gridP.ActiveRow.Cells("Row").Text)), "|")
                Else
                    la_CurDefSplit = New Object() {fl_CurrencySymbol, fl_SeperatorSymbol, fl_DecimalSymbol}
                End If
                gridP.ActiveRow.Cells("Foreign").Value = FormatCurrency(fs_Foreign(CShort(gridP.ActiveRow.Cells("Row").Text)), DecimalPlaces).Replace(fl_CurrencySymbol, CStr(la_CurDefSplit(0))).Replace(fl_DecimalSymbol, vbNullChar).Replace(fl_SeperatorSymbol, CStr(la_CurDefSplit(1))).Replace(vbNullChar, CStr(la_CurDefSplit(2)))
        End Select
        gridP.EventManager.AllEventsEnabled = True
        Cursor.Current = Cursors.Default
        Exit Sub
        'Error Handler
ERROR_Renamed:
        ' The error number is captured before reporting. Afterwards grid events are re-enabled and
        ' the cursor reset, because an error partway through an update would otherwise leave every
        ' grid event off.
        Dim l_num As Integer = Err.Number
        Dim l_description As String = ErrorToString()
        gp_ErrHandler(l_num, l_description, "frmPayment_gridP_AfterColUpdate", False, True)
        'End of error routine
        Err.Number = l_num
        gridP.EventManager.AllEventsEnabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Screens the text of the two amount columns before it is committed. Cancelling keeps the old
    ''' value, so AfterCellUpdate does not run and the stored amounts still match the cell.
    ''' </summary>
    Private Sub gridP_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridP.BeforeCellUpdate
        If fi_SortinProgress = -1 Then
            Exit Sub
        End If
        Dim ld_Value As Double

        Try
            Select Case e.Cell.Column.Key
                Case "AmtApplied", "LateFeeRecd"
                    ld_Value = CDbl(e.Cell.Text)
                    ' The accepted range is 0 to 999999999999.9999 inclusive. Zero passes; a
                    ' negative value or anything larger is rejected with a message and the edit is
                    ' cancelled.
                    If ld_Value > 999999999999.9999 Then
                        ld_Value = 0
                        MessageBox.Show("Value is too large to fit", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                        e.Cancel = True
                    ElseIf ld_Value < 0 Then
                        ld_Value = 0
                        MessageBox.Show("Amount entered should greater than zero." & e.Cell.Text, "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                        e.Cancel = True
                    Else
                        ld_Value = 0
                    End If
            End Select

        Catch ex As Exception
            ' Text that does not parse, or any other conversion failure, cancels the edit.
            e.Cancel = True
        End Try
        Exit Sub
    End Sub

    Private Sub gridP_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridP.InitializeLayout
        ' On Error Resume Next lets the layout continue past any column key missing from the band,
        ' skipping only that statement.
        On Error Resume Next
        Dim l_str As String
        Dim lb_band1 As Infragistics.Win.UltraWinGrid.UltraGridBand 'UltraGridBand

        lb_band1 = e.Layout.Bands(0)

        With lb_band1
            ' These columns stay bound but are not shown. Row in particular stays hidden yet is
            ' the index that every array lookup in AfterCellUpdate reads.
            .Columns("BillAmt").Hidden = True
            .Columns("Disc").Hidden = True
            .Columns("RetApplied").Hidden = True
            .Columns("Credit").Hidden = True
            .Columns("WriteOff").Hidden = True
            .Columns("Row").Hidden = True

            .Columns("CurrentMultiplier").Hidden = True
            .Columns("CurrencyDataFormat").Hidden = True

            ' Visible order runs ApplyTo 0, ProjectID 1, Inv # 2, Date 3, NetBill 4, Paid 5, Bal
            ' 6, AmtApplied 7, LateFeeCalc 8 (hidden) and LateFeeRecd 9. The display columns given
            ' Disabled activation cannot be edited. ApplyTo, AmtApplied and LateFeeRecd are left
            ' editable, and only the two amount columns are handled by the update events.
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectID").Header.VisiblePosition = 1
            .Columns("ProjectID").Width = 130
            .Columns("ProjectID").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("ProjectID").ColumnChooserCaption = "Project ID"

            .Columns("Inv #").Header.Caption = "Inv #"
            .Columns("Inv #").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Inv #").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Inv #").Header.VisiblePosition = 2
            .Columns("Inv #").Width = 60
            .Columns("Inv #").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("Inv #").ColumnChooserCaption = "Invoice Number"


            .Columns("Date").Header.Caption = "Date"
            .Columns("Date").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Date").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("Date").Header.VisiblePosition = 3
            .Columns("Date").Width = 60
            .Columns("Date").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

            .Columns("NetBill").Header.Caption = "Net Bill"
            .Columns("NetBill").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("NetBill").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("NetBill").Header.VisiblePosition = 4
            .Columns("NetBill").Width = 60
            .Columns("NetBill").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("NetBill").ColumnChooserCaption = "Net Bill"

            .Columns("Paid").Header.Caption = "Paid"
            .Columns("Paid").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Paid").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Paid").Header.VisiblePosition = 5
            .Columns("Paid").Width = 60
            .Columns("Paid").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

            .Columns("Bal").Header.Caption = "Bal"
            .Columns("Bal").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Bal").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("Bal").Header.VisiblePosition = 6
            .Columns("Bal").Width = 60
            .Columns("Bal").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("Bal").ColumnChooserCaption = "Balance"

            .Columns("AmtApplied").Header.Caption = "Amt Appl"
            .Columns("AmtApplied").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtApplied").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("AmtApplied").Header.VisiblePosition = 7
            .Columns("AmtApplied").Width = 60
            .Columns("AmtApplied").CellAppearance.BackColor = System.Drawing.Color.White
            .Columns("AmtApplied").CellAppearance.BackColor2 = System.Drawing.Color.White
            ' The "c" format with BQNumberFormatInfo decides how the values that AfterCellUpdate
            ' writes back into this cell are displayed.
            .Columns("AmtApplied").Format = "c"
            .Columns("AmtApplied").FormatInfo = BQNumberFormatInfo
            .Columns("AmtApplied").ColumnChooserCaption = "Amount Applied"

            .Columns("LateFeeRecd").Header.Caption = "Late Fee Appl"
            .Columns("LateFeeRecd").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("LateFeeRecd").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("LateFeeRecd").Header.VisiblePosition = 9
            .Columns("LateFeeRecd").Width = 70
            .Columns("LateFeeRecd").CellAppearance.BackColor = System.Drawing.Color.White
            .Columns("LateFeeRecd").CellAppearance.BackColor2 = System.Drawing.Color.White
            .Columns("LateFeeRecd").ColumnChooserCaption = "Late Fee Received"


            .Columns("LateFeeCalc").Header.Caption = "Late Fee "
            .Columns("LateFeeCalc").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            .Columns("LateFeeCalc").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            ' LateFeeCalc keeps position 8 between the two amount columns but is disabled and
            ' hidden, so by default the user sees Amt Appl followed directly by Late Fee Appl.
            .Columns("LateFeeCalc").Header.VisiblePosition = 8
            .Columns("LateFeeCalc").Width = 60
            .Columns("LateFeeCalc").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("LateFeeCalc").Hidden = True
            .Columns("LateFeeCalc").ColumnChooserCaption = "Late Fee Calculated"

            .Columns("ApplyTo").Header.Caption = "Apply"
            .Columns("ApplyTo").Header.VisiblePosition = 0
            .Columns("ApplyTo").Hidden = False
            .Columns("ApplyTo").Header.ToolTipText = "Mark to Apply payment"

            .Columns("Foreign").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("Foreign").Hidden = True

            ' ProjectJournal is added here as a button column rather than coming from the bound
            ' data. It is disabled and hidden, with only its chooser caption set, so it stays out
            ' of view until shown some other way.
            .Columns.Add("ProjectJournal", "Journal")
            .Columns("ProjectJournal").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("ProjectJournal").Width = 45
            .Columns("ProjectJournal").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            .Columns("ProjectJournal").Header.ToolTipText = "Click on button to make Journal entry."
            .Columns("ProjectJournal").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .Columns("ProjectJournal").Hidden = True
            .Columns("ProjectJournal").ColumnChooserCaption = "Journal"
        End With


        'set color scheme
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        'AmtApplied column select text immediately
        e.Layout.Bands(0).Columns("AmtApplied").CellAppearance.BackColor = Color.LightYellow
        ' These assignments come after the gp_SetColorScheme call, so LightYellow replaces the
        ' White set for both amount columns in the With block.
        e.Layout.Bands(0).Columns("LateFeeRecd").CellAppearance.BackColor = Color.LightYellow
        l_str = "BillAmt,Disc,RetApplied,Credit,WriteOff,Row,CurrentMultiplier,CurrencyDataFormat,ApplyTo,AmtApplied"
        gp_SetColumnChooser(gridP, l_str)
        fp_SaveReadGridColumns(False)


    End Sub

    Private Sub gridP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridP.KeyPress
        If fi_AddNew = 0 Then
            Dim l_Key As Short
            l_Key = CShort(Asc(e.KeyChar))

            l_Key = 0
        End If
    End Sub

End Class
