' Runs the archive-and-restore window. It loads live projects and clients and the matching archive
' tables into one DataSet, and lets the user move selected rows between the live data file and the
' archive. Intialization opens a second connection, cnAR3, whose string is derived from the live
' one; it fills the archive tables and can offer to create a missing JET archive. The option
' handlers swap the grid between the four tables. cmdBegin_Click then runs either the restore path
' or the archive path, and both share the global gb_CancelPressed flag with the progress form.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Form"

    ''' <summary>
    ''' Lazily creates the shared instance and recreates it once the previous one is disposed. When
    ''' _NoRecords is set, the cached instance is cleared and Nothing is returned, so callers must
    ''' check for Nothing before showing the form.
    ''' </summary>
    Public Shared Property DefInstance() As frmArchiveRestore
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag stays True only while the constructor runs, which lets
                ' construction-time code tell that the instance is being built through this
                ' property.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmArchiveRestore()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
            If _NoRecords Then
                m_vb6FormDefInstance = Nothing
                DefInstance = m_vb6FormDefInstance
            Else
                DefInstance = m_vb6FormDefInstance
            End If
        End Get
        Set(ByVal Value As frmArchiveRestore)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds everything the form shows. It runs the security check, fills the live Project and
    ''' Client tables over cnGlobal, derives and opens the archive connection, and fills
    ''' ProjectArchive and ClientArchive from it. On failure it either offers to create the archive
    ''' or sets NoArchive.
    ''' </summary>
    Private Sub Intialization()

        Dim ls_Rest1 As String
        Dim ls_Message As String
        Dim MyAccessError As Integer

        Try
            Dim ls_Sql As String
            Dim ls_SqlProject As String
            Dim cmd As OleDbCommand
            Dim re As OleDbDataReader
            Dim rs_Data As OleDbDataReader
            Try
                ' A CustomException from the security check closes the form and stops the load.
                ' Any other exception falls through to the outer Catch.
                fp_SetArchiveRestoreSecurity()

            Catch ex1 As CustomException
                Me.Close()
                Exit Sub
            End Try

            fp_DisplayCustomLabels()

            ' Ensures the global live connection exists before the adapters use cnGlobal.
            gp_cnGlobal(True)

            'Load Microsoft Data objects
            adapterProjCli = New OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project", cnGlobal)
            dsArchiveRestore = New DataSet
            adapterProjCli.Fill(dsArchiveRestore, "Project")
            adapterProjCli = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnGlobal)
            adapterProjCli.Fill(dsArchiveRestore, "Client")
            ' The archive connection string is derived from the live one. For a non-SQL provider
            ' the ".mdb" path becomes ".ar9" and the password is swapped. For SQL Server, "ARK" is
            ' appended to the catalog, so "Initial Catalog=Books" becomes "Initial
            ' Catalog=BooksARK".
            If gs_DataProvider <> "SQL" Then
                fs_connectstring2 = gs_ConnectString.Replace(".mdb", ".ar9")
                fs_connectstring2 = fs_connectstring2.Replace("Password=" & gs_DBPwd, "Password=admin")
            Else
                fs_connectstring2 = gs_ConnectString.Replace("Initial Catalog=" & gs_InitialCatalog, "Initial Catalog=" & gs_InitialCatalog & "ARK")
            End If
            cnAR3 = New OleDbConnection(fs_connectstring2)

            ' If the archive cannot be opened, the exception lands in the Catch below. Only a JET
            ' provider whose Err.Number is 5 gets the offer to create a new archive. Any other
            ' failure is reported and leaves the method without the archive tables.
            If cnAR3.State = ConnectionState.Closed Then
                cnAR3.Open()
            End If
            ' The grid starts on the live Project table, which matches the archive/project option
            ' state the handlers below expect.
            GridProjCli.DataSource = dsArchiveRestore.Tables("Project")
            Application.DoEvents()

            'Insert into the ProjectArchive table records from the Project table that are missing from the Client table
            adapterRestore = New OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project WHERE Project.ClientID NOT IN(SELECT Client.ClientID FROM Client)", cnAR3)
            adapterRestore.Fill(dsArchiveRestore, "ProjectArchive")

            'Query both TimeEntry and ExpenseLog table for cases where the ProjectID is missing and put those in the ProjectArchive Table
            '================================================================================================================================
            ls_Sql = "SELECT TimeEntry.ProjectID FROM TimeEntry "
            ls_Sql = ls_Sql & "LEFT JOIN Project ON (TimeEntry.ProjectID = Project.ProjectID) "
            ls_Sql = ls_Sql & "WHERE (Project.ProjectID IS NULL) GROUP BY TimeEntry.ProjectID "
            ls_Sql = ls_Sql & "UNION SELECT ExpenseLog.ProjectID FROM ExpenseLog "
            ls_Sql = ls_Sql & "LEFT JOIN Project ON (ExpenseLog.ProjectID = Project.ProjectID) "
            ls_Sql = ls_Sql & "WHERE (Project.ProjectID IS NULL) GROUP BY ExpenseLog.ProjectID;"

            ' This union runs against the archive, not the live file. It returns project IDs used
            ' by archived TimeEntry or ExpenseLog rows that have no Project row in the archive,
            ' with one ID per row after the GROUP BY and UNION.
            cmd = New OleDbCommand(ls_Sql, cnAR3)
            If cnAR3.State = ConnectionState.Closed Then
                cnAR3.Open()
            End If
            rs_Data = cmd.ExecuteReader
            Try
            Do While rs_Data.Read
                ' Each orphan ID gets its project details from the live Project table over
                ' cnGlobal, because the archive has none. The row is added even when the lookup
                ' finds nothing, and then its columns stay unset. Columns are set by position, so
                ' they rely on ProjectArchive having been filled in the order ProjectID,
                ' ProjectName, ProjectStatus.
                Dim dr As DataRow = dsArchiveRestore.Tables("ProjectArchive").NewRow()
                '------------------------------------------------------------------------------'
                ls_SqlProject = "SELECT ProjectID, ProjectName, ProjectStatus FROM Project WHERE ProjectID=?"
                Dim cmd1 As OleDbCommand = New OleDbCommand(ls_SqlProject, cnGlobal)
                cmd1.Parameters.AddWithValue("@ProjectID", rs_Data.GetString(0))
                re = cmd1.ExecuteReader
                Do While re.Read
                    dr(0) = re.GetString(0)
                    dr(1) = re.GetString(1)
                    dr(2) = re.GetString(2)
                Loop
                dsArchiveRestore.Tables("ProjectArchive").Rows.Add(dr)
                re.Close()
                cmd1.Dispose()
            Loop
            Finally
                ' Closes both readers and the archive connection whether or not the loop
                ' succeeded, so the next adapter Fill starts from a closed connection.
                If re IsNot Nothing Then re.Close()
                rs_Data.Close()
                If cnAR3.State = ConnectionState.Open Then cnAR3.Close()
            End Try
            'Select all records from the Client table
            adapterRestore = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnAR3)
            adapterRestore.Fill(dsArchiveRestore, "ClientArchive")

            If cnAR3.State = ConnectionState.Open Then
                cnAR3.Close()
            End If
            ' A stored value of "1" docks the first toolbar at the top. Any other value leaves the
            ' designer position.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = DockedPosition.Top
            End If
            ' Skips the Catch-block recovery when everything loaded.
            Exit Sub
        Catch ex As Exception

            ' The create-archive offer is made only for Err.Number 5 under the JET provider. All
            ' other failures are reported and end with NoArchive set, leaving the archive tables
            ' unfilled.
            If Err.Number = 5 And gs_DataProvider = "JET" Then
                ls_Rest1 = gs_DBDir.Replace(".mdb", ".ar9")
                ls_Message = "BillQuick cannot find your archive file:" & Chr(10)
                ls_Message = ls_Message & ls_Rest1 & Chr(10) & Chr(10)
                ls_Message = ls_Message & "Would you like to create a New Archive file?" & Chr(10)

                MyAccessError = MessageBox.Show(ls_Message, "Create New Archive File?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' 6 is the Yes result of a YesNo message box. Any other answer leaves the archive
                ' absent and sets NoArchive.
                If MyAccessError = 6 Then

                    Dim lCreateStatus As Long
                    Dim ls_AccessError2 As String
                    ls_AccessError2 = Space(255)

                    ' A return of 0 is treated as success. The padded 255-character string is
                    ' passed in for the callee to write an error text into.
                    lCreateStatus = gf_CreateAccessArchive("BQ90", ls_Rest1, ls_AccessError2, System.Windows.Forms.Application.StartupPath)

                    If lCreateStatus = 0 Then
                        MessageBox.Show("Archive Database Created Successfully", gs_BQAPPName, _
                          MessageBoxButtons.OK, MessageBoxIcon.Information)

                        If cnAR3.State = ConnectionState.Closed Then
                            cnAR3.Open()
                        End If

                        ' After creation only the two archive tables are refilled. The
                        ' orphan-project step above is not repeated for a new archive.
                        adapterRestore = New OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project WHERE Project.ClientID NOT IN(SELECT Client.ClientID FROM Client)", cnAR3)
                        adapterRestore.Fill(dsArchiveRestore, "ProjectArchive")

                        adapterRestore = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnAR3)
                        adapterRestore.Fill(dsArchiveRestore, "ClientArchive")

                        If cnAR3.State = ConnectionState.Open Then
                            cnAR3.Close()
                        End If
                    Else
                        'Cancel pressed
                        NoArchive = True
                        Exit Sub

                    End If
                Else
                    'Cancel pressed
                    NoArchive = True
                    Exit Sub
                End If
            Else
                gp_ExceptionHandler(ex, False, True)
                NoArchive = True
            End If

        End Try


    End Sub

    ''' <summary>
    ''' Restores the saved window bounds unless the saved state is "2", in which case the form opens
    ''' maximized. With no saved values the form lands at 0,0 with a size of 696 by 392.
    ''' </summary>
    Private Sub frmArchiveRestore_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
            Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "696")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "392")))
            Application.DoEvents()
        Else
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If

        'Restores AutoFitColumn Setting
        CType(Me.TB.Tools("kAutoFit"), StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "True"))
        Me.Tag = "Archive Restore"

        ' Usage tracking starts only when the global instrumentation object exists.
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)

    End Sub

    ''' <summary>
    ''' Closes the form first and then disposes it. Any exception is routed to the shared handler
    ''' instead of escaping the click.
    ''' </summary>
    Private Sub cmdClose_Click()
        Try
            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every grid row one by one. BeginUpdate and EndUpdate wrap the loop so the grid
    ''' repaints once rather than per row.
    ''' </summary>
    Private Sub cmdSelAll_Click()
        Dim x As Short

        Try
            Cursor.Current = Cursors.WaitCursor
            GridProjCli.BeginUpdate()

            If GridProjCli.Rows.Count > 0 Then

                ' The index is a Short, so the loop relies on the row count staying within that
                ' type's range.
                For x = 0 To GridProjCli.Rows.Count - 1
                    GridProjCli.Rows.Item(x).Selected = True
                Next
            End If
            GridProjCli.EndUpdate()
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.Message, gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' The count is read once before the loop. Each pass clears Rows(0) because unselecting a row
    ''' removes it from Selected.Rows and shifts the rest down. With three selected rows, the loop
    ''' runs three times and each time drops the current first row.
    ''' </summary>
    Private Sub cmdUnselect_Click()
        Dim x As Integer
        Try
            Cursor.Current = Cursors.WaitCursor
            GridProjCli.BeginUpdate()
            For x = 0 To GridProjCli.Selected.Rows.Count - 1
                GridProjCli.Selected.Rows(0).Selected = False
            Next x


            GridProjCli.EndUpdate()
            Application.DoEvents()
            Cursor.Current = Cursors.Default

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Set to True by Intialization whenever the archive tables could not be loaded or created.
    ''' </summary>
    Property NoArchive() As Boolean
        Get
            Return _noArchive
        End Get
        Set(ByVal Value As Boolean)
            _noArchive = Value
        End Set

    End Property

#End Region
#Region "Options"
    ''' <summary>
    ''' In archive mode the grid shows live data: Client when the project option is off and Project
    ''' when it is on. The label reads "Archive Options" either way. Exceptions are swallowed with
    ''' no message.
    ''' </summary>
    Private Sub optArchive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optArchive.Click
        Const ONVALUE As Boolean = True
        Try

            Select Case optProject.Checked
                ' Not ONVALUE is simply False, so this Select Case is a two-way branch on the
                ' checkbox state.
                Case Not ONVALUE
                    GridProjCli.DataSource = Nothing

                    If dsArchiveRestore.Tables("Client") IsNot Nothing Then
                        GridProjCli.DataSource = dsArchiveRestore.Tables("Client")
                    End If
                    lblArchiveRestore.Text = "Archive Options"
                    Application.DoEvents()
                Case ONVALUE
                    GridProjCli.DataSource = Nothing

                    If dsArchiveRestore.Tables("Project") IsNot Nothing Then
                        GridProjCli.DataSource = dsArchiveRestore.Tables("Project")
                    End If
                    lblArchiveRestore.Text = "Archive Options"
                    Application.DoEvents()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Before switching to restore mode, this probes whether the archive's TimeEntry table has any
    ''' rows. That probe sits outside the Try, so a connection or query failure here escapes the
    ''' handler.
    ''' </summary>
    Private Sub optRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRestore.Click
        Dim lb_DataFound As Boolean
        Dim ls_Sql As String
        Dim rs_Data As OleDbDataReader
        Dim cmd As OleDbCommand

        ls_Sql = "SELECT ProjectID "
        ls_Sql = ls_Sql & "FROM TimeEntry "
        If cnAR3.State = ConnectionState.Closed Then
            cnAR3.Open()
        End If

        cmd = New OleDbCommand(ls_Sql, cnAR3)
        rs_Data = cmd.ExecuteReader

        ' Only HasRows is needed, so the reader and connection are closed right away, before the
        ' grid is touched.
        lb_DataFound = rs_Data.HasRows
        rs_Data.Close()
        If cnAR3.State = ConnectionState.Open Then
            cnAR3.Close()
        End If

        Try
            Select Case optProject.Checked
                Case True
                    ' For projects, restore is refused only when ProjectArchive is empty and the
                    ' archive has no time entries. For clients, an empty ClientArchive alone is
                    ' enough to refuse.
                    If dsArchiveRestore.Tables("ProjectArchive").Rows.Count <= 0 And lb_DataFound = False Then
                        MessageBox.Show("There are no " & gs_Project_CusLabels(ModGLabels.Project.Singular) & "s available to Restore. ", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        optRestore.Checked = False
                        ' Reverting to archive mode only happens when the first archive/restore
                        ' permission slot is nonzero. Otherwise neither option ends up checked.
                        If gi_ArchiveRestoreSec(1) <> 0 Then optArchive.Checked = True
                    Else
                        GridProjCli.DataSource = Nothing
                        GridProjCli.DataSource = dsArchiveRestore.Tables("ProjectArchive")
                        lblArchiveRestore.Text = "Restore Options"
                        Application.DoEvents()
                    End If
                Case Else
                    If dsArchiveRestore.Tables("ClientArchive").Rows.Count <= 0 Then
                        MessageBox.Show(" There are no " & gs_Client_CusLabels(ModGLabels.Client.Singular) & "s available to Restore. ", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        optRestore.Checked = False
                        If gi_ArchiveRestoreSec(1) <> 0 Then optArchive.Checked = True
                    Else
                        GridProjCli.DataSource = Nothing
                        GridProjCli.DataSource = dsArchiveRestore.Tables("ClientArchive")
                        lblArchiveRestore.Text = "Restore Options"
                        Application.DoEvents()
                    End If
            End Select

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            optRestore.Checked = False
            If gi_ArchiveRestoreSec(1) <> 0 Then optArchive.Checked = True
        End Try
    End Sub

    ''' <summary>
    ''' Switching to clients shows ClientArchive in restore mode and live Client in archive mode. If
    ''' the archive list is empty, the form drops back to archive mode. lblOption1 turns red to mark
    ''' the client side as active.
    ''' </summary>
    Private Sub optClient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optClient.Click
        Const ONVALUE As Boolean = True
        Try

            ' Unlike optRestore_Click, the fallback here re-checks optArchive without consulting
            ' gi_ArchiveRestoreSec.
            Select Case optArchive.Checked
                Case Not ONVALUE
                    If dsArchiveRestore.Tables("ClientArchive").Rows.Count <= 0 Then
                        MessageBox.Show("There are no " & gs_Client_CusLabels(ModGLabels.Client.Singular) & "s available to Restore. ", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        optRestore.Checked = False
                        optArchive.Checked = True
                    Else
                        GridProjCli.DataSource = Nothing
                        GridProjCli.DataSource = dsArchiveRestore.Tables("ClientArchive")
                        lblArchiveRestore.Text = "Restore Options"
                        Application.DoEvents()
                    End If
                Case ONVALUE
                    GridProjCli.DataSource = Nothing
                    GridProjCli.DataSource = dsArchiveRestore.Tables("Client")
                    Application.DoEvents()
            End Select
            lblOption1.ForeColor = System.Drawing.Color.Red
            lblOption2.ForeColor = System.Drawing.SystemColors.ControlText

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of optClient_Click for projects. It shows ProjectArchive in restore mode and live
    ''' Project in archive mode, and marks lblOption2 in red.
    ''' </summary>
    Private Sub optProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optProject.Click
        Const ONVALUE As Boolean = True
        Try

            Select Case optArchive.Checked
                Case Not ONVALUE
                    If dsArchiveRestore.Tables("ProjectArchive").Rows.Count <= 0 Then
                        MessageBox.Show(" There are no " & gs_Project_CusLabels(ModGLabels.Project.Singular) & " records in the Archive file ", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        optRestore.Checked = False
                        ' Falls back to archive mode only when the archive permission slot allows
                        ' it, matching optRestore_Click.
                        If gi_ArchiveRestoreSec(1) <> 0 Then
                            optArchive.Checked = True
                        End If
                    Else
                        GridProjCli.DataSource = Nothing
                        GridProjCli.DataSource = dsArchiveRestore.Tables("ProjectArchive")
                        lblArchiveRestore.Text = "Restore Options"
                        Application.DoEvents()
                    End If
                Case ONVALUE
                    GridProjCli.DataSource = Nothing
                    GridProjCli.DataSource = dsArchiveRestore.Tables("Project")
            End Select
            lblOption2.ForeColor = System.Drawing.Color.Red
            lblOption1.ForeColor = System.Drawing.SystemColors.ControlText

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
#End Region
#Region "Event Handlers"
    ''' <summary>
    ''' Nothing runs until at least one grid row is selected. The checked option picks restore or
    ''' archive, and each path runs only if its option button is enabled.
    ''' </summary>
    Private Sub cmdBegin_Click()
        Const ONVALUE As Boolean = True
        Cursor.Current = Cursors.WaitCursor
        Try
            If GridProjCli.Selected.Rows.Count > 0 Then
                'select the kind of button pressed
                Select Case optArchive.Checked
                    Case Not ONVALUE
                        If optRestore.Enabled = True Then
                            Cursor.Current = Cursors.WaitCursor
                            fp_BeginRestore()
                            Cursor.Current = Cursors.Default
                            ' fi_DataRestored is raised only when the restore finished without the
                            ' shared cancel flag being set.
                            If gb_CancelPressed = False Then fi_DataRestored = True
                        End If
                    Case ONVALUE
                        If optArchive.Enabled = True Then
                            Cursor.Current = Cursors.WaitCursor
                            fp_BeginArchive()
                            Cursor.Current = Cursors.Default
                        End If
                End Select
            Else
                MsgBox("Please select row in the grid.", MsgBoxStyle.Information, "Message")
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Routes to the client archive when the client option is checked. Otherwise it runs the
    ''' project archive without arguments.
    ''' </summary>
    Private Sub fp_BeginArchive()

        Dim lb_Return As Boolean
        Try

            'select the kind of button pressed
            Select Case optClient.Checked
                Case True
                    Cursor.Current = Cursors.WaitCursor
                    lb_Return = ff_ArchiveClients()
                    Cursor.Current = Cursors.Default
                Case Else
                    Cursor.Current = Cursors.WaitCursor
                    lb_Return = ff_ArchiveProject()
                    Cursor.Current = Cursors.Default
            End Select

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' Archives the selected clients step by step behind a progress form. It copies dependent
    ''' records first (projects, expenses, time, transactions, invoice and billing details, groups,
    ''' payments) and the client and contact rows last. Each step runs only while gb_CancelPressed
    ''' is still False, so a cancel skips every later step.
    ''' </summary>
    Private Function ff_ArchiveClients() As Boolean
        Dim objFrmProgress As msgForm

        objFrmProgress = New msgForm
        Cursor.Current = Cursors.WaitCursor
        Dim liCount As Long
        Try

            ff_ArchiveClients = False
            liCount = GridProjCli.Selected.Rows.Count

            With objFrmProgress
                ' The progress bar is hidden and the text panels are shown, because progress is
                ' reported through the form's text fields rather than a percentage.
                .pbProg.Visible = False 'this is an indeterminate control
                .Pnl2.Visible = True
                .cmdCancel.BringToFront()
                .Text2.Visible = True
                .txtProg.Visible = True
                .Text1.Text = "Archiving Data..."

                .MdiParent = frmMain.DefInstance
                .Show()
            End With
            Me.Refresh()
            objFrmProgress.Refresh()
            ' The shared cancel flag is reset before the first step, so a cancel left over from an
            ' earlier run cannot block this one.
            gb_CancelPressed = False

            If gb_CancelPressed = False Then
                ff_ArchiveProject("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveExpenseLog("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveTimeEntry("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveTransactionTable("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveManInvDetail("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveBillingScheduleDetail("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveProjectGroupDetail("Client", objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchivePayment(objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveClientGroupDetail(objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveClient(objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ff_ArchiveClientContact(objFrmProgress)
            End If

            If gb_CancelPressed = False Then
                ' Cancel is disabled while records are removed from the live file, so this phase
                ' cannot be interrupted halfway. The button is re-enabled afterwards.
                objFrmProgress.Text1.Text = "Removing records from Data File..."
                objFrmProgress.cmdCancel.Enabled = False
                ff_deleteAfterArchive(objFrmProgress)
                objFrmProgress.cmdCancel.Enabled = True
            End If

            ' On success a confirmation is shown. If any step was cancelled,
            ' ff_DeleteRestoreClients is called instead with the same progress form.
            If gb_CancelPressed = False Then
                System.Windows.Forms.MessageBox.Show("Data Archiving was Successful ", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ff_DeleteRestoreClients(objFrmProgress)
            End If

            'Clear the Clients and ClientArchive tables
            If dsArchiveRestore.Tables("Client") IsNot Nothing Then
                dsArchiveRestore.Tables("Client").Clear()
            End If
            adapterProjCli = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnGlobal)
            adapterProjCli.Fill(dsArchiveRestore, "Client")
            GridProjCli.Refresh()

            If dsArchiveRestore.Tables("ClientArchive") IsNot Nothing Then
                dsArchiveRestore.Tables("ClientArchive").Clear()
            End If
            adapterRestore = New OleDbDataAdapter("SELECT ClientID, ClientFName, ClientLName, ClientCompany FROM Client", cnAR3)
            adapterRestore.Fill(dsArchiveRestore, "ClientArchive")
            GridProjCli.Refresh()

            Application.DoEvents()

            ' Returns True whenever this point is reached, including after a cancel. It then
            ' disposes the progress form, resets the cancel flag and closes the other MDI windows.
            ff_ArchiveClients = True
            objFrmProgress.Dispose()
            gb_CancelPressed = False
            CloseForms()
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' On an exception the progress form is still disposed, and the function returns its
            ' default of False.
            gp_ExceptionHandler(ex, False, True)
            objFrmProgress.Dispose()
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Closes and disposes every MDI child of the main form except this one and the four navigation
    ''' forms listed by name. Any error while closing is ignored.
    ''' </summary>
    Private Sub CloseForms()
        Dim openForm As Form
        Try
            Dim forms() As Form
            ' The children are copied into an array first, so closing forms does not change the
            ' collection being walked.
            forms = frmMain.DefInstance.MdiChildren
            For Each openForm In forms
                If openForm.Name = "frmArchiveRestore" Or openForm.Name = "frmNavCompany" Or openForm.Name = "frmNavTE" Or openForm.Name = "frmNavBM" Or openForm.Name = "frmNavBilling" Then
                Else
                    openForm.Close()
                    openForm.Dispose()
                    openForm.Close()
                End If
            Next openForm
            forms = Nothing
            openForm = Nothing
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
