' Recalculates final billing amounts for the selected rows of the billing grid gridBR and assigns
' invoice numbers to grid rows. BillFinal reads each selected row's index from its "row" cell and
' uses it for the parallel fs_ arrays, writing the results both to those arrays and back to the
' grid cells. subAddInvNo gives a row the invoice number already used in its "G" group, or else
' asks fp_GetNextInvNo for a new one. fp_GetNextInvNo increments the braced counter in a stored
' template, chosen by blnFromChg, until it finds a number used neither in the grid nor in
' TransactionTable. It then saves the result as the next template.
#Region "Imports..."

Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports BQCCProcess90.clsCCProcess
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinGrid

#End Region

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration..."

#End Region

#Region "Methods..."

    ''' <summary>
    ''' Runs on each selected row, or on the active row if none is selected. Only rows whose
    ''' computed amount next due is positive are changed. Tax ceilings decMETCeil and decMSTCeil and
    ''' the flag blnConAmtIncTax come from shared form state.
    ''' </summary>
    Private Sub BillFinal()
        If gridBR.Selected.Rows.Count <= 0 Then
            If gridBR.ActiveRow IsNot Nothing Then gridBR.ActiveRow.Selected = True
        End If
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim decAmtNextDueOld, decAmtNextDueNew As Decimal
        Dim decMainExpNewTax, decMainServNewTax, decAvailAmt, decMainExpTax As Decimal
        Dim dblCVal As Double
        Dim i As Integer
        Dim strConAmt As String
        Dim strAmtNextDue As String
        Dim decMainExpNewTaxTemp As Decimal
        Dim decMainServiceProRevenue As Decimal

        For Each row In gridBR.Selected.Rows
            ' The "row" cell holds the row's index into every fs_ array. CShort overflows for
            ' indexes above 32767.
            i = CShort(row.Cells("row").Text)
            ' A failure inside the Try is reported. Cells and arrays already written for that row
            ' keep their new values, and the loop moves on to the next row.
            Try
                ' The factor "100.00" / 100 is 1, so this is the full contract amount, kept as a
                ' string.
                strConAmt = Convert.ToDouble("100.00") / 100 * CDec(fs_ConAmt(i))
                ' Outstanding contract: contract minus service and service tax billed to date,
                ' plus expenses, expense tax, extra amount and extra amount billed to date.
                strAmtNextDue = CDec(strConAmt) - CDec(fs_ServiceAmtBilledtoDate(i)) - CDec(fs_ServiceTaxAmtBilledtoDate(i)) + CDec(fs_ExpAmt(i)) + CDec(fs_ExpTaxAmt(i)) + CDec(fs_ExtraAmount(i)) + CDec(fs_ExtraAmountBilledToDate(i))     ' AmtNextDue
                ' Rows with zero or negative outstanding amounts keep all their values, including
                ' fs_WUD.
                If CDec(strAmtNextDue) > 0 Then
                    ' With tax included in the contract, taxes are backed out of the amount due.
                    ' Otherwise they are added on top of it.
                    If blnConAmtIncTax = True Then
                        strAmtNextDue = CDec(strAmtNextDue) - CDec(fs_MSTBilledToDate(i))
                        strAmtNextDue = CDec(strAmtNextDue) - CDec(fs_Retainer(i)) - CDec(fs_Discount(i))
                        row.Cells("AMTNEXTDUE").Value = strAmtNextDue
                        ' Assigning the value can leave the cell's text empty. It is then forced
                        ' to 0 so the CDec read-back below works.
                        If row.Cells("AMTNEXTDUE").Text = "" Then
                            row.Cells("AMTNEXTDUE").Value = 0
                        End If
                        fs_AmtNextDue(i) = CDec(row.Cells("AMTNEXTDUE").Value)

                        'Current Exp Amt
                        decAmtNextDueNew = (CDec(fs_AmtNextDue(i)) + CDec(fs_Retainer(i)) + CDec(fs_Discount(i)))
                        decMainExpTax = CDbl(fs_ExpAmt(i)) + CDbl(fs_ExpTaxAmt(i))
                        ' The expense base is grossed up by the expense tax percent. For example,
                        ' base 100 at 5% gives available 105 and new tax 5.
                        decAvailAmt = decMainExpTax + (decMainExpTax * (CDec(fs_MainExpenseTax(i)) / 100))
                        decMainExpNewTax = decAvailAmt - decMainExpTax
                        ' A ceiling applies only when it is positive. With ceiling 3, the example
                        ' becomes available 103 and tax 3.
                        If decMETCeil > 0 Then
                            If decMainExpNewTax > decMETCeil Then
                                'Set Tax Amt to Ceiling and Calculate diff and add to available amt
                                decAvailAmt = decAvailAmt - decMainExpNewTax + decMETCeil
                                decMainExpNewTax = decMETCeil.ToString
                            End If
                        End If

                        'Current Svc Amt
                        decAmtNextDueOld = decAmtNextDueNew - decAvailAmt
                        ' Whatever is not taken by expenses is service amount including tax. For
                        ' example, 110 at 10% gives revenue 100 and tax 10. A service-tax ceiling
                        ' of 6 then moves 4 back into revenue, giving 104 and 6.
                        decMainServiceProRevenue = decAmtNextDueOld / (1 + (CDec(fs_MainServiceTax(i)) / 100))
                        decMainServNewTax = decAmtNextDueOld - decMainServiceProRevenue
                        If decMSTCeil > 0 Then
                            If decMainServNewTax > decMSTCeil Then
                                'Set Tax Amt to Ceiling and Calculate diff and add to available amt
                                decMainServiceProRevenue = decMainServiceProRevenue + (decMainServNewTax - decMSTCeil)
                                decMainServNewTax = decMSTCeil.ToString
                            End If
                        End If

                        row.Cells("MainExpenseTaxAmt").Value = CStr(decMainExpNewTax)
                        row.Cells("MainServiceTaxAmt").Value = CStr(decMainServNewTax)
                        fs_MainExpenseTaxAmt(i) = FormatNumber(decMainExpNewTax, [Global].DecimalPlaces).ToString
                        fs_MainServiceTaxAmt(i) = FormatNumber(decMainServNewTax, [Global].DecimalPlaces).ToString

                        ' The ratio of service plus service tax to service, taken from the
                        ' previous values, is kept for the new split. A service amount below 0.01
                        ' uses a ratio of 1 and avoids dividing by zero.
                        If fs_ServiceAmt(i) < 0.01 Then
                            dblCVal = 1
                        Else
                            dblCVal = (CDbl(fs_ServiceAmt(i)) + CDbl(fs_ServiceTaxAmt(i))) / CDbl(fs_ServiceAmt(i))
                        End If

                        ' For example, a previous service of 200 and tax of 20 give a ratio of
                        ' 1.1. Revenue 110 then splits into service 100 and service tax 10.
                        fs_ServiceAmt(i) = decMainServiceProRevenue / dblCVal
                        fs_ServiceTaxAmt(i) = CDbl(decMainServiceProRevenue) - CDbl(fs_ServiceAmt(i))

                        row.Cells("SERVICEAMT").Value = fs_ServiceAmt(i)
                        row.Cells("SERVICETAXAMT").Value = fs_ServiceTaxAmt(i)
                    Else
                        ' Tax-exclusive path. The retainer and discount are removed first.
                        decMainExpNewTaxTemp = Convert.ToDecimal(strAmtNextDue)  ' Available amount is stored here
                        decMainExpNewTaxTemp = decMainExpNewTaxTemp - CDec(fs_Retainer(i)) - CDec(fs_Discount(i))
                        ' Adding them back gives the original outstanding amount, which is the
                        ' base for the tax calculation.
                        decAmtNextDueNew = decMainExpNewTaxTemp + CDec(fs_Retainer(i)) + CDec(fs_Discount(i)) ' Main amount is stored here

                        decMainExpTax = Convert.ToDecimal(CDbl(fs_ExpAmt(i)) + CDbl(fs_ExpTaxAmt(i)))
                        decAvailAmt = decMainExpTax + (decMainExpTax * (CDec(fs_MainExpenseTax(i)) / 100))
                        decMainExpNewTax = decAvailAmt - decMainExpTax
                        ' Service revenue is the outstanding amount minus the untaxed expense
                        ' base. Its tax is added on top, so revenue 200 at 10% gives a service tax
                        ' of 20.
                        decMainServiceProRevenue = decAmtNextDueNew - decMainExpTax
                        decAmtNextDueOld = decMainServiceProRevenue + (decMainServiceProRevenue * (CDec(fs_MainServiceTax(i)) / 100))
                        decMainServNewTax = decAmtNextDueOld - decMainServiceProRevenue

                        ' Both new taxes are added to the net amount due.
                        decMainExpNewTaxTemp = decMainExpNewTaxTemp + (decMainExpNewTax + decMainServNewTax)
                        ' Each cap lowers the amount due by exactly the excess over its ceiling.
                        ' The two adjustments are independent, so their order does not change the
                        ' result.
                        If decMSTCeil > 0 Then
                            If decMainServNewTax > decMSTCeil Then
                                'Set Tax Amt to Ceiling and Calculate diff and add to available amt
                                decMainExpNewTaxTemp = decMainExpNewTaxTemp - decMainServNewTax + decMSTCeil
                                decMainServNewTax = decMSTCeil
                            End If
                        End If
                        If decMETCeil > 0 Then
                            If decMainExpNewTax > decMETCeil Then
                                'Set Tax Amt to Ceiling and Calculate diff and add to available amt
                                decMainExpNewTaxTemp = decMainExpNewTaxTemp - decMainExpNewTax + decMETCeil
                                decMainExpNewTax = decMETCeil
                            End If
                        End If
                        ' Unlike the other branch, the arrays here are filled from the computed
                        ' values rather than read back from the cells.
                        fs_AmtNextDue(i) = FormatNumber(decMainExpNewTaxTemp, [Global].DecimalPlaces).ToString
                        fs_MainServiceTaxAmt(i) = FormatNumber(decMainServNewTax, [Global].DecimalPlaces).ToString
                        fs_MainExpenseTaxAmt(i) = FormatNumber(decMainExpNewTax, [Global].DecimalPlaces).ToString

                        If fs_ServiceAmt(i) < 0.01 Then
                            dblCVal = 1
                        Else
                            dblCVal = (CDbl(fs_ServiceAmt(i)) + CDbl(fs_ServiceTaxAmt(i))) / CDbl(fs_ServiceAmt(i))
                        End If

                        fs_ServiceAmt(i) = decMainServiceProRevenue / dblCVal
                        fs_ServiceTaxAmt(i) = CDbl(decMainServiceProRevenue) - CDbl(fs_ServiceAmt(i))

                        With row
                            .Cells("AMTNEXTDUE").Value = decMainExpNewTaxTemp
                            .Cells("MainServiceTaxAmt").Value = decMainServNewTax
                            .Cells("MainExpenseTaxAmt").Value = decMainExpNewTax
                            .Cells("SERVICEAMT").Value = fs_ServiceAmt(i)
                            .Cells("SERVICETAXAMT").Value = fs_ServiceTaxAmt(i)
                        End With
                    End If

                    ' fs_WUD is the ratio of the new service amount to the actual service amount.
                    ' It is set to "1" when the actual amount is zero or negative, and left
                    ' unchanged when the actual amount is Nothing. Both values are parsed with
                    ' currency styles, so symbols and separators are accepted.
                    If fs_ActualServiceAmt(i) IsNot Nothing Then
                        If Decimal.Parse(fs_ActualServiceAmt(i), Globalization.NumberStyles.Currency) > 0 Then
                            fs_WUD(i) = CDbl(Decimal.Parse(fs_ServiceAmt(i), Globalization.NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(i), Globalization.NumberStyles.Currency)).ToString
                        Else
                            fs_WUD(i) = "1"
                        End If
                    End If
                End If
            Catch ex As Exception
                ' The exception is reported, and the loop continues with the next selected row.
                gp_ExceptionHandler(ex, False, True)
            End Try
        Next
    End Sub

    Private Sub lblSearch_LinkClicked()
        gp_LoadSearchScreen("BR")
    End Sub

    ''' <summary>
    ''' Enables or disables nine toolbar tools together, so they always share one state.
    ''' </summary>
    Friend Sub fp_ChangeButtonState(ByVal pEnabled As Boolean)

        With TB
            .Tools("kPrint").SharedProps.Enabled = pEnabled
            .Tools("kSelect").SharedProps.Enabled = pEnabled
            .Tools("kBillSel").SharedProps.Enabled = pEnabled
            .Tools("kTime").SharedProps.Enabled = pEnabled
            .Tools("kExp").SharedProps.Enabled = pEnabled
            .Tools("kMemo").SharedProps.Enabled = pEnabled
            .Tools("kPrintPre").SharedProps.Enabled = pEnabled
            .Tools("kProcess").SharedProps.Enabled = pEnabled
            .Tools("kDraft").SharedProps.Enabled = pEnabled
        End With
    End Sub

    ''' <summary>
    ''' pRow is ByRef. When a row variable holding Nothing is passed, it receives the active row. If
    ''' there is no row at all, the method returns without doing anything.
    ''' </summary>
    Private Sub subAddInvNo(Optional ByRef pRow As UltraGridRow = Nothing)
        Dim i As Integer
        Dim invFlag As Boolean

        Cursor.Current = Cursors.WaitCursor

        If pRow Is Nothing Then
            If gridBR.ActiveRow IsNot Nothing Then
                pRow = gridBR.ActiveRow
            Else
                Exit Sub
            End If
        End If

        With gridBR
            ' Grid events are switched off so that writing the "Inv" cell does not fire the grid's
            ' handlers. The Finally block switches them back on even after an error.
            .EventManager.AllEventsEnabled = False
            Try
                If pRow.Cells("G").Text.Trim = "" Then
                    ' fp_GetNextInvNo returns its counter wrapped in braces, and the braces are
                    ' stripped for display.
                    pRow.Cells("Inv").Value = Replace(Replace(fp_GetNextInvNo(), "{", ""), "}", "") 'handled auto-numbering thru Format
                Else
                    'Assumes only one Main invoice there can be per group with multiple sub invoices
                    'Donot alter the Invoice No of subinvoices in the Main invoice's group
                    invFlag = False
                    For i = 0 To .Rows.Count - 1
                        ' The first other row in the same group that already has an invoice number
                        ' supplies it. A new number is generated only if no such row exists.
                        If .Rows(i).Cells("G").Text.Trim = pRow.Cells("G").Text.Trim And pRow.Index <> i And Not .Rows(i).Cells("Inv").Text.Trim = "" Then
                            pRow.Cells("Inv").Value = .Rows(i).Cells("Inv").Value
                            invFlag = True
                            Exit For
                        End If
                    Next
                    If Not invFlag Then
                        pRow.Cells("Inv").Value = Replace(Replace(fp_GetNextInvNo(), "{", ""), "}", "") 'handled auto-numbering thru Format
                    End If
                End If
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, True)
            Finally
                .EventManager.AllEventsEnabled = True
                Cursor.Current = Cursors.Default
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Returns the next free invoice number as prefix{zero-padded counter}suffix. It returns
    ''' Nothing when the template has no "{...}" pair or when an error occurs.
    ''' </summary>
    Private Function fp_GetNextInvNo() As String
        Cursor.Current = Cursors.WaitCursor

        Dim ln_pos, pos2 As Integer
        Dim next_num, flPrfx, flSfx As String
        Dim DecimalPlaceCount, countZero As Integer
        Dim i As Short
        Dim j As Integer
        Dim Invoice As String
        Dim blnFlagInvNoExists As Boolean
        Dim strNewInvNum, strPaddedInvNum, strOldInvNum As String

        ' blnFromChg selects which stored template is read here and later updated.
        If blnFromChg Then
            strOldInvNum = strInvNumFromChg
        Else
            strOldInvNum = strTempInvNum
        End If

        Try
            Try
                'Find the '{' and '}' in the string and get the numeric between '{' and '}'
                ln_pos = strOldInvNum.IndexOf("{")
                ' Without "{", no number is produced and the template is left unchanged.
                If ln_pos >= 0 Then
                    'Get the index of the '}'
                    pos2 = strOldInvNum.IndexOf("}", ln_pos)
                    ' The "}" is searched for from the "{" onward, so a found index always lies
                    ' after it.
                    If pos2 > 0 And pos2 > ln_pos Then
                        flPrfx = strOldInvNum.Substring(0, ln_pos)
                        next_num = strOldInvNum.Substring(ln_pos + 1, pos2 - ln_pos - 1)
                        'Just in case 
                        next_num = Replace(next_num, "{", "")
                        next_num = Replace(next_num, "}", "")

                        flSfx = strOldInvNum.Substring(pos2 + 1)

                        ' The counter's original digit count sets the padding width. An empty or
                        ' non-numeric counter makes Convert.ToInt64 throw, and the error is
                        ' reported.
                        DecimalPlaceCount = next_num.Length

                        Do
                            ' For example, template "INV-{0099}-A" has width 4. The next value is
                            ' 100, padded with one "0".
                            next_num = (Convert.ToInt64(next_num) + 1).ToString

                            Invoice = ""
                            ' When the number grows past the width, countZero is zero or negative
                            ' and no padding is added.
                            countZero = DecimalPlaceCount - next_num.Length
                            For i = 0 To countZero - 1
                                Invoice = Invoice & "0"
                            Next i

                            ' To check if the generated invoice no is already there in the database or AT LEAST in the grid
                            strNewInvNum = flPrfx & next_num & flSfx
                            ' Both the unpadded form ("INV-100-A") and the padded form
                            ' ("INV-0100-A") are checked, because either may already be in use.
                            strPaddedInvNum = flPrfx & Invoice & next_num & flSfx
                            blnFlagInvNoExists = False
                            ' A match in the grid skips the database query and moves on to the
                            ' next counter value.
                            For j = 0 To gridBR.Rows.Count - 1
                                If gridBR.Rows(j).Cells("Inv").Text.Trim = strNewInvNum Or gridBR.Rows(j).Cells("Inv").Text.Trim = strPaddedInvNum Then
                                    blnFlagInvNoExists = True
                                    Exit For
                                End If
                            Next j

                            If Not blnFlagInvNoExists Then
                                Dim sSQL As String
                                Dim strInvNumFromDB As String
                                ' Single quotes are doubled so the generated numbers stay valid
                                ' SQL string literals.
                                sSQL = "SELECT TransactionInvNum FROM TransactionTable WHERE TransactionInvNum ='" & strNewInvNum.Replace("'", "''") & "' OR TransactionInvNum ='" & strPaddedInvNum.Replace("'", "''") & "';"
                                strInvNumFromDB = gf_ExecuteQueryScalar(sSQL, Nothing)
                                ' An empty scalar result is taken to mean neither form exists. The
                                ' braced result is then assigned, which ends the loop.
                                If strInvNumFromDB = "" Then
                                    fp_GetNextInvNo = flPrfx & "{" & Invoice & next_num & "}" & flSfx
                                Else
                                    blnFlagInvNoExists = True
                                End If
                            End If

                        Loop While blnFlagInvNoExists
                    End If
                End If
            Catch ex As Exception
                ' Errors are reported here, while the outer Finally restores the cursor in every
                ' case.
                gp_ExceptionHandler(ex, False, True)
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try

        ' A result, when there is one, becomes the template for the next call, so repeated calls
        ' keep counting upward.
        If fp_GetNextInvNo IsNot Nothing Then
            If blnFromChg Then
                strInvNumFromChg = fp_GetNextInvNo
            Else
                strTempInvNum = fp_GetNextInvNo
            End If
        End If
    End Function

#End Region

End Class
