' Copies archived billing schedule detail rows back into the live database for the projects or
' clients selected in GridProjCli. Archive rows are read from cnAR3 into the
' "BillingScheduleDetailClient" table of dsArchiveRestore, and an empty
' "BillingScheduleDetailRestore" table is shaped from cnGlobal. For each selected grid row, the
' matching archive rows are copied into new rows with a fresh BSDCounter and inserted one at a
' time through the adapter's insert command. Progress is shown on msgFormObj, and gb_CancelPressed
' is checked before each row and set on any exception; both dataset tables are cleared on every
' exit path.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports System.Data.OleDb

Partial Public Class frmArchiveRestore
	Inherits System.Windows.Forms.Form

    Private Sub ff_RestoreBillingScheduleDetail(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        Dim li_Cols As Integer
        Dim lbl_Cols As Long
        Dim ls_ColumnName As String
        Dim ls_InsertStmt As String
        Dim lda_BillingScheduleDetail As OleDbDataAdapter
        Dim lda_BillingScheduleDetailClient As OleDbDataAdapter
        Dim li_Row As Short
        Dim lar_BillingScheduleDetailClient() As System.Data.DataRow
        Dim li_RowClient As Short
        Dim ldr_BillingScheduleDetail As DataRow
        Dim ls_ClientID As String = ""
        Dim ls_ProjectID As String = ""
        Dim lb_ProjectSelect As Object

        Cursor.Current = Cursors.WaitCursor
        Dim ocmd_BillingScheduleDetail As OleDbCommand = New OleDbCommand
        ' The 18 positional placeholders are bound by order, not by name, so the parameters added
        ' below must stay in the same order as this column list.
        ocmd_BillingScheduleDetail.CommandText = "INSERT INTO BillingScheduleDetail" & _
            "(BSDAmount, BSDBillNum, BSDBillSchedAmtPerc, BSDCounter, BSDDate, BSDInclExp, BSDInclExtra, BSDNotes, BSDPercent, " & _
            "BSDRetainerAppliedAmt, BSDRetainerAppliedPerc, BSDStatus, BSShowNotesonInv, calc_BSDNetBill, LastUpdated, " & _
            "ProjectID, TransactionID, TransNumOld" & _
            ")" & _
            " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        With ocmd_BillingScheduleDetail
            ' Each parameter's SourceColumn names the DataRow column whose current value is sent
            ' when Update inserts an added row.
            .Parameters.Add(New OleDbParameter("BSDAmount", OleDbType.Currency, 0, ParameterDirection.Input, False, Byte.Parse("19"), Byte.Parse("0"), "BSDAmount", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("BSDBillNum", OleDbType.SmallInt, 0, ParameterDirection.Input, False, Byte.Parse("5"), Byte.Parse("0"), "BSDBillNum", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("BSDBillSchedAmtPerc", OleDbType.Double, 0, ParameterDirection.Input, False, Byte.Parse("15"), Byte.Parse("0"), "BSDBillSchedAmtPerc", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("BSDCounter", OleDbType.Guid, 0, "BSDCounter"))
            .Parameters.Add(New OleDbParameter("BSDDate", OleDbType.DBDate, 0, "BSDDate"))
            .Parameters.Add(New OleDbParameter("BSDInclExp", OleDbType.SmallInt, 2, "BSDInclExp"))
            .Parameters.Add(New OleDbParameter("BSDInclExtra", OleDbType.SmallInt, 2, "BSDInclExtra"))
            .Parameters.Add(New OleDbParameter("BSDNotes", OleDbType.VarWChar, 0, "BSDNotes"))
            .Parameters.Add(New OleDbParameter("BSDPercent", OleDbType.Double, 0, ParameterDirection.Input, False, Byte.Parse("15"), Byte.Parse("0"), "BSDPercent", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("BSDRetainerAppliedAmt", OleDbType.Currency, 0, ParameterDirection.Input, False, Byte.Parse("19"), Byte.Parse("0"), "BSDRetainerAppliedAmt", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("BSDRetainerAppliedPerc", OleDbType.Double, 0, ParameterDirection.Input, False, Byte.Parse("15"), Byte.Parse("0"), "BSDRetainerAppliedPerc", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("BSDStatus", OleDbType.VarWChar, 4, "BSDStatus"))
            .Parameters.Add(New OleDbParameter("BSShowNotesonInv", OleDbType.SmallInt, 2, "BSShowNotesonInv"))
            .Parameters.Add(New OleDbParameter("calc_BSDNetBill", OleDbType.Currency, 0, ParameterDirection.Input, False, Byte.Parse("19"), Byte.Parse("0"), "calc_BSDNetBill", DataRowVersion.Current, Nothing))
            .Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
            .Parameters.Add(New OleDbParameter("ProjectID", OleDbType.VarWChar, 65, "ProjectID"))
            .Parameters.Add(New OleDbParameter("TransactionID", OleDbType.Guid, 0, "TransactionID"))
            .Parameters.Add(New OleDbParameter("TransNumOld", OleDbType.Guid, 0, "TransNumOld"))
        End With

        Try
            ' The always-false "1=2" filter returns no rows, so Fill only brings in the live
            ' table's columns, giving an empty table to build new rows in.
            lda_BillingScheduleDetail = New OleDbDataAdapter("Select * From BillingScheduleDetail where 1=2", cnGlobal)
            lda_BillingScheduleDetail.InsertCommand = ocmd_BillingScheduleDetail
            lda_BillingScheduleDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "BillingScheduleDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("BSDAmount", "BSDAmount"), New System.Data.Common.DataColumnMapping("BSDBillNum", "BSDBillNum"), New System.Data.Common.DataColumnMapping("BSDBillSchedAmtPerc", "BSDBillSchedAmtPerc"), New System.Data.Common.DataColumnMapping("BSDCounter", "BSDCounter"), New System.Data.Common.DataColumnMapping("BSDDate", "BSDDate"), New System.Data.Common.DataColumnMapping("BSDInclExp", "BSDInclExp"), New System.Data.Common.DataColumnMapping("BSDInclExtra", "BSDInclExtra"), New System.Data.Common.DataColumnMapping("BSDNotes", "BSDNotes"), New System.Data.Common.DataColumnMapping("BSDPercent", "BSDPercent"), New System.Data.Common.DataColumnMapping("BSDRetainerAppliedAmt", "BSDRetainerAppliedAmt"), New System.Data.Common.DataColumnMapping("BSDRetainerAppliedPerc", "BSDRetainerAppliedPerc"), New System.Data.Common.DataColumnMapping("BSDStatus", "BSDStatus"), New System.Data.Common.DataColumnMapping("BSShowNotesonInv", "BSShowNotesonInv"), New System.Data.Common.DataColumnMapping("calc_BSDNetBill", "calc_BSDNetBill"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld")})})
            msgFormObj.Text1.Text = "Restoring Billing Schedule Detail Records..."
            System.Windows.Forms.Application.DoEvents()
            ' In Client mode the archive rows are joined to Project to pick up ClientID for
            ' filtering; the RIGHT JOIN keeps detail rows with no matching project, but their
            ' ClientID is null, so they never match a client filter below.
            If ls_ProjCliArchive = "Client" Then
                ls_InsertStmt = "SELECT BillingScheduleDetail.*, Project.ClientID "
                ls_InsertStmt = ls_InsertStmt & "FROM Project RIGHT JOIN BillingScheduleDetail ON Project.ProjectID = BillingScheduleDetail.ProjectID;"
            Else
                ls_InsertStmt = "Select * from BillingScheduleDetail"
            End If
            lda_BillingScheduleDetailClient = New OleDbDataAdapter(ls_InsertStmt, cnAR3)
            lda_BillingScheduleDetailClient.Fill(dsArchiveRestore, "BillingScheduleDetailClient")
            ocmd_BillingScheduleDetail.Connection = cnGlobal
            ' Filling is done after the insert command has its connection, so the restore table
            ' and the command both point at cnGlobal.
            lda_BillingScheduleDetail.Fill(dsArchiveRestore, "BillingScheduleDetailRestore")

            ' With an empty archive table the whole selection loop is skipped and the method goes
            ' straight to cleanup.
            If dsArchiveRestore.Tables("BillingScheduleDetailClient").Rows.Count > 0 Then
                For lbl_Cols = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' Percent of selected rows reached; for 3 selected rows, index 0 gives
                    ' Int(1/3*100) = 33 and index 2 gives 100. The text below shows the zero-based
                    ' index, so the first pass reads "0/3".
                    msgFormObj.pbconv.Value = CInt(Int((lbl_Cols + 1) / (GridProjCli.Selected.Rows.Count) * 100))
                    msgFormObj.txtProg.Text = lbl_Cols & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()
                    li_Row = GridProjCli.Selected.Rows(lbl_Cols).Index

                    If ls_ProjCliArchive = "Client" Then
                        ls_ClientID = GridProjCli.Selected.Rows(lbl_Cols).Cells(0).Text
                    Else
                        ' Project mode skips a selected row whose colCheck cell converts to "TRUE"
                        ' in any case; a Nothing or any other value lets the row be restored.
                        ' Client mode never looks at colCheck.
                        ls_ProjectID = GridProjCli.Selected.Rows(lbl_Cols).Cells(0).Text
                        lb_ProjectSelect = GridProjCli.Selected.Rows(lbl_Cols).Cells("colCheck").Value
                        If Not lb_ProjectSelect Is Nothing Then
                            If CStr(lb_ProjectSelect).ToUpper = "TRUE" Then
                                Continue For
                            End If
                        End If
                    End If

                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes are doubled so an ID such as O'Neil becomes 'O''Neil' and
                        ' stays one literal in the DataTable.Select filter expression.
                        lar_BillingScheduleDetailClient = dsArchiveRestore.Tables("BillingScheduleDetailClient").Select("ClientID = '" & Replace(ls_ClientID, "'", "''") & "'")
                    Else
                        lar_BillingScheduleDetailClient = dsArchiveRestore.Tables("BillingScheduleDetailClient").Select("ProjectID = '" & Replace(ls_ProjectID, "'", "''") & "'")
                    End If

                    For li_RowClient = 0 To lar_BillingScheduleDetailClient.Length - 1
                        ' Cancel is checked before each archive row; jumping to BlowoutExit still
                        ' clears the tables and disposes the adapters, while rows already sent by
                        ' Update stay inserted.
                        If gb_CancelPressed = True Then GoTo BlowoutExit
                        System.Windows.Forms.Application.DoEvents()

                        ldr_BillingScheduleDetail = dsArchiveRestore.Tables("BillingScheduleDetailRestore").NewRow

                        ' Values are read by column position from the archive row and written by
                        ' upper-cased name into the new row, so every archive column other than
                        ' ClientID must exist in the restore table, or the assignment throws and
                        ' the Catch block runs.
                        For li_Cols = 0 To lar_BillingScheduleDetailClient(li_RowClient).ItemArray.Length - 1
                            System.Windows.Forms.Application.DoEvents()
                            ls_ColumnName = lar_BillingScheduleDetailClient(li_RowClient).Table.Columns(li_Cols).ColumnName.ToUpper
                            Select Case ls_ColumnName
                                ' ClientID is present in the archive rows only through the
                                ' Client-mode join and is never copied.
                                Case "CLIENTID"
                                    Continue For
                                Case "BSDCOUNTER"
                                    ' Every restored row gets a newly generated BSDCounter instead
                                    ' of the archived value; this is the only column not copied as
                                    ' it stands.
                                    ldr_BillingScheduleDetail.Item("BSDCOUNTER") = System.Guid.NewGuid()
                                Case Else
                                    ldr_BillingScheduleDetail.Item(ls_ColumnName) = lar_BillingScheduleDetailClient(li_RowClient).Item(li_Cols)
                            End Select
                        Next
                        ' Update runs after each single row, so only that newly added row is
                        ' inserted; once it succeeds the row is no longer pending, and the next
                        ' Update does not insert it again. The table keeps growing in memory until
                        ' the cleanup below.
                        dsArchiveRestore.Tables("BillingScheduleDetailRestore").Rows.Add(ldr_BillingScheduleDetail)
                        lda_BillingScheduleDetail.Update(dsArchiveRestore.Tables("BillingScheduleDetailRestore"))
                    Next
                Next
            End If
BlowoutExit:
            ' Reached both when the loops finish and through the cancel jump, so clearing here
            ' leaves both tables empty for the next restore step that uses dsArchiveRestore.
            If Not dsArchiveRestore.Tables("BillingScheduleDetailClient") Is Nothing Then
                dsArchiveRestore.Tables("BillingScheduleDetailClient").Clear()
            End If
            If Not dsArchiveRestore.Tables("BillingScheduleDetailRestore") Is Nothing Then
                dsArchiveRestore.Tables("BillingScheduleDetailRestore").Clear()
            End If
            lda_BillingScheduleDetailClient.Dispose()
            lda_BillingScheduleDetail.Dispose()
            lb_ProjectSelect = Nothing

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' On failure both tables are still emptied, the error is passed to
            ' gp_ExceptionHandler, and gb_CancelPressed is raised so that any later check of the
            ' flag sees the restore as stopped.
            If Not dsArchiveRestore.Tables("BillingScheduleDetailClient") Is Nothing Then dsArchiveRestore.Tables("BillingScheduleDetailClient").Clear()
            If Not dsArchiveRestore.Tables("BillingScheduleDetailRestore") Is Nothing Then dsArchiveRestore.Tables("BillingScheduleDetailRestore").Clear()
            gp_ExceptionHandler(ex, False, True)
            gb_CancelPressed = True
        End Try
    End Sub
End Class
