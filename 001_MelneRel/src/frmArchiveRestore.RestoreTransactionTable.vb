' Copies transaction records from TransactionTable on the cnAR3 connection into TransactionTable
' on cnGlobal, for the clients or projects selected in GridProjCli. A schema-only query on
' cnGlobal creates an empty TransactionTableArk in dsArchiveRestore, and every row of the cnAR3
' table is loaded into that dataset's TransactionTable. For each selected grid row, the matching
' source rows are copied column by column into new TransactionTableArk rows, and each one is
' inserted at once through a positional OleDb INSERT command. Progress is written to the msgForm
' passed in, and the shared gb_CancelPressed flag stops the copy before the next row; an exception
' also sets that flag. Both dataset tables are cleared on the normal, cancel and error paths, so a
' later run does not find leftover rows from this one.
Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form


#Region "FUNCTIONS"


    ''' <summary>
    ''' Restores transactions for each selected grid row. When ls_ProjCliArchive is "Client", source
    ''' rows are matched on ClientID; any other value matches on ProjectID and skips grid rows whose
    ''' colCheck cell reads true. The oldTransID and newTransID arrays are ByRef, so the resized
    ''' arrays replace the caller's arrays. The method relies on the form-level cnGlobal, cnAR3,
    ''' dsArchiveRestore and GridProjCli being set up before it is called.
    ''' </summary>
    Private Sub ff_RestoreTransactionTable(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm, ByRef oldTransID() As Guid, ByRef newTransID() As Guid)


        Dim ls_ClientID, ls_ProjectID As String
        Dim li_ctr As Integer
        Dim li_i As Long
        Dim li_maxCols As Long
        Dim li_colNum As Integer
        Dim li_totRecs As Integer
        Dim li_rowIndex As Short
        Dim ls_ColName As String
        Dim varRowchkCli As Object
        Dim varRowchk As Object
        ' Holds the source rows from the dataset's TransactionTable that match the current grid
        ' row's client or project ID; it is refilled for every grid row.
        Dim ls_RestoreRows As DataRow()
        ' Short counter over the matching rows, so it covers at most 32767 rows per grid row; a
        ' larger match set overflows and ends in the Catch block.
        Dim i_recCtr As Short
        ' The destination row being built; it takes the TransactionTableArk schema, which was read
        ' from cnGlobal.
        Dim drowRstTrans As DataRow
        Dim iFooCtr As Integer
        Dim b_CreateRow As Boolean

        ' The insert command is created here without a connection; cnGlobal is assigned to it
        ' later, after the source rows have been loaded.
        Dim cmdFooParamsTrans As System.Data.OleDb.OleDbCommand
        Dim sqlselectRstTrans As String
        Dim SqlConnectionObj As System.Data.OleDb.OleDbConnection
        Dim daRstTrans As System.Data.OleDb.OleDbDataAdapter
        Dim dtRst As DataTable
        Dim daRstTransArk As System.Data.OleDb.OleDbDataAdapter

        ' Shows the wait cursor during the whole copy; the cursor is set back to the default near
        ' the end of the Try block.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        '+ Assign InsertCommand
        cmdFooParamsTrans = New System.Data.OleDb.OleDbCommand

        ' OleDb binds "?" placeholders by position, not by name, so the 88 columns listed here
        ' must stay in exactly the same order as the Parameters.Add calls below. Adding or moving
        ' a column means changing both the list and the matching parameter in the same place.
        cmdFooParamsTrans.CommandText = "INSERT INTO " & _
            "TransactionTable" & _
            "(calcAmtBillabletoDate, calcAmtBilledtoDate, " & _
            "calcAmtCreditedtoDate, calcAmtOwedtoDate, " & _
            "calcAmtPaidtoDate, calcAmtWriteOfftoDate, " & _
            "calcExpAmtBilledtoDate, calcHoursWorked, " & _
            "calcLastBillAmt, calcLastBillDate, " & _
            "calcLastBillInvNum, calcLastBillPayAmt, " & _
            "calcProductAmtBilledtoDate, calcServiceAmtBilledtoDate, " & _
            "calcSubAmtBilledtoDate, calcTotRetAmtApplied, " & _
            "CliConID, ClientID, ExpAmt, ExpTaxAmt, " & _
            "InvoiceDate, InvRetainerAmtApplied, " & _
            "InvSendStatementFlag, LastUpdated, " & _
            "LateFeeAmt, LateFeeDate, " & _
            "MainExpenseTaxAmt, MainServiceTaxAmt, " & _
            "Other1, Other2, Other3, Other4, Other5, PayID, PayOldID, " & _
            "PercentComplete, ProductAmt, " & _
            "ProductTaxAmt, ProjectID, QBLinkID, SelectionFlag, " & _
            "ServiceAmt, ServiceTaxAmt, " & _
            "SubConsultantAmt, SubConsultantTaxAmt, " & _
            "TransactionDate, TransactionID, " & _
            "TransactionInvBillAmt, TransactionInvDateFrom, " & _
            "TransactionInvDateTo, TransactionInvDiscount, " & _
            "TransactionInvLateFeeCalc, TransactionInvNum, " & _
            "TransactionInvPPNum, TransactionInvSendBillFlag, " & _
            "TransactionInvStatus, TransactionJointInv, " & _
            "TransactionManInv, TransactionManInvMiscAmt, " & _
            "TransactionManInvPaidToday, TransactionMemo, " & _
            "TransactionMemo2, TransactionPayAmtApplied, " & _
            "TransactionPayLateFeeRecd, TransNumOld," & _
            "EmployeeID,IsDraft,VendorServiceAmt, VendorServiceTaxAmt," & _
            "VendorExpenseAmt,VendorExpenseTaxAmt,SBALinkID," & _
            "CRA,PRA,PTTransactionID,PTLinkID,MYOBLinkID,CurrentMultiplier," & _
            "TermID,CurrencyDataFormat,UsedWUD,calcServiceTaxAmtBilledtoDate," & _
            "calcMSTBilledToDate,calcMETBilledToDate,calcExpTaxAmtBilledToDate," & _
            "ExtraAmount,calcExtraAmountBilledToDate,MessageOnInvoice)" & _
            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?  , ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        ' Money columns are bound as Currency with precision 19 and scale 0. SourceColumn names
        ' the DataRow column to read, and DataRowVersion.Current makes Update send the values just
        ' assigned to the new row.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtBillabletoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtBillabletoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtCreditedtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtCreditedtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtOwedtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtOwedtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtPaidtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtPaidtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtWriteOfftoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtWriteOfftoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcExpAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcExpAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        ' Hours are bound as Double with precision 15, unlike the Currency amounts around it.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcHoursWorked", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "calcHoursWorked", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcLastBillAmt", System.Data.DataRowVersion.Current, Nothing))
        ' The short constructor (name, type, size, source column) leaves the direction at Input
        ' and the row version at Current, so it binds the same way as the longer form used for the
        ' amounts.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillDate", System.Data.OleDb.OleDbType.[Date], 0, "calcLastBillDate"))
        ' For VarWChar parameters, the size argument declares the string length sent to the
        ' provider; here that length is 21 characters.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillInvNum", System.Data.OleDb.OleDbType.VarWChar, 21, "calcLastBillInvNum"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillPayAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcLastBillPayAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcProductAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcProductAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcServiceAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcServiceAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcSubAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcSubAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcTotRetAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcTotRetAmtApplied", System.Data.DataRowVersion.Current, Nothing))
        ' Client and contact identifiers are bound as strings, not Guids; ClientID is also the key
        ' used to select source rows in client mode.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 15, "CliConID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ExpAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ExpAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ExpTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ExpTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("InvoiceDate", System.Data.OleDb.OleDbType.[Date], 0, "InvoiceDate"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("InvRetainerAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "InvRetainerAmtApplied", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("InvSendStatementFlag", System.Data.OleDb.OleDbType.VarWChar, 1, "InvSendStatementFlag"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("LateFeeAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "LateFeeAmt", System.Data.DataRowVersion.Current, Nothing))
        ' LateFeeDate is bound as DBDate, a date-only type, while LastUpdated and InvoiceDate just
        ' above use the Date type, which can carry a time.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("LateFeeDate", System.Data.OleDb.OleDbType.DBDate, 0, "LateFeeDate"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainExpenseTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "MainExpenseTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "MainServiceTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other1", System.Data.OleDb.OleDbType.VarWChar, 50, "Other1"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other2", System.Data.OleDb.OleDbType.VarWChar, 50, "Other2"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other3", System.Data.OleDb.OleDbType.VarWChar, 50, "Other3"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other4", System.Data.OleDb.OleDbType.VarWChar, 50, "Other4"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other5", System.Data.OleDb.OleDbType.VarWChar, 50, "Other5"))
        ' PayID and PayOldID are Guid parameters, so the copied value must be a Guid or DBNull for
        ' the insert to succeed.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("PayID", System.Data.OleDb.OleDbType.Guid, 0, "PayID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("PayOldID", System.Data.OleDb.OleDbType.Guid, 0, "PayOldID"))
        ' SmallInt flags and counters carry precision 5, matching a 16-bit integer range.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProductAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProductAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProductTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProductTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        ' ProjectID is the key used to select source rows in project mode, and it is written back
        ' unchanged into the restored row.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "SelectionFlag", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ServiceAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ServiceAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ServiceTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("SubConsultantAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "SubConsultantAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("SubConsultantTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "SubConsultantTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionDate", System.Data.OleDb.OleDbType.[Date], 0, "TransactionDate"))
        ' TransactionID is read from the copied row, so each restored record keeps the ID it had
        ' in the source table instead of getting a new one.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvBillAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionInvBillAmt", System.Data.DataRowVersion.Current, Nothing))
        ' The invoice period dates are bound as DBDate, like LateFeeDate, so they go to the
        ' provider as date-only values.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvDateFrom", System.Data.OleDb.OleDbType.DBDate, 0, "TransactionInvDateFrom"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvDateTo", System.Data.OleDb.OleDbType.DBDate, 0, "TransactionInvDateTo"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvDiscount", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionInvDiscount", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvLateFeeCalc", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionInvLateFeeCalc", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvNum", System.Data.OleDb.OleDbType.VarWChar, 95, "TransactionInvNum"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvPPNum", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TransactionInvPPNum", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvSendBillFlag", System.Data.OleDb.OleDbType.VarWChar, 1, "TransactionInvSendBillFlag"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvStatus", System.Data.OleDb.OleDbType.VarWChar, 5, "TransactionInvStatus"))
        ' Yes/no style fields such as TransactionJointInv and TransactionManInv are sent as
        ' SmallInt with size 2.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionJointInv", System.Data.OleDb.OleDbType.SmallInt, 2, "TransactionJointInv"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionManInv", System.Data.OleDb.OleDbType.SmallInt, 2, "TransactionManInv"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionManInvMiscAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionManInvMiscAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionManInvPaidToday", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionManInvPaidToday", System.Data.DataRowVersion.Current, Nothing))
        ' A size of 0 on the memo parameters leaves the length to be taken from each value, so
        ' long memo text is not limited by a declared size here.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionMemo2", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo2"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionPayAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionPayAmtApplied", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionPayLateFeeRecd", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionPayLateFeeRecd", System.Data.DataRowVersion.Current, Nothing))
        ' TransNumOld is the last of the first group of parameters and matches the position of
        ' TransNumOld in the column list.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"))

        ' The remaining 23 parameters follow the same rule: each sits at the position of its
        ' column in the INSERT list, starting with EmployeeID.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("IsDraft", System.Data.OleDb.OleDbType.SmallInt, 2, "IsDraft"))
        ' The four vendor amounts are bound as Double with precision 15, not Currency, unlike the
        ' other amount columns.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorServiceAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorServiceAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorServiceTaxAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorServiceTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorExpenseAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorExpenseAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorExpenseTaxAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorExpenseTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.[Guid], 0, "SBALinkID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("CRA", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "CRA", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("PRA", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "PRA", System.Data.DataRowVersion.Current, Nothing))
        ' PTTransactionID and MYOBLinkID are Integer parameters, while PTLinkID between them is a
        ' Guid.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("PTTransactionID", System.Data.OleDb.OleDbType.[Integer], 0, "PTTransactionID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.[Guid], 0, "PTLinkID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("CurrentMultiplier", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "CurrentMultiplier", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"))
        ' CurrencyDataFormat is a string of up to 8 characters.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("CurrencyDataFormat", System.Data.OleDb.OleDbType.VarWChar, 8, "CurrencyDataFormat"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("UsedWUD", System.Data.OleDb.OleDbType.SmallInt, 2, "UsedWUD"))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcServiceTaxAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcServiceTaxAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcMSTBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcMSTBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcMETBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcMETBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcExpTaxAmtBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcExpTaxAmtBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("ExtraAmount", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ExtraAmount", System.Data.DataRowVersion.Current, Nothing))
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcExtraAmountBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcExtraAmountBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        ' MessageOnInvoice fills the last placeholder; any new column added to the INSERT list
        ' needs a parameter added at the matching position.
        cmdFooParamsTrans.Parameters.Add(New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 255, "MessageOnInvoice"))

        Try
            'Restore Transactions

            daRstTrans = New System.Data.OleDb.OleDbDataAdapter("select * from TransactionTable where 1=2", cnGlobal)
            ' The condition 1=2 can never be true, so this SELECT returns column definitions from
            ' cnGlobal but no rows. Fill later uses it to build an empty destination table, and
            ' the InsertCommand is what Update uses to write the rows added to that table.
            daRstTrans.InsertCommand = cmdFooParamsTrans
            ' Every mapping pairs a column with the same name, so no column is renamed when data
            ' moves between the database and the DataTable.
            daRstTrans.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TransactionTable", New System.Data.Common.DataColumnMapping() { _
                New System.Data.Common.DataColumnMapping("calcAmtBillabletoDate", "calcAmtBillabletoDate"), New System.Data.Common.DataColumnMapping("calcAmtBilledtoDate", "calcAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcAmtCreditedtoDate", "calcAmtCreditedtoDate"), New System.Data.Common.DataColumnMapping("calcAmtOwedtoDate", "calcAmtOwedtoDate"), New System.Data.Common.DataColumnMapping("calcAmtPaidtoDate", "calcAmtPaidtoDate"), New System.Data.Common.DataColumnMapping("calcAmtWriteOfftoDate", "calcAmtWriteOfftoDate"), New System.Data.Common.DataColumnMapping("calcHoursWorked", "calcHoursWorked"), New System.Data.Common.DataColumnMapping("calcLastBillAmt", "calcLastBillAmt"), New System.Data.Common.DataColumnMapping("calcLastBillDate", "calcLastBillDate"), New System.Data.Common.DataColumnMapping("calcLastBillInvNum", "calcLastBillInvNum"), New System.Data.Common.DataColumnMapping("calcLastBillPayAmt", "calcLastBillPayAmt"), New System.Data.Common.DataColumnMapping("calcTotRetAmtApplied", "calcTotRetAmtApplied"), _
                New System.Data.Common.DataColumnMapping("PayID", "PayID"), New System.Data.Common.DataColumnMapping("PayOldID", "PayOldID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("TransactionDate", "TransactionDate"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransactionInvBillAmt", "TransactionInvBillAmt"), New System.Data.Common.DataColumnMapping("TransactionInvDateFrom", "TransactionInvDateFrom"), New System.Data.Common.DataColumnMapping("TransactionInvDateTo", "TransactionInvDateTo"), New System.Data.Common.DataColumnMapping("TransactionInvDiscount", "TransactionInvDiscount"), New System.Data.Common.DataColumnMapping("TransactionInvLateFeeCalc", "TransactionInvLateFeeCalc"), New System.Data.Common.DataColumnMapping("TransactionInvNum", "TransactionInvNum"), New System.Data.Common.DataColumnMapping("TransactionInvPPNum", "TransactionInvPPNum"), _
                New System.Data.Common.DataColumnMapping("InvRetainerAmtApplied", "InvRetainerAmtApplied"), New System.Data.Common.DataColumnMapping("TransactionInvSendBillFlag", "TransactionInvSendBillFlag"), New System.Data.Common.DataColumnMapping("InvSendStatementFlag", "InvSendStatementFlag"), New System.Data.Common.DataColumnMapping("TransactionInvStatus", "TransactionInvStatus"), New System.Data.Common.DataColumnMapping("TransactionJointInv", "TransactionJointInv"), New System.Data.Common.DataColumnMapping("TransactionManInv", "TransactionManInv"), New System.Data.Common.DataColumnMapping("TransactionManInvMiscAmt", "TransactionManInvMiscAmt"), New System.Data.Common.DataColumnMapping("TransactionManInvPaidToday", "TransactionManInvPaidToday"), New System.Data.Common.DataColumnMapping("TransactionMemo", "TransactionMemo"), New System.Data.Common.DataColumnMapping("TransactionMemo2", "TransactionMemo2"), New System.Data.Common.DataColumnMapping("TransactionPayAmtApplied", "TransactionPayAmtApplied"), New System.Data.Common.DataColumnMapping("TransactionPayLateFeeRecd", "TransactionPayLateFeeRecd"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("ServiceTaxAmt", "ServiceTaxAmt"), _
                New System.Data.Common.DataColumnMapping("ExpTaxAmt", "ExpTaxAmt"), New System.Data.Common.DataColumnMapping("ServiceAmt", "ServiceAmt"), New System.Data.Common.DataColumnMapping("ExpAmt", "ExpAmt"), New System.Data.Common.DataColumnMapping("MainServiceTaxAmt", "MainServiceTaxAmt"), New System.Data.Common.DataColumnMapping("MainExpenseTaxAmt", "MainExpenseTaxAmt"), New System.Data.Common.DataColumnMapping("InvoiceDate", "InvoiceDate"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("SelectionFlag", "SelectionFlag"), New System.Data.Common.DataColumnMapping("Other1", "Other1"), New System.Data.Common.DataColumnMapping("Other2", "Other2"), New System.Data.Common.DataColumnMapping("Other3", "Other3"), New System.Data.Common.DataColumnMapping("Other4", "Other4"), New System.Data.Common.DataColumnMapping("Other5", "Other5"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
                New System.Data.Common.DataColumnMapping("ProductAmt", "ProductAmt"), New System.Data.Common.DataColumnMapping("ProductTaxAmt", "ProductTaxAmt"), New System.Data.Common.DataColumnMapping("SubConsultantAmt", "SubConsultantAmt"), New System.Data.Common.DataColumnMapping("SubConsultantTaxAmt", "SubConsultantTaxAmt"), New System.Data.Common.DataColumnMapping("calcServiceAmtBilledtoDate", "calcServiceAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcExpAmtBilledtoDate", "calcExpAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcSubAmtBilledtoDate", "calcSubAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcProductAmtBilledtoDate", "calcProductAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("LateFeeAmt", "LateFeeAmt"), New System.Data.Common.DataColumnMapping("LateFeeDate", "LateFeeDate"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("IsDraft", "IsDraft"), _
                New System.Data.Common.DataColumnMapping("VendorServiceAmt", "VendorServiceAmt"), New System.Data.Common.DataColumnMapping("VendorServiceTaxAmt", "VendorServiceTaxAmt"), New System.Data.Common.DataColumnMapping("VendorExpenseAmt", "VendorExpenseAmt"), New System.Data.Common.DataColumnMapping("VendorExpenseTaxAmt", "VendorExpenseTaxAmt"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("CRA", "CRA"), New System.Data.Common.DataColumnMapping("PRA", "PRA"), New System.Data.Common.DataColumnMapping("PTTransactionID", "PTTransactionID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("CurrentMultiplier", "CurrentMultiplier"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("CurrencyDataFormat", "CurrencyDataFormat"), New System.Data.Common.DataColumnMapping("UsedWUD", "UsedWUD"), _
                New System.Data.Common.DataColumnMapping("calcServiceTaxAmtBilledtoDate", "calcServiceTaxAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcMSTBilledToDate", "calcMSTBilledToDate"), New System.Data.Common.DataColumnMapping("calcMETBilledToDate", "calcMETBilledToDate"), New System.Data.Common.DataColumnMapping("calcExpTaxAmtBilledToDate", "calcExpTaxAmtBilledToDate"), New System.Data.Common.DataColumnMapping("ExtraAmount", "ExtraAmount"), New System.Data.Common.DataColumnMapping("calcExtraAmountBilledToDate", "calcExtraAmountBilledToDate"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice")})})

            ' The copy runs on the UI thread, so DoEvents is called to let the status text repaint
            ' before the long work starts.
            With msgFormObj
                .Text1.Text = "Restoring Transaction Records..."
                System.Windows.Forms.Application.DoEvents()
            End With

            ' Reads every row of the source table, with no filter; rows are matched to grid
            ' selections later in memory through DataTable.Select.
            sqlselectRstTrans = "Select * FROM TransactionTable"
            daRstTransArk = New System.Data.OleDb.OleDbDataAdapter(sqlselectRstTrans, cnAR3)
            ' Loads the cnAR3 rows into the dataset under the name TransactionTable. Fill adds to
            ' a table that already holds rows, which is why this table is cleared at the end.
            daRstTransArk.Fill(dsArchiveRestore, "TransactionTable")

            ' The insert runs on cnGlobal, the same connection the schema-only query reads from,
            ' so rows are written to the database whose columns TransactionTableArk copies.
            cmdFooParamsTrans.Connection = cnGlobal
            daRstTrans.InsertCommand = cmdFooParamsTrans

            ' Creates TransactionTableArk with cnGlobal's TransactionTable columns and zero rows,
            ' ready to receive the copied rows.
            daRstTrans.Fill(dsArchiveRestore, "TransactionTableArk")


            '+ Redim array based on rows restored
            If dsArchiveRestore.Tables("TransactionTable").Rows.Count > 0 Then
                ' ReDim without Preserve replaces both ByRef arrays with new ones. ReDim(n) gives
                ' indices 0 to n, so 40 source rows give 41 elements each. When the source table
                ' is empty, the caller's arrays are left as they were.
                ReDim oldTransID(dsArchiveRestore.Tables("TransactionTable").Rows.Count)
                ReDim newTransID(dsArchiveRestore.Tables("TransactionTable").Rows.Count)
            End If
            Dim k As Long = 0

            ' When the source table has no rows, all per-selection work is skipped and control
            ' goes straight to the cleanup.
            If dsArchiveRestore.Tables("TransactionTable").Rows.Count > 0 Then
                For li_i = 0 To GridProjCli.Selected.Rows.Count - 1

                    With msgFormObj
                        ' Progress counts the current row as done. With 3 selected rows, the bar
                        ' shows Int(1/3*100)=33, then 66, then 100.
                        .pbconv.Value = Int((li_i + 1) / GridProjCli.Selected.Rows.Count * 100)
                        ' The text uses the zero-based li_i, so with 3 selections it reads "0/3",
                        ' "1/3", "2/3" while the bar reads 33, 66, 100.
                        .txtProg.Text = CStr(li_i) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                        System.Windows.Forms.Application.DoEvents()
                    End With
                    li_rowIndex = GridProjCli.Selected.Rows(li_i).Index
                    If ls_ProjCliArchive = "Client" Then
                        ' The first cell of the grid row is taken as the ID; in client mode, no
                        ' colCheck test is made.
                        ls_ClientID = GridProjCli.Selected.Rows(li_i).Cells(0).Text
                    Else
                        ls_ProjectID = GridProjCli.Selected.Rows(li_i).Cells(0).Text
                        ' colCheck is read only in project mode; an empty cell (Nothing) lets the
                        ' row be restored.
                        varRowchk = GridProjCli.Selected.Rows(li_i).Cells("colCheck").Value
                        If Not varRowchk Is Nothing Then
                            ' CStr(True) gives "True", so a checked Boolean cell and a text "true"
                            ' both become "TRUE"; such a project is skipped by jumping to NextRow.
                            If CStr(varRowchk).ToUpper = "TRUE" Then GoTo NextRow
                        End If
                    End If
                    If ls_ProjCliArchive = "Client" Then
                        ' Apostrophes are doubled so the ID can sit inside a quoted
                        ' DataTable.Select filter; for example, O'Hara becomes 'O''Hara'.
                        ls_RestoreRows = dsArchiveRestore.Tables("TransactionTable").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        ' Projects are matched on ProjectID with the same quote doubling as client
                        ' IDs.
                        ls_RestoreRows = dsArchiveRestore.Tables("TransactionTable").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If
                    ' When no source rows match, the loop body does not run and nothing is
                    ' inserted for this grid row.
                    For i_recCtr = 0 To ls_RestoreRows.Length - 1
                        ' Cancel is checked once per source row, before it is copied. Jumping to
                        ' err_Cancelled skips all remaining rows and selections but still runs the
                        ' cleanup. Rows already saved by Update stay in the destination.
                        If gb_CancelPressed = True Then GoTo err_Cancelled
                        Application.DoEvents()
                        ' NewRow gives a row with the destination columns, each starting at its
                        ' column's DefaultValue; the row is not part of the table until Rows.Add.
                        drowRstTrans = dsArchiveRestore.Tables("TransactionTableArk").NewRow
                        ' Walks the source row's columns by position, so every source column is
                        ' copied to a destination column of the same name.
                        For li_colNum = 0 To ls_RestoreRows(i_recCtr).ItemArray.Length - 1

                            Application.DoEvents()
                            ' The name is uppercased, but DataRow lookup by name ignores case when
                            ' only one column matches. The uppercase name still finds the
                            ' destination column. A source column with no destination counterpart
                            ' throws, and the Catch block handles it.
                            ls_ColName = ls_RestoreRows(i_recCtr).Table.Columns(li_colNum).ColumnName.ToUpper()
                            Select Case ls_ColName
                                Case "PayId"
                                    If Not IsDBNull(ls_RestoreRows(i_recCtr)("PayID")) Then drowRstTrans("PayID") = ls_RestoreRows(i_recCtr)("PayID")
                                Case "TRANSACTIONMEMO"
                                    drowRstTrans("TransactionMemo") = ls_RestoreRows(i_recCtr)("TransactionMemo")
                                Case Else
                                    ' Copies the value as it is, DBNull included. Destination
                                    ' columns with no source counterpart keep their DefaultValue
                                    ' and are inserted with it.
                                    drowRstTrans(ls_ColName) = ls_RestoreRows(i_recCtr).Item(li_colNum)

                            End Select

                        Next li_colNum
                        ' Rows.Add marks the row as Added, which is the state Update looks for to
                        ' run the InsertCommand.
                        dsArchiveRestore.Tables("TransactionTableArk").Rows.Add(drowRstTrans)
                        ' Each row is written with its own Update call as soon as it is built.
                        ' After a successful insert, the adapter accepts changes and the row
                        ' becomes Unchanged, so later calls send only the newly added row.
                        daRstTrans.Update(dsArchiveRestore.Tables("TransactionTableArk"))
                    Next

' The label sits just before Next, so GoTo NextRow moves on to the next grid selection.
NextRow:
                Next 'GridProjCli
            End If

' Reached both after the loops end normally and by the cancel jump; both paths run the same
' cleanup.
err_Cancelled:

            ' Clearing both tables leaves dsArchiveRestore empty for the next Fill, which would
            ' otherwise add to the rows left from this run.
            If Not dsArchiveRestore.Tables("TransactionTable") Is Nothing Then _
                dsArchiveRestore.Tables("TransactionTable").Clear()
            If Not dsArchiveRestore.Tables("TransactionTableArk") Is Nothing Then _
                dsArchiveRestore.Tables("TransactionTableArk").Clear()

            ' Only the two adapters created in this method are disposed; cnGlobal and cnAR3 are
            ' not touched.
            daRstTransArk.Dispose()
            daRstTrans.Dispose()
            varRowchk = Nothing
            ' Sets the cursor back to the default after the wait cursor set at the start.
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch excep As Exception
            ' A missing table name returns Nothing from Tables, so the checks let cleanup run even
            ' when the exception came before one of the Fill calls created the table.
            If Not dsArchiveRestore.Tables("TransactionTable") Is Nothing Then _
                dsArchiveRestore.Tables("TransactionTable").Clear()
            If Not dsArchiveRestore.Tables("TransactionTableArk") Is Nothing Then _
                dsArchiveRestore.Tables("TransactionTableArk").Clear()
            ' The exception is passed to gp_ExceptionHandler with the flags False and True.
            gp_ExceptionHandler(excep, False, True)
            ' Sets the same shared flag the per-row cancel check reads, so an error leaves the
            ' form in the same state as a user cancel.
            gb_CancelPressed = True
        End Try

    End Sub

#End Region

End Class
