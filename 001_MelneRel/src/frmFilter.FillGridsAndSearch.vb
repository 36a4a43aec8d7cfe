' Builds the lookup grids behind the filter form and wires them to their search boxes.
' lp_FillGrids decides whether client and project lists are limited to projects linked to the
' current user, then sends each query with a key and a target grid to lp_FillData.
' lp_FillStatusContract binds fixed status and contract lists. The InitializeRow handlers shade or
' mark rows from their status and flag columns. The KeyPress handler sends typed text to the
' matching grid through gp_SearchFilterDropDown, but only once _blnFormLoadComplete is set.
Partial Public Class frmFilter
    Inherits System.Windows.Forms.Form

    'Members

#Region "Fill Grids"

    Private Sub lp_FillGrids()

        ' Sets fb_SkipEmployeeControl, which later decides whether the client and project queries
        ' get the per-user join. With fewer than 5 paid users the join is always skipped. For
        ' example, with gvi_NumOfPaidUsers = 3, both branches skip it. With 10 users, frmClient
        ' takes the value straight from gi_ClientSec(15), and every other caller skips only when
        ' gi_ProjectSec(14) equals 1.
        If _strCallerForm = "frmClient" Then
            If gvi_NumOfPaidUsers < 5 Then
                fb_SkipEmployeeControl = True
            Else
                fb_SkipEmployeeControl = gi_ClientSec(15)
            End If

        Else
            If gvi_NumOfPaidUsers < 5 Then
                fb_SkipEmployeeControl = True
            ElseIf gi_ProjectSec(14) = 1 Then
                fb_SkipEmployeeControl = True
            Else
                fb_SkipEmployeeControl = False
            End If
        End If

#Region " Fill Client Grids "
        Dim ls_SQLString As String = "SELECT Client.ClientID, ClientFName, ClientLName, ClientCompany, " & _
            "Status " & _
            "FROM Client "

        ' The user restriction needs all three conditions: the skip flag is off, security is on,
        ' and the user is not SUPERVISOR, compared case-insensitively through ToUpper.
        If (Not fb_SkipEmployeeControl) And (gb_SecurityOn) _
            And (gs_UserID.ToUpper <> "SUPERVISOR") Then

            ' Limits clients to those owning a project the user holds through a ControlType 1
            ' EmployeeControl row. DISTINCT keeps each client to one row, so a user tied to two
            ' projects of one client still gets that client once. Single quotes in the ID are
            ' doubled so it fits inside the quoted SQL literal.
            ls_SQLString += "INNER JOIN (SELECT DISTINCT CLIENTID " & _
            "FROM Project INNER JOIN " & _
            "(SELECT ControlID " & _
            "FROM EmployeeControl " & _
            "WHERE ControlType =1 " & _
            "AND EmployeeControl.EmployeeID = '" + gs_UserID.Replace("'", "''") + "') EC2 " & _
            "ON Project.ProjectID = EC2.ControlID) EC " + _
            "ON Client.ClientID = EC.ClientID "
        End If

        ' The terminator is added only after the optional join, because the join must come before
        ' it.
        ls_SQLString += ";"
        lp_FillData(ls_SQLString, "CLIENT", ClientUltraGrid)

        lp_FillData("SELECT DISTINCT ClientCity " & _
                    "FROM Client " & _
                    "WHERE ClientCity <> '';", "CLIENTCITY", CityUltraGrid)

        lp_FillData("SELECT DISTINCT ClientZip " & _
            "FROM Client " & _
            "WHERE ClientZip <> '';", "CLIENTZIP", ZipUltraGrid)

        ' StateUltraGrid is shared. Client states fill it for frmClient and frmDocManagement, and
        ' employee states fill it for frmEmp and frmVendor. Since these caller sets do not
        ' overlap, at most one of the two queries runs.
        If _strCallerForm = "frmClient" Or _strCallerForm = "frmDocManagement" Then
            lp_FillData("SELECT DISTINCT ClientState " & _
            "FROM Client " & _
            "WHERE ClientState <> '';", "CLIENTSTATE", StateUltraGrid)
        End If

#End Region

#Region " Fill Employee Grids "
        ' For frmEmp, the lists drop subcontractor employees (IsSub=0) and vendor groups. Other
        ' callers see every employee and every group that is not inactive.
        If _strCallerForm = "frmEmp" Then
            lp_FillData("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, IsSub, Status " & _
                "FROM Employee Where IsSub=0;", "EMPLOYEE", EmployeeUltraGrid)

            lp_FillData("SELECT EGID, EGName,IsVendorGroup " & _
                "FROM EmployeeGroup " & _
                "WHERE IsVendorGroup = 0 AND IsInactive<>-1;", "EMPLOYEEGROUP", EmployeeGroupUltraGrid)
        Else
            lp_FillData("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, IsSub, Status " & _
                "FROM Employee;", "EMPLOYEE", EmployeeUltraGrid)

            lp_FillData("SELECT EGID, EGName,IsVendorGroup FROM EmployeeGroup Where IsInactive<>-1;", "EMPLOYEEGROUP", EmployeeGroupUltraGrid)

        End If



        ' The manager grid always lists all employees, whatever the caller.
        lp_FillData("SELECT EmployeeID, EmpFName, EmpLName, EmpTitle, EmpDepartment, IsSub, Status " & _
                    "FROM Employee;", "MANAGER", ManagerUltraGrid)

