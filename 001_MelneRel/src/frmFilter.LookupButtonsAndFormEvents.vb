' Handles the filter window's lookup buttons and its load, activation and closing events. Load
' restores the saved window layout, then clicks the default lookup button for the calling form,
' which runs the shared button handler to show one lookup grid beside its text box. Each
' activation after the first skipped one reloads grid data through lp_FillData, but only for
' tables whose global change stamp is newer than the form's last refresh. Closing saves the
' layout, then applies, discards or asks about the filter according to _strCancelChanges before
' the final actions and usage tracking run.
#Region " Imports "

Imports Microsoft.Win32
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

#End Region

Partial Public Class frmFilter

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves every lookup button on the four panels. It hides FilterPanel1's children and resets
    ''' the buttons and text boxes of the panel that matches the caller form. It then marks the
    ''' clicked button and enables only its paired text box and grid. An active button has blue
    ''' text, image index 1 and flat style. An idle button has black text, index 0 and standard
    ''' style.
    ''' </summary>
    Private Sub TimeCardProjectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientClientButton.Click, ClientClientGroupButton.Click, ClientCityButton.Click, ClientStateButton.Click, ClientZipButton.Click, EmployeeDepartmentButton.Click, EmployeeEmployeeButton.Click, EmployeeEmployeeGroupButton.Click, EmployeeStateButton.Click, EmployeeTitleButton.Click, ProjectClientButton.Click, ProjectContractButton.Click, ProjectManagerButton.Click, ProjectProjectButton.Click, ProjectProjectGroupButton.Click, ProjectStatusButton.Click, VendorStateButton.Click, VendorVendorButton.Click, VendorVendorGroupButton.Click

        Dim c As Object
        Dim p1 As Panel

        ' Every child of FilterPanel1 is hidden before the Select below makes exactly one grid
        ' visible again.
        For Each c In FilterPanel1.Controls
            c.Visible = False
        Next c

        ' The panel to reset is chosen by the caller form's name; frmClient and frmDocManagement
        ' share ClientDocPanel.
        Select Case _strCallerForm
            Case "frmVendor"
                p1 = VendorPanel
            Case "frmEmp"
                p1 = EmpPanel
            Case "frmClient", "frmDocManagement"
                p1 = ClientDocPanel
            Case "frmProject"
                p1 = ProjectPanel
        End Select

        For Each c In p1.Controls

            ' Names are matched by text, and RadioButton names also contain "Button", so the inner
            ' test keeps radio buttons out of the restyle.
            If c.Name.Contains("Button") Then

                If Not c.Name.Contains("RadioButton") Then
                    c.ForeColor = Color.Black
                    c.ImageIndex = 0
                    c.FlatStyle = FlatStyle.Standard
                End If

            End If

            ' All text boxes on the panel are disabled here, so only the one enabled below for the
            ' clicked button accepts input.
            If c.Name.Contains("TextBox") Then
                c.Enabled = False
            End If
        Next c

        ' sender is typed Object, so these property sets are late-bound and resolved at run time
        ' against the clicked button.
        sender.ForeColor = Color.Blue
        sender.ImageIndex = 1
        sender.FlatStyle = FlatStyle.Flat

        ' Each case pairs a text box with its grid. StateUltraGrid serves the vendor, employee and
        ' client state buttons, and ClientUltraGrid serves both the client and the project-client
        ' buttons. What they show therefore depends on which query last filled them during
        ' activation.
        Select Case sender.Name

            Case "VendorVendorButton"
                Me.VendorVendorTextBox.Enabled = True
                VendorVendorTextBox.Focus()
                Me.VendorUltraGrid.Visible = True
                Me.VendorUltraGrid.BringToFront()

            Case "VendorVendorGroupButton"
                Me.VendorVendorGroupTextBox.Enabled = True
                VendorVendorGroupTextBox.Focus()
                Me.VendorGroupUltraGrid.Visible = True
                Me.VendorGroupUltraGrid.BringToFront()

            Case "VendorStateButton"
                Me.VendorStateTextBox.Enabled = True
                Me.VendorStateTextBox.Focus()
                Me.StateUltraGrid.Visible = True
                Me.StateUltraGrid.BringToFront()

            Case "EmployeeEmployeeButton"
                Me.EmployeeEmployeeTextBox.Enabled = True
                EmployeeEmployeeTextBox.Focus()
                Me.EmployeeUltraGrid.Visible = True
                Me.EmployeeUltraGrid.BringToFront()

            Case "EmployeeEmployeeGroupButton"
                Me.EmployeeEmployeeGroupTextBox.Enabled = True
                EmployeeEmployeeGroupTextBox.Focus()
                Me.EmployeeGroupUltraGrid.Visible = True
                Me.EmployeeGroupUltraGrid.BringToFront()

            Case "EmployeeTitleButton"
                Me.EmployeeTitleTextBox.Enabled = True
                EmployeeTitleTextBox.Focus()
                Me.TitleUltraGrid.Visible = True
                Me.TitleUltraGrid.BringToFront()

            Case "EmployeeDepartmentButton"
                Me.EmployeeDepartmentTextBox.Enabled = True
                EmployeeDepartmentTextBox.Focus()
                Me.DepartmentUltraGrid.Visible = True
                Me.DepartmentUltraGrid.BringToFront()

            Case "EmployeeStateButton"
                Me.EmployeeStateTextBox.Enabled = True
                Me.EmployeeStateTextBox.Focus()
                Me.StateUltraGrid.Visible = True
                Me.StateUltraGrid.BringToFront()

            Case "ClientClientButton"
                Me.ClientClientTextBox.Enabled = True
                ClientClientTextBox.Focus()
                Me.ClientUltraGrid.Visible = True
                Me.ClientUltraGrid.BringToFront()

            Case "ClientClientGroupButton"
                Me.ClientClientGroupTextBox.Enabled = True
                ClientClientGroupTextBox.Focus()
                Me.ClientGroupUltraGrid.Visible = True
                Me.ClientGroupUltraGrid.BringToFront()

            Case "ClientCityButton"
                Me.ClientCityTextBox.Enabled = True
                ClientCityTextBox.Focus()
                Me.CityUltraGrid.Visible = True
                Me.CityUltraGrid.BringToFront()

            Case "ClientStateButton"
                Me.ClientStateTextBox.Enabled = True
                Me.ClientStateTextBox.Focus()
                Me.StateUltraGrid.Visible = True
                Me.StateUltraGrid.BringToFront()

            Case "ClientZipButton"
                Me.ClientZipTextBox.Enabled = True
                ClientZipTextBox.Focus()
                Me.ZipUltraGrid.Visible = True
                Me.ZipUltraGrid.BringToFront()

            Case "ProjectProjectButton"
                Me.ProjectProjectTextBox.Enabled = True
                ProjectProjectTextBox.Focus()
                Me.ProjectUltraGrid.Visible = True
                Me.ProjectUltraGrid.BringToFront()

            Case "ProjectProjectGroupButton"
                Me.ProjectProjectGroupTextBox.Enabled = True
                ProjectProjectGroupTextBox.Focus()
                Me.ProjectGroupUltraGrid.Visible = True
                Me.ProjectGroupUltraGrid.BringToFront()

            Case "ProjectClientButton"
                Me.ProjectClientTextBox.Enabled = True
                ProjectClientTextBox.Focus()
                Me.ClientUltraGrid.Visible = True
                Me.ClientUltraGrid.BringToFront()

            Case "ProjectManagerButton"
                Me.ProjectManagerTextBox.Enabled = True
                ProjectManagerTextBox.Focus()
                Me.ManagerUltraGrid.Visible = True
                Me.ManagerUltraGrid.BringToFront()

            Case "ProjectContractButton"
                Me.ProjectContractTextBox.Enabled = True
                ProjectContractTextBox.Focus()
                Me.ContractUltraGrid.Visible = True
                Me.ContractUltraGrid.BringToFront()

            Case "ProjectStatusButton"
                Me.ProjectStatusTextBox.Enabled = True
                ProjectStatusTextBox.Focus()
                Me.StatusUltraGrid.Visible = True
                Me.StatusUltraGrid.BringToFront()
        End Select

    End Sub

    ''' <summary>
    ''' Compares each global g_dt change stamp with _DateTimeLastRefreshed and queries only the
    ''' out-of-date groups again. When _blnRefreshData is False, one activation is skipped and the
    ''' flag is set, so the check runs on the next activation.
    ''' </summary>
    Private Sub frmFilter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If _blnRefreshData = False Then

            _blnRefreshData = True
            Exit Sub
        End If

        Try
            ' For example, if the form last refreshed at 10:00 and g_dtClient holds 10:05, the
            ' client, city, zip and, for client callers, state grids reload. If g_dtClient holds
            ' 9:55, this block is skipped.
            If _DateTimeLastRefreshed < g_dtClient Then

                lp_FillData("SELECT ClientID, ClientFName, ClientLName, ClientCompany, Status FROM Client;", "CLIENT", ClientUltraGrid)
                lp_FillData("SELECT DISTINCT ClientCity FROM Client WHERE ClientCity <> '';", "CLIENTCITY", CityUltraGrid)
                lp_FillData("SELECT DISTINCT ClientZip FROM Client WHERE ClientZip <> '';", "CLIENTZIP", ZipUltraGrid)
                ' StateUltraGrid is filled from Client only for client-side callers; employee and
                ' vendor callers fill it from Employee further down.
                If _strCallerForm = "frmClient" Or _strCallerForm = "frmDocManagement" Then
                    lp_FillData("SELECT DISTINCT ClientState FROM Client WHERE ClientState <> '';", "CLIENTSTATE", StateUltraGrid)
                End If

            End If

            If _DateTimeLastRefreshed < g_dtEmployee Then

                ' Employee callers get only rows where IsSub = 0, while other callers get every
                ' employee. The IsSub = -1 rows go to VendorUltraGrid below.
                If _strCallerForm = "frmEmp" Then
                    lp_FillData("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, IsSub, Status FROM Employee Where IsSub=0;", "EMPLOYEE", EmployeeUltraGrid)
                Else
                    lp_FillData("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, IsSub, Status FROM Employee;", "EMPLOYEE", EmployeeUltraGrid)
                End If
                ' Managers always come from the whole Employee table, kept in their own MANAGER
                ' table, whichever form is the caller.
                lp_FillData("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, IsSub, Status FROM Employee;", "MANAGER", ManagerUltraGrid)
                lp_FillData("SELECT EmployeeID, EmpCompany, EmpFName, EmpLName, Status FROM Employee Where IsSub = -1;", "VENDOR", VendorUltraGrid)

                lp_FillData("SELECT DISTINCT EmpTitle FROM Employee WHERE EmpTitle <> '';", "EMPLOYEETITLE", Me.TitleUltraGrid)
                lp_FillData("SELECT DISTINCT EmpDepartment FROM Employee WHERE EmpDepartment <> '';", "EMPLOYEEDEPARTMENT", Me.DepartmentUltraGrid)

                If _strCallerForm = "frmEmp" Or _strCallerForm = "frmVendor" Then
                    lp_FillData("SELECT DISTINCT EmpState FROM Employee WHERE EmpState <> '';", "VENDOREMPLOYEESTATE", Me.StateUltraGrid)
                End If

            End If

            If _DateTimeLastRefreshed < g_dtProject Then

                lp_FillData("SELECT ProjectID, ProjectName, ProjectConType, ProjectStatus FROM Project;", "PROJECT", ProjectUltraGrid)

            End If

            If _DateTimeLastRefreshed < g_dtEG Then

                ' Employee callers also exclude vendor groups (IsVendorGroup = 0). Every group
                ' query drops rows with IsInactive = -1, and vendor groups are loaded separately
                ' into VendorGroupUltraGrid.
                If _strCallerForm = "frmEmp" Then
                    lp_FillData("SELECT EGID, EGName,IsVendorGroup FROM EmployeeGroup WHERE IsVendorGroup = 0 AND IsInactive<>-1;", "EMPLOYEEGROUP", EmployeeGroupUltraGrid)
                Else
                    lp_FillData("SELECT EGID, EGName,IsVendorGroup FROM EmployeeGroup Where IsInactive<>-1;", "EMPLOYEEGROUP", EmployeeGroupUltraGrid)
                End If

                lp_FillData("SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup <> 0 AND IsInactive<>-1;", "VENDORGROUP", VendorGroupUltraGrid)

            End If

            If _DateTimeLastRefreshed < g_dtCG Then

                lp_FillData("SELECT CGID, CGName FROM ClientGroup Where IsInactive<>-1;", "CLIENTGROUP", ClientGroupUltraGrid)

            End If

            If _DateTimeLastRefreshed < g_dtPG Then

                lp_FillData("SELECT PGID, PGName FROM ProjectGroup Where IsInactive<>-1;", "PROJECTGROUP", ProjectGroupUltraGrid)

            End If

            ' The stamp advances only when every load above succeeds, so a failed pass is
            ' retried on the next activation.
            _DateTimeLastRefreshed = Now

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Loads the query into the named table of _DataSet and binds the grid to it. Errors are
    ''' passed on to the caller once the form has loaded; while it loads, a failed grid stays empty
    ''' and the others still load.
    ''' </summary>
    Private Sub lp_FillData(ByVal _SQL As String, ByVal _TableName As String, ByVal _UltraGrid As UltraGrid)

        Dim cmd As OleDbCommand
        Dim dpt1 As New OleDbDataAdapter

        Try


            cmd = New OleDbCommand(_SQL, cnGlobal)


            dpt1.SelectCommand = cmd

            ' A data adapter adds rows to a table that already exists, so clearing it first keeps
            ' each refresh from piling duplicates onto the previous load. On the first call the
            ' table does not exist yet, and Fill creates it under _TableName.
            If _DataSet.Tables.Item(_TableName) IsNot Nothing Then _DataSet.Tables.Item(_TableName).Clear()
            dpt1.Fill(_DataSet, _TableName)


            ' Each grid is bound to its own named table inside the shared _DataSet. Binding raises
            ' the grid's InitializeLayout, and ClientUltraGrid's handler expects the CLIENT
            ' query's column names.
            _UltraGrid.DataSource = _DataSet.Tables(_TableName)

            cmd.Dispose()

        Catch ex As Exception
            If _blnFormLoadComplete Then Throw

        Finally
            If cmd IsNot Nothing Then cmd.Dispose()
            dpt1.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Saves window placement and the toolbar dock position to the registry under Me.Name, then
    ''' settles the filter. With kOK it is applied to the calling form and with kCancel it is
    ''' dropped. With any other value it is applied when the SKIP_SAVE_FILTER_QUESTION preference is
    ''' true or the user answers Yes.
    ''' </summary>
    Private Sub frmFilter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim _Answer As String

        'Save the Form's window to the Registry.
        If WindowState = FormWindowState.Normal Then
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf WindowState = FormWindowState.Maximized Then
            ' A maximized window saves only State "2", so the last normal bounds stay stored for
            ' Load to reuse. A minimized window writes neither bounds nor state.
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        ' Load reads this value back and docks the toolbar to the left only when it equals "1".
        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)


        If _strCancelChanges = "kOK" Then

            'run set filter of calling form
            lp_RunSetFilterofCallingFormClose()

        ElseIf _strCancelChanges = "kCancel" Then

            'skip set the filter and close up

        ElseIf _strCancelChanges <> "kOK" AndAlso _strCancelChanges <> "kCancel" Then

            ' Appending "" turns a missing preference into an empty string, so the test below
            ' falls through to the question rather than calling CBool on nothing.
            _Answer = GetRegistrySettings.gf_GetRegistryPrefs("GENERAL", "SKIP_SAVE_FILTER_QUESTION") & ""

            If _Answer <> "" AndAlso CBool(_Answer) Then

                'run set filter of calling form
                'this "yes" means dont show me this option anymore

                lp_RunSetFilterofCallingFormClose()

            ElseIf MessageBox.Show("Do you want to Save changes?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                'run set filter of calling form
                lp_RunSetFilterofCallingFormClose()

            End If

        End If

        ' These steps run whatever the filter outcome was; nothing in this handler cancels the
        ' close.
        lp_RunFinalizedActions()

        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If


    End Sub

    ''' <summary>
    ''' Restores placement from the registry, using 0, 0, 584 by 518 when nothing is saved, or
    ''' maximizes when the saved State is "2". It then opens the caller's default lookup and starts
    ''' usage tracking. _blnFormLoadComplete is set last, and lp_FillData rethrows errors only once
    ''' that flag is set.
    ''' </summary>
    Private Sub frmFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim vCallerForm As String

        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then 'Not maximized

            Me.SetBounds(CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "584")), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "518")))

        Else

            Me.WindowState = FormWindowState.Maximized

        End If

        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then

            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left

        End If


        vCallerForm = _strCallerForm
        ' PerformClick goes through TimeCardProjectButton_Click just as a user click does, so the
        ' starting grid and text box are prepared by the same code.
        Select Case vCallerForm

            Case "frmVendor"
                VendorVendorButton.PerformClick()

            Case "frmEmp"
                EmployeeEmployeeButton.PerformClick()

            Case "frmClient", "frmDocManagement"
                ClientClientButton.PerformClick()

            Case "frmProject"
                ProjectProjectButton.PerformClick()
        End Select

        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        _blnFormLoadComplete = True

    End Sub

    ''' <summary>
    ''' Captions the CLIENT query's columns, makes every cell activate-only so rows can be picked
    ''' but not edited, and allows extended multi-row selection before the shared layout and color
    ''' helpers run. The column keys must match the SELECT in frmFilter_Activated, so renaming a
    ''' column there also means changing these lookups.
    ''' </summary>
    Private Sub ClientUltraGrid_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ClientUltraGrid.InitializeLayout
        Dim ColIndex As Integer
        Dim UltraGridBand1 As UltraGridBand

        UltraGridBand1 = e.Layout.Bands(0)

        UltraGridBand1.Columns.Item("ClientID").Header.Caption = "ID"
        UltraGridBand1.Columns.Item("ClientFName").Header.Caption = "First Name"
        UltraGridBand1.Columns.Item("ClientLName").Header.Caption = "Last Name"
        UltraGridBand1.Columns.Item("ClientCompany").Header.Caption = "Company"
        UltraGridBand1.Columns.Item("Status").Header.Caption = "Status"

        For ColIndex = 0 To UltraGridBand1.Columns.Count - 1
            UltraGridBand1.Columns.Item(ColIndex).CellActivation = Activation.ActivateOnly
        Next

        UltraGridBand1.Override.SelectTypeRow = SelectType.Extended

        UltraGridBand1 = Nothing

        Call gp_SetGridlayout(e, False)
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

End Class
