' Archives a user's grid selection of projects from the live data file into the archive file,
' table by table, and then removes the archived records from the live file. The archive function
' shows a progress form and calls the per-table archive steps in a fixed order. The shared flag
' gb_CancelPressed links the steps: the Cancel button or a failing step sets it, and later steps
' then do not run. The time-entry step copies rows from the live connection cnGlobal into the
' archive connection cnAR3 through an insert-only adapter, one selected grid row at a time. When
' all steps are done, both project lists are reloaded from their connections.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form
    'Declare variables for ADO.NET objects


    Private Function ff_ArchiveProject() As Boolean
        ' Stays False if an exception reaches the Catch. It becomes True only at the end of the
        ' Try, which is reached on cancelled runs as well as on completed ones.
        ff_ArchiveProject = False
        'Create new progress bar instance
        Dim frmMsg As New msgForm
        Try

            'Show PROGRESS BAR form
            With frmMsg
                ' The progress bar stays hidden and the text panel and counter are shown, so the
                ' per-step status text and the "n/total" counter report progress.
                .pbProg.Visible = False
                .Pnl2.Visible = True
                .cmdCancel.BringToFront()
                .Text2.Visible = True
                .txtProg.Visible = True
                .Text1.Text = "Archiving Data..."
                ' Opened as an MDI child of the main window and shown modelessly, so this method
                ' keeps running while the form is visible.
                .MdiParent = frmMain.DefInstance
                .Show()
                Me.Refresh()
            End With

            'Check to see if user clicks cancel button
            gb_CancelPressed = False

            ' Steps run in this fixed order, each only while the cancel flag is still clear. The
            ' time-entry step sets the flag when it fails, so every step after it is skipped and
            ' so is the removal.
            If gb_CancelPressed = False Then ff_ArchiveProject("Project", frmMsg)
            If gb_CancelPressed = False Then ff_ArchiveTransactionTable("Project", frmMsg)
            If gb_CancelPressed = False Then ff_ArchiveExpenseLog("Project", frmMsg)
            If gb_CancelPressed = False Then ff_ArchiveTimeEntry("Project", frmMsg)
            If gb_CancelPressed = False Then ff_ArchiveManInvDetail("Project", frmMsg)
            If gb_CancelPressed = False Then ff_ArchiveProjectGroupDetail("project", frmMsg)
            If gb_CancelPressed = False Then ff_ArchiveBillingScheduleDetail("Project", frmMsg)


            'Delete after archiving
            If gb_CancelPressed = False Then
                ' Removal runs only when no step set the cancel flag. Cancel is disabled for its
                ' duration so it can't be pressed partway through and re-enabled afterwards.
                frmMsg.Text1.Text = "Removing records from Data File..."
                frmMsg.cmdCancel.Enabled = False
                ff_deleteAfterArchiveProject(frmMsg)
                frmMsg.cmdCancel.Enabled = True
            End If

            'CLOSE the progress bar form
            frmMsg.Dispose()

            ' The flag is read after the progress form is closed, so one pressed during the
            ' archive steps leads to the cancel branch and not to the success message.
            If gb_CancelPressed = False Then
                MessageBox.Show("Data Archiving was Successful ", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Delete the archive
                ff_DeleteRestoreProject(frmMsg)
            End If

            ' Fill adds rows to an existing DataTable, so the table is cleared first. Otherwise
            ' the reloaded project list would hold every project twice.
            If Not dsArchiveRestore.Tables("Project") Is Nothing Then dsArchiveRestore.Tables("Project").Clear()
            adapterProjCli = New OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project", cnGlobal)
            adapterProjCli.Fill(dsArchiveRestore, "Project")
            GridProjCli.Refresh()

            If Not dsArchiveRestore.Tables("ProjectArchive") Is Nothing Then dsArchiveRestore.Tables("ProjectArchive").Clear()
            ' Reads from the archive connection: archived projects whose ClientID has no matching
            ' row in that file's Client table.
            adapterRestore = New OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project WHERE Project.ClientID NOT IN(SELECT Client.ClientID FROM Client)", cnAR3)
            adapterRestore.Fill(dsArchiveRestore, "ProjectArchive")
            GridProjCli.Refresh()


            ' Lets the grids repaint before the forms are closed.
            System.Windows.Forms.Application.DoEvents()

            ff_ArchiveProject = True

            CloseForms()

        Catch ex As System.Exception
            ' Reports the error and disposes the progress form here as well, because the Dispose
            ' call in the Try is skipped when an exception is thrown before it. The function then
            ' returns False.
            gp_ExceptionHandler(ex, False, True)
            'CLOSE the progress bar form
            frmMsg.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Copies the TimeEntry rows for every selected grid row from the live file into the archive
    ''' file's TimeEntry table. ls_ProjCliArchive = "Client" matches entries by the client of their
    ''' project. Any other value matches entries by ProjectID and also honours the row's check box.
    ''' Entries with a VendorBillID are left out in both modes. Progress is written to msgFormObj,
    ''' and on failure gb_CancelPressed is set.
    ''' </summary>
    Private Sub ff_ArchiveTimeEntry(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        Dim lo_Command As New System.Data.OleDb.OleDbCommand
        ' OleDb binds "?" placeholders by position, not by name. The 42 columns listed here must
        ' therefore stay in the same order as the 42 Parameters.Add calls below. Adding or moving
        ' a column means changing both.
        lo_Command.CommandText = "INSERT INTO TimeEntry(" & _
        "ActivityID, aHours, EmployeeID, isSub, LastUpdated, ProjectID, ProjectName, QBLinkID, StartTime, StopTime, " & _
        "TEBill, TEBillRate, TEBillStatus, TECompTime, TECostRate, TEDate, TEDescription, TEFlag1, TEFlag2, TEFlag3, " & _
        "TEHours, TEID, TEMemo, TEMemoExists, TEOT, TEPosted, TETax1, TETax2, TETax3, TETaxFlag, TEXtraWork, " & _
        "TransactionID, TransNumOld,ApprovedBy,WUD,ApprovalStatus,SBALinkID,PTLinkID,MYOBLinkID,ShowMemoOnInvoice,ShowMemoOnJournal,VendorBillID) " & _
        "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?," & _
        "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"

        'Add the Input parameters to Insert into SQL table
        lo_Command.Parameters.Add(New OleDbParameter("ActivityID", OleDbType.VarWChar, 31, "ActivityID"))
        ' This overload sets isNullable False, precision 15 and scale 0, and takes its value from
        ' the Current version of the aHours column in each inserted row.
        lo_Command.Parameters.Add(New OleDbParameter("aHours", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "aHours", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("EmployeeID", OleDbType.VarWChar, 65, "EmployeeID"))
        lo_Command.Parameters.Add(New OleDbParameter("isSub", OleDbType.SmallInt, 2, "isSub"))
        lo_Command.Parameters.Add(New OleDbParameter("LastUpdated", OleDbType.Date, 0, "LastUpdated"))
        lo_Command.Parameters.Add(New OleDbParameter("ProjectID", OleDbType.VarWChar, 65, "ProjectID"))
        lo_Command.Parameters.Add(New OleDbParameter("ProjectName", OleDbType.VarWChar, 50, "ProjectName"))
        lo_Command.Parameters.Add(New OleDbParameter("QBLinkID", OleDbType.VarWChar, 36, "QBLinkID"))
        lo_Command.Parameters.Add(New OleDbParameter("StartTime", OleDbType.SmallInt, 2, ParameterDirection.Input, False, 5, 0, "StartTime", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("StopTime", OleDbType.SmallInt, 2, ParameterDirection.Input, False, 5, 0, "StopTime", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TEBill", OleDbType.SmallInt, 2, "TEBill"))
        lo_Command.Parameters.Add(New OleDbParameter("TEBillRate", OleDbType.Currency, 0, ParameterDirection.Input, False, 19, 0, "TEBillRate", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TEBillStatus", OleDbType.VarWChar, 3, "TEBillStatus"))
        lo_Command.Parameters.Add(New OleDbParameter("TECompTime", OleDbType.SmallInt, 2, "TECompTime"))
        lo_Command.Parameters.Add(New OleDbParameter("TECostRate", OleDbType.Currency, 0, ParameterDirection.Input, False, 19, 0, "TECostRate", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TEDate", OleDbType.DBDate, 0, "TEDate"))
        lo_Command.Parameters.Add(New OleDbParameter("TEDescription", OleDbType.VarWChar, 100, "TEDescription"))
        lo_Command.Parameters.Add(New OleDbParameter("TEFlag1", OleDbType.SmallInt, 2, "TEFlag1"))
        lo_Command.Parameters.Add(New OleDbParameter("TEFlag2", OleDbType.SmallInt, 2, "TEFlag2"))
        lo_Command.Parameters.Add(New OleDbParameter("TEFlag3", OleDbType.SmallInt, 2, "TEFlag3"))
        lo_Command.Parameters.Add(New OleDbParameter("TEHours", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "TEHours", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TEID", OleDbType.Guid, 0, "TEID"))
        lo_Command.Parameters.Add(New OleDbParameter("TEMemo", OleDbType.VarWChar, 0, "TEMemo"))
        lo_Command.Parameters.Add(New OleDbParameter("TEMemoExists", OleDbType.SmallInt, 2, "TEMemoExists"))
        lo_Command.Parameters.Add(New OleDbParameter("TEOT", OleDbType.SmallInt, 2, "TEOT"))
        lo_Command.Parameters.Add(New OleDbParameter("TEPosted", OleDbType.SmallInt, 2, "TEPosted"))
        lo_Command.Parameters.Add(New OleDbParameter("TETax1", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "TETax1", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TETax2", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "TETax2", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TETax3", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "TETax3", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("TETaxFlag", OleDbType.SmallInt, 2, "TETaxFlag"))
        lo_Command.Parameters.Add(New OleDbParameter("TEXtraWork", OleDbType.SmallInt, 2, "TEXtraWork"))
        lo_Command.Parameters.Add(New OleDbParameter("TransactionID", OleDbType.Guid, 0, "TransactionID"))
        lo_Command.Parameters.Add(New OleDbParameter("TransNumOld", OleDbType.Integer, 0, ParameterDirection.Input, False, 10, 0, "TransNumOld", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("ApprovedBy", OleDbType.VarWChar, 65, "ApprovedBy"))
        lo_Command.Parameters.Add(New OleDbParameter("WUD", OleDbType.Double, 0, ParameterDirection.Input, False, 15, 0, "WUD", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("ApprovalStatus", OleDbType.SmallInt, 2, "ApprovalStatus"))
        lo_Command.Parameters.Add(New OleDbParameter("SBALinkID", OleDbType.Guid, 0, "SBALinkID"))
        lo_Command.Parameters.Add(New OleDbParameter("PTLinkID", OleDbType.VarWChar, 20, "PTLinkID"))
        ' MYOBLinkID is the only parameter built with isNullable True.
        lo_Command.Parameters.Add(New OleDbParameter("MYOBLinkID", OleDbType.Integer, 0, ParameterDirection.Input, True, 10, 0, "MYOBLinkID", DataRowVersion.Current, Nothing))
        lo_Command.Parameters.Add(New OleDbParameter("ShowMemoOnInvoice", OleDbType.SmallInt, 2, "ShowMemoOnInvoice"))
        lo_Command.Parameters.Add(New OleDbParameter("ShowMemoOnJournal", OleDbType.SmallInt, 2, "ShowMemoOnJournal"))
        lo_Command.Parameters.Add(New OleDbParameter("VendorBillID", OleDbType.Guid, 0, "VendorBillID"))

        Dim li_Loop As Integer
        Dim ls_sql As String
        Dim ls_prevColName As String
        Dim adapterTimeEntry As OleDbDataAdapter
        Dim liPrevRowsPTime As Short
        Dim adapterTemp As OleDbDataAdapter

        ' The wait cursor shows while the copy runs. DoEvents calls in the loops keep the form
        ' responsive.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' The condition 1=2 returns no rows. Filling with it gives TimeEntryArk the archive
        ' table's columns, with no rows, as the target for new rows.
        adapterTimeEntry = New OleDbDataAdapter("select * from TimeEntry where 1=2", cnAR3)
        Try

            ' Assign the InsertCommand to the adapter.
            adapterTimeEntry.InsertCommand = lo_Command
            ' Adds the classes that bridge the DataAdapter to the database.

            adapterTimeEntry.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TimeEntry", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TEID", "TEID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ActivityID", "ActivityID"), New System.Data.Common.DataColumnMapping("TEHours", "TEHours"), New System.Data.Common.DataColumnMapping("TEDescription", "TEDescription"), New System.Data.Common.DataColumnMapping("TEDate", "TEDate"), New System.Data.Common.DataColumnMapping("TEBill", "TEBill"), New System.Data.Common.DataColumnMapping("TEBillRate", "TEBillRate"), New System.Data.Common.DataColumnMapping("TEBillStatus", "TEBillStatus"), New System.Data.Common.DataColumnMapping("TEMemo", "TEMemo"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TECostRate", "TECostRate"), New System.Data.Common.DataColumnMapping("TEXtraWork", "TEXtraWork"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), New System.Data.Common.DataColumnMapping("TEOT", "TEOT"), New System.Data.Common.DataColumnMapping("TEMemoExists", "TEMemoExists"), New System.Data.Common.DataColumnMapping("TEFlag1", "TEFlag1"), New System.Data.Common.DataColumnMapping("TEFlag2", "TEFlag2"), New System.Data.Common.DataColumnMapping("TEFlag3", "TEFlag3"), New System.Data.Common.DataColumnMapping("TEPosted", "TEPosted"), New System.Data.Common.DataColumnMapping("TETax1", "TETax1"), New System.Data.Common.DataColumnMapping("TETax2", "TETax2"), New System.Data.Common.DataColumnMapping("TETax3", "TETax3"), New System.Data.Common.DataColumnMapping("TETaxFlag", "TETaxFlag"), New System.Data.Common.DataColumnMapping("aHours", "aHours"), New System.Data.Common.DataColumnMapping("isSub", "isSub"), New System.Data.Common.DataColumnMapping("StartTime", "StartTime"), New System.Data.Common.DataColumnMapping("StopTime", "StopTime"), New System.Data.Common.DataColumnMapping("TECompTime", "TECompTime"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("ApprovedBy", "ApprovedBy"), New System.Data.Common.DataColumnMapping("WUD", "WUD"), New System.Data.Common.DataColumnMapping("ApprovalStatus", "ApprovalStatus"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("ShowMemoOnInvoice", "ShowMemoOnInvoice"), New System.Data.Common.DataColumnMapping("ShowMemoOnJournal", "ShowMemoOnJournal"), New System.Data.Common.DataColumnMapping("VendorBillID", "VendorBillID")})})

            ' The mappings above map each column to the same name, for the adapter's "Table"
            ' source to TimeEntry.
            msgFormObj.Text1.Text = "Archiving Time Entry..."
            'Fill Dataset with TimeEntry table to Archive from
            If ls_ProjCliArchive = "Client" Then
                ' Client mode adds ClientID through a RIGHT JOIN, so every time entry is kept. An
                ' entry whose ProjectID has no Project row gets a null ClientID and never matches
                ' a client filter.
                ls_sql = "SELECT TimeEntry.*, Project.ClientID "
                ls_sql = ls_sql & "FROM Project RIGHT JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID;"
            Else
                ' Each selected row's check box decides its own TEBillStatus filter, applied
                ' per row below.
                ls_sql = "Select * From TimeEntry"
            End If
            ' The source rows are read from the live connection, while the insert command is
            ' pointed at the archive connection below. Data therefore flows from cnGlobal to
            ' cnAR3.
            adapterTemp = New OleDbDataAdapter(ls_sql, cnGlobal)
            adapterTemp.Fill(dsArchiveRestore, "TimeEntryProject")

            lo_Command.Connection = cnAR3
            adapterTimeEntry.Fill(dsArchiveRestore, "TimeEntryArk")

            ' If the live query returns no rows, the selection loop is skipped and nothing is
            ' written.
            If dsArchiveRestore.Tables("TimeEntryProject").Rows.Count > 0 Then
                Dim drPTime() As DataRow
                Dim dr As DataRow
                Dim ls_ProjCliID As String
                For li_Loop = 0 To GridProjCli.Selected.Rows.Count - 1
                    ' The bar shows the share of selected rows reached so far. For example, with 4
                    ' selected rows, the first pass gives Int(1/4*100) = 25 and the counter reads
                    ' "1/4".
                    msgFormObj.pbconv.Value = Int(((li_Loop + 1) / GridProjCli.Selected.Rows.Count) * 100)
                    msgFormObj.txtProg.Text = li_Loop + 1 & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()

                    liPrevRowsPTime = GridProjCli.Selected.Rows(li_Loop).Index
                    If ls_ProjCliArchive = "Client" Then
                        ls_ProjCliID = GridProjCli.Selected.Rows(li_Loop).Cells(0).Text
                    Else
                        ls_ProjCliID = GridProjCli.Selected.Rows(li_Loop).Cells(0).Text
                    End If

                    'Find filtered rows in TimeEntry
                    If ls_ProjCliArchive = "Client" Then
                        ' A single quote in the ID is doubled so that it stays inside the quoted
                        ' filter literal. For example, O'Brien becomes O''Brien.
                        drPTime = dsArchiveRestore.Tables("TimeEntryProject").Select("ClientID = '" & ls_ProjCliID.Replace("'", "''") & "' AND VendorBillID IS NULL")
                    Else
                        ' Compared as upper-case text, so a Boolean True ("True") also matches and
                        ' limits this row to entries with TEBillStatus 'P'.
                        Dim lo_val As Object = GridProjCli.Selected.Rows(li_Loop).Cells("colCheck").Value
                        Dim ls_filter As String = "ProjectID = '" & ls_ProjCliID.Replace("'", "''") & "' AND VendorBillID IS NULL"
                        If lo_val IsNot Nothing AndAlso CType(lo_val, String).ToUpper = "TRUE" Then ls_filter = ls_filter & " AND TEBillStatus='P'"
                        drPTime = dsArchiveRestore.Tables("TimeEntryProject").Select(ls_filter)
                    End If

                    ' The counter is Integer, so it covers every matched entry for one selection.
                    For lsPTime As Integer = 0 To drPTime.Length - 1
                        ' DoEvents lets a click on Cancel be processed, so gb_CancelPressed can
                        ' change while rows are still being copied.
                        System.Windows.Forms.Application.DoEvents()
                        If gb_CancelPressed Then
                            Exit For
                        End If
                        ' The new row takes the archive table's schema, so the values are assigned
                        ' to it by column name below.
                        dr = dsArchiveRestore.Tables("TimeEntryArk").NewRow
                        'Loop Thru the columns of the TimeEntry table
                        For lsColPTime As Integer = 0 To drPTime(lsPTime).ItemArray.Length - 1
                            ' Column names are upper-cased for the Select Case. DataRow lookups by
                            ' column name are not case-sensitive, so the upper-case name still
                            ' finds the column in both tables.
                            ls_prevColName = drPTime(lsPTime).Table.Columns(lsColPTime).ColumnName.ToUpper()
                            Select Case ls_prevColName
                                ' ClientID comes only from the join in client mode and has no
                                ' column in the archive TimeEntry table, so it is not copied.
                                Case "CLIENTID" 'do nothing, skip
                                Case "TEID" 'Convert to GUID
                                    ' TEID is parsed from its string form into a Guid for the
                                    ' Guid-typed archive column. A value that is not in GUID
                                    ' format throws and ends in the Catch below.
                                    Dim ld_TEID As Guid = New Guid(drPTime(lsPTime).Item(ls_prevColName).ToString)
                                    dr.Item("TEID") = ld_TEID
                                    ld_TEID = Nothing
                                Case Else
                                    dr.Item(ls_prevColName) = drPTime(lsPTime).Item(ls_prevColName)
                            End Select
                        Next
                        ' Update runs after each row is added, so every entry is inserted into the
                        ' archive as soon as it is built. Entries already written stay in the
                        ' archive if the run is cancelled or fails later.
                        dsArchiveRestore.Tables("TimeEntryArk").Rows.Add(dr)
                        adapterTimeEntry.Update(dsArchiveRestore.Tables("TimeEntryArk"))
                    Next
                    ' Cancel leaves the inner loop only, so the flag is checked again here to stop
                    ' the loop over selected rows too.
                    If gb_CancelPressed Then
                        Exit For
                    End If
                Next
            End If

            ' Both working tables are emptied so that the next call's Fill starts without rows
            ' left over from this run.
            If Not dsArchiveRestore.Tables("TimeEntryProject") Is Nothing Then dsArchiveRestore.Tables("TimeEntryProject").Clear()
            If Not dsArchiveRestore.Tables("TimeEntryArk") Is Nothing Then dsArchiveRestore.Tables("TimeEntryArk").Clear()

            adapterTemp.Dispose()
            adapterTimeEntry.Dispose()
            lo_Command.Dispose()
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Catch ex As System.Exception
            ' The exception is handled here and not rethrown; the cancel flag is set so the caller
            ' skips its remaining steps and the removal from the live file.
            If Not dsArchiveRestore.Tables("TimeEntryProject") Is Nothing Then dsArchiveRestore.Tables("TimeEntryProject").Clear()
            ' The working tables are cleared here as well, because the clearing at the end of the
            ' Try is skipped when an exception is thrown.
            If Not dsArchiveRestore.Tables("TimeEntryArk") Is Nothing Then dsArchiveRestore.Tables("TimeEntryArk").Clear()
            gp_ExceptionHandler(ex, False, True)
            ' Setting the flag makes the caller take its cancel branch after this step returns.
            gb_CancelPressed = True

        End Try

    End Sub

End Class