#End Region


#Region " Fill Vendor Grids "
        ' Vendors are the employee rows flagged IsSub = -1, the same flag the row handlers mark
        ' with an image.
        lp_FillData("SELECT EmployeeID, EmpCompany, " & _
                    "EmpFName, EmpLName, Status " & _
                    "FROM Employee Where IsSub = -1;", "VENDOR", VendorUltraGrid)

#End Region


#Region " Fill General Grids "
        lp_FillData("SELECT DISTINCT EmpTitle " & _
            "FROM Employee " & _
            "WHERE EmpTitle <> '';", "EMPLOYEETITLE", TitleUltraGrid)

        lp_FillData("SELECT DISTINCT EmpDepartment " & _
            "FROM Employee " & _
            "WHERE EmpDepartment <> '';", "EMPLOYEEDEPARTMENT", DepartmentUltraGrid)

        If (_strCallerForm = "frmEmp") Or (_strCallerForm = "frmVendor") Then
            lp_FillData("SELECT DISTINCT EmpState " & _
            "FROM Employee " & _
            "WHERE EmpState <> '';", "VENDOREMPLOYEESTATE", StateUltraGrid)
        End If


#End Region

#Region " Fill Project Grids "

        ' Uses the same skip rule as the client query, but joins EmployeeControl directly on
        ' ProjectID. No DISTINCT is used here, so duplicate control rows for one project would
        ' repeat that project.
        ls_SQLString = "SELECT ProjectID, ProjectName, ProjectConType, ProjectStatus FROM Project "
        If (Not fb_SkipEmployeeControl) And (gb_SecurityOn) _
            And (gs_UserID.ToUpper <> "SUPERVISOR") Then

            ls_SQLString += "INNER JOIN (SELECT ControlID " & _
                    "FROM EmployeeControl " & _
                    "WHERE  ControlType = 1 " & _
                    "AND EmployeeControl.EmployeeID = '" + gs_UserID.Replace("'", "''") + "') EC " & _
                    "ON Project.ProjectID = EC.ControlID "
        End If

        ls_SQLString += ";"

        lp_FillData(ls_SQLString, "PROJECT", ProjectUltraGrid)

#End Region

#Region " Fill Group Grids "
        ' Vendor groups are those with a nonzero IsVendorGroup. Every group query leaves out rows
        ' whose IsInactive is -1.
        lp_FillData("SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup <> 0 AND IsInactive<>-1;", "VENDORGROUP", VendorGroupUltraGrid)
        lp_FillData("SELECT CGID, CGName FROM ClientGroup Where IsInactive<>-1;", "CLIENTGROUP", ClientGroupUltraGrid)
        lp_FillData("SELECT PGID, PGName FROM ProjectGroup Where IsInactive<>-1;", "PROJECTGROUP", ProjectGroupUltraGrid)


#End Region

    End Sub

#End Region

