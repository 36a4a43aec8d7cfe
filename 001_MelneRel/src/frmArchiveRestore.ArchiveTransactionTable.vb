Imports C1.Win.C1Spell
Imports System.Data.OleDb

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every TransactionTable row read through cnGlobal whose ClientID or ProjectID matches
    ''' a selected grid row into TransactionTable on cnAR3, one insert per record. "Client" in
    ''' ls_ProjCliArchive matches on ClientID, and any other value matches on ProjectID. Status text
    ''' and progress go to msgFormObj. The working database rows are not deleted here, and
    ''' exceptions are passed to gp_ExceptionHandler.
    ''' </summary>
    Private Sub ff_ArchiveTransactionTable(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        ' i indexes the columns of one working row and j indexes the selected grid rows.
        ' ls_ClientID and ls_ProjectID hold cell 0 of the current grid row: the first is filled in
        ' client mode, the second in project mode. Each keeps its last value until the next grid
        ' row overwrites it.
        Dim i As Integer
        Dim j As Long
        Dim ls_ClientID As String
        Dim ls_ProjectID As String
        ' lv_empty receives the colCheck cell value, and only in project mode, where it decides
        ' whether the grid row is skipped.
        Dim lv_empty As Object
        Dim li_RowIndex As Short

        ' The wait cursor is set before the Try. The Finally puts back the default cursor, so it
        ' is restored on each exit from the Try block, whether the run finishes, is cancelled or
        ' fails.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The command is built with no connection. cnAR3 is attached later, after both Fill calls
        ' and before the first Update that would execute it.
        Dim cmdInsert As New System.Data.OleDb.OleDbCommand
        ' OLE DB binds "?" placeholders by position, not by name, so the Nth column in this list
        ' takes the Nth parameter added below. A new column needs its name here, one more "?" in
        ' VALUES, and a parameter added at the same position. Otherwise values land in the wrong
        ' columns.
        cmdInsert.CommandText = "INSERT INTO TransactionTable(calcAmtBillabletoDate, calcAmtBilledtoDate, calcAmtCreditedtoDate, calcAmtOwedtoDate, calcAmtPaidtoDate, calcAmtWriteOfftoDate, calcExpAmtBilledtoDate, calcHoursWorked, calcLastBillAmt, calcLastBillDate, calcLastBillInvNum, calcLastBillPayAmt, calcProductAmtBilledtoDate, calcServiceAmtBilledtoDate, calcSubAmtBilledtoDate, calcTotRetAmtApplied, CliConID, ClientID, ExpAmt, ExpTaxAmt, InvoiceDate, InvRetainerAmtApplied, InvSendStatementFlag, LastUpdated, LateFeeAmt, LateFeeDate, MainExpenseTaxAmt, MainServiceTaxAmt, Other1, Other2, Other3, Other4, Other5, PayID, PayOldID, PercentComplete, ProductAmt, ProductTaxAmt, ProjectID, QBLinkID, SelectionFlag, ServiceAmt, ServiceTaxAmt, SubConsultantAmt, SubConsultantTaxAmt, TransactionDate, TransactionID, TransactionInvBillAmt, TransactionInvDateFrom, TransactionInvDateTo, TransactionInvDiscount, TransactionInvLateFeeCalc, TransactionInvNum, TransactionInvPPNum, TransactionInvSendBillFlag, TransactionInvStatus, TransactionJointInv, TransactionManInv, TransactionManInvMiscAmt, TransactionManInvPaidToday, TransactionMemo, TransactionMemo2, TransactionPayAmtApplied, TransactionPayLateFeeRecd, TransNumOld,EmployeeID,IsDraft,VendorServiceAmt, VendorServiceTaxAmt,VendorExpenseAmt,VendorExpenseTaxAmt,SBALinkID,CRA,PRA,PTTransactionID,PTLinkID,MYOBLinkID,CurrentMultiplier,TermID,CurrencyDataFormat,UsedWUD,calcServiceTaxAmtBilledtoDate,calcMSTBilledToDate,calcMETBilledToDate,calcExpTaxAmtBilledToDate,ExtraAmount,calcExtraAmountBilledToDate,MessageOnInvoice) " + _
            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,   ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        ' Each parameter's source column name tells the adapter which DataRow column to read when
        ' Update runs. Current is the value set on the new archive row. These Add calls must stay
        ' in the same order as the column list above.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtBillabletoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtBillabletoDate", System.Data.DataRowVersion.Current, Nothing))
        ' Long constructor form: name, type, size 0, input direction, not nullable, precision 19,
        ' scale 0, source column, Current row version and no preset value. Currency has a fixed
        ' width, so the 0 size has no effect. This is the second column in the list, so it fills
        ' the second placeholder.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtBilledtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtCreditedtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtCreditedtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtOwedtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtOwedtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtPaidtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtPaidtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcAmtWriteOfftoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcAmtWriteOfftoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcExpAmtBilledtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcExpAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        ' calcHoursWorked goes out as Double with precision 15, not as Currency, so it is sent as
        ' a floating-point value like the four Vendor amounts further down.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcHoursWorked", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "calcHoursWorked", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcLastBillAmt", System.Data.DataRowVersion.Current, Nothing))
        ' Short constructor form: name, type, size and source column. Direction defaults to Input
        ' and the row version to Current, which matches what the long form states explicitly for
        ' the amounts.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillDate", System.Data.OleDb.OleDbType.[Date], 0, "calcLastBillDate"))
        ' For a variable-length type the size caps what is sent. A calcLastBillInvNum of 25
        ' characters would go out as its first 21.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillInvNum", System.Data.OleDb.OleDbType.VarWChar, 21, "calcLastBillInvNum"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcLastBillPayAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcLastBillPayAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcProductAmtBilledtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcProductAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcServiceAmtBilledtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcServiceAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcSubAmtBilledtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcSubAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcTotRetAmtApplied", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcTotRetAmtApplied", System.Data.DataRowVersion.Current, Nothing))
        ' CliConID is sent with at most 15 characters.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 15, "CliConID"))
        ' ClientID allows 65 characters, the same as ProjectID and EmployeeID. It is the value the
        ' client-mode filter matched, and it is copied unchanged into the archive row.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ExpAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ExpAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ExpTaxAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ExpTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("InvoiceDate", System.Data.OleDb.OleDbType.[Date], 0, "InvoiceDate"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("InvRetainerAmtApplied", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "InvRetainerAmtApplied", System.Data.DataRowVersion.Current, Nothing))
        ' Size 1 means only the first character of the flag value is sent.
        ' TransactionInvSendBillFlag has the same cap.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("InvSendStatementFlag", System.Data.OleDb.OleDbType.VarWChar, 1, "InvSendStatementFlag"))
        ' LastUpdated is copied from the working row as it stands; nothing here stamps the time
        ' the record was archived.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("LateFeeAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "LateFeeAmt", System.Data.DataRowVersion.Current, Nothing))
        ' DBDate carries a date with no time of day, so no time part is sent for this value or for
        ' TransactionInvDateFrom and TransactionInvDateTo. The Date parameters such as InvoiceDate
        ' keep the time.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("LateFeeDate", System.Data.OleDb.OleDbType.DBDate, 0, "LateFeeDate"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainExpenseTaxAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "MainExpenseTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainServiceTaxAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "MainServiceTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        ' Other1 to Other5 share one shape: text capped at 50 characters each.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other1", System.Data.OleDb.OleDbType.VarWChar, 50, "Other1"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other2", System.Data.OleDb.OleDbType.VarWChar, 50, "Other2"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other3", System.Data.OleDb.OleDbType.VarWChar, 50, "Other3"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other4", System.Data.OleDb.OleDbType.VarWChar, 50, "Other4"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Other5", System.Data.OleDb.OleDbType.VarWChar, 50, "Other5"))
        ' Guid parameters need a Guid or DBNull in the row. PayID, PayOldID, TransactionID,
        ' TransNumOld, SBALinkID, PTLinkID and TermID all use this type.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PayID", System.Data.OleDb.OleDbType.[Guid], 0, "PayID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PayOldID", System.Data.OleDb.OleDbType.[Guid], 0, "PayOldID"))
        ' SmallInt holds -32768 to 32767. A larger value in the row cannot convert when Update
        ' runs, and that error ends the whole run in the Catch.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProductAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProductAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProductTaxAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ProductTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"))
        ' QBLinkID is sent as text of at most 36 characters, not through a Guid parameter like the
        ' link IDs typed as Guid.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "SelectionFlag", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ServiceAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ServiceAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ServiceTaxAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ServiceTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("SubConsultantAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "SubConsultantAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("SubConsultantTaxAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "SubConsultantTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        ' TransactionDate uses Date, like InvoiceDate and LastUpdated, so its time of day is kept
        ' in the archive.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionDate", System.Data.OleDb.OleDbType.[Date], 0, "TransactionDate"))
        ' TransactionID is copied as is, so the archived record carries the same key value as the
        ' working record it came from.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.[Guid], 0, "TransactionID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvBillAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionInvBillAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvDateFrom", System.Data.OleDb.OleDbType.DBDate, 0, "TransactionInvDateFrom"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvDateTo", System.Data.OleDb.OleDbType.DBDate, 0, "TransactionInvDateTo"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvDiscount", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionInvDiscount", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvLateFeeCalc", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionInvLateFeeCalc", System.Data.DataRowVersion.Current, Nothing))
        ' TransactionInvNum allows up to 95 characters, far wider than the 21 allowed for
        ' calcLastBillInvNum.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvNum", System.Data.OleDb.OleDbType.VarWChar, 95, "TransactionInvNum"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvPPNum", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TransactionInvPPNum", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvSendBillFlag", System.Data.OleDb.OleDbType.VarWChar, 1, "TransactionInvSendBillFlag"))
        ' TransactionInvStatus is capped at 5 characters.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionInvStatus", System.Data.OleDb.OleDbType.VarWChar, 5, "TransactionInvStatus"))
        ' For SmallInt, size 2 is the type's byte width. Fixed-size types ignore the size, so
        ' these parameters behave like the size-0 SmallInt ones.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionJointInv", System.Data.OleDb.OleDbType.SmallInt, 2, "TransactionJointInv"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionManInv", System.Data.OleDb.OleDbType.SmallInt, 2, "TransactionManInv"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionManInvMiscAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionManInvMiscAmt", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionManInvPaidToday", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionManInvPaidToday", System.Data.DataRowVersion.Current, Nothing))
        ' With size 0 on an input parameter, the size follows the value assigned, so memo text of
        ' any length is passed whole.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionMemo2", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo2"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionPayAmtApplied", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionPayAmtApplied", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionPayLateFeeRecd", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TransactionPayLateFeeRecd", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.[Guid], 0, "TransNumOld"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"))
        ' IsDraft uses the same SmallInt shape as TransactionJointInv and TransactionManInv.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("IsDraft", System.Data.OleDb.OleDbType.SmallInt, 2, "IsDraft"))

        ' The four Vendor amounts are sent as Double with precision 15, unlike the Currency
        ' amounts around them.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorServiceAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorServiceAmt", System.Data.DataRowVersion.Current, Nothing))

        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorServiceTaxAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorServiceTaxAmt", System.Data.DataRowVersion.Current, Nothing))

        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorExpenseAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorExpenseAmt", System.Data.DataRowVersion.Current, Nothing))

        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("VendorExpenseTaxAmt", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "VendorExpenseTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        'Archive Link ID for SBA
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"))
        ' CRA and PRA follow the same Currency shape, with precision 19 and scale 0, as the other
        ' amounts.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("CRA", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "CRA", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PRA", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "PRA", System.Data.DataRowVersion.Current, Nothing))
        ' PTTransactionID and MYOBLinkID are 32-bit Integer parameters, unlike the Guid-typed link
        ' IDs beside them.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PTTransactionID", System.Data.OleDb.OleDbType.[Integer], 0, "PTTransactionID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.[Guid], 0, "PTLinkID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"))
        ' CurrentMultiplier is sent as a 16-bit whole-number parameter.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("CurrentMultiplier", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "CurrentMultiplier", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.[Guid], 0, "TermID"))
        ' CurrencyDataFormat is capped at 8 characters.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("CurrencyDataFormat", System.Data.OleDb.OleDbType.VarWChar, 8, "CurrencyDataFormat"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("UsedWUD", System.Data.OleDb.OleDbType.SmallInt, 2, "UsedWUD"))
        ' These calc totals, ExtraAmount and MessageOnInvoice close the list in the same order as
        ' the last names in the INSERT column list.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcServiceTaxAmtBilledtoDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcServiceTaxAmtBilledtoDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcMSTBilledToDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcMSTBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcMETBilledToDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcMETBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcExpTaxAmtBilledToDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcExpTaxAmtBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ExtraAmount", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ExtraAmount", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("calcExtraAmountBilledToDate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calcExtraAmountBilledToDate", System.Data.DataRowVersion.Current, Nothing))
        ' MessageOnInvoice is the 88th parameter and fills the last placeholder. At most 255
        ' characters of it are sent.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 255, "MessageOnInvoice"))
        ' Errors raised from here on, including a failed insert, go to the Catch and stop the
        ' whole run. Records inserted by earlier Update calls stay in the archive.
        Try
            ' The 1=2 condition returns no rows, only the archive table's columns. This gives the
            ' adapter a schema to build new rows from without loading any archived data.
            Dim adapterArkTransTable As New OleDbDataAdapter("select * from TransactionTable where 1=2", cnAR3)
            ' Only an InsertCommand is set, so the only row changes Update can send are inserts.
            ' The Rows.Add further down is what puts rows into the Added state.
            adapterArkTransTable.InsertCommand = cmdInsert
            ' One mapping holding 88 column pairs (upper bound 87), each name mapped to itself.
            ' Visual Basic requires the number of items to match the declared bound, so adding a
            ' pair means raising 87 as well.
            Dim arkTableMappings() As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping(0) {}
            ' The pairs are matched by name, so their order, which differs from the parameter
            ' list, does not matter.
            arkTableMappings(0) = New System.Data.Common.DataTableMapping("Table", "TransactionTable", New System.Data.Common.DataColumnMapping(87) {New System.Data.Common.DataColumnMapping("calcAmtBillabletoDate", "calcAmtBillabletoDate"), New System.Data.Common.DataColumnMapping("calcAmtBilledtoDate", "calcAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcAmtCreditedtoDate", "calcAmtCreditedtoDate"), New System.Data.Common.DataColumnMapping("calcAmtOwedtoDate", "calcAmtOwedtoDate"), New System.Data.Common.DataColumnMapping("calcAmtPaidtoDate", "calcAmtPaidtoDate"), New System.Data.Common.DataColumnMapping("calcAmtWriteOfftoDate", "calcAmtWriteOfftoDate"), New System.Data.Common.DataColumnMapping("calcHoursWorked", "calcHoursWorked"), New System.Data.Common.DataColumnMapping("calcLastBillAmt", "calcLastBillAmt"), New System.Data.Common.DataColumnMapping("calcLastBillDate", "calcLastBillDate"), New System.Data.Common.DataColumnMapping("calcLastBillInvNum", "calcLastBillInvNum"), New System.Data.Common.DataColumnMapping("calcLastBillPayAmt", "calcLastBillPayAmt"), New System.Data.Common.DataColumnMapping("calcTotRetAmtApplied", "calcTotRetAmtApplied"), New System.Data.Common.DataColumnMapping("PayID", "PayID"), New System.Data.Common.DataColumnMapping("PayOldID", "PayOldID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("TransactionDate", "TransactionDate"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransactionInvBillAmt", "TransactionInvBillAmt"), New System.Data.Common.DataColumnMapping("TransactionInvDateFrom", "TransactionInvDateFrom"), New System.Data.Common.DataColumnMapping("TransactionInvDateTo", "TransactionInvDateTo"), New System.Data.Common.DataColumnMapping("TransactionInvDiscount", "TransactionInvDiscount"), New System.Data.Common.DataColumnMapping("TransactionInvLateFeeCalc", "TransactionInvLateFeeCalc"), New System.Data.Common.DataColumnMapping("TransactionInvNum", "TransactionInvNum"), New System.Data.Common.DataColumnMapping("TransactionInvPPNum", "TransactionInvPPNum"), New System.Data.Common.DataColumnMapping("InvRetainerAmtApplied", "InvRetainerAmtApplied"), New System.Data.Common.DataColumnMapping("TransactionInvSendBillFlag", "TransactionInvSendBillFlag"), New System.Data.Common.DataColumnMapping("InvSendStatementFlag", "InvSendStatementFlag"), New System.Data.Common.DataColumnMapping("TransactionInvStatus", "TransactionInvStatus"), New System.Data.Common.DataColumnMapping("TransactionJointInv", "TransactionJointInv"), New System.Data.Common.DataColumnMapping("TransactionManInv", "TransactionManInv"), New System.Data.Common.DataColumnMapping("TransactionManInvMiscAmt", "TransactionManInvMiscAmt"), New System.Data.Common.DataColumnMapping("TransactionManInvPaidToday", "TransactionManInvPaidToday"), New System.Data.Common.DataColumnMapping("TransactionMemo", "TransactionMemo"), New System.Data.Common.DataColumnMapping("TransactionMemo2", "TransactionMemo2"), New System.Data.Common.DataColumnMapping("TransactionPayAmtApplied", "TransactionPayAmtApplied"), New System.Data.Common.DataColumnMapping("TransactionPayLateFeeRecd", "TransactionPayLateFeeRecd"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("ServiceTaxAmt", "ServiceTaxAmt"), New System.Data.Common.DataColumnMapping("ExpTaxAmt", "ExpTaxAmt"), New System.Data.Common.DataColumnMapping("ServiceAmt", "ServiceAmt"), New System.Data.Common.DataColumnMapping("ExpAmt", "ExpAmt"), New System.Data.Common.DataColumnMapping("MainServiceTaxAmt", "MainServiceTaxAmt"), New System.Data.Common.DataColumnMapping("MainExpenseTaxAmt", "MainExpenseTaxAmt"), New System.Data.Common.DataColumnMapping("InvoiceDate", "InvoiceDate"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("SelectionFlag", "SelectionFlag"), New System.Data.Common.DataColumnMapping("Other1", "Other1"), New System.Data.Common.DataColumnMapping("Other2", "Other2"), New System.Data.Common.DataColumnMapping("Other3", "Other3"), New System.Data.Common.DataColumnMapping("Other4", "Other4"), New System.Data.Common.DataColumnMapping("Other5", "Other5"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("ProductAmt", "ProductAmt"), New System.Data.Common.DataColumnMapping("ProductTaxAmt", "ProductTaxAmt"), New System.Data.Common.DataColumnMapping("SubConsultantAmt", "SubConsultantAmt"), New System.Data.Common.DataColumnMapping("SubConsultantTaxAmt", "SubConsultantTaxAmt"), New System.Data.Common.DataColumnMapping("calcServiceAmtBilledtoDate", "calcServiceAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcExpAmtBilledtoDate", "calcExpAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcSubAmtBilledtoDate", "calcSubAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcProductAmtBilledtoDate", "calcProductAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("LateFeeAmt", "LateFeeAmt"), New System.Data.Common.DataColumnMapping("LateFeeDate", "LateFeeDate"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("IsDraft", "IsDraft"), New System.Data.Common.DataColumnMapping("VendorServiceAmt", "VendorServiceAmt"), New System.Data.Common.DataColumnMapping("VendorServiceTaxAmt", "VendorServiceTaxAmt"), New System.Data.Common.DataColumnMapping("VendorExpenseAmt", "VendorExpenseAmt"), New System.Data.Common.DataColumnMapping("VendorExpenseTaxAmt", "VendorExpenseTaxAmt"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("CRA", "CRA"), New System.Data.Common.DataColumnMapping("PRA", "PRA"), New System.Data.Common.DataColumnMapping("PTTransactionID", "PTTransactionID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("CurrentMultiplier", "CurrentMultiplier"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("CurrencyDataFormat", "CurrencyDataFormat"), New System.Data.Common.DataColumnMapping("UsedWUD", "UsedWUD"), New System.Data.Common.DataColumnMapping("calcServiceTaxAmtBilledtoDate", "calcServiceTaxAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcMSTBilledToDate", "calcMSTBilledToDate"), New System.Data.Common.DataColumnMapping("calcMETBilledToDate", "calcMETBilledToDate"), New System.Data.Common.DataColumnMapping("calcExpTaxAmtBilledToDate", "calcExpTaxAmtBilledToDate"), New System.Data.Common.DataColumnMapping("ExtraAmount", "ExtraAmount"), New System.Data.Common.DataColumnMapping("calcExtraAmountBilledToDate", "calcExtraAmountBilledToDate"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice")})
            adapterArkTransTable.TableMappings.AddRange(arkTableMappings)
            ' The status text stays on the message form while this table is archived; the progress
            ' fields below change per grid row.
            msgFormObj.Text1.Text = "Archiving Transaction Records..."
            ' Lets the form repaint the status text before the full table load below holds the UI
            ' thread.
            System.Windows.Forms.Application.DoEvents()
            ' The working query has no WHERE clause. Selection by client or project happens later,
            ' in memory.
            Dim sqlTransTable As String = "Select * FROM TransactionTable"
            ' This adapter reads from cnGlobal, the working database, while the archive adapter
            ' uses cnAR3. Fill opens cnGlobal if it is closed and closes it again afterward; an
            ' already open connection is left open.
            Dim transTable As New OleDbDataAdapter(sqlTransTable, cnGlobal)
            ' Loads every working transaction row into memory once. Each selected client or
            ' project is then matched in memory with Select instead of a query per grid row.
            transTable.Fill(dsArchiveRestore, "TransactionTable")
            ' Inserts run on cnAR3, the same connection the empty archive schema came from. This
            ' must be set before the first Update call.
            cmdInsert.Connection = cnAR3
            ' Creates TransactionTableArk with the archive's columns and no rows. The NewRow call
            ' further down depends on this table existing with that shape.
            adapterArkTransTable.Fill(dsArchiveRestore, "TransactionTableArk")
            ' With no working rows nothing is copied, but the cleanup below still runs.
            If dsArchiveRestore.Tables("TransactionTable").Rows.Count > 0 Then
                ' Visits the selected grid rows in selection order, zero-based. With nothing
                ' selected the loop runs zero times and no record is copied.
                For j = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' Percent done after the current row, truncated. For example, the 3rd of 4
                    ' selected rows gives Int(3 / 4 * 100) = 75, and the 1st of 3 gives 33. With
                    ' zero selected rows the loop body never runs, so the division never sees a
                    ' zero count.
                    msgFormObj.pbconv.Value = CInt(Int(((j + 1) / GridProjCli.Selected.Rows.Count) * 100))
                    ' Shows the zero-based index, so the first of 4 rows reads "0/4" while the bar
                    ' already reads 25.
                    msgFormObj.txtProg.Text = CStr(j) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                    ' Repaints the progress bar and counter before the records of this grid row
                    ' are read.
                    System.Windows.Forms.Application.DoEvents()
                    li_RowIndex = CShort(GridProjCli.Selected.Rows(CInt(j)).Index)
                    If ls_ProjCliArchive = "Client" Then
                        ' Cell 0 of the selected grid row holds the ID used for matching.
                        ls_ClientID = CStr(GridProjCli.Selected.Rows(j).Cells(0).Text)
                    Else
                        ' In project mode the same cell 0 is read as the ProjectID.
                        ls_ProjectID = CStr(GridProjCli.Selected.Rows(j).Cells(0).Text)
                        ' Only in project mode, a row whose colCheck value reads "True" in any
                        ' letter case is skipped. A cell with no value is archived. Client mode
                        ' never looks at colCheck.
                        lv_empty = GridProjCli.Selected.Rows(j).Cells("colCheck").Value
                        ' A cell holding Nothing is not converted. It falls through and the row is
                        ' archived.
                        If Not lv_empty Is Nothing Then
                            If CStr(lv_empty).ToUpper = "TRUE" Then
                                ' Continue For moves to the next grid row. The bar and counter
                                ' have already advanced for the skipped row, so the bar still
                                ' reaches 100 when the last grid row is processed, even if that
                                ' row is skipped.
                                Continue For
                            End If
                        End If
                    End If

                    ' ark_rows holds rows of the working TransactionTable, the source records to
                    ' be copied for one grid row.
                    Dim ark_rows() As DataRow
                    If ls_ProjCliArchive = "Client" Then
                        ' Apostrophes are doubled because Select takes a filter expression string.
                        ' An ID A'B becomes 'A''B' inside the quotes.
                        ark_rows = dsArchiveRestore.Tables("TransactionTable").Select("ClientID = '" + Replace(ls_ClientID, "'", "''") + "'")
                    Else
                        ' Project IDs get the same apostrophe doubling. For example, if project P1
                        ' matches three working rows and P2 matches none, three inserts run for P1
                        ' and nothing is copied for P2.
                        ark_rows = dsArchiveRestore.Tables("TransactionTable").Select("ProjectID = '" + Replace(ls_ProjectID, "'", "''") + "'")
                    End If
                    Dim rIdx As Short
                    ' An empty result gives the range 0 To -1, so the loop body never runs for
                    ' that grid row.
                    For rIdx = 0 To ark_rows.Length - 1
                        ' Cancel is checked before each record. Records already passed to Update
                        ' are already in the archive and stay there. The jump skips only the
                        ' records not yet copied.
                        If gb_CancelPressed Then
                            GoTo Cleanup
                        End If
                        ' Lets pending window messages run between records, such as a click on the
                        ' message form, so the cancel flag read above can change while the loop is
                        ' running.
                        System.Windows.Forms.Application.DoEvents()
                        ' A fresh archive row is built for each working record. It is added to the
                        ' table only after all its columns are copied, so a failed column copy
                        ' leaves no partial row in TransactionTableArk.
                        Dim ark_Row As DataRow
                        ' NewRow takes the archive table's columns. Every column name of the
                        ' working row copied below must also exist in the archive table, or the
                        ' assignment throws and the run ends in the Catch.
                        ark_Row = dsArchiveRestore.Tables("TransactionTableArk").NewRow()

                        ' Walks every column of the working row by position. ItemArray.Length
                        ' equals the working table's column count, and the loop bound is evaluated
                        ' once, when the loop starts.
                        For i = 0 To ark_rows(rIdx).ItemArray.Length - 1
                            Dim ark_col As String
                            ' Runs once per column as well as once per record, so the form keeps
                            ' handling messages while wide rows are copied.
                            System.Windows.Forms.Application.DoEvents()
                            ' Column lookups on a DataRow by name are not case-sensitive, so the
                            ' upper-cased name still finds the matching column in both the working
                            ' row and the archive row.
                            ark_col = ark_rows(rIdx).Table.Columns(i).ColumnName.ToUpper()
                            Select Case ark_col
                                Case "PayId"  'When column is blank
                                    If Not IsDBNull(ark_rows(rIdx).Item("PayID")) Then
                                        ark_Row.Item("PayID") = ark_rows(rIdx).Item("PayID")
                                    End If
                                Case "ProjectID" 'When column is blank
                                    If Not IsDBNull(ark_rows(rIdx).Item("ProjectID")) Then
                                        ark_Row.Item("ProjectID") = ark_rows(rIdx).Item("ProjectID")
                                    End If
                                Case Else
                                    ' DBNull is copied like any other value, so a null field stays
                                    ' null in the archive row.
                                    ark_Row.Item(ark_col) = ark_rows(rIdx).Item(ark_col)
                            End Select
                        Next

                        ' Update runs once per record, so each transaction goes to the archive as
                        ' its own insert. After a successful Update the adapter accepts the row's
                        ' changes, so the row is not inserted again on the next call for the
                        ' following record.
                        dsArchiveRestore.Tables("TransactionTableArk").Rows.Add(ark_Row)
                        ' Update opens cnAR3 if it is closed and closes it again after each call,
                        ' so a closed connection is opened once per record. TransactionTableArk
                        ' keeps every archived row until the Finally clears it. Each call looks at
                        ' all of them but sends only the newly added one.
                        adapterArkTransTable.Update(dsArchiveRestore.Tables("TransactionTableArk"))
                    Next
                Next
            End If

' Reached both after the last selected row and when cancel is pressed.
Cleanup:
            ' Releases both adapters and the insert command, whether the loops ran to the end or
            ' cancel jumped here.
            transTable.Dispose()
            adapterArkTransTable.Dispose()
            lv_empty = Nothing
            cmdInsert.Dispose()
        Catch ex As Exception
            ' The exception goes to the shared handler, and the Finally still runs after it.
            gp_ExceptionHandler(ex, False, True)
            ' This is the same flag the record loop reads for cancel. Code that reads
            ' gb_CancelPressed after this call cannot tell a failure from a user cancel.
            gb_CancelPressed = True
        Finally
            ' Clear empties the in-memory copies. Fill adds to a table that already exists, so
            ' without this the next run would start with this run's rows. Only dataset tables are
            ' cleared here, not database rows.
            If Not dsArchiveRestore.Tables("TransactionTable") Is Nothing Then
                dsArchiveRestore.Tables("TransactionTable").Clear()
            End If
            ' The Tables lookup returns Nothing for a name that is not in the dataset. On a first
            ' run, an error before the archive Fill leaves TransactionTableArk missing, and this
            ' check keeps the Finally from failing on it.
            If Not dsArchiveRestore.Tables("TransactionTableArk") Is Nothing Then
                dsArchiveRestore.Tables("TransactionTableArk").Clear()
            End If
            ' Runs last on each exit from the Try, including the cancel jump and the Catch.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
