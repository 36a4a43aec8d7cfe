' Copies client contact rows from the cnGlobal database into the cnAR3 database, deletes a
' client's or a project's rows from cnGlobal after archiving, and runs the client restore. Every
' routine works from the rows selected in GridProjCli, whose first cell holds the ClientID or
' ProjectID. Each routine reports progress on the msgForm it is given, pumping the message loop so
' that form stays responsive. The routines share the dsArchiveRestore dataset and the
' gb_CancelPressed flag. The delete routines remove child rows before their parents, because later
' statements find their targets through tables that earlier statements leave in place.
#Region "Imports"
Imports System.Data.OleDb
#End Region

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

#Region "Variables"

    'ADO Variables
#End Region

#Region "Archive"

    ''' <summary>
    ''' For each selected client, copies that client's ClientContact rows into the cnAR3
    ''' ClientContact table, one row at a time through an adapter insert. All of cnGlobal's
    ''' ClientContact rows are loaded once and then filtered in memory per client. Any exception
    ''' clears both working tables and sets gb_CancelPressed, so callers that test the flag stop.
    ''' </summary>
    Private Sub ff_ArchiveClientContact(ByRef msgFormObj As msgForm)
        Dim mlCOLIndex As Int32                 'Column Counter
        Dim mlLoopCnt As Long                   'Record Loop Counter
        Dim msProjID As String                  'Selected Client
        Dim msFldNm As String                   'Field Name

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'Select ClientContact
        Dim cmdInsertConCli As New OleDbCommand
        ' OleDb binds "?" markers by position, not by name, so the Parameters.Add calls below must
        ' follow this column list exactly: 30 columns, 30 markers, 30 parameters. The last
        ' argument of each parameter is its SourceColumn, which is how adapter.Update takes each
        ' value from the DataRow being inserted.
        cmdInsertConCli.CommandText = "INSERT INTO ClientContact" _
            & "(CliConCity, CliConCompany, CliConCountry, CliConDept, " _
            & "CliConEmail, CliConExt, CliConFName, CliConHFax, CliConHPhone, " _
            & "CliConID, CliConLName, CliConMain, CliConMemo, CliConMI, CliConMobile, " _
            & "CliConPager, CliConSalt, CliConState, CliConStreet, CliConStreet2, " _
            & "CliConTitle, CliConWFax, CliConWPhone, CliConZip, ClientID, " _
            & "LastUpdated, QBLinkID,SBALinkID,MYOBLinkID,MobileNumber) " _
            & "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " _
            & "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " _
            & "?, ?, ?, ?, ?, ?, ?,?,?,?)"
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConCity", System.Data.OleDb.OleDbType.VarWChar, 45, "CliConCity"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConCompany", System.Data.OleDb.OleDbType.VarWChar, 55, "CliConCompany"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "CliConCountry"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConDept", System.Data.OleDb.OleDbType.VarWChar, 50, "CliConDept"))

        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConEmail", System.Data.OleDb.OleDbType.VarWChar, 150, "CliConEmail"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConExt", System.Data.OleDb.OleDbType.VarWChar, 5, "CliConExt"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConFName", System.Data.OleDb.OleDbType.VarWChar, 45, "CliConFName"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConHFax", System.Data.OleDb.OleDbType.VarWChar, 25, "CliConHFax"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConHPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "CliConHPhone"))

        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 15, "CliConID"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConLName", System.Data.OleDb.OleDbType.VarWChar, 45, "CliConLName"))
        ' CliConMain is sent as a 16-bit integer, unlike the text columns around it.
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConMain", System.Data.OleDb.OleDbType.SmallInt, 2, "CliConMain"))
        ' A size of 0 on a variable-length type lets OleDb take the length from the value, so memo
        ' text of any length is passed whole.
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConMemo"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConMI", System.Data.OleDb.OleDbType.VarWChar, 1, "CliConMI"))

        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConMobile", System.Data.OleDb.OleDbType.VarWChar, 25, "CliConMobile"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConPager", System.Data.OleDb.OleDbType.VarWChar, 25, "CliConPager"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConSalt", System.Data.OleDb.OleDbType.VarWChar, 4, "CliConSalt"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConState", System.Data.OleDb.OleDbType.VarWChar, 3, "CliConState"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "CliConStreet"))

        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "CliConStreet2"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConTitle", System.Data.OleDb.OleDbType.VarWChar, 50, "CliConTitle"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConWFax", System.Data.OleDb.OleDbType.VarWChar, 25, "CliConWFax"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConWPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "CliConWPhone"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("CliConZip", System.Data.OleDb.OleDbType.VarWChar, 10, "CliConZip"))

        cmdInsertConCli.Parameters.Add(New OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"))
        ' Date and the two Integer parameters below are fixed-size types, so their size argument
        ' of 0 is not used.
        cmdInsertConCli.Parameters.Add(New OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.Date, 0, "LastUpdated"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, WM_GETMINMAXINFO, "QBLinkID"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Integer, 0, "SBALinkID"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"))
        cmdInsertConCli.Parameters.Add(New OleDbParameter("MobileNumber", System.Data.OleDb.OleDbType.VarWChar, 25, "MobileNumber"))


        Try
            Dim adapter As OleDbDataAdapter
            Dim adapterClientContact As OleDbDataAdapter
            Dim msClient As String
            'This adapter pulls in the client contact table based on the archive table structure
            adapter = New OleDbDataAdapter("Select * from ClientContact where 1=2", cnAR3)

            ' Update on this adapter will run the insert above for every row in the Added state.
            adapter.InsertCommand = cmdInsertConCli

            'This maps the columns used when inserting into the archive ClientContact table
            adapter.TableMappings.AddRange( _
             New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ClientContact", New System.Data.Common.DataColumnMapping() _
              {New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), _
               New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), _
               New System.Data.Common.DataColumnMapping("CliConFName", "CliConFName"), _
               New System.Data.Common.DataColumnMapping("CliConLName", "CliConLName"), _
               New System.Data.Common.DataColumnMapping("CliConMI", "CliConMI"), _
               New System.Data.Common.DataColumnMapping("CliConWPhone", "CliConWPhone"), _
               New System.Data.Common.DataColumnMapping("CliConExt", "CliConExt"), _
               New System.Data.Common.DataColumnMapping("CliConWFax", "CliConWFax"), _
               New System.Data.Common.DataColumnMapping("CliConEmail", "CliConEmail"), _
               New System.Data.Common.DataColumnMapping("CliConPager", "CliConPager"), _
               New System.Data.Common.DataColumnMapping("CliConMobile", "CliConMobile"), _
               New System.Data.Common.DataColumnMapping("CliConHFax", "CliConHFax"), _
               New System.Data.Common.DataColumnMapping("CliConMemo", "CliConMemo"), _
               New System.Data.Common.DataColumnMapping("CliConMain", "CliConMain"), _
               New System.Data.Common.DataColumnMapping("CliConDept", "CliConDept"), _
               New System.Data.Common.DataColumnMapping("CliConHPhone", "CliConHPhone"), _
               New System.Data.Common.DataColumnMapping("CliConTitle", "CliConTitle"), _
               New System.Data.Common.DataColumnMapping("CliConSalt", "CliConSalt"), _
               New System.Data.Common.DataColumnMapping("CliConCompany", "CliConCompany"), _
               New System.Data.Common.DataColumnMapping("CliConStreet", "CliConStreet"), _
               New System.Data.Common.DataColumnMapping("CliConStreet2", "CliConStreet2"), _
               New System.Data.Common.DataColumnMapping("CliConCity", "CliConCity"), _
               New System.Data.Common.DataColumnMapping("CliConState", "CliConState"), _
               New System.Data.Common.DataColumnMapping("CliConZip", "CliConZip"), _
               New System.Data.Common.DataColumnMapping("CliConCountry", "CliConCountry"), _
               New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), _
               New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
               New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), _
               New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), _
               New System.Data.Common.DataColumnMapping("MobileNumber", "MobileNumber")})})

            'Start Processing
            msgFormObj.Text1.Text = "Archiving Client Contact Records..."
            ' Lets the message form repaint its new caption before the long fill below blocks the
            ' thread.
            Application.DoEvents()

            'ClientContact Ark
            'This basically pulls out the ClientContact data from the main ClientContact table
            msClient = "Select * FROM ClientContact"
            ' Reads every ClientContact row from cnGlobal, not only the selected clients' rows.
            ' The per-client filtering happens later, in the Select call.
            adapterClientContact = New OleDbDataAdapter(msClient, cnGlobal)
            adapterClientContact.Fill(dsArchiveRestore, "ClientContact") 'Connection Open

            'This points the insert command at the archive connection
            cmdInsertConCli.Connection = cnAR3
            'This fills the ClientContactArk table with the archive table structure
            adapter.Fill(dsArchiveRestore, "ClientContactArk")

            'Before we start anything lets find out if we have any records to archive
            Dim drClientContact() As DataRow
            ' miRowIndex and iClientContactRow are Int16, so they fail past 32767 grid rows or
            ' contacts per client.
            Dim miRowIndex As Int16
            Dim iClientContactRow As Int16
            ' Set when cancel is seen inside the inner loop, so the outer loop can stop as well.
            Dim mbCancelled As Boolean = False
            ' With an empty source table, no client loop runs, but the cleanup below still runs.
            If dsArchiveRestore.Tables("ClientContact").Rows.Count > 0 Then

                ''Loop through the selected clients.
                For mlLoopCnt = 0 To GridProjCli.Selected.Rows.Count - 1

                    'Adjust progress bar
                    msgFormObj.pbconv.Value = Int(((mlLoopCnt + 1) / GridProjCli.Selected.Rows.Count) * 100)
                    ' Shows the zero-based count of clients finished, while the bar shows the
                    ' share reached after this one. For example, with 3 clients the first pass
                    ' shows "0/3" and a bar of Int((1/3)*100) = 33, and the last pass shows "2/3"
                    ' and a bar of 100.
                    msgFormObj.txtProg.Text = mlLoopCnt & "/" & GridProjCli.Selected.Rows.Count()

                    Application.DoEvents()

                    miRowIndex = CShort(GridProjCli.Selected.Rows(mlLoopCnt).Index)
                    'This assigns the ClientID of the client selected in the grid to the ClientID variable
                    msProjID = GridProjCli.Selected.Rows(mlLoopCnt).Cells(0).Text 'Assign ClientID

                    ' Doubling single quotes keeps the DataTable filter expression valid. For
                    ' example, a ClientID of O'Neil becomes the filter ClientID = 'O''Neil'.
                    drClientContact = dsArchiveRestore.Tables("ClientContact").Select("ClientID = '" & Replace(msProjID, "'", "''") & "'")

                    For iClientContactRow = 0 To drClientContact.Length - 1
                        ' Cancel is checked once per contact row, before that row is copied. Rows
                        ' already inserted stay in cnAR3.
                        If gb_CancelPressed Then
                            mbCancelled = True
                            Exit For
                        End If
                        Application.DoEvents()


                        ' The new row takes the cnAR3 column layout loaded into ClientContactArk,
                        ' not the source layout.
                        Dim mrAR As DataRow = dsArchiveRestore.Tables("ClientContactArk").NewRow

                        'Get data from selected row and archive
                        For mlCOLIndex = 0 To drClientContact(iClientContactRow).ItemArray.Length - 1
                            Application.DoEvents()
                            ' DataRow column lookup by name ignores case, so the upper-cased name
                            ' still finds both columns. Every source column must also exist in
                            ' ClientContactArk, otherwise the assignment throws and the Catch
                            ' below ends the whole run.
                            msFldNm = drClientContact(iClientContactRow).Table.Columns(mlCOLIndex).ColumnName.ToUpper
                            mrAR(msFldNm) = drClientContact(iClientContactRow).Item(msFldNm)
                        Next mlCOLIndex

                        'add row to dataset
                        dsArchiveRestore.Tables("ClientContactArk").Rows.Add(mrAR)

                        'Insert data into table
                        adapter.Update(dsArchiveRestore.Tables("ClientContactArk"))
                        Windows.Forms.Cursor.Current = Cursors.Default
                    Next

                    ' Leaves the client loop once the contact loop has stopped on cancel.
                    If mbCancelled Then Exit For
                Next mlLoopCnt
            End If

            'Clear Datasets
            adapterClientContact.Dispose()
            ' The adapters and the insert command are created fresh on each call, so they are
            ' released here.
            adapter.Dispose()
            cmdInsertConCli.Dispose()

            ' Fill adds to tables that already exist, so both working tables are emptied.
            ' Otherwise a later call would start with this run's rows.
            If Not (dsArchiveRestore.Tables("ClientContact") Is Nothing) Then dsArchiveRestore.Tables("ClientContact").Clear()
            If Not (dsArchiveRestore.Tables("ClientContactArk") Is Nothing) Then dsArchiveRestore.Tables("ClientContactArk").Clear()

        Catch ex As Exception
            ' The same clearing runs on failure, so a failed run does not leave rows behind for
            ' the next call.
            If Not (dsArchiveRestore.Tables("ClientContact") Is Nothing) Then dsArchiveRestore.Tables("ClientContact").Clear()
            If Not (dsArchiveRestore.Tables("ClientContactArk") Is Nothing) Then dsArchiveRestore.Tables("ClientContactArk").Clear()
            gp_ExceptionHandler(ex, False, True)
            ' Setting the shared cancel flag turns this error into a stop for any later step
            ' guarded by gb_CancelPressed.
            gb_CancelPressed = True
        End Try

    End Sub
    ''' <summary>
    ''' Deletes everything belonging to each selected client from cnGlobal, children first: time,
    ''' expense, billing schedule, manual invoice detail, transactions, project groups, projects,
    ''' payments, client groups, contacts and finally the client. Each statement commits on its own.
    ''' An exception ends the loop and leaves the deletes already run in place.
    ''' </summary>
    Private Sub ff_deleteAfterArchive(ByRef msgFormObj As msgForm)
        Dim mlItemCount As Int32                'Item Counter
        Dim msProjID As String                  'Selected Client
        Dim msSQL As String                     'SQL String
        Dim miRowIndex As Short                 'Grid Row Index
        Dim miCMD As OleDbCommand               'OleDbCommand Object
        Dim miRC As Int32                       'Record Count

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            Call gp_cnGlobal(True)
            ' Cells(0) holds a ClientID here, unlike in ff_deleteAfterArchiveProject, where it
            ' holds a ProjectID.
            For mlItemCount = 0 To GridProjCli.Selected.Rows.Count - 1
                'Adjust progress bar
                msgFormObj.pbconv.Value = Int(((mlItemCount + 1) / GridProjCli.Selected.Rows.Count) * 100)
                msgFormObj.txtProg.Text = mlItemCount & "/" & GridProjCli.Selected.Rows.Count()
                Application.DoEvents()
                miRowIndex = CShort(GridProjCli.Selected.Rows(mlItemCount).Index)
                msProjID = GridProjCli.Selected.Rows(mlItemCount).Cells(0).Text 'Assign ClientID

                ' When gs_DataProvider is not "SQL", the statement uses the DELETE table.* ...
                ' INNER JOIN form. For "SQL", it uses an IN subquery on Project. Both forms reach
                ' rows through Project.ClientID, so they must run while the Project rows still
                ' exist.
                If gs_DataProvider <> "SQL" Then
                    msSQL = "DELETE TimeEntry.* "
                    msSQL = msSQL & "FROM Project INNER JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID "
                    ' Only time entries with no VendorBillID are removed. Entries tied to a vendor
                    ' bill stay in TimeEntry.
                    msSQL = msSQL & "WHERE Project.ClientID = ? AND TimeEntry.VendorBillID IS NULL;"
                Else
                    msSQL = "DELETE  FROM TimeEntry " & _
                            " WHERE (TimeEntry.VendorBillID IS NULL) AND TimeEntry.ProjectID IN" & _
                            " (SELECT Project.ProjectID from project where project.clientid = ?)"
                End If

                miCMD = New OleDbCommand(msSQL, cnGlobal)
                ' The parameter name is only a label; the value fills the single positional "?".
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                ' Expense rows follow the same rule as time entries: those with a VendorBillID are
                ' kept.
                If gs_DataProvider <> "SQL" Then
                    msSQL = "DELETE ExpenseLog.* "
                    msSQL = msSQL & "FROM Project INNER JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID "
                    msSQL = msSQL & "WHERE Project.ClientID = ? AND ExpenseLog.VendorBillID IS NULL;"
                Else
                    msSQL = "DELETE FROM ExpenseLog" & _
                            " WHERE (ExpenseLog.VendorBillID IS NULL) AND ExpenseLog.ProjectID " & _
                            " IN (SELECT Project.ProjectID FROM Project WHERE Project.ClientID = ?)"
                End If

                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                ' Billing schedule rows are removed for every project of the client, with no
                ' bill-status condition.
                If gs_DataProvider <> "SQL" Then
                    msSQL = "DELETE BillingScheduleDetail.* "
                    msSQL = msSQL & "FROM Project INNER JOIN BillingScheduleDetail ON Project.ProjectID = BillingScheduleDetail.ProjectID "
                    msSQL = msSQL & "WHERE Project.ClientID = ?;"
                Else
                    msSQL = "DELETE FROM BillingScheduleDetail WHERE  BillingScheduleDetail.ProjectID" & _
                            " IN (SELECT Project.ProjectID FROM Project WHERE Project.ClientID = ?)"
                End If
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                ' This must run before TransactionTable is cleared, because its subquery finds the
                ' TransactionIDs there. Reversing the two would match nothing and leave these
                ' detail rows behind.
                msSQL = "DELETE FROM ManInvDetail "
                msSQL = msSQL & "WHERE ManInvDetail.TransactionID IN("
                msSQL = msSQL & "SELECT TransactionID FROM TransactionTable "
                msSQL = msSQL & "WHERE TransactionTable.ClientID = ?);"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                msSQL = "DELETE FROM TransactionTable "
                msSQL = msSQL & "WHERE ClientID = ?;"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                ' Project group links are removed here, before the Project delete below, because
                ' both forms of this statement reach them through Project.ClientID.
                If gs_DataProvider <> "SQL" Then
                    msSQL = "DELETE ProjectGroupDetail.* "
                    msSQL = msSQL & "FROM Project INNER JOIN ProjectGroupDetail ON Project.ProjectID = ProjectGroupDetail.ProjectID "
                    msSQL = msSQL & "WHERE Project.ClientID = ?;"
                Else
                    msSQL = "DELETE FROM ProjectGroupDetail" & _
                            " WHERE ProjectGroupDetail.ProjectID IN (SELECT Project.ProjectID FROM Project WHERE Project.ClientID = ?) "
                End If
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                ' Projects go only after every statement that reaches child rows through
                ' Project.ClientID has run.
                msSQL = "DELETE FROM Project "
                msSQL = msSQL & "WHERE ClientID = ?;"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                msSQL = "DELETE FROM Payment "
                msSQL = msSQL & "WHERE ClientID = ?;"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                msSQL = "DELETE FROM ClientGroupDetail "
                msSQL = msSQL & "WHERE ClientID = ?;"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                msSQL = "DELETE FROM ClientContact "
                msSQL = msSQL & "WHERE ClientID = ?;"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

                ' The client row goes last, after every table keyed by its ClientID has been
                ' emptied.
                msSQL = "DELETE FROM Client "
                msSQL = msSQL & "WHERE ClientID = ?;"
                miCMD = New OleDbCommand(msSQL, cnGlobal)
                miCMD.Parameters.AddWithValue("ClientID", msProjID)
                miRC = miCMD.ExecuteNonQuery
                miCMD.Dispose()

            Next mlItemCount

            Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes each selected project's rows from cnGlobal, with Cells(0) holding the ProjectID. The
    ''' colCheck cell decides how much is removed. Nothing or "FALSE" removes all time and expense
    ''' rows without a VendorBillID and then the project itself. "TRUE" removes only such rows
    ''' marked 'P' and keeps the project. Any other text removes the 'P' rows and then the project.
    ''' </summary>
    Private Sub ff_deleteAfterArchiveProject(ByRef msgFormObj As msgForm)
        Dim minRowsAffected As Integer
        Dim mlRow As Integer
        Dim msSQL As String                     'SQL String
        Dim mcmdTmp As OleDbCommand             'Command Object
        Dim msProjID As String
        Dim msDelTimeFlag As Object
        Dim miRowIndex As Short

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            Call gp_cnGlobal(True)
            For mlRow = 0 To GridProjCli.Selected.Rows.Count - 1
                'Adjust progress bar
                msgFormObj.pbconv.Value = Int(((mlRow + 1) / GridProjCli.Selected.Rows.Count) * 100)
                msgFormObj.txtProg.Text = mlRow & "/" & GridProjCli.Selected.Rows.Count()
                Application.DoEvents()

                miRowIndex = CShort(GridProjCli.Selected.Rows(mlRow).Index)

                msProjID = GridProjCli.Selected.Rows(mlRow).Cells(0).Text
                ' A checkbox cell holding Boolean True gives CStr "True", upper-cased to "TRUE";
                ' False gives "FALSE".
                msDelTimeFlag = GridProjCli.Selected.Rows(mlRow).Cells("colCheck").Value

                If Not msDelTimeFlag Is Nothing Then

                    ' The comparison is upper-cased, so "False", "false" and a Boolean False all
                    ' take this branch.
                    If CStr(msDelTimeFlag).ToUpper = "FALSE" Then
                        'Remove TimeEntry records.
                        msSQL = "DELETE FROM TimeEntry "
                        msSQL = msSQL & "WHERE ProjectID = ? AND TimeEntry.VendorBillID IS NULL;"
                        mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                        mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                        minRowsAffected = mcmdTmp.ExecuteNonQuery()
                        mcmdTmp.Dispose()

                        msSQL = "DELETE FROM ExpenseLog "
                        msSQL = msSQL & "WHERE ProjectID = ? AND ExpenseLog.VendorBillID IS NULL;"
                        mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                        mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                        minRowsAffected = mcmdTmp.ExecuteNonQuery()
                        mcmdTmp.Dispose()
                    Else
                        msSQL = "DELETE FROM TimeEntry  "
                        ' Only time entries with TEBillStatus 'P' go here. Entries in any other
                        ' status stay with the project.
                        msSQL = msSQL & "WHERE ProjectID = ? AND TEBillStatus='P' AND TimeEntry.VendorBillID IS NULL;"
                        mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                        mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                        minRowsAffected = mcmdTmp.ExecuteNonQuery()
                        mcmdTmp.Dispose()

                        msSQL = "DELETE FROM ExpenseLog "
                        msSQL = msSQL & "WHERE ProjectID = ? AND ELBilled='P' AND ExpenseLog.VendorBillID IS NULL;"
                        mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                        mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                        minRowsAffected = mcmdTmp.ExecuteNonQuery()
                        mcmdTmp.Dispose()
                    End If
                Else
                    msSQL = "DELETE FROM TimeEntry "
                    msSQL = msSQL & "WHERE ProjectID = ? AND TimeEntry.VendorBillID IS NULL;"
                    mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                    mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                    minRowsAffected = mcmdTmp.ExecuteNonQuery()
                    mcmdTmp.Dispose()

                    msSQL = "DELETE FROM ExpenseLog "
                    msSQL = msSQL & "WHERE ProjectID = ? AND ExpenseLog.VendorBillID IS NULL;"
                    mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                    mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                    minRowsAffected = mcmdTmp.ExecuteNonQuery()
                    mcmdTmp.Dispose()
                End If

                ' For a "TRUE" row, processing stops after the 'P' time and expense rows, so the
                ' project and its other tables are kept.
                If Not msDelTimeFlag Is Nothing AndAlso CStr(msDelTimeFlag).ToUpper = "TRUE" Then
                    Continue For
                End If

                msSQL = "DELETE FROM BillingScheduleDetail "
                'The billing schedule detail is allocated to the project, not to the time entries, so it is always deleted.
                msSQL = msSQL & "WHERE ProjectID = ?;"
                mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                minRowsAffected = mcmdTmp.ExecuteNonQuery()
                mcmdTmp.Dispose()

                ' Runs before the TransactionTable delete, because its subquery reads the
                ' project's TransactionIDs from that table.
                msSQL = "DELETE FROM ManInvDetail "
                msSQL = msSQL & "WHERE ManInvDetail.TransactionID IN("
                msSQL = msSQL & "SELECT TransactionID FROM TransactionTable "
                msSQL = msSQL & "WHERE TransactionTable.ProjectID = ?);"
                mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                minRowsAffected = mcmdTmp.ExecuteNonQuery()
                mcmdTmp.Dispose()

                msSQL = "DELETE FROM TransactionTable "
                msSQL = msSQL & "WHERE ProjectID = ?;"
                mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                minRowsAffected = mcmdTmp.ExecuteNonQuery()
                mcmdTmp.Dispose()

                msSQL = "DELETE FROM ProjectGroupDetail "
                msSQL = msSQL & "WHERE ProjectID = ?;"
                mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                minRowsAffected = mcmdTmp.ExecuteNonQuery()
                mcmdTmp.Dispose()

                ' The project row is removed after every project-keyed table above has been
                ' cleared.
                msSQL = "DELETE FROM Project "
                msSQL = msSQL & "WHERE ProjectID = ?;"
                mcmdTmp = New OleDbCommand(msSQL, cnGlobal)
                mcmdTmp.Parameters.AddWithValue("ProjectID", msProjID)
                minRowsAffected = mcmdTmp.ExecuteNonQuery()
                mcmdTmp.Dispose()
            Next mlRow
            Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try

    End Sub

