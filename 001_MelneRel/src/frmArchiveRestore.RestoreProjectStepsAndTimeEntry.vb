' Restores one or more archived projects from the archive database connection cnAR3 into the
' working database cnGlobal, then reloads the project grids from both. ff_RestoreProject opens a
' progress form and runs a fixed chain of restore steps, each given the mode "Project" and that
' form, followed by an update and a delete pass. The chain is steered by the shared flag
' gb_CancelPressed: every step runs only while it is False, and ff_RestoreTimeEntry sets it to
' True when it fails, which sends the chain to the removal branch. ff_RestoreTimeEntry copies the
' archived time entries of each row selected in GridProjCli one row at a time through a
' parameterized INSERT, reporting progress on the same form. Both methods stage data in the
' form-level DataSet dsArchiveRestore and clear their tables afterwards so later fills do not pile
' up rows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmArchiveRestore
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the whole chain finished with gb_CancelPressed still False. It
    ''' returns False when a step cancelled, or when an exception reached the Catch, because the
    ''' result was set to False before the Try.
    ''' </summary>
    Private Function ff_RestoreProject() As Boolean
        'Purpose: This function restores the Project information from the archive file to the current database
        Dim msgFormObj As New msgForm
        ' na and nb are declared without a size and are not assigned here. They are passed, in the
        ' order nb then na, to both the transaction restore and the final update step.
        Dim na() As System.Guid
        Dim nb() As System.Guid
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Setting False first means any exception path, which leaves through the Catch with Exit
        ' Function, reports failure to the caller.
        ff_RestoreProject = False
        'Changing the message Form to show that the data is being restored at the current time
        Try

            With msgFormObj
                ' The step progress bar pbconv is left as is and the panel with the cancel button
                ' and txtProg is shown. ff_RestoreTimeEntry writes its "n/total" text and
                ' percentage into these controls while it works.
                .pbProg.Visible = False
                .Pnl2.Visible = True
                .cmdCancel.BringToFront()
                .Text2.Visible = True
                .txtProg.Visible = True
                .Text1.Text = "Restoring Data..."
                ' The progress form is made a child of the main MDI window and painted right away
                ' with Refresh, before the long synchronous work starts.
                .MdiParent = frmMain.DefInstance
                .Show()
                Refresh()
            End With

            ' Resets the flag so a True left over from an earlier run cannot skip every step of
            ' this one.
            gb_CancelPressed = False

            'if the user decides to click save with a project selected for restore, then:

            If gb_CancelPressed = False Then
                ' Calls the two-argument ff_RestoreProject overload; it differs from this
                ' parameterless function only by its signature.
                ff_RestoreProject("Project", msgFormObj)
            End If

            'Call function to restore transaction table
            If gb_CancelPressed = False Then
                ' Each step below repeats the gb_CancelPressed check. Once any step sets it, every
                ' later step is skipped and control falls through to the removal branch.
                ff_RestoreTransactionTable("Project", msgFormObj, nb, na)
            End If

            'Call function to restore expense. 
            If gb_CancelPressed = False Then
                ff_RestoreExpenseLog("Project", msgFormObj)
            End If

            'Call function to restore groups and their subrecords
            If gb_CancelPressed = False Then
                ff_RestoreProjectGroupDetail("Project", msgFormObj)
            End If

            'Call function to restore scheduling and their sub-records

            If gb_CancelPressed = False Then
                ff_RestoreBillingScheduleDetail("Project", msgFormObj)
            End If

            'Call the function to restore all the time entry record
            msgFormObj.Text1.Text = "Restoring Time Entry Records..."
            If gb_CancelPressed = False Then
                ' Inside this step, a failure also sets gb_CancelPressed, so the managers and
                ' investors step and the update and delete pass after it do not run.
                ff_RestoreTimeEntry("Project", msgFormObj)
            End If

            'Call the function to restore mangers and investors Detail

            If gb_CancelPressed = False Then
                ff_RestoreManInvDetail("Project", msgFormObj)
            End If
            ' The update pass and the removal of the restored project's rows from the archive data
            ' file run only when nothing was cancelled. The update comes first, while the archive
            ' rows still exist.
            If gb_CancelPressed = False Then
                'Next step. Call the function that updates the data into the restore project.
                ff_updateRestoreProject(msgFormObj, nb, na)
                msgFormObj.Text1.Text = "Removing records from Data File..."
                'Step before this will be to delete all the entry from the restore database for
                'the project that have been selected by the user.
                ff_DeleteRestoreProject(msgFormObj)
                ' Lets the window process pending paint and input messages after the long delete,
                ' before the form is disposed.
                System.Windows.Forms.Application.DoEvents()
            End If
            msgFormObj.Dispose()

            ' The outcome depends only on the flag, not on the individual steps, which return no
            ' status to this function.
            If gb_CancelPressed = False Then
                MsgBox("Data Restored Successfully ", 0, "Message")
                ff_RestoreProject = True
            Else 'Call the function to remove all the records that were copied in the general database and the restore database
                ' This branch is taken for a user cancel and also for a failure in
                ' ff_RestoreTimeEntry, because that step sets gb_CancelPressed in its Catch.
                ff_deleteAfterArchiveProject(msgFormObj)
                ff_RestoreProject = False
            End If

            'Redraw the grid
            If dsArchiveRestore.Tables("ProjectArchive") IsNot Nothing Then dsArchiveRestore.Tables("ProjectArchive").Clear()
            ' Reloads the archive-side list with only those projects whose ClientID has no
            ' matching row in the archive's own Client table. The table is cleared first because
            ' Fill appends rows to an existing DataTable, which would otherwise duplicate the
            ' list.
            adapterRestore = New OleDb.OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project WHERE Project.ClientID NOT IN(SELECT Client.ClientID FROM Client)", cnAR3)
            adapterRestore.Fill(dsArchiveRestore, "ProjectArchive")
            GridProjCli.Refresh()

            If dsArchiveRestore.Tables("Project") IsNot Nothing Then dsArchiveRestore.Tables("Project").Clear()
            ' Reloads every project from the working database into the "Project" table after
            ' clearing it, so newly restored projects appear without duplicates.
            adapterProjCli = New OleDb.OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project", cnGlobal)
            adapterProjCli.Fill(dsArchiveRestore, "Project")
            GridProjCli.Refresh()

            System.Windows.Forms.Application.DoEvents()

            CloseForms()
            ' Clears the flag again so the next archive or restore operation starts with no
            ' pending cancel.
            gb_CancelPressed = False

            'Return to Default Cursor
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Function

        Catch ex As Exception
            ' The exception is passed to the shared handler. The function then returns the False
            ' set at the start, and the grids are not reloaded.
            gp_ExceptionHandler(ex, False, True)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Copies archived TimeEntry rows for each row selected in GridProjCli. In "Project" mode the
    ''' first cell of each row is taken as a ProjectID; in "Client" mode it is taken as a ClientID.
    ''' Rows are inserted into cnGlobal one by one, and progress is shown on msgFormObj. On any
    ''' exception it sets gb_CancelPressed so the calling chain stops.
    ''' </summary>
    Private Sub ff_RestoreTimeEntry(ByVal ls_ProjCliArchive As String, ByRef msgFormObj As msgForm)
        '   Takes:
        '       The flag for project/client
        Dim lo_TimeEntryProject As String
        ' adapterPTRestore writes to the working database; adapterTEProject reads the archived
        ' time entries.
        Dim adapterPTRestore As OleDb.OleDbDataAdapter
        Dim adapterTEProject As OleDb.OleDbDataAdapter
        Dim ll_selectedrow As Long
        Dim ls_clientId As String
        Dim ls_ProjectID As String
        Dim columnName As String
        Dim li_GridRowIdx As Short
        Dim li_RowIDX As Integer
        Dim ldrItemsaAc() As System.Data.DataRow
        Dim ldr_PTRestore As DataRow
        Dim li_ColumnIdx As Integer
        Dim ld_RowID As System.Guid
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' OleDb binds "?" placeholders by position, not by name. Each parameter added below must
        ' therefore follow the exact order of this column list, and a column added here needs its
        ' parameter at the same position.
        Dim cmdPTInsert As New OleDb.OleDbCommand
        With cmdPTInsert
            .CommandText = "INSERT INTO TimeEntry(ActivityID, " _
                        & "aHours, " _
                        & "EmployeeID, " _
                        & "isSub, " _
                        & "LastUpdated, " _
                        & "ProjectID, " _
                        & "ProjectName, " _
                        & "QBLinkID, " _
                        & "StartTime, " _
                        & "StopTime, " _
                        & "TEBill, " _
                        & "TEBillRate, " _
                        & "TEBillStatus, " _
                        & "TECompTime, " _
                        & "TECostRate, " _
                        & "TEDate, " _
                        & "TEDescription, " _
                        & "TEFlag1, " _
                        & "TEFlag2, " _
                        & "TEFlag3, " _
                        & "TEHours, " _
                        & "TEID, " _
                        & "TEMemo, " _
                        & "TEMemoExists, " _
                        & "TEOT, " _
                        & "TEPosted, " _
                        & "TETax1, " _
                        & "TETax2, " _
                        & "TETax3, " _
                        & "TETaxFlag, " _
                        & "TEXtraWork, " _
                        & "TransactionID, " _
                        & "TransNumOld," _
                        & "ApprovedBy," _
                        & "WUD," _
                        & "ApprovalStatus," _
                        & "SBALinkID," _
                        & "PTLinkID," _
                        & "MYOBLinkID," _
                        & "ShowMemoOnInvoice," _
                        & "ShowMemoOnJournal," _
                        & "VendorBillID) " _
                & "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        End With
        Dim ColumnParameter As OleDb.OleDbParameter
        ' The last argument of each parameter names the DataRow column that the adapter reads for
        ' it during Update, so the value comes from the staged row, not from code.
        ColumnParameter = New OleDb.OleDbParameter("ActivityID", OleDb.OleDbType.VarWChar, 31, "ActivityID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ' This longer overload sets precision and scale explicitly: 15 for Double, 19 for
        ' Currency, 5 for SmallInt and 10 for Integer, with scale 0 throughout, taken from the
        ' row's Current version.
        ColumnParameter = New OleDb.OleDbParameter("aHours", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "aHours", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("EmployeeID", OleDb.OleDbType.VarWChar, 65, "EmployeeID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("isSub", OleDb.OleDbType.SmallInt, 2, "isSub")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("LastUpdated", OleDb.OleDbType.Date, 0, "LastUpdated")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("ProjectID", OleDb.OleDbType.VarWChar, 65, "ProjectID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("ProjectName", OleDb.OleDbType.VarWChar, 50, "ProjectName")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("QBLinkID", OleDb.OleDbType.VarWChar, 36, "QBLinkID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("StartTime", OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "StartTime", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("StopTime", OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "StopTime", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEBill", OleDb.OleDbType.SmallInt, 2, "TEBill")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEBillRate", OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TEBillRate", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEBillStatus", OleDb.OleDbType.VarWChar, 3, "TEBillStatus")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TECompTime", OleDb.OleDbType.SmallInt, 2, "TECompTime")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TECostRate", OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TECostRate", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEDate", OleDb.OleDbType.DBDate, 0, "TEDate")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEDescription", OleDb.OleDbType.VarWChar, 100, "TEDescription")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEFlag1", OleDb.OleDbType.SmallInt, 2, "TEFlag1")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEFlag2", OleDb.OleDbType.SmallInt, 2, "TEFlag2")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEFlag3", OleDb.OleDbType.SmallInt, 2, "TEFlag3")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEHours", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TEHours", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ' TEID is typed Guid, which is why the copy loop rebuilds it as a System.Guid instead of
        ' copying the archived value as is.
        ColumnParameter = New OleDb.OleDbParameter("TEID", OleDb.OleDbType.Guid, 0, "TEID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEMemo", OleDb.OleDbType.VarWChar, 0, "TEMemo")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEMemoExists", OleDb.OleDbType.SmallInt, 2, "TEMemoExists")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEOT", OleDb.OleDbType.SmallInt, 2, "TEOT")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEPosted", OleDb.OleDbType.SmallInt, 2, "TEPosted")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TETax1", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax1", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TETax2", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax2", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TETax3", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax3", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TETaxFlag", OleDb.OleDbType.SmallInt, 2, "TETaxFlag")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TEXtraWork", OleDb.OleDbType.SmallInt, 2, "TEXtraWork")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TransactionID", OleDb.OleDbType.Guid, 0, "TransactionID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("TransNumOld", OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "TransNumOld", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("ApprovedBy", OleDb.OleDbType.VarWChar, 65, "ApprovedBy")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("WUD", OleDb.OleDbType.Double, 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "WUD", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("ApprovalStatus", OleDb.OleDbType.SmallInt, 2, "ApprovalStatus")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("SBALinkID", OleDb.OleDbType.[Guid], 0, "SBALinkID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("PTLinkID", OleDb.OleDbType.VarWChar, 20, "PTLinkID")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        'MYOB stuff
        ColumnParameter = New OleDb.OleDbParameter("MYOBLinkID", OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "MYOBLinkID", System.Data.DataRowVersion.Current, Nothing)
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("ShowMemoOnInvoice", OleDb.OleDbType.SmallInt, 2, "ShowMemoOnInvoice")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("ShowMemoOnJournal", OleDb.OleDbType.SmallInt, 2, "ShowMemoOnJournal")
        cmdPTInsert.Parameters.Add(ColumnParameter)
        ColumnParameter = New OleDb.OleDbParameter("VendorBillID", OleDb.OleDbType.[Guid], 0, "VendorBillID")
        cmdPTInsert.Parameters.Add(ColumnParameter)

        ' The "1=2" condition never matches, so Fill returns no rows but creates TimeEntryRestore
        ' with the working TimeEntry table's columns. NewRow then yields rows shaped like the
        ' insert target.
        adapterPTRestore = New OleDb.OleDbDataAdapter("select * from TimeEntry where 1=2", cnGlobal) 'changed from cnAR3 as duplicate records are being created.

        Try

            adapterPTRestore.InsertCommand = cmdPTInsert

            ' Every column mapping pairs identical names. The staged rows therefore keep the
            ' TimeEntry column names that the parameters' source columns refer to.
            adapterPTRestore.TableMappings.AddRange(New System.Data.Common.DataTableMapping() _
                                               {New System.Data.Common.DataTableMapping("Table", "TimeEntry", _
                                               New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TEID", "TEID"), _
                                               New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), _
                                               New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), _
                                               New System.Data.Common.DataColumnMapping("ActivityID", "ActivityID"), _
                                               New System.Data.Common.DataColumnMapping("TEHours", "TEHours"), _
                                               New System.Data.Common.DataColumnMapping("TEDescription", "TEDescription"), _
                                               New System.Data.Common.DataColumnMapping("TEDate", "TEDate"), _
                                               New System.Data.Common.DataColumnMapping("TEBill", "TEBill"), _
                                               New System.Data.Common.DataColumnMapping("TEBillRate", "TEBillRate"), _
                                               New System.Data.Common.DataColumnMapping("TEBillStatus", "TEBillStatus"), _
                                               New System.Data.Common.DataColumnMapping("TEMemo", "TEMemo"), _
                                               New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), _
                                               New System.Data.Common.DataColumnMapping("TECostRate", "TECostRate"), _
                                               New System.Data.Common.DataColumnMapping("TEXtraWork", "TEXtraWork"), _
                                               New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), _
                                               New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), _
                                               New System.Data.Common.DataColumnMapping("TEOT", "TEOT"), _
                                               New System.Data.Common.DataColumnMapping("TEMemoExists", "TEMemoExists"), _
                                               New System.Data.Common.DataColumnMapping("TEFlag1", "TEFlag1"), _
                                               New System.Data.Common.DataColumnMapping("TEFlag2", "TEFlag2"), _
                                               New System.Data.Common.DataColumnMapping("TEFlag3", "TEFlag3"), _
                                               New System.Data.Common.DataColumnMapping("TEPosted", "TEPosted"), _
                                               New System.Data.Common.DataColumnMapping("TETax1", "TETax1"), _
                                               New System.Data.Common.DataColumnMapping("TETax2", "TETax2"), _
                                               New System.Data.Common.DataColumnMapping("TETax3", "TETax3"), _
                                               New System.Data.Common.DataColumnMapping("TETaxFlag", "TETaxFlag"), _
                                               New System.Data.Common.DataColumnMapping("aHours", "aHours"), _
                                               New System.Data.Common.DataColumnMapping("isSub", "isSub"), _
                                               New System.Data.Common.DataColumnMapping("StartTime", "StartTime"), _
                                               New System.Data.Common.DataColumnMapping("StopTime", "StopTime"), _
                                               New System.Data.Common.DataColumnMapping("TECompTime", "TECompTime"), _
                                               New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), _
                                               New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), _
                                               New System.Data.Common.DataColumnMapping("ApprovedBy", "ApprovedBy"), _
                                               New System.Data.Common.DataColumnMapping("WUD", "WUD"), _
                                               New System.Data.Common.DataColumnMapping("ApprovalStatus", "ApprovalStatus"), _
                                               New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), _
                                               New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), _
                                               New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), _
                                               New System.Data.Common.DataColumnMapping("ShowMemoOnInvoice", "ShowMemoOnInvoice"), _
                                               New System.Data.Common.DataColumnMapping("ShowMemoOnJournal", "ShowMemoOnJournal"), _
                                               New System.Data.Common.DataColumnMapping("VendorBillID", "VendorBillID")})})

            ' In Project mode the archive's TimeEntry rows are used as they are, because they
            ' carry ProjectID for filtering. In any other mode ClientID is joined in from Project.
            If ls_ProjCliArchive = "Project" Then
                lo_TimeEntryProject = "Select * from TimeEntry"
            Else
                lo_TimeEntryProject = "SELECT TimeEntry.*, Project.ClientID "
                ' The RIGHT JOIN keeps every time entry, even one whose project is missing from
                ' the archive. Such rows get a null ClientID and never match a client filter, so
                ' they are not copied.
                lo_TimeEntryProject += "FROM Project RIGHT JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID;"
            End If
            adapterTEProject = New OleDb.OleDbDataAdapter(lo_TimeEntryProject, cnAR3)
            ' Loads every matching archived time entry once. Each selected grid row is then
            ' filtered in memory instead of querying the archive again.
            adapterTEProject.Fill(dsArchiveRestore, "TimeEntryProject")


            ' The insert runs on cnGlobal, the same connection the schema-only query used, so rows
            ' go into the working database.
            cmdPTInsert.Connection = cnGlobal
            adapterPTRestore.Fill(dsArchiveRestore, "TimeEntryRestore")
            ' With no archived time entries the selection loop is skipped entirely and only
            ' cleanup runs.
            If dsArchiveRestore.Tables("TimeEntryProject").Rows.Count > 0 Then
                For ll_selectedrow = CType(0, Long) To CType(GridProjCli.Selected.Rows.Count - 1, Long)
                    ' The percentage counts the current row as done. For example, with 3 selected
                    ' rows, the second row gives Int((2 / 3) * 100) = 66 and the text "2/3". The
                    ' last row always reaches 100.
                    msgFormObj.pbconv.Value = VB.Int(((ll_selectedrow + CType(1, Long)) / GridProjCli.Selected.Rows.Count) * 100)
                    msgFormObj.txtProg.Text = (ll_selectedrow + 1) & "/" & GridProjCli.Selected.Rows.Count
                    System.Windows.Forms.Application.DoEvents()
                    li_GridRowIdx = CType(GridProjCli.Selected.Rows.Item(CInt(ll_selectedrow)).Index, Short)

                    If ls_ProjCliArchive = "Client" Then
                        ' Cell 0 of the selected row is taken as the ID in both modes, so the
                        ' grid's first column must hold the ClientID or ProjectID.
                        ls_clientId = GridProjCli.Selected.Rows(CInt(ll_selectedrow)).Cells(CType(0, Integer)).Text
                    Else
                        ls_ProjectID = GridProjCli.Selected.Rows(CInt(ll_selectedrow)).Cells(CType(0, Integer)).Text
                    End If
                    If ls_ProjCliArchive = "Client" Then
                        ' Single quotes are doubled for the DataTable filter syntax. An ID such as
                        ' O'Neil becomes 'O''Neil' instead of ending the literal early.
                        ldrItemsaAc = dsArchiveRestore.Tables("TimeEntryProject").Select("ClientID = '" + Replace(ls_clientId, "'", "''") + "'")
                    Else
                        ldrItemsaAc = dsArchiveRestore.Tables("TimeEntryProject").Select("ProjectID = '" + Replace(ls_ProjectID, "'", "''") + "'")
                    End If

                    ' An ID with no archived time entries gives an empty array, and this loop does
                    ' nothing for it.
                    For li_RowIDX = 0 To ldrItemsaAc.Length - 1
                        ' Cancel is checked before each time entry row. Jumping to FinishHim still
                        ' clears the staging tables, while rows already sent by Update stay in the
                        ' working database.
                        If gb_CancelPressed = True Then GoTo FinishHim
                        System.Windows.Forms.Application.DoEvents()
                        ldr_PTRestore = dsArchiveRestore.Tables("TimeEntryRestore").NewRow
                        ' Copies by column name, not by position, so the archive query's column
                        ' order does not have to match the target table.
                        For li_ColumnIdx = CType(0, Integer) To ldrItemsaAc(CInt(li_RowIDX)).ItemArray.Length - 1
                            System.Windows.Forms.Application.DoEvents()
                            ' The name is upper-cased. DataRow lookups by name still find the
                            ' target column because DataColumnCollection matches names
                            ' case-insensitively when there is no exact match.
                            columnName = ldrItemsaAc(CInt(li_RowIDX)).Table.Columns(CInt(li_ColumnIdx)).ColumnName.ToUpper()
                            Select Case columnName
                                ' ClientID comes only from the join in Client mode and is never
                                ' copied into the restore row.
                                Case "CLIENTID"
                                    Continue For
                                Case "TEID"
                                    ' TEID is rebuilt from its string form to give the Guid
                                    ' parameter a System.Guid. A null TEID turns into an empty
                                    ' string here, which the Guid constructor rejects, so the
                                    ' method ends in the Catch and cancels the chain.
                                    ld_RowID = New System.Guid(ldrItemsaAc(CInt(li_RowIDX))(columnName).ToString)
                                    ldr_PTRestore.Item("TEID") = ld_RowID
                                    ld_RowID = Nothing
                                Case Else
                                    ' Any other archived column must also exist in the working
                                    ' TimeEntry table, or this assignment throws and the whole
                                    ' chain is cancelled.
                                    ldr_PTRestore.Item(columnName) = ldrItemsaAc(CInt(li_RowIDX))(columnName)
                            End Select
                        Next
                        ' The row is added in the Added state, so the next Update sends it through
                        ' InsertCommand.
                        dsArchiveRestore.Tables("TimeEntryRestore").Rows.Add(ldr_PTRestore)

                        ' Update is called per row. After a successful insert the adapter accepts
                        ' the changes, so earlier rows become Unchanged and are not inserted
                        ' again, while the in-memory table keeps growing until it is cleared.
                        adapterPTRestore.Update(dsArchiveRestore.Tables("TimeEntryRestore"))
                    Next li_RowIDX
                Next

            End If
' Reached after normal completion and after a cancel. Clearing both staging tables keeps the next
' call's Fill from adding to stale rows.
FinishHim:
            If dsArchiveRestore.Tables("TimeEntryProject") IsNot Nothing Then dsArchiveRestore.Tables("TimeEntryProject").Clear()
            If dsArchiveRestore.Tables("TimeEntryRestore") IsNot Nothing Then dsArchiveRestore.Tables("TimeEntryRestore").Clear()
            ' The adapters are disposed only on this path; the command and the connections
            ' themselves are left open.
            adapterTEProject.Dispose()
            adapterPTRestore.Dispose()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' On failure the staging tables are cleared the same way, so a later restore does not
            ' start with leftover rows.
            If dsArchiveRestore.Tables("TimeEntryProject") IsNot Nothing Then dsArchiveRestore.Tables("TimeEntryProject").Clear()
            If dsArchiveRestore.Tables("TimeEntryRestore") IsNot Nothing Then dsArchiveRestore.Tables("TimeEntryRestore").Clear()
            gp_ExceptionHandler(ex, False, True)
            ' Setting the shared flag makes ff_RestoreProject skip its remaining steps and take
            ' its removal branch instead of reporting success.
            gb_CancelPressed = True
        End Try
    End Sub
End Class