#Region " Fill Status and  Contract "

    ''' <summary>
    ''' Fixed lists bound directly as grid data sources; nothing is read from the database.
    ''' </summary>
    Private Sub lp_FillStatusContract()
        ' ProjectUltraGrid_InitializeRow colours rows by exact match on "Inactive", "Completed"
        ' and "Canceled", so these spellings must match the stored ProjectStatus values.
        Dim lb_StatusArray() As String = {"Active", "Archived", "Completed", _
                "Hold", "Inactive", "Main", "Canceled"}

        Dim lb_ContractArray() As String = {"Fixed", "Hourly", "Hourly Not to Exceed", _
            "Marketing", "Overhead", "Percentage", "Recurring", _
                "Recurring With Cap", "Recurring + Expense"}

        ContractUltraGrid.DataSource = lb_ContractArray
        StatusUltraGrid.DataSource = lb_StatusArray
    End Sub

#End Region

#Region " InitializeRow "

    Private Sub EmployeeUltraGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles EmployeeUltraGrid.InitializeRow
        Try
            ' Rows whose Status is not exactly "Active" are greyed. The subcontractor marker is
            ' the third image in FilterImageList.
            If e.Row.Cells("Status").Value <> "Active" Then
                e.Row.Appearance.BackColor = Color.LightGray
            End If
            If e.Row.Cells("IsSub").Value = -1 Then
                e.Row.Cells("IsSub").Appearance.Image = FilterImageList.Images(2)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EmployeeGroupUltraGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles EmployeeGroupUltraGrid.InitializeRow
        ' Groups with IsVendorGroup = -1 get the same marker image used for subcontractor
        ' employees.
        Try
            If e.Row.Cells("IsVendorGroup").Value = -1 Then
                e.Row.Cells("IsVendorGroup").Appearance.Image = FilterImageList.Images(2)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves the manager, client and vendor grids. If a grid lacks a column looked up
    ''' here, the lookup throws and the empty Catch ends the handler, but any shading already
    ''' applied stays.
    ''' </summary>
    Private Sub ClientUltraGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) _
    Handles ManagerUltraGrid.InitializeRow, ClientUltraGrid.InitializeRow, VendorUltraGrid.InitializeRow
        Try
            If e.Row.Cells("Status").Value <> "Active" Then
                e.Row.Appearance.BackColor = Color.LightGray
            End If
            If e.Row.Cells("IsSub").Value = -1 Then
                e.Row.Cells("IsSub").Appearance.Image = FilterImageList.Images(2)
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ActivityUltraGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs)
        Try
            ' Any nonzero IsInActive value greys the row.
            If e.Row.Cells("IsInActive").Value <> 0 Then
                e.Row.Appearance.BackColor = Color.LightGray
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ProjectUltraGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles ProjectUltraGrid.InitializeRow
        Try
            ' Only three statuses are coloured; any other value, including "Active", keeps the
            ' default appearance.
            Select Case e.Row.Cells("ProjectStatus").Value
                Case "Inactive"
                    e.Row.Appearance.BackColor = Color.LightGray
                Case "Completed"
                    e.Row.Appearance.BackColor = Color.ForestGreen
                Case "Canceled"
                    e.Row.Appearance.BackColor = Color.Red
            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Search Event KeyPress "

    ''' <summary>
    ''' One handler serves all nineteen search boxes and routes each one by its control Name to a
    ''' grid.
    ''' </summary>
    Private Sub EmployeeEmployeeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles VendorVendorTextBox.KeyPress, VendorVendorGroupTextBox.KeyPress, VendorStateTextBox.KeyPress, _
    EmployeeEmployeeTextBox.KeyPress, EmployeeEmployeeGroupTextBox.KeyPress, EmployeeTitleTextBox.KeyPress, _
    EmployeeDepartmentTextBox.KeyPress, EmployeeStateTextBox.KeyPress, ClientClientTextBox.KeyPress, _
    ClientClientGroupTextBox.KeyPress, ClientCityTextBox.KeyPress, ClientStateTextBox.KeyPress, ClientZipTextBox.KeyPress, _
    ProjectProjectTextBox.KeyPress, ProjectProjectGroupTextBox.KeyPress, ProjectClientTextBox.KeyPress, ProjectManagerTextBox.KeyPress, _
    ProjectContractTextBox.KeyPress, ProjectStatusTextBox.KeyPress


        ' Keystrokes arriving before _blnFormLoadComplete is set are ignored, so no search runs
        ' while the form is still loading.
        If _blnFormLoadComplete Then
            ' The match relies on the control's Name string. A renamed textbox matches no Case and
            ' silently stops searching. The three State boxes share StateUltraGrid, and
            ' ProjectClientTextBox reuses ClientUltraGrid.
            Select Case sender.Name
                Case "EmployeeEmployeeTextBox" : gp_SearchFilterDropDown(sender, EmployeeUltraGrid)
                Case "EmployeeEmployeeGroupTextBox" : gp_SearchFilterDropDown(sender, EmployeeGroupUltraGrid)
                Case "EmployeeTitleTextBox" : gp_SearchFilterDropDown(sender, TitleUltraGrid)
                Case "EmployeeDepartmentTextBox" : gp_SearchFilterDropDown(sender, DepartmentUltraGrid)
                Case "EmployeeStateTextBox" : gp_SearchFilterDropDown(sender, StateUltraGrid)
                Case "VendorVendorTextBox" : gp_SearchFilterDropDown(sender, VendorUltraGrid)
                Case "VendorVendorGroupTextBox" : gp_SearchFilterDropDown(sender, VendorGroupUltraGrid)
                Case "VendorStateTextBox" : gp_SearchFilterDropDown(sender, StateUltraGrid)
                Case "ClientClientTextBox" : gp_SearchFilterDropDown(sender, ClientUltraGrid)
                Case "ClientClientGroupTextBox" : gp_SearchFilterDropDown(sender, ClientGroupUltraGrid)
                Case "ClientCityTextBox" : gp_SearchFilterDropDown(sender, CityUltraGrid)
                Case "ClientStateTextBox" : gp_SearchFilterDropDown(sender, StateUltraGrid)
                Case "ClientZipTextBox" : gp_SearchFilterDropDown(sender, ZipUltraGrid)
                Case "ProjectProjectTextBox" : gp_SearchFilterDropDown(sender, ProjectUltraGrid)
                Case "ProjectProjectGroupTextBox" : gp_SearchFilterDropDown(sender, ProjectGroupUltraGrid)
                Case "ProjectClientTextBox" : gp_SearchFilterDropDown(sender, ClientUltraGrid)
                Case "ProjectManagerTextBox" : gp_SearchFilterDropDown(sender, ManagerUltraGrid)
                Case "ProjectContractTextBox" : gp_SearchFilterDropDown(sender, ContractUltraGrid)
                Case "ProjectStatusTextBox" : gp_SearchFilterDropDown(sender, StatusUltraGrid)

            End Select
        End If

    End Sub

#End Region

End Class
