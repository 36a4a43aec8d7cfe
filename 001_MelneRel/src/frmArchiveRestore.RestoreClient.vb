' Copies the clients picked in GridProjCli from the archive database (cnAR3) into the Client table
' of the main database (cnGlobal). The method reads every archive client into the "Client1" table
' of dsArchiveRestore and gets an empty "ClientArk" table that has the main Client schema. For
' each selected grid row, it copies the matching archive rows field by field into new ClientArk
' rows and writes each one with the adapter's parameterized INSERT. When an insert fails and
' Chck_overwrite is ticked, the existing main record is deleted and the insert is run again.
' msgFormObj shows progress, and the shared gb_CancelPressed flag is both read and set here.
Option Strict Off
Option Explicit On

Imports System
Imports C1.Win.C1Spell
Imports C1.Win.C1Spell.Dialogs
Imports System.Data.OleDb

Imports MelneRel.mdlGDatabase
Imports MelneRel.mdlGProc


Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' msgFormObj must already be shown, because its Text1, pbconv and txtProg controls are updated
    ''' while the restore runs. The method reports errors through gp_ExceptionHandler instead of
    ''' throwing them, and then sets gb_CancelPressed.
    ''' </summary>
    Private Sub ff_RestoreClient(ByRef msgFormObj As msgForm)

        ' The wait cursor is set back to Default on both exit paths: after CleanUp and in the
        ' outer Catch.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' This is declared outside the inner Try so that its Catch can still reach the row whose
        ' insert failed, either to insert it again or to remove it.
        Dim drClientArch As System.Data.DataRow
        Dim ii3 As Integer
        Dim ii2 As Long
        Dim ii1 As Int16
        Dim istrID As String
        Dim istrFieldName As String
        Dim istrSql As String

        Dim cmdInsert As New OleDb.OleDbCommand
        ' OLE DB binds "?" placeholders by position only, so the 44 parameters added below must
        ' stay in exactly the order of this 44-name column list. Adding a column means changing
        ' the list, the placeholders and the Parameters.Add calls together.
        cmdInsert.CommandText = "INSERT INTO Client(ClientCity, ClientCompany, ClientCountry, " & _
            "ClientEmail, ClientFax, ClientFedID, ClientFName, ClientID, ClientLName, ClientMainExt, " & _
            "ClientMainFax, ClientMainPhone, ClientMainSalt, ClientMemo, ClientMI, ClientOther1, " & _
            "ClientOther2, ClientOther3, ClientOther4, ClientOther5, ClientPhone, ClientSince, " & _
            "ClientState, ClientStreet, ClientStreet2, ClientURL, ClientZip, Email_Invoice, " & _
            "Joint_Invoice, LastUpdated, MainExpenseTax, MainServiceTax, QBLinkID, Status ,EmployeeID,UseAddr" & _
            ",SBALinkID,PTLinkID,MYOBLinkID,TermID,CurrencyID,MobileNumber,NoTax,MessageOnInvoice" & _
            ") VALUES" & _
            " (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?," & _
            " ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?, ?)"

        ' Each parameter's SourceColumn (the last argument) tells the adapter which column of the
        ' inserted DataRow supplies its value. For variable-length types, Size caps what is sent,
        ' so at most 45 characters of ClientCity reach the database.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientCity", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientCity"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientCompany", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientCompany"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "ClientCountry"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientEmail", System.Data.OleDb.OleDbType.VarWChar, 150, "ClientEmail"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientFax"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientFedID", System.Data.OleDb.OleDbType.VarWChar, 9, "ClientFedID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientFName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientFName"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientLName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientLName"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientMainExt", System.Data.OleDb.OleDbType.VarWChar, 5, "ClientMainExt"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientMainFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainFax"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientMainPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainPhone"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientMainSalt", System.Data.OleDb.OleDbType.VarWChar, 4, "ClientMainSalt"))
        ' A size of 0 lets the length come from the value itself, so memo text of any length is
        ' passed whole.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientMemo"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientMI", System.Data.OleDb.OleDbType.VarWChar, 1, "ClientMI"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientOther1", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther1"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientOther2", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther2"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientOther3", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther3"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientOther4", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther4"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientOther5", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther5"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientPhone"))
        ' DBDate carries only a date, while LastUpdated below uses Date, which also keeps the time
        ' of day.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientSince", System.Data.OleDb.OleDbType.DBDate, 0, "ClientSince"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientState", System.Data.OleDb.OleDbType.VarWChar, 3, "ClientState"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet2"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientURL", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientURL"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("ClientZip", System.Data.OleDb.OleDbType.VarWChar, 10, "ClientZip"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Email_Invoice"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Joint_Invoice"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.Date, 0, "LastUpdated"))
        ' This longer constructor overload sets precision 15 and scale 0 and takes the value from
        ' the row's Current version.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, 15, 0, "MainExpenseTax", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, 15, 0, "MainServiceTax", System.Data.DataRowVersion.Current, Nothing))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 15, "Status"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("UseAddr", System.Data.OleDb.OleDbType.SmallInt, 0, "UseAddr"))

        ' The Guid, Integer and SmallInt parameters from here on use size 0 because fixed-size
        ' types ignore Size.
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, "CurrencyID"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MobileNumber", System.Data.OleDb.OleDbType.VarWChar, 25, "MobileNumber"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("NoTax", System.Data.OleDb.OleDbType.SmallInt, 0, "NoTax"))
        cmdInsert.Parameters.Add(New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 255, "MessageOnInvoice"))


        Try
            ' The condition 1=2 matches no rows, so filling through this adapter only brings back
            ' the Client table's columns and types, with no data.
            Dim updClient As New System.Data.OleDb.OleDbDataAdapter _
                ("Select * from Client where 1=2", cnGlobal)
            ' Only an InsertCommand is set, so Update writes to the database only the rows whose
            ' state is Added.
            updClient.InsertCommand = cmdInsert
            updClient.TableMappings.AddRange(New System.Data.Common.DataTableMapping() _
                                                 {New System.Data.Common.DataTableMapping("Table", "Client", New System.Data.Common.DataColumnMapping() _
                                                 {New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), _
                                                  New System.Data.Common.DataColumnMapping("ClientFedID", "ClientFedID"), _
                                                  New System.Data.Common.DataColumnMapping("ClientCompany", "ClientCompany"), _
                                                  New System.Data.Common.DataColumnMapping("ClientStreet", "ClientStreet"), _
                                                  New System.Data.Common.DataColumnMapping("ClientStreet2", "ClientStreet2"), _
                                                  New System.Data.Common.DataColumnMapping("ClientCity", "ClientCity"), _
                                                  New System.Data.Common.DataColumnMapping("ClientState", "ClientState"), _
                                                  New System.Data.Common.DataColumnMapping("ClientZip", "ClientZip"), _
                                                  New System.Data.Common.DataColumnMapping("ClientMemo", "ClientMemo"), _
                                                  New System.Data.Common.DataColumnMapping("ClientLName", "ClientLName"), _
                                                  New System.Data.Common.DataColumnMapping("ClientFName", "ClientFName"), _
                                                  New System.Data.Common.DataColumnMapping("ClientMI", "ClientMI"), _
                                                  New System.Data.Common.DataColumnMapping("ClientSince", "ClientSince"), _
                                                  New System.Data.Common.DataColumnMapping("ClientMainPhone", "ClientMainPhone"), _
                                                  New System.Data.Common.DataColumnMapping("ClientMainExt", "ClientMainExt"), _
                                                  New System.Data.Common.DataColumnMapping("ClientMainFax", "ClientMainFax"), _
                                                  New System.Data.Common.DataColumnMapping("ClientMainSalt", "ClientMainSalt"), _
                                                  New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), _
                                                  New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), _
                                                  New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), _
                                                  New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), _
                                                  New System.Data.Common.DataColumnMapping("ClientOther3", "ClientOther3"), _
                                                  New System.Data.Common.DataColumnMapping("ClientOther4", "ClientOther4"), _
                                                  New System.Data.Common.DataColumnMapping("ClientOther5", "ClientOther5"), _
                                                  New System.Data.Common.DataColumnMapping("ClientPhone", "ClientPhone"), _
                                                  New System.Data.Common.DataColumnMapping("ClientFax", "ClientFax"), _
                                                  New System.Data.Common.DataColumnMapping("ClientEmail", "ClientEmail"), _
                                                  New System.Data.Common.DataColumnMapping("ClientURL", "ClientURL"), _
                                                  New System.Data.Common.DataColumnMapping("ClientOther1", "ClientOther1"), _
                                                  New System.Data.Common.DataColumnMapping("ClientOther2", "ClientOther2"), _
                                                  New System.Data.Common.DataColumnMapping("Status", "Status"), _
                                                  New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), _
                                                  New System.Data.Common.DataColumnMapping("ClientCountry", "ClientCountry"), _
                                                  New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
                                                  New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), _
                                                  New System.Data.Common.DataColumnMapping("UseAddr", "UseAddr"), _
                                                  New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), _
                                                  New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), _
                                                  New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), _
                                                  New System.Data.Common.DataColumnMapping("TermID", "TermID"), _
                                                  New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), _
                                                  New System.Data.Common.DataColumnMapping("MobileNumber", "MobileNumber"), _
                                                  New System.Data.Common.DataColumnMapping("NoTax", "NoTax"), _
                                                  New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice")})})

            ' DoEvents on the next line lets the message form repaint this text before the long
            ' archive read starts.
            msgFormObj.Text1.Text = "Restoring Client Records..."
            System.Windows.Forms.Application.DoEvents()

            ' create an adapter that reads from the archive database
            istrSql = "Select * From Client"
            Dim dataAdapterVar As OleDbDataAdapter = New OleDbDataAdapter(istrSql, cnAR3)

            'place rows into a temp dataset
            dataAdapterVar.Fill(dsArchiveRestore, "Client1")
            'insert the returned rows into "Client" table
            cmdInsert.Connection = cnGlobal
            ' This fills "ClientArk" with the main database schema. The field copy below relies on
            ' that schema, because every archive column must exist there by name.
            updClient.Fill(dsArchiveRestore, "ClientArk")

            ' If the archive has no client rows, the loop is skipped and the method goes straight
            ' to cleanup.
            If dsArchiveRestore.Tables("Client1").Rows.Count > 0 Then
                ' With no selected rows the bound is -1 and the loop does not run. ii2 counts from
                ' 0, so with 3 selected rows the bar shows Int(1/3*100)=33, then 66, then 100.
                For ii2 = 0 To CType(GridProjCli.Selected.Rows.Count - 1, Integer)
                    'Update progress
                    msgFormObj.pbconv.Value = CType(Int(CType(ii2 + 1, Double) / _
                    GridProjCli.Selected.Rows.Count * 100), Integer)
                    ' The counter text shows the 0-based index, so the first of 3 rows reads
                    ' "0/3".
                    msgFormObj.txtProg.Text = CStr(ii2) & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()
                    ii1 = GridProjCli.Selected.Rows(ii2).Index

                    ' The first cell of each selected grid row is taken as the ClientID to look up
                    ' in the archive.
                    istrID = GridProjCli.Selected.Rows(ii2).Cells.Item(0).Text
                    ' Single quotes are doubled for the DataTable filter expression, so an ID such
                    ' as O'Neil becomes 'O''Neil' and cannot end the string literal early. A
                    ' ClientID with no match gives an empty array, and the inner loop then does
                    ' nothing.
                    Dim dataRowsArr As DataRow() = _
                            dsArchiveRestore.Tables("Client1").Select("ClientID = '" & Replace(istrID, "'", "''") & "'")
                    ' add the array rows to the <Client> table 
                    Dim tobjRowIdx As Int16
                    For tobjRowIdx = 0 To dataRowsArr.Length - 1
                        ' The flag is checked before each archive row is copied. The jump goes to
                        ' CleanUp inside the same Try, so the adapters are still disposed and both
                        ' tables are still cleared.
                        If gb_CancelPressed Then GoTo CleanUp
                        System.Windows.Forms.Application.DoEvents()
                        ' create new empty row
                        drClientArch = dsArchiveRestore.Tables("ClientArk").NewRow()
                        For ii3 = 0 To dataRowsArr(tobjRowIdx).ItemArray.Length - 1
                            ' add values from the array row to the tmp row 
                            System.Windows.Forms.Application.DoEvents()
                            ' DataColumnCollection falls back to a case-insensitive lookup, so the
                            ' upper-cased name still finds the column in both tables. A column
                            ' that is missing from ClientArk throws outside the inner Try, and
                            ' that ends the whole restore.
                            istrFieldName = dataRowsArr(tobjRowIdx).Table.Columns(ii3).ColumnName.ToUpper
                            drClientArch.Item(istrFieldName) = dataRowsArr(tobjRowIdx).Item(istrFieldName)
                        Next
                        Try
                            dsArchiveRestore.Tables("ClientArk").Rows.Add(drClientArch)
                            ' Rows from earlier successful inserts were accepted and are now
                            ' Unchanged, so each call sends only the new Added row. A failed
                            ' insert throws, and the row stays Added.
                            updClient.Update(dsArchiveRestore.Tables("ClientArk"))
                            gp_UpdateGroupTables(istrID, "Client", "", False)
                        Catch exRestore As Exception

                            ' When the checkbox is clear, no existing main record is ever deleted,
                            ' and a client that fails to insert is skipped.
                            If CBool(Chck_overwrite.Checked) Then
                                ' delete the Client record
                                istrSql = "DELETE FROM Client "
                                ' The ID is bound as a positional parameter instead of being
                                ' joined into the SQL text.
                                istrSql = istrSql & " WHERE ClientID = ?;"
                                ' create a command object and assign it the DELETE string
                                Dim cmdRestore As New System.Data.OleDb.OleDbCommand(istrSql, cnGlobal)
                                cmdRestore.Parameters.AddWithValue("ClientID", istrID)

                                'Execute the command, reporting # of rows deleted
                                Dim RowsAffected As Integer = 0
                                RowsAffected = cmdRestore.ExecuteNonQuery()

                                'clean up
                                cmdRestore.Dispose()
                                ' The row is marked pending again if its insert had already been
                                ' accepted, so this call inserts it again after the delete. If it
                                ' fails, the outer handler ends the restore.
                                If drClientArch.RowState = System.Data.DataRowState.Unchanged Then drClientArch.SetAdded()
                                ' This second Update is outside any inner handler, so if the
                                ' re-insert also fails, the outer Catch ends the whole restore.
                                updClient.Update(dsArchiveRestore.Tables("ClientArk"))
                                gp_UpdateGroupTables(istrID, "Client", "", False)
                            ElseIf drClientArch.RowState = System.Data.DataRowState.Added Then
                                dsArchiveRestore.Tables("ClientArk").Rows.Remove(drClientArch)
                            End If

                        End Try


                    Next
                Next
            End If

' The cancel jump also lands here, so this cleanup runs whether the loop finished or was stopped.
CleanUp:
            dataAdapterVar.Dispose()
            updClient.Dispose()
            cmdInsert.Dispose()


            ' Fill appends rows to a table that already exists, so both tables are emptied here so
            ' that a later restore does not start with old rows. The tables stay in
            ' dsArchiveRestore, and only their rows are removed.
            If Not (dsArchiveRestore.Tables("Client1") Is Nothing) Then _
                dsArchiveRestore.Tables("Client1").Clear()
            If Not (dsArchiveRestore.Tables("ClientArk") Is Nothing) Then _
                dsArchiveRestore.Tables("ClientArk").Clear()
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch exArch As Exception
            ' This clears the same two tables as the normal path, so a failed restore leaves no
            ' half-filled rows behind for the next run.
            If Not (dsArchiveRestore.Tables("Client1") Is Nothing) Then _
                dsArchiveRestore.Tables("Client1").Clear()
            If Not (dsArchiveRestore.Tables("ClientArk") Is Nothing) Then _
                dsArchiveRestore.Tables("ClientArk").Clear()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            gp_ExceptionHandler(exArch, False, True)
            ' This sets the same shared flag that the row loop checks, marking the restore as
            ' stopped after any unhandled error.
            gb_CancelPressed = True
        End Try

    End Sub

End Class