#End Region

#Region "Restore"
    ''' <summary>
    ''' Chooses between the two restore paths using optClient. The project path also raises
    ''' optRestore's Click as if the user had pressed it.
    ''' </summary>
    Private Sub fp_BeginRestore()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            If optClient.Checked = True Then
                ff_RestoreClients()
            Else
                ff_RestoreProject()
                optRestore.PerformClick()
            End If

            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the selected clients by running a fixed chain of restore steps, with a progress
    ''' form parented to the main form. Each step runs only while gb_CancelPressed is False, so a
    ''' cancel or a step that sets the flag skips every later step. The four Guid arrays start as
    ''' Nothing. They are handed from the transaction and payment restore steps to the final update
    ''' steps.
    ''' </summary>
    Private Function ff_RestoreClients() As Boolean
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim msgFormObj As msgForm = Nothing
        Try
            msgFormObj = New msgForm
            Dim PmtVbIDs() As System.Guid
            Dim ClTrIDs() As System.Guid
            Dim TrIDs() As System.Guid
            Dim VbIDs() As System.Guid

            ' The return value is set to False here before any work starts.
            ff_RestoreClients = False

            'Start Processing
            With msgFormObj
                .pbProg.Visible = False
                .Pnl2.Visible = True
                .cmdCancel.BringToFront()
                .Text2.Visible = True
                .txtProg.Visible = True
                .Text1.Text = "Restoring Data..."
                .MdiParent = frmMain.DefInstance
                .Show()
                Refresh()
            End With
            ' Resets the shared flag, so a cancel left over from an earlier run does not skip this
            ' one.
            gb_CancelPressed = False

            ' Project, transaction and other child tables are restored before Client,
            ' ClientGroupDetail and ClientContact.
            If Not gb_CancelPressed Then Call ff_RestoreProject("Client", msgFormObj)
            If Not gb_CancelPressed Then ff_RestoreTransactionTable("Client", msgFormObj, TrIDs, ClTrIDs)
            If Not gb_CancelPressed Then ff_RestoreExpenseLog("Client", msgFormObj)
            msgFormObj.Text1.Text = "Restoring Time Entry Records..."

            If Not gb_CancelPressed Then ff_RestoreTimeEntry("Client", msgFormObj)
            If Not gb_CancelPressed Then ff_RestoreManInvDetail("Client", msgFormObj)
            If Not gb_CancelPressed Then ff_RestoreBillingScheduleDetail("Client", msgFormObj)
            If Not gb_CancelPressed Then ff_RestorePayment(msgFormObj, PmtVbIDs, VbIDs)

            msgFormObj.Text1.Text = "Restoring Time Entry Records..."
            If Not gb_CancelPressed Then Call ff_RestoreClient(msgFormObj)

            If Not gb_CancelPressed Then ff_RestoreClientGroupDetail(msgFormObj)
            If Not gb_CancelPressed Then ff_RestoreClientContact(msgFormObj)

            If Not gb_CancelPressed Then
                ' Cancel is turned off before these three steps, so the button can no longer be
                ' pressed while they run.
                msgFormObj.cmdCancel.Enabled = False
                Call ff_DeleteRestoreClients(msgFormObj)
                Call ff_updateRestoreProject(msgFormObj, TrIDs, ClTrIDs)
                Call ff_updateRestoreClient(msgFormObj, PmtVbIDs, VbIDs)
            End If

            If Not gb_CancelPressed Then
                MsgBox("Data Restored Successfully ", , "Message")
            Else
                ' After a cancel, the selected clients' rows are removed from cnGlobal through the
                ' same child-first delete used after archiving.
                Call ff_deleteAfterArchive(msgFormObj)
            End If

            'Refresh client grid
            If Not (dsArchiveRestore.Tables("ClientArchive") Is Nothing) Then dsArchiveRestore.Tables("ClientArchive").Clear()
            ' Both grid tables are cleared and then refilled, because Fill adds to existing rows.
            ' ClientArchive is read from cnAR3 and Client from cnGlobal.
            adapterRestore = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnAR3)
            adapterRestore.Fill(dsArchiveRestore, "ClientArchive")

            GridProjCli.Refresh()

            If Not (dsArchiveRestore.Tables("Client") Is Nothing) Then dsArchiveRestore.Tables("Client").Clear()
            adapterProjCli = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnGlobal)
            adapterProjCli.Fill(dsArchiveRestore, "Client")

            GridProjCli.Refresh()

            msgFormObj.Dispose()

            Call CloseForms()

            Application.DoEvents()

            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            ' The Nothing check covers an exception thrown before or while the progress form is
            ' created.
            If msgFormObj IsNot Nothing Then msgFormObj.Dispose()
        End Try
    End Function
#End Region

End Class
