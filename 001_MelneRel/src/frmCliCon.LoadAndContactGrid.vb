#Region "Imports"
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
#End Region

Partial Public Class frmCliCon
    Inherits System.Windows.Forms.Form

#Region "Form Property"
    Public Shared Property DefInstance() As frmCliCon
        Get
            ' A new form is built whenever none exists or the last one was disposed, so a disposed
            ' form is never returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCliCon()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCliCon)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Public Property Client() As String
        Get
            Return _Client

        End Get
        Set(ByVal Value As String)
            _Client = Value
        End Set
    End Property
    Public WriteOnly Property FireNewEvent() As Boolean
        Set(ByVal Value As Boolean)
            _FireNewEvent = Value

        End Set
    End Property
    Public WriteOnly Property CallFromMain() As Boolean
        Set(ByVal Value As Boolean)
            _CallFromMain = Value
        End Set
    End Property
#End Region

#Region "Form Events"

    Private Sub frmCliCon_Load(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim strSQL As String
            Try
                ' Security is checked before any connection or data work. A CustomException closes
                ' the form straight away.
                subSetSecurity()
            Catch ex As CustomException
                Me.Close()
                Exit Sub
            End Try

            ' The flag is cleared only in the Finally block, so it stays True through binding and
            ' through the client combo selection below.
            f_blnFormLoad = True

            'Set the connecion 
            gp_cnGlobal(True)
            'fill client combo
            funFillClientCbo()

            'Get form sizing 
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "State", "0") <> "2" Then
                ' State "2" restores a maximized window. Otherwise the saved bounds are used,
                ' defaulting to left 0, top 0, 663 wide and 600 high.
                SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Width", "663")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "height", "600")))
            Else
                WindowState = FormWindowState.Maximized
            End If

            ' Row 0 of the client combo is the add-new-item row, as cmbClient_AfterCloseUp shows.
            ' The first real client is therefore row 1, and at least two rows are needed.
            If _Client Is Nothing And cmbClient.Rows.Count > 1 Then
                'If passed client nothing then 1st row of combo should select
                _Client = cmbClient.Rows(1).Cells("ClientID").Value.ToString
            End If
            ' Initialize the client contact data adapter with SQL SELECT string.
            strSQL = "SELECT ClientContact.* FROM ClientContact WHERE ClientID = '" & Replace(_Client, "'", "''") & "';"
            ' Single quotes in the client ID are doubled so they stay inside the SQL literal;
            ' every value in this file is handled the same way. The command builder derives
            ' INSERT, UPDATE and DELETE from this SELECT, which works only while it reads the
            ' single ClientContact table with its key column.
            adCliCon = New OleDb.OleDbDataAdapter(strSQL, cnGlobal)
            ' Create CommandBuilder to generate SQL for inserts, updates and deletes.
            cbCliCon = New OleDbCommandBuilder(adCliCon)
            'fill the dataset schema
            With adCliCon
                ' The schema goes into its own table, CliConSchema, which f_proSetMaxLength reads.
                ' The data goes into tblCliCon, which Fill creates through
                ' MissingSchemaAction.Add. FillSchema must therefore run before f_proSetMaxLength.
                .FillSchema(dsCliCon, SchemaType.Source, "CliConSchema")

                ' Opens and closes the database connection and fills tables in the DataSet

                .MissingSchemaAction = MissingSchemaAction.Add
                .Fill(dsCliCon, "tblCliCon")

            End With

            ' The grid reads a separate dataset, dsCliConProj, while the edit controls bind to
            ' dsCliCon.
            subPopulateGrid()
            'fill state combo
            subFillStateCombo()
            fp_FillUnboundcombos()

            ' Setup binding manager objects
            f_crmgCliCon = DirectCast(Me.BindingContext(dsCliCon.Tables("tblCliCon")), CurrencyManager)

            ' Load the default settings values into the controls
            fp_DefaultSettings()

            ' Bind the controls to data source
            fp_BindControls()

            f_blnFormLoad = True

            If Client = String.Empty And cmbClient.Rows.Count > 1 Then
                'If passed client nothing then 1st row of combo should select
                cmbClient.ActiveRow = cmbClient.Rows(1)
                cmbClient.ActiveRow.Selected = True
            Else
                If Client <> "" Then
                    cmbClient.Text = Client
                End If
            End If

            ' Saved grid preferences are applied after the grid has data, so the saved columns
            ' already exist.
            GetRegistrySettings.gp_GetPreferences(Name, grdCliCon, grdCliCon.DisplayLayout.Bands(0).Columns.Count, False, False)

            CType(TB.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "kAutoFit", False)
            CType(TB.Tools.Item("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "kExpand", False)


            f_proSetMaxLength()
            subDisplayCustomLabels()

            ' With _FireNewEvent set, the no-records tip is skipped and a new contact is started
            ' directly. A nonzero gi_ClientSec(11) is the add-contact permission, as the message
            ' in fp_NoOfRecords shows.
            If _FireNewEvent = False Then
                fp_NoOfRecords()
            Else
                ' No contact row stays active while the new one is entered.
                grdCliCon.ActiveRow = Nothing
                If gi_ClientSec(11) <> 0 Then
                    cmdNew_Click()

                End If


            End If
            ' Tag holds the contact label as it was at load.
            Me.Tag = gs_ClientContact_CusLabels(0)


            If _CallFromMain Then
                cmbClient.ReadOnly = False
                cmbClient.Enabled = True
            End If
            System.Windows.Forms.Application.DoEvents()
        Catch cex As CustomException

        Catch ex As Exception
            gp_ErrHandler(Err.Number, ErrorToString(), "frmCliCon_form_Load", False, True)
        Finally
            ' Finally also runs after the Exit Sub taken when the security check fails, so usage
            ' tracking starts and the cursor is reset even then.
            f_dtLastRefreshed = Now
            f_blnFormLoad = False

            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Name)
            End If

            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Form Procedures"
    Private Sub fp_NoOfRecords()
        'This sub function display message when there are no records

        Dim strSQL As String
        Dim Result As String


        ' subPopulateGrid sets _NoRecords when the current client has no contacts. In that case a
        ' new contact is started at once if the user may add contacts; otherwise the form is just
        ' shown.
        If _NoRecords = True And fb_MessageDisplayed = False Then
            ' This counts contacts for all clients, so the tip appears only while the database
            ' holds no contacts at all. It is shown at most once per form instance.
            strSQL = "SELECT COUNT(CliConID) FROM ClientContact;"

            Result = gf_ExecuteQueryScalar(strSQL, Nothing)

            If Result = "0" Then
                strSQL = "Prior to adding new " & gs_ClientContact_CusLabels(0) & "s, it is recommended" & vbLf
                strSQL = strSQL & "that you review the Help file and understand the" & vbLf
                strSQL = strSQL & "purpose of each field." & vbLf & vbLf
                MessageBox.Show(strSQL, "Tip", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnHelp_Click()

                fb_MessageDisplayed = True
            End If
            With Me
                If gi_ClientSec(11) <> 0 Then
                    cmdNew_Click()
                    ' The address is copied only when the client form shows the same client ID as
                    ' this form.
                    If _Client = frmClient.DefInstance.txtCliID.Text.Trim Then
                        .txtCompany.Text = frmClient.DefInstance.txtCliCo.Text.Trim
                        .txtStreet1.Text = frmClient.DefInstance.txtCliSt.Text.Trim
                        .txtStreet2.Text = frmClient.DefInstance.txtCliSt2.Text.Trim
                        .cboState.Text = frmClient.DefInstance.txtCliState.Text.Trim
                        .txtCity.Text = frmClient.DefInstance.txtCliCity.Text.Trim
                        .txtZip.Text = frmClient.DefInstance.mskCliZip.Text.Trim
                    End If
                    ' Setting Text in code does not reach the bound row. Each binding writes the
                    ' copied address into the new contact row so that it is saved with it.
                    .txtCompany.DataBindings(0).WriteValue()
                    .txtStreet1.DataBindings(0).WriteValue()
                    .txtStreet2.DataBindings(0).WriteValue()
                    .cboState.DataBindings(0).WriteValue()
                    .txtCity.DataBindings(0).WriteValue()

                    .txtZip.DataBindings(0).WriteValue()
                    .txtCliConID.Focus()
                Else
                    MessageBox.Show("You do not have permission to add new Contacts", "Message", MessageBoxButtons.OK)
                    TB.Tools.Item("kSave").SharedProps.Enabled = False
                End If
            End With
        Else
            Me.Show()
        End If
    End Sub


#Region "Set Custom Laels  procedures"
    Private Sub subDisplayCustomLabels()
        Try

            ' Index 0 is the singular contact label, made plural by appending "s". Indices 1 and 2
            ' relabel State and Zip. Indices 4 to 10 are input masks, and a null or blank entry
            ' keeps the designer's mask.
            Me.Text = gs_ClientContact_CusLabels(0) & "s : " & _Client

            If gs_ClientContact_CusLabels(1).Trim <> "" Then
                lblState.Text = gs_ClientContact_CusLabels(1) & ":"
            End If
            If gs_ClientContact_CusLabels(2).Trim <> "" Then
                lblZip.Text = gs_ClientContact_CusLabels(2) & ":"
            End If
            'Added for Set Input Mask on Screen Custom Label WorkTel.
            If Not gs_ClientContact_CusLabels(4) Is Nothing Then
                If gs_ClientContact_CusLabels(4).Trim <> "" Then
                    txtWTel.InputMask = gs_ClientContact_CusLabels(4)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label WorkFax.
            If Not gs_ClientContact_CusLabels(5) Is Nothing Then
                If gs_ClientContact_CusLabels(5).Trim <> "" Then
                    txtWFax.InputMask = gs_ClientContact_CusLabels(5)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label HomeTel.
            If Not gs_ClientContact_CusLabels(6) Is Nothing Then
                If gs_ClientContact_CusLabels(6).Trim <> "" Then
                    txtHTel.InputMask = gs_ClientContact_CusLabels(6)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label HomeFax.
            If Not gs_ClientContact_CusLabels(7) Is Nothing Then
                If gs_ClientContact_CusLabels(7).Trim <> "" Then
                    txtHFax.InputMask = gs_ClientContact_CusLabels(7)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label Zip.
            If Not gs_ClientContact_CusLabels(8) Is Nothing Then
                If gs_ClientContact_CusLabels(8).Trim <> "" Then
                    txtZip.InputMask = gs_ClientContact_CusLabels(8)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label Mobile.
            If Not gs_ClientContact_CusLabels(9) Is Nothing Then
                If gs_ClientContact_CusLabels(9).Trim <> "" Then
                    txtMobile.InputMask = gs_ClientContact_CusLabels(9)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label Pager.
            If Not gs_ClientContact_CusLabels(10) Is Nothing Then
                If gs_ClientContact_CusLabels(10).Trim <> "" Then
                    txtPager.InputMask = gs_ClientContact_CusLabels(10)
                End If
            End If
            'Added for Set Input Mask on Screen Custom Label Company.
            If Not gs_Company_CusLabels(0) Is Nothing Then
                If gs_Company_CusLabels(0).Trim <> "" Then
                    Label23.Text = gs_Company_CusLabels(0)
                End If
            End If

            ' The word "Client" in the designer tooltip is replaced with the custom client label.
            CliConToolTip.SetToolTip(chkMainCon, _
             CliConToolTip.GetToolTip(chkMainCon).Replace("Client", gs_Client_CusLabels(0)))
            'Code for Toolbar Controls 
            With TB
                .Tools.Item("kExpand").SharedProps.ToolTipText = "Expand the " & gs_ClientContact_CusLabels(0) & " " & gs_Project_CusLabels(0) & " List"
                .Tools.Item("kHelp").SharedProps.ToolTipText = "Display the " & gs_ClientContact_CusLabels(0) & "  Help"
                .Tools.Item("kPrint").SharedProps.ToolTipText = "View/Print the " & gs_ClientContact_CusLabels(0) & "s Report"
                .Tools.Item("kSave").SharedProps.ToolTipText = "Save the New/Modified " & gs_ClientContact_CusLabels(0) & " Information"
                .Tools.Item("kClone").SharedProps.ToolTipText = "Clone a New " & gs_ClientContact_CusLabels(0) & " from the Selected " & gs_ClientContact_CusLabels(0)
                .Tools.Item("kDelete").SharedProps.ToolTipText = "Delete the current " & gs_ClientContact_CusLabels(0)
                .Tools.Item("kCancel").SharedProps.ToolTipText = "Cancels Adding  New " & gs_ClientContact_CusLabels(0)
                .Tools.Item("kNew").SharedProps.ToolTipText = "Adds a New  " & gs_ClientContact_CusLabels(0)
                .Tools.Item("kClose").SharedProps.ToolTipText = "Close " & gs_ClientContact_CusLabels(0) & " screen"
            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
#End Region

#Region "Set Maximum length to controls procedure"
    ''' <summary>
    ''' Every column listed here must be a text column. A non-string DataColumn reports MaxLength
    ''' -1, and a text box or combo box throws on a negative MaxLength.
    ''' </summary>
    Private Sub f_proSetMaxLength()
        'This procedure set Maximum length to controls.
        txtCliConID.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConID").MaxLength
        cboSalt.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConSalt").MaxLength
        txtFName.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConFName").MaxLength
        txtLName.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConLName").MaxLength
        txtMI.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConMI").MaxLength
        txtExt.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConExt").MaxLength
        txtEmail.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConEmail").MaxLength
        txtDepartment.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConDept").MaxLength
        txtTitle.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConTitle").MaxLength
        txtCompany.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConCompany").MaxLength
        txtStreet1.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConStreet").MaxLength
        txtStreet2.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConStreet2").MaxLength
        txtCity.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConCity").MaxLength
        cboState.MaxLength = dsCliCon.Tables("CliConSchema").Columns("CliConState").MaxLength
    End Sub


#End Region


    ''' <summary>
    ''' When the client form is open, the main contact's name, work phone, extension and fax go into
    ''' its controls and are committed through its bindings, so that form's own save stores them.
    ''' Binding errors there are ignored. When the client form is not visible, the Client row is
    ''' updated directly instead.
    ''' </summary>
    Private Sub subSetDatatoClient()
        'This procedure sets data to frmClient which is parent form from where this form called.
        Dim BQClientForm As frmClient

        BQClientForm = frmClient.DefInstance

        If BQClientForm.Visible Then
            ' Each value is written through its binding as soon as it is set: writing one binding
            ' refreshes the other controls from the row.
            Try
                With BQClientForm
                    .cboSalt.Text = Me.cboSalt.Text
                    .cboSalt.DataBindings("Text").WriteValue()
                    .txtFName.Text = Me.txtFName.Text
                    .txtFName.DataBindings("Text").WriteValue()
                    .txtMI.Text = Me.txtMI.Text
                    .txtMI.DataBindings("Text").WriteValue()
                    .txtLastName.Text = Me.txtLName.Text
                    .txtLastName.DataBindings("Text").WriteValue()
                    ' Work telephone and work fax become the client's main phone and main fax.
                    .MaskEdBox1.Text = Me.txtWTel.Text
                    .MaskEdBox1.DataBindings("Text").WriteValue()
                    .txtExt.Text = Me.txtExt.Text
                    .txtExt.DataBindings("Text").WriteValue()
                    .MaskEdBox2.Text = Me.txtWFax.Text
                    .MaskEdBox2.DataBindings("Text").WriteValue()
                End With

            Catch ex As Exception
            End Try
        Else
            With Me
                strSQL = "UPDATE Client SET ClientMainSalt = '" & Replace(.cboSalt.Text, "'", "''") & "', ClientFName = '" & Replace(.txtFName.Text, "'", "''") & "', "
                strSQL = strSQL & "ClientMI = '" & Replace(.txtMI.Text, "'", "''") & "', ClientLName = '" & Replace(.txtLName.Text, "'", "''") & "', ClientMainPhone = '" & Replace(.txtWTel.Text, "'", "''") & "', "
                strSQL = strSQL & "ClientMainFax = '" & Replace(.txtWFax.Text, "'", "''") & "', ClientMainExt = '" & Replace(.txtExt.Text, "'", "''") & "' "
                strSQL = strSQL & "WHERE (ClientID = '" & Replace(_Client, "'", "''") & "');"
            End With
            'Update ClientTable
            gf_ExecuteQuery(strSQL, Nothing)
        End If
        System.Windows.Forms.Application.DoEvents()

    End Sub


    ''' <summary>
    ''' There is no Handles clause, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub txtState_Validating(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Me.cboState.Text = Me.cboState.Text.ToUpper
    End Sub


#End Region

#Region "Form Grid"

    Private Sub grdCliCon_BeforeRowDeactivate(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles grdCliCon.BeforeRowDeactivate
        ' Save modifications inside the BeforeRowDeactivate event procedure if
        ' the user leaves the current row or closes the current cell.
        ' If f_blnSaved is set to False by subSaveChanges, the pending changes
        ' are rejected.
        f_blnSaved = True

        subSaveChanges()

        If Not f_blnSaved Then

            ' RejectChanges on the whole dataset discards every pending change in tblCliCon, not
            ' only the row being left.
            dsCliCon.RejectChanges()
        End If


    End Sub


    ''' <summary>
    ''' Band 1 exists only when subPopulateGrid has added the ContactProjects relation, which it
    ''' does only when the client has contacts. With no contacts the grid stays unbound and this
    ''' handler does not run.
    ''' </summary>
    Private Sub grdCliCon_InitializeLayout(ByVal Sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdCliCon.InitializeLayout


        'Inside the InitializeLayout event procedure set the "Table" band column properties such as
        ' Caption, Width, VisiblePosition
        With grdCliCon.DisplayLayout.Bands(0)
            .Columns("CliConID").Header.Caption = "ID"
            .Columns("CliConID").Header.VisiblePosition = 0
            .Columns("CliConID").Width = 50

            .Columns("CliConLName").Header.Caption = "Last Name"
            .Columns("CliConLName").Header.VisiblePosition = 1
            .Columns("CliConLName").Width = 100

            .Columns("CliConFName").Header.Caption = "First Name"
            .Columns("CliConFName").Header.VisiblePosition = 2
            .Columns("CliConFName").Width = 100

        End With

        'Inside the InitializeLayout event procedure set the "Project" band column properties such as
        ' Caption, Width, VisiblePosition
        'And hide the CliConID column
        With grdCliCon.DisplayLayout.Bands(1)
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Header.VisiblePosition = 0
            .Columns("ProjectID").Width = 100

            .Columns("ProjectName").Header.Caption = "Name"
            .Columns("ProjectName").Header.VisiblePosition = 1
            .Columns("ProjectName").Width = 100

            .Columns("EmployeeID").Header.Caption = "Manager"
            .Columns("EmployeeID").Header.VisiblePosition = 2
            .Columns("EmployeeID").Width = 100

            .Columns("CliConID").Hidden = True
        End With
        'Because the table and detail band share a column like CliConID, they need to be hidden in the
        'detail band to avoid displaying the same values twice.

        With grdCliCon.DisplayLayout.Override
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
            .HeaderClickAction = HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            ' The grid is read-only; contacts are edited through the bound controls.
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .CellClickAction = CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Show
        End With
        gp_SetColorScheme(Sender, False, False, False, False, 10, 1)
        ' Display the contacts together with their projects.
        grdCliCon.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand

        ' InitializeLayout runs again whenever the DataSource changes, so saved preferences are
        ' reapplied over the defaults set above.
        GetRegistrySettings.gp_GetPreferences(Name, grdCliCon, grdCliCon.DisplayLayout.Bands(0).Columns.Count, False, False)
    End Sub
    Public Sub subPopulateGrid()
        'The sub loads the data from Client Contact & poject into dataset 
        'and fills into grid.
        Try
            Dim strSQL01 As String
            Dim strSQL02 As String

            strSQL01 = "SELECT ClientContact.CliConID, ClientContact.CliConLName, ClientContact.CliConFName " & _
                "FROM ClientContact WHERE ClientID = '" & Replace(_Client, "'", "''") & "';"
            strSQL02 = "SELECT Project.ProjectID, Project.ProjectName, Project.EmployeeID," & _
             "Project.CliConID FROM Project WHERE Project.ClientID = '" & Replace(_Client, "'", "''") & "';"

            Me.adCon = New System.Data.OleDb.OleDbDataAdapter(strSQL01, cnGlobal)
            Me.adProj = New System.Data.OleDb.OleDbDataAdapter(strSQL02, cnGlobal)

            Me.dsCliConProj = New System.Data.DataSet
            ' The grid is unbound first. If the client has no contacts it stays unbound and shows
            ' nothing.
            grdCliCon.DataSource = Nothing
            If dsCliConProj.Tables("Project") Is Nothing = False Then
                Me.dsCliConProj.Tables("Project").Rows.Clear()
            End If

            If dsCliConProj.Tables("Contact") Is Nothing = False Then
                Me.dsCliConProj.Tables("Contact").Rows.Clear()
            End If

            Me.adCon.Fill(dsCliConProj, "Contact")

            'Fill Project only if Client Contact record exists
            If dsCliConProj.Tables("Contact").Rows.Count > 0 Then
                ' Populate dataset with Project records.
                Me.adProj.Fill(dsCliConProj, "Project")
                ' Add relationship between the two tables in dataset to enable binding.
                Me.dsCliConProj.Relations.Clear()

                ' Passing False creates no constraints. A project whose CliConID is null or
                ' matches no contact still loads without error; it just appears under no contact.
                Me.dsCliConProj.Relations.Add("ContactProjects", Me.dsCliConProj.Tables("Contact").Columns("CliConID"), _
                    Me.dsCliConProj.Tables("Project").Columns("CliConID"), False)

                ' >>>>>> SET THE ULTRAGRID.DATASOURCE TO THE PARENT TABLE
                ' to display the data correctly in the UltraGrid
                grdCliCon.DataSource = Me.dsCliConProj.Tables("Contact")
                ' kExpand decides whether project rows appear expanded after each reload.
                If CType(TB.Tools.Item("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                    ' ...expand all records
                    grdCliCon.Rows.ExpandAll(True)
                Else
                    ' ...collapse all records
                    grdCliCon.Rows.CollapseAll(True)
                End If

            End If

            ' If Contact exists Check for NoRecords
            If dsCliConProj.Tables("Contact").Rows.Count = 0 Then
                ' If no records exist, display message
                _NoRecords = True

            Else
                _NoRecords = False
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub grdCliCon_AfterSortChange(ByVal Sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles grdCliCon.AfterSortChange
        subScrollToTop(Sender)
    End Sub

    Private Sub cmbClient_AfterCloseUp(ByVal Sender As Object, ByVal E As EventArgs) Handles cmbClient.AfterCloseUp
        'This part of the procedure is used to open Add Client form 
        'whenever user sees (Add New Item) row in dropdown.
        If Not cmbClient.SelectedRow Is Nothing Then
            ' Index 0 is the add-new-item row. With security on, any one of the three permission
            ' flags being zero blocks adding a client.
            If cmbClient.SelectedRow.Index = 0 Then
                If gb_SecurityOn = True And (gi_MainSec(6) = 0 Or gi_ClientSec(0) = 0 Or gi_ClientSec(3) = 0) Then
                    MessageBox.Show("You don't have proper permission to add a new " & gs_Client_CusLabels(0), "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    cmbClient.SelectedRow = Nothing
                    Me.btnCancel_Click()
                    With frmClient.DefInstance
                        ' The client form opens as an MDI child of the main form and goes straight
                        ' into new-client mode.
                        .MdiParent = frmMain.DefInstance
                        If .WindowState = FormWindowState.Minimized Then
                            .WindowState = FormWindowState.Normal
                        End If
                        .Show()
                        .cmdNew_Click()
                        .BringToFront()
                        .txtCliID.Focus()
                    End With
                End If
            End If
        End If

    End Sub

#End Region
End Class
