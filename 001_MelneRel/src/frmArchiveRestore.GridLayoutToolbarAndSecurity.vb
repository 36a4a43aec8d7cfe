' Sets up the archive/restore form's client-or-project grid, decides which archive and restore
' options the current user may use, builds the option texts from custom entity labels, and routes
' toolbar clicks and keys to the form's command handlers. The grid layout handler has three paths:
' client mode, project archive mode and project restore mode. Only project restore mode reads
' data, filling the "ProjectArchive" table over cnAR3 and looking each orphaned project up over
' cnGlobal. The grid and option captions come from fs_ClientName, fs_ProjectName, fs_TimeEntryName
' and fs_ExpenseLogName, which fp_DisplayCustomLabels overwrites whenever a custom label is set.
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.CrystalReports
Imports BQCompanyWiz90.CompanyWiz
Imports System.Runtime.InteropServices
Partial Public Class frmArchiveRestore
    Inherits System.Windows.Forms.Form
    'Client , Project , Time Entry and Expanse Log Custom labels
    Private Sub GridProjCli_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles GridProjCli.InitializeLayout
        Dim cmAT5 As OleDbCommand
        Dim rsAT5 As OleDbDataReader = Nothing
        Dim rsAT2 As OleDbDataReader = Nothing
        Dim cmAT2 As OleDbCommand
        Dim li_Index As Integer
        Dim ls_Select As String
        Dim ls_sql As String
        Dim drRestore As DataRow
        Dim cmAT6 As OleDbCommand = Nothing
        Try
            ' Client mode shows four fixed captions and leaves the whole grid read-only; every
            ' other mode is treated as project mode.
            If optClient.Checked = True Then
                GridProjCli.DisplayLayout.Bands(0).HeaderVisible = True
                GridProjCli.DisplayLayout.Bands(0).Header.Caption = fs_ClientName
                GridProjCli.DisplayLayout.Bands(0).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                GridProjCli.DisplayLayout.Bands(0).Columns(0).Header.Caption = "ID"
                GridProjCli.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                GridProjCli.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"
                GridProjCli.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Company"
                GridProjCli.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            Else
                GridProjCli.DisplayLayout.Bands(0).HeaderVisible = True
                GridProjCli.DisplayLayout.Bands(0).Header.Caption = fs_ProjectName
                GridProjCli.DisplayLayout.Bands(0).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                GridProjCli.DisplayLayout.Bands(0).Columns(0).Header.Caption = "ID"
                GridProjCli.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Name"
                GridProjCli.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Status"
                ' The check column exists only in project mode and is not bound to any data
                ' column, so its values live in the grid alone.
                GridProjCli.DisplayLayout.Bands(0).Columns.Add("colCheck", "Billed TE/EL only")
                GridProjCli.DisplayLayout.Bands(0).Columns("colCheck").DataType = Type.GetType("System.Boolean")
                GridProjCli.DisplayLayout.Bands(0).Columns("colCheck").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

                ' Updates are switched on only while the restore rows are added and flagged, then
                ' switched off again after the loop.
                If optRestore.Checked = True Then
                    GridProjCli.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True

                    If cnAR3.State = ConnectionState.Closed Then cnAR3.Open() ' open the connection.
                    ' Clearing the table first stops a repeated layout pass from stacking
                    ' duplicate rows on top of the earlier fill.
                    If dsArchiveRestore.Tables("ProjectArchive") IsNot Nothing Then dsArchiveRestore.Tables("ProjectArchive").Clear() ' clear the dataset.
                    ' Selects projects whose client no longer exists in the cnAR3 database.
                    adapterRestore = New OleDbDataAdapter("SELECT ProjectID, ProjectName, ProjectStatus FROM Project " & _
                                                     " WHERE Project.ClientID NOT IN" & _
                                                     "(SELECT Client.ClientID FROM Client)", cnAR3) ' instantiate the dataadapter object.
                    adapterRestore.Fill(dsArchiveRestore, "ProjectArchive") ' add the datatable to the dataset.

                    ' Finds project IDs that time entries or expense logs still use but that have
                    ' no Project row in cnAR3. UNION merges the two lists, so an ID found in both
                    ' tables is returned once.
                    ls_sql = "SELECT TimeEntry.ProjectID FROM TimeEntry "
                    ls_sql &= "LEFT JOIN Project ON (TimeEntry.ProjectID = Project.ProjectID) "
                    ls_sql &= "WHERE (Project.ProjectID IS NULL) GROUP BY TimeEntry.ProjectID "
                    ls_sql &= "UNION SELECT ExpenseLog.ProjectID FROM ExpenseLog "
                    ls_sql &= "LEFT JOIN Project ON (ExpenseLog.ProjectID = Project.ProjectID) "
                    ls_sql &= "WHERE (Project.ProjectID IS NULL) GROUP BY ExpenseLog.ProjectID;"

                    cmAT5 = New OleDbCommand(ls_sql, cnAR3)
                    rsAT5 = cmAT5.ExecuteReader()

                    ' New rows are indexed from the current grid row count, so the code depends on
                    ' each added DataRow appearing as the next grid row. For example, if the fill
                    ' above returned 3 projects, the first orphan becomes grid row 3 and gets its
                    ' check set there.
                    li_Index = GridProjCli.Rows.Count

                    While rsAT5.Read()
                        drRestore = dsArchiveRestore.Tables("ProjectArchive").NewRow()
                        ' The project details come from cnGlobal, not cnAR3. OleDb binds "?" by
                        ' position, so the "@ProjectID" name does not matter. GetString requires
                        ' ProjectID to be a text column.
                        ls_Select = "SELECT ProjectID, ProjectName, ProjectStatus FROM Project WHERE ProjectID=?"
                        cmAT6 = New OleDbCommand(ls_Select, cnGlobal)
                        cmAT6.Parameters.AddWithValue("@ProjectID", rsAT5.GetString(0))
                        rsAT2 = cmAT6.ExecuteReader()
                        ' If the lookup finds no project, the new row is still added with empty
                        ' fields. If it finds several, the last one read wins.
                        While rsAT2.Read
                            drRestore(0) = rsAT2.GetString(0)
                            drRestore(1) = rsAT2.GetString(1)
                            drRestore(2) = rsAT2.GetString(2)
                        End While
                        rsAT2.Close()
                        dsArchiveRestore.Tables("ProjectArchive").Rows.Add(drRestore)
                        ' Orphans found this way are flagged as billed-only time entries and
                        ' expense logs; rows from the first fill keep an empty check.
                        GridProjCli.Rows(li_Index).Cells("colCheck").Value = "TRUE"
                        li_Index = li_Index + 1
                        cmAT6.Dispose()
                    End While
                    rsAT5.Close()
                    If cnAR3.State = ConnectionState.Open Then cnAR3.Close()
                    GridProjCli.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                Else
                    ' Archive mode lets the user tick only the check column; ID, name and status
                    ' stay read-only.
                    GridProjCli.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
                    GridProjCli.DisplayLayout.Bands(0).Columns(0).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    GridProjCli.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    GridProjCli.DisplayLayout.Bands(0).Columns(2).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    GridProjCli.DisplayLayout.Bands(0).Columns("colCheck").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                End If
            End If

            GridProjCli.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            GridProjCli.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            GridProjCli.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

            gp_SetColorScheme(sender, False, False, True, True, 10, 0)

            ' The column count passed here includes colCheck in project mode, so it is one higher
            ' than in client mode.
            gp_GetPreferences(Me.Name, GridProjCli, CShort(GridProjCli.DisplayLayout.Bands(0).Columns.Count), False, False)

            ' Extended selection allows several rows to be picked for the select-all and unselect
            ' commands.
            GridProjCli.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Catch ex As Exception
            ' The handler reports the error first, then closes whichever readers, command and
            ' cnAR3 connection are still open, because a failure inside the loop skips the normal
            ' close calls.
            gp_ExceptionHandler(ex, False, True)
            If rsAT5 IsNot Nothing Then rsAT5.Close() : rsAT5 = Nothing
            If rsAT2 IsNot Nothing Then rsAT2.Close() : rsAT2 = Nothing
            If cmAT6 IsNot Nothing Then cmAT6.Dispose() : cmAT6 = Nothing
            If cnAR3.State = ConnectionState.Open Then cnAR3.Close()
        End Try
    End Sub
    Private Sub cmdHelp_Click()
        ' Uses the older On Error style; any failure opening help topic 162 is passed to
        ' gp_ErrHandler instead of being thrown.
        On Error GoTo L0
        gp_ShowHelp(162, Me)
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmEmp_cmdhelp_Click()", False, False)
    End Sub
    ''' <summary>
    ''' Index 0 of gi_ArchiveRestoreSec grants access to the screen, index 1 to archiving and index
    ''' 2 to restoring; a value of 0 denies that right.
    ''' </summary>
    Private Sub fp_SetArchiveRestoreSecurity()
        ' The supervisor user, compared without regard to case or padding, gets every right, and
        ' so does everyone when security is off.
        If gs_UserID.Trim.ToUpper = "SUPERVISOR" Or Not gb_SecurityOn Then
            gi_ArchiveRestoreSec(0) = 1
            gi_ArchiveRestoreSec(1) = 1
            gi_ArchiveRestoreSec(2) = 1
        Else
            If gi_ArchiveRestoreSec(0) = 0 Then
                MessageBox.Show("You do not have permission to archive restore screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' _NoRecords is set and CustomException is thrown so that whatever caller catches
                ' it can stop the form from opening.
                _NoRecords = True
                Throw New CustomException
            End If
            If gi_ArchiveRestoreSec(1) = 0 Then
                optArchive.Checked = False
                optArchive.Enabled = False
            Else
                optArchive.Checked = True
                optArchive.Enabled = True
            End If
            If gi_ArchiveRestoreSec(2) = 0 Then
                optRestore.Checked = False
                optRestore.Enabled = False
            Else
                ' Restore is only enabled here, never checked, so archive stays the default choice
                ' when both are allowed.
                optRestore.Enabled = True
            End If
            ' With neither right granted there is nothing to run, so the Begin tool is disabled.
            If gi_ArchiveRestoreSec(1) = 0 And gi_ArchiveRestoreSec(2) = 0 Then
                TB.Tools("kBegin").SharedProps.Enabled = False
            End If
        End If
    End Sub
    Private Sub fp_DisplayCustomLabels()
        Try
            ' Each name is replaced only when its custom label is non-null and not blank;
            ' otherwise the current value stays.
            If Not gs_Client_CusLabels(0) Is Nothing AndAlso gs_Client_CusLabels(0).Trim <> "" Then
                fs_ClientName = gs_Client_CusLabels(0)
            End If

            If Not gs_Project_CusLabels(0) Is Nothing AndAlso gs_Project_CusLabels(0).Trim <> "" Then
                fs_ProjectName = gs_Project_CusLabels(0)
            End If

            If Not gs_TimeEntry_CusLabels(0) Is Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then
                fs_TimeEntryName = gs_TimeEntry_CusLabels(0)
            End If

            If Not gs_ExpenseLog_CusLabels(0) Is Nothing AndAlso gs_ExpenseLog_CusLabels(0).Trim <> "" Then
                fs_ExpenseLogName = gs_ExpenseLog_CusLabels(0)
            End If
            ' With labels "Customer", "Job", "Timesheet" and "Expense", this reads "Customer and
            ' all their Job, Expense, Invoices, Timesheet, Payments, and Billing schedule."
            optClient.Text = fs_ClientName + " and all their " + fs_ProjectName + ", " + fs_ExpenseLogName + ", Invoices, " + fs_TimeEntryName + ", Payments, and Billing schedule."

            optProject.Text = fs_ProjectName + " and related " + fs_TimeEntryName + ", " + fs_ExpenseLogName + ", Invoices, and Billing schedule."

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' This toolbar uses plain keys such as "Begin", unlike the "k"-prefixed keys handled by
    ''' TB_ToolClick, but both lead to the same command handlers.
    ''' </summary>
    Private Sub tbrAR_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrAR.ToolClick
        Dim lsPath As String
        Select Case e.Tool.Key
            Case "Begin"
                cmdBegin_Click()
            Case "Sel All"
                cmdSelAll_Click()
            Case "Unselect"
                cmdUnselect_Click()
            Case "Send to Excel"
                ' An empty path from gp_SendToExcel means nothing was exported, so no file is
                ' opened.
                lsPath = gp_SendToExcel(GridProjCli)
                If lsPath <> "" Then
                    gp_Navigate(Me, lsPath)
                End If
        End Select
    End Sub
    Private Sub chkAutoFitColumns_CheckedChanged()
        Dim blnAutoFit As Boolean
        ' Reads the toggle state of the kAutoFit button rather than a checkbox, so it must run
        ' after the click has changed that state.
        blnAutoFit = CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If blnAutoFit = True Then
            GridProjCli.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            GridProjCli.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kBegin"
                cmdBegin_Click()
            Case "kSelectAll"
                cmdSelAll_Click()
            Case "kUnSelect"
                cmdUnselect_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()
            Case "kGo"
                txtIDSearch_Leave()
        End Select
    End Sub
    Private Sub TB_ToolKeyPress(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyPressEventArgs) Handles TB.ToolKeyPress
        If e.Tool.Key = "kSearch" Then
            ' Enter (13) or Tab (9) in the search box runs the same ID search as the Go button.
            If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Then
                txtIDSearch_Leave()
            End If
        End If
    End Sub
    Private Sub lnkHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' Opens the help menu just below and to the right of the link's top-left corner.
        cmHelp.Show(lnkHelp, New System.Drawing.Point(3, 15))
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        gp_ShowHelp(143, Me)
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        gp_ShowHelp(337, Me)
    End Sub
    Private Sub GroupArchiceRestore_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupArchiceRestore.Enter

    End Sub
    ''' <summary>
    ''' Mirrors the Win32 MINMAXINFO layout: five points in the order reserved, maximized size,
    ''' maximized position, minimum tracking size and maximum tracking size. Its field order must
    ''' match that layout for it to marshal correctly.
    ''' </summary>
    Public Structure MINMAXINFO
        Public ptReserved As POINTAPI
        Public ptMaxSize As POINTAPI
        Public ptMaxPosition As POINTAPI
        Public ptMinTrackSize As POINTAPI
        Public ptMaxTrackSize As POINTAPI
    End Structure
    ''' <summary>
    ''' Two 32-bit integers matching the Win32 POINT layout, x first.
    ''' </summary>
    Public Structure POINTAPI
        Public x As Integer
        Public y As Integer
    End Structure
End Class
