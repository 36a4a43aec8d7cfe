' Keeps a set of per-row string arrays (the fs_ arrays, indexed by each row's "Row" cell) in step
' with edits to the gridBR billing grid, and recomputes the amounts that depend on the edited
' cell. While it writes back into the grid it turns off its own AfterCellUpdate and AfterRowUpdate
' events, and it turns them on again on both the normal exit and the error path. Discount,
' retainer, net bill and percent complete edits rebalance AmtNextDue and split it into expense,
' expense tax, service and service tax parts, keeping to the ceilings decMETCeil and decMSTCeil
' when they are positive. A retainer edit also passes the remaining client retainer to the
' client's other rows, and an invoice date edit can be copied to every row.
Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    Public Sub gridBR_AfterCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBR.AfterCellUpdate
        ' The handler leaves at once while fi_SortinProgress is -1, which the invoice date copy
        ' below sets while it rewrites rows, and it also ignores edits to TaxAmt.
        If fi_SortinProgress = -1 Then Exit Sub
        If e.Cell.Column.Key = "TaxAmt" Then
            Exit Sub
        End If

        ' Any runtime error from here on jumps to bail, which turns the grid events back on and
        ' passes the error to gp_ErrHandler.
        On Error GoTo bail
        Dim iRowIDUpd As Short
        Dim decExVal As String
        Dim decNewVal As String
        Dim strGIDText As String
        Dim msg As String
        Dim decConAmt2 As Decimal
        Dim decExpAmt As Decimal
        Dim decNetBillAmt As Decimal

        Dim decExpenseTaxAmt As Decimal
        Dim decServiceRemainder As Decimal
        Dim dblServiceTaxPortion As Double
        Dim sNewValue As String
        Dim iRowChgCtr As Integer
        Dim BoolYes As Boolean
        Dim dblNewVal As Double
        Dim dblClientAvailableRetainer As Double
        Dim dblDifference As Double
        Dim intCtr As Integer

        Dim decNewServiceTaxAmt As Decimal
        Dim decNewExpenseTaxAmt As Decimal
        Dim decServiceTaxAmt As Decimal

        ' The row's "row" cell is converted to Short and used as the index into every fs_ array
        ' below, so the grid cells and the arrays stay paired by it rather than by grid position.
        iRowIDUpd = gridBR.ActiveRow.Cells("row").Text

        If fi_SortinProgress = -1 Then Exit Sub
        ' Both events are turned off so that the cell writes below do not re-enter this handler or
        ' the row update handler; every exit path has to turn them on again.
        gridBR.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
        gridBR.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, False)

        ' Joint is derived on every edit from whether the group cell G has text: -1 when it does
        ' and 0 when it is blank, written to both the grid and fs_Joint.
        With gridBR.ActiveRow
            strGIDText = .Cells("G").Text & ""
            If strGIDText <> vbNullString Then
                .Cells("Joint").Value = -1
                fs_Joint(.Cells("Row").Text) = "-1"
            Else
                .Cells("Joint").Value = 0
                fs_Joint(.Cells("Row").Text) = "0"
            End If
        End With

        ' Blank numeric cells are set to 0 first so that the parsing in the later cases gets a
        ' number; this write raises no event because events are already off.
        Select Case UCase(e.Cell.Column.Key)
            Case "DISCOUNT", "RETAINER", "AMTNEXTDUE", "PERCENTCOMPLETE"
                If gridBR.ActiveRow.Cells(e.Cell.Column.Index).Text.Trim = "" Then
                    gridBR.ActiveRow.Cells(e.Cell.Column.Index).Value = 0
                End If
        End Select

        With gridBR
            Select Case UCase(e.Cell.Column.Key)
                Case "G"
                    ' subValInvNum runs first, and the arrays are then filled from the cells as
                    ' they stand after it, with the invoice number stored trimmed.
                    subValInvNum("G")
                    fs_InvNum(iRowIDUpd) = .ActiveRow.Cells("Inv").Text.Trim
                    fs_Grp(iRowIDUpd) = .ActiveRow.Cells("G").Text
                Case "INV"
                    subValInvNum("Inv")
                    fs_InvNum(iRowIDUpd) = .ActiveRow.Cells("Inv").Text.Trim
                ' Edits to these columns change no array.
                Case "PROJECTID", "DESCRIPTION", "CONTRACTTYPE", "CONTRACTAMT", "AMTBILLED", "AMTPAID", "AMTOWED"
                    Exit Select

                Case "HRS"
                    fs_Hrs(iRowIDUpd) = .ActiveRow.Cells("HRS").Text & ""
                Case "AMTBILLABLE"
                    fs_AmtBillable(iRowIDUpd) = .ActiveRow.Cells("AMTBILLABLE").Text & ""
                Case "EXP"

                Case "DISCOUNT"
                    'check to see if it contains %
                    If Not .ActiveRow.Cells("DISCOUNT").Text.Trim.EndsWith("%") Then
                        ' A plain amount is parsed in currency style, so "$1,250.00" gives 1250.
                        dblNewVal = Double.Parse(.ActiveRow.Cells("DISCOUNT").Value, System.Globalization.NumberStyles.Currency)
                    Else
                        ' A percentage is taken of the amount before the old discount: with
                        ' AmtNextDue 900, an old discount of 100 and "10%", the new discount is
                        ' (900 + 100) / 100 * 10 = 100.
                        dblNewVal = (Convert.ToDouble(fs_AmtNextDue(iRowIDUpd)) + Convert.ToDouble(fs_Discount(iRowIDUpd))) / 100 * Convert.ToDouble(.ActiveRow.Cells("DISCOUNT").Text.Trim.Substring(0, .ActiveRow.Cells("DISCOUNT").Text.Trim.Length - 1))
                    End If
                    ' The old discount is added back and the new one taken off, e.g. 900 + 100 -
                    ' 150 = 850 for a new discount of 150.
                    fs_AmtNextDue(iRowIDUpd) = Convert.ToString(CDbl(fs_AmtNextDue(iRowIDUpd)) + CDbl(fs_Discount(iRowIDUpd)) - dblNewVal)
                    fs_Discount(iRowIDUpd) = dblNewVal.ToString

                    With .ActiveRow
                        .Cells("AMTNEXTDUE").Value = fs_AmtNextDue(iRowIDUpd)
                        ' The cell is rewritten as currency text, so a typed percentage is
                        ' replaced by the amount it gave.
                        .Cells("DISCOUNT").Value = FormatCurrency(dblNewVal, DecimalPlaces)
                    End With
                Case "RETAINER"

                    'check to see if it contains %
                    If Not .ActiveRow.Cells("RETAINER").Text.Trim.EndsWith("%") Then
                        dblNewVal = Double.Parse(.ActiveRow.Cells("RETAINER").Value, System.Globalization.NumberStyles.Currency)
                    Else
                        ' A percentage is taken of this row's own available retainer fs_RetAvail,
                        ' so 20% of 500 gives 100.
                        dblNewVal = Convert.ToDouble(fs_RetAvail(iRowIDUpd)) / 100 * Convert.ToDouble(.ActiveRow.Cells("RETAINER").Text.Trim.Substring(0, .ActiveRow.Cells("RETAINER").Text.Trim.Length - 1))
                    End If

                    'for some reason on data entry its sometimes showing as dbnull and giving us an error
                    If Not IsDBNull(.ActiveRow.Cells("ClientRetAvail").Value) Then
                        ' The cap is the row's own retainer plus the client-level retainer still
                        ' available, e.g. 300 + 200 = 500.
                        dblClientAvailableRetainer = Convert.ToDouble(.ActiveRow.Cells("RetAvail").Value) + Convert.ToDouble(.ActiveRow.Cells("ClientRetAvail").Value)
                    Else
                        dblClientAvailableRetainer = Convert.ToDouble(.ActiveRow.Cells("RetAvail").Value)
                        ' A null client amount counts as zero and is written back as 0.
                        .ActiveRow.Cells("ClientRetAvail").Value = 0
                    End If

                    ' An entry above the cap is cut down to the cap after an information message.
                    If dblNewVal > dblClientAvailableRetainer Then
                        msg = "The retainer amount available is:" & vbCrLf
                        msg = msg & FormatCurrency(dblClientAvailableRetainer, DecimalPlaces) & vbCrLf
                        msg = msg & "You are trying to apply a retainer amount of:" & vbCrLf
                        msg = msg & FormatCurrency(dblNewVal, DecimalPlaces) & vbCrLf
                        msg = msg & "This amount is greater than the available retainer" & vbCrLf
                        msg = msg & "amount. BillQuick will adjust your entry to match" & vbCrLf
                        msg = msg & "the available retainer amount." & vbCrLf & vbCrLf
                        MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        dblNewVal = dblClientAvailableRetainer
                    End If

                    ' As with discount, the old retainer is added back to AmtNextDue and the new
                    ' one subtracted.
                    fs_AmtNextDue(iRowIDUpd) = Convert.ToString(CDbl(fs_AmtNextDue(iRowIDUpd)) + CDbl(fs_Retainer(iRowIDUpd)) - dblNewVal)
                    With .ActiveRow
                        .Cells("AMTNEXTDUE").Value = fs_AmtNextDue(iRowIDUpd)
                        .Cells("RETAINER").Value = FormatCurrency(dblNewVal, DecimalPlaces)
                    End With

                    ' Any part of the retainer beyond the row's own RetAvail is recorded as drawn
                    ' from the client pool: with RetAvail 300 and 450 applied, fs_ClientRetApplied
                    ' becomes 150.
                    If dblNewVal <= Convert.ToDouble(.ActiveRow.Cells("RetAvail").Value) Then
                        fs_Retainer(iRowIDUpd) = dblNewVal.ToString
                        fs_ClientRetApplied(iRowIDUpd) = "0"
                    Else
                        fs_Retainer(iRowIDUpd) = dblNewVal.ToString
                        fs_ClientRetApplied(iRowIDUpd) = Convert.ToString(dblNewVal - Convert.ToDouble(.ActiveRow.Cells("RetAvail").Value))
                    End If

                    ' The client pool left for the other rows is this row's client amount less
                    ' what this row drew, e.g. 200 - 150 = 50.
                    dblDifference = Convert.ToDouble(fs_ClientRetAvail(iRowIDUpd)) - Convert.ToDouble(fs_ClientRetApplied(iRowIDUpd))


                    'when the retainer is changed for one row in a client we need to change all the other rows in that client
                    For intCtr = 0 To fi_Rows - 1
                        ' The counter walks the grid rows, and each row's "row" cell indexes
                        ' fs_ClientRetAvail.
                        If .Rows(intCtr).Cells("ClientID").Text.Trim = fs_ClientID(iRowIDUpd) And .Rows(intCtr).Index <> .ActiveRow.Index Then
                            ' Only other rows of the same client get the new pool; the edited row
                            ' keeps its own ClientRetAvail.
                            .Rows(intCtr).Cells("ClientRetAvail").Value = dblDifference
                            fs_ClientRetAvail(.Rows(intCtr).Cells("Row").Text) = dblDifference.ToString
                        End If
                    Next


                Case "AMTNEXTDUE"
                    ' When IsOutsideUpdate is set, the new value is left as it was typed and no
                    ' tax split is done.
                    If IsOutsideUpdate Then
                        Exit Select
                    End If

                    If .ActiveRow.Cells("AMTNEXTDUE").Text = "" Then

                        .ActiveRow.Cells("AMTNEXTDUE").Value = 0
                    End If
                    fs_AmtNextDue(iRowIDUpd) = CDec(.ActiveRow.Cells("AMTNEXTDUE").Value)
                    ' decConAmt2 rebuilds the amount before retainer and discount, e.g. 800 + 100
                    ' + 100 = 1000.
                    decConAmt2 = CDec(fs_AmtNextDue(iRowIDUpd)) + CDec(fs_Retainer(iRowIDUpd)) + CDec(fs_Discount(iRowIDUpd))

                    decExpAmt = CDbl(fs_ExpAmt(iRowIDUpd)) + CDbl(fs_ExpTaxAmt(iRowIDUpd))
                    ' The expense base is the expense plus its own tax, and fs_MainExpenseTax is a
                    ' percentage added on top: a base of 200 at 10% gives 220, so the expense tax
                    ' is 20.
                    decNewExpenseTaxAmt = decExpAmt + (decExpAmt * (CDec(fs_MainExpenseTax(iRowIDUpd)) / 100))

                    decExpenseTaxAmt = decNewExpenseTaxAmt - decExpAmt

                    ' With a positive ceiling, expense tax above it is lowered to the ceiling and
                    ' the taxed total is lowered by the same amount; a ceiling of 15 turns 220 and
                    ' 20 into 215 and 15.
                    If decMETCeil > 0 AndAlso decExpenseTaxAmt > decMETCeil Then
                        decNewExpenseTaxAmt = decNewExpenseTaxAmt - decExpenseTaxAmt + decMETCeil
                        decExpenseTaxAmt = CDec(decMETCeil.ToString)
                    End If

                    ' What is left after the taxed expenses is taken as a service amount that
                    ' already includes main service tax, so the tax is backed out by dividing:
                    ' 1000 - 215 = 785 at 5% gives 747.62 before tax and 37.38 tax.
                    decNewServiceTaxAmt = decConAmt2 - decNewExpenseTaxAmt
                    decServiceTaxAmt = decNewServiceTaxAmt / (1 + (CDec(fs_MainServiceTax(iRowIDUpd)) / 100))
                    decServiceRemainder = decNewServiceTaxAmt - decServiceTaxAmt


                    'need to check for ceil
                    If decMSTCeil > 0 AndAlso decServiceRemainder > decMSTCeil Then
                        ' Service tax above a positive ceiling moves back into the service amount
                        ' before tax, so the two still add up to the same total: with a ceiling of
                        ' 30, 747.62 becomes 755 and the tax becomes 30.
                        decServiceTaxAmt = decServiceTaxAmt + (decServiceRemainder - decMSTCeil)
                        decServiceRemainder = CDec(decMSTCeil.ToString)
                    End If

                    With .ActiveRow
                        ' The grid gets the unrounded values as strings, while the arrays get them
                        ' formatted to DecimalPlaces.
                        .Cells("MainExpenseTaxAmt").Value = CStr(decExpenseTaxAmt)
                        .Cells("MainServiceTaxAmt").Value = CStr(decServiceRemainder)
                    End With

                    fs_MainExpenseTaxAmt(iRowIDUpd) = FormatNumber(decExpenseTaxAmt, DecimalPlaces).ToString
                    fs_MainServiceTaxAmt(iRowIDUpd) = FormatNumber(decServiceRemainder, DecimalPlaces).ToString
                    ' dblServiceTaxPortion is the ratio of the old service amount with its own tax
                    ' to the amount without it, and the new total is split in that same ratio;
                    ' below 0.01 the ratio is 1, which avoids dividing by zero and puts everything
                    ' into ServiceAmt.
                    If CDbl(fs_ServiceAmt(iRowIDUpd)) < 0.01 Then
                        dblServiceTaxPortion = 1
                    Else
                        dblServiceTaxPortion = (CDbl(fs_ServiceAmt(iRowIDUpd)) + CDbl(fs_ServiceTaxAmt(iRowIDUpd))) / CDbl(fs_ServiceAmt(iRowIDUpd))
                    End If

                    ' With an old 100 plus 8 tax (ratio 1.08), a total of 755 splits into 699.07
                    ' service and 55.93 service tax.
                    fs_ServiceAmt(iRowIDUpd) = CStr(decServiceTaxAmt / dblServiceTaxPortion)
                    fs_ServiceTaxAmt(iRowIDUpd) = CStr(decServiceTaxAmt - CDbl(fs_ServiceAmt(iRowIDUpd)))

                    With .ActiveRow
                        .Cells("SERVICEAMT").Value = fs_ServiceAmt(iRowIDUpd)
                        .Cells("SERVICETAXAMT").Value = fs_ServiceTaxAmt(iRowIDUpd)
                    End With
                    ' fs_WUD becomes the new service amount over fs_ActualServiceAmt when that is
                    ' positive, e.g. 699.07 / 800 gives about 0.874, and 1 otherwise; it is left
                    ' as it is when the actual amount is Nothing.
                    If Not fs_ActualServiceAmt(iRowIDUpd) Is Nothing Then
                        If Decimal.Parse(fs_ActualServiceAmt(iRowIDUpd), System.Globalization.NumberStyles.Currency) > 0 Then
                            fs_WUD(iRowIDUpd) = CDbl(Decimal.Parse(fs_ServiceAmt(iRowIDUpd), System.Globalization.NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(iRowIDUpd), System.Globalization.NumberStyles.Currency)).ToString
                        Else
                            fs_WUD(iRowIDUpd) = "1"
                        End If
                    End If

                ' These columns need no array update here.
                Case "BILL", "JOINT", "CLIENTID", "PROJMGR", "ROW", "BILLSCHED", "BDCOUNTER"

                Case "MEMO"
                    ' Text columns are copied into their arrays, with & "" turning a text of
                    ' Nothing into an empty string.
                    fs_Memo(iRowIDUpd) = .ActiveRow.Cells("Memo").Text & ""
                Case "MEMO2"
                    fs_Memo2(iRowIDUpd) = .ActiveRow.Cells("Memo2").Text & ""
                Case "SERVICEAMT"
                    fs_ServiceAmt(iRowIDUpd) = .ActiveRow.Cells("ServiceAmt").Text & ""
                Case "EXPAMT"
                    fs_ExpAmt(iRowIDUpd) = .ActiveRow.Cells("ExpAmt").Text & ""
                Case "SERVICETAXAMT"
                    fs_ServiceTaxAmt(iRowIDUpd) = .ActiveRow.Cells("ServiceTaxAmt").Text & ""
                Case "EXPTAXAMT"
                    fs_ExpTaxAmt(iRowIDUpd) = .ActiveRow.Cells("ExpTaxAmt").Text & ""
                Case "INVDATE"
                    ' Only a non-null date is stored, as the date converted back to text.
                    If Not IsDBNull(.ActiveRow.Cells("InvDate").Value) Then
                        fs_InvDate(iRowIDUpd) = CDate(.ActiveRow.Cells("InvDate").Text) & ""
                    End If

                    ' The offer to apply the date to all rows appears only for a user edit
                    ' (blnFromChg False), while fi_AskUser is still True and there is more than
                    ' one row; either answer clears fi_AskUser, so the question is asked once.
                    If blnFromChg = False Then
                        If fi_AskUser = True And fi_Rows > 1 Then
                            If MessageBox.Show("Would you like to apply this date change to all the invoices in this grid?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                'User chooses Yes.
                                sNewValue = Convert.ToString(e.Cell.Value)
                                .BeginUpdate()
                                ' Setting fi_SortinProgress to -1 makes any re-entry into this
                                ' handler leave at once while the rows are rewritten; BeginUpdate
                                ' and EndUpdate hold back painting until every row is set.
                                fi_SortinProgress = -1
                                For iRowChgCtr = 0 To fi_Rows - 1
                                    ' The counter serves as both the grid row position and the
                                    ' array index, and each row gets the edited row's stored date.
                                    fs_InvDate(iRowChgCtr) = fs_InvDate(iRowIDUpd)
                                    .Rows(iRowChgCtr).Cells("InvDate").Value = CDate(fs_InvDate(iRowIDUpd))
                                Next iRowChgCtr
                                .EndUpdate()
                                .Refresh()
                                fi_SortinProgress = 0
                                fi_AskUser = False
                            Else
                                fi_AskUser = False
                            End If
                        End If
                    End If
                Case "PERCENTCOMPLETE"
                    ' Errors while blanking the cell are ignored, and normal error handling then
                    ' resumes.
                    On Error Resume Next
                    If .ActiveRow.Cells("PERCENTCOMPLETE").Text.Trim = "" Then

                        .ActiveRow.Cells("PERCENTCOMPLETE").Value = 0
                    End If
                    On Error GoTo bail
                    fs_PercentComplete(iRowIDUpd) = .ActiveRow.Cells("PERCENTCOMPLETE").Text & ""
                    fb_PercentageChanged = True
                    BoolYes = False
                    ' A user edit always considers the Net Bill suggestion; when blnFromChg is
                    ' set, the suggestion applies only if the kPercent state button is checked and
                    ' the row's fs_HasRules is zero.
                    If blnFromChg Then
                        If CType(TB.Tools("kPercent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked And Not Convert.ToBoolean(Convert.ToInt16(fs_HasRules(iRowIDUpd))) Then

                            BoolYes = True

                        End If
                    Else
                        BoolYes = True
                    End If

                    If BoolYes = True Then
                        ' The earned amount is that percent of fs_ConAmt. The net bill takes off
                        ' what was billed to date, adds the expenses, expense tax and both extra
                        ' amounts, then takes off service tax billed to date, retainer and
                        ' discount: 40% of 10000 = 4000, less 2500 billed plus 300 expenses, gives
                        ' 1800.
                        decExVal = Convert.ToDouble(.ActiveRow.Cells("PERCENTCOMPLETE").Text) / 100 * CDec(fs_ConAmt(iRowIDUpd))
                        decNewVal = CDec(decExVal) - CDec(fs_ServiceAmtBilledtoDate(iRowIDUpd)) + CDec(fs_ExpAmt(iRowIDUpd)) + CDec(fs_ExpTaxAmt(iRowIDUpd)) + CDec(fs_ExtraAmount(iRowIDUpd)) + CDec(fs_ExtraAmountBilledToDate(iRowIDUpd)) - CDec(fs_ServiceTaxAmtBilledtoDate(iRowIDUpd))
                        decNewVal = CDec(decNewVal) - CDec(fs_Retainer(iRowIDUpd)) - CDec(fs_Discount(iRowIDUpd))
                        ' Only a positive result is offered; for a user edit the user is asked
                        ' first, and the answer No leaves all amounts alone.
                        If CDec(decNewVal) > 0 Then
                            BoolYes = True
                            If blnFromChg = False Then
                                msg = "Based on the revised % complete, your Net Bill for this " & gs_Project_CusLabels(0) & vbLf
                                msg = msg & "should be " & FormatCurrency(decNewVal, 2) & ". Do you want BillQuick" & vbLf
                                msg = msg & "to change the Net Bill amount accordingly?" & vbLf
                                If MessageBox.Show(msg, "Suggestion", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then BoolYes = False
                            End If
                            If BoolYes = True Then
                                ' When the contract amount includes tax, the suggested value is
                                ' taken as the net bill and split the same way as in the
                                ' AMTNEXTDUE case.
                                If blnConAmtIncTax = True Then

                                    ' The value goes straight into AMTNEXTDUE; with events off the
                                    ' AMTNEXTDUE case does not run, so its split is repeated here.
                                    .ActiveRow.Cells("AMTNEXTDUE").Value = decNewVal
                                    If .ActiveRow.Cells("AMTNEXTDUE").Text = "" Then
                                        .ActiveRow.Cells("AMTNEXTDUE").Value = 0
                                    End If
                                    fs_AmtNextDue(iRowIDUpd) = CDec(.ActiveRow.Cells("AMTNEXTDUE").Value)
                                    decConAmt2 = CDec(fs_AmtNextDue(iRowIDUpd)) + CDec(fs_Retainer(iRowIDUpd)) + CDec(fs_Discount(iRowIDUpd))

                                    decExpAmt = CDbl(fs_ExpAmt(iRowIDUpd)) + CDbl(fs_ExpTaxAmt(iRowIDUpd))
                                    decNewExpenseTaxAmt = decExpAmt + (decExpAmt * (CDec(fs_MainExpenseTax(iRowIDUpd)) / 100))

                                    decExpenseTaxAmt = decNewExpenseTaxAmt - decExpAmt

                                    If decMETCeil > 0 AndAlso decExpenseTaxAmt > decMETCeil Then
                                        decNewExpenseTaxAmt = decNewExpenseTaxAmt - decExpenseTaxAmt + decMETCeil
                                        decExpenseTaxAmt = CDec(decMETCeil.ToString)
                                    End If

                                    decNewServiceTaxAmt = decConAmt2 - decNewExpenseTaxAmt
                                    decServiceTaxAmt = decNewServiceTaxAmt / (1 + (CDec(fs_MainServiceTax(iRowIDUpd)) / 100))
                                    decServiceRemainder = decNewServiceTaxAmt - decServiceTaxAmt


                                    'need to check for ceil
                                    If decMSTCeil > 0 AndAlso decServiceRemainder > decMSTCeil Then
                                        decServiceTaxAmt = decServiceTaxAmt + (decServiceRemainder - decMSTCeil)
                                        decServiceRemainder = CDec(decMSTCeil.ToString)
                                    End If

                                    .ActiveRow.Cells("MainExpenseTaxAmt").Value = CStr(decExpenseTaxAmt)
                                    .ActiveRow.Cells("MainServiceTaxAmt").Value = CStr(decServiceRemainder)

                                    fs_MainExpenseTaxAmt(iRowIDUpd) = FormatNumber(decExpenseTaxAmt, DecimalPlaces).ToString
                                    fs_MainServiceTaxAmt(iRowIDUpd) = FormatNumber(decServiceRemainder, DecimalPlaces).ToString
                                    If CDbl(fs_ServiceAmt(iRowIDUpd)) < 0.01 Then
                                        dblServiceTaxPortion = 1
                                    Else
                                        dblServiceTaxPortion = (CDbl(fs_ServiceAmt(iRowIDUpd)) + CDbl(fs_ServiceTaxAmt(iRowIDUpd))) / CDbl(fs_ServiceAmt(iRowIDUpd))
                                    End If

                                    fs_ServiceAmt(iRowIDUpd) = CStr(decServiceTaxAmt / dblServiceTaxPortion)
                                    fs_ServiceTaxAmt(iRowIDUpd) = CStr(decServiceTaxAmt - CDbl(fs_ServiceAmt(iRowIDUpd)))

                                    .ActiveRow.Cells("SERVICEAMT").Value = fs_ServiceAmt(iRowIDUpd)
                                    .ActiveRow.Cells("SERVICETAXAMT").Value = fs_ServiceTaxAmt(iRowIDUpd)
                                Else
                                    ' Otherwise the suggested value is taken before tax and the
                                    ' taxes are added on top: for 1800 with 300 expenses, 10%
                                    ' expense tax and 5% service tax, the expense tax is 30, the
                                    ' service base is 1500, the service tax is 75 and the net bill
                                    ' is 1905.
                                    decNetBillAmt = Convert.ToDecimal(decNewVal)

                                    decConAmt2 = decNetBillAmt + CDec(fs_Retainer(iRowIDUpd)) + CDec(fs_Discount(iRowIDUpd))

                                    decExpAmt = CDec(CDbl(fs_ExpAmt(iRowIDUpd)) + CDbl(fs_ExpTaxAmt(iRowIDUpd)))
                                    decNewExpenseTaxAmt = decExpAmt + (decExpAmt * (CDec(fs_MainExpenseTax(iRowIDUpd)) / 100))
                                    decExpenseTaxAmt = decNewExpenseTaxAmt - decExpAmt

                                    decServiceTaxAmt = decConAmt2 - decExpAmt
                                    decNewServiceTaxAmt = decServiceTaxAmt + (decServiceTaxAmt * (CDec(fs_MainServiceTax(iRowIDUpd)) / 100))
                                    decServiceRemainder = decNewServiceTaxAmt - decServiceTaxAmt

                                    decNetBillAmt = decNetBillAmt + (decExpenseTaxAmt + decServiceRemainder)

                                    'need to check for ceil
                                    If decMSTCeil > 0 AndAlso decServiceRemainder > decMSTCeil Then

                                        ' Each tax over its positive ceiling is lowered to the
                                        ' ceiling and the net bill is lowered by the excess;
                                        ' unlike the tax-inclusive path, the service amount itself
                                        ' stays the same.
                                        decNetBillAmt = decNetBillAmt - decServiceRemainder + decMSTCeil
                                        decServiceRemainder = decMSTCeil

                                    End If

                                    If decMETCeil > 0 AndAlso decExpenseTaxAmt > decMETCeil Then

                                        decNetBillAmt = decNetBillAmt - decExpenseTaxAmt + decMETCeil
                                        decExpenseTaxAmt = decMETCeil

                                    End If

                                    ' The arrays get values rounded to DecimalPlaces, and the grid
                                    ' gets the unrounded decimals.
                                    fs_AmtNextDue(iRowIDUpd) = FormatNumber(decNetBillAmt, DecimalPlaces).ToString
                                    fs_MainServiceTaxAmt(iRowIDUpd) = FormatNumber(decServiceRemainder, DecimalPlaces).ToString
                                    fs_MainExpenseTaxAmt(iRowIDUpd) = FormatNumber(decExpenseTaxAmt, DecimalPlaces).ToString
                                    ' The service amount and its tax are split in the same ratio
                                    ' as in the AMTNEXTDUE case.
                                    If CDbl(fs_ServiceAmt(iRowIDUpd)) < 0.01 Then
                                        dblServiceTaxPortion = 1
                                    Else
                                        dblServiceTaxPortion = (CDbl(fs_ServiceAmt(iRowIDUpd)) + CDbl(fs_ServiceTaxAmt(iRowIDUpd))) / CDbl(fs_ServiceAmt(iRowIDUpd))
                                    End If

                                    fs_ServiceAmt(iRowIDUpd) = CStr(decServiceTaxAmt / dblServiceTaxPortion)
                                    fs_ServiceTaxAmt(iRowIDUpd) = CStr(decServiceTaxAmt - CDbl(fs_ServiceAmt(iRowIDUpd)))

                                    With .ActiveRow
                                        .Cells("AMTNEXTDUE").Value = decNetBillAmt
                                        .Cells("MainServiceTaxAmt").Value = decServiceRemainder
                                        .Cells("MainExpenseTaxAmt").Value = decExpenseTaxAmt
                                        .Cells("SERVICEAMT").Value = fs_ServiceAmt(iRowIDUpd)
                                        .Cells("SERVICETAXAMT").Value = fs_ServiceTaxAmt(iRowIDUpd)

                                    End With

                                End If


                                ' fs_WUD is refreshed from the new service amount, with the same
                                ' rule as in the AMTNEXTDUE case.
                                If Not fs_ActualServiceAmt(iRowIDUpd) Is Nothing Then
                                    If Decimal.Parse(fs_ActualServiceAmt(iRowIDUpd), System.Globalization.NumberStyles.Currency) > 0 Then
                                        fs_WUD(iRowIDUpd) = CDbl(Decimal.Parse(fs_ServiceAmt(iRowIDUpd), System.Globalization.NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(iRowIDUpd), System.Globalization.NumberStyles.Currency)).ToString
                                    Else
                                        fs_WUD(iRowIDUpd) = "1"
                                    End If
                                End If
                            End If
                        End If
                    End If
                Case "MAINSERVICETAXAMT"
                    ' A typed main service tax replaces the old one inside the net bill:
                    ' AmtNextDue 1905 with an old tax of 75 and a new one of 60 becomes 1890.
                    decServiceRemainder = Decimal.Parse(.ActiveRow.Cells("MAINSERVICETAXAMT").Text.Trim, System.Globalization.NumberStyles.Currency)
                    fs_AmtNextDue(iRowIDUpd) = Convert.ToString(Convert.ToDecimal(fs_AmtNextDue(iRowIDUpd)) - Convert.ToDecimal(fs_MainServiceTaxAmt(iRowIDUpd)) + decServiceRemainder)
                    fs_MainServiceTaxAmt(iRowIDUpd) = decServiceRemainder.ToString
                    .ActiveRow.Cells("AMTNEXTDUE").Value = fs_AmtNextDue(iRowIDUpd)

                Case "MAINEXPENSETAXAMT"
                    ' A typed main expense tax replaces the old one inside AmtNextDue in the same
                    ' way.
                    decExpenseTaxAmt = Decimal.Parse(gridBR.ActiveRow.Cells("MAINEXPENSETAXAMT").Text.Trim, System.Globalization.NumberStyles.Currency)
                    fs_AmtNextDue(iRowIDUpd) = Convert.ToString(Convert.ToDecimal(fs_AmtNextDue(iRowIDUpd)) - Convert.ToDecimal(fs_MainExpenseTaxAmt(iRowIDUpd)) + decExpenseTaxAmt)
                    fs_MainExpenseTaxAmt(iRowIDUpd) = decExpenseTaxAmt.ToString
                    .ActiveRow.Cells("AMTNEXTDUE").Value = fs_AmtNextDue(iRowIDUpd)

            End Select
        End With

        'reenable the events
        gridBR.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
        gridBR.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, True)
        ' Exit Sub keeps the normal path from running into the error handler.
        Exit Sub
bail:
        ' The error path also turns both events back on, since leaving them off would stop later
        ' edits from reaching this handler, then passes the error on and resets the cursor.
        gridBR.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
        gridBR.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterRowUpdate, True)
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_gridBR_AfterCellUpdate", False, False)
        Cursor.Current = Cursors.Default
    End Sub

End Class
