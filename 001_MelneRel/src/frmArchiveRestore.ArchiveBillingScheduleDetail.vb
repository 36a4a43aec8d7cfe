' Copies billing schedule detail rows from the live database (cnGlobal) into the archive database
' (cnAR3) for each client or project selected in GridProjCli, giving every copy a fresh
' BSDCounter. The whole source table is read once into dsArchiveRestore and then filtered in
' memory for each selected grid row. An adapter built on an empty query against the archive
' supplies a same-shape table and the parameterized insert. Progress goes to msgFormObj, and the
' shared gb_CancelPressed flag is both polled to stop early and set when an exception occurs.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports System.Text


Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ls_ProjCliArchive equal to "Client" selects client mode, and any other value is treated as
    ''' project mode. Rows are inserted one at a time, so rows archived before a cancel or an error
    ''' stay in the archive.
    ''' </summary>
    Private Sub ff_ArchiveBillingScheduleDetail(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim liArchive As Integer
        Dim llArchive As Long
        Dim lsColumn As String
        Dim lsClientID As String
        Dim lsProjectID As String
        Dim lvGroup As Object
        Dim liRowIndex As Short

        '//BEGIN BILLING SCHEDULE DETAIL
        Dim lcommandBSDArk As New OleDb.OleDbCommand

        ' OLE DB placeholders are positional, so the Parameters.Add calls below must stay in
        ' exactly this column order. Each parameter's source column name pulls its value from the
        ' same-named column of the row being inserted.
        lcommandBSDArk.CommandText = "INSERT INTO BillingScheduleDetail(BSDAmount, BSDBillNum, BSDBillSchedAmtPerc, BSDCounter, " _
            & "BSDDate, BSDInclExp, BSDInclExtra, BSDNotes, BSDPercent, BSDRetainerAppliedAmt, BSDRetainerAppliedPerc, BSDStatus, " _
            & "BSShowNotesonInv, calc_BSDNetBill, LastUpdated, ProjectID, TransactionID, TransNumOld) " _
            & "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"


        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDAmount", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(19), System.Convert.ToByte(0), "BSDAmount", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDBillNum", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(5), System.Convert.ToByte(0), "BSDBillNum", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDBillSchedAmtPerc", System.Data.OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(15), System.Convert.ToByte(0), "BSDBillSchedAmtPerc", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDCounter", System.Data.OleDb.OleDbType.Guid, 0, "BSDCounter"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDDate", System.Data.OleDb.OleDbType.DBDate, 0, "BSDDate"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDInclExp", System.Data.OleDb.OleDbType.SmallInt, 2, "BSDInclExp"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDInclExtra", System.Data.OleDb.OleDbType.SmallInt, 2, "BSDInclExtra"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDNotes", System.Data.OleDb.OleDbType.VarWChar, 0, "BSDNotes"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDPercent", System.Data.OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(15), System.Convert.ToByte(0), "BSDPercent", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDRetainerAppliedAmt", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(19), System.Convert.ToByte(0), "BSDRetainerAppliedAmt", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDRetainerAppliedPerc", System.Data.OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(15), System.Convert.ToByte(0), "BSDRetainerAppliedPerc", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSDStatus", System.Data.OleDb.OleDbType.VarWChar, 4, "BSDStatus"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("BSShowNotesonInv", System.Data.OleDb.OleDbType.SmallInt, 2, "BSShowNotesonInv"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("calc_BSDNetBill", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, System.Convert.ToByte(19), System.Convert.ToByte(0), "calc_BSDNetBill", System.Data.DataRowVersion.Current, Nothing))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.Date, 0, "LastUpdated"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"))
        lcommandBSDArk.Parameters.Add(New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"))

        Try
            ' The 1=2 condition returns no rows, so Fill only builds an empty
            ' BillingScheduleDetailArk table with the archive's column schema, and the copies are
            ' added to it.
            Dim ladapterBSDArk As New OleDb.OleDbDataAdapter("Select * From BillingScheduleDetail where 1=2", cnAR3)
            ladapterBSDArk.InsertCommand = lcommandBSDArk
            With ladapterBSDArk.TableMappings
                .AddRange(New System.Data.Common.DataTableMapping() _
                {New System.Data.Common.DataTableMapping _
                ("Table", "BillingScheduleDetail", New System.Data.Common.DataColumnMapping() _
                {New System.Data.Common.DataColumnMapping("BSDAmount", "BSDAmount"), New System.Data.Common.DataColumnMapping("BSDBillNum", "BSDBillNum"), New System.Data.Common.DataColumnMapping("BSDBillSchedAmtPerc", "BSDBillSchedAmtPerc"), New System.Data.Common.DataColumnMapping("BSDCounter", "BSDCounter"), New System.Data.Common.DataColumnMapping("BSDDate", "BSDDate"), New System.Data.Common.DataColumnMapping("BSDInclExp", "BSDInclExp"), New System.Data.Common.DataColumnMapping("BSDInclExtra", "BSDInclExtra"), New System.Data.Common.DataColumnMapping("BSDNotes", "BSDNotes"), New System.Data.Common.DataColumnMapping("BSDPercent", "BSDPercent"), New System.Data.Common.DataColumnMapping("BSDRetainerAppliedAmt", "BSDRetainerAppliedAmt"), New System.Data.Common.DataColumnMapping("BSDRetainerAppliedPerc", "BSDRetainerAppliedPerc"), New System.Data.Common.DataColumnMapping("BSDStatus", "BSDStatus"), New System.Data.Common.DataColumnMapping("BSShowNotesonInv", "BSShowNotesonInv"), New System.Data.Common.DataColumnMapping("calc_BSDNetBill", "calc_BSDNetBill"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld")})})
            End With

            msgFormObj.Text1.Text = "Archiving Billing Schedule Detail Records..."
            System.Windows.Forms.Application.DoEvents()

            Dim ls_SQL As String
            ' In client mode the Project join adds ClientID so rows can be filtered by client.
            ' RIGHT JOIN keeps detail rows with no matching project, which carry a null ClientID
            ' and so match no client filter.
            If ls_ProjCliArchive = "Client" Then
                ls_SQL = "SELECT BillingScheduleDetail.*, Project.ClientID "
                ls_SQL = ls_SQL & "FROM Project RIGHT JOIN BillingScheduleDetail ON Project.ProjectID = BillingScheduleDetail.ProjectID;"
            Else
                ls_SQL = "Select * from BillingScheduleDetail"
            End If

            Dim ladapterBSDClient As New OleDb.OleDbDataAdapter(ls_SQL, cnGlobal)
            ' The entire source table is loaded once, and each selected grid row then filters it
            ' in memory with DataTable.Select rather than querying the database again.
            ladapterBSDClient.Fill(dsArchiveRestore, "BillingScheduleDetailClient")

            ' Update below runs this insert command, which needs its own connection set separately
            ' from the adapter's select command.
            lcommandBSDArk.Connection = cnAR3
            ladapterBSDArk.Fill(dsArchiveRestore, "BillingScheduleDetailArk")


            ' If the source table is empty, nothing is archived; if no grid rows are selected, the
            ' outer loop runs zero times.
            If dsArchiveRestore.Tables("BillingScheduleDetailClient").Rows.Count > 0 Then
                For llArchive = 0 To CLng(GridProjCli.Selected.Rows.Count - 1)
                    ' The percentage uses the one-based position: with 4 selected rows the first
                    ' pass shows Int(1/4*100) = 25 and the last shows 100. txtProg shows the
                    ' zero-based counter, e.g. 0/4 on the first pass.
                    msgFormObj.pbconv.Value = CInt(Int((((llArchive + 1) / GridProjCli.Selected.Rows.Count) * 100)))
                    msgFormObj.txtProg.Text = llArchive & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()
                    liRowIndex = GridProjCli.Selected.Rows(CInt(llArchive)).Index()
                    If ls_ProjCliArchive = "Client" Then
                        lsClientID = GridProjCli.Selected.Rows(CInt(llArchive)).Cells(0).Text()
                    Else
                        lsProjectID = GridProjCli.Selected.Rows(CInt(llArchive)).Cells(0).Text()
                        lvGroup = GridProjCli.Selected.Rows(CInt(llArchive)).Cells("colCheck").Value

                        ' In project mode, a selected row whose colCheck value reads True in any
                        ' letter case jumps to the next grid row, so none of that project's detail
                        ' rows are archived here.
                        If Not lvGroup Is Nothing Then
                            If CStr(lvGroup).ToUpper = "TRUE" Then
                                GoTo DefaultDateType
                            End If
                        End If
                    End If

                    Dim ldrPA() As System.Data.DataRow

                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes in the ID are doubled so the value stays a valid string
                        ' literal in the Select filter, e.g. AB'C becomes 'AB''C'.
                        ldrPA = dsArchiveRestore.Tables("BillingScheduleDetailClient").Select("ClientID = '" & Replace(lsClientID, "'", "''") & "'")
                    Else
                        ldrPA = dsArchiveRestore.Tables("BillingScheduleDetailClient").Select("ProjectID = '" & Replace(lsProjectID, "'", "''") & "'")
                    End If

                    Dim liPA As Short
                    For liPA = 0 To ldrPA.Length() - 1

                        ' Cancel is checked once per source row, so it stops between inserts, and
                        ' rows already sent to the archive remain there.
                        If gb_CancelPressed Then
                            GoTo ArchiveDone
                        End If
                        System.Windows.Forms.Application.DoEvents()

                        Dim ldrPAArk As DataRow = dsArchiveRestore.Tables("BillingScheduleDetailArk").NewRow

                        ' Values are copied by column name, so every source column other than
                        ' ClientID must also exist in the archive table; a missing one throws and
                        ' lands in the Catch block.
                        For liArchive = 0 To ldrPA(liPA).ItemArray.Length() - 1
                            System.Windows.Forms.Application.DoEvents()

                            lsColumn = ldrPA(liPA).Table.Columns(liArchive).ColumnName().ToUpper

                            Select Case lsColumn
                                Case "CLIENTID"
                                    'clientid is not recorded in the archive table
                                Case "BSDCOUNTER"
                                    ' A new Guid replaces the source key, so the archived copy
                                    ' never shares its BSDCounter with the original row.
                                    ldrPAArk("BSDCOUNTER") = System.Guid.NewGuid()
                                Case Else
                                    ' DataRow lookup by column name is case-insensitive when no
                                    ' exact match exists, which lets the upper-cased name find the
                                    ' original column.
                                    ldrPAArk(lsColumn) = ldrPA(liPA)(lsColumn)
                            End Select
                        Next
                        dsArchiveRestore.Tables("BillingScheduleDetailArk").Rows.Add(ldrPAArk)

                        ' Update sends only rows in the Added state and accepts them after a
                        ' successful insert. Each call therefore inserts just the row added above,
                        ' even though earlier rows stay in the table until cleanup.
                        ladapterBSDArk.Update(dsArchiveRestore.Tables("BillingScheduleDetailArk"))
                    Next
DefaultDateType:
                Next
            End If

' Reached at the normal end and on cancel. An exception goes straight to the Catch block, which
' clears the tables but skips the rest of this cleanup.
ArchiveDone:
            ladapterBSDClient.Dispose()
            ladapterBSDArk.Dispose()
            lcommandBSDArk.Dispose()

            If Not lvGroup Is Nothing Then
                lvGroup = Nothing
            End If

            'clear the tables
            If dsArchiveRestore.Tables("BillingScheduleDetailClient") Is Nothing = False Then dsArchiveRestore.Tables("BillingScheduleDetailClient").Clear()
            ' Clearing removes the rows but keeps both tables in dsArchiveRestore, so a later
            ' call's Fill loads into empty tables instead of adding to old rows.
            If dsArchiveRestore.Tables("BillingScheduleDetailArk") Is Nothing = False Then dsArchiveRestore.Tables("BillingScheduleDetailArk").Clear()

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Catch exExcept As Exception
            If Not dsArchiveRestore.Tables("BillingScheduleDetailClient") Is Nothing Then dsArchiveRestore.Tables("BillingScheduleDetailClient").Clear()
            If Not dsArchiveRestore.Tables("BillingScheduleDetailArk") Is Nothing Then dsArchiveRestore.Tables("BillingScheduleDetailArk").Clear()
            ' The error is reported and the shared cancel flag is raised. Rows already inserted
            ' into the archive before the failure are not removed.
            gp_ExceptionHandler(exExcept, False, True)
            gb_CancelPressed = True
        End Try

    End Sub

End Class
