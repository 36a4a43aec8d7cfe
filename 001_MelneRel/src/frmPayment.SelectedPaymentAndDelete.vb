' Loads one payment's invoice lines into the form's parallel fs_ arrays, the grid table
' f_PaymenTable and fdbl_NetBal, and deletes a payment together with its transaction rows.
' fp_GetSelectedPayment first reads the invoice numbers filed under the payment ID. It then runs
' one grouped query that matches either that payment ID or those invoice numbers, and copies each
' result row into the arrays and the grid row at the same index. The Boolean flag on both methods
' switches every statement from the live Payment and TransactionTable to PaymentArchive and
' TransactionArchive. fp_DeletePayment takes the payment from the active row of cmbPay and gathers
' link IDs before any row is removed. It then deletes the payment and its transactions, passes
' each gathered ID to gf_DeleteRecordInQB, and refreshes through fp_FillInvoices. Both methods
' call gp_cnGlobal(True) before running commands on the shared cnGlobal connection, which they
' never dispose.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.ControlChars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinMaskedEdit

Partial Public Class frmPayment

    Inherits System.Windows.Forms.Form

#Region " Objects and Variables "

#End Region

#Region " Procedures "

    ''' <summary>
    ''' Fills fs_ProjectID through fs_CurFormat, fi_TotRows, fdbl_NetBal and f_PaymenTable for one
    ''' payment, then binds gridP to that table. ls_PayID is only read here even though it is passed
    ''' ByRef.
    ''' </summary>
    Private Sub fp_GetSelectedPayment(ByRef ls_PayID As System.Guid, Optional ByVal lb_IsVoid As Boolean = False)

        'set to true for Void proc

        Dim l_daPayment As OleDbDataAdapter

        Dim l_dsMaster As DataSet
        Dim l_dtTran As DataTable
        Dim r As DataRow

        Dim I As Integer
        Dim K As Short
        Dim l_SQL As String
        Dim l_FirstInvNum As String
        Dim l_AdditionalInvNums As String
        Dim ls_CurAry() As Object

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Both are reset so that a repeated call replaces the previous payment's rows and total
        ' instead of adding to them.
        fdbl_NetBal = 0

        f_PaymenTable.Clear()


        l_FirstInvNum = ""
        l_AdditionalInvNums = ""

        Dim ls_WhereClause As String


        ' K ends as the number of grouped invoice rows, and the fs_ arrays are sized from it.
        K = 0

        'use correct tables for void processes...
        If lb_IsVoid = True Then
            ' This base filter is later widened with an OR on the first invoice number, so the
            ' grouped query can also match transactions filed under other payments.
            ls_WhereClause = " (TransactionArchive.PayID = '" & ls_PayID.ToString & "')"
        Else
            ls_WhereClause = " (TransactionTable.PayID = '" & ls_PayID.ToString & "')"
        End If

        'First we get the first invoicenumber that was entered and save it for later.
        If lb_IsVoid = False Then
            l_SQL = "SELECT TransactionTable.TransactionInvNum FROM "
            l_SQL &= "TransactionTable WHERE TransactionTable.PayID IN"
        Else
            l_SQL = "SELECT TransactionArchive.TransactionInvNum FROM "
            l_SQL &= "TransactionArchive WHERE TransactionArchive.PayID IN"
        End If

        ' Only the GUID literal differs between providers: a quoted braced string when
        ' gs_DataProvider is SQL, and the {guid {...}} form otherwise. The IN subquery returns
        ' transactions only while the payment row itself still exists.
        If gs_DataProvider.ToUpper = "SQL" Then
            If lb_IsVoid = True Then
                l_SQL &= "(SELECT  PaymentArchive.PayID FROM PaymentArchive " & _
                "WHERE PaymentArchive.PayID = '{" & ls_PayID.ToString & "}');"
            Else
                l_SQL &= "(SELECT  Payment.PayID FROM Payment " & _
                 "WHERE Payment.PayID = '{" & ls_PayID.ToString & "}');"
            End If

        Else
            If lb_IsVoid = True Then
                l_SQL &= "(SELECT  PaymentArchive.PayID FROM PaymentArchive " & _
                "WHERE (((PaymentArchive.PayID) = {guid {" & ls_PayID.ToString & "}})));"
            Else
                l_SQL &= "(SELECT  Payment.PayID FROM Payment " & _
                 "WHERE (((Payment.PayID) = {guid {" & ls_PayID.ToString & "}})));"
            End If

        End If

        Dim l_cmd As OleDbCommand

        l_dsMaster = New DataSet
        l_cmd = New OleDbCommand
        l_daPayment = New OleDbDataAdapter

        gp_cnGlobal(True)

        'get first inv num for this payment
        With l_cmd
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            .CommandText = l_SQL
            ' The timeout comes from a stored setting as text, with "90" as the default, and is
            ' converted implicitly to an integer.
            .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
        End With

        l_daPayment.SelectCommand = l_cmd
        ' Goes into table "Trans" of l_dsMaster. The grouped query is filled into the same DataSet
        ' as "Temp" later.
        l_daPayment.Fill(l_dsMaster, "Trans")

        'store tables for reads w/o going back

        l_dtTran = l_dsMaster.Tables("Trans")

        If l_dsMaster.Tables("Trans").Rows.Count > 0 Then

            ' There is no ORDER BY, so "first" is whichever row the provider returns first.
            ' Appending "" turns a DBNull into an empty string.
            l_FirstInvNum = l_dsMaster.Tables("Trans").Rows(0).Item("TransactionInvNum") & ""
            ' "0" means no invoice number, so the filter stays on the payment ID alone.
            If l_FirstInvNum <> "0" Then
                'use correct tables for void processes
                If lb_IsVoid = True Then
                    ' Single quotes are doubled so that an invoice number such as O'Neil stays
                    ' inside the SQL string literal.
                    ls_WhereClause = ls_WhereClause & " OR (TransactionArchive.TransactionInvNum = '" & l_FirstInvNum.Replace("'", "''") & "') "
                Else
                    ls_WhereClause = ls_WhereClause & " OR (TransactionTable.TransactionInvNum = '" & l_FirstInvNum.Replace("'", "''") & "') "
                End If
            End If

        End If

        'get the other invoiceNums for the payment
        For I = 0 To l_dtTran.Rows.Count - 1
            ' Builds a quoted, comma-separated list. For example, rows 101 and O'Neil give
            ' '101','O''Neil', with a trailing comma that is trimmed below.
            l_AdditionalInvNums = l_AdditionalInvNums & "'" & Convert.ToString(l_dtTran.Rows(I).Item(0)).Replace("'", "''") & "',"
        Next I

        'erase this table...no longer needed.
        l_dtTran = Nothing

        If Len(l_AdditionalInvNums) > 0 Then

            ' Drops the trailing comma and adds two closing parentheses. One closes "IN(" and the
            ' other closes the "(" opened with the OR at the point of use. For example,
            ' '101','102', becomes '101','102')).
            l_AdditionalInvNums = l_AdditionalInvNums.Substring(0, l_AdditionalInvNums.Length - 1) & ")) "

        End If

        ' With no rows at all, l_FirstInvNum is "" rather than "0", so this branch runs. The
        ' invoice list is empty, so the query still filters by payment ID only.
        If l_FirstInvNum <> "0" Then

            If lb_IsVoid = True Then
                ' Groups by invoice number and aggregates the rest per invoice. Because the WHERE
                ' also matches by invoice number, the sums cover every transaction recorded for
                ' these invoices, not only the ones of this payment.
                l_SQL = "SELECT " & _
                "Max(TransactionArchive.ProjectID) AS cProjectID, " & _
                "TransactionArchive.TransactionInvNum AS "
                l_SQL = l_SQL & "cTransactionInvNum, " & _
                "Max(TransactionArchive.CurrentMultiplier) AS cCurrentMultiplier," & _
                "Max(TransactionArchive.CurrencyDataFormat) AS cCurrencyDataFormat, " & _
                "MIN(TransactionArchive.InvoiceDate) AS cTransactionDate, " & _
                "Sum(TransactionArchive.TransactionInvBillAmt) AS cTransactionInvBillAmt, " & _
                "Max(PaymentArchive.PayMethod) AS "
                l_SQL = l_SQL & "cPayMethod, " & _
                "Sum(TransactionArchive.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, " & _
                "Sum(TransactionArchive.TransactionInvDiscount) AS cTransactionInvDiscount, " & _
                "Sum(TransactionArchive.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, " & _
                "Sum(TransactionArchive.TransactionInvLateFeeCalc) AS cTransactionInvLateFeeCalc, " & _
                "Sum(TransactionArchive.TransactionPayLateFeeRecd) AS cTransactionPayLateFeeRecd, "
                ' Under the SQL provider, PayID is converted to text before MAX is applied; other
                ' providers take MAX of the column directly.
                If gs_DataProvider = "SQL" Then
                    l_SQL &= "MAX(PaymentArchive.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionArchive.PayID)) AS cPayID, "
                Else
                    l_SQL &= "MAX(PaymentArchive.ClientID) AS cClientID, MAX(TransactionArchive.PayID) AS cPayID, "

                End If
                l_SQL &= "Min(PaymentArchive.PayRetainer) AS cPayRetainer "
                ' The LEFT JOIN keeps transactions that have no payment row, which leaves the
                ' payment columns null. The INNER JOIN drops transactions whose ProjectID has no
                ' Project row.
                l_SQL &= "FROM (TransactionArchive LEFT JOIN PaymentArchive ON TransactionArchive.PayID = PaymentArchive.PayID) " & _
                "INNER JOIN Project ON TransactionArchive.ProjectID = Project.ProjectID "
                l_SQL = l_SQL & "WHERE ((" & ls_WhereClause & ")) "
                If Len(l_AdditionalInvNums) > 0 Then

                    ' This OR sits outside the doubled parentheses around ls_WhereClause. The
                    ' closing parentheses for it come from the text appended to
                    ' l_AdditionalInvNums.
                    l_SQL = l_SQL & " OR (TransactionArchive.TransactionInvNum IN(" & l_AdditionalInvNums
                End If
                'GROUP BY is required by 2000 if you are using an aggregate function on any other fields
                l_SQL &= "GROUP BY TransactionArchive.TransactionInvNum " & _
                "ORDER BY TransactionArchive.TransactionInvNum;"

            Else 'lb_Isvoid 
                l_SQL = "SELECT " & _
                "Max(TransactionTable.ProjectID) AS cProjectID, " & _
                "TransactionTable.TransactionInvNum AS "
                l_SQL = l_SQL & "cTransactionInvNum, " & _
                "Max(TransactionTable.CurrentMultiplier) AS cCurrentMultiplier," & _
                "Max(TransactionTable.CurrencyDataFormat) AS cCurrencyDataFormat, " & _
                "MIN(TransactionTable.InvoiceDate) AS cTransactionDate, " & _
                "Sum(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, " & _
                "Max(Payment.PayMethod) AS "
                l_SQL = l_SQL & "cPayMethod, " & _
                "Sum(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, " & _
                "Sum(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, " & _
                "Sum(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, " & _
                "Sum(TransactionTable.TransactionInvLateFeeCalc) AS cTransactionInvLateFeeCalc, " & _
                "Sum(TransactionTable.TransactionPayLateFeeRecd) AS cTransactionPayLateFeeRecd, "
                If gs_DataProvider = "SQL" Then
                    l_SQL &= "MAX(Payment.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, "

                Else
                    l_SQL &= "MAX(Payment.ClientID) AS cClientID, MAX(TransactionTable.PayID) AS cPayID, "

                End If
                l_SQL &= "Min(Payment.PayRetainer) AS cPayRetainer "
                l_SQL &= "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) " & _
                "INNER JOIN Project ON TransactionTable.ProjectID = Project.ProjectID "
                l_SQL = l_SQL & "WHERE ((" & ls_WhereClause & ")) "
                If Len(l_AdditionalInvNums) > 0 Then

                    l_SQL = l_SQL & " OR (TransactionTable.TransactionInvNum IN(" & l_AdditionalInvNums
                End If
                'GROUP BY is required by 2000 if you are using an aggregate function on any other fields
                l_SQL &= "GROUP BY TransactionTable.TransactionInvNum " & _
                "ORDER BY TransactionTable.TransactionInvNum;"
            End If

        Else


            ' Same columns and joins as above, but restricted to the payment ID alone because the
            ' first invoice number was "0".
            If lb_IsVoid = True Then
                l_SQL = "SELECT " & _
                "Max(TransactionArchive.ProjectID) AS cProjectID, " & _
                "TransactionArchive.TransactionInvNum AS "
                l_SQL = l_SQL & "cTransactionInvNum, " & _
                "Max(TransactionArchive.CurrentMultiplier) AS cCurrentMultiplier," & _
                "Max(TransactionArchive.CurrencyDataFormat) AS cCurrencyDataFormat, " & _
                "MIN(TransactionArchive.InvoiceDate) AS cTransactionDate, " & _
                "Sum(TransactionArchive.TransactionInvBillAmt) AS cTransactionInvBillAmt, " & _
                "Max(PaymentArchive.PayMethod) AS "
                l_SQL = l_SQL & "cPayMethod, " & _
                "Sum(TransactionArchive.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, " & _
                "Sum(TransactionArchive.TransactionInvDiscount) AS cTransactionInvDiscount, " & _
                "Sum(TransactionArchive.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, " & _
                "Sum(TransactionArchive.TransactionInvLateFeeCalc) AS cTransactionInvLateFeeCalc, " & _
                "Sum(TransactionArchive.TransactionPayLateFeeRecd) AS cTransactionPayLateFeeRecd, "

                If gs_DataProvider = "SQL" Then
                    l_SQL &= "MAX(PaymentArchive.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionArchive.PayID)) AS cPayID, "

                Else
                    l_SQL &= "MAX(PaymentArchive.ClientID) AS cClientID, MAX(TransactionArchive.PayID) AS cPayID, "

                End If
                l_SQL &= "Min(PaymentArchive.PayRetainer) AS cPayRetainer "
                l_SQL &= "FROM (TransactionArchive LEFT JOIN PaymentArchive ON TransactionArchive.PayID = PaymentArchive.PayID) INNER JOIN Project ON" & _
                      " TransactionArchive.ProjectID = Project.ProjectID "
                l_SQL = l_SQL & "WHERE ((" & ls_WhereClause & ")) "

                'GROUP BY is required by 2000 if you are using an aggregate function on any other fields
                l_SQL &= "GROUP BY TransactionArchive.TransactionInvNum " & _
                "ORDER BY TransactionArchive.TransactionInvNum;"
            Else

                l_SQL = "SELECT " & _
                   "Max(TransactionTable.ProjectID) AS cProjectID, " & _
                   "TransactionTable.TransactionInvNum AS "
                l_SQL = l_SQL & "cTransactionInvNum, " & _
                "Max(TransactionTable.CurrentMultiplier) AS cCurrentMultiplier," & _
                "Max(TransactionTable.CurrencyDataFormat) AS cCurrencyDataFormat, " & _
                "MIN(TransactionTable.InvoiceDate) AS cTransactionDate, " & _
                "Sum(TransactionTable.TransactionInvBillAmt) AS cTransactionInvBillAmt, " & _
                "Max(Payment.PayMethod) AS "
                l_SQL = l_SQL & "cPayMethod, " & _
                "Sum(TransactionTable.TransactionPayAmtApplied) AS cTransactionPayAmtApplied, " & _
                "Sum(TransactionTable.TransactionInvDiscount) AS cTransactionInvDiscount, " & _
                "Sum(TransactionTable.InvRetainerAmtApplied) AS cInvRetainerAmtApplied, " & _
                "Sum(TransactionTable.TransactionInvLateFeeCalc) AS cTransactionInvLateFeeCalc, " & _
                "Sum(TransactionTable.TransactionPayLateFeeRecd) AS cTransactionPayLateFeeRecd, "
                If gs_DataProvider = "SQL" Then
                    l_SQL &= "MAX(Payment.ClientID) AS cClientID, MAX(CONVERT(VARCHAR(40),TransactionTable.PayID)) AS cPayID, "

                Else
                    l_SQL &= "MAX(Payment.ClientID) AS cClientID, MAX(TransactionTable.PayID) AS cPayID, "

                End If
                l_SQL &= "Min(Payment.PayRetainer) AS cPayRetainer "
                l_SQL &= "FROM (TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID) INNER JOIN Project ON" & _
                              " TransactionTable.ProjectID = Project.ProjectID "
                l_SQL = l_SQL & "WHERE ((" & ls_WhereClause & ")) "

                'GROUP BY is required by 2000 if you are using an aggregate function on any other fields
                l_SQL &= "GROUP BY TransactionTable.TransactionInvNum " & _
                "ORDER BY TransactionTable.TransactionInvNum;"
            End If

        End If

        'find all the transactions for the selected payment
        l_cmd.CommandText = l_SQL
        l_daPayment.SelectCommand = l_cmd
        ' The same command object is reused, so its connection and timeout carry over from the
        ' first query.
        l_daPayment.Fill(l_dsMaster, "Temp")

        With l_dsMaster.Tables("Temp")

            If .Rows.Count > 0 Then

                ' K becomes the grouped row count. Each ReDim below makes K+1 slots (indexes 0 to
                ' K), so 3 rows give indexes 0 to 3, with the last slot unused.
                K = K + .Rows.Count

            End If

        End With


        'Then align all your global varibales with the amount of transactions returned
        ReDim fs_ProjectID(K)
        ReDim fs_InvNum(K)
        ReDim fs_Date(K)
        ReDim fs_BillAmt(K)
        ReDim fs_Disc(K)
        ReDim fs_RetApplied(K)
        ReDim fs_NetBillAmt(K)
        ReDim fs_Credit(K)
        ReDim fs_Writeoff(K)
        ReDim fs_Paid(K)
        ReDim fs_Bal(K)
        ReDim fs_AmtApplied(K)
        ReDim fs_LateFeeCalc(K)
        ReDim fs_LateFeeRecd(K)
        ReDim fs_Row(K)
        ReDim fs_ApplyTo(K)

        ReDim fs_Foreign(K)
        ReDim fs_CurMult(K)
        ReDim fs_CurFormat(K)

        fi_TotRows = 0

        For I = 0 To l_dsMaster.Tables("Temp").Rows.Count - 1

            ' Rows come from f_PaymenTable's schema, so every column name assigned below must
            ' exist in that table.
            r = f_PaymenTable.NewRow

            ' The lowercase "temp" still finds "Temp", because DataSet table lookup ignores case
            ' when no two tables differ only by case.
            With l_dsMaster.Tables("temp").Rows(I)

                ' A null sum becomes "" through the concatenation and is then defaulted to "0" so
                ' that CDbl below can parse it.
                fs_BillAmt(fi_TotRows) = .Item("cTransactionInvBillAmt") & ""

                If fs_BillAmt(fi_TotRows) = "" Then
                    fs_BillAmt(fi_TotRows) = "0"
                End If

                fs_Paid(fi_TotRows) = .Item("cTransactionPayAmtApplied") & ""
                If fs_Paid(fi_TotRows) = "" Then
                    fs_Paid(fi_TotRows) = "0"
                End If

                ' Balance is billed minus applied; for example, 500 billed and 200 applied give
                ' 300. CDbl parses the strings with the current culture.
                fs_Bal(fi_TotRows) = CDbl(fs_BillAmt(fi_TotRows)) - CDbl(fs_Paid(fi_TotRows))

                fs_ProjectID(fi_TotRows) = .Item("cProjectID") & ""
                fs_InvNum(fi_TotRows) = .Item("cTransactionInvNum") & ""
                fs_CurMult(fi_TotRows) = .Item("cCurrentMultiplier") & ""
                fs_CurFormat(fi_TotRows) = .Item("cCurrencyDataFormat") & ""

                ' Foreign balance is balance times multiplier; for example, 300 × 1.25 = 375. An
                ' empty cCurrentMultiplier would make CDbl throw, so that column must hold a
                ' number.
                fs_Foreign(fi_TotRows) = CDbl(fs_Bal(fi_TotRows)) * CDbl(fs_CurMult(fi_TotRows))



                fs_Date(fi_TotRows) = .Item("cTransactionDate") & ""
                ' Nulls are replaced inside the fetched DataRow itself, so the text copies below
                ' read "0" instead of "".
                If IsDBNull(.Item("cTransactionInvDiscount")) Then
                    .Item("cTransactionInvDiscount") = 0
                End If

                If IsDBNull(.Item("cInvRetainerAmtApplied")) Then
                    .Item("cInvRetainerAmtApplied") = 0
                End If

                fs_Disc(fi_TotRows) = .Item("cTransactionInvDiscount") & ""
                fs_RetApplied(fi_TotRows) = .Item("cInvRetainerAmtApplied") & ""

                ' Takes the same summed bill amount as fs_BillAmt; discount and retainer are not
                ' subtracted here.
                fs_NetBillAmt(fi_TotRows) = .Item("cTransactionInvBillAmt") & ""

                If fs_NetBillAmt(fi_TotRows) = "" Then
                    fs_NetBillAmt(fi_TotRows) = "0"
                End If

                ' Credit, write-off, amount applied and late fee received all start at "0" for
                ' every loaded row.
                fs_Credit(fi_TotRows) = "0"
                fs_Writeoff(fi_TotRows) = "0"
                If fs_Paid(fi_TotRows) = "" Then
                    fs_Paid(fi_TotRows) = "0"
                End If

                ' When cPayRetainer is True, the balance and the foreign balance are both shown as
                ' 0, so that invoice adds nothing to fdbl_NetBal.
                If Not IsDBNull(.Item("cPayRetainer")) Then
                    If .Item("cPayRetainer") = True Then
                        fs_Bal(fi_TotRows) = "0"
                    End If
                    If .Item("cPayRetainer") = True Then
                        fs_Foreign(fi_TotRows) = "0"
                    End If

                End If

                'Handle null values from LateFeeCalc table fields
                fs_LateFeeCalc(fi_TotRows) = .Item("cTransactionInvLateFeeCalc") & ""

                If fs_LateFeeCalc(fi_TotRows) = "" Then
                    fs_LateFeeCalc(fi_TotRows) = "0"
                End If

                fs_AmtApplied(fi_TotRows) = "0"

                fs_LateFeeRecd(fi_TotRows) = "0"

                ' Every row starts marked to apply, and fs_Row holds the row's own index, which
                ' links a grid row back to its array slot.
                fs_ApplyTo(fi_TotRows) = True
                fs_Row(fi_TotRows) = fi_TotRows

            End With

            'Last make sure to grab the NetBalance
            fdbl_NetBal = fdbl_NetBal + fs_Bal(fi_TotRows)

            'Add totals to collection object
            r.Item("ProjectID") = fs_ProjectID(fi_TotRows)
            r.Item("Inv #") = fs_InvNum(fi_TotRows)
            r.Item("CurrentMultiplier") = fs_CurMult(fi_TotRows)
            r.Item("CurrencyDataFormat") = fs_CurFormat(fi_TotRows)
            ' An empty date leaves the cell at its default instead of assigning an empty string to
            ' the Date column.
            If fs_Date(fi_TotRows) <> "" Then
                r.Item("Date") = fs_Date(fi_TotRows)
            End If
            ' FormatCurrency uses the current culture's currency symbol and separators, with
            ' DecimalPlaces digits.
            r.Item("BillAmt") = FormatCurrency(fs_BillAmt(fi_TotRows), DecimalPlaces)
            r.Item("Disc") = FormatCurrency(fs_Disc(fi_TotRows), DecimalPlaces)
            r.Item("RetApplied") = FormatCurrency(fs_RetApplied(fi_TotRows), DecimalPlaces)
            r.Item("NetBill") = FormatCurrency(fs_NetBillAmt(fi_TotRows), DecimalPlaces)
            r.Item("Credit") = fs_Credit(fi_TotRows)
            r.Item("WriteOff") = fs_Writeoff(fi_TotRows)
            r.Item("Paid") = FormatCurrency(fs_Paid(fi_TotRows), DecimalPlaces)
            r.Item("Bal") = FormatCurrency(fs_Bal(fi_TotRows), DecimalPlaces)
            ' Defaults to the form's own symbols. When CurrencyDataFormat splits on "|" into at
            ' least three parts, those parts are used instead as symbol, group separator and
            ' decimal separator; for example, "X|.|," gives X, "." and ",".
            ls_CurAry = New Object() {fl_CurrencySymbol, fl_SeperatorSymbol, fl_DecimalSymbol}
            If fs_CurFormat(fi_TotRows) <> "" AndAlso UBound(Split(fs_CurFormat(fi_TotRows), "|")) >= 2 Then
                ls_CurAry = Split(fs_CurFormat(fi_TotRows), "|")
            End If
            ' The decimal symbol is swapped to a null character first so that the separator swap
            ' cannot touch it. For example, "$1,234.50" with format "X|.|," becomes "X1,234.50",
            ' then "X1,234<nul>50", then "X1.234<nul>50", and finally "X1.234,50".
            r.Item("Foreign") = FormatCurrency(fs_Foreign(fi_TotRows), DecimalPlaces).Replace(fl_CurrencySymbol, CStr(ls_CurAry(0))).Replace(fl_DecimalSymbol, vbNullChar).Replace(fl_SeperatorSymbol, CStr(ls_CurAry(1))).Replace(vbNullChar, CStr(ls_CurAry(2)))
            r.Item("LateFeeCalc") = FormatCurrency(fs_LateFeeCalc(fi_TotRows), DecimalPlaces)
            r.Item("AmtApplied") = FormatCurrency(fs_AmtApplied(fi_TotRows), DecimalPlaces)
            r.Item("LateFeeRecd") = FormatCurrency(fs_LateFeeRecd(fi_TotRows), DecimalPlaces)
            r.Item("Row") = fs_Row(fi_TotRows)
            r.Item("ApplyTo") = fs_ApplyTo(fi_TotRows)

            f_PaymenTable.Rows.Add(r)

            'Then finally increment your total row counter
            fi_TotRows = fi_TotRows + 1

        Next

        ' gridP is bound to the same table instance that was cleared at the start, so the grid
        ' shows exactly the rows added above.
        gridP.DataSource = f_PaymenTable

        ' The label is cleared; fdbl_NetBal is computed but not written to it here.
        lblNetBal.Text = ""

        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' DoEvents lets the form repaint after the cursor goes back to the default.
        Application.DoEvents()

        ' Only the local adapter, DataSet and command are disposed; cnGlobal stays open for other
        ' callers.
        l_daPayment.Dispose()
        l_dsMaster.Dispose()
        l_cmd.Dispose()

    End Sub

    ''' <summary>
    ''' Deletes the payment selected in cmbPay, so an active row with a PayId cell holding a Guid is
    ''' required. The flag chooses the archive tables, and in that case no link IDs are gathered or
    ''' deleted.
    ''' </summary>
    Private Sub fp_DeletePayment(Optional ByVal lb_IsVoid As Boolean = False)
        'uses the void tables if needed

        Dim lar_LIDs(100) As String
        Dim Row As Short
        ' K starts at -1, meaning no transaction rows were read. Afterward it is the number of
        ' stored link IDs, so the loop at the end visits indexes 0 to K, and the extra empty slot
        ' is skipped by its "" check.
        Dim K As Short

        Dim l_cmd As OleDb.OleDbCommand

        Dim l_SQL As String
        Dim lreader As OleDbDataReader
        Dim l_PayID As System.Guid


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        l_cmd = New OleDb.OleDbCommand

        gp_cnGlobal(True)

        l_PayID = cmbPay.ActiveRow.Cells("PayId").Value

        K = -1

        If lb_IsVoid = False Then
            ' Link IDs are gathered only when the mnuSubscribe tool's caption matches this exact
            ' text. They must be read now, because the transaction rows are deleted below.
            If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
                l_SQL = "SELECT QBLinkID FROM TransactionTable WHERE PayID = '" & l_PayID.ToString & "';"
                With l_cmd
                    .Connection = cnGlobal
                    .CommandType = CommandType.Text
                    .CommandText = l_SQL
                    .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                    lreader = .ExecuteReader()
                End With

                While lreader.Read

                    ' K becomes 0 on the first row even when every link ID is null. The later loop
                    ' then checks only slot 0, which is empty.
                    If K = -1 Then K = 0

                    If Not IsDBNull(lreader("QBLInkID")) Then

                        ' Grows the array before it fills; for example, at K = 100 it is resized
                        ' to indexes 0 to 201, keeping the stored IDs.
                        If K >= UBound(lar_LIDs) Then ReDim Preserve lar_LIDs(K + 101)
                        lar_LIDs(K) = Convert.ToString(lreader("QBLInkID"))
                        K = K + 1

                    End If

                End While


                ' The reader is closed before l_cmd runs ExecuteNonQuery on the same connection,
                ' which an open OleDb reader would block.
                lreader.Close()

            End If

        End If

        'Takes the payid that exists and uses that to delete the payment record itself
        If lb_IsVoid = False Then
            ' The payment row is deleted first and its transactions second, as two separate
            ' statements on the same command.
            l_SQL = "DELETE FROM Payment "
            l_SQL = l_SQL & "WHERE Payment.PayID ='" & l_PayID.ToString & "';"
        Else
            l_SQL = "DELETE FROM PaymentArchive "
            l_SQL = l_SQL & "WHERE PaymentArchive.PayID ='" & l_PayID.ToString & "';"
        End If

        With l_cmd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            .CommandText = l_SQL
            .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            .ExecuteNonQuery()
        End With

        'Takes the payid that exists and uses that to delete the associated transaction records
        If lb_IsVoid = False Then
            l_SQL = "DELETE FROM TransactionTable "
            l_SQL = l_SQL & "WHERE TransactionTable.PayID ='" & l_PayID.ToString & "';"
        Else
            l_SQL = "DELETE FROM TransactionArchive "
            l_SQL = l_SQL & "WHERE TransactionArchive.PayID ='" & l_PayID.ToString & "';"
        End If

        ' Reuses the command's connection, command type and timeout; only the text changes.
        l_cmd.CommandText = l_SQL
        l_cmd.ExecuteNonQuery()

        'delete the QBID from QB
        If lb_IsVoid = False Then
            If K >= 0 Then
                For Row = 0 To K


                    If lar_LIDs(Row) <> "" Then

                        ' Runs once per stored non-empty link ID, after the local rows are already
                        ' gone.
                        gf_DeleteRecordInQB(10, lar_LIDs(Row), False)
                    End If

                Next Row
            End If
        End If

        'Fill up the appropriate invoice table values.
        fp_FillInvoices()

        'close db links
        l_cmd.Dispose()

        ' Only the cursor reset follows, so only errors from that reset are ignored; errors
        ' earlier in the method still propagate.
        On Error Resume Next

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

End Class
