Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The project screen: lists the projects, finds one by its ID (code:phase), and adds, changes,
''' saves and deletes them.
''' </summary>
Partial Public Class frmProject
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmProject
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Shared by every instance and set only by ff_SetProjSecurity; until that runs it is False,
    ''' and DefInstance then disposes the form it has just built and returns Nothing.
    ''' </summary>
    Private Shared fbAllowRead As Boolean

    ''' <summary>
    ''' Holds the single table "Projects", which fp_PopulateGrid refills; the grid shows its
    ''' DefaultView, while the boxes use a separate DataView over the same table.
    ''' </summary>
    Friend dsProject As New DataSet()
    ''' <summary>
    ''' Manager of the boxes' own DataView. It stays Nothing until fp_BindControls first runs, which
    ''' is why most handlers check it before use.
    ''' </summary>
    Private ProjCrcyMgr As CurrencyManager
    Private fo_CmdBuilder As OleDbCommandBuilder
    ''' <summary>
    ''' The three permission flags start as True and are handed to gf_ScreenRights together with the
    ''' read flag in ff_SetProjSecurity.
    ''' </summary>
    Private fbAllowAddNew As Boolean = True
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    ''' <summary>
    ''' True from cmdNew_Click's AddNew until a successful save, a cancel or a refill of the grid;
    ''' while it is set the ID boxes are editable and the grid is locked.
    ''' </summary>
    Private fi_AddNew As Boolean
    ''' <summary>
    ''' Appended after "WHERE (1 = 1)", so any text it holds has to begin with a joining keyword
    ''' such as AND; fs_FilterValues collects the matching values.
    ''' </summary>
    Private fs_FilterString As String = ""
    Private fs_FilterValues As New List(Of String)

    Public Shared Property DefInstance() As frmProject
        Get
            ' A disposed form, such as one closed earlier, is replaced with a fresh one instead of
            ' being handed out again.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmProject()
                m_InitializingDefInstance = False
            End If
            ' Without read permission the screen is not handed out.
            If Not fbAllowRead Then
                ' This also disposes a form that was built a moment earlier in this same call.
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
            End If
            ' Assigning to the property name sets the getter's return value, which is Nothing when
            ' reading is not allowed.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmProject)
            ' The setter replaces the instance without any permission check.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Project security flags: 0 read, 1 modify, 2 delete, 3 add new.</summary>
    Private Function ff_SetProjSecurity() As Boolean
        ' The read right is kept in the shared flag so that DefInstance can see it.
        fbAllowRead = mdlScreenTools.gf_ScreenRights(gi_ProjectSec, 16, fbAllowUpdate, fbAllowDelete, fbAllowAddNew)
        Return fbAllowRead
    End Function

    Private Sub subInitializeForm()
        ' Without read permission nothing is loaded, so the lists and the grid stay empty.
        If Not ff_SetProjSecurity() Then Exit Sub
        ' Custom labels are applied only when the project label is non-blank; the client label is
        ' then used even if it is blank.
        If gs_Project_CusLabels(0) IsNot Nothing AndAlso gs_Project_CusLabels(0).Trim <> "" Then
            Me.Text = gs_Project_CusLabels(0)
            lblCode.Text = gs_Project_CusLabels(0) & " ID:"
            lblClient.Text = gs_Client_CusLabels(0) & ":"
        End If
        Try
            ' The global connection is prepared before each query that uses cnGlobal.
            gp_cnGlobal(True)
            ' If loading clients fails, the error is reported and setup goes on to the manager
            ' list and the grid.
            cmbClient.DataSource = gf_GetDataTable("SELECT ClientID, ClientCompany FROM Client ORDER BY ClientID", cnGlobal)
            cmbClient.DisplayMember = "ClientID"
            ' Both members are ClientID, so the box shows the ID and SelectedValue matches the
            ' ClientID column bound in fp_BindControls.
            cmbClient.ValueMember = "ClientID"
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        ' The Boolean result is ignored here; a failure has already been reported inside.
        funFillEmpCbo()
        fp_PopulateGrid()
    End Sub

    ''' <summary>Fills the manager list with the active employees.</summary>
    Public Function funFillEmpCbo() As Boolean
        Try
            gp_cnGlobal(True)
            ' Only active employees whose IsSub is 0 or NULL are offered, so a project whose
            ' manager is not among them has no matching list entry.
            cmbManager.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpLName FROM Employee WHERE Status = 'Active' AND (IsSub = 0 OR IsSub IS NULL) ORDER BY EmployeeID", cnGlobal)
            cmbManager.DisplayMember = "EmployeeID"
            cmbManager.ValueMember = "EmployeeID"
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>Reads the projects that the filter lets through and shows them.</summary>
    Public Sub fp_PopulateGrid()
        Try
            ' The wait cursor is reset in Finally, so a failed fill does not leave it showing.
            Cursor.Current = Cursors.WaitCursor
            ' "(1 = 1)" lets the filter text be appended as-is; it may be empty, which lists every
            ' project.
            mdlScreenTools.gp_FillTable(OleDbDataAdapter1, fo_CmdBuilder, "SELECT * FROM Project WHERE (1 = 1)" & fs_FilterString & " ORDER BY ProjectID", fs_FilterValues, dsProject, "Projects")
            ' The grid is given the view only once; later refills change the same table underneath
            ' it.
            If gridProject.DataSource Is Nothing Then gridProject.DataSource = dsProject.Tables("Projects").DefaultView
            fp_BindControls()
            ' A refill ends any add-new state.
            fi_AddNew = False
            subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub fp_BindControls()
        ' Bindings are made once; every later refill returns here because txtCode is already
        ' bound.
        If txtCode.DataBindings.Count > 0 Then Exit Sub
        ' The boxes show their own view of the rows, so a new row stays out of the grid until it is saved.
        Dim dv As New DataView(dsProject.Tables("Projects"))
        mdlScreenTools.gp_Bind(txtCode, "Text", dv, "ProjectCode")
        mdlScreenTools.gp_Bind(txtPhase, "Text", dv, "ProjectPhase")
        mdlScreenTools.gp_Bind(txtName, "Text", dv, "ProjectName")
        mdlScreenTools.gp_Bind(cmbClient, "SelectedValue", dv, "ClientID")
        mdlScreenTools.gp_Bind(cmbManager, "SelectedValue", dv, "EmployeeID")
        mdlScreenTools.gp_Bind(cmbStatus, "Text", dv, "ProjectStatus")
        mdlScreenTools.gp_Bind(mskContractAmt, "Text", dv, "ProjectConAmt")
        mdlScreenTools.gp_Bind(txtOther1, "Text", dv, "ProjectOther1")
        ' Because this manager is not the grid's, the grid and the boxes keep separate positions,
        ' and fp_ShowRow has to translate between them.
        ProjCrcyMgr = CType(Me.BindingContext(dv), CurrencyManager)
    End Sub

    ''' <summary>Record tools and the ID boxes follow the rows, the add-new state and the permissions.</summary>
    Private Sub subEnableDisable()
        ' False before the first binding and when the filter leaves no rows.
        Dim lbHasRows As Boolean = ProjCrcyMgr IsNot Nothing AndAlso ProjCrcyMgr.Count > 0
        mdlScreenTools.gp_EnableRecordTools(TB, lbHasRows, fi_AddNew, fbAllowAddNew, fbAllowUpdate, fbAllowDelete)
        pnlDetail.Enabled = lbHasRows Or fi_AddNew
        ' Locking the grid during an add keeps row activation from moving away from the pending
        ' new row.
        gridProject.Enabled = Not fi_AddNew
        ' The ID boxes are editable only for a new row, since ProjectID is built from them only
        ' when a new row is saved.
        txtCode.ReadOnly = Not fi_AddNew
        txtPhase.ReadOnly = Not fi_AddNew
        txtCode.BackColor = IIf(fi_AddNew, System.Drawing.Color.White, System.Drawing.Color.AliceBlue)
        txtPhase.BackColor = txtCode.BackColor
    End Sub

    ''' <summary>Moves to the project whose ID is in the search box.</summary>
    Public Function fp_FindRow() As Boolean
        Dim lsID As String = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim
        ' An empty search box or a screen that is not yet bound finds nothing.
        If lsID = "" Or ProjCrcyMgr Is Nothing Then Return False
        Dim lGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow = mdlScreenTools.gf_ActivateRow(gridProject, lsID, "ProjectID")
        If lGridRow Is Nothing Then Return False
        fp_ShowRow(lGridRow)
        Return True
    End Function

    ''' <summary>
    ''' Finds the project named in the search box; one that the filter hides is found after the
    ''' filter is turned off.
    ''' </summary>
    Public Sub txtIDSearch_Validating()
        ' When the visible list already holds the ID, nothing more is done.
        If fp_FindRow() Then Exit Sub
        ' With no filter, a missing ID simply stays not found, and the second result is not
        ' checked.
        If fs_FilterString <> "" Then
            ' Unchecking the button first makes fp_SetFilters(False) build an empty filter and
            ' reload every project.
            CType(TB.Tools("kFilters"), StateButtonTool).Checked = False
            fp_SetFilters(False)
            fp_FindRow()
        End If
    End Sub

    ''' <summary>
    ''' Applies the project filter saved by the filter screen (its project, client and manager
    ''' lists) or, when the filter is off, lists every project.
    ''' </summary>
    Friend Sub fp_SetFilters(ByVal blnRefresh As Boolean)
        ' True forces the filter on; False keeps whatever state the button already has.
        If blnRefresh Then CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
        fs_FilterString = ""
        ' Both are cleared so that values from an earlier filter do not build up.
        fs_FilterValues.Clear()
        If CType(TB.Tools("kFilters"), StateButtonTool).Checked Then
            ' The project, client and manager pieces are joined in that order, and the same list
            ' collects values for all three.
            fs_FilterString = mdlScreenTools.gf_FilterIn("frmProject", "ProjectProjectCheckBox", "ProjectUltraGrid", "ProjectID", fs_FilterValues) _
                & mdlScreenTools.gf_FilterIn("frmProject", "ProjectClientCheckBox", "ClientUltraGrid", "ClientID", fs_FilterValues) _
                & mdlScreenTools.gf_FilterIn("frmProject", "ProjectManagerCheckBox", "ManagerUltraGrid", "EmployeeID", fs_FilterValues)
        End If
        ' The grid is reloaded whether the filter is on or off.
        fp_PopulateGrid()
    End Sub

    Public Sub cmdNew_Click()
        ' A second press during an add, or a press without add permission, is ignored.
        If fi_AddNew Or Not fbAllowAddNew Then Exit Sub
        Try
            ' Offers to save edits of the shown record before the new row replaces it.
            fp_CheckForChanges()
            ' Set first, so the grid's row change does not end the new row's edit.
            fi_AddNew = True
            ' The new row stays pending in the boxes' view until it is saved or cancelled.
            ProjCrcyMgr.AddNew()
            Dim drv As DataRowView = CType(ProjCrcyMgr.Current, DataRowView)
            drv("ProjectStatus") = "Active"
            drv("ProjectIsPhase") = 0
            drv("ProjectStartDate") = Today
            ' Refresh pushes the default values into the bound boxes.
            ProjCrcyMgr.Refresh()
            subEnableDisable()
            txtCode.Focus()
        Catch ex As Exception
            ' Resets the flag so the screen is not left locked in add mode.
            fi_AddNew = False
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdCancel_Click()
        If Not fi_AddNew Then Exit Sub
        ' Cancelling the pending edit discards the unsaved new row.
        ProjCrcyMgr.CancelCurrentEdit()
        fi_AddNew = False
        subEnableDisable()
    End Sub

    ''' <summary>ID and client are required; a new ID (code:phase) may not be taken.</summary>
    Private Function ff_CheckCriticalFields() As Boolean
        ' The trimmed text is written back so that it is the value checked and saved.
        txtCode.Text = txtCode.Text.Trim()
        txtPhase.Text = txtPhase.Text.Trim()
        ' Checks run in order, and only the first failure is shown.
        If txtCode.Text = "" Then
            MessageBox.Show(gs_Project_CusLabels(0) & " ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCode.Focus()
            Return False
        ElseIf txtCode.Text = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for " & gs_BQAPPName, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCode.Text = ""
            txtCode.Focus()
            Return False
        ElseIf cmbClient.SelectedValue Is Nothing OrElse IsDBNull(cmbClient.SelectedValue) Then
            MessageBox.Show(gs_Client_CusLabels(0) & " ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            cmbClient.Focus()
            Return False
        ElseIf fi_AddNew AndAlso mdlScreenTools.gf_IDExists("Project", "ProjectID", txtCode.Text & ":" & txtPhase.Text) Then
            MessageBox.Show("The ID " & txtCode.Text & ":" & txtPhase.Text & " already exists. Please enter a different ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCode.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub cmdUpdate_Click()
        If ProjCrcyMgr Is Nothing OrElse ProjCrcyMgr.Count = 0 Then Exit Sub
        ' Without update permission even a newly added row cannot be saved.
        If Not fbAllowUpdate Then Exit Sub
        If Not ff_CheckCriticalFields() Then Exit Sub
        Try
            ' Project IDs take the form code:phase.
            If fi_AddNew Then CType(ProjCrcyMgr.Current, DataRowView)("ProjectID") = txtCode.Text & ":" & txtPhase.Text
            mdlScreenTools.gp_SaveCurrent(ProjCrcyMgr, dsProject, "Projects", OleDbDataAdapter1, "ProjectID", "Project", fi_AddNew)
            ' Cleared only after a successful save; if saving throws, the screen stays in add mode
            ' so the entry can be corrected.
            fi_AddNew = False
            subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Offers to save edits of the current project before another one is shown.</summary>
    Private Sub fp_CheckForChanges()
        ' Called before a new row is added, before another grid row is shown, and when the form
        ' closes.
        mdlScreenTools.gp_OfferSave(ProjCrcyMgr, dsProject, "Projects", OleDbDataAdapter1, fbAllowUpdate)
    End Sub

    ''' <summary>Deletes the current project after asking; one that has time or expenses stays.</summary>
    Private Sub cmdDelete_Click()
        ' A pending new row is not deleted here; it is removed with Cancel.
        If ProjCrcyMgr Is Nothing OrElse ProjCrcyMgr.Count = 0 Or fi_AddNew Then Exit Sub
        Try
            ' The extra statement removes the project's ProjectGroupDetail rows, and the tools are
            ' refreshed only when the delete reports success.
            If mdlScreenTools.gf_DeleteCurrent(ProjCrcyMgr, dsProject, "Projects", OleDbDataAdapter1, "ProjectID", gs_Project_CusLabels(0), "DELETE FROM ProjectGroupDetail WHERE ProjectID = ?", "Project") Then subEnableDisable()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kSave" : cmdUpdate_Click()
            Case "kCancel" : cmdCancel_Click()
            Case "kDelete" : cmdDelete_Click()
            Case "kGo" : txtIDSearch_Validating()
            Case "kFilters" : fp_SetFilters(False)
            Case "kSetFilter" : mdlScreenTools.gp_ShowFilter(Me, TB)
            Case "kBatchChange"
                ' The selected projects or a project group changed together, as on the client screen.
                If Not gb_NonMdi Then frmProjectChg.DefInstance.MdiParent = frmMain.DefInstance Else frmProjectChg.DefInstance.ShowInTaskbar = True
                frmProjectChg.DefInstance.Show()
                frmProjectChg.DefInstance.BringToFront()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub TB_ToolKeyPress(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyPressEventArgs) Handles TB.ToolKeyPress
        ' Pressing Enter in the search box runs the same search as the Go button.
        If e.Tool.Key = "kSearch" AndAlso e.KeyChar = Chr(13) Then txtIDSearch_Validating()
    End Sub

    Private Sub gridProject_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridProject.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "ProjectID", "ProjectName", "ClientID", "ProjectStatus")
        ' The grid is read-only, so edits go only through the bound boxes.
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

    ''' <summary>Shows the grid row's record in the boxes, after offering to save the one shown.</summary>
    Private Sub fp_ShowRow(ByVal pRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' ListIndex points into the grid's DefaultView; that DataRow is then looked up in the
        ' boxes' view, and -1 means it was not found.
        Dim liPos As Integer = mdlScreenTools.gf_ListPosition(ProjCrcyMgr, dsProject.Tables("Projects").DefaultView(pRow.ListIndex).Row)
        ' Choosing the row already shown moves nothing and offers no save.
        If liPos >= 0 AndAlso ProjCrcyMgr.Position <> liPos Then
            fp_CheckForChanges()
            ProjCrcyMgr.Position = liPos
        End If
    End Sub

    Private Sub gridProject_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridProject.AfterRowActivate
        ' Ignored during an add and before the boxes are bound.
        If gridProject.ActiveRow Is Nothing Or ProjCrcyMgr Is Nothing Or fi_AddNew Then Exit Sub
        fp_ShowRow(gridProject.ActiveRow)
    End Sub

    Private Sub frmProject_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The pending new row is cancelled first, so the save offer covers only edits to an
        ' existing row.
        If fi_AddNew Then cmdCancel_Click()
        fp_CheckForChanges()
    End Sub

End Class
