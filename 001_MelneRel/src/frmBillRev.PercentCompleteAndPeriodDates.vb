' Computes a billing row's next amount due from its percent complete and splits it into service,
' service tax and expense tax, and sets a date range from the chosen period, alongside focus
' handlers for the client, employee and project combos. PrintAmtPercent reads and rewrites the
' form's parallel fs_ arrays at a single index, so that row must already be loaded. It also
' depends on form-level settings: blnConAmtIncTax, decMETCeil, decMSTCeil and DecimalPlaces. Each
' Enter handler stores the combo's trimmed text in the shared fs_GotFocusText. fp_SetDate fills
' dateFrom and dateTo from the text of cmbPeriod.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports BQAutoComplete90

Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Recalculates row i in place. Any exception goes to gp_ExceptionHandler and leaves the row
	''' partly updated. The Finally block restores the cursor, including after the early exit.
	''' </summary>
	Private Sub PrintAmtPercent(ByVal i As Integer)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim decAmtNextDue As Decimal
        Dim d_PercentComplete As Double
        Dim decOrigServiceAmt As Decimal
        Dim decNetInvoice As Decimal
        Dim decTotInvPlusTax As Decimal
        Dim decNetInvoicePlusMET As Decimal
        Dim decMETTru As Decimal
        Dim decMET As Decimal
        Dim decMSTTru As Decimal
        Dim decMST As Decimal
        Try
            d_PercentComplete = Convert.ToDouble(fs_PercentComplete(i))
            ' The amount due is the percent of the contract amount less what is already billed net
            ' of expenses and extras. For example, 50% of 10000 with 3000 billed, 500 expenses and
            ' 0 extra gives 5000 - 2500 = 2500.
            decAmtNextDue = Convert.ToDecimal(d_PercentComplete / 100 * Convert.ToDouble(Convert.ToDecimal(fs_ConAmt(i))) - Convert.ToDouble(Convert.ToDecimal(fs_ServiceAmtBilledtoDate(i)) - Convert.ToDecimal(fs_Exp(i)) - Convert.ToDecimal(fs_ExtraAmount(i))))


            ' When nothing more is due, or the row is over-billed, the row keeps all of its
            ' current values.
            If decAmtNextDue <= 0 Then Exit Sub

            decOrigServiceAmt = Decimal.Parse(fs_ServiceAmt(i), Globalization.NumberStyles.Currency)

            ' In this branch the amount due already contains tax, so both taxes are backed out of
            ' it. The amount due is stored unformatted, without tax added.
            If blnConAmtIncTax Then 'contract amount includes tax, so subtract service tax from contract amount
                fs_AmtNextDue(i) = decAmtNextDue.ToString
                decNetInvoice = decAmtNextDue + Convert.ToDecimal(fs_Retainer(i)) + Convert.ToDecimal(fs_Discount(i))
                decTotInvPlusTax = Convert.ToDecimal(fs_ExpAmt(i)) + Convert.ToDecimal(fs_ExpTaxAmt(i))
                ' The expense base is raised by the expense tax rate, and the difference is the
                ' expense tax. For example, 200 at 5% gives 210, so the tax is 10.
                decNetInvoicePlusMET = decTotInvPlusTax + decTotInvPlusTax * (Convert.ToDecimal(fs_MainExpenseTax(i)) / 100)
                decMETTru = decNetInvoicePlusMET - decTotInvPlusTax
                ' A positive decMETCeil caps the expense tax, and the gross is lowered to match. A
                ' ceiling of zero or less means no cap.
                If decMETCeil > 0 And decMETTru > decMETCeil Then
                    decNetInvoicePlusMET = decNetInvoicePlusMET - decMETTru + decMETCeil
                    decMETTru = decMETCeil.ToString
                End If

                ' What is left after expenses is the gross service amount. Dividing by 1 plus the
                ' rate removes the tax: 1100 at 10% gives a net of 1000 and a tax of 100. Here
                ' decMET holds the service tax.
                decMSTTru = decNetInvoice - decNetInvoicePlusMET
                decMST = decMSTTru / (1 + (Convert.ToDecimal(fs_MainServiceTax(i)) / 100))
                decMET = decMSTTru - decMST
                ' Tax above a positive decMSTCeil is moved back into the net service amount, so
                ' the gross stays the same.
                If decMSTCeil > 0 And decMET > decMSTCeil Then
                    decMST = decMST + (decMET - decMSTCeil)
                    decMET = decMSTCeil.ToString
                End If
                fs_MainExpenseTaxAmt(i) = FormatNumber(decMETTru, DecimalPlaces).ToString
                fs_MainServiceTaxAmt(i) = FormatNumber(decMET, DecimalPlaces).ToString
                ' decVarEnh is the row's current ratio of service plus service tax to service. For
                ' example, 1000 and 80 give 1.08, and a new decMST of 540 then splits into 500
                ' service and 40 tax. A service amount under 0.01 uses a ratio of 1, which avoids
                ' dividing by zero and puts everything into service.
                Dim decVarEnh As Double
                If CDbl(fs_ServiceAmt(i)) < 0.01 Then
                    decVarEnh = 1
                Else
                    decVarEnh = (Convert.ToDecimal(fs_ServiceAmt(i)) + Convert.ToDecimal(fs_ServiceTaxAmt(i))) / Convert.ToDecimal(fs_ServiceAmt(i))
                End If
                fs_ServiceAmt(i) = Convert.ToString(Convert.ToDouble(decMST) / decVarEnh)
                fs_ServiceTaxAmt(i) = Convert.ToString(decMST - Convert.ToDecimal(fs_ServiceAmt(i)))
            Else 'contract amount does not include tax, so can ignore service tax in calculation
                decNetInvoice = decAmtNextDue + Convert.ToDecimal(fs_Retainer(i)) + Convert.ToDecimal(fs_Discount(i))
                decTotInvPlusTax = Convert.ToDecimal(fs_ExpAmt(i)) + Convert.ToDecimal(fs_ExpTaxAmt(i))
                decNetInvoicePlusMET = decTotInvPlusTax + decTotInvPlusTax * (Convert.ToDecimal(fs_MainExpenseTax(i)) / 100)
                decMETTru = decNetInvoicePlusMET - decTotInvPlusTax
                decMST = decNetInvoice - decTotInvPlusTax
                decMSTTru = decMST + decMST * (Convert.ToDecimal(fs_MainServiceTax(i)) / 100)
                decMET = decMSTTru - decMST
                ' Here the ceilings only clamp each tax. Unlike the tax-inclusive branch, nothing
                ' is moved back into the base amounts.
                If decMSTCeil > 0 Then
                    If decMET > decMSTCeil Then
                        decMET = decMSTCeil
                    End If
                End If
                If decMETCeil > 0 Then
                    If decMETTru > decMETCeil Then
                        decMETTru = decMETCeil
                    End If
                End If
                fs_MainExpenseTaxAmt(i) = FormatNumber(decMETTru, DecimalPlaces).ToString
                fs_MainServiceTaxAmt(i) = FormatNumber(decMET, DecimalPlaces).ToString
                ' The amount due becomes the pre-tax amount plus both taxes. For example, 1000
                ' with 10% service tax and no expenses gives 1100.
                fs_AmtNextDue(i) = FormatNumber(decAmtNextDue + decMETTru + decMET, DecimalPlaces).ToString
                Dim decVarEnh As Double
                If CDbl(fs_ServiceAmt(i)) < 0.01 Then
                    decVarEnh = 1
                Else
                    decVarEnh = (Convert.ToDecimal(fs_ServiceAmt(i)) + Convert.ToDecimal(fs_ServiceTaxAmt(i))) / Convert.ToDecimal(fs_ServiceAmt(i))
                End If
                fs_ServiceAmt(i) = Convert.ToString(Convert.ToDouble(decMST) / decVarEnh)
                fs_ServiceTaxAmt(i) = Convert.ToString(decMST - Convert.ToDecimal(fs_ServiceAmt(i)))
            End If


            ' fs_WUD is the new service amount divided by the actual service amount. It is 1 when
            ' the actual amount is zero or negative, and it is left unchanged when no actual
            ' amount is set.
            If fs_ActualServiceAmt(i) Is Nothing = False Then
                If Decimal.Parse(fs_ActualServiceAmt(i), Globalization.NumberStyles.Currency) > 0 Then
                    fs_WUD(i) = Convert.ToDouble(Decimal.Parse(fs_ServiceAmt(i), Globalization.NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(i), Globalization.NumberStyles.Currency)).ToString
                Else
                    fs_WUD(i) = "1"
                End If
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The text at focus time is saved so that other code can compare it with the later value.
    ''' </summary>
    Private Sub cmbClient_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClient.Enter
        fs_GotFocusText = cmbClient.Text.Trim
    End Sub

    Private Sub cmbClient_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClient.Leave
        ' The error label only reports through gp_ErrHandler under the LostFocus name and then
        ' resets the cursor.
        On Error GoTo Err_Renamed
        Exit Sub
Err_Renamed:

        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_cmbClient_LostFocus", False, False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbClient_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbClient.Validating
        ' e.Cancel is written back as it arrived, so this handler does not change the outcome of
        ' validation.
        Dim blnCancel As Boolean = e.Cancel
        e.Cancel = blnCancel
    End Sub

    ''' <summary>
    ''' An empty secondary client combo is filled with the primary client's text on entry.
    ''' fs_GotFocusText still records the empty text from before that copy.
    ''' </summary>
    Private Sub cmbClient2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClient2.Enter
        fs_GotFocusText = cmbClient2.Text.Trim
        If cmbClient2.Text = "" Then
            cmbClient2.Text = cmbClient.Text
        End If
    End Sub

    Private Sub cmbClient2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbClient2.Validating
        Dim blnCancel As Boolean = e.Cancel
        e.Cancel = blnCancel
    End Sub

	Private Sub cmbEmp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmp.Enter
        fs_GotFocusText = cmbEmp.Text.Trim
	End Sub

	''' <summary>
	''' Same error pattern as cmbClient_Leave: the error is reported under the LostFocus name and
	''' the cursor is reset.
	''' </summary>
	Private Sub cmbEmp_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmp.Leave
		On Error GoTo Err_Renamed
		
		Exit Sub
Err_Renamed: 

        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_cmbEmp_LostFocus", False, False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbEmp_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEmp.Validating
        Dim blnCancel As Boolean = e.Cancel
        e.Cancel = blnCancel
    End Sub

    ''' <summary>
    ''' An empty secondary employee combo takes the primary employee's text. The saved focus text is
    ''' captured before that copy.
    ''' </summary>
    Private Sub cmbEmp2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmp2.Enter
        fs_GotFocusText = cmbEmp2.Text.Trim
        If cmbEmp2.Text = "" Then
            cmbEmp2.Text = cmbEmp.Text
        End If
    End Sub

    Private Sub cmbEmp2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEmp2.Validating
        Dim blnCancel As Boolean = e.Cancel
        e.Cancel = blnCancel
    End Sub

    Private Sub cmbProject_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProject.Enter
        fs_GotFocusText = cmbProject.Text.Trim
    End Sub

    ''' <summary>
    ''' Same error pattern as the other Leave handlers, reported under the project LostFocus name.
    ''' </summary>
    Private Sub cmbProject_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProject.Leave
        On Error GoTo Err_Renamed
        Exit Sub
