' Loads a payment screen's invoice list, sets text limits on two entry boxes, and prints a report
' for the chosen client or payment. fp_RetrievePaymentDetails runs one grouped query filtered by
' the view mode. It fills a set of parallel fs_ arrays and the f_PaymenTable rows bound to gridP,
' and sums fdbl_NetBal. The arrays and the table share the index fi_TotRows, so array slot n
' describes grid row n. fp_SetMaxLength reads the Payment schema to cap cmbRef and cmbMemo.
' fp_PrintDetails picks a report and a record filter from the same combo boxes and hands them to
' gp_PrintReport.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Globalization
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinGrid.ClickableCellButtonAction
Imports System.IO


Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form


#Region "Public Enumerations"


#End Region

#Region " Windows Form Designer generated code "

#End Region

#Region "Details"
    ''' <summary>
    ''' Rebuilds the invoice grid, the net balance label and the retainer labels from the current
    ''' cmbViewBy, cmbClient, cmbProj and cmbInv selections; it returns without touching the grid
    ''' when the view mode is unknown, or when client view has neither a project nor a client.
    ''' </summary>
    Private Sub fp_RetrievePaymentDetails()
        Dim rs As DataSet = New DataSet
        Dim da As OleDbDataAdapter
        Dim rowJobs As DataRow
        ' Tracks whether BeginUpdate has run without its EndUpdate, so the Finally block can close
        ' the update only when an exception left it open.
        Dim lb_GridUpdating As Boolean = False

        Try


            fdbl_NetBal = 0
            Dim i_Count As Short = 0
            Dim ls_SQL As String = ""
            Dim ls_ParamValue As String = ""
            ' Client view filters by project when one is picked and by client otherwise; project
            ' view always filters by project; invoice view filters by invoice number. Every branch
            ' that continues sets exactly one ? placeholder, matching the single parameter added
            ' below.
            Select Case cmbViewBy.Text.Trim
                Case gs_Client_CusLabels(0)

                    If cmbProj.Text.Trim <> "" Then
                        ls_SQL = " (Project.ProjectID = ?)"
                        ls_ParamValue = cmbProj.Text.Trim
                    Else
                        If cmbClient.Text.Trim & "" <> "" Then
                            ls_SQL = " (Project.ClientID = ?)"
                            ls_ParamValue = cmbClient.Text.Trim
                        Else
                            Exit Sub
                        End If

                    End If
                Case gs_Project_CusLabels(0)
                    ls_SQL = " (Project.ProjectID = ?)"
                    ls_ParamValue = cmbProj.Text.Trim
                Case "Invoice"
                    ls_SQL = " (TransactionTable.TransactionInvNum = ?)"
                    ls_ParamValue = cmbInv.Text.Trim

                Case Else
                    Exit Sub
            End Select
            ' Draft transactions, with isDraft 1 or any non-zero value, are left out; a NULL
            ' isDraft counts as not a draft.
            If ls_SQL <> "" Then
                ls_SQL = ls_SQL & " And (TransactionTable.isDraft IS NULL Or TransactionTable.isDraft=0)"
            Else
                ls_SQL = " (TransactionTable.isDraft IS NULL Or TransactionTable.isDraft=0)"
            End If

            ' Rows are grouped per invoice number and project, so several transaction lines of one
            ' invoice become one grid row with summed amounts, and non-grouped columns are reduced
            ' with MAX or MIN.
            Dim ls_sqlstmt As String = "SELECT MAX(TransactionTable.ProjectID) AS cProjectID, " & _
            "TransactionTable.TransactionInvNum AS "

            ls_sqlstmt &= "cTransactionInvNum, MAX(TransactionTable.CurrentMultiplier) AS cCurrentMultiplier, " & _
                "MAX(TransactionTable.CurrencyDataFormat) AS cCurrencyDataFormat, " & _
            "MIN(TransactionTable.InvoiceDate) AS cTransactionDate, "

            ls_sqlstmt &= "SUM(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, " & _
                "MAX(Payment.PayMethod) AS "

            ls_sqlstmt &= "cPayMethod, " & _
            "SUM(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, "

            ls_sqlstmt &= "SUM(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, "

            ls_sqlstmt &= "SUM(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, "

            ls_sqlstmt &= "SUM(TransactionTable.LateFeeAmt) AS cTransactionInvLateFeeCalc, "

            ls_sqlstmt &= "SUM(TransactionTable.TransactionPayLateFeeRecd) AS cTransactionPayLateFeeRecd, "

            ' With the SQL provider, PayID is cast to VARCHAR(40) before MAX is taken; other
            ' providers take MAX of the column directly.
            ls_sqlstmt &= IIf(gs_DataProvider.ToUpper = "SQL", "MAX(Payment.ClientID) AS cClientID, " & _
            "MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, MAX(Project.ProjectIRate) as cProjectIRate, ", "MAX(Payment.ClientID) AS cClientID, " & _
                "MAX(TransactionTable.PayID) AS cPayID, MAX(Project.ProjectIRate) as cProjectIRate, ")


            ls_sqlstmt &= "MIN(Payment.PayRetainer) AS cPayRetainer, MAX(Project.ProjectIRateDays) AS cProjectIRateDays "

            ' The LEFT JOIN keeps transactions that have no Payment row, so the Payment-based
            ' columns come back NULL for them; the INNER JOIN drops transactions whose project is
            ' missing.
            ls_sqlstmt &= "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) " & _
            "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID "
            ls_sqlstmt &= "WHERE ((" & ls_SQL & ")) "

            ls_sqlstmt &= "GROUP BY TransactionTable.TransactionInvNum,TransactionTable.ProjectID "
            ls_sqlstmt &= "ORDER BY TransactionTable.TransactionInvNum;"

            da = New OleDbDataAdapter(ls_sqlstmt, cnGlobal)
            da.SelectCommand.Parameters.AddWithValue("?", ls_ParamValue)

            da.Fill(rs, "rs")
            With rs.Tables("rs")
                If .Rows.Count > 0 Then
                    i_Count = i_Count + rs.Tables("rs").Rows.Count
                End If
            End With
            ' ReDim x(n) creates n + 1 elements (0 to n), so each array holds one slot per
            ' returned row plus one spare; with no rows each array has a single slot.
            ReDim fs_ProjectID(i_Count)
            ReDim fs_InvNum(i_Count)
            ReDim fs_Date(i_Count)
            ReDim fs_BillAmt(i_Count)
            ReDim fs_Disc(i_Count)
            ReDim fs_RetApplied(i_Count)
            ReDim fs_NetBillAmt(i_Count)
            ReDim fs_Credit(i_Count)
            ReDim fs_Writeoff(i_Count)
            ReDim fs_Paid(i_Count)
            ReDim fs_Bal(i_Count)
            ReDim fs_AmtApplied(i_Count)
            ReDim fs_LateFeeCalc(i_Count)
            ReDim fs_LateFeeRecd(i_Count)

            ReDim fs_Row(i_Count)
            ReDim fs_ProjectIRateDays(i_Count)
            ReDim fs_ProjectIRate(i_Count)
            ReDim fs_ApplyTo(i_Count)
            ReDim fs_Foreign(i_Count)
            ReDim fs_CurMult(i_Count)
            ReDim fs_CurFormat(i_Count)


            fi_TotRows = 0
            f_PaymenTable.Clear()
            gridP.BeginUpdate()
            lb_GridUpdating = True
            With rs.Tables("rs")
                ' fi_TotRows advances only when a row is kept, so a skipped row's slot is
                ' overwritten by the next row and array indexes stay aligned with grid rows.
                For i As Integer = 0 To .Rows.Count - 1

                    rowJobs = .Rows(i)
                    fs_BillAmt(fi_TotRows) = rowJobs("cTransactionInvBillAmt") & ""
                    If fs_BillAmt(fi_TotRows) = "" Then fs_BillAmt(fi_TotRows) = "0"

                    fs_Paid(fi_TotRows) = rowJobs("cTransactionPayAmtApplied") & ""
                    If fs_Paid(fi_TotRows) = "" Then fs_Paid(fi_TotRows) = "0"
                    ' With Option Strict Off, the string amounts are converted to Double for the
                    ' subtraction, so "100" - "40" gives 60.
                    fs_Bal(fi_TotRows) = fs_BillAmt(fi_TotRows) - fs_Paid(fi_TotRows)
                    fs_InvNum(fi_TotRows) = rowJobs("cTransactionInvNum") & ""

                    ' A NULL multiplier is treated as 1, so the foreign amount equals the balance.
                    If IsDBNull(rowJobs("cCurrentMultiplier")) Then
                        fs_CurMult(fi_TotRows) = 1
                    Else
                        fs_CurMult(fi_TotRows) = rowJobs("cCurrentMultiplier") & ""
                    End If
                    fs_CurFormat(fi_TotRows) = rowJobs("cCurrencyDataFormat") & ""

                    ' Foreign balance is the local balance times the multiplier, for example 200 *
                    ' 1.5 = 300.
                    fs_Foreign(fi_TotRows) = fs_Bal(fi_TotRows) * fs_CurMult(fi_TotRows)
                    If fs_InvNum(fi_TotRows) = "0" Then Continue For
                    If chkHidePaidInv.CheckState = CheckState.Checked Then
                        ' With Hide Paid checked, an invoice whose balance is within one cent of
                        ' zero is skipped; a balance of 0.004 or -0.01 is hidden, 0.02 is shown.
                        If Math.Abs(CDbl(fs_Bal(fi_TotRows))) >= 0 And Math.Abs(CDbl(fs_Bal(fi_TotRows))) <= 0.01 Then Continue For
                        If fs_InvNum(fi_TotRows) = "0" Then Continue For
                    End If

                    fs_ProjectID(fi_TotRows) = rowJobs("cProjectID") & ""
                    fs_Date(fi_TotRows) = rowJobs("cTransactionDate") & ""
                    fs_ProjectIRateDays(fi_TotRows) = rowJobs("cProjectIRateDays") & ""
                    fs_ProjectIRate(fi_TotRows) = rowJobs("cProjectIRate") & ""
                    fs_Disc(fi_TotRows) = rowJobs("cTransactionInvDiscount") & ""
                    If fs_Disc(fi_TotRows) = "" Then fs_Disc(fi_TotRows) = "0"
                    fs_RetApplied(fi_TotRows) = rowJobs("cInvRetainerAmtApplied") & ""
                    If fs_RetApplied(fi_TotRows) = "" Then fs_RetApplied(fi_TotRows) = "0"
                    fs_NetBillAmt(fi_TotRows) = rowJobs("cTransactionInvBillAmt") & ""
                    If fs_NetBillAmt(fi_TotRows) = "" Then fs_NetBillAmt(fi_TotRows) = "0"
                    fs_Credit(fi_TotRows) = "0"
                    fs_Writeoff(fi_TotRows) = "0"
                    If fs_Paid(fi_TotRows) = "" Then fs_Paid(fi_TotRows) = "0"
                    ' Groups whose smallest PayRetainer is -1 show a zero balance and a zero
                    ' foreign amount, and add nothing to the net balance below.
                    If rowJobs("cPayRetainer") & "" = "-1" Then fs_Bal(fi_TotRows) = "0"
                    If rowJobs("cPayRetainer") & "" = "-1" Then fs_Foreign(fi_TotRows) = "0"

                    fs_LateFeeCalc(fi_TotRows) = rowJobs("cTransactionInvLateFeeCalc") & ""
                    If fs_LateFeeCalc(fi_TotRows) = "" Then
                        fs_LateFeeCalc(fi_TotRows) = "0"
                    Else
                        fs_LateFeeRecd(fi_TotRows) = rowJobs("cTransactionPayLateFeeRecd") & ""
                        If fs_LateFeeRecd(fi_TotRows) = "" Then fs_LateFeeRecd(fi_TotRows) = "0"

                    End If

                    fs_AmtApplied(fi_TotRows) = "0"
                    fs_ApplyTo(fi_TotRows) = False
                    ' Applied amount, received late fee and the ApplyTo flag start at zero or
                    ' False for every loaded row.
                    fs_LateFeeRecd(fi_TotRows) = "0"

                    fs_Row(fi_TotRows) = fi_TotRows

                    ' Net balance adds up the balances of the shown rows only, after the retainer
                    ' zeroing above.
                    fdbl_NetBal = fdbl_NetBal + fs_Bal(fi_TotRows)
                    rowJobs = f_PaymenTable.NewRow
                    rowJobs.Item("ProjectID") = fs_ProjectID(fi_TotRows)
                    rowJobs.Item("Inv #") = fs_InvNum(fi_TotRows)

                    rowJobs.Item("CurrentMultiplier") = fs_CurMult(fi_TotRows)
                    rowJobs.Item("CurrencyDataFormat") = fs_CurFormat(fi_TotRows)

                    If fs_Date(fi_TotRows) <> "" Then rowJobs.Item("Date") = fs_Date(fi_TotRows)
                    rowJobs.Item("BillAmt") = FormatCurrency(fs_BillAmt(fi_TotRows), DecimalPlaces)

                    rowJobs.Item("Disc") = FormatCurrency(fs_Disc(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("RetApplied") = FormatCurrency(fs_RetApplied(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("NetBill") = FormatCurrency(fs_NetBillAmt(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("Credit") = fs_Credit(fi_TotRows)
                    rowJobs.Item("WriteOff") = fs_Writeoff(fi_TotRows)
                    rowJobs.Item("Paid") = FormatCurrency(fs_Paid(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("Bal") = FormatCurrency(fs_Bal(fi_TotRows), DecimalPlaces)
                    'First Get Aria Format based on Currency
                    Dim ls_Array() As Object
                    ' A stored currency format is split on "|" into symbol, group separator and
                    ' decimal separator; when none is stored, the current culture's currency
                    ' symbols fill the same three positions.
                    If fs_CurFormat(fi_TotRows) <> "" Then
                        ls_Array = Split(fs_CurFormat(fi_TotRows), "|")
                    Else

                        ls_Array = New Object(3) {}
                        ls_Array(0) = CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol
                        ls_Array(1) = CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
                        ls_Array(2) = CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator

                    End If

                    ' The amount is first formatted as currency, and the symbols held in
                    ' fl_CurrencySymbol, fl_DecimalSymbol and fl_SeperatorSymbol are then swapped
                    ' for the invoice's own. The decimal symbol is parked as vbNullChar so the
                    ' group separator swap cannot touch it. For example, if the formatted text is
                    ' "$1,234.50" with those fields "$", "." and ",", the format "€|.|," gives
                    ' "€1.234,50".
                    rowJobs.Item("Foreign") = FormatCurrency(fs_Foreign(fi_TotRows), DecimalPlaces, , , ).Replace(fl_CurrencySymbol, ls_Array(0)).Replace(fl_DecimalSymbol, vbNullChar).Replace(fl_SeperatorSymbol, ls_Array(1)).Replace(vbNullChar, ls_Array(2))
                    rowJobs.Item("LateFeeCalc") = FormatCurrency(fs_LateFeeCalc(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("AmtApplied") = FormatCurrency(fs_AmtApplied(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("LateFeeRecd") = FormatCurrency(fs_LateFeeRecd(fi_TotRows), DecimalPlaces)
                    rowJobs.Item("Row") = fs_Row(fi_TotRows)
                    rowJobs.Item("ApplyTo") = fs_ApplyTo(fi_TotRows)

                    f_PaymenTable.Rows.Add(rowJobs)

                    fi_TotRows = fi_TotRows + 1

                Next i
            End With
            ' Binding happens after all rows are added, then EndUpdate lets the grid repaint once.
            gridP.DataSource = f_PaymenTable
            gridP.EndUpdate()
            lb_GridUpdating = False

            ' A net balance within one cent of zero is shown as exactly zero, so a rounding
            ' remainder such as -0.004 displays as 0.
            If Math.Abs(fdbl_NetBal) >= 0 And Math.Abs(fdbl_NetBal) <= 0.01 Then fdbl_NetBal = 0


            lblNetBal.Text = FormatCurrency(fdbl_NetBal, DecimalPlaces)
            lblClientRetainer.Text = ""
            lblProjectRetainer.Text = ""
            ' Errors from the retainer lookups are swallowed here, so a failure leaves the labels
            ' blank without stopping the rest of the refresh.
            Try
                Dim ls_ClientID As String
                Dim ls_ProjectID As String
                Dim ls_clientRetAmt As String
                Dim ls_ProjectRetAmt As String

                ' Invoice view matches neither case, so both amounts stay Nothing; VB compares a
                ' Nothing string as equal to "", so both labels remain empty.
                Select Case cmbViewBy.Text.Trim

                    Case gs_Client_CusLabels(0), gs_Project_CusLabels(0)
                        If cmbProj.Text.Trim <> "" Then
                            ls_ClientID = cmbClient.Text.Trim
                            ls_ProjectID = cmbProj.Text.Trim
                            ' Available retainer is paid minus applied, for example 500 - 320 =
                            ' 180, converted to a string for the label.
                            ls_clientRetAmt = gf_GetClientRetainerPaid(ls_ClientID) - gf_GetClientRetainerApplied(ls_ClientID)
                            ls_ProjectRetAmt = gf_GetProjectRetainerPaid(ls_ProjectID) - gf_GetProjectRetainerApplied(ls_ProjectID)
                        Else
                            ls_ClientID = cmbClient.Text.Trim
                            ls_clientRetAmt = gf_GetClientRetainerPaid(ls_ClientID) - gf_GetClientRetainerApplied(ls_ClientID)
                            ls_ProjectRetAmt = ""
                        End If
                End Select
                If ls_clientRetAmt <> "" Then
                    lblClientRetainer.Text = FormatCurrency(ls_clientRetAmt, DecimalPlaces)
                End If
                If ls_ProjectRetAmt <> "" Then
                    lblProjectRetainer.Text = FormatCurrency(ls_ProjectRetAmt, DecimalPlaces)
                End If
            Catch ex As Exception

            End Try
        Catch ex2 As Exception

            gp_ExceptionHandler(ex2, False, True)

        Finally
            ' The dataset and the adapter are disposed whether the load succeeded or failed.
            If rs IsNot Nothing Then rs.Dispose()
            If da IsNot Nothing Then da.Dispose()
            If lb_GridUpdating Then gridP.EndUpdate()
            rowJobs = Nothing

        End Try
    End Sub

#End Region
#Region "Prepare Display"
    ''' <summary>
    ''' Caps cmbRef and cmbMemo at the maximum lengths the Payment table reports for PayRef and
    ''' PayMemo; any failure is passed to gp_ExceptionHandler.
    ''' </summary>
    Private Sub fp_SetMaxLength()
        Dim tmptbl As DataTable
        Try

            f_daPayment.SelectCommand.Connection = cnGlobal
            f_daPayment.SelectCommand.CommandText = "Select * from Payment"
            ' FillSchema with SchemaType.Source reads the column definitions, including MaxLength,
            ' into the "Pay" table without loading any payment rows.
            f_daPayment.FillSchema(f_dsCombos, SchemaType.Source, "Pay")
            ' Set after the schema read, this makes later fills through f_daPayment also add
            ' primary key information.
            f_daPayment.MissingSchemaAction = MissingSchemaAction.AddWithKey

            tmptbl = f_dsCombos.Tables("Pay")
            cmbRef.MaxLength = tmptbl.Columns("PayRef").MaxLength
            cmbMemo.MaxLength = tmptbl.Columns("PayMemo").MaxLength
            tmptbl = Nothing
        Catch ex As Exception

            gp_ExceptionHandler(ex, False, True)

        End Try

    End Sub

#End Region
#Region "Printing Client Details"
    ''' <summary>
    ''' Prints either the void-payment details report for the selected payment or the account
    ''' transaction report for the selected client and optional project, showing a message box when
    ''' an error occurs.
    ''' </summary>
    Private Sub fp_PrintDetails()

        Dim lb_IsVoidedPayment As Boolean
        On Error GoTo L_Error
        If Not cmbPay.SelectedRow Is Nothing Then
            ' A payment counts as voided only when the selected row's IsVoid cell text is exactly
            ' "1"; with no selected row the normal report is used.
            If cmbPay.SelectedRow.Cells("IsVoid").Text = "1" Then lb_IsVoidedPayment = True
        End If
        Dim ls_ReportName, ls_msg, ls_Path As String

        Dim other(), pass() As String

        If lb_IsVoidedPayment Then
            ls_ReportName = "Payment\Void Client Payment Details.rpt"
        Else
            ls_ReportName = "Billing\Account Transaction.rpt"

        End If
        If ls_ReportName = "" Then GoTo NoFileAccess

        ls_Path = gs_ReportDir & ls_ReportName

        Dim ls_Filter As String
        If lb_IsVoidedPayment Then
            ' The filter text uses the report's {Table.Field} syntax; the PayID value is wrapped
            ' in braces inside the quotes.
            ls_Filter = " {PaymentArchive.PayID} = '{" & cmbPay.SelectedRow.Cells("PayID").Text & "}' "
        Else
            ' Single quotes in the client or project text are doubled so they cannot close the
            ' quoted value in the filter.
            ls_Filter = "{TransactionTable.ClientID} = '" & Trim(Me.cmbClient.Text).Replace("'", "''") & "'"
            If Trim(Me.cmbProj.Text) <> "" Then
                ls_Filter &= " and {TransactionTable.ProjectID} = '" & Trim(Me.cmbProj.Text).Replace("'", "''") & "'"
            End If
        End If

        ' Both arrays are sized to one empty element and passed to gp_PrintReport.
        ReDim other(0)
        ReDim pass(0)
        Cursor.Current = Cursors.WaitCursor
        gp_PrintReport("PV", ls_Path, ls_Filter, 0, other, pass, "", False, "", False)

        Cursor.Current = Cursors.Default

        Exit Sub
' Builds the error message from the error number and its text, then Resume clears the error and
' jumps to the label that shows it.
L_Error:
        On Error Resume Next
        ls_msg = "An unknown Error occured while opening the data file in frm_ManInv fp_Print Procedure." & vbLf
        ls_msg = ls_msg & " Please contact software vendor.  Error Num: " & Err.Number & ""
        ls_msg = ls_msg & " " & vbLf & ErrorToString(Err.Number)
        Resume next_Line
next_Line:
2022:
        MsgBox(ls_msg, MsgBoxStyle.Information, "BillQuick")

        ' The cursor is reset after the message, so an error during printing does not leave the
        ' wait cursor showing.
        Cursor.Current = Cursors.Default

        Exit Sub
NoFileAccess:
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
