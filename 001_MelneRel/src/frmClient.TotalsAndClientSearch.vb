' Client totals and client lookup for the client form. fp_CalcClientTotals runs six queries in a
' fixed order, each on one shared command whose single positional parameter holds the trimmed
' client ID. In turn they read time entries, expense log rows, invoices and payments, retainer
' payments, and retainer amounts applied to invoices, summing each into local totals. It then
' writes those totals to the form's labels. fp_CheckDupeClientID counts existing rows with the ID
' typed in a text box, and fp_ClientSearch cleans the toolbar search text and hands it to
' gp_FindRow to select the matching grid row.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region "Form Level Procedures/Functions..."
    ''' <summary>
    ''' With pFlagIsDateRange False the date arguments are still converted, but no date filter is
    ''' added to any query, so totals cover all records. With it True, each query adds an inclusive
    ''' BETWEEN on its own date column: TEDate, ELDate, InvoiceDate or PayDate.
    ''' </summary>
    Private Sub fp_CalcClientTotals(Optional ByVal pFlagIsDateRange As Boolean = False, _
        Optional ByVal pstrDateFrom As String = "01/01/1900", _
        Optional ByVal pstrDateTo As String = "01/01/2099")
        ' DESCRIPTION:  Calculates the cost, billable, billed and paid totals
        '                       for the current client.
        ' ASSUMPTIONS:  none
        ' RETURNS:              none
        ' PARAMETERS:   date range flag, start date, end date
        ' EFFECTS:      Updates the totals labels
        Dim tmpSQL As String

        Dim cmd As OleDbCommand ' Data provider command object
        Dim rdo As OleDbDataReader ' Data provider reader object

        Dim dblRetainerForAnyProject As Double
        Dim dblRetainerForNullProject As Double
        Dim dblAmtOwedForClient As Double
        Dim dblNetAmountBilled As Double
        Dim ClientPayment As Double

        Dim TmpCostCharged As Double  ' Units charged on an expense entry

        Dim tmpBillLabor As Double
        Dim tmpBillExtraLabor As Double
        Dim tmpBillTotalLabor As Double

        Dim tmpCostNetLabor As Double
        Dim tmpCostExtraLabor As Double
        Dim tmpCostTotalLabor As Double

        Dim tmpNonBillExpense As Double
        Dim tmpBillExpense As Double

        Dim tmpCostTotalExpense As Double
        Dim tmpCostTotalCost As Double

        Dim tmpTotalExpense As Double
        Dim tmpTotalBillable As Double
        Dim tmpTotalBilled As Double

        Dim TmpInvoiceDate As Double
        Dim tmpAHours As Double
        Dim tmpTEHours As Double
        Dim curTmp1 As Double

        ' Errors jump to L0. Error 13, a type mismatch, resumes at the statement after the failing
        ' one, so one bad value skips only that step and the totals keep running.
        On Error GoTo L0

        ' These defaults are replaced whenever a date argument is not Nothing, which includes the
        ' optional parameters' own defaults.
        Dim SDateRange As String = "1/1/1900"
        Dim EDateRange As String = "1/1/2099"

        Dim tmpTranQty As String

        dblAmtOwedForClient = 0
        dblNetAmountBilled = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        frmMain.DefInstance.sbFrmMain.Items(0).Text = "  Opening Connection..."

        Call gp_cnGlobal(True)

        ' Every label is reset to the blank format first, so a previous client's figures do not
        ' stay on screen while the queries run or if they fail.
        lblClientRet.Text = CurrencyFormat
        lblNetAmtBilled.Text = CurrencyFormat
        lblNetLaborCost.Text = CurrencyFormat
        lblExtraLaborCost.Text = CurrencyFormat
        lblTotLbrCostAmt.Text = CurrencyFormat
        lblNonReimbExpCost.Text = CurrencyFormat
        lblReimbExpCost.Text = CurrencyFormat
        lblTotExpCostAmt.Text = CurrencyFormat
        lblTotalCost.Text = CurrencyFormat

        lblNetLaborBillAmt.Text = CurrencyFormat
        lblExtraLaborAmt.Text = CurrencyFormat
        lblTotLbrBillAmt.Text = CurrencyFormat
        lblTotExpBillAmt.Text = CurrencyFormat
        lblTotAmtBillable.Text = CurrencyFormat
        lblTotAmtBilled.Text = CurrencyFormat
        lblRetainerPaid.Text = CurrencyFormat
        lblTotAmtPaid.Text = CurrencyFormat
        lblTotalAmtOwed.Text = CurrencyFormat
        lblaHours.Text = NumberFormat
        lblTEHours.Text = NumberFormat

        frmMain.DefInstance.sbFrmMain.Items(0).Text = "  Reading Time Entry Records..."

        tmpSQL = "SELECT TimeEntry.TEXtraWork,TimeEntry.TEBillRate,"
        tmpSQL = tmpSQL & "TimeEntry.TETax1,TimeEntry.TETax2,TimeEntry.TETax3,"
        tmpSQL = tmpSQL & "TimeEntry.TEBillRate,TEHours,aHours, TECostRate FROM TimeEntry"
        ' The client is matched through its projects, so time entries count only when their
        ' project belongs to this client.
        tmpSQL = tmpSQL & " WHERE (TimeEntry.ProjectID IN("
        tmpSQL = tmpSQL & "(SELECT Project.ProjectID FROM Project WHERE"
        tmpSQL = tmpSQL & " Project.ClientID = ?))) "
        'Get the Date Range (StartDate and EndDate)

        If pstrDateFrom IsNot Nothing Then
            SDateRange = MakeUSDATE(pstrDateFrom)
        End If

        If pstrDateTo IsNot Nothing Then
            EDateRange = MakeUSDATE(pstrDateTo)
        End If

        ' The SQL provider takes dates as quoted strings. Any other provider gets the Jet/Access
        ' #date# literal.
        If pFlagIsDateRange Then
            Select Case gs_DataProvider.ToUpper
                Case Is = "SQL"
                    tmpSQL = tmpSQL + "AND TimeEntry.TEDate BETWEEN '" & SDateRange & "' AND "
                    tmpSQL = tmpSQL + "'" & EDateRange & "';"
                Case Else
                    tmpSQL = tmpSQL + "AND TimeEntry.TEDate BETWEEN #" & SDateRange & "# AND "
                    tmpSQL = tmpSQL + "#" & EDateRange & "#;"
            End Select
        Else
            tmpSQL = tmpSQL + " ;"
        End If

        cmd = New OleDbCommand(tmpSQL, cnGlobal)
        ' OleDb binds parameters by position, not by name. Later queries reuse this command, so
        ' each must have exactly one ? placeholder, and it stays bound to the client ID.
        cmd.Parameters.AddWithValue("@ClientID", Trim(txtCliID.Text))
        rdo = cmd.ExecuteReader()
        tmpCostNetLabor = 0
        tmpCostExtraLabor = 0
        tmpBillLabor = 0
        tmpBillExtraLabor = 0
        tmpNonBillExpense = 0
        tmpBillExpense = 0
        tmpCostTotalExpense = 0
        tmpCostTotalCost = 0
        tmpTotalExpense = 0
        tmpTotalBillable = 0
        TmpInvoiceDate = 0
        ClientPayment = 0
        tmpTEHours = 0
        tmpAHours = 0
        With rdo
            Do While .Read
                '0 = regular work. This part will get the total Labor Cost for Net Labor
                If Not IsDBNull(rdo.Item("TEXtraWork")) AndAlso rdo.Item("TEXtraWork") = 0 Then
                    tmpCostNetLabor = tmpCostNetLabor + _
                        (rdo.Item("TECostRate") * rdo.Item("TEHours"))
                End If

                '-1 = extra work. This part will get the total Labor Cost for Extra Labor
                If Not IsDBNull(rdo.Item("TEXtraWork")) AndAlso rdo.Item("TEXtraWork") = -1 Then
                    tmpCostExtraLabor = tmpCostExtraLabor + _
                        (rdo.Item("TECostRate") * rdo.Item("TEHours"))
                End If

                'Regular work. This part will get the total Billable amount for net labor.
                If Not IsDBNull(rdo.Item("TEXtraWork")) AndAlso rdo.Item("TEXtraWork") = 0 Then
                    ' Bill amount is rate times hours, raised by the three tax percentages
                    ' together. For example, rate 100, 2 hours and taxes 5, 3 and 0 give 200 ×
                    ' 1.08 = 216.
                    tmpBillLabor = tmpBillLabor + _
                        ((rdo.Item("TEBillRate") * rdo.Item("TEHours")) * (1 + ((rdo.Item("TETax1") + rdo.Item("TETax2") + rdo.Item("TETax3")) / 100)))
                End If

                'Extra work. This part will get the total Billable amount for extra work.
                If Not IsDBNull(rdo.Item("TEXtraWork")) AndAlso rdo.Item("TEXtraWork") = -1 Then
                    tmpBillExtraLabor = tmpBillExtraLabor + _
                        ((rdo.Item("TEBillRate") * rdo.Item("TEHours")) * (1 + ((rdo.Item("TETax1") + rdo.Item("TETax2") + rdo.Item("TETax3")) / 100)))
                End If

                If Not IsDBNull(rdo.Item("TEHours")) Then

                    tmpTEHours = tmpTEHours + rdo.Item("TEHours")

                End If

                If Not IsDBNull(rdo.Item("aHours")) Then

                    tmpAHours = tmpAHours + rdo.Item("aHours")

                End If
            Loop
        End With
        rdo.Close()

        ' get the Total Expense Computations
        '-----------------------------------

        frmMain.DefInstance.sbFrmMain.Items(0).Text = "  Reading Expense Log Entries..."

        tmpSQL = "SELECT ExpenseLog.ELBillable,ExpenseLog.ELUnits,"
        tmpSQL = tmpSQL & " ExpenseLog.ELCost,ExpenseLog.ELChgAmt"
        tmpSQL = tmpSQL & " FROM ExpenseLog"
        tmpSQL = tmpSQL & " WHERE ExpenseLog.ProjectID IN("
        tmpSQL = tmpSQL & " SELECT Project.ProjectID FROM Project WHERE"
        tmpSQL = tmpSQL & " Project.ClientID = ?) "
        If pFlagIsDateRange Then

            Select Case gs_DataProvider.ToUpper
                Case Is = "SQL"
                    tmpSQL = tmpSQL + "AND ExpenseLog.ELDate BETWEEN '" & SDateRange & "' AND "
                    tmpSQL = tmpSQL + "'" & EDateRange & "';"
                Case Else
                    tmpSQL = tmpSQL + "AND ExpenseLog.ELDate BETWEEN #" & SDateRange & "# AND "
                    tmpSQL = tmpSQL + "#" & EDateRange & "#;"
            End Select
        Else
            tmpSQL = tmpSQL + " ;"
        End If
        cmd.CommandText = tmpSQL
        rdo = cmd.ExecuteReader()
        tmpNonBillExpense = 0
        tmpBillExpense = 0
        tmpTotalExpense = 0
        With rdo
            Do While .Read
                tmpTranQty = ""
                TmpCostCharged = 0

                ' The unit count falls back to 1 when ELUnits is NULL. So cost 10 with no units
                ' adds 10, and cost 10 with 3 units adds 30.
                If Not IsDBNull(rdo.Item("ELBillable")) AndAlso rdo.Item("ELBillable") = 0 Then

                    tmpTranQty = rdo.Item("ELUnits") & ""

                    If tmpTranQty = "" Then
                        TmpCostCharged = 1
                    Else
                        TmpCostCharged = rdo.Item("ELUnits")
                    End If

                    ' Non-billable rows feed only the cost side. They never reach the billable
                    ' total.
                    tmpNonBillExpense = tmpNonBillExpense + (rdo.Item("ELCost") * TmpCostCharged)

                End If


                tmpTranQty = ""
                TmpCostCharged = 0

                ' Billable rows add cost times units to the reimbursable cost here. Their
                ' ELChgAmt, the charge rather than the cost, goes into tmpTotalExpense below, and
                ' that figure is what makes up the expense part of the amount billable.
                If Not IsDBNull(rdo.Item("ELBillable")) AndAlso rdo.Item("ELBillable") = -1 Then

                    tmpTranQty = rdo.Item("ELUnits") & ""

                    If tmpTranQty = "" Then
                        TmpCostCharged = 1
                    Else
                        TmpCostCharged = rdo.Item("ELUnits")
                    End If

                    If Not IsDBNull(rdo.Item("ELCost")) Then

                        tmpBillExpense = tmpBillExpense + (rdo.Item("ELCost") * TmpCostCharged)

                    End If

                End If

                If Not IsDBNull(rdo.Item("ELBillable")) AndAlso rdo.Item("ELBillable") = -1 Then
                    tmpTotalExpense = tmpTotalExpense + rdo.Item("ELChgAmt")
                End If

            Loop

        End With
        rdo.Close()

        frmMain.DefInstance.sbFrmMain.Items(0).Text = "  Reading Invoices and Payments..."

        tmpSQL = "SELECT TransactionInvNum, TransactionInvBillAmt, TransactionInvBillAmt, MainServiceTaxAmt, MainExpenseTaxAmt,"
        tmpSQL = tmpSQL & " PayID, TransactionPayAmtApplied"
        Select Case UCase(gs_DataProvider)
            Case Is = "SQL"
                tmpSQL = tmpSQL & " FROM TransactionTable"
            Case Else
                tmpSQL = tmpSQL & " FROM [TransactionTable]"
        End Select
        tmpSQL = tmpSQL & " WHERE ProjectID IN("
        tmpSQL = tmpSQL & " SELECT Project.ProjectID FROM Project WHERE"
        ' Only non-draft transactions count: isDraft must be NULL or 0.
        tmpSQL = tmpSQL & " Project.ClientID = ?) AND (TransactionTable.isDraft IS NULL Or TransactionTable.isDraft = 0) "

        If pFlagIsDateRange Then

            Select Case gs_DataProvider.ToUpper
                Case Is = "SQL"
                    tmpSQL = tmpSQL + "AND TransactionTable.InvoiceDate BETWEEN '" & SDateRange & "' AND "
                    tmpSQL = tmpSQL + "'" & EDateRange & "';"
                Case Else
                    tmpSQL = tmpSQL + "AND TransactionTable.InvoiceDate BETWEEN #" & SDateRange & "# AND "
                    tmpSQL = tmpSQL + "#" & EDateRange & "#;"
            End Select
        Else
            tmpSQL = tmpSQL + " ;"
        End If

        cmd.CommandText = tmpSQL
        rdo = cmd.ExecuteReader()
        tmpTranQty = ""
        TmpCostCharged = 0
        tmpTotalBilled = 0
        dblNetAmountBilled = 0
        With rdo
            Do While .Read

                tmpTranQty = rdo.Item("TransactionInvNum") & ""

                ' A row counts as billed only when it has an invoice number that is not blank and
                ' not "0". Rows without one, such as bare payment rows, add nothing here.
                If tmpTranQty.Trim <> "" And tmpTranQty <> "0" Then
                    tmpTotalBilled = tmpTotalBilled + _
                    CDbl(IIf(IsDBNull(rdo.Item("TransactionInvBillAmt")), 0, rdo.Item("TransactionInvBillAmt") _
                    ))
                    'Use this code for setting the lblNetAmtBilled.Text stuff
                    'This code will calculate the total not including the taxes for services and expenses.
                    If IsDBNull(rdo.Item("TransactionInvBillAmt")) Then
                        dblNetAmountBilled += 0
                    Else
                        If IsDBNull(rdo.Item("MainServiceTaxAmt")) Then
                            curTmp1 = 0
                        Else
                            curTmp1 = rdo.Item("MainServiceTaxAmt")
                        End If

                        If IsDBNull(rdo.Item("MainExpenseTaxAmt")) Then
                            TmpCostCharged = 0
                        Else
                            TmpCostCharged = rdo.Item("MainExpenseTaxAmt")
                        End If

                        ' Net billed removes both tax amounts from the invoice total, treating a
                        ' NULL tax as 0. For example, 1100 billed with 80 service tax and 20
                        ' expense tax adds 1000.
                        dblNetAmountBilled = dblNetAmountBilled + (rdo.Item("TransactionInvBillAmt") - (curTmp1 + TmpCostCharged))

                    End If
                End If

                ' This test trims like the one above, so an invoice number made only of spaces
                ' counts neither for payments nor as billed.
                If tmpTranQty.Trim <> "" And tmpTranQty <> "0" Then

                    If Not IsDBNull(rdo.Item("TransactionPayAmtApplied")) Then

                        ' Applied payments are summed into TmpInvoiceDate, which is later shown as
                        ' the total paid.
                        TmpInvoiceDate = TmpInvoiceDate + _
                         rdo.Item("TransactionPayAmtApplied")

                    End If

                End If

            Loop
        End With
        rdo.Close()

        '------------------------
        ' Get the Retainer Amount
        '------------------------
        dblRetainerForAnyProject = 0

        ' Retainer payments are those with PayRetainer = -1, linked to the client through
        ' TransactionTable's PayID. The date filter here uses the payment date, not the invoice
        ' date.
        tmpSQL = "SELECT Payment.PayAmt,  TransactionTable.ProjectID "
        tmpSQL = tmpSQL & "FROM TransactionTable INNER JOIN Payment ON " & _
                 "TransactionTable.PayID = Payment.PayID "

        tmpSQL = tmpSQL & "WHERE (TransactionTable.ClientID = ?) "
        tmpSQL = tmpSQL & "AND (Payment.PayRetainer=-1) "

        If pFlagIsDateRange Then

            Select Case gs_DataProvider.ToUpper
                Case Is = "SQL"
                    tmpSQL = tmpSQL + "AND Payment.PayDate BETWEEN '" & SDateRange & "' AND "
                    tmpSQL = tmpSQL + "'" & EDateRange & "';"
                Case Else
                    tmpSQL = tmpSQL + "AND Payment.PayDate BETWEEN #" & SDateRange & "# AND "
                    tmpSQL = tmpSQL + "#" & EDateRange & "#;"
            End Select
        Else
            tmpSQL = tmpSQL & ";"
        End If

        cmd.CommandText = tmpSQL
        ' The same client ID is assigned again to the one existing parameter; no new parameter is
        ' added.
        cmd.Parameters(0).Value = txtCliID.Text.Trim
        rdo = cmd.ExecuteReader()

        While rdo.Read()
            If Not IsDBNull(rdo.Item("PayAmt")) Then
                ClientPayment = ClientPayment + rdo.Item("PayAmt")

                If Not IsDBNull(rdo.Item("ProjectID")) Then
                    ' Only payments whose ProjectID is the literal "{CLIENT RETAINER}" are added
                    ' here, on top of the overall ClientPayment sum.
                    If rdo.Item("ProjectID") = "{CLIENT RETAINER}" Then
                        dblRetainerForAnyProject += rdo.Item("PayAmt")
                    End If
                End If

            End If
        End While

        rdo.Close()

        'Grab the Client Retainer that is being applied (RetainerApplied).
        tmpSQL = "SELECT TransactionTable.InvRetainerAmtApplied "
        tmpSQL = tmpSQL & "From TransactionTable "
        tmpSQL = tmpSQL & "WHERE (TransactionTable.ClientID = ?) "
        tmpSQL = tmpSQL & "AND (TransactionTable.InvRetainerAmtApplied <> 0) "

        If pFlagIsDateRange Then

            Select Case gs_DataProvider.ToUpper
                Case Is = "SQL"
                    tmpSQL = tmpSQL + "AND TransactionTable.InvoiceDate BETWEEN '" & SDateRange & "' AND "
                    tmpSQL = tmpSQL + "'" & EDateRange & "';"
                Case Else
                    tmpSQL = tmpSQL + "AND TransactionTable.InvoiceDate BETWEEN #" & SDateRange & "# AND "
                    tmpSQL = tmpSQL + "#" & EDateRange & "#;"
            End Select
        Else
            tmpSQL = tmpSQL + ";"
        End If

        cmd.CommandText = tmpSQL
        cmd.Parameters(0).Value = txtCliID.Text.Trim
        rdo = cmd.ExecuteReader()
        ' This sums the retainer amounts that invoices have drawn down, filtered by invoice date.
        dblRetainerForNullProject = 0
        While rdo.Read()
            If Not IsDBNull(rdo.Item("InvRetainerAmtApplied")) Then
                dblRetainerForNullProject += rdo.Item("InvRetainerAmtApplied")
            End If
        End While

        ' The remaining retainer balance is retainer paid minus retainer applied. For example, 500
        ' paid with 300 applied leaves 200, shown in lblClientRet.
        dblAmtOwedForClient = ClientPayment - dblRetainerForNullProject

        ' display the totals

        rdo.Close()

        cmd = Nothing

        ' Cost totals combine both labor kinds and both expense kinds. Total billable uses billed
        ' labor plus expense charge amounts.
        tmpCostTotalLabor = tmpCostNetLabor + tmpCostExtraLabor
        tmpCostTotalExpense = tmpNonBillExpense + tmpBillExpense
        tmpCostTotalCost = tmpCostTotalLabor + tmpCostTotalExpense
        tmpBillTotalLabor = tmpBillExtraLabor + tmpBillLabor
        tmpTotalBillable = tmpBillTotalLabor + tmpTotalExpense

        lblNetLaborCost.Text = FormatCurrency(tmpCostNetLabor, DecimalPlaces)
        lblExtraLaborCost.Text = FormatCurrency(tmpCostExtraLabor, DecimalPlaces)
        lblTotLbrCostAmt.Text = FormatCurrency(tmpCostTotalLabor, DecimalPlaces)
        lblNetLaborBillAmt.Text = FormatCurrency(tmpBillLabor, DecimalPlaces)
        lblExtraLaborAmt.Text = FormatCurrency(tmpBillExtraLabor, DecimalPlaces)
        lblTotLbrBillAmt.Text = FormatCurrency(tmpBillTotalLabor, DecimalPlaces)

        lblNonReimbExpCost.Text = FormatCurrency(tmpNonBillExpense, DecimalPlaces)
        lblReimbExpCost.Text = FormatCurrency(tmpBillExpense, DecimalPlaces)
        lblTotExpCostAmt.Text = FormatCurrency(tmpCostTotalExpense, DecimalPlaces)
        lblTotalCost.Text = FormatCurrency(tmpCostTotalCost, DecimalPlaces)
        lblTotExpBillAmt.Text = FormatCurrency(tmpTotalExpense, DecimalPlaces)
        lblTotAmtBillable.Text = FormatCurrency(tmpTotalBillable, DecimalPlaces)

        ' provide formatting to the numbers
        '----------------
        On Error Resume Next

        ' ClientPayment minus dblAmtOwedForClient equals the retainer applied. That amount is
        ' added to both billed totals because retainer-covered invoice amounts count as billed.
        tmpTotalBilled = tmpTotalBilled + (ClientPayment - dblAmtOwedForClient)
        dblNetAmountBilled = dblNetAmountBilled + (ClientPayment - dblAmtOwedForClient)

        lblTotAmtBilled.Text = FormatCurrency(tmpTotalBilled, DecimalPlaces)
        lblaHours.Text = FormatNumber(tmpAHours, DecimalPlaces)
        lblTEHours.Text = FormatNumber(tmpTEHours, DecimalPlaces)
        lblTotAmtPaid.Text = FormatCurrency(TmpInvoiceDate, DecimalPlaces)
        lblRetainerPaid.Text = FormatCurrency(ClientPayment, DecimalPlaces)
        lblClientRet.Text = FormatCurrency(dblAmtOwedForClient, DecimalPlaces)
        lblNetAmtBilled.Text = FormatCurrency(dblNetAmountBilled, DecimalPlaces)
        ' Amount owed is billed minus paid minus retainer applied. For example, 1000 invoiced with
        ' 300 retainer applied gives 1300 billed, and with 400 paid the amount owed is 1300 − 400
        ' − 300 = 600.
        lblTotalAmtOwed.Text = FormatCurrency(tmpTotalBilled - TmpInvoiceDate - (ClientPayment - dblAmtOwedForClient), DecimalPlaces)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        frmMain.DefInstance.sbFrmMain.Items(0).Text = ""

        Exit Sub

L0:
        ' For any error other than a type mismatch, the error is reported. The open reader is then
        ' closed with errors ignored, and the cursor is restored.
        If Err.Number = 13 Then
            Resume Next
        End If

        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_CalcClientTotals", False, True)

        On Error Resume Next
        rdo.Close()
        cmd = Nothing

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
    Private Sub fp_PopulateFilterCombos()

        Try

        Catch exc As System.Exception
            Call gp_ExceptionHandler(exc, False, True)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when at least one Client row already has the trimmed ID. In that case it warns
    ''' the user, then focuses the box and selects its text so the ID can be retyped. An error is
    ''' reported and the function returns its default, False.
    ''' </summary>
    Private Function fp_CheckDupeClientID(ByRef textID As System.Windows.Forms.TextBox) As Boolean
        ' DESCRIPTION:  This procedure will determine if the Client ID that
        '               the user just entered already exists.
        ' ASSUMPTIONS:  Takes as input the text from an ID field.
        '               User must have entered an ID first.
        ' RETURNS:      True or False
        ' PARAMETERS:   Control handle to send back the textID field
        ' EFFECTS:      None

        On Error GoTo L0

        Dim cmd As OleDbCommand
        Dim strSQL As String
        Dim strMsg As String
        Dim iCount As Short

        Call gp_cnGlobal(True)

        'build our command object using the SQL string.
        strSQL = "SELECT Count(ClientID) FROM Client " & "WHERE ClientID=?;"

        cmd = New OleDbCommand(strSQL, cnGlobal)
        cmd.Parameters.AddWithValue("@ClientID", VB.Trim(textID.Text))

        'execute the command
        iCount = cmd.ExecuteScalar

        If iCount > 0 Then
            strMsg = "You have entered a duplicate Client ID." & vbLf

            strMsg = strMsg & "Client ID must be a unique value."

            MessageBox.Show(strMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            textID.Focus()
            textID.SelectAll()
            fp_CheckDupeClientID = True
        Else
            fp_CheckDupeClientID = False
        End If

        cmd = Nothing
        Exit Function

L0:

        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_CheckDuprClientID", False, True)

    End Function

    ''' <summary>
    ''' Any nonzero MessageOn enables the not-found message.
    ''' </summary>
    Public Sub fp_ClientSearch(ByRef MessageOn As Short)

        ' search on the Company over any displayed letter
        CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text.Trim.Replace("#", "").Replace("$", "").Replace("%", "")

        ' The grid search is handed the ClientID, ClientCompany, ClientFName and ClientLName
        ' columns plus an empty string.
        Dim doesClientExists As Boolean = gp_FindRow(gridClient, CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "ClientID", "ClientCompany", "ClientFName", "ClientLName", "")

        ' With Option Strict Off, Not False is -1 and Not True is 0, so this is a bitwise And. For
        ' example, MessageOn = 1 with no match gives 1 And -1 = 1, and the message shows; a match
        ' gives 0, and nothing shows.
        If ((MessageOn And Not doesClientExists)) Then
            Dim sMsg As String = "That " & gs_Client_CusLabels(0) & " doesn't seem to be on file. If you have" & vbCrLf
            sMsg = sMsg & "set the filters, you can turn off the filters and then" & vbCrLf
            sMsg = sMsg & "try again." & vbCrLf

            MessageBox.Show(sMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' After the message, the search box is reset to the ClientID of the grid's active row
            ' when there is one.
            If gridClient.ActiveRow IsNot Nothing Then
                CType(TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = gridClient.ActiveRow.Cells("ClientID").Text
            End If
        End If
    End Sub

#End Region

End Class
