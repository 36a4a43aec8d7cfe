' Copies archived payment and client-group-detail rows for the clients selected in GridProjCli
' from the archive connection cnAR3 into the database on cnGlobal. Each method loads the whole
' archive table into dsArchiveRestore and loads an empty copy of the target table through a "where
' 1=2" query. It then filters the archive rows by the ClientID in each selected grid row's first
' cell, copies each match column by column into a new row of the "...Ark" table, and inserts it at
' once through the adapter. Both methods report progress on msgFormObj and stop at the
' gb_CancelPressed flag. Both clear their dataset tables in Finally, so the same table names can
' be filled again on the next call.
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

#Region "Variable Member"
#End Region
#Region "member function"

#Region "Restore Client"

    ''' <summary>
    ''' When the archive Payment table has rows, oldPayID and newPayID are reallocated with an upper
    ''' bound equal to the row count, so 10 rows give indices 0 to 10; otherwise the arrays stay as
    ''' the caller passed them.
    ''' </summary>
    Private Sub ff_RestorePayment(ByRef msgFormObj As msgForm, ByRef oldPayID() As System.Guid, ByRef newPayID() As System.Guid)

        Cursor.Current = Cursors.WaitCursor

        Dim lc_OleCmdPay As New OleDb.OleDbCommand
        Dim lc_DadPayment As OleDb.OleDbDataAdapter
        Dim i As Integer, lc_DataAdapter As OleDb.OleDbDataAdapter, lv_RowNum As Long, lc_Str As String, lc_ColStr As String
        ' OleDb binds "?" placeholders by position, so the order of the Parameters.Add calls below
        ' must match this column list, not the parameter names.
        lc_OleCmdPay.CommandText = "INSERT INTO Payment(ClientID, LastUpdated, PayAmt, PayDate, PayEnteredBy, PayID, PayLastModifiedOn, PayMemo, PayMethod, PayModifiedBy, PayOldID, PayRef, PayRetainer, QBLinkID,SBALinkID,PTLinkID,MYOBLinkID,PayNotes) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?,?,?,?)"


        ' The last argument of each parameter is its source column; during Update the adapter
        ' reads that column from each added row to fill the placeholder.
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("ClientID", OleDb.OleDbType.VarWChar, 65, "ClientID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("LastUpdated", OleDb.OleDbType.[Date], 0, "LastUpdated"))
        ' PayAmt uses the full constructor so it can set precision 19 and scale 0, and it reads
        ' the Current version of the row.
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayAmt", OleDb.OleDbType.[Currency], 0, ParameterDirection.Input, False, System.Convert.ToByte(19), System.Convert.ToByte(0), "PayAmt", DataRowVersion.Current, Nothing))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayDate", OleDb.OleDbType.DBDate, 0, "PayDate"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayEnteredBy", OleDb.OleDbType.VarWChar, 65, "PayEnteredBy"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayID", OleDb.OleDbType.Guid, 0, "PayID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayLastModifiedOn", OleDb.OleDbType.[Date], 0, "PayLastModifiedOn"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayMemo", OleDb.OleDbType.VarWChar, 60, "PayMemo"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayMethod", OleDb.OleDbType.VarWChar, 1, "PayMethod"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayModifiedBy", OleDb.OleDbType.VarWChar, 65, "PayModifiedBy"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayOldID", OleDb.OleDbType.Guid, 0, "PayOldID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayRef", OleDb.OleDbType.VarWChar, 60, "PayRef"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayRetainer", OleDb.OleDbType.SmallInt, 2, "PayRetainer"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("QBLinkID", OleDb.OleDbType.VarWChar, WM_GETMINMAXINFO, "QBLinkID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("SBALinkID", OleDb.OleDbType.Guid, 0, "SBALinkID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PTLinkID", OleDb.OleDbType.Integer, 0, "PTLinkID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("MYOBLinkID", OleDb.OleDbType.Integer, 0, "MYOBLinkID"))
        lc_OleCmdPay.Parameters.Add(New OleDb.OleDbParameter("PayNotes", OleDb.OleDbType.VarWChar, 0, "PayNotes"))

        Try
            ' The 1=2 condition returns no rows, so Fill only builds an empty PaymentArk table
            ' with the target table's columns, ready to receive the copied rows.
            lc_DadPayment = New OleDb.OleDbDataAdapter("select * from Payment where 1=2", cnGlobal)

            lc_DadPayment.InsertCommand = lc_OleCmdPay

            ' Maps the default source table and every column to the same names.
            lc_DadPayment.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Payment", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("PayID", "PayID"), New System.Data.Common.DataColumnMapping("PayDate", "PayDate"), New System.Data.Common.DataColumnMapping("PayAmt", "PayAmt"), New System.Data.Common.DataColumnMapping("PayMethod", "PayMethod"), New System.Data.Common.DataColumnMapping("PayRef", "PayRef"), New System.Data.Common.DataColumnMapping("PayMemo", "PayMemo"), New System.Data.Common.DataColumnMapping("PayRetainer", "PayRetainer"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("PayEnteredBy", "PayEnteredBy"), New System.Data.Common.DataColumnMapping("PayModifiedBy", "PayModifiedBy"), New System.Data.Common.DataColumnMapping("PayLastModifiedOn", "PayLastModifiedOn"), New System.Data.Common.DataColumnMapping("PayOldID", "PayOldID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("PayNotes", "PayNotes")})})

            ' Every archived payment for every client is loaded at once; the per-client filtering
            ' happens in memory below.
            lc_DataAdapter = New OleDb.OleDbDataAdapter("Select * from Payment", cnAR3)
            lc_DataAdapter.Fill(dsArchiveRestore, "Payment")
            ' The insert runs on cnGlobal, the same connection as the empty-schema query, so
            ' copied rows go to the target database rather than the archive.
            lc_OleCmdPay.Connection = cnGlobal

            lc_DadPayment.Fill(dsArchiveRestore, "PaymentArk")
            msgFormObj.Text1.Text = "Restoring Payment Records..."
            Application.DoEvents()
            If dsArchiveRestore.Tables("Payment").Rows.Count > 0 Then
                ReDim oldPayID(dsArchiveRestore.Tables("Payment").Rows.Count)
                ReDim newPayID(dsArchiveRestore.Tables("Payment").Rows.Count)
            End If
            Dim lv_RowNumpay As Long
            lv_RowNumpay = 0
            If dsArchiveRestore.Tables("Payment").Rows.Count > 0 Then
                With GridProjCli
                    ' Walks only the selected grid rows, and the first cell of each selected row
                    ' is treated as the ClientID.
                    For lv_RowNum = 0 To .Selected.Rows.Count - 1

                        ' With 4 selected rows, the first pass sets the bar to Int(1/4*100) = 25
                        ' and the text to "0/4".
                        msgFormObj.pbconv.Value = Int((lv_RowNum + 1) / .Selected.Rows.Count * 100)
                        msgFormObj.txtProg.Text = lv_RowNum & "/" & .Selected.Rows.Count
                        Application.DoEvents()

                        Dim lv_RowPos As Short = .Selected.Rows(lv_RowNum).Index
                        lc_Str = .Selected.Rows(lv_RowNum).Cells(0).Text
                        Dim drApp() As DataRow
                        ' Doubling apostrophes keeps the filter expression valid, so a ClientID of
                        ' O'Neil becomes 'O''Neil'.
                        drApp = dsArchiveRestore.Tables("Payment").Select("ClientID = '" & Replace(lc_Str, "'", "''") & "'")
                        Dim k As Short
                        For k = 0 To drApp.Length - 1
                            ' Checked before each archived row. The jump skips the remaining rows
                            ' but still disposes the adapters, and rows already inserted stay in
                            ' the target database.
                            If gb_CancelPressed Then GoTo RestoreEnd
                            Application.DoEvents()
                            ' Columns are copied by name into a row shaped like the target table,
                            ' so each archive column must also exist there or the assignment
                            ' throws and Catch ends the restore.
                            Dim dr As DataRow = dsArchiveRestore.Tables("PaymentArk").NewRow
                            For i = 0 To CInt(drApp(k).ItemArray.Length) - 1
                                Application.DoEvents()

                                lc_ColStr = drApp(k).Table.Columns(i).ColumnName.ToUpper
                                Select Case lc_ColStr
                                    Case "PAYOLDID"
                                        ' The archived PAYID is stored in PAYOLDID, and the
                                        ' archived PAYOLDID value is not copied; a null PAYID
                                        ' leaves PAYOLDID at its default, while PAYID itself is
                                        ' copied unchanged by the Else branch.
                                        If Not IsDBNull(drApp(k).Item("PAYID")) Then dr("PAYOLDID") = drApp(k).Item("PAYID")

                                    Case Else
                                        dr(lc_ColStr) = drApp(k).Item(lc_ColStr)
                                End Select

                            Next
                            dsArchiveRestore.Tables("PaymentArk").Rows.Add(dr)
                            ' Update is called after each added row. It inserts only rows in the
                            ' Added state and then accepts them, so each call sends just the newly
                            ' added row.
                            lc_DadPayment.Update(dsArchiveRestore.Tables("PaymentArk"))

                        Next


                    Next
                End With
            End If
' Reached both after the normal loops and through the cancel jump.
RestoreEnd:
            lc_DataAdapter.Dispose()
            lc_DadPayment.Dispose()
            lc_OleCmdPay.Dispose()
        Catch ex As Exception
            ' Besides reporting the error, setting gb_CancelPressed makes the per-row checks in
            ' both methods here behave as if the user had cancelled.
            gp_ExceptionHandler(ex, False, True)
            gb_CancelPressed = True
        Finally
            ' Clear removes the rows but keeps the tables, so a later Fill into the same names
            ' starts empty instead of appending to stale rows.
            If Not dsArchiveRestore.Tables("Payment") Is Nothing Then dsArchiveRestore.Tables("Payment").Clear()
            If Not dsArchiveRestore.Tables("PaymentArk") Is Nothing Then dsArchiveRestore.Tables("PaymentArk").Clear()
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Uses the same pattern as the payment restore, but copies every column unchanged, so
    ''' CGDetailID, CGID, ClientID and LastUpdated keep their archived values.
    ''' </summary>
    Private Sub ff_RestoreClientGroupDetail(ByRef msgFormObj As msgForm)
        Cursor.Current = Cursors.WaitCursor

        Dim lc_OleCmdClientGroupDetail As New OleDb.OleDbCommand

        ' Four positional placeholders; the parameters below must stay in this column order.
        lc_OleCmdClientGroupDetail.CommandText = "INSERT INTO ClientGroupDetail(CGDetailID, CGID, ClientID, LastUpdated) VALUES (?, ?, ?, ?)"
        lc_OleCmdClientGroupDetail.Parameters.Add(New OleDb.OleDbParameter("CGDetailID", OleDb.OleDbType.Guid, 0, "CGDetailID"))
        lc_OleCmdClientGroupDetail.Parameters.Add(New OleDb.OleDbParameter("CGID", OleDb.OleDbType.VarWChar, 15, "CGID"))
        lc_OleCmdClientGroupDetail.Parameters.Add(New OleDb.OleDbParameter("ClientID", OleDb.OleDbType.VarWChar, 65, "ClientID"))
        lc_OleCmdClientGroupDetail.Parameters.Add(New OleDb.OleDbParameter("LastUpdated", OleDb.OleDbType.Date, 0, "LastUpdated"))

        Dim lc_AR_Str As String
        Try
            Dim lc_DaClientGroupDetail As OleDb.OleDbDataAdapter
            Dim lc_DaLoopClientGroupDetail As OleDb.OleDbDataAdapter

            ' The empty result gives ClientGroupDetailArk the target table's columns without
            ' loading any existing rows.
            lc_DaClientGroupDetail = New OleDb.OleDbDataAdapter("Select * from ClientGroupDetail where 1=2", cnGlobal)

            lc_DaClientGroupDetail.InsertCommand = lc_OleCmdClientGroupDetail

            lc_DaClientGroupDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ClientGroupDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("CGDetailID", "CGDetailID"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("CGID", "CGID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})

            Dim i As Integer, lv_RowNum As Long, lc_Str As String, lc_ColStr As String

            msgFormObj.Text1.Text = "Restoring Client Group Detail Records..."
            Application.DoEvents()
            lc_AR_Str = "Select * FROM ClientGroupDetail"

            ' Reads every archived group-detail row from cnAR3, and the rows for each selected
            ' client are picked out in memory.
            lc_DaLoopClientGroupDetail = New OleDb.OleDbDataAdapter(lc_AR_Str, cnAR3)
            lc_DaLoopClientGroupDetail.Fill(dsArchiveRestore, "ClientGroupDetail")
            ' The insert command is pointed at cnGlobal, so Update writes into the target
            ' database.
            lc_OleCmdClientGroupDetail.Connection = cnGlobal
            lc_DaClientGroupDetail.Fill(dsArchiveRestore, "ClientGroupDetailArk")

            If dsArchiveRestore.Tables("ClientGroupDetail").Rows.Count > 0 Then
                With GridProjCli
                    For lv_RowNum = 0 To .Selected.Rows.Count - 1

                        ' Uses the same progress arithmetic as the payment loop: 2 selected rows
                        ' show 50 and "0/2" on the first pass.
                        msgFormObj.pbconv.Value = Int((lv_RowNum + 1) / .Selected.Rows.Count * 100)
                        msgFormObj.txtProg.Text = lv_RowNum & "/" & .Selected.Rows.Count
                        Application.DoEvents()

                        Dim lv_RowPos As Short = .Selected.Rows(lv_RowNum).Index
                        lc_Str = .Selected.Rows(lv_RowNum).Cells(0).Text
                        Dim drApp() As DataRow
                        ' Apostrophes are doubled for the same reason as in the payment filter.
                        drApp = dsArchiveRestore.Tables("ClientGroupDetail").Select("ClientID = '" & Replace(lc_Str, "'", "''") & "'")
                        Dim k As Short
                        For k = 0 To drApp.Length - 1
                            ' Cancellation is checked before each row and jumps to disposal,
                            ' leaving earlier inserts in place.
                            If gb_CancelPressed Then GoTo RestoreEnd
                            Application.DoEvents()
                            Dim dr As DataRow = dsArchiveRestore.Tables("ClientGroupDetailArk").NewRow
                            For i = 0 To CInt(drApp(k).ItemArray.Length) - 1
                                Application.DoEvents()
                                ' Upper-cased names still match, because DataRow lookups by column
                                ' name ignore case.
                                lc_ColStr = drApp(k).Table.Columns(i).ColumnName.ToUpper

                                dr(lc_ColStr) = drApp(k).Item(lc_ColStr)
                            Next
                            dsArchiveRestore.Tables("ClientGroupDetailArk").Rows.Add(dr)
                            ' Sends only the row just added, because rows accepted by earlier
                            ' Update calls are no longer in the Added state.
                            lc_DaClientGroupDetail.Update(dsArchiveRestore.Tables("ClientGroupDetailArk"))

                        Next
                    Next
                End With
            End If
RestoreEnd:
            lc_DaLoopClientGroupDetail.Dispose()
            lc_DaClientGroupDetail.Dispose()
        Catch ex As Exception
            gp_ExceptionHandler(ex, True, True)
            gb_CancelPressed = True
        Finally
            ' Emptying both tables lets a later restore fill them again under the same names.
            If Not dsArchiveRestore.Tables("ClientGroupDetail") Is Nothing Then dsArchiveRestore.Tables("ClientGroupDetail").Clear()
            If Not dsArchiveRestore.Tables("ClientGroupDetailArk") Is Nothing Then dsArchiveRestore.Tables("ClientGroupDetailArk").Clear()
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region
#End Region

End Class
