' Copies archived client contacts from the restore file connection (cnAR3) into the main database
' connection (cnGlobal), deletes selected projects or clients with their dependent rows from the
' restore file, searches the grid, and saves the form's layout when it closes. The restore and
' delete routines take their keys from the rows selected in GridProjCli, reading each ID from cell
' 0, and report progress through the msgForm passed in. Restored contacts pass through two tables
' in dsArchiveRestore: one holds the archive rows, the other is an empty copy of the destination
' schema that feeds the insert command. Both delete routines open cnAR3 on demand and close it
' when they finish.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.data
Imports System.data.OleDb
Imports System.Windows.Forms

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form


#Region " Declares "
    'Pub declares
#End Region

#Region " Restore and Delete Client Contact Record "
    ''' <summary>
    ''' Restores the contacts of every selected client. Archive rows are copied column by column
    ''' into new rows of a schema-only destination table, and each row is sent to cnGlobal through
    ''' the adapter's insert command. When an insert fails, the Overwrite checkbox decides the
    ''' outcome: the existing contact with the same CliConID is deleted and the insert is retried,
    ''' or the failed row is discarded.
    ''' </summary>
    Private Sub ff_RestoreClientContact(ByRef msgFormObj As msgForm)
        Dim ll_counter As Integer
        Dim ll_CheckCount As Long
        Dim ls_ID As String
        Dim ls_col As String
        Dim l_OleDbCmd As New OleDbCommand

        Cursor.Current = Cursors.WaitCursor

        ' OleDb binds "?" placeholders by position, not by name, so the parameters added below
        ' must stay in exactly this column order. There are 30 columns and 30 placeholders; adding
        ' a column means adding both in the same position.
        l_OleDbCmd.CommandText = "INSERT INTO ClientContact(CliConCity, CliConCompany, CliConCountry, CliConDept, CliConEmail, CliConExt, CliConFName, CliConHFax, CliConHPhone, CliConID, CliConLName, CliConMain, CliConMemo, CliConMI, CliConMobile, CliConPager, CliConSalt, CliConState, CliConStreet, CliConStreet2, CliConTitle, CliConWFax, CliConWPhone, CliConZip, ClientID, LastUpdated, QBLinkID,SBALinkID,MYOBLinkID,MobileNumber) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?)"

        ' Each parameter's last argument is its SourceColumn, so the adapter's Update fills the
        ' value from the same-named column of each added row.
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConCity", OleDbType.VarWChar, 45, "CliConCity"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConCompany", OleDbType.VarWChar, 55, "CliConCompany"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConCountry", OleDbType.VarWChar, 35, "CliConCountry"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConDept", OleDbType.VarWChar, 50, "CliConDept"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConEmail", OleDbType.VarWChar, 150, "CliConEmail"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConExt", OleDbType.VarWChar, 5, "CliConExt"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConFName", OleDbType.VarWChar, 45, "CliConFName"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConHFax", OleDbType.VarWChar, 25, "CliConHFax"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConHPhone", OleDbType.VarWChar, 25, "CliConHPhone"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConID", OleDbType.VarWChar, 15, "CliConID"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConLName", OleDbType.VarWChar, 45, "CliConLName"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConMain", OleDbType.SmallInt, 2, "CliConMain"))
        ' A size of 0 here, and on the Date and Integer parameters, leaves the length to the value
        ' supplied at run time.
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConMemo", OleDbType.VarWChar, 0, "CliConMemo"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConMI", OleDbType.VarWChar, 1, "CliConMI"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConMobile", OleDbType.VarWChar, 25, "CliConMobile"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConPager", OleDbType.VarWChar, 25, "CliConPager"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConSalt", OleDbType.VarWChar, 4, "CliConSalt"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConState", OleDbType.VarWChar, 3, "CliConState"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConStreet", OleDbType.VarWChar, 55, "CliConStreet"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConStreet2", OleDbType.VarWChar, 55, "CliConStreet2"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConTitle", OleDbType.VarWChar, 50, "CliConTitle"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConWFax", OleDbType.VarWChar, 25, "CliConWFax"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConWPhone", OleDbType.VarWChar, 25, "CliConWPhone"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("CliConZip", OleDbType.VarWChar, 10, "CliConZip"))

        l_OleDbCmd.Parameters.Add(New OleDbParameter("ClientID", OleDbType.VarWChar, 65, "ClientID"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, WM_GETMINMAXINFO, "QBLinkID"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Integer, 0, "SBALinkID"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
        l_OleDbCmd.Parameters.Add(New OleDbParameter("MobileNumber", OleDbType.VarWChar, 25, "MobileNumber"))



        Try
            Dim ls_getSQL As String
            Dim l_OleDbDataAdapter, l_OleDbDataAdapterArk As OleDbDataAdapter
            Dim l_RowCount As Int16
            Dim l_Rows() As System.Data.DataRow
            Dim l_RowsCount As Int16
            Dim l_RowsAdd As DataRow
            Dim catchEx As Exception
            Dim checkCmd As OleDbCommand
            Dim checkRowsAffected As Integer

            ' The filter 1=2 matches no rows, so filling through this adapter only builds an empty
            ' table with the destination's columns, ready to receive copied rows.
            l_OleDbDataAdapterArk = New OleDbDataAdapter("Select * from ClientContact where 1=2", cnGlobal)
            ' Rows added to the destination table are written by this insert command when Update
            ' runs. The command gets its connection only after the archive fill below.
            l_OleDbDataAdapterArk.InsertCommand = l_OleDbCmd

            l_OleDbDataAdapterArk.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ClientContact", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("CliConFName", "CliConFName"), New System.Data.Common.DataColumnMapping("CliConLName", "CliConLName"), New System.Data.Common.DataColumnMapping("CliConMI", "CliConMI"), New System.Data.Common.DataColumnMapping("CliConWPhone", "CliConWPhone"), New System.Data.Common.DataColumnMapping("CliConExt", "CliConExt"), New System.Data.Common.DataColumnMapping("CliConWFax", "CliConWFax"), New System.Data.Common.DataColumnMapping("CliConEmail", "CliConEmail"), New System.Data.Common.DataColumnMapping("CliConPager", "CliConPager"), New System.Data.Common.DataColumnMapping("CliConMobile", "CliConMobile"), New System.Data.Common.DataColumnMapping("CliConHFax", "CliConHFax"), New System.Data.Common.DataColumnMapping("CliConMemo", "CliConMemo"), New System.Data.Common.DataColumnMapping("CliConMain", "CliConMain"), New System.Data.Common.DataColumnMapping("CliConDept", "CliConDept"), New System.Data.Common.DataColumnMapping("CliConHPhone", "CliConHPhone"), New System.Data.Common.DataColumnMapping("CliConTitle", "CliConTitle"), New System.Data.Common.DataColumnMapping("CliConSalt", "CliConSalt"), New System.Data.Common.DataColumnMapping("CliConCompany", "CliConCompany"), New System.Data.Common.DataColumnMapping("CliConStreet", "CliConStreet"), New System.Data.Common.DataColumnMapping("CliConStreet2", "CliConStreet2"), New System.Data.Common.DataColumnMapping("CliConCity", "CliConCity"), New System.Data.Common.DataColumnMapping("CliConState", "CliConState"), New System.Data.Common.DataColumnMapping("CliConZip", "CliConZip"), New System.Data.Common.DataColumnMapping("CliConCountry", "CliConCountry"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("MobileNumber", "MobileNumber")})})
            'List chosen clients to delete and get contacts
            msgFormObj.Text1.Text = "Restoring Client Contact Records..."
            ' Lets the progress form repaint before the archive read, which may take a while.
            Application.DoEvents()

            'Select only the relavent records from the archieve table
            ls_getSQL = "Select * FROM ClientContact"
            ' Reads every archived contact from the restore connection. Filtering by selected
            ' client happens in memory later, one client at a time.
            l_OleDbDataAdapter = New OleDbDataAdapter(ls_getSQL, cnAR3)
            ' Fill opens and closes cnAR3 itself if the connection is closed, so no explicit Open
            ' is needed here.
            l_OleDbDataAdapter.Fill(dsArchiveRestore, "ClientContact")
            'Set the Insert command on the adapter
            l_OleDbCmd.Connection = cnGlobal
            'Fill the table in the DataSet with the Insert Command
            l_OleDbDataAdapterArk.Fill(dsArchiveRestore, "ClientContactArk")
            'Loop through the recods and insert them into the table
            If dsArchiveRestore.Tables("ClientContact").Rows.Count > 0 Then
                ' Loops over the selected grid rows, each of which supplies one client ID. When
                ' nothing is selected the upper bound is -1 and the loop body never runs.
                For ll_CheckCount = 0 To (GridProjCli.Selected.Rows.Count - 1) Step 1
                    ' Percent complete counts the current row as done. With 4 rows selected, the
                    ' first pass shows Int(1/4*100) = 25 and the last shows 100.
                    msgFormObj.pbconv.Value = Int((ll_CheckCount + 1) / GridProjCli.Selected.Rows.Count * 100)
                    ' Shows the zero-based index, so the first of 4 rows reads "0/4".
                    msgFormObj.txtProg.Text = CStr(ll_CheckCount) & "/" & GridProjCli.Selected.Rows.Count
                    Application.DoEvents()
                    ' Row index is read here but not used later in this method.
                    l_RowCount = GridProjCli.Selected.Rows(ll_CheckCount).Index()
                    ls_ID = GridProjCli.Selected.Rows(ll_CheckCount).Cells(0).Text
                    ' Doubling single quotes keeps the DataTable filter expression valid. An ID of
                    ' O'Neil becomes the filter ClientID = 'O''Neil'.
                    l_Rows = dsArchiveRestore.Tables("ClientContact").Select("ClientID = '" & Replace(ls_ID, "'", "''") & "'")
                    For l_RowsCount = 0 To (l_Rows.Length - 1)
                        ' Cancel is checked once per contact. It jumps to the cleanup label, so
                        ' contacts already inserted stay inserted and the rest are skipped.
                        If gb_CancelPressed Then GoTo RestoreDone
                        Application.DoEvents()
                        ' The new row comes from the destination table so that it carries that
                        ' table's schema.
                        l_RowsAdd = dsArchiveRestore.Tables("ClientContactArk").NewRow
                        For ll_counter = 0 To l_Rows(l_RowsCount).ItemArray.Length - 1
                            Application.DoEvents()
                            ' Column names are looked up by name, not by position, so the two
                            ' tables may order their columns differently. A source column missing
                            ' from the destination raises an exception, which is caught by the
                            ' outer handler.
                            ls_col = CStr(l_Rows(l_RowsCount).Table.Columns(ll_counter).ColumnName.ToUpper)
                            l_RowsAdd(ls_col) = l_Rows(l_RowsCount)(ls_col)
                        Next
                        Try
                            ' Adding the row marks it Added, which is what makes the following
                            ' Update send it through the insert command.
                            dsArchiveRestore.Tables("ClientContactArk").Rows.Add(l_RowsAdd)
                            ' Update sends only rows still pending. After a successful insert the
                            ' row is accepted, so later calls do not send it again.
                            l_OleDbDataAdapterArk.Update(dsArchiveRestore.Tables("ClientContactArk"))

                        Catch Ex As Exception
                            ' The exception is kept but not inspected. Any insert failure, whether
                            ' a duplicate key or another cause, follows the same branch below.
                            catchEx = Ex

                            ' With Overwrite checked, the destination contact with the same
                            ' CliConID is removed, and the row that failed (still marked Added) is
                            ' sent again.
                            If Chck_overwrite.Checked = True Then
                                ls_getSQL = "DELETE FROM ClientContact "
                                ls_getSQL = ls_getSQL & " WHERE CliConID = ?;"
                                checkCmd = New OleDbCommand(ls_getSQL, cnGlobal)
                                ' The key comes from the copied row, which holds the archived
                                ' contact's CliConID.
                                checkCmd.Parameters.AddWithValue("CliConID", l_RowsAdd("CliConID"))
                                checkRowsAffected = checkCmd.ExecuteNonQuery
                                checkCmd.Dispose()
                                ' If this retry fails too, the exception is not caught here. It
                                ' reaches the outer handler, which clears both tables and sets the
                                ' cancel flag.
                                l_OleDbDataAdapterArk.Update(dsArchiveRestore.Tables("ClientContactArk"))
                            Else
                                ' Drop the contact that failed to insert so later updates do not send it again.
                                dsArchiveRestore.Tables("ClientContactArk").RejectChanges()
                            End If
                        End Try
                    Next
                Next
            End If
' Reached either by finishing the loops or by the cancel jump, so cleanup runs on both paths.
RestoreDone:
            l_OleDbDataAdapter.Dispose()
            l_OleDbDataAdapterArk.Dispose()
            l_OleDbCmd.Dispose()
            If dsArchiveRestore.Tables("ClientContact") IsNot Nothing Then
                ' Clearing both working tables leaves dsArchiveRestore empty for the next restore
                ' step, which fills the same tables again.
                dsArchiveRestore.Tables("ClientContact").Clear()
            End If
            If dsArchiveRestore.Tables("ClientContactArk") IsNot Nothing Then
                dsArchiveRestore.Tables("ClientContactArk").Clear()
            End If
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch Ex As Exception
            ' On any unhandled failure the working tables are emptied here as well, since the
            ' normal cleanup after the label is skipped.
            If dsArchiveRestore.Tables("ClientContact") IsNot Nothing Then dsArchiveRestore.Tables("ClientContact").Clear()
            If dsArchiveRestore.Tables("ClientContactArk") IsNot Nothing Then dsArchiveRestore.Tables("ClientContactArk").Clear()
            gp_ExceptionHandler(Ex, False, True)
            ' Setting gb_CancelPressed, the same flag the restore loop checks for user cancel,
            ' marks the operation as stopped after an error.
            gb_CancelPressed = True
        End Try

    End Sub
#End Region


#Region " Delete Archive Project Records "
    ''' <summary>
    ''' Deletes each selected project and its dependent rows from the restore connection. Child
    ''' tables are deleted first: time entries, expenses, billing detail, invoice detail,
    ''' transactions, group membership, and the Project row last.
    ''' </summary>
    Private Sub ff_DeleteRestoreProject(ByRef msgFormObj As msgForm)
        Dim ls_sql As String
        Dim l_OleDbCmd As OleDbCommand
        Dim ll_rowscount As Integer
        Dim ls_ID As String

        Cursor.Current = Cursors.WaitCursor

        'Check to see if the Restore Connection is open.  If it is closed, open it again (error 7776)
        If cnAR3.State = ConnectionState.Closed Then cnAR3.Open()

        'List chosen projects to delete
        For ll_rowscount = 0 To (GridProjCli.Selected.Rows.Count - 1) Step 1
            ' Progress works as in the restore: (index+1)/count*100 truncated, so 2 of 2 reaches
            ' 100.
            msgFormObj.pbconv.Value = Int((ll_rowscount + 1) / GridProjCli.Selected.Rows.Count * 100)
            msgFormObj.txtProg.Text = CStr(ll_rowscount) & "/" & GridProjCli.Selected.Rows.Count
            Application.DoEvents()
            ' Cell 0 of the selected row holds the ProjectID used by every delete below.
            ls_ID = GridProjCli.Selected.Rows(ll_rowscount).Cells(0).Text

            ' Each statement gets a fresh command with one positional parameter and is disposed
            ' straight after it runs. Deleting a project that has no rows in a table simply
            ' affects zero rows.
            ls_sql = "DELETE FROM TimeEntry "
            ls_sql = ls_sql & "WHERE ProjectID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM ExpenseLog "
            ls_sql = ls_sql & "WHERE ProjectID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM BillingScheduleDetail "
            ls_sql = ls_sql & "WHERE ProjectID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ' This must run before the TransactionTable delete below. The subquery finds invoice
            ' detail through the project's transactions, so once those are gone it matches nothing
            ' and the detail rows would be left behind.
            ls_sql = "DELETE FROM ManInvDetail "
            ls_sql = ls_sql & "WHERE ManInvDetail.TransactionID IN("
            ls_sql = ls_sql & "SELECT TransactionID FROM TransactionTable "
            ls_sql = ls_sql & "WHERE TransactionTable.ProjectID = ?);"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM TransactionTable "
            ls_sql = ls_sql & "WHERE ProjectID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM ProjectGroupDetail "
            ls_sql = ls_sql & "WHERE ProjectID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ' The Project row is removed last, after every table that refers to it by ProjectID.
            ls_sql = "DELETE FROM Project "
            ls_sql = ls_sql & "WHERE ProjectID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ProjectID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()
        Next
        Cursor.Current = System.Windows.Forms.Cursors.Default

        'Close Restore Connection
        If cnAR3.State = ConnectionState.Open Then cnAR3.Close()
    End Sub