Err_Renamed:

        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_cmbProject_LostFocus", False, False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbProject_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProject.Validating
        Dim blnCancel As Boolean = e.Cancel
        e.Cancel = blnCancel
    End Sub

    ''' <summary>
    ''' An empty secondary project combo takes the primary project's text, after the original text
    ''' has been saved.
    ''' </summary>
    Private Sub cmbProject2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProject2.Enter
        fs_GotFocusText = cmbProject2.Text.Trim
        If cmbProject2.Text = "" Then
            cmbProject2.Text = cmbProject.Text
        End If
    End Sub

    ''' <summary>
    ''' The label and its gp_ErrHandler call share one line. The cursor reset is still part of the
    ''' error path.
    ''' </summary>
    Private Sub cmbProject2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProject2.Leave
        On Error GoTo Err_Renamed
        Exit Sub
Err_Renamed: Call gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_cmbProject2_LostFocus", False, False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbProject2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProject2.Validating
        Dim blnCancel As Boolean = e.Cancel
        e.Cancel = blnCancel
    End Sub

    ''' <summary>
    ''' Sets the period bounds from the text of cmbPeriod. Any text not listed leaves both dates
    ''' unchanged. The values are assigned as strings and converted implicitly under Option Strict
    ''' Off.
    ''' </summary>
    Private Sub fp_SetDate()
        Dim i_dayNum As Short
        Dim s_curDate As String
        Dim s_toDate As String
        Dim s_vbDt As String = cmbPeriod.Text.Trim()

        Select Case s_vbDt
            Case "All"
                ' Providers other than "SQL" get the same boundary dates written in numeric form
                ' instead of with a month name.
                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        s_curDate = "Jan 01 1900"
                        s_toDate = "Jan 01 2099"
                    Case Else
                        s_curDate = "1/1/1900"
                        s_toDate = "1/1/2099"
                End Select
                dateFrom.Value = s_curDate
                dateTo.Value = s_toDate
            ' Only the start is reset to the earliest date. dateTo keeps whatever end date it
            ' already has.
            Case "Billing Up To"
                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        s_curDate = "Jan 01 1900"
                    Case Else
                        s_curDate = "1/1/1900"
                End Select
                dateFrom.Value = s_curDate
            Case "This Month"
                s_curDate = Now.ToString
                s_toDate = Now.ToString
                ' Subtracting the day number minus one moves to the first of the month. Adding one
                ' month and then subtracting one day gives the last day. For example, 15 March
                ' gives 14, then 1 March, and the end is 1 April minus one day, which is 31 March.
                i_dayNum = CShort(Val(CStr(VB.DatePart(DateInterval.Day, CDate(s_curDate)))) - 1)
                s_curDate = VB.DateAdd(DateInterval.Day, -1 * i_dayNum, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Month, 1, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Day, -1, CDate(s_toDate))
                If s_curDate <> "" Then dateFrom.Value = s_curDate
                If s_toDate <> "" Then dateTo.Value = s_toDate
            Case "Last Month"
                ' Same month-start and month-end steps, applied to a date one month back.
                s_curDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                s_toDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                i_dayNum = CShort(Val(CStr(VB.DatePart(DateInterval.Day, CDate(s_curDate)))) - 1)
                s_curDate = VB.DateAdd(DateInterval.Day, -1 * i_dayNum, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Month, 1, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Day, -1, CDate(s_toDate))
                If s_curDate <> "" Then dateFrom.Value = s_curDate
                If s_toDate <> "" Then dateTo.Value = s_toDate
            Case "As of Last Month"
                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        s_curDate = "Jan 01 1900"
                    Case Else
                        s_curDate = "1/1/1900"
                End Select
                ' The end is the last day of the previous month, and the start is the earliest
                ' date.
                s_toDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                i_dayNum = CShort(Val(CStr(VB.DatePart(DateInterval.Day, CDate(s_toDate)))) - 1)
                s_toDate = VB.DateAdd(DateInterval.Day, -1 * i_dayNum, CDate(s_toDate))
                s_toDate = VB.DateAdd(DateInterval.Month, 1, CDate(s_toDate))
                s_toDate = VB.DateAdd(DateInterval.Day, -1, CDate(s_toDate))
                If s_curDate <> "" Then dateFrom.Value = s_curDate
                If s_toDate <> "" Then dateTo.Value = s_toDate
            Case "This Year to Date"
                ' Going back DayOfYear - 1 days lands on 1 January. Both ends are short-date
                ' strings, so they carry no time of day.
                s_curDate = VB.DateAdd(DateInterval.Day, -Today.DayOfYear + 1, Today)
                s_curDate = VB.FormatDateTime(CDate(s_curDate), DateFormat.ShortDate)
                s_toDate = VB.FormatDateTime(Now, DateFormat.ShortDate)
                If s_curDate <> "" Then dateFrom.Value = s_curDate
                If s_toDate <> "" Then dateTo.Value = s_toDate
            Case "Last 2 Month"
                s_curDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                s_toDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                i_dayNum = CShort(Val(CStr(VB.DatePart(DateInterval.Day, CDate(s_curDate)))) - 1)
                s_curDate = VB.DateAdd(DateInterval.Day, -1 * i_dayNum, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Month, 1, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Day, -1, CDate(s_toDate))
                ' The end is the last day of last month, and the start moves one more month back.
                ' For example, on 15 March this gives 1 January to 28 or 29 February.
                s_curDate = VB.DateAdd(DateInterval.Month, -1, CDate(s_curDate)).ToString
                If s_curDate <> "" Then dateFrom.Value = s_curDate
                If s_toDate <> "" Then dateTo.Value = s_toDate
            Case "Last 3 Months"
                s_curDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                s_toDate = VB.DateAdd(DateInterval.Month, -1, Now).ToString
                i_dayNum = CShort(Val(CStr(VB.DatePart(DateInterval.Day, CDate(s_curDate)))) - 1)
                s_curDate = VB.DateAdd(DateInterval.Day, -1 * i_dayNum, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Month, 1, CDate(s_curDate))
                s_toDate = VB.DateAdd(DateInterval.Day, -1, CDate(s_toDate))
                ' The start moves two more months back, so on 15 March the range runs from 1
                ' December to the end of February.
                s_curDate = VB.DateAdd(DateInterval.Month, -2, CDate(s_curDate)).ToString
                If s_curDate <> "" Then dateFrom.Value = s_curDate
                If s_toDate <> "" Then dateTo.Value = s_toDate
        End Select
    End Sub

End Class
