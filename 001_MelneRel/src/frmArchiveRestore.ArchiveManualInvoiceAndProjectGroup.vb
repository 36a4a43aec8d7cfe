' Copies manual invoice detail rows and project group detail rows from the live database
' (mdlGDatabase.cnGlobal) into the archive database on cnAR3, for each client or project selected
' in GridProjCli. Each routine loads every source row into dsArchiveRestore and creates an empty
' archive table from a schema-only query. It then filters the source rows per selected grid entry
' and copies them column by column into new archive rows, which it inserts one at a time. Progress
' is shown on the passed msgForm. The routines share gb_CancelPressed: they stop when it is set,
' and they set it themselves when an exception occurs.
Imports System.Data.OleDb
Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Archives ManInvDetail rows for the selected grid entries. ls_ProjCliArchive = "Client"
    ''' matches rows through TransactionTable.ClientID; any other value matches through
    ''' TransactionTable.ProjectID and skips grid rows whose colCheck is true.
    ''' </summary>
    Private Sub ff_ArchiveManInvDetail(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)

        Dim i As Integer
        Dim li_Cnt As Long, ls_ClientID As String
        Dim lstr_FieldName As String, ls_ProjectID As String

        Dim lobj_Field As Object

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim lcmd_Insert As New OleDbCommand

        ' The placeholders are positional, so the parameters added below must stay in the same
        ' order as this column list.
        lcmd_Insert.CommandText = "INSERT INTO ManInvDetail(ExpFlag, LastUpdated, ManInvDetailAmt, ManInvDetailDesc, ManInvDetailID, ManInvDetailTaxAmt, ManInvDetailTaxPerc, ManInvDetailTot, QBLinkID, TransactionID," & _
        "ManInvLineNum,SBALinkID,PercentComplete,PTLinkID,MYOBLinkID,ManInvItemID,ManInvItemType,IsVoid) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?)"

        ' Each parameter names its source column, so the adapter takes the value from the matching
        ' column of each added DataRow during Update.
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ExpFlag", OleDb.OleDbType.SmallInt, 2, "ExpFlag"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("LastUpdated", OleDb.OleDbType.[Date], 0, "LastUpdated"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvDetailAmt", OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ManInvDetailAmt", System.Data.DataRowVersion.Current, Nothing))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvDetailDesc", OleDb.OleDbType.VarWChar, 0, "ManInvDetailDesc"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvDetailID", OleDb.OleDbType.Guid, 0, "ManInvDetailID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvDetailTaxAmt", OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ManInvDetailTaxAmt", System.Data.DataRowVersion.Current, Nothing))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvDetailTaxPerc", OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "ManInvDetailTaxPerc", System.Data.DataRowVersion.Current, Nothing))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvDetailTot", OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "ManInvDetailTot", System.Data.DataRowVersion.Current, Nothing))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("QBLinkID", OleDb.OleDbType.VarWChar, 36, "QBLinkID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("TransactionID", OleDb.OleDbType.Guid, 0, "TransactionID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvLineNum", OleDb.OleDbType.SmallInt, 0, "ManInvLineNum"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("SBALinkID", OleDb.OleDbType.Guid, 0, "SBALinkID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("PercentComplete", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("PTLinkID", OleDb.OleDbType.Guid, 0, "PTLinkID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("MYOBLinkID", OleDb.OleDbType.Integer, 0, "MYOBLinkID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvItemID", OleDb.OleDbType.VarWChar, 31, "ManInvItemID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ManInvItemType", OleDb.OleDbType.SmallInt, 2, "ManInvItemType"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("IsVoid", OleDb.OleDbType.SmallInt, 2, "IsVoid"))

        Dim lda_Temp As OleDb.OleDbDataAdapter, ls_sql As String
        Dim ldr_SBA() As DataRow, lda_TempArk As OleDb.OleDbDataAdapter
        Dim li_Count As Short, ldr_AccessLog As DataRow, ls_Select As String

        Try
            ' The false condition returns no rows, so Fill only builds an empty archive table with
            ' the ManInvDetail schema to receive the new rows.
            ls_Select = "Select * from ManInvDetail where 1=2"
            lda_TempArk = New OleDbDataAdapter(ls_Select, cnAR3)
            lda_TempArk.InsertCommand = lcmd_Insert
            ' Column names map one-to-one, so the archive row's columns line up with the insert
            ' parameters' source columns.
            lda_TempArk.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ManInvDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ManInvDetailID", "ManInvDetailID"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("ManInvDetailDesc", "ManInvDetailDesc"), New System.Data.Common.DataColumnMapping("ManInvDetailAmt", "ManInvDetailAmt"), New System.Data.Common.DataColumnMapping("ManInvDetailTaxPerc", "ManInvDetailTaxPerc"), New System.Data.Common.DataColumnMapping("ManInvDetailTaxAmt", "ManInvDetailTaxAmt"), New System.Data.Common.DataColumnMapping("ManInvDetailTot", "ManInvDetailTot"), New System.Data.Common.DataColumnMapping("ExpFlag", "ExpFlag"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("ManInvLineNum", "ManInvLineNum"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("ManInvItemID", "ManInvItemID"), New System.Data.Common.DataColumnMapping("ManInvItemType", "ManInvItemType"), New System.Data.Common.DataColumnMapping("IsVoid", "IsVoid")})})


            msgFormObj.Text1.Text = "Archiving Manual Invoice Records..."
            System.Windows.Forms.Application.DoEvents()

            ' The join adds one extra column, ClientID or ProjectID, to each detail row so the
            ' per-entry Select filter below has something to match on.
            If ls_ProjCliArchive = "Client" Then
                ls_sql = "SELECT ManInvDetail.*, TransactionTable.ClientID  "
                ls_sql &= "FROM TransactionTable INNER JOIN ManInvDetail ON "
                ls_sql &= "TransactionTable.TransactionID = ManInvDetail.TransactionID;"

            Else
                ls_sql = "SELECT ManInvDetail.*, TransactionTable.ProjectID "
                ls_sql &= "FROM TransactionTable INNER JOIN ManInvDetail ON "
                ls_sql &= "TransactionTable.TransactionID = ManInvDetail.TransactionID;"

            End If

            ' The full joined result is loaded once, and each selected grid entry is then filtered
            ' in memory instead of being queried again.
            lda_Temp = New OleDb.OleDbDataAdapter(ls_sql, mdlGDatabase.cnGlobal)
            lda_Temp.Fill(dsArchiveRestore, "ManInvDetail")
            lcmd_Insert.Connection = cnAR3
            ' Fill is given the table name "ManInvDetailArk", so the empty archive table sits
            ' beside the source table in the same dataset.
            lda_TempArk.Fill(dsArchiveRestore, "ManInvDetailArk")
            ' With no source rows there is nothing to copy, and control falls straight through to
            ' the cleanup at Exit_Loops.
            If dsArchiveRestore.Tables("ManInvDetail").Rows.Count > 0 Then
                For li_Cnt = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' The percentage counts the current row as done: with 3 selected rows the bar
                    ' shows 33, 66 and then 100.
                    msgFormObj.pbconv.Value = Int((li_Cnt + 1) / GridProjCli.Selected.Rows.Count * 100)
                    ' The text shows the zero-based index, so the first of 3 rows reads "0/3"
                    ' while the bar already reads 33.
                    msgFormObj.txtProg.Text = li_Cnt & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()
                    li_Count = GridProjCli.Selected.Rows(li_Cnt).Index
                    If ls_ProjCliArchive = "Client" Then
                        ls_ClientID = GridProjCli.Selected.Rows(li_Cnt).Cells(0).Text
                    Else
                        ls_ProjectID = GridProjCli.Selected.Rows(li_Cnt).Cells(0).Text
                        lobj_Field = GridProjCli.Selected.Rows(li_Cnt).Cells("colCheck").Value
                        ' In project mode a checked colCheck cell skips this project entirely. The
                        ' skip jumps to Continue_Loop, so the next selected row is processed.
                        If Not lobj_Field Is Nothing AndAlso CStr(lobj_Field).ToUpper = "TRUE" Then
                            GoTo Continue_Loop
                        End If

                    End If
                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes in the ID are doubled so the value stays a valid string
                        ' literal in the DataTable filter expression. For example, O'Neil becomes
                        ' 'O''Neil'.
                        ldr_SBA = dsArchiveRestore.Tables("ManInvDetail").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        ldr_SBA = dsArchiveRestore.Tables("ManInvDetail").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If

                    For li_Count = 0 To ldr_SBA.Length - 1
                        ' Cancelling jumps past both loops to Exit_Loops, so rows already inserted
                        ' stay in the archive and the cleanup still runs.
                        If gb_CancelPressed = True Then GoTo Exit_Loops
                        System.Windows.Forms.Application.DoEvents()
                        ldr_AccessLog = dsArchiveRestore.Tables("ManInvDetailArk").NewRow()
                        ' The copy walks the source row's columns by name, so any column not
                        ' handled specially must also exist in the archive table.
                        For i = 0 To ldr_SBA(li_Count).ItemArray.Length - 1
                            System.Windows.Forms.Application.DoEvents()
                            lstr_FieldName = ldr_SBA(li_Count).Table.Columns(i).ColumnName.ToUpper
                            Select Case lstr_FieldName
                                ' The joined ClientID column is not a ManInvDetail column, so it
                                ' is deliberately not copied. PROJECTID below is skipped for the
                                ' same reason.
                                Case "CLIENTID"
                                Case "MANINVDETAILID"
                                    ' The archived row gets a fresh ID instead of the source ID.
                                    ldr_AccessLog("MANINVDETAILID") = System.Guid.NewGuid
                                Case "TRANSACTIONID"
                                    ' A null TransactionID is left unset, so the new row keeps its
                                    ' column default rather than receiving the DBNull explicitly.
                                    If Not (IsDBNull(ldr_SBA(li_Count)("TRANSACTIONID"))) Then
                                        ldr_AccessLog("TRANSACTIONID") = ldr_SBA(li_Count)("TRANSACTIONID")
                                    End If
                                Case "PROJECTID"
                                Case Else
                                    ' DataRow column lookup by name is case-insensitive, so the
                                    ' upper-cased name still finds the column in both rows.
                                    ldr_AccessLog(lstr_FieldName) = ldr_SBA(li_Count).Item(lstr_FieldName)
                            End Select
                        Next
                        dsArchiveRestore.Tables("ManInvDetailArk").Rows.Add(ldr_AccessLog)
                        ' Update is called after each row. Rows already written were accepted by
                        ' the earlier Update, so each call inserts only the row just added.
                        lda_TempArk.Update(dsArchiveRestore.Tables("ManInvDetailArk"))
                    Next li_Count
Continue_Loop:
                Next li_Cnt
            End If
' The normal end of the loops and a cancel both arrive here and share the same cleanup.
Exit_Loops:
            lda_Temp.Dispose()
            lda_TempArk.Dispose()
            lcmd_Insert.Dispose()
            lobj_Field = Nothing
            ' The tables are emptied so a later Fill into the same dataset starts from no rows
            ' instead of adding to leftovers from this run.
            If dsArchiveRestore.Tables("ManInvDetail") IsNot Nothing Then dsArchiveRestore.Tables("ManInvDetail").Clear()
            If dsArchiveRestore.Tables("ManInvDetailArk") IsNot Nothing Then dsArchiveRestore.Tables("ManInvDetailArk").Clear()
            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            ' On failure the same tables are emptied, and the flag is then set so any later check
            ' of gb_CancelPressed, such as the one in the loops, treats the run as cancelled.
            If dsArchiveRestore.Tables("ManInvDetail") IsNot Nothing Then dsArchiveRestore.Tables("ManInvDetail").Clear()
            If dsArchiveRestore.Tables("ManInvDetailArk") IsNot Nothing Then dsArchiveRestore.Tables("ManInvDetailArk").Clear()
            gp_ExceptionHandler(ex, False, True)
            gb_CancelPressed = True
        End Try
    End Sub

    ''' <summary>
    ''' Archives ProjectGroupDetail rows in the same way as the manual invoice routine. Client mode
    ''' matches rows through the owning Project's ClientID, and project mode matches on the detail
    ''' row's own ProjectID.
    ''' </summary>
    Private Sub ff_ArchiveProjectGroupDetail(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)

        Dim i As Integer
        Dim li_Cnt As Long, ls_ClientID As String
        Dim lstr_FieldName As String, ls_ProjectID As String
        Dim lobj_Field As Object

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim lcmd_Insert As New OleDbCommand

        ' As above, the four positional parameters must follow this column order.
        lcmd_Insert.CommandText = "INSERT INTO ProjectGroupDetail(LastUpdated, PGDetailID, PGID, ProjectID) VALUES (?, ?, ?, ?)"

        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("LastUpdated", OleDb.OleDbType.[Date], 0, "LastUpdated"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("PGDetailID", OleDb.OleDbType.Guid, 0, "PGDetailID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("PGID", OleDb.OleDbType.VarWChar, 15, "PGID"))
        lcmd_Insert.Parameters.Add(New OleDb.OleDbParameter("ProjectID", OleDb.OleDbType.VarWChar, 65, "ProjectID"))

        Dim lda_Temp As OleDb.OleDbDataAdapter, ls_sql As String
        Dim ldr_SBA() As DataRow, lda_TempArk As OleDb.OleDbDataAdapter
        Dim li_Count As Short, ldr_AccessLog As DataRow, ls_Select As String

        Try
            ' This query returns only the schema, which becomes the empty ProjectGroupDetailArk
            ' table that receives the copies.
            ls_Select = "Select * from ProjectGroupDetail where 1=2"
            lda_TempArk = New OleDbDataAdapter(ls_Select, cnAR3)
            lda_TempArk.InsertCommand = lcmd_Insert
            lda_TempArk.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ProjectGroupDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("PGDetailID", "PGDetailID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("PGID", "PGID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})

            msgFormObj.Text1.Text = "Archiving Project Group Detail Records..."
            System.Windows.Forms.Application.DoEvents()


            If ls_ProjCliArchive = "Client" Then
                ' The RIGHT JOIN keeps group details whose project is missing, but their ClientID
                ' is null, so no client filter ever selects them.
                ls_sql = "SELECT ProjectGroupDetail.*, Project.ClientID "
                ls_sql &= "FROM Project RIGHT JOIN ProjectGroupDetail ON Project.ProjectID = ProjectGroupDetail.ProjectID;"

            Else
                ' ProjectID is already a column of ProjectGroupDetail, so project mode needs no
                ' join and has no extra column to skip.
                ls_sql = "Select * From ProjectGroupDetail "
            End If

            lda_Temp = New OleDb.OleDbDataAdapter(ls_sql, mdlGDatabase.cnGlobal)
            lda_Temp.Fill(dsArchiveRestore, "ProjectGroupDetail")
            lcmd_Insert.Connection = cnAR3
            lda_TempArk.Fill(dsArchiveRestore, "ProjectGroupDetailArk")

            If dsArchiveRestore.Tables("ProjectGroupDetail").Rows.Count > 0 Then
                For li_Cnt = 0 To GridProjCli.Selected.Rows.Count - 1
                    msgFormObj.pbconv.Value = Int((li_Cnt + 1) / GridProjCli.Selected.Rows.Count * 100)
                    msgFormObj.txtProg.Text = li_Cnt & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()

                    li_Count = GridProjCli.Selected.Rows(li_Cnt).Index

                    If ls_ProjCliArchive = "Client" Then
                        ls_ClientID = GridProjCli.Selected.Rows(li_Cnt).Cells(0).Text
                    Else
                        ls_ProjectID = GridProjCli.Selected.Rows(li_Cnt).Cells(0).Text
                        lobj_Field = GridProjCli.Selected.Rows(li_Cnt).Cells("colCheck").Value
                        ' The check is the same as in the manual invoice routine: a project whose
                        ' colCheck value reads "TRUE" is not archived.
                        If Not lobj_Field Is Nothing Then
                            If CStr(lobj_Field).ToUpper = "TRUE" Then
                                GoTo Continue_Loop
                            End If
                        End If

                    End If


                    If ls_ProjCliArchive = "Client" Then
                        ldr_SBA = dsArchiveRestore.Tables("ProjectGroupDetail").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        ' The filter is on the detail's own ProjectID column, with quotes doubled
                        ' as in the client branch.
                        ldr_SBA = dsArchiveRestore.Tables("ProjectGroupDetail").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If


                    For li_Count = 0 To ldr_SBA.Length - 1
                        If gb_CancelPressed = True Then GoTo Exit_Loops
                        System.Windows.Forms.Application.DoEvents()
                        ldr_AccessLog = dsArchiveRestore.Tables("ProjectGroupDetailArk").NewRow()
                        For i = 0 To ldr_SBA(li_Count).ItemArray.Length - 1
                            System.Windows.Forms.Application.DoEvents()
                            lstr_FieldName = ldr_SBA(li_Count).Table.Columns(i).ColumnName.ToUpper
                            Select Case lstr_FieldName
                                ' In client mode the joined ClientID is the only extra column, so
                                ' it is the only column skipped here.
                                Case "CLIENTID"
                                Case "PGDETAILID"
                                    ' The archived detail gets a new PGDetailID, while PGID,
                                    ' ProjectID and LastUpdated are copied unchanged.
                                    ldr_AccessLog("PGDETAILID") = System.Guid.NewGuid
                                Case Else
                                    ldr_AccessLog(lstr_FieldName) = ldr_SBA(li_Count).Item(lstr_FieldName)
                            End Select
                        Next
                        dsArchiveRestore.Tables("ProjectGroupDetailArk").Rows.Add(ldr_AccessLog)
                        ' Each new row is written immediately, so a cancel or an exception leaves
                        ' the earlier inserts in place.
                        lda_TempArk.Update(dsArchiveRestore.Tables("ProjectGroupDetailArk"))

                    Next li_Count
Continue_Loop:
                Next li_Cnt
            End If
Exit_Loops:
            lda_Temp.Dispose()
            lda_TempArk.Dispose()
            lcmd_Insert.Dispose()
            lobj_Field = Nothing
            ' Both tables are cleared so later fills into dsArchiveRestore start empty.
            If dsArchiveRestore.Tables("ProjectGroupDetail") IsNot Nothing Then dsArchiveRestore.Tables("ProjectGroupDetail").Clear()
            If dsArchiveRestore.Tables("ProjectGroupDetailArk") IsNot Nothing Then dsArchiveRestore.Tables("ProjectGroupDetailArk").Clear()

            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As Exception
            If dsArchiveRestore.Tables("ProjectGroupDetail") IsNot Nothing Then dsArchiveRestore.Tables("ProjectGroupDetail").Clear()
            If dsArchiveRestore.Tables("ProjectGroupDetailArk") IsNot Nothing Then dsArchiveRestore.Tables("ProjectGroupDetailArk").Clear()
            ' The handler is called with the first argument True here, where the manual invoice
            ' routine passes False. The flag is then set as in that routine.
            gp_ExceptionHandler(ex, True, True)
            gb_CancelPressed = True
        End Try

    End Sub

End Class
