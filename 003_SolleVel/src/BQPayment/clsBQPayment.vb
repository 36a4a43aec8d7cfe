' Copies payment records from a source database into the target's Payment and TransactionTable
' tables, reporting progress on a form as it goes. GetPayments reads every ARRECM row with LNSF=0,
' maps its receipt type to a target payment method, resolves the client code and inserts one
' Payment row keyed by a new GUID. For each payment it then reads the ARPMTD application lines,
' looks up invoice number, project code, bill group and phase, and inserts one TransactionTable
' row per line carrying the same GUID. A failure in one payment is logged and the loop moves on; a
' confirmed cancel sets CancelPressed and returns.
Imports System.Data.OleDb

Namespace BQPayment
Public Class clsBQPayment

#Region "Get Payments"
    ''' <summary>
    ''' Reads through W2Conn and cnW2 and writes through BQConn; objProg supplies the progress
    ''' label, bar and the CancelStatus flag polled on each row.
    ''' </summary>
    Public Sub GetPayments(ByRef BQConn As OleDbConnection, ByRef W2Conn As OleDbConnection, _
                        ByRef objProg As frmProgess)
        Try

            ' All working variables are declared outside the loop so the per-payment Catch can
            ' still log PayGuid, ClientID, ProjectID and strSQL of the row that failed.
            Dim Payment As String, Ref As String, Notes As String, ClientID As String
            Dim RetainerAmount As String, PayAmt As String
            Dim PayDate As String, PayDateAppliedTo As String, TransDate As String
            Dim ProjectID As String, InvNum As String
            Dim InvAmt As String, TransGuid As String
            Dim PayGuid As String
            Dim strSQL As String
            Dim strQry As String
            Dim cmd As OleDbCommand
            Dim W2PaymentDT As DataTable
            Dim Cnt As Integer
            Dim RecCnt As Integer
            Dim ID As String
            Dim TotalRowCnt As Integer
            Dim ProjectMatterNum As String
            Dim CreditRef As String
            Dim InvRemamt As String
            Dim StartDate As DateTime
            Dim ProjDT As DataTable
            Dim TranCnt As Integer
            Dim W2PayDT As DataTable
            Dim strBillGroup As String
            Dim PhaseCode As String
            Dim ProjectCode As String
            Dim strCate As String

            objProg.lblProgress.Text = "Processing Payments"
            Application.DoEvents()

            ' StartDate is passed to gf_CalcTimeLeft with the current index to estimate remaining
            ' time.
            StartDate = Now()
            RecCnt = 0
            'Fetch all Payments
            strSQL = "SELECT * FROM ARRECM WHERE LNSF=0;"
            ' The whole payment set is loaded into one DataTable up front; its row count sets the
            ' progress bar maximum.
            W2PaymentDT = gf_GetDataTable(W2Conn, strSQL, 0, 5000, 800000, True)
            TotalRowCnt = W2PaymentDT.Rows.Count
            objProg.prgBar.Maximum = TotalRowCnt
            For Cnt = 0 To TotalRowCnt - 1
                ' Each payment has its own Try, so one bad row is logged and the next row is still
                ' processed.
                Try

                    'If a cancel has been clicked, ask the user if they really want to cancel
                    If objProg.CancelStatus > 0 Then
                        If MsgBox("Are you sure you want to cancel?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                            CancelPressed = True
                            Exit Sub
                        Else
                            objProg.CancelStatus = 0
                        End If
                    End If

                    objProg.lblProgress.Text = "Processing Payments " & gf_CalcTimeLeft(StartDate, Cnt, TotalRowCnt)
                    objProg.prgBar.Value = Cnt
                    Application.DoEvents()


                    ' Fields are reset per payment so values from the previous row cannot leak
                    ' into this row's inserts or log message.
                    PayGuid = ""
                    PayDate = ""
                    Payment = ""
                    Ref = ""
                    Notes = ""
                    RetainerAmount = ""
                    ClientID = ""
                    PayDateAppliedTo = ""
                    ID = ""
                    PayAmt = ""
                    InvRemamt = ""
                    ProjectID = ""
                    TransDate = ""
                    TransGuid = ""
                    InvNum = ""
                    InvAmt = ""
                    ProjectMatterNum = ""
                    CreditRef = ""
                    ' This GUID becomes PayID on the Payment row and on every TransactionTable row
                    ' for this payment, linking them.
                    PayGuid = System.Guid.NewGuid.ToString()
                    ID = (W2PaymentDT.Rows(Cnt).Item("ARRECM_ID") & "")
                    ID = ID.Trim
                    PayDate = (W2PaymentDT.Rows(Cnt).Item("DARPMTDATE") & "")
                    PayDate = PayDate.Trim
                    Payment = (W2PaymentDT.Rows(Cnt).Item("EARRECTYPE") & "")
                    Payment = Payment.Trim
                    ' Example mapping: source type 1 becomes 2, 2 becomes A, 3 and 4 stay
                    ' unchanged, and any other value, including empty, becomes 1.
                    If Payment = "1" Then 'In BQ payment type is EFT
                        Payment = "2"
                    ElseIf Payment = "2" Then 'In BQ payment type is Retainer
                        Payment = "A"
                    ElseIf Payment = "3" Then 'In BQ payment type is Wire
                        Payment = "3"
                    ElseIf Payment = "4" Then 'In BQ payment type is Manul Check
                        Payment = "4"
                    Else
                        Payment = "1"
                    End If
                    ClientID = (W2PaymentDT.Rows(Cnt).Item("BMCLT_ID") & "")
                    ClientID = ClientID.Trim
                    ' The numeric client key is replaced by the client code; if that comes back
                    ' empty the payment is skipped before anything is inserted.
                    strQry = "SELECT CCLIENTID FROM bmclt WHERE BMCLT_ID=" & ClientID
                    ClientID = gf_ExecuteQueryScalar(strQry, cnW2)
                    ClientID = ClientID.Trim
                    If ClientID = "" Then
                        Continue For
                    End If
                    Notes = (W2PaymentDT.Rows(Cnt).Item("MNOTES") & "")
                    Notes = Notes.Trim
                    Ref = (W2PaymentDT.Rows(Cnt).Item("CPAYREF") & "")
                    Ref = Ref.Trim
                    PayAmt = (W2PaymentDT.Rows(Cnt).Item("NARPMTAMT") & "")
                    PayAmt = PayAmt.Trim
                    InvRemamt = (W2PaymentDT.Rows(Cnt).Item("NUNAPPLIED") & "")
                    InvRemamt = InvRemamt.Trim
                    ' Only exact text "0" or "0.00" counts as fully applied. Example: a type 2
                    ' receipt with NUNAPPLIED 150.00 takes the first branch, writes PayRetainer -1
                    ' and method 5, so the later "A" check on each line is false; with 0.00 it
                    ' keeps method A and both currency fields start as the payment amount.
                    If Payment = "A" And Not InvRemamt = "0" And Not InvRemamt = "0.00" Then
                        RetainerAmount = "-1"
                        ProjectID = "{CLIENT RETAINER}"
                        InvNum = "0"
                        CreditRef = ""
                        ProjectMatterNum = ""
                        Payment = 5
                    ElseIf Payment = "A" Then
                        CreditRef = PayAmt
                        ProjectMatterNum = PayAmt
                        RetainerAmount = "0"
                    Else
                        RetainerAmount = "0"
                    End If
                    ' LastUpdated on both tables is the date of this run, not the payment date.
                    PayDateAppliedTo = (Now.ToShortDateString)
                    'Insert into Bill Quick
                    strSQL = "INSERT INTO Payment(PayID,PayDate,PayMethod,PayRef,"
                    strSQL = strSQL & "PayNotes,PayRetainer,ClientID,"
                    strSQL = strSQL & "PayAmt,LastUpdated) "
                    strSQL = strSQL & "VALUES("
                    strSQL = strSQL & gf_AppendSQLInsertString(PayGuid, "Guid", bqDataProvider) & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(PayDate, "Date", bqDataProvider) & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(Payment, "String", "JET") & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(Ref, "String", "JET") & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(Notes, "String", "JET") & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(RetainerAmount, "Number", "JET") & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(PayAmt, "Number", "JET") & ","
                    strSQL = strSQL & gf_AppendSQLInsertString(PayDateAppliedTo, "Date2", bqDataProvider) & ");"
                    ' The Payment row is written before its lines are fetched; if a line insert
                    ' fails, this row and earlier lines remain and the payment's remaining lines
                    ' are skipped, since the Catch sits outside the inner loop.
                    gf_ExecuteQuery(strSQL, BQConn)
                    'Now Fetch Transactions related to payment
                    TransDate = PayDate
                    'Fetch from WIND2
                    strQry = "SELECT ARTRXM_ID, NARDTLID, NARINVPMAM AS PayAmt FROM ARPMTD WHERE ARRECM_ID=" & ID & ";"
                    W2PayDT = gf_GetDataTable(W2Conn, strQry, 0, 5000, 800000, True)
                    For TranCnt = 0 To W2PayDT.Rows.Count - 1
                        'Getting a Project Number from Transaction
                        strQry = "SELECT CINVNUM,BMPROJ_ID, BMBGRP_ID From ARTRXM WHERE ARTRXM_ID=" & W2PayDT.Rows(TranCnt).Item("ARTRXM_ID") & ""
                        ProjDT = gf_GetDataTable(W2Conn, strQry, 0, 5000, 800000, True)
                        InvNum = ProjDT.Rows(0).Item("CINVNUM") & ""
                        InvNum = InvNum.Trim
                        ProjectID = ProjDT.Rows(0).Item("BMPROJ_ID") & ""
                        ProjDT.Dispose()
                        'Getting a ProjectCode from Project
                        strQry = "SELECT CPROJECT FROM bmproj WHERE BMPROJ_ID=" & ProjectID
                        cmd = New OleDbCommand(strQry, cnW2)
                        ProjectID = cmd.ExecuteScalar.ToString
                        cmd.Dispose()
                        ProjectID = ProjectID.Trim
                        'Bill Group id 
                        strBillGroup = ProjDT.Rows(0).Item("BMBGRP_ID") & ""
                        ' The bill group key is resolved to its code; an empty code means no
                        ' suffix is added below.
                        strSQL = "SELECT cbillgrpid FROM bmbgrp WHERE bmbgrp_ID = " & strBillGroup & ";"
                        strBillGroup = gf_ExecuteQueryScalar(strSQL, cnW2)
                        strBillGroup = strBillGroup.Trim
                        strCate = ""
                        PhaseCode = ""
                        strCate = (W2PayDT.Rows(TranCnt).Item("NARDTLID") & "")
                        strCate = strCate.Trim
                        ' The phase comes from the detail line whose ndetailid matches this
                        ' application's NARDTLID.
                        strQry = "SELECT bmphase.cphaseid "
                        strQry &= "FROM (artrxm LEFT JOIN arcttrxd ON artrxm.artrxm_id = arcttrxd.artrxm_id) LEFT JOIN bmphase ON arcttrxd.bmphase_id = bmphase.bmphase_id "
                        strQry &= "WHERE (arcttrxd.ndetailid = " & strCate & ");"
                        PhaseCode = gf_ExecuteQueryScalar(strQry, cnW2)
                        PhaseCode = PhaseCode.Trim
                        ' Example: project "P100" with bill group "B2" gives "P100-B2"; with phase
                        ' "01" the ProjectID written is "P100-B2:01".
                        If strBillGroup <> "" Then
                            ProjectCode = ProjectID.Trim + "-" + strBillGroup
                        Else
                            ProjectCode = ProjectID.Trim
                        End If
                        ' When the source has no phase, the lowest non-null ProjectPhase for that
                        ' project code in the target Project table is used.
                        If PhaseCode = "" Then
                            strSQL = "SELECT MIN(ProjectPhase) FROM Project "
                            strSQL = strSQL & "WHERE ProjectCode = '" & ProjectCode.Replace("'", "''") & "' "
                            strSQL = strSQL & "AND ProjectPhase IS NOT NULL;"
                            PhaseCode = gf_ExecuteQueryScalar(strSQL, BQConn)
                            PhaseCode = PhaseCode.Trim
                        End If
                        ProjectID = ProjectCode + ":" + PhaseCode
                        InvAmt = (W2PayDT.Rows(TranCnt).Item("PayAmt") & "")
                        ' Only when the method is still A are both currency fields set to this
                        ' line's amount; otherwise they keep the values chosen at the retainer
                        ' check, which are empty for non-retainer payments.
                        If Payment = "A" Then
                            ProjectMatterNum = InvAmt
                            CreditRef = InvAmt
                        End If
                        ' Every transaction row gets its own TransactionID but shares the
                        ' payment's PayID.
                        TransGuid = System.Guid.NewGuid.ToString()
                        strSQL = "INSERT INTO TransactionTable(PayID,ClientID,ProjectID,"
                        strSQL = strSQL & "TransactionDate,TransactionInvNum,TransactionPayAmtApplied,CRA,InvRetainerAmtApplied,"
                        strSQL = strSQL & "TransactionID, LastUpdated) "
                        strSQL = strSQL & "VALUES("
                        strSQL = strSQL & gf_AppendSQLInsertString(PayGuid, "Guid", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(ClientID, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(ProjectID, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(PayDate, "Date", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(InvNum, "String", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(InvAmt, "currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(ProjectMatterNum, "currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(CreditRef, "currency", "JET") & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(TransGuid, "Guid", bqDataProvider) & ","
                        strSQL = strSQL & gf_AppendSQLInsertString(PayDateAppliedTo, "Date2", bqDataProvider) & ");"
                        gf_ExecuteQuery(strSQL, BQConn)

                    Next
                Catch ex As Exception
                    ' strSQL holds the last statement built, which shows which step of the payment
                    ' failed.
                    WriteToLogFile("Error While sending Payments " & PayGuid & " for Client " & ClientID & " for Project" & ProjectID & " To BillQuick " & vbNewLine & ex.Message & vbNewLine & "SQL Statement " & strSQL)
                End Try
                ' Cleared so that a failure early in the next payment, before any SQL is built,
                ' does not log this payment's statement.
                strSQL = ""
            Next


        Catch ex As Exception
            ' Reached only for failures outside the per-payment handler, such as loading the
            ' payment list, and ends the whole run.
            WriteToLogFile("Error While sending Payments ...." & ex.Message & vbNewLine & ex.Source)
        End Try
    End Sub
#End Region

End Class
End Namespace
