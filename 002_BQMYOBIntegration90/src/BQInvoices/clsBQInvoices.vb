' Moves sales invoices both ways between the local database on cnGlobal and the accounting data
' file on myODBCConn. The MYOBLinkID columns hold the accounting-side ID that ties each local row
' to its counterpart. GetInvoices reads Sales rows and, for each sale, calls GetProjectAndClient
' to resolve jobs and client, EnterInvoicePayment plus inline inserts to record receipts,
' EnterJointInvoice for sales spread over several jobs of one customer, and GetInvoiceDetails for
' the lines of a new single-header sale. SendInvoices goes the other way: it writes unlinked local
' invoices into Import_Miscellaneous_Sales, stores the new SaleID back, and then hands each
' invoice's payments to clsBQPayment. Both public entry points run as a progress-tracked batch
' with cancel, settings and a sync timestamp when CheckID is empty, or for one record when it is
' set, and both log and stop on the first exception.
Imports BQMYOBIntegration90.BQMYOBMain
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Math
Imports BQMYOBIntegration90.BQProject
Imports BQMYOBIntegration90.BQClient
Imports BQMYOBIntegration90.BQPayment

Namespace BQInvoices
''' <summary>
''' The methods keep no fields of their own; they work through the shared names cnGlobal (an OleDb
''' connection, as its use on an OleDbCommand shows), myODBCConn (an ODBC connection),
''' bqDataProvider and the MYOBSyncCancelPressed flag, so every call runs straight against the live
''' connections.
''' </summary>
Public Class clsBQInvoices
    Inherits BQMYOBMain

    ''' <summary>
    ''' With an empty CheckID this imports every sale in status O, C or OR that passes the
    ''' configured filter, drives objProg, honours cancel and stamps MYOB_INV_LASTGET. With a
    ''' CheckID the value is taken as one SaleID and the progress form is not touched here, though
    ''' GetProjectAndClient can still write to objProg when it imports a missing job, so objProg
    ''' must not be Nothing. Sales already present are not re-inserted; only their receipts are
    ''' revisited, unless the overwrite setting says to skip them.
    ''' </summary>
    Public Sub GetInvoices(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        'BQ--MYOB Sync
        Try
            Dim sInvoiceClientID As String
            Dim drTrans As DataTable
            ' Amounts stay as text and are parsed with Double.Parse only where arithmetic is done,
            ' so a blank value that reaches a parse throws and ends the whole import through the
            ' outer Catch.
            Dim sTransactionPaidAmount, sExpAmt, sDueDate, sTransActionType, sBQDate, sFilter, sResetOverwriteSetting, sPayFound As String
            Dim sTransactionManInvMiscAmt, sTransactionManInvPaidToday, sMYOBLinkID As String
            Dim i As Integer
            Dim sPayID, sPayTranAmount, sJointInvoice, sProjectID, sTotalLines, sTotalTax, sSQL, sInvoiceDate As String
            Dim sTransactionID, sIncAmt, sTransactionInvDiscount, sTransactionInvNum As String
            Dim sTransactionInvSendBillFlag As Char
            Dim sTransactionJointInv, sTaxInclusiveFreight, sTransInvBillAmt, sMemo, sInvoiceNumber As String
            Dim tempArrayList As ArrayList
            Dim sAmountCredit, sAmountPaid, sProjectLink As String

            'BQ--MYOB Sync: Validate to do not sync
            If CheckID = "" Then
                ' Progress text and the do-not-sync check run only in batch mode; a single-record
                ' sync skips both.
                objProg.lblProgress.Text = "Processing Invoices"
                ' DoEvents lets the form repaint and lets a press of its cancel button be recorded
                ' before the long query starts.
                System.Windows.Forms.Application.DoEvents()
                ' When INV_GET_DONOT reads "True" the batch import does nothing at all, not even
                ' the timestamp; the default "0" lets it go on.
                If gf_GetSettings("MYOB", "INV_GET_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If

            'BQ--MYOB Sync: Get OverwriteMYOB settings for transaction link/test_if_overwrite_MYOB flag
            '//////////////////////////////////////////////////////////////////////
            'call all invoices
            '//////////////////////////////////////////////////////////////////////
            sResetOverwriteSetting = gf_GetSettings("MYOB", "INV_GET_OVERWRITE", cnGlobal, "3")

            'Get all transaction from MYOB
            sSQL = "SELECT * FROM Sales WHERE InvoiceStatusID IN ('O','C','OR')"
            'If we are not syncing a single transaction then get the filter list
            If CheckID = "" Then
                ' The batch filter comes from gf_BuildGetFilterString for "INV"; an empty result
                ' means every sale in the three statuses is read.
                sFilter = gf_BuildGetFilterString("INV", cnGlobal)
            Else
                ' CheckID is placed unquoted into the SQL, so it has to be a numeric SaleID.
                sFilter = " SaleID=" & CheckID
            End If
            'Add the filter to the data statement if it is NOT blank
            If sFilter <> "" Then
                ' The parentheses keep any OR inside the filter from escaping the status test: a
                ' filter "A OR B" gives "... IN (...) AND (A OR B)", not a query that matches
                ' every row where B holds.
                sSQL = sSQL & " AND (" & sFilter & ")"
            End If

            sSQL = sSQL & ";"
            ' A Nothing result ends the import here, before the timestamp, so MYOB_INV_LASTGET is
            ' left as it was.
            drTrans = gf_GetDataTableMYOB(myODBCConn, sSQL, 0, 10, 500000, True)
            If drTrans Is Nothing Then Exit Sub

            'Set the progress meter
            If CheckID = "" Then
                ' The bar counts sales one at a time, so its maximum is the row count and its
                ' value runs from 1 up to that count.
                objProg.prgBar.Maximum = drTrans.Rows.Count()
            End If
            ' Each pass handles one accounting sale: it works out client and jobs, records
            ' receipts, then writes the header and lines if the sale is new.
            For i = 0 To drTrans.Rows.Count() - 1
                If CheckID = "" Then
                    objProg.lblProgress.Text = "Receiving Invoices " & (i + 1).ToString & " of " & drTrans.Rows.Count().ToString
                    objProg.prgBar.Value = i + 1
                    System.Windows.Forms.Application.DoEvents()
                    'Check to see if the cancel button has been pressed
                    If objProg.CancelStatus > 0 Then
                        ' On Yes the shared MYOBSyncCancelPressed flag is raised for the caller
                        ' and the method leaves without stamping the sync date.
                        If Windows.Forms.MessageBox.Show("Are you sure that you want to cancel?", "Alert", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            MYOBSyncCancelPressed = True
                            Exit Sub
                        Else
                            ' On No the cancel request is cleared, so the question is not asked
                            ' again until the button is pressed anew.
                            objProg.CancelStatus = 0
                        End If
                    End If
                End If

                ' Every per-sale variable is reset here because they are all declared once outside
                ' the loop; a sale that jumps to NextTransaction part-way would otherwise pass its
                ' values to the next sale.
                sTransactionID = ""
                sInvoiceClientID = ""
                sProjectID = ""
                sInvoiceDate = ""
                sDueDate = ""
                sPayID = ""
                sIncAmt = ""
                sTransactionInvNum = ""
                sTransInvBillAmt = ""
                sTransactionJointInv = ""
                sMYOBLinkID = ""
                sMemo = ""
                sInvoiceNumber = ""
                sTotalTax = ""
                sTotalLines = ""
                sTaxInclusiveFreight = ""
                ' sJointInvoice starts as "False" so the joint-invoice branches below, which test
                ' only for "True" or "Update", do nothing when the sale has no receipts.
                sJointInvoice = "False"
                sTransactionInvDiscount = ""
                ' Now() becomes text by implicit conversion and is written as LastUpdated on every
                ' row this sale produces.
                sBQDate = Now()
                sTransactionPaidAmount = "0"
                sTransactionManInvMiscAmt = "0"
                sTransactionManInvPaidToday = "0"
                sExpAmt = "0"
                sPayTranAmount = "0"

                ' SaleID becomes the link value; appending "" turns a DBNull into an empty string
                ' instead of throwing.
                sMYOBLinkID = drTrans.Rows(i).Item("SaleID") & ""
                ' InvoiceTypeID decides further down whether the totals go to the service or to
                ' the expense columns.
                sTransActionType = drTrans.Rows(i).Item("InvoiceTypeID") & ""

                ' Any header row (PayID IS NULL) holding this number in MYOBLinkID counts as
                ' already imported.
                sSQL = "SELECT COUNT(*) FROM TransactionTable WHERE MYOBLinkID=" & sMYOBLinkID & " AND PayID IS NULL"
                ' The count comes back as text, so "0" means the sale was never imported and any
                ' other value means a local header already exists.
                sPayFound = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""

                ' An existing sale is skipped outright only when INV_GET_OVERWRITE is "1". With
                ' any other value, including the default "3", the loop goes on so new receipts are
                ' recorded, while the header insert is held back further down.
                If sPayFound <> "0" Then
                    If sResetOverwriteSetting = "1" Then
                        GoTo NextTransaction
                    End If
                End If
                ' This "-1" ends up in the TransactionManInv column of the header insert, while
                ' TransactionJointInv there gets "0".
                sTransactionJointInv = "-1"
                sInvoiceDate = drTrans.Rows(i).Item("InvoiceDate") & ""
                ' No separate due date is read; the invoice date serves as transaction date and
                ' due date on every row written for this sale.
                sDueDate = sInvoiceDate

                'Get the invoice number
                If sPayFound <> "0" Then
                    ' For a sale already imported, the stored invoice number and TransactionID are
                    ' reused so new receipt rows attach to the existing header.
                    sSQL = "SELECT TransactionInvNum FROM TransactionTable WHERE " & _
                                " MYOBLinkID=" & sMYOBLinkID & " AND PayID IS NULL"
                    sTransactionInvNum = gf_ExecuteQueryScalar(sSQL, cnGlobal)

                    sSQL = "SELECT TransactionID FROM TransactionTable WHERE " & _
                                " MYOBLinkID=" & sMYOBLinkID & " AND PayID IS NULL"
                    sTransactionID = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                Else
                    ' A new sale takes its accounting invoice number, passed through gf_ValidateID
                    ' against the TransactionInvNum column, and a fresh GUID as TransactionID;
                    ' GetInvoiceDetails stores that GUID on each line.
                    sTransactionInvNum = drTrans.Rows(i).Item("InvoiceNumber") & ""
                    sTransactionInvNum = gf_ValidateID("TransactionTable", "TransactionInvNum", 21, sTransactionInvNum, cnGlobal)
                    sTransactionID = Guid.NewGuid.ToString()
                End If
                ' The memo goes through gf_CleanString before it is placed into the insert text.
                sMemo = drTrans.Rows(i).Item("Memo") & ""
                sMemo = gf_CleanString(sMemo)
                ' This balance is overwritten below by the rebuilt total, so the header never
                ' keeps the outstanding balance itself.
                sIncAmt = drTrans.Rows(i).Item("OutstandingBalance") & ""
                sTaxInclusiveFreight = drTrans.Rows(i).Item("TaxInclusiveFreight") & ""
                sTransactionInvDiscount = drTrans.Rows(i).Item("TotalDiscounts") & ""
                sTotalTax = drTrans.Rows(i).Item("TotalTax") & ""
                sTotalLines = drTrans.Rows(i).Item("TotalLines") & ""
                ' CardRecordID is the accounting customer ID; GetProjectAndClient takes it ByRef
                ' and replaces it with the local ClientID.
                sInvoiceClientID = drTrans.Rows(i).Item("CardRecordID") & ""
                sProjectLink = ""
                ' A fresh list per sale; GetProjectAndClient fills it with accounting JobIDs, or,
                ' in the "NO PROJECT" case, puts a local ProjectID at index 0.
                tempArrayList = New ArrayList()
                'Get the project (if any) and The Client
                sProjectLink = GetProjectAndClient(objProg, sMYOBLinkID, sInvoiceClientID, tempArrayList)
                sAmountPaid = drTrans.Rows(i).Item("TotalPaid") & ""
                sAmountCredit = drTrans.Rows(i).Item("TotalCredits") & ""
                ' Credits can come back with a leading minus; stripping it lets them add to the
                ' paid amount. For TotalPaid 100 and TotalCredits -20 the settled amount below is
                ' 100 + 20 = 120.
                If sAmountCredit.StartsWith("-") Then
                    sAmountCredit = sAmountCredit.Substring(1)
                End If
                ' The test is on text, so only a paid amount of exactly "0" gives the flag 'Y';
                ' any other text, including a zero written another way, gives 'B'.
                If sAmountPaid <> "0" Then
                    sTransactionInvSendBillFlag = "B"c
                Else
                    sTransactionInvSendBillFlag = "Y"c
                End If
                'need to get paid amount too
                sTransInvBillAmt = (Double.Parse(sAmountPaid) + Double.Parse(sAmountCredit)).ToString
                ' The invoice total is rebuilt as lines + tax + tax-inclusive freight - discounts;
                ' for 200, 20, 10 and 5 it is 225.
                Dim tempTotal As Double = (Double.Parse(sTotalLines) + Double.Parse(sTotalTax) + Double.Parse(sTaxInclusiveFreight)) - Double.Parse(sTransactionInvDiscount)
                sIncAmt = tempTotal.ToString

                'if not then bring through payments for this transaction.
                Dim tempInvNum As String = ""
                ' Receipts are looked up only when something has been paid or credited, again by a
                ' textual "0" test.
                If sTransInvBillAmt <> "0" Then
                    'find the payment that this transactionID has

                    sSQL = "SELECT CustomerPaymentID FROM CustomerPaymentLines WHERE SaleID=" & sMYOBLinkID
                    ' Each CustomerPaymentLines row for this SaleID is one receipt applied to the
                    ' sale.
                    Dim drPayLines As DataTable = gf_GetDataTableMYOB(myODBCConn, sSQL, 0, 10, 500000, True)
                    'find project for joint invoice
                    sSQL = "SELECT ProjectID FROM Project WHERE " & "MYOBLinkID=" & tempArrayList(0)
                    ' For "NO PROJECT" index 0 already holds a local ProjectID, so the Project
                    ' lookup built just above is used only in the other cases, where index 0 is a
                    ' JobID.
                    If sProjectLink = "NO PROJECT" Then
                        sProjectID = tempArrayList(0)
                    Else
                        ' The local ProjectID is found through the first job's link; an empty
                        ' result leaves the receipt rows with a blank ProjectID.
                        sProjectID = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""
                    End If

                    For j As Int16 = 0 To (drPayLines.Rows.Count - 1)
                        tempInvNum = drPayLines.Rows(j).Item("CustomerPaymentID") & ""
                        ' A new PayID is offered for every receipt; EnterInvoicePayment takes it
                        ' ByRef and swaps in the stored PayID when the receipt was seen before.
                        sPayID = Guid.NewGuid.ToString
                        ' The part of the receipt applied to this sale is the amount recorded
                        ' on the linking row below.
                        sSQL = "SELECT AmountApplied FROM CustomerPaymentLines WHERE CustomerPaymentID=? AND SaleID=?"
                        ' The two ? markers are filled in order with the receipt ID and the
                        ' SaleID, giving only this sale's share of the receipt.
                        sPayTranAmount = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn, tempInvNum, sMYOBLinkID) & ""
                        ' The result is "True" after a new PAYMENT row is inserted, "Update" when
                        ' a link row for the receipt already exists, or "False" when the receipt's
                        ' customer does not match this client or an error occurs; only the last
                        ' receipt's result outlives the loop.
                        sJointInvoice = EnterInvoicePayment(tempInvNum, sInvoiceClientID, sTransInvBillAmt, sPayID)
                        ' This linking row carries the PayID and uses the CustomerPaymentID as
                        ' MYOBLinkID. On later runs EnterInvoicePayment finds it by that pair, so
                        ' the receipt is not inserted twice. A receipt already linked to another
                        ' sale gets a row for this sale too. For a joint sale the last receipt is
                        ' split per job further down instead.
                        If (sJointInvoice = "True" OrElse (sJointInvoice = "Update" AndAlso gf_ExecuteQueryScalar("SELECT COUNT(*) FROM TransactionTable WHERE MYOBLinkID=? AND PayID IS NOT NULL AND TransactionInvNum=?", cnGlobal, tempInvNum, sTransactionInvNum) = "0")) AndAlso Not (sProjectLink = "JOINT INVOICE" AndAlso j = drPayLines.Rows.Count - 1) Then
                            'create a joint trans line for just this receipt
                            sSQL = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                            sSQL = sSQL & "TransactionInvNum,TransactionPayAmtApplied,"
                            sSQL = sSQL & "PayID,LastUpdated,MYOBLinkID)"
                            sSQL = sSQL & " VALUES("
                            ' The link row gets its own GUID; it is not the header's
                            ' TransactionID.
                            sSQL = sSQL & gf_AppendSQLInsertString(Guid.NewGuid.ToString(), "Guid", bqDataProvider) & ","
                            sSQL = sSQL & gf_AppendSQLInsertString(sInvoiceClientID, "String", "JET") & ","
                            sSQL = sSQL & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                            ' Both date columns of the link row come from the sale date, since
                            ' sDueDate equals sInvoiceDate.
                            sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sDueDate, "Date", bqDataProvider) & ","
                            sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sInvoiceDate, "Date", bqDataProvider) & ","
                            sSQL = sSQL & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                            ' TransactionPayAmtApplied holds only the part of the receipt applied
                            ' to this sale, while the PAYMENT row keeps the receipt total.
                            sSQL = sSQL & gf_AppendSQLInsertString(sPayTranAmount, "Currency", "JET") & ","
                            sSQL = sSQL & gf_AppendSQLInsertString(sPayID, "Guid", bqDataProvider) & ","
                            sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sBQDate, "Date2", bqDataProvider) & ","
                            ' On a link row MYOBLinkID is the CustomerPaymentID, the value
                            ' EnterInvoicePayment searches for together with PayID IS NOT NULL.
                            sSQL = sSQL & gf_AppendSQLInsertString(tempInvNum, "number", bqDataProvider) & ""
                            sSQL = sSQL & ");"
                            ' One link row is written per qualifying receipt, so a sale paid by
                            ' two receipts gains two rows that share its invoice number.
                            gf_ExecuteQuery(sSQL, cnGlobal)

                        Else
                            If sJointInvoice = "Update" Then


                            End If 'if pay transferred
                        End If ' if pay transferred
                    Next j

                End If

                ' Receipts have already been handled by this point, so "DO NOT TRANSFER" skips
                ' only the header and lines of a sale whose jobs belong to different customers.
                If sProjectLink = "DO NOT TRANSFER" Then
                    GoTo NextTransaction
                ElseIf sProjectLink = "NO PROJECT" Then
                    'if no project then project id = loadjobid
                    sProjectID = tempArrayList(0)
                ElseIf sProjectLink = "SINGLE PROJECT" Then
                    'get project id of loadjob id
                    sSQL = "SELECT ProjectID FROM Project WHERE " & "MYOBLinkID=" & tempArrayList(0)
                    ' For one job the local ProjectID is found through that job's link.
                    sProjectID = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""
                ElseIf sProjectLink = "JOINT INVOICE" Then

                    ' OrElse means an already imported sale skips EnterJointInvoice; a new sale
                    ' first gets its per-job headers, and if that fails the receipt is not split
                    ' and the sale is left.
                    If sPayFound <> "0" OrElse EnterJointInvoice(sMYOBLinkID, tempArrayList, sTransactionInvNum, sInvoiceClientID, sDueDate) = True Then
                        ' Splitting happens only when the last receipt returned "True"; the rows
                        ' use that receipt's PayID and CustomerPaymentID.
                        If sJointInvoice = "True" Then

                            Dim sProjTotalAmount As Integer = Double.Parse(sTransInvBillAmt)
                            ' One row per job is written with the amount billed to that job, not
                            ' the receipt amount: for jobs billed 150 and 75 the rows carry 150
                            ' and 75, both with the last receipt's PayID.
                            For j As Integer = 0 To (tempArrayList.Count - 1)
                                sProjectID = ""
                                Dim sProjTranAmount As String = ""
                                sSQL = "SELECT ProjectID FROM Project WHERE " & "MYOBLinkID=" & tempArrayList(j)
                                ' Index j holds a JobID here, translated to the local ProjectID
                                ' through its link.
                                sProjectID = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""
                                'get joint invoices transaction for second invoice 
                                sSQL = "SELECT TransactionInvBillAmt FROM TransactionTable WHERE ProjectID='" & Replace(sProjectID, "'", "''") & "' AND MYOBLinkID=" & sMYOBLinkID
                                ' The per-job billed amount is read from the header
                                ' EnterJointInvoice wrote, found by ProjectID and the SaleID in
                                ' MYOBLinkID; a missing row gives "", which Double.Parse on the
                                ' next line rejects, ending the import.
                                sProjTranAmount = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""
                                sProjTotalAmount = sProjTotalAmount - Double.Parse(sProjTranAmount)
                                'create a joint trans line for just this receipt
                                sSQL = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                                sSQL = sSQL & "TransactionInvNum,TransactionPayAmtApplied,"
                                sSQL = sSQL & "PayID,LastUpdated,MYOBLinkID)"
                                sSQL = sSQL & " VALUES("
                                ' Each per-job row gets a new GUID of its own.
                                sSQL = sSQL & gf_AppendSQLInsertString(Guid.NewGuid.ToString(), "Guid", bqDataProvider) & ","
                                sSQL = sSQL & gf_AppendSQLInsertString(sInvoiceClientID, "String", "JET") & ","
                                sSQL = sSQL & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sDueDate, "Date", bqDataProvider) & ","
                                ' Both date columns get the sale date here.
                                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sDueDate, "Date", bqDataProvider) & ","
                                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                                sSQL = sSQL & gf_AppendSQLInsertString(sProjTranAmount, "Currency", "JET") & ","
                                sSQL = sSQL & gf_AppendSQLInsertString(sPayID, "Guid", bqDataProvider) & ","
                                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sBQDate, "Date2", bqDataProvider) & ","
                                ' tempInvNum still holds the CustomerPaymentID of the last receipt
                                ' from the loop above.
                                sSQL = sSQL & gf_AppendSQLInsertString(tempInvNum, "number", bqDataProvider) & ""
                                sSQL = sSQL & ");"
                                ' One statement per job, so a sale over three jobs gains three
                                ' rows.
                                gf_ExecuteQuery(sSQL, cnGlobal)
                            Next j
                        Else
                            ' "Update" means the receipt was linked before; the existing per-job
                            ' rows are refreshed instead of inserted.
                            If sJointInvoice = "Update" Then

                                Dim sProjTotalAmount As Integer = Double.Parse(sTransInvBillAmt)
                                For j As Integer = 0 To (tempArrayList.Count - 1)
                                    sProjectID = ""
                                    Dim sProjTranAmount As String = ""
                                    sSQL = "SELECT ProjectID FROM Project WHERE " & "MYOBLinkID=" & tempArrayList(j)
                                    sProjectID = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""
                                    'get joint invoices transaction for second invoice 
                                    sSQL = "SELECT TransactionInvBillAmt FROM TransactionTable WHERE ProjectID='" & Replace(sProjectID, "'", "''") & "' AND MYOBLinkID=" & sMYOBLinkID
                                    ' The same per-job billed amount as in the insert branch is
                                    ' reused as the applied amount.
                                    sProjTranAmount = gf_ExecuteQueryScalar(sSQL, cnGlobal) & ""
                                    sProjTotalAmount = sProjTotalAmount - Double.Parse(sProjTranAmount)
                                    sSQL = "UPDATE TransactionTable SET "

                                    ' Date, invoice number, project and client are rewritten so
                                    ' they follow any change on the accounting side.
                                    sSQL = sSQL & gf_AppendSQLUpdateStringWithDate("TransactionDate", sInvoiceDate, "Date", bqDataProvider) & ","
                                    sSQL = sSQL & gf_AppendSQLUpdateString("TransactionInvNum", sTransactionInvNum, "String", "JET") & ","
                                    sSQL = sSQL & gf_AppendSQLUpdateString("ProjectID", sProjectID, "String", "JET") & ","
                                    sSQL = sSQL & gf_AppendSQLUpdateString("ClientID", sInvoiceClientID, "String", "JET") & ","


                                    sSQL = sSQL & gf_AppendSQLUpdateString("TransactionPayAmtApplied", sProjTranAmount, "Currency", "JET")
                                    ' Rows are matched by the PayID EnterInvoicePayment handed
                                    ' back plus the job's ProjectID, so each job's row is updated
                                    ' on its own.
                                    sSQL = sSQL & " WHERE " & gf_AppendSQLUpdateString("PayID", sPayID, "Guid", bqDataProvider) & " AND ProjectID='" & Replace(sProjectID, "'", "''") & "'"
                                    ' A job with no matching row is simply not updated; no row is
                                    ' created here.
                                    gf_ExecuteQuery(sSQL, cnGlobal)
                                Next j
                            End If 'if jointinvoice
                        End If 'if jointinvoice
                    End If
                    ' A joint sale never reaches the single header below or GetInvoiceDetails; its
                    ' per-job headers from EnterJointInvoice stand in for both.
                    GoTo NextTransaction
                End If

                ' An existing sale keeps its stored lines; only new sales have their lines copied.
                If sPayFound <> "0" Then
                    'if transaction already in BQ then do not transfer the details just amounts of payments etc. 
                Else
                    'Find the total invoice line items and get each invoice detail for that total invoice
                    GetInvoiceDetails(sMYOBLinkID, sTransactionID)
                End If

                If sTransActionType = "I" Then
                    ' sTransactionPaidAmount is reused here to carry the line total into ExpAmt.
                    sTransactionPaidAmount = sTotalLines
                    sTotalLines = "0"
                    ' sExpAmt likewise carries the tax into ExpTaxAmt.
                    sExpAmt = sTotalTax
                    sTotalTax = "0"
                End If

                ' The insert is built for every sale that gets this far but is run only for new
                ' ones, further down.
                sSQL = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                sSQL = sSQL & "TransactionInvBillAmt,TransactionInvNum,TransactionManInvPaidToday,TransactionManInvMiscAmt,"
                sSQL = sSQL & "TransactionInvDiscount,TransactionInvDateFrom,TransactionInvDateTo,"
                sSQL = sSQL & "TransactionManInv,TransactionJointInv,ServiceTaxAmt,ExpTaxAmt,"
                sSQL = sSQL & "ServiceAmt, ExpAmt,MainServiceTaxAmt,MainExpenseTaxAmt, TransactionInvSendBillFlag,"
                sSQL = sSQL & "TransactionMemo,LastUpdated,MYOBLinkID)"
                sSQL = sSQL & " VALUES("
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionID, "Guid", bqDataProvider) & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sInvoiceClientID, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sInvoiceDate, "Date", bqDataProvider) & ","
                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sDueDate, "Date", bqDataProvider) & ","
                ' Values are positional: the rebuilt total goes to TransactionInvBillAmt.
                sSQL = sSQL & gf_AppendSQLInsertString(sIncAmt, "Currency", "JET") & ","
                '"TransactionInvBillAmt,"
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                ' The settled amount lands in TransactionManInvPaidToday and, next, the
                ' tax-inclusive freight in TransactionManInvMiscAmt.
                sSQL = sSQL & gf_AppendSQLInsertString(sTransInvBillAmt, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTaxInclusiveFreight, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionInvDiscount, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sInvoiceDate, "Date", bqDataProvider) & ","
                '"TransactionInvDateFrom,"
                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sInvoiceDate, "Date", bqDataProvider) & ","
                '"TransactionInvDateTo"
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionJointInv, "Number", "JET") & ","
                '"  'ManInv 
                sSQL = sSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                '"  'JointNum
                sSQL = sSQL & gf_AppendSQLInsertString(sTotalTax, "Currency", "JET") & ","
                '"ServiceTaxAmt,"
                sSQL = sSQL & gf_AppendSQLInsertString(sExpAmt, "Number", "JET") & ","
                '"ExpTaxAmt,"
                sSQL = sSQL & gf_AppendSQLInsertString(sTotalLines, "Currency", "JET") & ","
                '"ServiceAmt,"
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionPaidAmount, "Number", "JET") & ","
                '"ExpAmt,
                sSQL = sSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                '"MainServiceTaxAmt,"
                sSQL = sSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                '"MainExpenseTaxAmt,"
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionInvSendBillFlag, "String", "JET") & ","
                ' The cleaned memo becomes TransactionMemo.
                sSQL = sSQL & gf_AppendSQLInsertString(sMemo, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertStringWithDate(sBQDate, "Date2", bqDataProvider) & ","
                ' The SaleID is stored as a number so later lookups can compare it unquoted.
                sSQL = sSQL & gf_AppendSQLInsertString(sMYOBLinkID, "number", bqDataProvider) & ""
                sSQL = sSQL & ");"

                ' An existing sale is not re-inserted; its receipts were already brought up to
                ' date above.
                If sPayFound <> "0" Then
                    'transaction already in BQ
                Else
                    gf_ExecuteQuery(sSQL, cnGlobal)
                End If

' Every skip lands here, so the reset at the top of the loop runs before the next sale.
NextTransaction:
            Next i

            'BQ--MYOB Sync end - Update Last Dates
            If CheckID = "" Then
                ' Reached only when the loop ends normally; cancel, a Nothing result or an
                ' exception leave MYOB_INV_LASTGET unchanged.
                gf_TimeStampSync("MYOB_INV_LASTGET", cnGlobal)
            End If

        Catch ex As Exception
            ' Any exception stops the remaining sales; rows already written, including those of a
            ' half-processed sale, stay in the local database.
            WriteToLogFile("Error in Transferring Invoices:" & vbNewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Exports local invoice headers (IsDraft 0, PayID null) that have no counterpart in the
    ''' accounting file. For each it makes sure the client and project exist there, creating them
    ''' through clsBQClient and clsBQProject when needed, builds up to seven lines, inserts them
    ''' into Import_Miscellaneous_Sales in one statement and writes the newest SaleID back. A second
    ''' pass then sends every payment tied to each invoice number, in batch mode only.
    ''' </summary>
    Public Sub SendInvoices(ByRef objProg As frmProgess, Optional ByVal CheckID As String = "")
        Try

            Dim sAccountNumber, sClientID, sTransactionInvDiscount As String
            Dim drTrans As DataTable
            Dim sExpAmt, sExpTaxAmt, sTransactionCode, sSupplierFirstName, sCategoryDescription As String
            Dim sTransactionInvNum, sExpenseAmt, sProjectID, sFilter, sFoundMYOB As String
            Dim sMainExpTaxAmt, sMainServTaxAmt, sTransactionMemo, sMYOBLinkID As String
            Dim i As Integer
            Dim sDueDate, sFlaggedType As String
            Dim bTaxInvoice As Boolean
            Dim sServiceAmt, sServiceTaxAmt As String
            Dim bAddServiceTax, bAddExpenseTax, bAddMainTax, bAddMainExpTax As Boolean
            Dim sSQL, sGSTType As String
            Dim sTransactionManInvMiscAmt, sDefaultServiceSales, sDefaultExpenseSales As String
            Dim sLine1, sLine2, sLine3, sLine4, sLine5, sLine6, sLine7 As String
            Dim sInvoiceDate As Date
            Dim tempClient, newSupplier As clsBQClient
            Dim tempJob, newProject As clsBQProject
            Dim arrPayIDs As ArrayList
            Dim rsPayTRans As System.Data.OleDb.OleDbDataReader
            Dim cmdPayTRans As System.Data.OleDb.OleDbCommand
            Dim vPayID As Object
            Dim idx As Int16
            Dim newPayment As clsBQPayment

            'BQ--MYOB Sync: Validate to do not sync
            If CheckID = "" Then
                ' Progress text and the do-not-send check run only in batch mode.
                objProg.lblProgress.Text = "Processing Invoices"
                System.Windows.Forms.Application.DoEvents()
                ' When INV_SEND_DONOT reads "True" nothing is sent and the timestamp is not
                ' touched.
                If gf_GetSettings("MYOB", "INV_SEND_DONOT", cnGlobal, "0") = "True" Then
                    Exit Sub
                End If
            End If

            'Get all the new transactions from the transaction table
            'where IsDraft is zero and paymentid is blank.
            sSQL = "SELECT * FROM TransactionTable WHERE IsDraft=0 AND PayID IS NULL "
            'If we are not syncing a single transaction then get the filter list
            If CheckID = "" Then
                ' The batch filter comes from gf_BuildSendFilterString; an empty result sends
                ' every qualifying header.
                sFilter = gf_BuildSendFilterString("INV", cnGlobal, bqDataProvider)
            Else
                ' In single mode the column=value text from the update helper doubles as an
                ' equality test on TransactionID.
                sFilter = gf_AppendSQLUpdateString("TransactionID", CheckID, "Guid", bqDataProvider)
            End If
            'Add the filter to the data statement if it is NOT blank
            If sFilter <> "" Then
                ' The parentheses keep any OR in the filter from escaping the IsDraft and PayID
                ' tests.
                sSQL = sSQL & " AND (" & sFilter & ")"
            End If

            sSQL = sSQL & ";"
            ' The headers come from the local database; Nothing ends the export before the
            ' timestamp.
            drTrans = gf_GetDataTable(cnGlobal, sSQL, 0, 10, 500000, True)
            If drTrans Is Nothing Then Exit Sub

            bTaxInvoice = False

            'Set the progress meter
            If CheckID = "" Then
                objProg.prgBar.Maximum = drTrans.Rows.Count()
            End If
            ' Each pass handles one local invoice header.
            For i = 0 To drTrans.Rows.Count() - 1
                If CheckID = "" Then
                    objProg.lblProgress.Text = "Sending Invoices " & (i + 1).ToString & " of " & drTrans.Rows.Count().ToString
                    objProg.prgBar.Value = i + 1
                    System.Windows.Forms.Application.DoEvents()
                    'Check to see if the cancel button has been pressed
                    If objProg.CancelStatus > 0 Then
                        ' Cancel works as in GetInvoices: Yes raises MYOBSyncCancelPressed and
                        ' leaves at once, skipping the payment pass and the timestamp.
                        If Windows.Forms.MessageBox.Show("Are you sure that you want to cancel?", "Alert", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            MYOBSyncCancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If
                End If
                ' Per-invoice values are reset because the variables are declared once outside the
                ' loop.
                sMYOBLinkID = ""
                sClientID = ""
                sSupplierFirstName = ""
                sTransactionInvNum = ""
                sTransactionCode = ""
                sCategoryDescription = ""
                sDefaultServiceSales = "0"
                sTransactionManInvMiscAmt = "0"
                sExpenseAmt = "0"
                sDefaultExpenseSales = "0"
                bTaxInvoice = False
                bAddServiceTax = False
                bAddExpenseTax = False
                bAddMainTax = False
                bAddMainExpTax = False
                sGSTType = "GST"

                ' A blank link means the invoice was never sent. A link not found among Sales also
                ' counts as new, so the invoice is sent again; a link that is found means it was
                ' already sent and the row is skipped.
                sMYOBLinkID = drTrans.Rows(i).Item("MYOBLinkID") & ""
                If sMYOBLinkID = "" Then
                    sFoundMYOB = "New"
                Else
                    If Not gf_FindLinkinMYOB(myODBCConn, "Sales", sMYOBLinkID, "SaleID", "NUMBER") Then
                        sFoundMYOB = "New"
                    Else
                        GoTo NextTransaction
                    End If 'if found in MYOB then skip it
                End If
                ' Assigning the text to a Date relies on implicit conversion, so a blank
                ' InvoiceDate throws and ends the export through the outer Catch.
                sInvoiceDate = drTrans.Rows(i).Item("InvoiceDate") & ""

                sSQL = "SELECT LockPeriodDate FROM DataFileInformation"
                ' The lock date is read again for every invoice.
                Dim sLockPeriodDate As Date = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) & ""
                ' An invoice dated before the lock date is skipped without a message: one dated a
                ' day earlier compares below zero and stays unsent.
                If Date.Compare(sInvoiceDate, sLockPeriodDate) < 0 Then GoTo NextTransaction

                ' The short date text becomes SaleDate on every line.
                sDueDate = sInvoiceDate.ToShortDateString

                ' The account number is read once per invoice and goes on every line.
                sAccountNumber = gf_GetSettings("MYOB", "INV_SEND_ACCOUNT_NUMBER", cnGlobal, "")
                If sAccountNumber = "" Then
                    Windows.Forms.MessageBox.Show("You need to specify an AccountNumber For Transferring Invoices in the Sync Settings Form!", "BQ--MYOB Sync", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    ' Exit For leaves only this first loop; the payment pass and the timestamp
                    ' below still run.
                    Exit For
                End If

                sClientID = drTrans.Rows(i).Item("ClientID") & ""

                sSQL = "SELECT MYOBLinkID FROM Client WHERE ClientID='" & Replace(sClientID, "'", "''") & "';"
                ' The client's accounting link is looked up; the same SELECT is rerun after any
                ' send so a newly made link is picked up.
                sMYOBLinkID = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                If sMYOBLinkID = "" Then
                    'If the Client is new then create it in MYOB
                    objProg.lblProgress.Text = "Processing Linked Customer/Client..."

                    ' An unlinked client is sent on its own first, through SendClients with its
                    ' ClientID.
                    tempClient = New clsBQClient
                    tempClient.SendClients(objProg, sClientID)
                    tempClient = Nothing
                    sMYOBLinkID = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                ElseIf Not gf_FindLinkinMYOB(myODBCConn, "Customers", sMYOBLinkID, "CustomerID", "NUMBER") Then
                    ' A link that no longer exists among Customers is handled like no link, and
                    ' the client is sent again.
                    objProg.lblProgress.Text = "Processing Linked Customer/Client..."

                    newSupplier = New clsBQClient
                    newSupplier.SendClients(objProg, sClientID)
                    newSupplier = Nothing

                    sMYOBLinkID = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                End If
                ' From here sClientID holds the customer's name instead of an ID: LastName for
                ' individuals ("Y"), Name otherwise. It fills CoLastName on every line.
                sSQL = "SELECT IsIndividual FROM Customers WHERE CustomerID=" & sMYOBLinkID
                Dim sSupplierIsIndividual As String = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) & ""

                If sSupplierIsIndividual = "Y" Then
                    sSQL = "SELECT LastName FROM Customers WHERE CustomerID=" & sMYOBLinkID
                    sClientID = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) & ""
                Else
                    sSQL = "SELECT Name FROM Customers WHERE CustomerID=" & sMYOBLinkID
                    sClientID = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) & ""
                End If

                sSQL = "SELECT FirstName FROM Customers WHERE CustomerID=" & sMYOBLinkID
                ' FirstName fills the FirstName column and is blank for most non-individual cards.
                sSupplierFirstName = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) & ""

                ' A blank name means the customer could not be read, for instance after a failed
                ' client send, and the invoice is skipped.
                If sClientID = "" Then GoTo NextTransaction


                sProjectID = drTrans.Rows(i).Item("ProjectID") & ""
                sSQL = "SELECT MYOBLinkID FROM Project WHERE ProjectID='" & Replace(sProjectID, "'", "''") & "';"
                ' The project goes through the same pattern: send when unlinked or missing among
                ' Jobs, then re-read the link.
                sMYOBLinkID = gf_ExecuteQueryScalar(sSQL, cnGlobal)

                If sMYOBLinkID = "" Then
                    'If the Project is new then create it in MYOB
                    objProg.lblProgress.Text = "Processing Linked Project/Job..."

                    tempJob = New clsBQProject
                    tempJob.SendProjects(objProg, sProjectID)
                    tempJob = Nothing
                    sMYOBLinkID = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                ElseIf Not gf_FindLinkinMYOB(myODBCConn, "Jobs", sMYOBLinkID, "JobID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Project/Job..."
                    newProject = New clsBQProject
                    newProject.SendProjects(objProg, sProjectID)
                    newProject = Nothing
                    sMYOBLinkID = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                End If
                sSQL = "SELECT JobNumber FROM Jobs WHERE JobID=" & sMYOBLinkID
                ' sProjectID now holds the JobNumber, which fills the Job column.
                sProjectID = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn) & ""

                sTransactionInvNum = drTrans.Rows(i).Item("TransactionInvNum") & ""
                ' SaleStatus is "I" on every line sent.
                sFlaggedType = "I"

                sTransactionMemo = drTrans.Rows(i).Item("TransactionMemo") & ""
                ' TransactionMemo2 is used only when TransactionMemo is blank.
                If sTransactionMemo = "" Then
                    sTransactionMemo = drTrans.Rows(i).Item("TransactionMemo2") & ""
                End If

                ' A RichTextBox turns RTF into plain text.
                Dim tempR As New Windows.Forms.RichTextBox
                'convert the memo from rich text to plain text
                Try
                    tempR.Rtf = sTransactionMemo
                Catch Ex As Exception
                    ' Setting Rtf to text that is not valid RTF throws an ArgumentException, so
                    ' the memo is then taken as it stands.
                    tempR.Text = sTransactionMemo
                End Try

                sTransactionMemo = tempR.Text
                ' The control is disposed at once since a new one is made per invoice.
                tempR.Dispose()
                ' Blank amounts become "0" so the later Double.Parse calls and the "0" tests work.
                sServiceAmt = drTrans.Rows(i).Item("ServiceAmt") & ""
                If sServiceAmt = "" Then sServiceAmt = "0"


                sExpAmt = drTrans.Rows(i).Item("ExpAmt") & ""
                If sExpAmt = "" Then sExpAmt = "0"


                sServiceTaxAmt = drTrans.Rows(i).Item("ServiceTaxAmt") & ""
                If sServiceTaxAmt = "" Then sServiceTaxAmt = "0"

                sExpTaxAmt = drTrans.Rows(i).Item("ExpTaxAmt") & ""
                If sExpTaxAmt = "" Then sExpTaxAmt = "0"

                sMainServTaxAmt = drTrans.Rows(i).Item("MainServiceTaxAmt") & ""

                If sMainServTaxAmt = "" Then sMainServTaxAmt = "0"

                sMainExpTaxAmt = drTrans.Rows(i).Item("MainExpenseTaxAmt") & ""

                If sMainExpTaxAmt = "" Then sMainExpTaxAmt = "0"

                ' A stored discount of "15" becomes "-15" so the discount line lowers the sale
                ' total; a blank one becomes "0".
                sTransactionInvDiscount = drTrans.Rows(i).Item("TransactionInvDiscount") & ""
                If sTransactionInvDiscount = "" Then
                    sTransactionInvDiscount = "0"
                Else
                    'Make it negative !!
                    sTransactionInvDiscount = "-" & sTransactionInvDiscount
                End If

                ' For a manual invoice (TransactionManInv "-1") the miscellaneous amount is folded
                ' into the service amount: 100 plus 25 gives a service line of 125.
                If drTrans.Rows(i).Item("TransactionManInv") & "" = "-1" Then
                    'Add the expense field to the serviceamount - to calculate tax
                    sTransactionManInvMiscAmt = drTrans.Rows(i).Item("TransactionManInvMiscAmt") & ""

                    If sTransactionManInvMiscAmt = "" Then sTransactionManInvMiscAmt = "0"

                    If sTransactionManInvMiscAmt <> "0" Then
                        sServiceAmt = (Double.Parse(sServiceAmt) + Double.Parse(sTransactionManInvMiscAmt)).ToString
                    End If
                End If

                ' Both main flags are always set together, so the later tests just ask whether any
                ' main tax exists.
                If sMainServTaxAmt <> "0" Or sMainExpTaxAmt <> "0" Then
                    bAddMainTax = True
                    bAddMainExpTax = True
                    ' A zero own tax drops that tax line: with main service tax 10, service tax 0
                    ' and expense tax 5, the service tax line is left out and the expense tax line
                    ' kept.
                    If sServiceTaxAmt = "0" Then bAddServiceTax = True
                    If sExpTaxAmt = "0" Then bAddExpenseTax = True
                End If

                'Build the service and expense lines
                If bAddMainTax Or bAddMainExpTax Then
                    ' With main tax the service line is grossed up by the main service tax and
                    ' carries it as GSTAmount with TaxCode "GST": service 100 and main tax 10 give
                    ' IncTaxAmount and ExTaxAmount of 110 and GSTAmount 10.
                    sServiceAmt = (Double.Parse(sServiceAmt) + Double.Parse(sMainServTaxAmt)).ToString
                    ' Each line is one parenthesised row of a multi-row VALUES list; its fields
                    ' must follow the column list chosen further down, 14 fields with main tax and
                    ' 12 without.
                    sLine1 = "("
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    ' AmountPaid is always 0; payments go over later through clsBQPayment.
                    sLine1 = sLine1 & "'Service Amount',"
                    sLine1 = sLine1 & "0,"
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sServiceAmt, "Number", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sServiceAmt, "Number", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString("GST", "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sMainServTaxAmt, "Number", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine1 = sLine1 & ")"
                    ' The expense line is grossed up by the main expense tax in the same way.
                    sExpAmt = (Double.Parse(sExpAmt) + Double.Parse(sMainExpTaxAmt)).ToString
                    sLine2 = "("
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine2 = sLine2 & "'Expense Amount',"
                    sLine2 = sLine2 & "0,"
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sExpAmt, "Number", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sExpAmt, "Number", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString("GST", "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sMainExpTaxAmt, "Number", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine2 = sLine2 & ")"
                Else
                    ' Without main tax the lines drop TaxCode and GSTAmount to fit the shorter
                    ' column list.
                    sLine1 = "("
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine1 = sLine1 & "'Service Amount',"
                    sLine1 = sLine1 & "0,"
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sServiceAmt, "Number", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sServiceAmt, "Number", "JET") & ","
                    sLine1 = sLine1 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine1 = sLine1 & ")"
                    sLine2 = "("
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine2 = sLine2 & "'Expense Amount',"
                    sLine2 = sLine2 & "0,"
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sExpAmt, "Number", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sExpAmt, "Number", "JET") & ","
                    sLine2 = sLine2 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine2 = sLine2 & ")"
                End If

                'Build the tax lines
                If bAddMainTax Or bAddMainExpTax Then
                    ' Tax lines carry their amount as the line value with a GSTAmount of "0".
                    sLine3 = "("
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine3 = sLine3 & "'Service Tax Amount',"
                    sLine3 = sLine3 & "0,"
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sServiceTaxAmt, "Number", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sServiceTaxAmt, "Number", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString("GST", "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine3 = sLine3 & ")"
                    sLine4 = "("
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine4 = sLine4 & "'Expense Tax Amount',"
                    sLine4 = sLine4 & "0,"
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sExpTaxAmt, "Number", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sExpTaxAmt, "Number", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString("GST", "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine4 = sLine4 & ")"
                Else
                    sLine3 = "("
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine3 = sLine3 & "'Service Tax Amount',"
                    sLine3 = sLine3 & "0,"
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sServiceTaxAmt, "Number", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sServiceTaxAmt, "Number", "JET") & ","
                    sLine3 = sLine3 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine3 = sLine3 & ")"
                    sLine4 = "("
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine4 = sLine4 & "'Expense Tax Amount',"
                    sLine4 = sLine4 & "0,"
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sExpTaxAmt, "Number", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sExpTaxAmt, "Number", "JET") & ","
                    sLine4 = sLine4 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine4 = sLine4 & ")"
                End If

                'Build the main tax lines
                sLine5 = "("
                ' Lines five and six always have the 12-field form; they are added only when there
                ' is no main tax, so they always meet the shorter column list.
                sLine5 = sLine5 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                sLine5 = sLine5 & "'Main Service Tax Amount',"
                sLine5 = sLine5 & "0,"
                sLine5 = sLine5 & gf_AppendSQLInsertString(sMainServTaxAmt, "Number", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sMainServTaxAmt, "Number", "JET") & ","
                sLine5 = sLine5 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                sLine5 = sLine5 & ")"
                sLine6 = "("
                sLine6 = sLine6 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                sLine6 = sLine6 & "'Main Expense Tax Amount',"
                sLine6 = sLine6 & "0,"
                sLine6 = sLine6 & gf_AppendSQLInsertString(sMainExpTaxAmt, "Number", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sMainExpTaxAmt, "Number", "JET") & ","
                sLine6 = sLine6 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                sLine6 = sLine6 & ")"

                'Build the discount line
                If bAddMainTax Or bAddMainExpTax Then
                    ' The discount line follows the same two forms, keyed on the same flags.
                    sLine7 = "("
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine7 = sLine7 & "'Discount Applied',"
                    sLine7 = sLine7 & "0,"
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionInvDiscount, "Number", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionInvDiscount, "Number", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString("GST", "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine7 = sLine7 & ")"
                Else
                    sLine7 = "("
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sSupplierFirstName, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sClientID, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionInvNum, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sDueDate, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sProjectID, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sFlaggedType, "String", "JET") & ","
                    sLine7 = sLine7 & "'Discount Applied',"
                    sLine7 = sLine7 & "0,"
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionInvDiscount, "Number", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sTransactionInvDiscount, "Number", "JET") & ","
                    sLine7 = sLine7 & gf_AppendSQLInsertString(sAccountNumber, "String", "JET") & ""
                    sLine7 = sLine7 & ")"
                End If

                ' Every row that gets here has sFoundMYOB = "New", since rows whose link was found
                ' among Sales jumped past.
                If sFoundMYOB = "New" Then
                    If bAddMainTax Or bAddMainExpTax Then
                        ' This column list with TaxCode and GSTAmount fits the 14-field lines.
                        sSQL = "INSERT INTO Import_Miscellaneous_Sales(FirstName,CoLastName,InvoiceNumber,"
                        sSQL = sSQL & "SaleDate,Job,Memo,SaleStatus,Description,AmountPaid,"
                        sSQL = sSQL & "IncTaxAmount,ExTaxAmount,TaxCode,GSTAmount,AccountNumber"
                        sSQL = sSQL & ") VALUES ("
                    Else
                        sSQL = "INSERT INTO Import_Miscellaneous_Sales(FirstName,CoLastName,InvoiceNumber,"
                        sSQL = sSQL & "SaleDate,Job,Memo,SaleStatus,Description,AmountPaid,"
                        sSQL = sSQL & "IncTaxAmount,ExTaxAmount,AccountNumber"
                        sSQL = sSQL & ") VALUES ("
                    End If

                    ' With no main tax all seven lines go in; with main tax, zero service tax and
                    ' nonzero expense tax the statement carries the service, expense, expense tax
                    ' and discount lines, four rows.
                    sSQL = sSQL & sLine1 & ","
                    sSQL = sSQL & sLine2 & ","
                    If Not bAddServiceTax Then
                        sSQL = sSQL & sLine3 & ","
                    End If
                    If Not bAddExpenseTax Then
                        sSQL = sSQL & sLine4 & ","
                    End If

                    ' Since both flags move together this is true exactly when there is no main
                    ' tax.
                    If bAddMainTax = False Or bAddMainExpTax = False Then
                        'Add the main tax lines
                        sSQL = sSQL & sLine5 & ","
                        sSQL = sSQL & sLine6 & ","
                    End If

                    ' The discount line comes last, so it carries no trailing comma.
                    sSQL = sSQL & sLine7 & ""

                    sSQL = sSQL & ");"

                    ' Only after a successful insert is the new sale looked up.
                    If gf_ExecuteQueryODBC(sSQL, myODBCConn) Then
                        ' The highest SaleID is taken as the sale just created.
                        sSQL = "SELECT Max(SaleID) FROM Sales;"

                        Dim tempSaleID As String = gf_ExecuteQueryScalarODBC(sSQL, myODBCConn)
                        If tempSaleID <> "" Then
                            ' Int64.Parse makes sure the value is a whole number before it goes
                            ' unquoted into the UPDATE.
                            tempSaleID = CStr(Int64.Parse(tempSaleID))
                            ' The update matches on invoice number and PayID null, so every local
                            ' header with that number gets the new SaleID, per-job headers of a
                            ' joint invoice included.
                            sSQL = "UPDATE TransactionTable SET MYOBLinkID =" & tempSaleID & " WHERE TransactionInvNum='" & Replace(sTransactionInvNum, "'", "''") & "' AND PayID is NULL;"
                            gf_ExecuteQuery(sSQL, cnGlobal)
                        End If
                    End If
                End If

NextTransaction:
            Next i

            ' The second pass covers every row read, including those skipped above, and does work
            ' only in batch mode.
            For i = 0 To drTrans.Rows.Count - 1
                sTransactionInvNum = drTrans.Rows(i).Item("TransactionInvNum") & ""

                'Create array of paymentIDs
                arrPayIDs = New ArrayList()
                'get datareader for payment query
                If CheckID = "" Then
                    cmdPayTRans = New System.Data.OleDb.OleDbCommand
                    With cmdPayTRans
                        .Connection = cnGlobal
                        ' DISTINCT PayID over every row with this invoice number; header rows give
                        ' a null PayID, whose ToString is empty and is dropped below.
                        .CommandText = "SELECT Distinct(PayID) FROM TransactionTable WHERE TransactionInvNum='" & Replace(sTransactionInvNum, "'", "''") & "';"
                    End With

                    ' The reader is closed before SendPayments runs, so it does not hold cnGlobal
                    ' while payments are sent.
                    rsPayTRans = cmdPayTRans.ExecuteReader()

                    Do While rsPayTRans.Read
                        vPayID = rsPayTRans.Item("PayID").ToString()
                        If vPayID <> "" Then
                            arrPayIDs.Add(vPayID.ToString)
                        End If
                    Loop
                    cmdPayTRans.Dispose()
                    rsPayTRans.Close()

                    If arrPayIDs.Count > 0 Then
                        ' A payment that covers several invoice numbers is passed to SendPayments
                        ' once per invoice.
                        For idx = 0 To arrPayIDs.Count - 1
                            objProg.lblProgress.Text = "Processing Linked Payment..."
                            newPayment = New clsBQPayment
                            newPayment.SendPayments(objProg, arrPayIDs(idx))
                            newPayment = Nothing
                        Next idx
                    End If
                End If
            Next i

            'BQ--MYOB Sync end - Update Last Dates
            If CheckID = "" Then
                ' Reached after both passes unless an exception or a cancel ended the method.
                gf_TimeStampSync("MYOB_INV_LASTSEND", cnGlobal)
            End If

        Catch ex As Exception
            ' Any exception stops the export; sales already inserted keep their links.
            WriteToLogFile("Error in Transferring Invoices:" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the lines of one accounting sale into ManInvDetail under the given local
    ''' TransactionID. GetInvoices calls it only for a new single-header sale, right after creating
    ''' that TransactionID.
    ''' </summary>
    Public Function GetInvoiceDetails(ByVal SaleID As String, ByVal TransactionID As String)

        Dim drTrans As DataTable
        Dim sSQL As String = ""
        Dim sInvoiceDate, sTransactionManInvDesc, sTransactionManInvAmt, sTransactionManInvTaxAmt As String
        Dim sTransactionManInvTaxPerc, sTransactionManInvTotal, sMYOBLinkID As String
        Dim sExpected, sLineNum As String
        Dim i As Integer
        'Get all transaction from MYOB
        sSQL = "SELECT * FROM SaleLinesAll WHERE SaleID=" & SaleID

        ' A Nothing result writes no lines.
        drTrans = gf_GetDataTableMYOB(myODBCConn, sSQL, 0, 10, 500000, True)
        If drTrans Is Nothing Then Exit Function

        For i = 0 To drTrans.Rows.Count() - 1
            sTransactionManInvDesc = ""
            sTransactionManInvAmt = ""
            sTransactionManInvTaxAmt = ""
            sTransactionManInvTotal = ""
            sLineNum = ""
            sMYOBLinkID = ""
            sTransactionManInvTaxPerc = ""

            ' This stamp becomes LastUpdated on the line.
            sInvoiceDate = Now()

            ' Every line of the sale shares the SaleID as MYOBLinkID; no per-line ID is kept.
            sMYOBLinkID = SaleID

            sTransactionManInvDesc = drTrans.Rows(i).Item("Description") & ""
            sTransactionManInvDesc = gf_CleanString(sTransactionManInvDesc)

            sTransactionManInvAmt = drTrans.Rows(i).Item("TaxExclusiveAmount") & ""
            'this calculates the tax as a % then calculates the tax amount on the taxexclamt
            If drTrans.Rows(i).Item("TaxBasisAmountIsInclusive") & "" = "Y" Then
                ' For a tax-inclusive line the tax is inclusive minus exclusive, and the rate is
                ' tax over exclusive times 100: 110 and 100 give tax 10 and rate 10.
                sTransactionManInvTotal = drTrans.Rows(i).Item("TaxInclusiveAmount") & ""
                sTransactionManInvTaxAmt = (Double.Parse(sTransactionManInvTotal) - Double.Parse(sTransactionManInvAmt)).ToString
                ' A textual "0" tax gives rate 0 without dividing.
                If sTransactionManInvTaxAmt = "0" Then
                    sTransactionManInvTaxPerc = "0"
                Else
                    sTransactionManInvTaxPerc = Double.Parse(CDbl(sTransactionManInvTaxAmt) / CDbl(sTransactionManInvAmt) * 100).ToString
                End If
            Else
                ' A line not marked inclusive is stored with no tax and a total equal to its
                ' exclusive amount.
                sTransactionManInvTaxAmt = "0"
                sTransactionManInvTotal = sTransactionManInvAmt
                sTransactionManInvTaxPerc = "0"
            End If
            ' Line numbers follow the 0-based row order of the query result.
            sLineNum = i.ToString

            ' The existence test looks in ManInvTable by SaleID. When it finds one, the UPDATE
            ' matches every ManInvDetail row with that SaleID, so each pass writes the current
            ' line's values to all of the sale's rows and the last line's values remain.
            If gf_FindLinkinBQ(cnGlobal, "ManInvTable", sMYOBLinkID, "MYOBLinkID", "NUMBER") Then
                sExpected = "Update"
            Else
                sExpected = "New"
            End If

            If sExpected = "New" Then
                sSQL = "INSERT INTO ManInvDetail(ManInvDetailID,TransactionID,ManInvDetailDesc,ManInvDetailTaxAmt,"
                sSQL = sSQL & "ManInvDetailTaxPerc,ManInvDetailAmt,ManInvDetailTot,ExpFlag,ManInvLineNum,LastUpdated,MYOBLinkID)"
                sSQL = sSQL & " VALUES("
                ' A new line gets a fresh GUID and points at the header through TransactionID.
                sSQL = sSQL & gf_AppendSQLInsertString(Guid.NewGuid().ToString(), "Guid", bqDataProvider) & ","
                sSQL = sSQL & gf_AppendSQLInsertString(TransactionID, "Guid", bqDataProvider) & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionManInvDesc, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionManInvTaxAmt, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionManInvTaxPerc, "Number", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionManInvAmt, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sTransactionManInvTotal, "Currency", "JET") & ","
                ' ExpFlag is 0 on every imported line.
                sSQL = sSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sLineNum, "Number", "JET") & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sInvoiceDate, "Date2", bqDataProvider) & ","
                sSQL = sSQL & gf_AppendSQLInsertString(sMYOBLinkID, "number", bqDataProvider) & ""
                sSQL = sSQL & ");"
            Else
                sSQL = "UPDATE ManInvDetail SET "
                sSQL = sSQL & gf_AppendSQLUpdateString("ManInvDetailDesc", sTransactionManInvDesc, "String", "JET") & ","
                sSQL = sSQL & gf_AppendSQLUpdateString("ManInvDetailTaxAmt", sTransactionManInvTaxAmt, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLUpdateString("ManInvDetailTaxPerc", sTransactionManInvTaxPerc, "Number", "JET") & ","
                sSQL = sSQL & gf_AppendSQLUpdateString("ManInvDetailTot", sTransactionManInvTotal, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLUpdateString("ManInvDetailAmt", sTransactionManInvAmt, "Currency", "JET") & ","
                sSQL = sSQL & gf_AppendSQLUpdateString("LastUpdated", sInvoiceDate, "Date2", bqDataProvider) & ""
                sSQL = sSQL & " WHERE ( MYOBLinkID = " & sMYOBLinkID & ");"
            End If

            ' One statement per sale line.
            gf_ExecuteQuery(sSQL, cnGlobal)
        Next i
    End Function
    ''' <summary>
    ''' For a sale spread over several jobs of one customer, writes one header row per job with that
    ''' job's totals, all sharing the local invoice number and the SaleID as MYOBLinkID. Returns
    ''' True once every job has been handled, False after logging any exception; rows written before
    ''' the error stay.
    ''' </summary>
    Public Function EnterJointInvoice(ByVal tempLink As String, ByVal arrProject As ArrayList, ByVal TransactionInvNum As String, ByVal ClientID As String, ByVal InvoiceDate As String) As Boolean
        'BQ--MYOB Sync: Add Payment Template
        'Records all the invoices that has been paid together
        Dim iPayNum, iJointNum As Integer
        Dim sWorkSQL As String
        Dim drPayNums As System.Data.DataTable
        Dim totalOriginal, totalGST, totalPayNum As Double
        Dim sProjectID, sBQDate, sTransactionID1, sBQProjectID As String
        Dim tempOriginal, tempGST As Double
        Dim sTempID1 As String
        Dim tempTotal As Double
        Dim sTransPayAmt, sTransactionMemo, sTransAccAmounts As String

        Try

            ' arrProject holds accounting JobIDs here, as GetProjectAndClient fills it for "JOINT
            ' INVOICE".
            For iJointNum = 0 To arrProject.Count - 1

                sProjectID = arrProject(iJointNum)
                '//////////////////////////////////////////////////////////////////////
                'call all sale lines for this job
                '//////////////////////////////////////////////////////////////////////
                sWorkSQL = "SELECT * FROM SaleLinesAll WHERE SaleID=" & tempLink & " AND JobID=" & sProjectID

                ' This reads the lines of this sale that belong to one job.
                drPayNums = gf_GetDataTableMYOB(myODBCConn, sWorkSQL, 0, 10, 500000, True)
                ' A job whose query returns Nothing gets no header row.
                If drPayNums Is Nothing Then Continue For

                ' Totals reset per job so each header carries only its own job's amounts.
                totalPayNum = 0
                tempTotal = 0
                totalOriginal = 0
                tempOriginal = 0
                totalGST = 0
                tempGST = 0

                For iPayNum = 0 To drPayNums.Rows.Count - 1
                    'get bqprojectid for this job
                    sWorkSQL = "SELECT ProjectID FROM Project WHERE MYOBLinkID=" & sProjectID
                    sBQProjectID = gf_ExecuteQueryScalar(sWorkSQL, cnGlobal) & ""

                    sBQDate = Now()

                    ' The SaleID is kept as the header's link value.
                    sTransactionID1 = tempLink

                    ' The memo is overwritten on each line, so the header keeps the description of
                    ' the job's last line.
                    sTransactionMemo = drPayNums.Rows(iPayNum).Item("Description") & ""
                    sTransactionMemo = gf_CleanString(sTransactionMemo)

                    ' Tax follows the same rule as GetInvoiceDetails: inclusive minus exclusive
                    ' for inclusive lines, zero otherwise.
                    tempOriginal = Double.Parse(drPayNums.Rows(iPayNum).Item("TaxExclusiveAmount") & "")

                    If drPayNums.Rows(iPayNum).Item("TaxBasisAmountIsInclusive") & "" = "Y" Then

                        tempTotal = Double.Parse(drPayNums.Rows(iPayNum).Item("TaxInclusiveAmount") & "")
                        tempGST = tempTotal - tempOriginal

                    Else

                        tempGST = 0
                        tempTotal = tempOriginal

                    End If

                    ' Lines of 100 exclusive/110 inclusive and 50 not inclusive give totalOriginal
                    ' 150, totalPayNum 160 and totalGST 10.
                    totalOriginal = totalOriginal + tempOriginal
                    totalPayNum = totalPayNum + tempTotal
                    totalGST = totalGST + tempGST
                Next iPayNum

                ' Each job's header gets a GUID of its own.
                sTempID1 = System.Guid.NewGuid.ToString()
                'Header Line
                sWorkSQL = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                sWorkSQL = sWorkSQL & "TransactionInvBillAmt,TransactionInvNum,TransactionManInvPaidToday,"
                sWorkSQL = sWorkSQL & "TransactionInvDateFrom,TransactionInvDateTo,TransactionPayAmtApplied,"
                sWorkSQL = sWorkSQL & "TransactionManInv,TransactionJointInv,ServiceTaxAmt,ExpTaxAmt,"
                sWorkSQL = sWorkSQL & "ServiceAmt, ExpAmt,MainServiceTaxAmt,MainExpenseTaxAmt, TransactionInvSendBillFlag,"
                sWorkSQL = sWorkSQL & "TransactionMemo,LastUpdated,MYOBLinkID)"
                sWorkSQL = sWorkSQL & " VALUES("
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sTempID1, "Guid", bqDataProvider) & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sBQProjectID, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(InvoiceDate, "Date", bqDataProvider) & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(InvoiceDate, "Date", bqDataProvider) & ","
                ' TransactionInvBillAmt gets the job's tax-inclusive total, the value GetInvoices
                ' reads back per job when splitting a receipt.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString((totalPayNum).ToString, "Currency", "JET") & ","
                ' All per-job headers share the local invoice number passed in.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(TransactionInvNum, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sTransPayAmt, "Currency", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(InvoiceDate, "Date", bqDataProvider) & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(InvoiceDate, "Date", bqDataProvider) & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sTransAccAmounts, "Currency", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                ' TransactionManInv is "0" and TransactionJointInv "-1" on these headers.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("-1", "Number", "JET") & ","
                ' ServiceTaxAmt gets the job's GST and, two places on, ServiceAmt its exclusive
                ' total.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString((totalGST).ToString, "Currency", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString((totalOriginal).ToString, "Currency", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                ' The send/bill flag is always "B" here.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString("B", "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(sBQDate, "Date2", bqDataProvider) & ","

                ' MYOBLinkID is the SaleID; GetInvoices finds these rows by it together with
                ' ProjectID.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sTransactionID1, "number", bqDataProvider) & ""
                sWorkSQL = sWorkSQL & ");"

                ' One insert per job.
                gf_ExecuteQuery(sWorkSQL, cnGlobal)

            Next iJointNum

            ' True only after every job has been processed.
            EnterJointInvoice = True
            Exit Function
        Catch ex As Exception
            ' The failing SQL text is logged with the message.
            WriteToLogFile("Error in SQL Query in EnterJointInvoice:" & ex.Message & vbNewLine & sWorkSQL)
            EnterJointInvoice = False
        End Try
    End Function
    ''' <summary>
    ''' Works out how a sale maps to jobs and who the local client is. It collects the sale's
    ''' distinct non-zero JobIDs into arrTemp and returns "NO PROJECT" (no job, or one job without a
    ''' customer), "SINGLE PROJECT", "JOINT INVOICE" (several jobs, one customer) or "DO NOT
    ''' TRANSFER" (several customers). Except for the last case, which returns early with
    ''' InvoiceClientID still the CardRecordID, it imports missing jobs and the client and replaces
    ''' InvoiceClientID with the local ClientID.
    ''' </summary>
    Private Function GetProjectAndClient(ByRef objProg As frmProgess, ByVal MYOBLinkID As String, ByRef InvoiceClientID As String, ByRef arrTemp As ArrayList) As String
        'BQ--MYOB Sync
        'This section checks if there are multiple jobs in a transaction

        Dim sProjectID As String
        Dim sTempID As String

        Dim sWorkSQL, sTempProjID As String
        Dim i As Integer
        Dim cmdTemp2 As Odbc.OdbcCommand
        Dim rs2 As Odbc.OdbcDataReader
        Dim sCheckID As String
        Dim newClient As clsBQClient
        Dim newProject As clsBQProject
        ' DISTINCT means a job on several lines is counted once.
        sWorkSQL = "SELECT DISTINCT(JobID) FROM SaleLinesAll WHERE SaleID=" & MYOBLinkID

        cmdTemp2 = New Odbc.OdbcCommand()
        With cmdTemp2
            .Connection = myODBCConn
            .CommandType = CommandType.Text
            .CommandText = sWorkSQL
        End With
        i = 0
        rs2 = cmdTemp2.ExecuteReader()

        Do While rs2.Read
            'get unique jobs in myobs transaction if any
            sCheckID = rs2.Item("JobID") & ""
            ' Lines whose JobID is "0" are left out of the list.
            If sCheckID <> "0" Then
                ' Inserting at i appends in read order.
                arrTemp.Insert(i, sCheckID)
                i = i + 1
            End If
        Loop
        ' The reader is closed before the further ODBC queries below.
        cmdTemp2.Dispose()
        rs2.Close()


        ' For a sale with no job, the customer's CardIdentification is used as the local ClientID
        ' to find a project.
        If arrTemp.Count = 0 Then
            'Client invoice transaction
            sWorkSQL = "SELECT CardIdentification FROM Customers WHERE CardRecordID=" & InvoiceClientID
            sTempID = gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn)


            'ClientID is customer (now client)
            sWorkSQL = "SELECT ProjectID FROM Project WHERE " & "ClientID='" & Replace(sTempID, "'", "''") & "';"
            ' If the client has several projects, the first one returned is used.
            sProjectID = (gf_ExecuteQueryScalar(sWorkSQL, cnGlobal) & "")
            ' When the client has no project, its CardIdentification becomes the ProjectID.
            If sProjectID = "" Then
                sProjectID = sTempID
                ' A default project with that ID is created through gp_AddDefault only when none
                ' exists yet.
                If Not gf_FindLinkinBQ(cnGlobal, "Project", sProjectID, "ProjectID", "STRING") Then
                    gp_AddDefault("PROJECT", cnGlobal, sTempID.Trim, False, sTempID.Trim)
                End If
            End If

            ' Index 0 now holds a local ProjectID, not a JobID, which is why callers treat "NO
            ' PROJECT" separately.
            arrTemp.Insert(0, sProjectID)
            GetProjectAndClient = "NO PROJECT"

        ElseIf arrTemp.Count = 1 Then

            'One project
            sWorkSQL = "SELECT CustomerID FROM Jobs WHERE JobID=" & arrTemp(0)
            ' The job's customer decides between the single-job path and the no-project path; "0"
            ' or blank means it has none.
            sTempID = gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & ""
            If sTempID = "0" Or sTempID = "" Then
                'project with no customer
                'Client invoice transaction
                sWorkSQL = "SELECT CardIdentification FROM Customers WHERE CardRecordID=" & InvoiceClientID
                sTempID = gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn)

                'ClientID is customer (now client)
                sWorkSQL = "SELECT ProjectID FROM Project WHERE " & "ClientID='" & Replace(sTempID, "'", "''") & "';"
                sProjectID = (gf_ExecuteQueryScalar(sWorkSQL, cnGlobal) & "")

                If sProjectID = "" Then
                    sProjectID = sTempID
                    If Not gf_FindLinkinBQ(cnGlobal, "Project", sProjectID, "ProjectID", "STRING") Then
                        gp_AddDefault("PROJECT", cnGlobal, sTempID.Trim, False, sTempID.Trim)
                    End If
                End If

                ' The list already held the JobID, so after inserting at 0 it has two entries: the
                ' local ProjectID first and the JobID second.
                arrTemp.Insert(0, sProjectID)
                GetProjectAndClient = "NO PROJECT"

            Else
                ' InvoiceClientID becomes the job's customer ID, which is translated to the local
                ' ClientID at the end.
                InvoiceClientID = sTempID
                GetProjectAndClient = "SINGLE PROJECT"

            End If
        ElseIf arrTemp.Count > 1 Then
            'check here to see if two customers on one invoice
            'if the customer for each job is the same then create a joint invoice
            sTempProjID = arrTemp(0)

            ' Every job's customer is compared with the first job's: customers 12 and 12 give
            ' "JOINT INVOICE", 12 and 15 give "DO NOT TRANSFER".
            sWorkSQL = "SELECT CustomerID FROM Jobs WHERE JobID=" & sTempProjID
            Dim tempSuppID As String = gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & ""
            '{if values dont equal then do not transfer}
            For i = 1 To arrTemp.Count - 1

                sWorkSQL = "SELECT CustomerID FROM Jobs WHERE JobID=" & arrTemp(i)
                sTempID = gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & ""
                ' The first mismatch ends the check at once; InvoiceClientID is left as passed in.
                If sTempID <> tempSuppID Then
                    GetProjectAndClient = "DO NOT TRANSFER"
                    Exit Function
                Else
                    tempSuppID = sTempID
                End If
            Next i
            ' sTempID equals the shared customer ID at this point.
            InvoiceClientID = sTempID
            GetProjectAndClient = "JOINT INVOICE"

        End If
        ' For job-based results each JobID is checked locally and imported with GetProjects when
        ' missing; the no-project case is skipped because index 0 is not a JobID.
        If GetProjectAndClient <> "NO PROJECT" Then
            For i = 0 To arrTemp.Count - 1
                sProjectID = arrTemp(i)
                If Not gf_FindLinkinBQ(cnGlobal, "Project", sProjectID, "MYOBLinkID", "NUMBER") Then
                    objProg.lblProgress.Text = "Processing Linked Project/Job..."
                    newProject = New clsBQProject
                    newProject.GetProjects(objProg, sProjectID)
                    newProject = Nothing
                End If
            Next i
        End If
        ' The client is imported by its customer ID when no local client carries that link.
        If Not gf_FindLinkinBQ(cnGlobal, "Client", InvoiceClientID, "MYOBLinkID", "NUMBER") Then
            newClient = New clsBQClient
            newClient.GetClients(objProg, InvoiceClientID)
            newClient = Nothing

        End If
        ' InvoiceClientID becomes the local ClientID, or "" if the client is still not linked.
        sWorkSQL = "SELECT ClientID FROM Client WHERE MYOBLinkID=" & InvoiceClientID
        sTempID = gf_ExecuteQueryScalar(sWorkSQL, cnGlobal) & ""
        InvoiceClientID = sTempID

    End Function
    ''' <summary>
    ''' Records a customer receipt as a PAYMENT row the first time it is seen. Returns "True" after
    ''' inserting, "Update" when TransactionTable already has a link row for this receipt (then
    ''' PayID is replaced ByRef with the stored one), or "False" when the receipt's customer does
    ''' not match the client's link or an exception occurs; False assigned to this String function
    ''' becomes "False".
    ''' </summary>
    Private Function EnterInvoicePayment(ByVal CustomerPaymentID As String, ByVal ClientID As String, ByVal Amount As String, ByRef PayID As String) As String
        Try
            'BQ--MYOB Sync
            Dim sBQDate, sCheckAlloc, sWorkSQL, sTempID As String
            Dim sExpected As String
            Dim sTransactionMemo, sPayDate, sPayAmount As String
            Dim sClientID As String
            Dim sPaymentMethodID, sPayRef, bCardSurchargeTransfer As String

            ' This stamp becomes LastUpdated on the PAYMENT row.
            sBQDate = Now()

            'Check if the CLient link exist
            sWorkSQL = "SELECT CardRecordID FROM CustomerPayments WHERE CustomerPaymentID=" & CustomerPaymentID
            ' The receipt's CardRecordID is compared with the local client's MYOBLinkID.
            sClientID = gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & ""
            sWorkSQL = "SELECT MYOBLinkID FROM Client WHERE ClientID='" & Replace(ClientID, "'", "''") & "';"
            sTempID = gf_ExecuteQueryScalar(sWorkSQL, cnGlobal) & ""

            ' Receipt card 42 and client link 42 go on; any other pair, including a client with no
            ' link, returns before anything is written.
            If sTempID <> sClientID Then
                'Do not flag any messages. Client is not yet linked
                EnterInvoicePayment = False
                Exit Function
            End If

            'Get the payment details from MYOB

            sWorkSQL = "SELECT TransactionDate FROM CustomerPayments WHERE CustomerPaymentID=" & CustomerPaymentID
            ' Each receipt field is fetched by its own scalar query on myODBCConn.
            sPayDate = (gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & "")

            sWorkSQL = "SELECT Memo FROM CustomerPayments WHERE CustomerPaymentID=" & CustomerPaymentID
            sTransactionMemo = (gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & "")


            sWorkSQL = "SELECT CustomerPaymentNumber FROM CustomerPayments WHERE CustomerPaymentID=" & CustomerPaymentID
            sPayRef = (gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & "")

            sWorkSQL = "SELECT MethodOfPaymentID FROM CustomerPayments WHERE CustomerPaymentID=" & CustomerPaymentID
            sPaymentMethodID = (gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & "")

            sWorkSQL = "SELECT TotalCustomerPayment FROM CustomerPayments WHERE CustomerPaymentID=" & CustomerPaymentID
            sPayAmount = (gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & "")

            'convert from id to method
            sWorkSQL = "SELECT PaymentMethod FROM PaymentMethods WHERE PaymentMethodID=" & sPaymentMethodID
            ' The method ID is turned into its name, then the name into a fixed code.
            sPaymentMethodID = (gf_ExecuteQueryScalarODBC(sWorkSQL, myODBCConn) & "")
            If sPaymentMethodID = "Cash" Then
                sPaymentMethodID = "2"
            ElseIf sPaymentMethodID = "Cheque" Then
                sPaymentMethodID = "1"
            ElseIf sPaymentMethodID = "Credit Card" Then
                sPaymentMethodID = "7"
            ElseIf sPaymentMethodID = "Debit Card" Then
                sPaymentMethodID = "6"
            ElseIf sPaymentMethodID = "Money Order" Then
                sPaymentMethodID = "9"
            ElseIf sPaymentMethodID = "EFTPOS" Then
                sPaymentMethodID = "8"
            Else
                ' Any name not listed, including a blank one, becomes "5".
                sPaymentMethodID = "5"
            End If


            ' PayRetainer is 0 on every imported payment.
            bCardSurchargeTransfer = "0"

            sWorkSQL = "SELECT TransactionID FROM TransactionTable WHERE " & _
                        "MYOBLinkID = " & CustomerPaymentID & _
                        " AND PayID is NOT NULL ;"
            ' Whether the receipt is new is decided from TransactionTable link rows (receipt ID as
            ' MYOBLinkID with a PayID), not from PAYMENT; GetInvoices writes those link rows after
            ' this call returns.
            sCheckAlloc = gf_ExecuteQueryScalar(sWorkSQL, cnGlobal) & ""
            If sCheckAlloc = "" Then
                sExpected = "New"
            Else
                sExpected = "Update"
            End If
            If sExpected = "New" Then
                sWorkSQL = "INSERT INTO PAYMENT (PayID,PayDate,PayAmt,PayMemo,PayRetainer,"
                sWorkSQL = sWorkSQL & "PayMethod,PayRef,ClientID,LastUpdated, MYOBLinkID) VALUES ("
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(PayID, "Guid", bqDataProvider) & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(sPayDate, "Date", bqDataProvider) & ","
                ' PayAmt takes the receipt total, while each sale's share goes on its own link
                ' row.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sPayAmount, "Currency", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sTransactionMemo, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(bCardSurchargeTransfer, "Number", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sPaymentMethodID, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(sPayRef, "String", "JET") & ","
                ' ClientID is the local client passed in, already checked against the receipt's
                ' customer above.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertStringWithDate(sBQDate, "Date2", bqDataProvider) & ","
                ' MYOBLinkID is the receipt ID.
                sWorkSQL = sWorkSQL & gf_AppendSQLInsertString(CustomerPaymentID, "number", bqDataProvider) & ""

                sWorkSQL = sWorkSQL & ");"
                gf_ExecuteQuery(sWorkSQL, cnGlobal)
                EnterInvoicePayment = "True"
            Else
                'BQ--MYOB Sync: Update Template
                PayID = gf_ExecuteQueryScalar("SELECT PayID FROM TransactionTable WHERE MYOBLinkID = " & CustomerPaymentID & " AND PayID is NOT NULL ;", cnGlobal) & ""
                EnterInvoicePayment = "Update"
            End If


        Catch ex As Exception
            ' The error is logged and "False" returned, so GetInvoices treats the receipt as
            ' neither new nor known.
            WriteToLogFile("Error in SQL Query in EnterInvoicePayment : " & ex.Message)
            EnterInvoicePayment = False
        End Try

    End Function

End Class
End Namespace
