' Copies manual-invoice detail rows and project-group detail rows from the database on cnAR3 into
' the database on cnGlobal, for the clients or projects selected in GridProjCli, giving each
' copied row a new key. Both routines follow the same path. Each builds a positional INSERT, fills
' an empty target-shaped table, and loads every source row joined to its client or project. Then,
' for each selected grid row, it filters those source rows, copies them column by column and
' writes each one with the adapter's Update. They share the dsArchiveRestore dataset, the progress
' form passed in and the gb_CancelPressed flag, which either routine sets when an exception
' occurs. Both clear their dataset tables when done or on error, so a later Fill into the same
' names starts from empty tables.
Imports System.Data.OleDb

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Restores ManInvDetail rows. When ls_ProjCliArchive is exactly "Client" (case-sensitive
    ''' comparison), grid rows are matched by client; any other value matches them by project.
    ''' msgFormObj is used only for its status text, progress bar and counter text.
    ''' </summary>
    Private Sub ff_RestoreManInvDetail(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        Dim strSQL As String
        Dim ln_GridRow As Long
        Dim li_Counter As Integer, ls_Column As String
        Dim ls_ClientID As String
        Dim ls_ProjectID As String
        Dim dataAdapterAR3 As OleDbDataAdapter
        Dim dataAdapterAR2 As OleDbDataAdapter
        Dim rowGridView As Short

        Dim gl_ManInvDetailRow() As DataRow, li_ManInvDetailCounter As Short
        Dim gl_NewManInvDetailRow As DataRow
        Dim columnChecked As Object

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim cmdInsertManInvDetail As New OleDbCommand

        '**************************************************************************
        '* ManInvDetail Table Insert Command                                       *
        '**************************************************************************

        ' Gather input parameters for ManInvDetail table insert
        cmdInsertManInvDetail.CommandText = "INSERT INTO ManInvDetail(ExpFlag, LastUpdated, " & _
         "ManInvDetailAmt, ManInvDetailDesc, ManInvDetailID, ManInvDetailTaxAmt, " & _
         "ManInvDetailTaxPerc, ManInvDetailTot, QBLinkID, TransactionID," & _
         "ManInvLineNum,SBALinkID,PercentComplete,PTLinkID,MYOBLinkID,ManInvItemID,ManInvItemType,IsVoid)" & _
         " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?)"

        ' OleDb binds parameters to the ? markers by position, not by name, so these Add calls
        ' must stay in the same order as the column list in the INSERT text. The last argument
        ' names the DataRow column whose value is sent for each inserted row.
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ExpFlag", OleDbType.SmallInt, 2, "ExpFlag"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
        ' This longer constructor also sets direction, nullability, precision 19 and scale 0, and
        ' reads the Current version of the row value. The other Currency and Double parameters use
        ' the same form.
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvDetailAmt", OleDbType.Currency, 0, ParameterDirection.Input, _
           False, 19, 0, "ManInvDetailAmt", DataRowVersion.Current, Nothing))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvDetailDesc", OleDbType.VarWChar, 0, "ManInvDetailDesc"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvDetailID", OleDbType.Guid, 0, "ManInvDetailID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvDetailTaxAmt", OleDbType.Currency, 0, ParameterDirection.Input, _
           False, 19, 0, "ManInvDetailTaxAmt", DataRowVersion.Current, Nothing))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvDetailTaxPerc", OleDbType.Double, 0, ParameterDirection.Input, _
           False, 15, 0, "ManInvDetailTaxPerc", DataRowVersion.Current, Nothing))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvDetailTot", OleDbType.Currency, 0, ParameterDirection.Input, _
           False, 19, 0, "ManInvDetailTot", DataRowVersion.Current, Nothing))

        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("TransactionID", OleDbType.Guid, 0, "TransactionID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvLineNum", OleDbType.SmallInt, 0, "ManInvLineNum"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("PercentComplete", OleDbType.Double, 0, ParameterDirection.Input, _
            False, 15, 0, "PercentComplete", DataRowVersion.Current, Nothing))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.Guid, 0, "PTLinkID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, "MYOBLinkID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvItemID", OleDbType.VarWChar, 31, "ManInvItemID"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("ManInvItemType", OleDbType.SmallInt, 2, "ManInvItemType"))
        cmdInsertManInvDetail.Parameters.Add(New OleDbParameter("IsVoid", OleDbType.SmallInt, 2, "IsVoid"))

        Try
            '***********************************************************************
            '* ManInvDetail Table Archive DB Reading/Writing (Global DB)          *
            '**********************************************************************

            dataAdapterAR2 = New OleDbDataAdapter("Select * from ManInvDetail where 1=2", cnGlobal)
            ' The select with 1=2 matches no rows, so the Fill below yields an empty table holding
            ' only the target's columns. Rows added to that table are the ones this insert command
            ' writes to cnGlobal.
            cmdInsertManInvDetail.Connection = cnGlobal
            dataAdapterAR2.InsertCommand = cmdInsertManInvDetail

            ' Every column maps to a column of the same name, so no renaming happens between the
            ' database and the dataset.
            dataAdapterAR2.TableMappings.AddRange(New System.Data.Common.DataTableMapping() _
            {New System.Data.Common.DataTableMapping("Table", "ManInvDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ManInvDetailID", "ManInvDetailID"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), _
            New System.Data.Common.DataColumnMapping("ManInvDetailDesc", "ManInvDetailDesc"), New System.Data.Common.DataColumnMapping("ManInvDetailAmt", "ManInvDetailAmt"), New System.Data.Common.DataColumnMapping("ManInvDetailTaxPerc", "ManInvDetailTaxPerc"), New System.Data.Common.DataColumnMapping("ManInvDetailTaxAmt", "ManInvDetailTaxAmt"), _
            New System.Data.Common.DataColumnMapping("ManInvDetailTot", "ManInvDetailTot"), New System.Data.Common.DataColumnMapping("ExpFlag", "ExpFlag"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
            New System.Data.Common.DataColumnMapping("ManInvLineNum", "ManInvLineNum"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), _
            New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("ManInvItemID", "ManInvItemID"), New System.Data.Common.DataColumnMapping("ManInvItemType", "ManInvItemType"), New System.Data.Common.DataColumnMapping("IsVoid", "IsVoid")})})

            msgFormObj.Text1.Text = "Restoring Manual Invoice Records..."
            System.Windows.Forms.Application.DoEvents()

            ' Both queries take every detail row joined to its transaction and differ only in the
            ' extra column: ClientID in client mode, ProjectID otherwise. That column is what the
            ' per-grid-row filter matches on. Detail rows with no matching transaction are dropped
            ' by the inner join.
            If ls_ProjCliArchive = "Client" Then

                strSQL = "SELECT ManInvDetail.*, TransactionTable.ClientID "
                strSQL = strSQL & "FROM TransactionTable INNER JOIN ManInvDetail ON "
                strSQL = strSQL & "TransactionTable.TransactionID = ManInvDetail.TransactionID;"
            Else
                strSQL = "SELECT ManInvDetail.*, TransactionTable.ProjectID "
                strSQL = strSQL & "FROM TransactionTable INNER JOIN ManInvDetail ON "
                strSQL = strSQL & "TransactionTable.TransactionID = ManInvDetail.TransactionID;"
            End If

            ' The whole source table is loaded once here. Each selected grid row then filters it
            ' in memory instead of querying cnAR3 again. ManInvDetailArk is filled from the 1=2
            ' select, so it starts with no rows.
            dataAdapterAR3 = New OleDbDataAdapter(strSQL, cnAR3)
            dataAdapterAR3.Fill(dsArchiveRestore, "ManInvDetail")
            dataAdapterAR2.Fill(dsArchiveRestore, "ManInvDetailArk")

            '******************************************************************
            '* ManInvDetail Source DB Reading/Archive DB Writing              *
            '******************************************************************

            If dsArchiveRestore.Tables("ManInvDetail").Rows.Count > 0 Then
                ' Nothing is processed when the source holds no detail rows at all. Otherwise
                ' every selected grid row is visited in selection order.
                For ln_GridRow = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' Progress is set before the row is processed. With 4 selected rows the bar
                    ' shows 0, 25, 50, 75 and the counter reads "0/4" to "3/4". Int drops the
                    ' fraction, so row 1 of 3 gives 33.
                    msgFormObj.pbconv.Value = Int((ln_GridRow / GridProjCli.Selected.Rows.Count) * 100)
                    msgFormObj.txtProg.Text = CStr(ln_GridRow) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                    System.Windows.Forms.Application.DoEvents()

                    rowGridView = CShort(GridProjCli.Selected.Rows(ln_GridRow).Index)

                    ' Cell 0 holds the client or project identifier used in the filter below.
                    If ls_ProjCliArchive = "Client" Then
                        ls_ClientID = GridProjCli.Selected.Rows(ln_GridRow).Cells(0).Text
                    Else
                        ls_ProjectID = GridProjCli.Selected.Rows(ln_GridRow).Cells(0).Text
                        ' In project mode, a row whose colCheck value reads "True" in any letter
                        ' case is skipped without copying. A value of Nothing does not skip.
                        columnChecked = GridProjCli.Selected.Rows(ln_GridRow).Cells("colCheck").Value
                        If Not columnChecked Is Nothing Then
                            If CStr(columnChecked).ToUpper = "TRUE" Then GoTo SkipManInvDetailLoop
                        End If
                    End If

                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes in the identifier are doubled to keep the filter
                        ' expression valid, so AB'C becomes 'AB''C'. Select returns an empty array
                        ' when nothing matches, and the inner loop then runs zero times.
                        gl_ManInvDetailRow = dsArchiveRestore.Tables("ManInvDetail").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        gl_ManInvDetailRow = dsArchiveRestore.Tables("ManInvDetail").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If

                    For li_ManInvDetailCounter = 0 To gl_ManInvDetailRow.Length - 1


                        ' Cancel jumps past both loops straight to the cleanup. Rows already
                        ' written stay in the target, and later grid rows are not processed.
                        If gb_CancelPressed Then
                            GoTo ExitManInvDetailLoop
                        End If

                        System.Windows.Forms.Application.DoEvents()

                        ' Add values for new record
                        gl_NewManInvDetailRow = dsArchiveRestore.Tables("ManInvDetailArk").NewRow

                        ' Create new ManInvDetailArk record looping thru ManInvDetail table columns
                        For li_Counter = 0 To gl_ManInvDetailRow(li_ManInvDetailCounter).ItemArray.Length - 1

                            System.Windows.Forms.Application.DoEvents()

                            ' Get column name for current column
                            ls_Column = gl_ManInvDetailRow(li_ManInvDetailCounter).Table.Columns(li_Counter).ColumnName.ToUpper

                            ' Columns are matched by their upper-cased name. The DataRow indexer
                            ' still finds the target column because DataTable column lookup falls
                            ' back to a case-insensitive match. Assigning to a column the target
                            ' table lacks would throw, so the joined ClientID and ProjectID
                            ' columns must be skipped.
                            Select Case ls_Column
                                Case "CLIENTID"
                                    ' Do Not need this column for archive DB

                                Case "MANINVDETAILID"
                                    ' The inserted row never reuses the source key, so running the
                                    ' restore twice inserts two copies of the same records.
                                    gl_NewManInvDetailRow("MANINVDETAILID") = Guid.NewGuid()

                                Case "TRANSACTIONID"
                                    If Not IsDBNull(gl_ManInvDetailRow(li_ManInvDetailCounter)("TRANSACTIONID")) Then
                                        gl_NewManInvDetailRow("TRANSACTIONID") = gl_ManInvDetailRow(li_ManInvDetailCounter)("TRANSACTIONID")
                                    End If

                                Case "PROJECTID"
                                    ' Do Not need this column for archive DB
                                Case Else
                                    ' Get new column value
                                    gl_NewManInvDetailRow(ls_Column) = gl_ManInvDetailRow(li_ManInvDetailCounter)(li_Counter)

                            End Select
                        Next

                        ' Add and Update new row
                        dsArchiveRestore.Tables("ManInvDetailArk").Rows.Add(gl_NewManInvDetailRow)
                        ' Update runs after every added row. The adapter sends one INSERT for each
                        ' row in the Added state and then accepts it, so each call writes only the
                        ' row just added. A failed insert raises an exception that lands in the
                        ' Catch, with the earlier rows already written.
                        dataAdapterAR2.Update(dsArchiveRestore.Tables("ManInvDetailArk"))

                    Next
' The colCheck skip jumps here, just before Next, so the outer loop moves on to the next grid row.
SkipManInvDetailLoop:
                Next
            End If
' Reached both after the loops finish normally and after a cancel.
ExitManInvDetailLoop:

            ' Tables returns Nothing when no table of that name exists, and the checks stop the
            ' cleanup from failing in that case. Clear drops the rows but keeps the column schema.
            If Not dsArchiveRestore.Tables("ManInvDetail") Is Nothing Then
                dsArchiveRestore.Tables("ManInvDetail").Clear()
            End If

            If Not dsArchiveRestore.Tables("ManInvDetailArk") Is Nothing Then
                dsArchiveRestore.Tables("ManInvDetailArk").Clear()
            End If

            dataAdapterAR3.Dispose()
            dataAdapterAR2.Dispose()

            columnChecked = Nothing
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' The Catch repeats the clearing, because a failure can occur after a Fill has already
            ' created these tables.
            If Not dsArchiveRestore.Tables("ManInvDetail") Is Nothing Then dsArchiveRestore.Tables("ManInvDetail").Clear()
            If Not dsArchiveRestore.Tables("ManInvDetailArk") Is Nothing Then dsArchiveRestore.Tables("ManInvDetailArk").Clear()
            Call gp_ExceptionHandler(ex, False, True)
            ' Setting the shared flag after reporting makes any code that checks gb_CancelPressed,
            ' such as the loop above, treat the run as cancelled.
            gb_CancelPressed = True
        End Try
    End Sub

    ''' <summary>
    ''' Restores ProjectGroupDetail rows through the same grid-driven flow and shared state as the
    ''' manual-invoice routine. Its loops contain no gb_CancelPressed check.
    ''' </summary>
    Private Sub ff_RestoreProjectGroupDetail(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)

        Dim strSQL As String
        Dim ln_GridRow As Long, li_Counter As Integer, ls_Column As String
        Dim ls_ClientID As String, ls_ProjectID As String
        Dim dataAdapterAR3 As OleDbDataAdapter
        Dim dataAdapterAR2 As OleDbDataAdapter
        Dim columnChecked As Object

        Dim gl_ProjectGroupDetailRow() As DataRow, li_ProjectGroupDetailCounter As Short
        Dim gl_NewProjectGroupDetailRow As DataRow
        Dim rowGridView As Short

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim cmdInsertProjectGroupDetail As New OleDbCommand

        '**************************************************************************
        '* ProjectGroupDetail Table Insert Command                                       *
        '**************************************************************************

        ' Gather input parameters for ProjectGroupDetail table insert
        cmdInsertProjectGroupDetail.CommandText = "INSERT INTO ProjectGroupDetail(LastUpdated, " & _
         "PGDetailID, PGID, ProjectID) " & _
         "VALUES (?, ?, ?, ?)"

        ' These four Add calls must keep the order of the INSERT column list, because the ?
        ' markers are bound by position.
        cmdInsertProjectGroupDetail.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
        cmdInsertProjectGroupDetail.Parameters.Add(New OleDbParameter("PGDetailID", OleDbType.Guid, 0, "PGDetailID"))
        cmdInsertProjectGroupDetail.Parameters.Add(New OleDbParameter("PGID", OleDbType.VarWChar, 15, "PGID"))
        cmdInsertProjectGroupDetail.Parameters.Add(New OleDbParameter("ProjectID", OleDbType.VarWChar, 65, "ProjectID"))

        Try

            '***********************************************************************
            '* ProjectGroupDetail Table Archive DB Reading/Writing (Global DB)          *
            '**********************************************************************

            dataAdapterAR2 = New OleDbDataAdapter("Select * from ProjectGroupDetail where 1=2", cnGlobal)
            ' The 1=2 select again supplies an empty table with the target's columns, and rows
            ' added to it are inserted through this command.
            cmdInsertProjectGroupDetail.Connection = cnGlobal
            dataAdapterAR2.InsertCommand = cmdInsertProjectGroupDetail

            dataAdapterAR2.TableMappings.AddRange(New System.Data.Common.DataTableMapping() _
            {New System.Data.Common.DataTableMapping("Table", "ProjectGroupDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("PGDetailID", "PGDetailID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), _
            New System.Data.Common.DataColumnMapping("PGID", "PGID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})

            msgFormObj.Text1.Text = "Restoring Project Group Detail Records..."
            System.Windows.Forms.Application.DoEvents()

            ' Both branches build the same query. The RIGHT JOIN keeps every ProjectGroupDetail
            ' row and gives it a null ClientID where no Project row matches. Such rows never
            ' satisfy the client filter, but they can still match by ProjectID in project mode.
            If ls_ProjCliArchive = "Client" Then

                strSQL = "SELECT ProjectGroupDetail.*, Project.ClientID "
                strSQL = strSQL & "FROM Project RIGHT JOIN ProjectGroupDetail ON Project.ProjectID = ProjectGroupDetail.ProjectID;"
            Else
                strSQL = "SELECT ProjectGroupDetail.*, Project.ClientID "
                strSQL = strSQL & "FROM Project RIGHT JOIN ProjectGroupDetail ON Project.ProjectID = ProjectGroupDetail.ProjectID;"
            End If

            ' The source table is loaded once, and the target table starts with no rows.
            dataAdapterAR3 = New OleDbDataAdapter(strSQL, cnAR3)
            dataAdapterAR3.Fill(dsArchiveRestore, "ProjectGroupDetail")
            dataAdapterAR2.Fill(dsArchiveRestore, "ProjectGroupDetailArk")

            '******************************************************************
            '* ProjectGroupDetail Source DB Reading/Archive DB Writing              *
            '******************************************************************

            If dsArchiveRestore.Tables("ProjectGroupDetail").Rows.Count > 0 Then
                For ln_GridRow = 0 To GridProjCli.Selected.Rows.Count - 1

                    ' Uses the same progress arithmetic as the manual-invoice loop, shown before
                    ' each row is processed.
                    msgFormObj.pbconv.Value = Int((ln_GridRow / GridProjCli.Selected.Rows.Count) * 100)
                    msgFormObj.txtProg.Text = CStr(ln_GridRow) & "/" & CStr(GridProjCli.Selected.Rows.Count)
                    System.Windows.Forms.Application.DoEvents()
                    rowGridView = CShort(GridProjCli.Selected.Rows(ln_GridRow).Index)


                    If ls_ProjCliArchive = "Client" Then
                        ls_ClientID = GridProjCli.Selected.Rows(ln_GridRow).Cells(0).Text
                    Else
                        ls_ProjectID = GridProjCli.Selected.Rows(ln_GridRow).Cells(0).Text
                        columnChecked = GridProjCli.Selected.Rows(ln_GridRow).Cells("colCheck").Value
                        If Not columnChecked Is Nothing Then
                            ' A project whose colCheck value reads "True" in any case is skipped;
                            ' a value of Nothing does not skip.
                            If CStr(columnChecked).ToUpper = "TRUE" Then GoTo SkipProjectGroupDetailLoop
                        End If
                    End If

                    If ls_ProjCliArchive = "Client" Then
                        ' ClientID here comes from the joined Project row, while ProjectID in the
                        ' other branch comes from ProjectGroupDetail itself.
                        gl_ProjectGroupDetailRow = dsArchiveRestore.Tables("ProjectGroupDetail").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        gl_ProjectGroupDetailRow = dsArchiveRestore.Tables("ProjectGroupDetail").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If

                    ' An empty match array leaves this loop with zero iterations.
                    For li_ProjectGroupDetailCounter = 0 To gl_ProjectGroupDetailRow.Length - 1

                        ' Add values for new record
                        gl_NewProjectGroupDetailRow = dsArchiveRestore.Tables("ProjectGroupDetailArk").NewRow

                        ' Create new ProjectGroupDetailArk record looping thru ProjectGroupDetail table columns
                        For li_Counter = 0 To gl_ProjectGroupDetailRow(li_ProjectGroupDetailCounter).ItemArray.Length - 1

                            ' Get column name for current column
                            ls_Column = gl_ProjectGroupDetailRow(li_ProjectGroupDetailCounter).Table.Columns(li_Counter).ColumnName.ToUpper

                            ' Only the joined ClientID is left out. PGID and ProjectID are copied
                            ' as they are, and PGDetailID gets a new Guid, because
                            ' ProjectGroupDetail.* already supplies every target column.
                            Select Case ls_Column

                                Case "CLIENTID"
                                    ' Do Not need this column for archive DB

                                Case "PGDETAILID"
                                    gl_NewProjectGroupDetailRow("PGDETAILID") = Guid.NewGuid()

                                Case Else
                                    ' Get new column value
                                    gl_NewProjectGroupDetailRow(ls_Column) = gl_ProjectGroupDetailRow(li_ProjectGroupDetailCounter)(li_Counter)

                            End Select
                        Next

                        ' Add and Update new row
                        dsArchiveRestore.Tables("ProjectGroupDetailArk").Rows.Add(gl_NewProjectGroupDetailRow)
                        ' Each call inserts only the row just added, because rows written by
                        ' earlier calls have already been accepted.
                        dataAdapterAR2.Update(dsArchiveRestore.Tables("ProjectGroupDetailArk"))

                    Next
SkipProjectGroupDetailLoop:
                Next
            End If

            ' Clears both tables so a later Fill into these names starts empty. The Nothing checks
            ' cover a table that was never created.
            If Not dsArchiveRestore.Tables("ProjectGroupDetail") Is Nothing Then
                dsArchiveRestore.Tables("ProjectGroupDetail").Clear()
            End If

            If Not dsArchiveRestore.Tables("ProjectGroupDetailArk") Is Nothing Then
                dsArchiveRestore.Tables("ProjectGroupDetailArk").Clear()
            End If

            dataAdapterAR3.Dispose()
            dataAdapterAR2.Dispose()

            columnChecked = Nothing

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            If Not dsArchiveRestore.Tables("ProjectGroupDetail") Is Nothing Then dsArchiveRestore.Tables("ProjectGroupDetail").Clear()
            If Not dsArchiveRestore.Tables("ProjectGroupDetailArk") Is Nothing Then dsArchiveRestore.Tables("ProjectGroupDetailArk").Clear()
            ' Reports through the same shared handler as the manual-invoice routine but passes
            ' True as its second argument, then sets the shared cancel flag.
            Call gp_ExceptionHandler(ex, True, True)
            gb_CancelPressed = True
        End Try
    End Sub

End Class
