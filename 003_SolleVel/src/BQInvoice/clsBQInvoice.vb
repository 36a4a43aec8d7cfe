' Copies invoice headers from the database on W2Conn into TransactionTable on BQConn, one new row
' per artrxm record, while a progress form shows status and can cancel the run. A joined source
' query is read once into a DataTable. For each header the code looks up client, project, billing
' group and phase codes and builds the ProjectID from them. It then flags invoice numbers that
' already exist as joint, inserts the transaction under a fresh GUID, and points matching
' TimeEntry and ExpenseLog rows at that GUID. For invoices that are not system generated, it also
' copies each detail line into ManInvDetail. An error on one header is logged and the loop goes
' on; an error outside the loop ends the run.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Namespace BQInvoice
''' <summary>
''' Keeps no state of its own: GetInvoices works from its arguments plus cnW2, bqDataProvider and
''' CancelPressed, which are declared outside this class.
''' </summary>
Public Class clsBQInvoice
    'To get The Invoices from Wind2 and put it in BQ
    Public Sub GetInvoices(ByRef BQConn As OleDbConnection, ByRef W2Conn As OleDbConnection, ByRef objProg As frmProgess)

        Dim strClientID As String

        Dim strProjectCode As String

        ' Dates and amounts stay as strings taken straight from the DataTable cells, and are only
        ' given a type by gf_AppendSQLInsertString when the SQL is built.
        Dim dtServTaxDate As String

        Dim strInvNumber As String
        Dim strMYOBLINK As String

        Dim strGUID As String
        Dim strSQL As String
        Dim dtInvoiceDate As String
        Dim dtLastUpdated As String
        Dim dtDateFrom As String
        Dim dtDateTo As String
        Dim curInvoiceAmt As String

        ' Keeps NINVAMT1 before any discount; it is written to ServiceAmt, while curInvoiceAmt
        ' carries the net figure.
        Dim strForeignInvValue As String

        Dim DiscAmt As String

        Dim StartTime As DateTime

        Dim ds As DataTable
        Dim Cnt As Integer
        Dim intCounter As Integer

        Dim cmd As OleDbCommand
        Dim strDiscountFlag As String
        Dim dr As OleDbDataReader

        Dim strBillGrpId As String
        Dim strShortPhase As String
        Dim strFullPhase As String
        Dim strSystemFlag As String

        Dim strCriteria As String
        Dim ds1 As DataTable

        Dim j As Integer

        Dim intCnt As Integer
        Dim strSeq As String
        Dim NarrDesc As String
        Dim strNarrDesc As String
        Dim strNarrAmt As String

        Dim sql As String
        Dim strRecExists As String

        Dim strJointInv As String

        Try
            'Initializing The Progress Bar

            objProg.lblProgress.Text = "Processing Invoices"
            Application.DoEvents()

            ' Captured once so that each progress update can pass the time elapsed since the start
            ' to gf_CalcTimeLeft.
            StartTime = Now

            j = 0
            'Gettinf the recordcount in dataset
            strSQL = "SELECT artrxm.*, bmphase.cphaseid, arcttrxd.ninvamt, arcttrxd.ndetailid "
            strSQL = strSQL & "FROM (artrxm LEFT JOIN arcttrxd ON artrxm.artrxm_id = arcttrxd.artrxm_id) "
            strSQL = strSQL & " LEFT JOIN bmphase ON arcttrxd.bmphase_id = bmphase.bmphase_id ORDER BY artrxm.artrxm_id;"
            ds = gf_GetDataTable(W2Conn, strSQL, 0, 5000, 800000, True)

            Cnt = ds.Rows.Count


            ' One progress step per joined row, including duplicate rows that are skipped later.
            objProg.prgBar.Maximum = Cnt

            'For each row in the dataset
            For intCounter = 0 To Cnt - 1

                Try
                    'Cancel Button Stuff
                    If objProg.CancelStatus > 0 Then
                        ' Answering No clears CancelStatus so the prompt does not reappear on the
                        ' next row; Yes sets CancelPressed and leaves the sub at once, and rows
                        ' already written stay written.
                        If MsgBox("Are you sure you want to cancel?", vbQuestion + vbYesNo, "Confirmation") = vbYes Then
                            CancelPressed = True
                            Exit Sub
                        End If
                        objProg.CancelStatus = 0
                    End If


                    'Initialising the strings to zero *start doing this each time, else records will keep getting inserted again.

                    strGUID = ""
                    strClientID = ""
                    strProjectCode = ""
                    dtInvoiceDate = ""
                    dtServTaxDate = ""
                    curInvoiceAmt = ""
                    strInvNumber = ""
                    dtLastUpdated = ""
                    dtDateFrom = ""
                    dtDateTo = ""
                    strForeignInvValue = ""
                    strMYOBLINK = ""
                    strSystemFlag = ""
                    DiscAmt = ""
                    strDiscountFlag = ""
                    strJointInv = ""

                    'Displaying Progress Bar
                    objProg.lblProgress.Text = "Processing Invoices " & gf_CalcTimeLeft(StartTime, intCounter, Cnt)
                    objProg.prgBar.Value = intCounter
                    Application.DoEvents()

                    ' Skips every row after the first for the same header, so each invoice is
                    ' inserted once and only the first detail row's CPHASEID is used; this works
                    ' only because the query sorts by artrxm_id.
                    If intCounter > 0 AndAlso (ds.Rows(intCounter)("ARTRXM_ID") & "") = (ds.Rows(intCounter - 1)("ARTRXM_ID") & "") Then Continue For

                    ' Generated before the lookups so that one value links this header's
                    ' transaction, TimeEntry, ExpenseLog and ManInvDetail rows.
                    strGUID = Guid.NewGuid.ToString

                    'Getting the invpost from Wind2, if 4, then dont process. This is not to be uploaded
                    strDiscountFlag = ds.Rows(intCounter)("EISARPOST") & ""

                    If Not strDiscountFlag = "4" Then

                        strClientID = ds.Rows(intCounter)("BMCLT_ID") & ""
                        strClientID = strClientID.Trim
                        ' Runs through cnW2 rather than W2Conn. If no bmclt row matches,
                        ' strClientID keeps the numeric BMCLT_ID, and if several match the last
                        ' one read wins; an empty BMCLT_ID leaves the WHERE clause without a
                        ' value, so the command fails and the inner Catch logs the row.
                        sql = "SELECT CCLIENTID FROM bmclt WHERE BMCLT_ID=" & strClientID
                        strSQL = sql

                        cmd = New OleDbCommand(sql, cnW2)
                        dr = cmd.ExecuteReader()
                        While dr.Read
                            strClientID = dr("CCLIENTID") & ""
                            strClientID = strClientID.Trim
                        End While
                        cmd.Dispose()
                        dr.Close()

                        strProjectCode = ds.Rows(intCounter)("BMPROJ_ID") & ""
                        strProjectCode = strProjectCode.Trim

                        ' Same pattern as the client lookup: CPROJECT replaces the numeric
                        ' BMPROJ_ID only when a row is found.
                        sql = "SELECT CPROJECT,CPROJTITLE FROM bmproj WHERE BMPROJ_ID=" & strProjectCode
                        strSQL = sql

                        cmd = New OleDbCommand(sql, cnW2)
                        dr = cmd.ExecuteReader()
                        While dr.Read
                            strProjectCode = dr("CPROJECT") & ""
                            strProjectCode = strProjectCode.Trim
                        End While
                        cmd.Dispose()
                        dr.Close()

                        strBillGrpId = ds.Rows(intCounter)("BMBGRP_ID") & ""

                        'Getting the Billing Group ID
                        strSQL = "SELECT cbillgrpid FROM bmbgrp WHERE bmbgrp_ID = " & strBillGrpId & ";"
                        ' The trimmed scalar result is used as is; an empty string means there is
                        ' no billing group, and the criteria below then falls back to the project
                        ' code alone.
                        strBillGrpId = gf_ExecuteQueryScalar(strSQL, cnW2)
                        strBillGrpId = strBillGrpId.Trim

                        strShortPhase = ds.Rows(intCounter)("CPHASEID") & ""
                        strShortPhase = strShortPhase.Trim


                        'Initialze
                        strFullPhase = strShortPhase

                        ' Example: project P100 with billing group 02 gives the criteria P100-02;
                        ' with no group it is just P100.
                        If Not strBillGrpId = "" Then
                            strCriteria = strProjectCode.Trim & "-" & strBillGrpId
                        Else
                            strCriteria = strProjectCode.Trim
                        End If


                        'check if Full Phase / short Phase is not found
                        If strFullPhase = "" Then
                            ' Used only when the first detail row has no phase, which includes
                            ' headers with no detail at all. It takes the lowest non-null
                            ' ProjectPhase already stored in the target Project table for that
                            ' criteria, and if none exists the phase stays empty.
                            strSQL = "SELECT MIN(ProjectPhase) FROM Project "
                            strSQL = strSQL & "WHERE ProjectCode = '" & Replace(strCriteria, "'", "''") & "' "
                            strSQL = strSQL & "AND ProjectPhase IS NOT NULL;"
                            strFullPhase = gf_ExecuteQueryScalar(strSQL, BQConn)
                            strFullPhase = strFullPhase.Trim

                        End If

                        ' ProjectID is criteria:phase; for example, P100-02 with phase A gives
                        ' P100-02:A, and P100 with no phase found gives P100: with a trailing
                        ' colon.
                        strProjectCode = strCriteria & ":" & strFullPhase

                        'Get the fields from Wind2 invoice table ARTRXM and put it into BillQuick
                        dtServTaxDate = ds.Rows(intCounter)("DINVDATE") & ""
                        dtInvoiceDate = ds.Rows(intCounter)("DINVDATE") & ""
                        dtDateFrom = ds.Rows(intCounter)("DBGNDATE") & ""
                        dtDateTo = ds.Rows(intCounter)("DENDDATE") & ""
                        curInvoiceAmt = ds.Rows(intCounter)("NINVAMT1") & ""
                        strForeignInvValue = ds.Rows(intCounter)("NINVAMT1") & ""
                        strInvNumber = ds.Rows(intCounter)("CINVNUM") & ""
                        strInvNumber = strInvNumber.Trim
                        ' The source header id; it keys the TimeEntry and ExpenseLog updates and
                        ' the detail query below.
                        strMYOBLINK = ds.Rows(intCounter)("ARTRXM_ID") & ""

                        ' Today's date in the machine's short date format, passed as type Date2
                        ' for LastUpdated.
                        dtLastUpdated = Now.ToShortDateString

                        'If the invoice is system genarated
                        strSystemFlag = ds.Rows(intCounter)("LSYSTEMINV") & ""
                        ' LSYSTEMINV True maps to 0, and anything else, False or null, maps to -1;
                        ' the value goes into TransactionManInv, and -1 also decides below that
                        ' the detail lines are copied.
                        If strSystemFlag = "True" Then
                            strSystemFlag = "0"
                        Else
                            strSystemFlag = "-1"
                        End If


                        'Discount Amt
                        DiscAmt = ds.Rows(intCounter)("NDISCAMT") & ""
                        ' Net amount: NINVAMT1 1000 with NDISCAMT 50 gives 950. Only the exact
                        ' string 0 skips the subtraction; an empty discount from a null cell makes
                        ' Double.Parse throw, so that row is logged and skipped.
                        If Not DiscAmt = "0" Then
                            curInvoiceAmt = Double.Parse(curInvoiceAmt) - Double.Parse(DiscAmt)
                        End If

                        'Chk if joint invoice

                        strSQL = "SELECT COUNT(TransactionID) FROM TransactionTable "
                        ' Counts target transactions that already carry this invoice number.
                        ' Because each header is inserted before later ones are checked, two
                        ' headers sharing number 1001 both end up at -1: the first is inserted
                        ' with 0, then the second finds a count of 1, updates the first to -1 and
                        ' is inserted with -1.
                        strSQL = strSQL & "WHERE TransactionInvNum = '" & Replace(strInvNumber, "'", "''") & "';"
                        strRecExists = ""
                        strRecExists = gf_ExecuteQueryScalar(strSQL, BQConn)

                        ' An empty scalar result is treated the same as a count of zero.
                        If strRecExists = "" Or strRecExists = "0" Then
                            strJointInv = "0"
                        Else
                            strJointInv = "-1"
                            strSQL = "UPDATE TransactionTable SET TransactionJointInv = -1 "
                            strSQL = strSQL & "WHERE TransactionInvNum = '" & Replace(strInvNumber, "'", "''") & "';"
                            gf_ExecuteQuery(strSQL, BQConn)

                        End If


                        ' Twenty columns, paired in order with the twenty values below. The tax
                        ' and expense amounts are fixed at 0 and TransactionInvSendBillFlag at B;
                        ' ServiceAmt gets the pre-discount amount and TransactionInvBillAmt the
                        ' net one.
                        strSQL = "INSERT INTO TransactionTable(TransactionID,ClientID,ProjectID,TransactionDate,InvoiceDate,"
                        strSQL = strSQL & "TransactionInvBillAmt,TransactionInvNum,"
                        strSQL = strSQL & "TransactionInvDateFrom,TransactionInvDateTo,"
                        strSQL = strSQL & "TransactionManInv,TransactionJointInv,ServiceTaxAmt,ExpTaxAmt,"
                        strSQL = strSQL & "ServiceAmt, ExpAmt,MainServiceTaxAmt,MainExpenseTaxAmt, TransactionInvSendBillFlag,"
                        strSQL = strSQL & "TransactionInvDiscount,LastUpdated) "
                        strSQL = strSQL & "VALUES("

                        ' GUIDs and dates are formatted for bqDataProvider, while strings and
                        ' numbers are formatted as JET.
                        strSQL = strSQL & gf_AppendSQLInsertString(strGUID, "Guid", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(strClientID, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(strProjectCode, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(dtInvoiceDate, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(dtServTaxDate, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(curInvoiceAmt, "Currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(strInvNumber, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(dtDateFrom, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(dtDateTo, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(strSystemFlag, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(strJointInv, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(strForeignInvValue, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString("B", "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(DiscAmt, "Number", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(dtLastUpdated, "Date2", bqDataProvider) & ")"

                        gf_ExecuteQuery(strSQL, BQConn)

                        '************** Update the BQ tables TimeEntry, ExpenseLog ****************

                        'Update the TIme Entry
                        sql = "UPDATE TimeEntry SET "
                        ' Links time entries whose TransNumOld equals the source header id to the
                        ' new transaction; the id is concatenated without quotes, so it has to be
                        ' numeric.
                        sql = sql & gf_AppendSQLUpdateString("TransactionID", strGUID, "guid", bqDataProvider) & " "
                        sql = sql & "WHERE (TransNumOld = " & strMYOBLINK & "); "
                        strSQL = sql

                        gf_ExecuteQuery(sql, BQConn)

                        'Update the Expense Log Entry
                        sql = "UPDATE ExpenseLog SET "
                        ' Expense entries matched by MYOBLinkID get the same link, and ELBilled is
                        ' set to P.
                        sql = sql & gf_AppendSQLUpdateString("TransactionID", strGUID, "guid", bqDataProvider) & ","
                        sql = sql & gf_AppendSQLUpdateString("ELBilled", "P", "String", "JET") & " "
                        sql = sql & "WHERE (MYOBLinkID = " & strMYOBLINK & "); "
                        strSQL = sql

                        gf_ExecuteQuery(sql, BQConn)


                        'Get invoice details for invoices that are not system generated
                        If strSystemFlag = "-1" Then

                            ' Re-reads ARCTTRXD directly for this header instead of using the
                            ' joined rows, most of which the loop skipped.
                            sql = "SELECT * FROM ARCTTRXD WHERE ARTRXM_ID = " & strMYOBLINK
                            strSQL = sql
                            ds1 = gf_GetDataTable(W2Conn, sql, 0, 5000, 800000, True)

                            For intCnt = 0 To ds1.Rows.Count - 1
                                ' Despite the names, strSeq holds the line amount NINVAMT and
                                ' strNarrAmt holds NSEQUENCE; the INSERT puts the amount into
                                ' ManInvDetailAmt and ManInvDetailTot and the sequence into
                                ' ManInvLineNum.
                                strSeq = ds1.Rows(intCnt)("NINVAMT") & ""

                                strNarrAmt = ds1.Rows(intCnt)("NSEQUENCE") & ""

                                NarrDesc = strSeq

                                ' Every detail line gets the same fixed description.
                                strNarrDesc = "From Wind2"

                                sql = "INSERT INTO ManInvDetail(ManInvDetailID,TransactionID,ManInvDetailDesc,ManInvDetailAmt,ManInvDetailTot,ManInvDetailTaxAmt,"
                                sql = sql & "ExpFlag,ManInvLineNum)"
                                sql = sql & "VALUES("
                                ' Each line gets its own new GUID and points to the parent
                                ' transaction through strGUID.
                                sql = sql & gf_AppendSQLInsertString(Guid.NewGuid.ToString, "Guid", bqDataProvider) & ","
                                sql = sql & gf_AppendSQLInsertString(strGUID, "Guid", bqDataProvider) & ","
                                sql = sql & gf_AppendSQLInsertString(strNarrDesc, "String", "JET") & ","
                                sql = sql & gf_AppendSQLInsertString(strSeq, "Number", "JET") & ","
                                sql = sql & gf_AppendSQLInsertString(strSeq, "Number", "JET") & ","
                                sql = sql & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                                sql = sql & gf_AppendSQLInsertString("0", "Number", "JET") & ","
                                sql = sql & gf_AppendSQLInsertString(strNarrAmt.ToString, "Number", "JET") & ")"
                                strSQL = sql

                                gf_ExecuteQuery(sql, BQConn)

                            Next
                        End If

                    End If
                Catch ex As Exception
                    ' This logs strSQL, which also receives each statement built in sql, so it
                    ' holds the last statement run.
                    WriteToLogFile("Error While sending Invoice " & strGUID & " for Client " & strClientID & " for Project" & strProjectCode & " To BillQuick " & vbNewLine & ex.Message & vbNewLine & "SQL Statement " & strSQL)
                End Try

                ' Cleared after every row, whether it was processed, skipped or failed.
                sql = ""

            Next

        Catch ex As Exception
            ' Reached only for failures outside the per-row Try, such as the initial query or the
            ' progress setup; the run then stops and processes no further rows.
            WriteToLogFile("Error While sending Invoices ...." & ex.Message & vbNewLine & ex.Source)
        End Try

    End Sub

End Class
End Namespace