#End Region

#Region " Delete Archive Client Records "
    ''' <summary>
    ''' Deletes each selected client and everything hanging off it from the restore connection.
    ''' Project-level child tables are reached through the client's Project rows, so Project itself
    ''' is deleted only after them, and the ClientContact and Client rows go last.
    ''' </summary>
    Private Sub ff_DeleteRestoreClients(ByRef msgFormObj As msgForm)
        Dim ls_sql As String
        Dim l_OleDbCmd As OleDbCommand
        Dim ll_rowscount As Long
        Dim ls_ID As String

        msgFormObj.Text1.Text = "Removing records from Data File..."
        Application.DoEvents()
        'Check to see if the Restore Connection is open.  If it is closed, open it again (error 7776)
        If cnAR3.State = ConnectionState.Closed Then cnAR3.Open()

        'List chosen clients to delete
        For ll_rowscount = 0 To (GridProjCli.Selected.Rows.Count - 1) Step 1
            ' Progress percentage uses the same (index+1)/count*100 formula as the other loops.
            msgFormObj.pbconv.Value = Int((ll_rowscount + 1) / GridProjCli.Selected.Rows.Count * 100)
            msgFormObj.txtProg.Text = CStr(ll_rowscount) & "/" & GridProjCli.Selected.Rows.Count
            Application.DoEvents()

            ls_ID = GridProjCli.Selected.Rows(ll_rowscount).Cells(0).Text

            ' Provider-specific SQL: for providers other than "SQL", the multi-table DELETE ...
            ' FROM ... INNER JOIN form is used. For "SQL", the same rows are matched with an IN
            ' subquery on the client's ProjectIDs.
            If gs_DataProvider <> "SQL" Then
                ls_sql = "DELETE TimeEntry.* "
                ls_sql = ls_sql & "FROM Project INNER JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID "
                ls_sql = ls_sql & "WHERE Project.ClientID = ?;"
            Else
                ' The subquery needs the client's Project rows to still exist, which is why the
                ' Project delete comes later in this loop.
                ls_sql = "DELETE  FROM TimeEntry  WHERE TimeEntry.ProjectID IN (SELECT Project.ProjectID from project where project.clientid = ?)"
            End If
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            If gs_DataProvider <> "SQL" Then
                ls_sql = "DELETE ExpenseLog.* "
                ls_sql = ls_sql & "FROM Project INNER JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID "
                ls_sql = ls_sql & "WHERE Project.ClientID = ?;"
            Else
                ls_sql = "DELETE FROM ExpenseLog WHERE ExpenseLog.ProjectID  IN (SELECT Project.ProjectID FROM Project WHERE Project.ClientID = ?)"
            End If
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            If gs_DataProvider <> "SQL" Then
                ls_sql = "DELETE BillingScheduleDetail.* "
                ls_sql = ls_sql & "FROM Project INNER JOIN BillingScheduleDetail ON Project.ProjectID = BillingScheduleDetail.ProjectID "
                ls_sql = ls_sql & "WHERE Project.ClientID = ?;"
            Else
                ls_sql = "DELETE FROM BillingScheduleDetail WHERE  BillingScheduleDetail.ProjectID IN (SELECT Project.ProjectID FROM Project WHERE Project.ClientID = ?)"
            End If
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ' Must precede the TransactionTable delete, since the subquery locates invoice detail
            ' through the client's transactions.
            ls_sql = "DELETE FROM ManInvDetail "
            ls_sql = ls_sql & "WHERE ManInvDetail.TransactionID IN("
            ls_sql = ls_sql & "SELECT TransactionID FROM TransactionTable "
            ls_sql = ls_sql & "WHERE TransactionTable.ClientID = ?);"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM TransactionTable "
            ls_sql = ls_sql & "WHERE ClientID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            If gs_DataProvider <> "SQL" Then
                ls_sql = "DELETE ProjectGroupDetail.* "
                ls_sql = ls_sql & "FROM Project INNER JOIN ProjectGroupDetail ON Project.ProjectID = ProjectGroupDetail.ProjectID "
                ls_sql = ls_sql & "WHERE Project.ClientID = ?;"
            Else
                ls_sql = "DELETE FROM ProjectGroupDetail WHERE ProjectGroupDetail.ProjectID IN (SELECT Project.ProjectID FROM Project WHERE Project.ClientID = ?) "
            End If
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ' By this point every project-level child table has already been cleared through the
            ' join or subquery on Project.
            ls_sql = "DELETE FROM Project "
            ls_sql = ls_sql & "WHERE ClientID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ' Payment, group membership and contact rows are keyed directly by ClientID, so their
            ' order relative to the Project delete does not matter. They must still come before
            ' the Client row.
            ls_sql = "DELETE FROM Payment "
            ls_sql = ls_sql & "WHERE ClientID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM ClientGroupDetail "
            ls_sql = ls_sql & "WHERE ClientID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ls_sql = "DELETE FROM ClientContact "
            ls_sql = ls_sql & "WHERE ClientID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()

            ' The Client row goes last, after every table keyed by its ClientID has been cleared.
            ls_sql = "DELETE FROM Client "
            ls_sql = ls_sql & "WHERE ClientID = ?;"
            l_OleDbCmd = New OleDbCommand(ls_sql, cnAR3)
            l_OleDbCmd.Parameters.AddWithValue("ClientID", ls_ID)
            l_OleDbCmd.ExecuteNonQuery()
            l_OleDbCmd.Dispose()
        Next
        'Close Restore Connection
        If cnAR3.State = ConnectionState.Open Then cnAR3.Close()
    End Sub
#End Region

#Region " Find Mdc File "
#End Region

#Region "Update Restore Project Table"
    ''' <summary>
    ''' Takes old and new transaction GUID arrays by reference. The body performs no work.
    ''' </summary>
    Private Sub ff_updateRestoreProject(ByRef msgFormObj As msgForm, ByRef oldTransID() As Guid, ByRef newTransID() As Guid)

    End Sub
