' Sets up one dialog form that works in one of four modes, chosen by DialogType before the form
' loads: merging projects, adding a project phase, entering a settlement percent, or picking a
' group to clone into. The load handler first decides fb_SkipEmployeeControl, and the merge-mode
' queries read that flag. When employee control applies, security is on and the user is not
' SUPERVISOR, those queries join EmployeeControl (ControlType=1) on the current user's ID. Callers
' set properties such as DialogType, SetViewBY and ProjectConSettlementPercent before showing the
' form. They read OKClicked, SetAmt and ProjectConSettlementPercent after it closes.
Imports System.Data.OleDb

Partial Public Class frmProjDialog
    Inherits System.Windows.Forms.Form

    'variable used to verify if employee control page is activated in setup and number of users greater than 5

    'setters and getters for projectid, employeeid
    Public Property ProjectsMerged() As Boolean
        Get
            Return m_ProjectsMerged
        End Get
        Set(ByVal Value As Boolean)
            m_ProjectsMerged = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the settle-amount buttons write this: OK sets it True just before closing and Cancel
    ''' sets it False, so callers read it after the dialog returns.
    ''' </summary>
    Public Property OKClicked() As Boolean
        Get
            Return OKClick
        End Get
        Set(ByVal Value As Boolean)
            OKClick = Value
        End Set
    End Property
    ''' <summary>
    ''' Backs SettledAmt, which subSetAmtOK_Click recomputes only when the percent text was typed
    ''' into; otherwise the value set by the caller comes back unchanged.
    ''' </summary>
    Public Property SetAmt() As Decimal
        Get
            Return SettledAmt
        End Get
        Set(ByVal Value As Decimal)
            SettledAmt = Value
        End Set
    End Property

    Public Property ProjectID() As String
        Get
            Return s_ProjectID
        End Get
        Set(ByVal Value As String)
            s_ProjectID = Value
        End Set
    End Property

    Public Property EmployeeID() As String
        Get
            Return s_EmployeeID
        End Get
        Set(ByVal Value As String)
            s_EmployeeID = Value
        End Set
    End Property

    Public Property SetViewBY() As ViewBY
        Get
            Return _setViewBy
        End Get
        Set(ByVal Value As ViewBY)
            _setViewBy = Value
        End Set
    End Property

    ''' <summary>
    ''' Seeds txtSettleAmt in set-amount mode and is overwritten with the text when OK is accepted.
    ''' </summary>
    Public Property ProjectConSettlementPercent() As Decimal
        Get
            Return _ProjectConSettlementPercent
        End Get
        Set(ByVal value As Decimal)
            _ProjectConSettlementPercent = value
        End Set
    End Property
    ''' <summary>
    ''' The mode is kept as text in m_DialogType and converted back on read, so it must be assigned
    ''' before Load runs the mode switch.
    ''' </summary>
    Public Property DialogType() As DlgType
        Get
            Return CType(m_DialogType, DlgType)
        End Get
        Set(ByVal Value As DlgType)
            m_DialogType = CStr(Value)
        End Set
    End Property

    Public Property drProjectsPhaseDataRow() As DataRow
        Get
            Return drProjectPhase
        End Get
        Set(ByVal value As DataRow)

            drProjectPhase = value
        End Set
    End Property

    ''' <summary>
    ''' Load decides the employee-control flag first, because the merge queries built in
    ''' fp_CallMerge and fp_PopulateProjectGrid depend on it.
    ''' </summary>
    Private Sub frmProjDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ' Small installations always skip the filter. With 3 paid users the flag is True whatever
        ' the setting; with 8 it follows gi_ProjectSec(14).
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        Else
            fb_SkipEmployeeControl = gi_ProjectSec(14)
        End If

        gp_SetTabs(TabProjectDlg)

        TabProjectDlg.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.WindowsXPCommandArea

        ' Each mode method selects its own tab and sizing. A DialogType outside these four cases
        ' leaves the designer defaults and only sets Label14 below.
        Select Case DialogType
            Case DlgType.MERGE
                fp_CallMerge()
            Case DlgType.ProjectPhase
                fp_CallProjectPhase()
            Case DlgType.SETAMount
                fp_CallSetAmount()
            Case DlgType.CLONE_PRJCTRL
                fp_CallClonePJCtrl()
        End Select
        ' Runs in every mode and shows the first client custom label followed by a colon.
        Label14.Text = gs_Client_CusLabels(0) & ":"
    End Sub

    ''' <summary>
    ''' Configures the phase-entry tab. It also loads dsProjectPhase through daProj and prepares an
    ''' unattached new row for the phase being created.
    ''' </summary>
    Private Sub fp_CallProjectPhase()
        Dim strPhaseName As String

        ' Equal minimum and maximum sizes, together with the fixed border, keep this mode from
        ' being resized.
        Me.MinimumSize = New System.Drawing.Size(525, 284)
        Me.MaximumSize = New System.Drawing.Size(525, 284)
        Me.Size = New System.Drawing.Size(525, 284)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        ' A blank or whitespace-only custom label falls back to "Phase". A label of "Stage" gives
        ' "Stage Description:".
        If Not gs_Project_CusLabels(15).Trim = String.Empty Then
            strPhaseName = gs_Project_CusLabels(15)
        Else
            strPhaseName = "Phase"
        End If

        lblPhaseDesc.Text = strPhaseName & " Description:"
        lblCreateNewPhase.Text = strPhaseName
        lblProjectPhaseID.Text = gs_Project_CusLabels(0) & " ID:"
        lblPercTotalProj.Text = "Percent of Total " & gs_Project_CusLabels(0) & ":"
        lblProjName.Text = gs_Project_CusLabels(0) & " Name:"

        TabProjectDlg.SelectedTab = TabProjectDlg.Tabs("kProjectPhase")
        fp_fillProjectPhaseCombo()

        ' gp_cnGlobal(True) runs before the select, insert and update commands are pointed at
        ' cnGlobal, and before daProj fills the ProjectPhase table.
        gp_cnGlobal(True)
        SelCmd.Connection = cnGlobal
        InsCmd.Connection = cnGlobal
        updCmd.Connection = cnGlobal
        daProj.Fill(Me.dsProjectPhase, "ProjectPhase")

        ' The fill must come before the new row is built, because NewRow takes its columns from
        ' the filled ProjectPhase table. The row is created but not added to the table here.
        fp_DefaultSettings()


        'Create a new row
        drProjectPhaseTobeAdded = dsProjectPhase.Tables("ProjectPhase").NewRow

        fp_FillProjectPhaseRows(False)

        TBMerge.Tools("kAutoFit").SharedProps.Visible = False

    End Sub

    ''' <summary>
    ''' Configures the small settle-amount tab and hides the AutoFit and Help tools, which this mode
    ''' does not use.
    ''' </summary>
    Private Sub fp_CallSetAmount()

        Me.MinimumSize = New System.Drawing.Size(302, 184)
        Me.MaximumSize = New System.Drawing.Size(302, 184)
        Me.Size = New System.Drawing.Size(302, 184)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        Application.DoEvents()

        ' Filling the box from code raises no KeyPress event, so
        ' _bProjectConSettlementPercentChanged stays False until the user types.
        txtSettleAmt.Text = _ProjectConSettlementPercent
        TabProjectDlg.SelectedTab = TabProjectDlg.Tabs("TabSetAmnt")
        TabProjectDlg.Visible = True
        TBMerge.Tools("kAutoFit").SharedProps.Visible = False
        TBMerge.Tools("kHelp").SharedProps.Visible = False
    End Sub

    ''' <summary>
    ''' Shows a group picker for cloning. Its list and label depend on SetViewBY, which must be
    ''' Employee or Project for sSQL to be built.
    ''' </summary>
    Private Sub fp_CallClonePJCtrl()
        Dim sSQL As String

        Me.MinimumSize = New System.Drawing.Size(302, 184)
        Me.MaximumSize = New System.Drawing.Size(302, 184)
        Me.Size = New System.Drawing.Size(302, 184)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        ' This tab is chosen by position (index 3), while the other modes choose theirs by key.
        TabProjectDlg.SelectedTab = TabProjectDlg.Tabs(3)
        TabProjectDlg.Visible = True
        TBMerge.Tools("kAutoFit").SharedProps.Visible = False
        TBMerge.Tools("kHelp").SharedProps.Visible = False
        ' Both queries drop groups whose IsInactive is -1 and sort by group ID. The combo is bound
        ' to the first column (ID) and second column (name).
        Select Case SetViewBY()
            Case ViewBY.Employee
                lblProjGrp.Text = gs_Employee_CusLabels(0) & " Group"
                sSQL = "SELECT EGID, EGName FROM EmployeeGroup Where IsInactive<>-1  ORDER BY EGID;"
            Case ViewBY.Project
                lblProjGrp.Text = gs_Project_CusLabels(0) & " Group"
                sSQL = "SELECT PGID, PGName FROM ProjectGroup  WHERE IsInactive<>-1 ORDER BY PGID;"
        End Select
        cmbProjGrp.DataSource = gf_GetDataTable(sSQL, cnGlobal)
    End Sub

    ''' <summary>
    ''' Restores the saved window placement, then fills the merge grid and the target project,
    ''' client and manager lists. All loading happens inside one Try, so any failure shows a single
    ''' error message.
    ''' </summary>
    Private Sub fp_CallMerge()
        Dim sSQL As String
        Dim daCustom As OleDbDataAdapter
        Dim dtProj As DataTable
        Dim dtClient As DataTable
        Dim dtEmployee As DataTable

        ' Placement is stored under BQ90 and the form name. With State "2" the form opens
        ' maximized; otherwise SetBounds uses the stored values, which default to 0, 0, 552 and
        ' 383.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
            Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "552"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "383"))
            System.Windows.Forms.Application.DoEvents()
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        ' A saved DockedPosition of "1" docks the toolbar on the left; any other value keeps the
        ' designer position.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            TBMerge.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        End If

        ' The same security condition is tested again before adding the parameter and before
        ' building the client query. All three tests must agree, because a ? placeholder is filled
        ' only when the condition holds.
        If (Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR") Then
            sSQL = "SELECT ProjectID, ProjectName FROM Project "
            sSQL += " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
            sSQL += " WHERE ProjectStatus<>'Inactive' AND (EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID=?);"
        Else
            sSQL = "SELECT ProjectID, ProjectName FROM Project WHERE ProjectStatus<>'Inactive';"
        End If
        ' This adapter opens its own connection from gs_ConnectString, while
        ' fp_PopulateProjectGrid reads through cnGlobal.
        daCustom = New OleDbDataAdapter(sSQL, gs_ConnectString)
        If (Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR") Then
            ' OleDb binds ? placeholders by position, so the parameter name is not matched against
            ' the SQL.
            daCustom.SelectCommand.Parameters.AddWithValue("@EmployeeID", gs_UserID)
        End If
        dtProj = New DataTable
        dtClient = New DataTable
        dtEmployee = New DataTable
        Try
            fp_PopulateProjectGrid()
            daCustom.Fill(dtProj)
            Me.cmbMergeProj.DataSource = dtProj
            ' Preselects the first project's ID so a target is always shown when the list is not
            ' empty.
            If Me.cmbMergeProj.Rows.Count > 0 Then
                cmbMergeProj.Text = Me.cmbMergeProj.Rows(0).Cells(0).Text
            End If

            ' The parameter added above stays on the command, so the single ? in the client
            ' subquery again receives gs_UserID. Clients are listed when their Status is 'Active'
            ' or null.
            sSQL = "SELECT Client.ClientID, ClientLName, ClientCompany "
            sSQL = sSQL & "FROM Client "
            If (Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR") Then
                sSQL &= "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                sSQL &= "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                sSQL = sSQL & "EmployeeControl.EmployeeID = ?) EC2 "
                sSQL &= "ON Project.ProjectID = EC2.ControlID) EC "
                sSQL &= "ON Client.ClientID = EC.ClientID "
            End If
            sSQL &= "WHERE (Status = 'Active' ) OR (Status Is Null) "
            sSQL &= "ORDER BY Client.ClientID;"
            daCustom.SelectCommand.CommandText = sSQL
            daCustom.Fill(dtClient)
            cmbClient.DataSource = dtClient

            ' The parameters are cleared because the employee query has no placeholder. Managers
            ' are listed without the security filter.
            daCustom.SelectCommand.Parameters.Clear()
            daCustom.SelectCommand.CommandText = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI FROM Employee WHERE (Status = 'Active' OR Status Is NULL ) ORDER BY EmployeeID;"
            daCustom.Fill(dtEmployee)
            cmbProjMgr.DataSource = dtEmployee

            optNewProj.Text = "Merge into new " & gs_Project_CusLabels(0) & ":"
            grpMergeNew.Text = "New " & gs_Project_CusLabels(0) & ":"
            lblCode.Text = gs_Project_CusLabels(14) & ":"
            lblPhase.Text = gs_Project_CusLabels(15) & ":"
            ' Restores the AutoFit toggle from the registry value AFC, which defaults to False.
            CType(TBMerge.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", False)
            TabProjectDlg.SelectedTab = TabProjectDlg.Tabs("TBProjectMerg")

        Catch eExcep As Exception
            ' Reports any load error. Lists filled before the failure stay bound.
            MessageBox.Show("An Unknown Error Occured while Loading Merge Screen" & vbCrLf & _
                     "Error: " & eExcep.Message & vbCrLf & "Please Contact Technical Support for Assistance.", "Error", _
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on both paths: it disposes the adapter and restores the default cursor.
            daCustom.Dispose()
            daCustom = Nothing
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads top-level projects (no parent, or ProjectIsPhase=0) into MainTable and phases (with a
    ''' parent and ProjectIsPhase=-1) into PhaseTable. The two tables are linked by ParentProjectID
    ''' so the grid can nest phases under their project.
    ''' </summary>
    Public Sub fp_PopulateProjectGrid()
        On Error GoTo ErrHandler
        Dim datAdptr As OleDbDataAdapter
        Dim dsSource As New DataSet
        Dim bUpdating As Boolean
        Dim sSQL As String

        ' Under the security filter, only projects and phases that the current user controls
        ' through EmployeeControl are loaded.
        If (Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR") Then
            sSQL = "SELECT ProjectID, ProjectName, ClientID, Project.EmployeeID FROM Project "
            sSQL &= " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
            sSQL &= " WHERE (ParentProjectID IS NULL OR ParentProjectID = '' OR ProjectIsPhase=0) "
            sSQL &= " AND EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID=? "
            sSQL &= " ORDER BY ProjectID"
        Else
            sSQL = "SELECT ProjectID, ProjectName, ClientID, EmployeeID FROM Project WHERE (ParentProjectID IS NULL OR ParentProjectID = '' or ProjectIsPhase=0) ORDER BY ProjectID"
        End If
        datAdptr = New OleDbDataAdapter(sSQL, cnGlobal)
        If (Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR") Then
            datAdptr.SelectCommand.Parameters.AddWithValue("@EmployeeID", gs_UserID)
        End If
        datAdptr.Fill(dsSource, "MainTable")

        'Phases
        If (Not fb_SkipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR") Then
            sSQL = "SELECT ProjectID, ProjectName, ClientID, Project.EmployeeID, ParentProjectID FROM Project "
            sSQL &= " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
            sSQL &= " WHERE ((ParentProjectID IS NOT NULL) AND (ParentProjectID <> '') AND (ProjectIsPhase = -1)) "
            sSQL &= " AND EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID=? "
            sSQL &= " ORDER BY ProjectID"
        Else
            sSQL = "SELECT ProjectID, ProjectName, ClientID, EmployeeID, ParentProjectID FROM Project WHERE ((ParentProjectID IS NOT NULL) AND (ParentProjectID <> '') AND (ProjectIsPhase = -1)) ORDER BY ProjectID"
        End If

        datAdptr.SelectCommand.CommandText = sSQL
        datAdptr.Fill(dsSource, "PhaseTable")
        ' Relations.Add raises an error when a phase's parent is not in MainTable. For example, a
        ' user who controls a phase but not its parent project gets no relation, and the grid
        ' stays flat.
        On Error Resume Next
        With dsSource
            .Relations.Add("PhasedProjects", .Tables("MainTable").Columns("ProjectID"), .Tables("PhaseTable").Columns("ParentProjectID"))
        End With
        On Error GoTo ErrHandler

        ' bUpdating records that BeginUpdate was called, so the error handler calls EndUpdate only
        ' when an update is open.
        gridProjects.BeginUpdate()
        bUpdating = True

        ' A user with no top-level rows still sees phases, because the grid is then bound directly
        ' to PhaseTable.
        If dsSource.Tables("MainTable").Rows.Count > 0 Then
            gridProjects.DataSource = dsSource.Tables("MainTable")
        Else
            gridProjects.DataSource = dsSource.Tables("PhaseTable")
        End If

        gridProjects.EndUpdate()
        datAdptr = Nothing
        Cursor.Current = Cursors.Default
        Exit Sub
' Errors are reached only through On Error. They reset the cursor, end any pending grid update and
' report the error. The grid keeps whatever it had.
ErrHandler:
        Cursor.Current = Cursors.Default
        If bUpdating Then gridProjects.EndUpdate()
        gp_ErrHandler(Err.Number, ErrorToString(), "frmProjDialog_fp_PopulateProjectGrid", False, True)
    End Sub

    Private Sub subSetAmtOK_Click()
        Try
            ' An empty box shows a message and keeps the dialog open.
            If txtSettleAmt.Text = "" Then
                MessageBox.Show("Please Specify the Settle Amount.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The text is converted implicitly. A non-numeric value raises a conversion error,
                ' which the general handler reports.
                _ProjectConSettlementPercent = txtSettleAmt.Text
                If _bProjectConSettlementPercentChanged Then
                    ' The percent is applied to the contract amount shown on frmProject: 15 and
                    ' 20000 give 0.15 × 20000 = 3000. This runs only when a key was accepted in
                    ' the box.
                    SettledAmt = CDec((txtSettleAmt.Text) / 100) * CDec(frmProject.DefInstance.mskContractAmt.Text)
                End If
                OKClicked = True
                Me.Close()
            End If
        Catch eExcept As System.OverflowException
            Call MessageBox.Show("Value is too large.", "Message")
        Catch eExcept As Exception
            gp_ExceptionHandler(eExcept, False, True)
        End Try
    End Sub

    Private Sub subSetAmtCancel_Click()
        Try

            ' Cancel leaves SettledAmt and the percent as they were, so the caller keeps its
            ' previous values.
            OKClicked = False
            Me.Close()
        Catch eExcept As Exception
            gp_ExceptionHandler(eExcept, False, True)

        End Try
    End Sub

    ''' <summary>
    ''' Returns True and warns the user when a project with this ID exists. A null ID is searched as
    ''' an empty string.
    ''' </summary>
    Private Function IsDuplicateProjectID(ByVal ID As String) As Boolean
        On Error GoTo ErrHandler

        gp_cnGlobal(True)

        Dim cmdDup As OleDbCommand

        cmdDup = New OleDbCommand("SELECT Count(ProjectID) FROM Project WHERE ProjectID=?;", cnGlobal)
        cmdDup.Parameters.AddWithValue("@ProjectID", If(ID, String.Empty))

        Dim intReturn As Short = cmdDup.ExecuteScalar()
        Dim s_Mesg As String
        If intReturn > 0 Then
            s_Mesg = "You have entered a duplicate " & gs_Project_CusLabels(0) & " ID." & vbLf

            s_Mesg = s_Mesg & "" & gs_Project_CusLabels(0) & " ID must be a unique value."
            MessageBox.Show(s_Mesg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Else
            Return False
        End If

' After reporting the error, the function ends without an explicit Return, so the caller receives
' False.
ErrHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmProjectClone_IsDuplicateProjectID", False, True)
    End Function

    ''' <summary>
    ''' gp_DoNumKeyPress signals a rejected key by setting KeyAscii to 0, which marks the event
    ''' handled. Any accepted key marks the percent as changed, which allows SettledAmt to be
    ''' recomputed on OK.
    ''' </summary>
    Private Sub txtSettleAmt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSettleAmt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        gp_DoNumKeyPress(txtSettleAmt, KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        Else
            _bProjectConSettlementPercentChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Band 0 holds whichever table the grid is bound to. Band 1 exists only when the
    ''' PhasedProjects relation was created, so its columns are set only in that case.
    ''' </summary>
    Private Sub gridProjects_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridProjects.InitializeLayout
        Dim Layout As Infragistics.Win.UltraWinGrid.UltraGridLayout = eventArgs.Layout
        Dim Band As Infragistics.Win.UltraWinGrid.UltraGridBand
        Band = Layout.Bands(0)
        Band.Columns("ProjectID").Header.Caption = "ID"
        Band.Columns("ProjectID").Width = 130
        Band.Columns("ProjectName").Header.Caption = "Name"
        Band.Columns("ClientID").Header.Caption = "Client"
        Band.Columns("EmployeeID").Header.Caption = "Manager"
        ' Extended selection lets several projects be chosen at once for merging.
        Band.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Band = Nothing
        If eventArgs.Layout.Bands.Count > 1 Then
        Dim PhaseBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        PhaseBand = Layout.Bands(1)
        PhaseBand.Columns("ProjectID").Header.Caption = "ID"
        PhaseBand.Columns("ProjectID").Width = 130
        PhaseBand.Columns("ProjectName").Header.Caption = "Name"
        PhaseBand.Columns("ClientID").Header.Caption = "Client"
        PhaseBand.Columns("EmployeeID").Header.Caption = "Manager"
        PhaseBand.Columns("ParentProjectID").Hidden = True
        PhaseBand.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        PhaseBand = Nothing
        End If
        Layout = Nothing
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)

        eventArgs.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        eventArgs.Layout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        eventArgs.Layout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        eventArgs.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        ' Updates and deletes are turned off, so the grid is only used for selection.
        eventArgs.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        eventArgs.Layout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        eventArgs.Layout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand

    End Sub

    ''' <summary>
    ''' Choosing an existing project enables the target combo and disables the new-project fields.
    ''' optNewProj does the reverse.
    ''' </summary>
    Private Sub optExistingProj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optExistingProj.Click
        Me.cmbMergeProj.Enabled = True
        Me.grpMergeNew.Enabled = False
    End Sub

    Private Sub optNewProj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNewProj.Click
        Me.cmbMergeProj.Enabled = False
        Me.grpMergeNew.Enabled = True
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets layout continue when the bound table has fewer than two columns.
    ''' </summary>
    Private Sub cmbMergeProj_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbMergeProj.InitializeLayout
        On Error Resume Next
        With Me.cmbMergeProj.DisplayLayout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 170
        End With
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
        Me.cmbMergeProj.DisplayLayout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
    End Sub

    Private Sub cmbMergeProj_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbMergeProj.KeyDown
        gp_ddkeyup(eventArgs, cmbMergeProj, True)
    End Sub

    ''' <summary>
    ''' Compares the ID in each selected row's first cell with the trimmed target text. When row P2
    ''' is selected and the target is "P2", that row is deselected and a message is shown. The loop
    ''' stops at the first match, so other selected rows stay selected.
    ''' </summary>
    Private Sub fp_CheckForSameProject()
        Dim i_Index As Integer
        For i_Index = 0 To Me.gridProjects.Selected.Rows.Count - 1
            If Me.gridProjects.Selected.Rows(i_Index).Cells(0).Text.Trim = Me.cmbMergeProj.Text.Trim Then
                Me.gridProjects.Selected.Rows(i_Index).Selected = False
                MessageBox.Show("You cannot Merge " & gs_Project_CusLabels(0) & ": " & Me.cmbMergeProj.Text.Trim & " into itself", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit For
            End If
        Next i_Index
    End Sub
End Class
