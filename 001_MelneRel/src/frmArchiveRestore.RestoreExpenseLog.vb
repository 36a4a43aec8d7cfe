' Copies archived expense rows from the archive connection cnAR3 back into the live ExpenseLog
' table on cnGlobal, for each project or client selected in GridProjCli. All archived rows are
' first loaded into one working table in dsArchiveRestore, and a zero-row query on the live table
' supplies an empty table with the live schema. For each archived row that matches a selection, a
' new row is built from it column by column and inserted at once through a positional OleDb
' INSERT. Progress goes to the passed msgForm, and gb_CancelPressed is read between rows and set
' when an exception occurs.
Imports System.Data.OleDb


Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ls_ProjCliArchive chooses the mode: "Project" loads ExpenseLog alone and filters on
    ''' ProjectID; "Client" uses a join so rows can be filtered on ClientID.
    ''' </summary>
    Private Sub ff_RestoreExpenseLog(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)

        Dim lvProjCli As ListViewItem
        Dim drArchiveProjCli() As DataRow
        ' i walks the columns of one archived row, and j walks the selected grid rows; j is
        ' converted with CInt wherever it indexes the grid.
        Dim ls_Field As String, i As Integer, j As Long
        Dim ls_ProjCli_ID As String, ls_ProjCli_HierID As String


        ' Only the normal and cancel paths put the cursor back to Default; the Catch branch leaves
        ' it as WaitCursor.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'adapter
        Dim adapter As OleDbDataAdapter
        Dim sSql As String
        Dim adViewArchive As OleDbDataAdapter
        Dim n As Integer, liRows As Short
        Dim drArchiveRestore As DataRow
        Dim guidConv As System.Guid

        'create an OleDbCommand to insert data
        Dim cmdInsert As New System.Data.OleDb.OleDbCommand

        ' OleDb binds each ? by position, not by name, so the Parameters.Add calls below must stay
        ' in exactly this column order: 41 columns and 41 parameters.
        cmdInsert.CommandText = "INSERT INTO ExpenseLog(" & _
                                "ELBillable, ELBilled, ELChgAmt, ELCost, ELDate, ELDescription, ELFlag1, ELFlag2, ELFlag3, " & _
                                 "ELID, ELMarkup, ELMemo, ELMemoFlag, ELPaid, ELPosted, ELTax1, ELTax2, ELTax3, ELTaxFlag, " & _
                                 "ELUnits, EmployeeID, ExpID, IsProduct, isSub, LastUpdated, ProjectID, QBLinkID, " & _
                                 "Reimbursable, TransactionID, TransNumOld,ApprovedBy,ApprovalStatus,WUD,SBALinkID,PTLinkID,MYOBLinkID," & _
                                 "DatePaid,ShowMemoOnInvoice,ShowMemoOnJournal,VendorBillID,ExpType) " & _
                                 "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?, ?, ?, ?, ?, ?)"

        With cmdInsert
            ' The last argument is the source column, so at Update time each parameter takes its
            ' value from the DataRow column with that name.
            .Parameters.Add(New OleDbParameter("ELBillable", OleDbType.SmallInt, 2, "ELBillable"))
            .Parameters.Add(New OleDbParameter("ELBilled", OleDbType.VarWChar, 1, "ELBilled"))
            ' The extra arguments set precision 19 and scale 0, and they bind to
            ' DataRowVersion.Current, which is the value just copied into the new row.
            .Parameters.Add(New OleDbParameter("ELChgAmt", OleDbType.Currency, 0, ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ELChgAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ELCost", OleDbType.Currency, 0, ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ELCost", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ELDate", OleDbType.DBDate, 0, "ELDate"))
            .Parameters.Add(New OleDbParameter("ELDescription", OleDbType.VarWChar, 100, "ELDescription"))
            .Parameters.Add(New OleDbParameter("ELFlag1", OleDbType.SmallInt, 2, "ELFlag1"))
            .Parameters.Add(New OleDbParameter("ELFlag2", OleDbType.SmallInt, 2, "ELFlag2"))
            .Parameters.Add(New OleDbParameter("ELFlag3", OleDbType.SmallInt, 2, "ELFlag3"))
            ' ELID is bound as a Guid, which is why the copy loop converts the archived ELID to a
            ' System.Guid before storing it.
            .Parameters.Add(New OleDbParameter("ELID", OleDbType.Guid, 0, "ELID"))
            .Parameters.Add(New OleDbParameter("ELMarkup", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ELMarkup", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ELMemo", OleDbType.VarWChar, 0, "ELMemo"))
            .Parameters.Add(New OleDbParameter("ELMemoFlag", OleDbType.SmallInt, 2, "ELMemoFlag"))
            .Parameters.Add(New OleDbParameter("ELPaid", OleDbType.SmallInt, 2, "ELPaid"))
            .Parameters.Add(New OleDbParameter("ELPosted", OleDbType.SmallInt, 2, "ELPosted"))
            .Parameters.Add(New OleDbParameter("ELTax1", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ELTax1", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ELTax2", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ELTax2", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ELTax3", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ELTax3", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("ELTaxFlag", OleDbType.SmallInt, 2, "ELTaxFlag"))
            .Parameters.Add(New OleDbParameter("ELUnits", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ELUnits", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("EmployeeID", OleDbType.VarWChar, 65, "EmployeeID"))
            .Parameters.Add(New OleDbParameter("ExpID", OleDbType.VarWChar, 31, "ExpID"))
            .Parameters.Add(New OleDbParameter("IsProduct", OleDbType.SmallInt, 2, "IsProduct"))
            .Parameters.Add(New OleDbParameter("isSub", OleDbType.SmallInt, 2, "isSub"))
            .Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.[Date], 0, "LastUpdated"))
            .Parameters.Add(New OleDbParameter("ProjectID", OleDbType.VarWChar, 65, "ProjectID"))
            .Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
            .Parameters.Add(New OleDbParameter("Reimbursable", OleDbType.SmallInt, 2, "Reimbursable"))
            .Parameters.Add(New OleDbParameter("TransactionID", OleDbType.Guid, 0, "TransactionID"))
            .Parameters.Add(New OleDbParameter("TransNumOld", OleDbType.Guid, 0, "TransNumOld"))
            .Parameters.Add(New OleDbParameter("ApprovedBy", OleDbType.VarWChar, 65, "ApprovedBy"))
            .Parameters.Add(New OleDbParameter("ApprovalStatus", OleDbType.SmallInt, 2, "ApprovalStatus"))
            .Parameters.Add(New OleDbParameter("WUD", OleDbType.[Double], 0, ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "WUD", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
            .Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.VarWChar, 20, "PTLinkID"))
            .Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
            .Parameters.Add(New OleDbParameter("DatePaid", OleDbType.DBDate, 0, "DatePaid"))
            .Parameters.Add(New OleDbParameter("ShowMemoOnInvoice", OleDbType.SmallInt, 2, "ShowMemoOnInvoice"))
            .Parameters.Add(New OleDbParameter("ShowMemoOnJournal", OleDbType.SmallInt, 2, "ShowMemoOnJournal"))
            .Parameters.Add(New OleDbParameter("VendorBillID", OleDbType.Guid, 0, "VendorBillID"))
            .Parameters.Add(New OleDbParameter("ExpType", OleDbType.SmallInt, 2, "ExpType"))

        End With

        msgFormObj.Text1.Text = "Restoring Expense Records..."

        ' Pumps pending window messages so the status text repaints before the long load starts.
        Application.DoEvents()

        'open adapter
        adapter = New OleDbDataAdapter("select * from ExpenseLog where 1=2", cnGlobal)

        Try

            ' The insert runs on the live connection, while reading uses cnAR3; the two adapters
            ' never share a connection.
            cmdInsert.Connection = cnGlobal

            adapter.InsertCommand = cmdInsert

            ' The mapping pairs every column with the same name, so data set columns reach the
            ' insert parameters unchanged.
            adapter.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ExpenseLog", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ELBillable", "ELBillable"), New System.Data.Common.DataColumnMapping("ELBilled", "ELBilled"), New System.Data.Common.DataColumnMapping("ELChgAmt", "ELChgAmt"), New System.Data.Common.DataColumnMapping("ELCost", "ELCost"), New System.Data.Common.DataColumnMapping("ELDate", "ELDate"), New System.Data.Common.DataColumnMapping("ELDescription", "ELDescription"), New System.Data.Common.DataColumnMapping("ELFlag1", "ELFlag1"), New System.Data.Common.DataColumnMapping("ELFlag2", "ELFlag2"), New System.Data.Common.DataColumnMapping("ELFlag3", "ELFlag3"), New System.Data.Common.DataColumnMapping("ELID", "ELID"), New System.Data.Common.DataColumnMapping("ELMarkup", "ELMarkup"), New System.Data.Common.DataColumnMapping("ELMemo", "ELMemo"), New System.Data.Common.DataColumnMapping("ELMemoFlag", "ELMemoFlag"), New System.Data.Common.DataColumnMapping("ELPaid", "ELPaid"), New System.Data.Common.DataColumnMapping("ELPosted", "ELPosted"), New System.Data.Common.DataColumnMapping("ELTax1", "ELTax1"), New System.Data.Common.DataColumnMapping("ELTax2", "ELTax2"), New System.Data.Common.DataColumnMapping("ELTax3", "ELTax3"), New System.Data.Common.DataColumnMapping("ELTaxFlag", "ELTaxFlag"), New System.Data.Common.DataColumnMapping("ELUnits", "ELUnits"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ExpID", "ExpID"), New System.Data.Common.DataColumnMapping("IsProduct", "IsProduct"), New System.Data.Common.DataColumnMapping("isSub", "isSub"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("Reimbursable", "Reimbursable"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("ApprovedBy", "ApprovedBy"), New System.Data.Common.DataColumnMapping("ApprovalStatus", "ApprovalStatus"), New System.Data.Common.DataColumnMapping("WUD", "WUD"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("DatePaid", "DatePaid"), New System.Data.Common.DataColumnMapping("ShowMemoOnInvoice", "ShowMemoOnInvoice"), New System.Data.Common.DataColumnMapping("ShowMemoOnJournal", "ShowMemoOnJournal"), New System.Data.Common.DataColumnMapping("VendorBillID", "VendorBillID"), New System.Data.Common.DataColumnMapping("ExpType", "ExpType")})})


            'get all the archived expense records and put into dsArchiveRestore
            If ls_ProjCliArchive = "Project" Then
                ' Project mode needs no ClientID, so it loads the archive table as it stands.
                sSql = "Select * From ExpenseLog"
            Else
                ' The RIGHT JOIN keeps every archived expense row, even one whose ProjectID has no
                ' Project row; such a row gets a null ClientID and so never matches a client
                ' filter.
                sSql = "SELECT ExpenseLog.*, Project.ClientID "
                sSql = sSql & "FROM Project RIGHT JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID;"
            End If
            adViewArchive = New OleDbDataAdapter(sSql, cnAR3)

            ' The table name "ExpenceLogClient" is the key used by every later lookup, so its
            ' spelling must match them. Fill adds to a table that already exists, which is why
            ' both paths clear it at the end.
            adViewArchive.Fill(dsArchiveRestore, "ExpenceLogClient") 'ExpenseLogClient

            'get the empty restore expense table and put into dsArchiveRestore
            adapter.Fill(dsArchiveRestore, "ExpenseLogRestore") 'ExpenseLogRestore

            ' If the archive has no expense rows at all, nothing is restored and control falls
            ' through to the cleanup.
            If Not dsArchiveRestore.Tables.Item("ExpenceLogClient").Rows.Count > 0 Then
                'exp bus plcy: we cannot Restore this project back again if it does not exist in Archive
            Else
                For j = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' The percentage is taken after counting the current row. With 4 selected
                    ' rows, j = 0 gives Int(1/4*100) = 25, and j = 3 gives 100.
                    msgFormObj.pbconv.Value = Int((j + 1) / GridProjCli.Selected.Rows.Count * 100)
                    ' The text shows j before it is counted, so with 4 rows it reads 0/4 first and
                    ' 3/4 last.
                    msgFormObj.txtProg.Text = CStr(j) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                    Application.DoEvents()
                    liRows = GridProjCli.Selected.Rows(CInt(j)).Index
                    If ls_ProjCliArchive = "Client" Then
                        ' Cell 0 holds the client ID in Client mode and the project ID otherwise;
                        ' the two modes fill separate variables.
                        ls_ProjCli_ID = GridProjCli.Selected.Rows(CInt(j)).Cells(0).Text
                    Else
                        ls_ProjCli_HierID = GridProjCli.Selected.Rows(CInt(j)).Cells(0).Text
                    End If
                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes are doubled for the DataTable.Select expression. A client
                        ' ID of O'Neil becomes the literal 'O''Neil', so the quote does not end
                        ' the string early.
                        drArchiveProjCli = dsArchiveRestore.Tables("ExpenceLogClient").Select("ClientID = '" & Replace(ls_ProjCli_ID, "'", "''") & "'")
                    Else
                        drArchiveProjCli = dsArchiveRestore.Tables("ExpenceLogClient").Select("ProjectID = '" & Replace(ls_ProjCli_HierID, "'", "''") & "'")
                    End If

                    For n = 0 To drArchiveProjCli.Length - 1
                        ' Cancel is checked once per archived row. GoTo skips straight to the
                        ' cleanup, and rows already inserted stay in the live table.
                        If gb_CancelPressed Then GoTo RestoreDone
                        Application.DoEvents()
                        ' NewRow on the empty restore table gives a row with the live schema,
                        ' which is the target of the column copy below.
                        drArchiveRestore = dsArchiveRestore.Tables("ExpenseLogRestore").NewRow 'put values into this new row

                        For i = 0 To drArchiveProjCli(n).ItemArray.Length - 1
                            Application.DoEvents()
                            ' The name is upper-cased, so writing into the restore row depends on
                            ' DataRow column lookup by name ignoring case.
                            ls_Field = drArchiveProjCli(n).Table.Columns(i).ColumnName.ToUpper
                            Select Case ls_Field
                                ' ClientID exists only because of the Project join, and the live
                                ' ExpenseLog insert has no such column, so it is skipped.
                                Case "CLIENTID"
                                    'do not Restore
                                Case "ELID" 'save header id
                                    ' The archived value is turned into text and parsed, so the
                                    ' restore row holds a real Guid. A null or malformed ELID
                                    ' makes the Guid constructor throw, and the whole restore goes
                                    ' to the Catch.
                                    guidConv = New System.Guid(drArchiveProjCli(n).Item(ls_Field).ToString)
                                    drArchiveRestore.Item("ELID") = guidConv
                                    guidConv = System.Guid.Empty
                                Case Else
                                    ' The value is read by position from the source row and
                                    ' written by name into the target. A source column that the
                                    ' restore table lacks raises an exception.
                                    drArchiveRestore.Item(ls_Field) = drArchiveProjCli(n).Item(i)
                            End Select
                        Next

                        'add new row to table ExpenseLogRestore
                        dsArchiveRestore.Tables("ExpenseLogRestore").Rows.Add(drArchiveRestore)
                        ' Update sends only rows in the Added state and marks them Unchanged
                        ' afterwards. So each call inserts just the row added above, and each
                        ' record is written at once rather than in one batch.
                        adapter.Update(dsArchiveRestore.Tables("ExpenseLogRestore"))


                    Next n

                Next j
            End If
RestoreDone:
            ' Reached on normal completion and on cancel. An exception goes to the Catch instead,
            ' which clears both tables but skips the disposal and the cursor reset.
            If Not dsArchiveRestore.Tables.Item("ExpenceLogClient") Is Nothing Then dsArchiveRestore.Tables.Item("ExpenceLogClient").Clear()
            If Not dsArchiveRestore.Tables.Item("ExpenseLogRestore") Is Nothing Then dsArchiveRestore.Tables.Item("ExpenseLogRestore").Clear()
            ' Both adapters are disposed only on this path; the Catch branch does not reach these
            ' lines.
            adViewArchive.Dispose()
            adapter.Dispose()

            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception

            ' Clearing here means a later call does not Fill on top of rows left from this failed
            ' run.
            If Not dsArchiveRestore.Tables.Item("ExpenceLogClient") Is Nothing Then dsArchiveRestore.Tables.Item("ExpenceLogClient").Clear()
            If Not dsArchiveRestore.Tables.Item("ExpenseLogRestore") Is Nothing Then dsArchiveRestore.Tables.Item("ExpenseLogRestore").Clear()
            gp_ExceptionHandler(ex, False, True)
            ' Setting the shared cancel flag marks the restore as stopped; the same flag is what
            ' the row loop checks to end early.
            gb_CancelPressed = True

        End Try

    End Sub


End Class