#End Region

#Region "Update Restored Client Tables"
    ''' <summary>
    ''' Takes old and new payment GUID arrays by reference. The body performs no work.
    ''' </summary>
    Private Sub ff_updateRestoreClient(ByRef msgFormObj As msgForm, ByRef oldPayID() As Guid, ByRef newPayID() As Guid)

    End Sub
#End Region

#Region " Search and Do Stuff "

    ''' <summary>
    ''' Runs the grid search and tells the user when nothing matches. Any exception goes to the
    ''' shared handler instead of reaching the caller.
    ''' </summary>
    Private Sub txtIDSearch_Leave()
        'If we don't find a match in the grid, tell the user and bail.
        Try
            ' A False result means no grid row matched the search text.
            If Not fp_FindRow() Then
                MessageBox.Show("No Matching record found.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, True)
        End Try

    End Sub
    ''' <summary>
    ''' Passes the grid, the toolbar search box and a set of column names to gp_FindRow, returning
    ''' its result. The column set depends on whether project or client mode is selected.
    ''' </summary>
    Private Function fp_FindRow() As Boolean
        'Given the users search text, find the proper row in the grid and activate it.
        Dim lb_Ret As Boolean = False
        ' In project mode, the ID, name and status columns are searched.
        If optProject.Checked Then
            lb_Ret = gp_FindRow(Me.GridProjCli, CType(Me.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "ProjectID", "ProjectName", "ProjectStatus", "", "")
        Else
            ' In client mode, the ID, first name, last name and company columns are searched.
            lb_Ret = gp_FindRow(Me.GridProjCli, CType(Me.TB.Tools("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool), "ClientID", "ClientFName", "ClientLName", "ClientCompany", "")
        End If

        Return lb_Ret
    End Function

#End Region

    ''' <summary>
    ''' On close, saves window geometry, grid layout and toolbar state under the "BQ90" settings key
    ''' for this form's name. It then reminds the user to recalculate summaries if data was
    ''' restored, and ends usage tracking.
    ''' </summary>
    Private Sub frmArchiveRestore_Closed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim ls_msg As String

        ' Processes pending window messages before the settings are read and saved.
        Application.DoEvents()

        'Save the size & position of the form
        If Me.WindowState = FormWindowState.Normal Then
            ' Position and size are saved only for a normal window, with state "0". A maximized
            ' window saves just state "2", and a minimized window saves nothing, so the previous
            ' values remain.
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        'Save the state of the report grid
        gp_RegistrySetColWidths(Me, Me.GridProjCli, CShort((GridProjCli.DisplayLayout.Bands(0).Columns.Count) - 1))
        gp_RegistrySetRowHeight(Me, Me.GridProjCli)
        gp_RegistrySetColPos(Me, Me.GridProjCli, CShort(GridProjCli.DisplayLayout.Bands(0).Columns.Count))

        'Save state of toolbar settings
        gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(Me.TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Me.TB.Toolbars(0).DockedPosition)

        'If we restored projects or payments, suggest to the user to recalc the client accounts.
        If fi_DataRestored = True Then
            ' The recalculation hint is shown only when fi_DataRestored is True.
            ls_msg = "If you have restored time entries and/or Expense entries, it is recommended" & vbLf
            ls_msg = ls_msg & "that you run the 'Recalc Account Summaries' Utility from the Settings menu. This will" & vbLf
            ls_msg = ls_msg & "ensure accurate Project Cost Tracking." & vbLf
            MessageBox.Show(ls_msg, gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'Assuming that this UI was opened by double-clicking on the script icon should eliminate this error.
        If objBQInstrumentGlobal IsNot Nothing Then
            ' Usage tracking ends only when the global tracking object exists, which avoids a null
            ' reference on close.
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub
End Class
