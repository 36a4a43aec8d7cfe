' Moves customer payments in both directions between the WELLEZA database (cnGlobal) and a MYOB
' company file reached over ODBC (myODBCConn). GetPayments reads MYOB payment lines and first
' pulls in any client or invoice they depend on, through clsBQClient and clsBQInvoices. It then
' inserts or updates WELLEZA Payment rows, keyed by MYOBLinkID. SendPayments reads WELLEZA Payment
' rows, writes them into MYOB's import tables and stores the highest MYOB CustomerPaymentID back
' as the link. In both methods an empty CheckID means a full run driven by sync settings, with
' progress display, cancel prompts and a closing time stamp, while a CheckID limits the run to one
' record and skips all three. Any exception is logged and ends the whole run before the time stamp
' is written.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Namespace BQPayment
''' <summary>
''' Builds on BQMYOBMain; the connections, provider flag, settings helpers and SQL builders used
''' below are reached without qualification, and none of them are declared in this class.
''' </summary>
Public Class clsBQPayment
    Inherits BQMYOBMain

    ''' <summary>
    ''' Pulls MYOB customer payments into WELLEZA one payment line at a time. objProg is written
    ''' even when CheckID is set (the linked invoice and client branches set its label), so callers
    ''' must always pass a form. CheckID is pasted into the SQL as a bare number, e.g. "42" gives "
    ''' WHERE ( CustomerPaymentID=42);".
    ''' </summary>
    Public Sub GetPayments(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim strSQL As String
        Dim rsTransaction As DataTable
        Dim rsTemp As DataTable
        Dim InvPaid As Boolean
        Dim strDate As String
        Dim strFilter As String
        Dim strUpdateType As String
        Dim strOverwrite As String
        Dim a As Integer
        Dim myID As String
        Dim myDate1 As String
        Dim myMethodOfPayment As String
        Dim myAmount As String
        Dim myRef As String
        Dim myMemo As String
        Dim myRetainer As String
        Dim mySaleID As String
        Dim myGUID As String
        Dim myClientNum As String
        Dim objBQInvoices As BQInvoices.clsBQInvoices
        Dim objBQClient As BQClient.clsBQClient

        Try
            ' Only a full run updates the progress form and honours the PAYMENT_GET_DONOT switch;
            ' a call with a CheckID always proceeds.
            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Payments"
                System.Windows.Forms.Application.DoEvents()

                ' The setting is compared with the text "True", so any other stored value,
                ' including the default "0", lets the run continue.
                If gf_GetSettings("MYOB", "PAYMENT_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If

            ' Read once per run; further down only the value "1" is tested, and it makes
            ' already-linked payments be left untouched.
            strOverwrite = gf_GetSettings("MYOB", "PAYMENT_GET_OVERWRITE", cnGlobal, "3")
            'Step 1 : Get all records that have been updated from myob
            strSQL = "SELECT * FROM CustomerPaymentLines"

            If CheckID = "" Then
                ' An empty filter from gf_BuildGetFilterString leaves the query unfiltered, so
                ' every payment line in MYOB is read.
                strFilter = gf_BuildGetFilterString("PAYMENT", cnGlobal)
            Else
                strFilter = " CustomerPaymentID=" & CheckID
            End If

            If strFilter <> "" Then
                strSQL = strSQL & " WHERE (" & strFilter & ")"
            End If

            strSQL = strSQL & ";"
            ' Querying lines rather than payment headers means a payment with several lines is
            ' visited several times; the link check further down decides what each repeat does.
            rsTemp = gf_GetDataTableMYOB(myODBCConn, strSQL, 0, 10, 500000, True)

            ' Returning here on Nothing also skips the MYOB_PAYMENT_LASTGET stamp at the end.
            If rsTemp Is Nothing Then
                Exit Sub
            Else
                If CheckID = "" Then
                    objProg.prgBar.Maximum = rsTemp.Rows.Count
                End If
                'Loop through the recordset and make the update in WELLEZA
                For a = 0 To rsTemp.Rows.Count - 1
                    If CheckID = "" Then
                        objProg.lblProgress.Text = "Receiving Payments " & CStr(a + 1) & " of " & rsTemp.Rows.Count.ToString
                        objProg.prgBar.Value = a + 1
                        System.Windows.Forms.Application.DoEvents()
                        ' DoEvents lets the form's cancel button set CancelStatus; answering Yes
                        ' raises the shared MYOBSyncCancelPressed flag and leaves without the time
                        ' stamp, answering No clears the request and carries on with this row.
                        If objProg.CancelStatus > 0 Then
                            If MessageBox.Show("Are you sure that you want to cancel?", "Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                                MYOBSyncCancelPressed = True
                                Exit Sub
                            Else
                                objProg.CancelStatus = 0
                            End If
                        End If

                    End If
                    ' Every per-row value is reset so nothing carries over from the previous line
                    ' when a branch jumps to label_Nxt early.
                    myID = ""
                    myGUID = ""
                    myDate1 = ""
                    myMethodOfPayment = ""
                    myAmount = ""
                    myRef = ""
                    myMemo = ""
                    myRetainer = "0"
                    mySaleID = ""
                    myClientNum = ""
                    InvPaid = False
                    ' strDate is a String, so Now is turned into text with the current culture; it
                    ' becomes LastUpdated on both insert and update.
                    strDate = Now
                    'Extract all the fields
                    myID = rsTemp.Rows(a).Item("CustomerPaymentID") & ""
                    mySaleID = rsTemp.Rows(a).Item("SaleID") & ""

                    ' myID is pasted unquoted, so it relies on CustomerPaymentID being numeric
                    ' text.
                    strSQL = "SELECT * FROM CustomerPayments WHERE CustomerPaymentID=" & myID
                    ' The header row supplies date, memo, card, method and total. A Nothing result
                    ' skips the line, while a table with no rows makes Rows(0) below throw and
                    ' ends the run through the Catch.
                    rsTransaction = gf_GetDataTableMYOB(myODBCConn, strSQL, 0, 10, 500000, True)

                    If rsTransaction Is Nothing Then
                        'Skip it
                        GoTo label_Nxt
                    End If


                    ' A line with no SaleID keeps InvPaid False and goes straight on to use the
                    ' header's total payment.
                    If mySaleID <> "" Then
                        strSQL = "SELECT InvoiceStatusID FROM Sales WHERE SaleID=" & mySaleID
                        strUpdateType = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn) & ""
                        ' Only a sale whose status is "CR" lets the line be imported now; any
                        ' other status runs GetInvoices for that SaleID and skips this payment
                        ' line for the current run.
                        If strUpdateType = "CR" Then
                            InvPaid = True
                        Else

                            'Need to Sync this invoice first
                            objProg.lblProgress.Text = "Processing Linked Invoice..."
                            objBQInvoices = New BQMYOBIntegration90.BQInvoices.clsBQInvoices
                            objBQInvoices.GetInvoices(objProg, mySaleID)
                            objBQInvoices = Nothing

                            GoTo label_Nxt

                        End If
                    End If

                    ' A fresh GUID is made for every line, but it is stored only when the row is
                    ' inserted; updates keep the existing PayID.
                    myGUID = System.Guid.NewGuid().ToString() 'New GUID
                    myDate1 = rsTransaction.Rows(0).Item("TransactionDate") & ""
                    myMemo = rsTransaction.Rows(0).Item("Memo") & ""
                    myClientNum = rsTransaction.Rows(0).Item("CardRecordID") & ""

                    ' CardRecordID is the MYOB card; when no WELLEZA client carries it as
                    ' MYOBLinkID, GetClients is run for it so the ClientID lookup below can find a
                    ' match.
                    If gf_FindLinkinBQ(cnGlobal, "Client", myClientNum, "MYOBLinkID", "NUMBER") = False Then
                        'Need to Sync this Client first
                        objProg.lblProgress.Text = "Processing Linked Client..."
                        objBQClient = New BQMYOBIntegration90.BQClient.clsBQClient
                        objBQClient.GetClients(objProg, myClientNum)
                        objBQClient = Nothing
                    End If

                    'Get the WELLEZA ClientID
                    strSQL = "SELECT ClientID FROM Client WHERE MYOBLinkID=" & myClientNum
                    ' myClientNum now holds the WELLEZA ClientID instead of the MYOB card ID; an
                    ' unmatched card leaves it empty.
                    myClientNum = gf_ExecuteQueryScalar(strSQL, cnGlobal) & ""
                    myMethodOfPayment = rsTransaction.Rows(0).Item("MethodOfPaymentID") & ""
                    'Convert this to a WELLEZA number
                    strSQL = "SELECT PaymentMethod FROM PaymentMethods WHERE PaymentMethodID=" & myMethodOfPayment
                    ' The MYOB method ID is first turned into its name, then the name into a
                    ' WELLEZA code; e.g. "EFTPOS" becomes "8", while a name outside the six
                    ' listed, or an empty result, becomes "5".
                    myMethodOfPayment = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn) & ""

                    If myMethodOfPayment = "Cash" Then
                        myMethodOfPayment = "2"
                    ElseIf myMethodOfPayment = "Cheque" Then
                        myMethodOfPayment = "1"
                    ElseIf myMethodOfPayment = "Credit Card" Then
                        myMethodOfPayment = "7"
                    ElseIf myMethodOfPayment = "Debit Card" Then
                        myMethodOfPayment = "6"
                    ElseIf myMethodOfPayment = "Money Order" Then
                        myMethodOfPayment = "9"
                    ElseIf myMethodOfPayment = "EFTPOS" Then
                        myMethodOfPayment = "8"
                    Else
                        myMethodOfPayment = "5"
                    End If
                    'ONLY PAY THE ACTUAL AMOUNT OF THE INVOICE. We do not want to store the amount given to the invoice.
                    If InvPaid = True Then
                        'Pay the cost of the invoice
                        myMethodOfPayment = "C"
                        ' For a "CR" invoice the method code above is replaced by "C", and the
                        ' amount is the outstanding balance of the payment's "CR" sales together
                        ' rather than what the customer paid, so each of its lines gives the same.
                        strSQL = "SELECT SUM(OutstandingBalance) FROM Sales WHERE InvoiceStatusID='CR' AND SaleID IN (SELECT SaleID FROM CustomerPaymentLines WHERE CustomerPaymentID=?)"
                        ' myID is passed as the value for the ? placeholder rather than pasted
                        ' into the text.
                        myAmount = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn, myID) & ""
                        ' The sum is stored without its sign, e.g. "-120.50" becomes "120.50"; a
                        ' NULL sum gives an empty amount.
                        If myAmount.StartsWith("-") Then myAmount = myAmount.Substring(1)
                    Else
                        myAmount = rsTransaction.Rows(0).Item("TotalCustomerPayment") & ""
                    End If
                    myRef = rsTransaction.Rows(0).Item("PaymentCardNumber") & ""
                    ' Every imported payment is written with PayRetainer -1, the value
                    ' SendPayments reads as its miscellaneous-sale path; the "0" set at the top of
                    ' the loop never reaches the database.
                    myRetainer = "-1"

                    'DETERMINE IF THIS CAN BE FOR INSERT OR FOR UPDATE
                    If gf_FindLinkinBQ(cnGlobal, "Payment", myID, "MYOBLinkID", "NUMBER") = False Then
                        strUpdateType = "New"
                    Else
                        strUpdateType = "Update"
                        If strOverwrite = "1" Then GoTo label_Nxt
                    End If

                    If strUpdateType = "New" Then

                        strSQL = "INSERT INTO Payment(PayID,PayDate,PayAmt,PayMethod,PayRef,"
                        strSQL = strSQL & "PayMemo,PayRetainer,ClientID,LastUpdated,MYOBLinkID)"
                        strSQL = strSQL & " VALUES("
                        ' GUID, date and key values are formatted for bqDataProvider, while money,
                        ' text and the retainer flag always use the "JET" format.
                        strSQL = strSQL & gf_AppendSQLInsertString(myGUID, "Guid", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertStringWithDate(myDate1, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myAmount, "Currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myMethodOfPayment, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myRef, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myMemo, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myRetainer, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myClientNum, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertStringWithDate(strDate, "Date2", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myID, "number", bqDataProvider) & ""
                        strSQL = strSQL & ");"
                        'Insert it
                        gf_ExecuteQuery(strSQL, cnGlobal)

                        ' Each new payment also gets a TransactionTable row tied to it by PayID =
                        ' myGUID, with ProjectID '{CLIENT RETAINER}', invoice number '0' and the
                        ' payment date as both transaction and invoice date; the update branch
                        ' never touches this row.
                        strSQL = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                        strSQL = strSQL & "TransactionInvNum,TransactionPayAmtApplied,"
                        strSQL = strSQL & "PayID,LastUpdated)"
                        strSQL = strSQL & " VALUES("
                        strSQL = strSQL & gf_AppendSQLInsertString(System.Guid.NewGuid.ToString, "Guid", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myClientNum, "String", "JET") & ","
                        strSQL = strSQL & "'{CLIENT RETAINER}',"
                        strSQL = strSQL & gf_AppendSQLInsertStringWithDate(myDate1, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertStringWithDate(myDate1, "Date", bqDataProvider) & ","
                        strSQL = strSQL & "'0',"
                        strSQL = strSQL & gf_AppendSQLInsertString(myAmount, "Currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(myGUID, "Guid", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertStringWithDate(strDate, "Date2", bqDataProvider) & ""
                        strSQL = strSQL & ");"
                        'Insert it
                        gf_ExecuteQuery(strSQL, cnGlobal)

                    Else
                        ' The update matches on MYOBLinkID, so every WELLEZA payment carrying this
                        ' MYOB ID is rewritten, while PayID and the TransactionTable amount stay
                        ' as they were.
                        strSQL = "UPDATE Payment SET "
                        strSQL = strSQL & gf_AppendSQLUpdateStringWithDate("PayDate", myDate1, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLUpdateString("PayMethod", myMethodOfPayment, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLUpdateString("PayAmt", myAmount, "Currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLUpdateString("PayRef", myRef, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLUpdateString("PayMemo", myMemo, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLUpdateString("PayRetainer", myRetainer, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLUpdateString("ClientID", myClientNum, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLUpdateStringWithDate("LastUpdated", strDate, "Date2", bqDataProvider) & ""
                        strSQL = strSQL & " WHERE ( MYOBLinkID = " & myID & ");"

                        'Update the Payment
                        gf_ExecuteQuery(strSQL, cnGlobal)

                    End If
' Jump target for skipped lines; it sits inside the loop so Next a still runs.
label_Nxt:
                Next a
            End If

            ' Only full runs that reach this point stamp MYOB_PAYMENT_LASTGET; single-record
            ' calls, cancellations, Nothing results and errors all leave the last-get time as it
            ' was.
            If CheckID = "" Then
                gf_TimeStampSync("MYOB_PAYMENT_LASTGET", cnGlobal)
            End If


        Catch ex As Exception
            ' Only the message is logged; the caller gets no sign that the run stopped early.
            WriteToLogFile("Error in Transferring Payments:" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Pushes WELLEZA payments to MYOB through its import tables. A retainer payment becomes one
    ''' miscellaneous sale; any other payment becomes one receive-payment line per TransactionTable
    ''' row sharing its PayID. objProg is written on the linked client and invoice paths even when
    ''' CheckID is set.
    ''' </summary>
    Public Sub SendPayments(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Dim sBankAccount As String
        Dim sDate As String
        Dim lAmount As String
        Dim sMemo As String
        Dim sPayMethod As String
        Dim sClientID As String
        Dim sNumber As String
        Dim strSQL As String
        Dim rsTemp As DataTable
        Dim a As Integer
        Dim strFilter As String
        Dim strUpdateType As String
        Dim strOverwrite As String
        Dim myDate1 As Date
        Dim sClientFirstName As String
        Dim objBQClient, objClient As BQClient.clsBQClient
        Dim lBQClient As String
        Dim lTransactionType As String
        Dim rsTrans As DataTable
        Dim b As Short
        Dim lDependantInvoice As String
        Dim lDependantInvoiceKey As String
        Dim objBQInvoice, objInvoice As BQInvoices.clsBQInvoices
        Dim AddedOK As Boolean
        Dim lMYOBPayID As String
        Dim lMYOBKey As String

        Dim lBQPayID As String

        Try

            If CheckID = "" Then
                objProg.lblProgress.Text = "Processing Payments"
                System.Windows.Forms.Application.DoEvents()

                If gf_GetSettings("MYOB", "PAYMENT_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If
            strOverwrite = gf_GetSettings("MYOB", "PAYMENT_SEND_OVERWRITE", cnGlobal, "3")
            strSQL = "SELECT * FROM Payment "

            If CheckID = "" Then
                ' An empty filter from gf_BuildSendFilterString sends every Payment row; with a
                ' CheckID the filter is the PayID GUID in the provider's own syntax.
                strFilter = gf_BuildSendFilterString("PAYMENT", cnGlobal, bqDataProvider)
            Else
                strFilter = gf_AppendSQLUpdateString("PayID", CheckID, "Guid", bqDataProvider)
            End If

            If strFilter <> "" Then
                strSQL = strSQL & " WHERE (" & strFilter & ")"
            End If

            strSQL = strSQL & ";"
            rsTemp = gf_GetDataTable(cnGlobal, strSQL, 0, 10, 500000, True)

            If rsTemp Is Nothing Then
                Exit Sub
            Else
                If CheckID = "" Then
                    objProg.prgBar.Maximum = rsTemp.Rows.Count
                End If
                For a = 0 To rsTemp.Rows.Count - 1
                    If CheckID = "" Then
                        objProg.lblProgress.Text = "Sending Payments " & CStr(a + 1) & " of " & rsTemp.Rows.Count.ToString
                        objProg.prgBar.Value = a + 1
                        System.Windows.Forms.Application.DoEvents()
                        If objProg.CancelStatus > 0 Then
                            If MessageBox.Show("Are you sure that you want to cancel?", "Alert", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                                MYOBSyncCancelPressed = True
                                Exit Sub
                            Else
                                objProg.CancelStatus = 0
                            End If
                        End If

                    End If
                    ' Per-row values are reset for the same reason as in GetPayments: early jumps
                    ' to label_Nxt must not leave old values behind.
                    lMYOBKey = ""
                    sBankAccount = ""
                    sDate = ""
                    lAmount = ""
                    sMemo = ""
                    sPayMethod = ""
                    sClientID = ""
                    sClientFirstName = ""
                    sNumber = ""
                    lDependantInvoice = ""

                    'DETERMINE IF THIS CAN BE FOR INSERT OR FOR UPDATE
                    lBQPayID = rsTemp.Rows(a).Item("PayID").ToString

                    ' A payment is sent only if it has no MYOBLinkID, or if its MYOBLinkID no
                    ' longer exists as a CustomerPaymentID in MYOB; one still present there is
                    ' skipped, so WELLEZA edits to it are not resent. Every row that gets past
                    ' this test is "New".
                    lMYOBKey = rsTemp.Rows(a).Item("MYOBLinkID") & ""

                    If lMYOBKey = "" Then
                        strUpdateType = "New"
                    Else
                        'CHECK IF IT ALREADY EXISTS IN MYOB
                        If gf_FindLinkinMYOB(myODBCConn, "CustomerPayments", lMYOBKey, "CustomerPaymentID", "NUMBER") = False Then
                            'If not then add it but if overwrite then skip it also.
                            strUpdateType = "New"
                        Else
                            GoTo label_Nxt
                        End If
                    End If
                    'SET RECEIVE FROM ACCOUNT
                    sBankAccount = gf_GetSettings("MYOB", "PAYMENT_SEND_DEPOSIT_ACCOUNT", cnGlobal, "")
                    ' Exit Sub leaves before the LASTSEND timestamp below, so the next send offers
                    ' these payments again.
                    If sBankAccount = "" Then
                        ' The check runs inside the loop after the skip test, so a run in which
                        ' every payment is already in MYOB never shows this message.
                        MessageBox.Show("You need to specify a Deposit Account For Transferring Payments in the Sync Settings Form!", "WELLEZA--MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                    'EXTRACT VARIABLES FROM TABLE
                    myDate1 = rsTemp.Rows(a).Item("PayDate") & ""
                    ' PayDate goes to a Date through its text form and back to a short date string
                    ' in the current culture, and that text is what SaleDate or ReceiptDate
                    ' receives; an empty PayDate throws and ends the run.
                    sDate = myDate1.ToShortDateString()
                    lAmount = rsTemp.Rows(a).Item("PayAmt") & ""
                    sMemo = rsTemp.Rows(a).Item("PayMemo") & ""
                    sPayMethod = rsTemp.Rows(a).Item("PayMethod") & ""

                    ' This reverse mapping covers only "1", "2", "6" and "7"; codes such as "8",
                    ' "9", "5" or "C" all go to MYOB as "Other".
                    If sPayMethod = "1" Then
                        sPayMethod = "Cheque"
                    ElseIf sPayMethod = "2" Then
                        sPayMethod = "Cash"
                    ElseIf sPayMethod = "6" Then
                        sPayMethod = "Debit Card"
                    ElseIf sPayMethod = "7" Then
                        sPayMethod = "Credit Card"
                    Else
                        sPayMethod = "Other"
                    End If

                    sClientID = rsTemp.Rows(a).Item("ClientID") & ""

                    'Locate this ClientID in MYOB
                    strSQL = "SELECT MYOBLinkID FROM Client WHERE ClientID='" & Replace(sClientID, "'", "''") & "';"
                    lBQClient = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                    ' If the client has no link, or its linked customer is missing from MYOB,
                    ' SendClients runs for it and the same query is repeated to pick up the new
                    ' link.
                    If lBQClient = "" Then
                        objProg.lblProgress.Text = "Processing Linked Customer/Client..."
                        'Need to Sync this Client first
                        objBQClient = New BQClient.clsBQClient
                        objBQClient.SendClients(objProg, sClientID)
                        objBQClient = Nothing
                        lBQClient = gf_ExecuteQueryScalar(strSQL, cnGlobal)
                    Else
                        If gf_FindLinkinMYOB(myODBCConn, "Customers", lBQClient, "CustomerID", "NUMBER") = False Then
                            objProg.lblProgress.Text = "Processing Linked Customer/Client..."
                            'Need to add this client first
                            objClient = New BQClient.clsBQClient
                            objClient.SendClients(objProg, sClientID)
                            objClient = Nothing
                            lBQClient = gf_ExecuteQueryScalar(strSQL, cnGlobal)
                        End If
                    End If


                    ' sClientID is reused from here on to hold the MYOB name: LastName for an
                    ' individual ("Y"), Name otherwise, paired with FirstName in the import's
                    ' CoLastName and FirstName columns.
                    strSQL = "SELECT IsIndividual FROM Customers WHERE CustomerID=" & lBQClient
                    lTransactionType = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn) & ""

                    If lTransactionType = "Y" Then
                        'CUSTOMER NAME
                        strSQL = "SELECT LastName FROM Customers WHERE CustomerID=" & lBQClient
                        sClientID = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn) & ""
                    Else
                        'CUSTOMER NAME
                        strSQL = "SELECT Name FROM Customers WHERE CustomerID=" & lBQClient
                        sClientID = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn) & ""
                    End If
                    'CUSTOMER FIRST NAME
                    strSQL = "SELECT FirstName FROM Customers WHERE CustomerID=" & lBQClient
                    sClientFirstName = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn) & ""

                    'DETERMINE IF THIS A SALE OR A PAYMENT.
                    If rsTemp.Rows(a).Item("PayRetainer") & "" = "-1" Then
                        'Add SALE
                        lDependantInvoice = "0"
                        '- doesn't put anything into CustomerPayment table
                        strSQL = "INSERT INTO Import_Miscellaneous_Sales(FirstName,CoLastName,AccountNumber,SaleDate,"
                        strSQL = strSQL & "AmountPaid,PaymentMethod,Memo,IncTaxAmount,ExTAxAmount,InvoiceNumber"
                        strSQL = strSQL & ") VALUES ("
                        strSQL = strSQL & gf_AppendSQLInsertString(sClientFirstName, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(sBankAccount, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(sDate, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(lAmount, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(sPayMethod, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(sMemo, "String", "JET") & ","
                        ' IncTaxAmount and ExTaxAmount are written as literal 0, and InvoiceNumber
                        ' is "0".
                        strSQL = strSQL & "0,0,"
                        strSQL = strSQL & gf_AppendSQLInsertString(lDependantInvoice, "String", "JET") & ""
                        strSQL = strSQL & ");"
                        'CREATE THE PAYMENT
                        If gf_ExecuteQueryODBC(strSQL, myODBCConn) Then
                            'We must now update the PayID in WELLEZA with the Sale ID from MYOB
                            If strUpdateType = "New" Then

                                'Get MYOBLinkID
                                strSQL = "SELECT MAX(CustomerPaymentID) FROM CustomerPayments;"
                                ' The highest CustomerPaymentID is stored as this payment's link;
                                ' Long.Parse normalises the text, e.g. "0057" gives "57", and text
                                ' that is not a whole number throws into the Catch.
                                lMYOBPayID = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn)

                                If lMYOBPayID <> "" Then
                                    lMYOBPayID = CStr(Long.Parse(lMYOBPayID))

                                    'You can only update an ODBC select if you have specified ALL the keys
                                    'in the select table - in this case that requires CustomerPaymentID = and AccountNumber
                                    strSQL = "UPDATE Payment SET MYOBLinkID =" & lMYOBPayID
                                    'Attach correct key for WELLEZA database type
                                    If bqDataProvider <> "JET" Then
                                        ' Non-JET providers get the GUID as a quoted '{...}'
                                        ' string, JET gets a {guid {...}} literal.
                                        strSQL = strSQL & " WHERE PayID = '{" & lBQPayID & "}';"
                                    Else
                                        strSQL = strSQL & " WHERE PayID = {guid {" & lBQPayID & "}};"
                                    End If
                                    'Update it
                                    gf_ExecuteQuery(strSQL, cnGlobal)

                                End If

                            End If


                        End If

                        GoTo label_Nxt
                    Else

                        'GET EACH LINE ITEM FROM THE CUSTOMERPAYMENTS TABLE
                        AddedOK = False
                        ' sNumber is never filled, so CustomersNumber is always blank in the
                        ' import.
                        sNumber = ""

                        ' Each TransactionTable row carrying this PayID is one application of the
                        ' payment to an invoice, and each becomes one import line.
                        strSQL = "SELECT * FROM TransactionTable"
                        If bqDataProvider <> "JET" Then
                            strSQL = strSQL & " WHERE PayID = '{" & lBQPayID & "}';"
                        Else
                            strSQL = strSQL & " WHERE PayID = {guid {" & lBQPayID & "}};"
                        End If
                        rsTrans = gf_GetDataTable(cnGlobal, strSQL, 0, 10, 500000, True)

                        For b = 0 To rsTrans.Rows.Count - 1
                            ' The amount for each line is that row's amount applied, not the
                            ' payment total read from PayAmt.
                            lAmount = rsTrans.Rows(b).Item("TransactionPayAmtApplied")
                            lDependantInvoice = rsTrans.Rows(b).Item("TransactionInvNum") & ""
                            ' The invoice's own transaction is the row with the same invoice
                            ' number and no PayID; its TransactionID is the key SendInvoices
                            ' takes, and its MYOBLinkID shows whether the invoice is already in
                            ' MYOB.
                            strSQL = "SELECT TransactionID From TransactionTable WHERE TransactionInvNum='" & Replace(lDependantInvoice, "'", "''") & "'"
                            strSQL = strSQL & " AND PayID IS NULL;"
                            lDependantInvoiceKey = gf_ExecuteQueryScalar(strSQL, cnGlobal) & ""

                            'LOOK UP MYOBLINKID FOR THAT INVOICE
                            strSQL = "SELECT MYOBLinkID FROM TransactionTable WHERE TransactionInvNum='" & Replace(lDependantInvoice, "'", "''") & "'"
                            strSQL = strSQL & " AND TransactionID = '{" & lDependantInvoiceKey & "}';"

                            lBQClient = gf_ExecuteQueryScalar(strSQL, cnGlobal)

                            ' Linked invoices are sent first only on a full run; with a CheckID
                            ' the line is imported whether or not the invoice has a MYOB link.
                            If CheckID = "" Then
                                If lBQClient = "" Then
                                    objProg.lblProgress.Text = "Processing Linked Invoice..."
                                    'Need to add this invoice first
                                    objBQInvoice = New BQInvoices.clsBQInvoices
                                    ' After SendInvoices the MYOBLinkID query is run again to read
                                    ' any link it created.
                                    objBQInvoice.SendInvoices(objProg, lDependantInvoiceKey)
                                    objBQInvoice = Nothing
                                    lBQClient = gf_ExecuteQueryScalar(strSQL, cnGlobal)
                                Else
                                    If gf_FindLinkinMYOB(myODBCConn, "Sales", lBQClient, "SaleID", "NUMBER") = False Then
                                        objProg.lblProgress.Text = "Processing Linked Invoice..."
                                        'Need to Sync this invoice first
                                        objInvoice = New BQInvoices.clsBQInvoices
                                        objInvoice.SendInvoices(objProg, lDependantInvoiceKey)
                                        objInvoice = Nothing
                                        lBQClient = gf_ExecuteQueryScalar(strSQL, cnGlobal)
                                    End If
                                End If
                            End If

                            'Now add the create line
                            strSQL = "INSERT INTO Import_Receive_Payments(FirstName,CoLastName,DepositAccount,ReceiptDate,"
                            strSQL = strSQL & "AmountApplied,PaymentMethod,Memo,CustomersNumber,InvoiceNumber"
                            strSQL = strSQL & ") VALUES ("
                            strSQL = strSQL & gf_AppendSQLInsertString(sClientFirstName, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(sBankAccount, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(sDate, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(lAmount, "Number", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(sPayMethod, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(sMemo, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(sNumber, "String", "JET") & ","
                            strSQL = strSQL & gf_AppendSQLInsertString(lDependantInvoice, "String", "JET") & ""
                            strSQL = strSQL & ");"
                            'CREATE THE LINE ITEM
                            AddedOK = gf_ExecuteQueryODBC(strSQL, myODBCConn)
                            'We must now update the PayID in WELLEZA with the Sale ID from MYOB
                            If strUpdateType = "New" Then

                                'Get MYOBLinkID
                                strSQL = "SELECT MAX(CustomerPaymentID) FROM CustomerPayments;"
                                lMYOBKey = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn)

                                If lMYOBKey <> "" Then

                                    lMYOBKey = CStr(Long.Parse(lMYOBKey))

                                    'You can only update an ODBC select if you have specified ALL the keys
                                    'in the select table - in this case that requires CustomerPaymentID = and CardRecordID -
                                    'this duplicates the cardrecordid in the select table.
                                    strSQL = "UPDATE TransactionTable SET MYOBLinkID =" & lMYOBKey
                                    'Attach correct key for WELLEZA database type
                                    If bqDataProvider <> "JET" Then
                                        strSQL = strSQL & " WHERE PayID = '{" & lBQPayID & "}' AND TransactionInvNum = '" & Replace(lDependantInvoice, "'", "''") & "';"
                                    Else
                                        strSQL = strSQL & " WHERE PayID = {guid {" & lBQPayID & "}} AND TransactionInvNum = '" & Replace(lDependantInvoice, "'", "''") & "';"
                                    End If
                                    'Update it
                                    gf_ExecuteQuery(strSQL, cnGlobal)

                                End If

                            End If

                        Next b

                        ' With no TransactionTable rows for the payment, AddedOK stays False, so
                        ' nothing is imported and no link is written.
                        If AddedOK Then
                            'We must now update the PayID in WELLEZA with the Sale ID from MYOB
                            If strUpdateType = "New" Then

                                'Get MYOBLinkID
                                strSQL = "SELECT MAX(CustomerPaymentID) FROM CustomerPayments;"
                                lMYOBPayID = gf_ExecuteQueryScalarODBC(strSQL, myODBCConn)

                                If lMYOBPayID <> "" Then
                                    lMYOBPayID = CStr(Long.Parse(lMYOBPayID))

                                    'You can only update an ODBC select if you have specified ALL the keys
                                    'in the select table - in this case that requires CustomerPaymentID = and AccountNumber
                                    strSQL = "UPDATE Payment SET MYOBLinkID =" & lMYOBPayID
                                    'Attach correct key for WELLEZA database type
                                    If bqDataProvider <> "JET" Then
                                        strSQL = strSQL & " WHERE PayID = '{" & lBQPayID & "}';"
                                    Else
                                        strSQL = strSQL & " WHERE PayID = {guid {" & lBQPayID & "}};"
                                    End If
                                    'Update it
                                    gf_ExecuteQuery(strSQL, cnGlobal)

                                End If

                            End If
                        End If
                    End If
' Jump target for skipped payments; it sits inside the loop so Next a still runs.
label_Nxt:
                Next a
            End If

            ' As in GetPayments, only a full run that reaches this point stamps
            ' MYOB_PAYMENT_LASTSEND; a missing deposit account, a cancellation or an error leaves
            ' it unchanged.
            If CheckID = "" Then
                gf_TimeStampSync("MYOB_PAYMENT_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            WriteToLogFile("Error in Transferring Payments:" & vbCrLf & ex.Message)
        End Try
    End Sub

End Class
End Namespace
