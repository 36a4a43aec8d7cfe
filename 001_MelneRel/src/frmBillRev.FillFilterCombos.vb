' Loads the billing review form's filter pickers from the database, using a table key that is
' either passed in or mapped from the current view-by selection. Each list section builds its SQL
' from toolbar toggles, the user's billing review rights and a saved sort choice. It runs that SQL
' through gf_GetDataTable and binds the table to a pair of combos, usually with an "All ..." row
' placed first. A key of "ALL" runs every section, and a section reloads only when its control is
' empty, when f_dtLastRefreshed is earlier than that list's global stamp, or, for non-group lists,
' when blnRefresh is set. It then reads minimum bill amount and tax settings, shows the last
' invoice number and records the refresh time that later calls compare against.
Option Strict Off
Option Explicit On

Imports System.Globalization
Imports BQAutoComplete90.mdlAutoComplete
Imports BQClientWiz90
Imports BQCompanyWiz90
Imports BQControl90
Imports BQCustomerEFSWiz90
Imports BQCustomerSFSWiz90
Imports BQCustomerWiz90
Imports BQEFSWiz90
Imports BQEmployeeWiz90
Imports BQGlobalSectionAssignments90
Imports BQProjectWiz90
Imports BQQBClient90Net
Imports BQQBWizard90
Imports BQQBWizard90.mdlQBGlobal
Imports BQSFSWiz90
Imports BQUserManagment90
Imports QBLink90

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' blnRefresh forces the employee, project, project list and client sections to reload; the
    ''' three group sections ignore it. pTableName is matched after upper-casing, and an empty value
    ''' means the key comes from cmbViewBy.
    ''' </summary>
    Private Sub subFillCombos(ByVal blnRefresh As Boolean, Optional ByVal pTableName As String = "")
        Dim rs As New DataSet
        Dim da As New OleDb.OleDbDataAdapter
        Dim cm As New OleDb.OleDbCommand
        Dim s_Message, s_SQL, strViewBy As String
        Dim lo_Values As Object() = {}
        Dim rsEmployee, rsProject, rsClient As DataTable
        Dim rsProjectList As DataTable
        Dim rsEG As DataTable
        Dim s_SQLEG As String
        Dim rsPG As DataTable
        Dim s_SQLPG As String
        Dim rsCG As DataTable
        Dim s_SQLCG As String
        Dim strGetSetting As String


        ' Each view-by caption is built from the user's custom client and project labels, so
        ' matching uses those same labels; both "Manager" captions load the same EMPLOYEE list. A
        ' caption matching no case leaves pTableName empty, so no list section runs and only the
        ' settings block and the finishing steps take effect.
        If pTableName = "" Then
            strViewBy = Me.cmbViewBy.Text
            Select Case strViewBy
                Case gs_Client_CusLabels(0)
                    pTableName = "CLIENT"
                Case gs_Project_CusLabels(0)
                    pTableName = "PROJECT"
                Case gs_Client_CusLabels(0) & " Manager"
                    pTableName = "EMPLOYEE"
                Case gs_Project_CusLabels(0) & " Manager"
                    pTableName = "EMPLOYEE"
                Case gs_Client_CusLabels(0) & " Group"
                    pTableName = "CLIENTGROUP"
                Case gs_Project_CusLabels(0) & " Group"
                    pTableName = "PROJECTGROUP"
                Case gs_Project_CusLabels(0) & " Manager Group"
                    pTableName = "EMPLOYEEGROUP"
                Case "Contract Type"

                    ' The contract types are a fixed list, so they are loaded once while the combo
                    ' is empty and never reloaded, even when blnRefresh is set.
                    If Me.cboContractType.Rows.Count <= 0 Then

                        Dim as_ContractTypes(9) As String
                        Dim rows() As String
                        as_ContractTypes(0) = "All Contracts"
                        as_ContractTypes(1) = "Fixed"
                        as_ContractTypes(2) = "Hourly"
                        as_ContractTypes(3) = "Hourly Not to Exceed"
                        as_ContractTypes(4) = "Marketing"
                        as_ContractTypes(5) = "Overhead"
                        as_ContractTypes(6) = "Percentage"
                        as_ContractTypes(7) = "Recurring"
                        as_ContractTypes(8) = "Recurring With Cap"
                        as_ContractTypes(9) = "Recurring + Expense"

                        ' Both contract type combos bind to the same string array, with "All
                        ' Contracts" at index 0 as the unfiltered choice.
                        rows = as_ContractTypes

                        With Me.cboContractType
                            .DataSource = Nothing
                            .DataSource = rows

                            'since we are no longer binding this object to a table we need to manually set the width of the first column
                            .DisplayLayout.Bands(0).Columns(0).Width = Me.cboContractType.Width
                        End With

                        With Me.cboContractType2
                            .DataSource = Nothing
                            .DataSource = rows

                            'since we are no longer binding this object to a table we need to manually set the width of the first column
                            .DisplayLayout.Bands(0).Columns(0).Width = Me.cboContractType2.Width
                        End With
                    End If

                    ' Jumps past every table section and the settings block, but the invoice
                    ' number label and the refresh time are still updated.
                    GoTo FinishRefresh

            End Select
        End If

        ' Upper-casing lets callers pass keys such as "Project" or "all".
        pTableName = pTableName.ToUpper
        With cm
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            ' The timeout comes from the GENERAL registry section and defaults to 90 when the
            ' value is not set.
            .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
        End With
        da.SelectCommand = cm


        'gets the employees
        If pTableName = "EMPLOYEE" Or pTableName = "ALL" Then
            ' The empty-control test is skipped for "ALL", so a full load reloads only lists whose
            ' global stamp is newer than the last refresh, or every list when blnRefresh is true.
            If (Me.cmbEmp.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtEmployee Or blnRefresh Then
                'load the employee module wide variable
                fs_Select(2) = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpCostRate, EmpBillRate,IsSub "
                fs_From(2) = "FROM Employee "
                ' The query pieces live in form-level arrays (slot 2 employees, 3 projects, 1
                ' clients), so their last values remain set after this call.
                fs_Where(2) = "WHERE IsSub=0 "

                ' By default only rows with IsSub=0 are listed; the vendors toggle widens the
                ' filter to include IsSub=-1 as well.
                If CType(Me.TB.Tools("kShowVendors"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                    fs_Where(2) = "WHERE (IsSub=0 OR IsSub=-1) "
                End If
                If CDbl(gi_BillReviewSec(4)) = 0 Then
                    ' When gi_BillReviewSec(4) is 0, the list is limited to the user's own record;
                    ' single quotes are doubled, so an ID like O'Neil becomes the SQL literal
                    ' 'O''Neil'.
                    fs_Where(2) = fs_Where(2) & " AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "' "
                End If

                If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                    fs_Where(2) = fs_Where(2) & " AND Status = 'Active' "
                End If

                ' The saved sort is "1" for ID or "2" for last name; the default "0" and any other
                ' value fall back to ID order.
                strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsEmpSort", "0"))
                Select Case strGetSetting
                    Case "1"
                        fs_Orderby(2) = "ORDER BY EmployeeID "
                    Case "2"
                        fs_Orderby(2) = "ORDER BY EmpLname "
                    Case Else
                        fs_Orderby(2) = "ORDER BY EmployeeID "
                End Select

                s_SQL = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
                ' An empty result is returned as Nothing, which the next check treats as a data
                ' file with no employees.
                rsEmployee = gf_GetDataTable(s_SQL, cnGlobal)

                ' An empty result stops the whole fill: the user is told to add records,
                ' _NoRecords is set, and the CustomException leaves this method, so the later
                ' sections and the refresh stamp are skipped.
                If rsEmployee Is Nothing Then
                    s_Message = "BillQuick has detected that there are no existing" & vbLf
                    s_Message = s_Message & gs_Employee_CusLabels(0) & "s in your data file. Please add at least" & vbLf
                    s_Message = s_Message & "one " & gs_Employee_CusLabels(0) & " prior to using Billing Review." & vbLf & vbLf
                    MessageBox.Show(s_Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    _NoRecords = True
                    Throw (New CustomException)
                End If

                ' The placeholder row sets only EmployeeID, so its name and rate columns stay
                ' empty; it sits at index 0 as the unfiltered choice.
                drtemp = rsEmployee.NewRow
                drtemp("EmployeeID") = "All Managers"
                rsEmployee.Rows.InsertAt(drtemp, 0)
                ' One table feeds four combos: the two manager pickers and the two client manager
                ' pickers.
                With Me.cmbEmp
                    .DataSource = Nothing
                    .DataSource = rsEmployee
                End With
                With Me.cmbEmp2
                    .DataSource = Nothing
                    .DataSource = rsEmployee
                End With
                With Me.cboClientMgr
                    .DataSource = Nothing
                    .DataSource = rsEmployee
                End With

                With Me.cboClientMgr2
                    .DataSource = Nothing
                    .DataSource = rsEmployee
                End With

                ' Clears only the local reference; the combos keep the table bound.
                rsEmployee = Nothing
            End If
        End If

        'gets the projects
        If pTableName = "PROJECT" Or pTableName = "ALL" Then
            If (Me.cmbProject.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtProject Or blnRefresh Then
                ' With security on, a user other than SUPERVISOR (in any letter case) sees only
                ' projects linked to them in EmployeeControl with ControlType 1, and this branch
                ' adds no gi_BillReviewSec(4) filter. Main projects are excluded in both branches.
                If Not fb_SkipEmployeeControl And gb_SecurityOn = True And Not gs_UserID.ToUpper = "SUPERVISOR" Then
                    s_SQL = "SELECT ProjectID, ProjectName FROM Project "
                    s_SQL = s_SQL & " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
                    s_SQL = s_SQL & " WHERE EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID='" & Replace(gs_UserID, "'", "''") & "'"
                    s_SQL = s_SQL & " AND  ProjectStatus <> 'Main' "
                    If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                        s_SQL = s_SQL & " AND ProjectStatus = 'Active' "
                    End If
                    ' Uses the same sort mapping as employees, with "2" ordering by ProjectName.
                    strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsProjectSort", "0"))
                    Select Case strGetSetting
                        Case "1"
                            s_SQL = s_SQL & " ORDER BY ProjectID "
                        Case "2"
                            s_SQL = s_SQL & " ORDER BY ProjectName "
                        Case Else
                            s_SQL = s_SQL & " ORDER BY ProjectID "
                    End Select
                Else
                    fs_Select(3) = "SELECT ProjectID, ProjectName "
                    fs_From(3) = "FROM Project "
                    fs_Where(3) = " WHERE ProjectStatus <> 'Main' "

                    ' Without that review right, only projects whose EmployeeID is the user
                    ' appear.
                    If CDbl(gi_BillReviewSec(4)) = 0 Then
                        fs_Where(3) = fs_Where(3) & " AND Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "' "
                    End If

                    If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                        fs_Where(3) = fs_Where(3) & " AND ProjectStatus = 'Active' "
                    End If

                    strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsProjectSort", "0"))
                    Select Case strGetSetting
                        Case "1"
                            fs_Orderby(3) = "ORDER BY ProjectID "
                        Case "2"
                            fs_Orderby(3) = "ORDER BY ProjectName "
                        Case Else
                            fs_Orderby(3) = "ORDER BY ProjectID "
                    End Select

                    s_SQL = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"

                End If

                ' Both branches leave their finished SQL in s_SQL, so one call runs whichever
                ' query was built.
                rsProject = gf_GetDataTable(s_SQL, cnGlobal)

                If rsProject Is Nothing Then
                    s_Message = "BillQuick has detected that there are no existing" & vbLf
                    s_Message = s_Message & gs_Project_CusLabels(0) & "s in your data file. Please add at least" & vbLf
                    s_Message = s_Message & "one " & gs_Project_CusLabels(0) & " prior to using Billing Review." & vbLf & vbLf
                    MessageBox.Show(s_Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    _NoRecords = True
                    Throw (New CustomException)
                End If

                drtemp = rsProject.NewRow
                ' With a project label of "Job", the placeholder reads "All Jobs".
                drtemp("ProjectID") = "All " & gs_Project_CusLabels(0) & "s"
                rsProject.Rows.InsertAt(drtemp, 0)
                With Me.cmbProject
                    .DataSource = Nothing
                    .DataSource = rsProject
                End With
                With Me.cmbProject2
                    .DataSource = Nothing
                    .DataSource = rsProject
                End With
                rsProject = Nothing
            End If
        End If

        ' The project list grid is reached only through an explicit "PROJECTLIST" or "ALL" key,
        ' because no view-by caption maps to it. Unlike the combos, it keeps Main projects, adds
        ' SelectionFlag and ClientID, has no placeholder row and is always sorted by ProjectID.
        If pTableName = "PROJECTLIST" Or pTableName = "ALL" Then
            ' Shares g_dtProject with the project combos, so one project change marks both as
            ' stale.
            If (Me.gridProjectList.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtProject Or blnRefresh Then
                If Not fb_SkipEmployeeControl And gb_SecurityOn = True And Not gs_UserID.ToUpper = "SUPERVISOR" Then
                    s_SQL = "SELECT SelectionFlag, ProjectID, ProjectName, ClientID FROM Project "
                    s_SQL = s_SQL & " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Project.ProjectID "
                    s_SQL = s_SQL & " WHERE EmployeeControl.ControlType=1 AND EmployeeControl.EmployeeID='" & Replace(gs_UserID, "'", "''") & "'"
                    If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                        s_SQL = s_SQL & " AND ProjectStatus = 'Active' "
                    End If

                    s_SQL = s_SQL & " ORDER BY ProjectID;"
                Else
                    ' WHERE 1=1 lets each optional filter be appended with a leading AND.
                    s_SQL = "SELECT SelectionFlag, ProjectID, ProjectName, ClientID FROM Project WHERE 1=1 "
                    If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                        s_SQL = s_SQL & " AND ProjectStatus = 'Active' "
                    End If
                    If CDbl(gi_BillReviewSec(4)) = 0 Then
                        ' Here the user ID is passed as a ? parameter through lo_Values; every
                        ' other query in this method passes none, since lo_Values starts as an
                        ' empty array.
                        s_SQL = s_SQL & " AND Project.EmployeeID = ? "
                        lo_Values = New Object() {gs_UserID}
                    End If
                    s_SQL = s_SQL & "ORDER BY ProjectID;"
                End If

                rsProjectList = gf_GetDataTable(s_SQL, cnGlobal, lo_Values)

                Me.gridProjectList.DataSource = rsProjectList

                rsProjectList = Nothing
            End If
        End If

        'gets the clients
        If pTableName = "CLIENT" Or pTableName = "ALL" Then
            If (Me.cmbClient.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtClient Or blnRefresh Then

                fs_Select(1) = "SELECT ClientID, ClientCompany, ClientLName, ClientFName, ClientMI "
                fs_From(1) = "FROM Client "

                ' Without the active-only toggle the WHERE part is empty, giving "SELECT ... FROM
                ' Client ORDER BY Client.ClientID ;".
                If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                    fs_Where(1) = "WHERE Status = 'Active' "
                Else
                    fs_Where(1) = ""
                End If

                If CDbl(gi_BillReviewSec(4)) = 0 Then
                    ' Limited users see only clients reached through their projects. DISTINCT
                    ' collapses the join, so a client with three such projects yields one row
                    ' instead of three.
                    fs_Select(1) = "SELECT DISTINCT Client.ClientID, Client.ClientCompany, Client.ClientLName, Client.ClientFName, Client.ClientMI "
                    fs_From(1) = "FROM Client INNER JOIN Project ON Client.ClientID = Project.ClientID  "
                    fs_Where(1) = "WHERE Project.EmployeeID ='" & Replace(gs_UserID, "'", "''") & "' AND ProjectStatus <> 'Main' "
                    If CType(Me.TB.Tools("kShowActiveOnly"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                        fs_Where(1) = fs_Where(1) & "AND Status = 'Active' "
                    End If
                End If

                strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsClientSort", "0"))
                Select Case strGetSetting
                    Case "1"
                        ' Columns are qualified with Client. because the join with Project would
                        ' otherwise make ClientID ambiguous.
                        fs_Orderby(1) = "ORDER BY Client.ClientID "
                    Case "2"
                        fs_Orderby(1) = "ORDER BY Client.ClientCompany "
                    Case Else
                        fs_Orderby(1) = "ORDER BY Client.ClientID "
                End Select

                s_SQL = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"
                rsClient = gf_GetDataTable(s_SQL, cnGlobal)

                If rsClient Is Nothing Then
                    s_Message = "BillQuick has detected that there are no existing" & vbLf
                    s_Message = s_Message & gs_Client_CusLabels(0) & "s in your data file. Please add at least" & vbLf
                    s_Message = s_Message & "one " & gs_Client_CusLabels(0) & " prior to using Billing Review." & vbLf & vbLf
                    MessageBox.Show(s_Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    _NoRecords = True
                    Throw (New CustomException)
                End If

                drtemp = rsClient.NewRow
                ' The placeholder uses the custom client label, for example "All Customers" when
                ' the label is "Customer".
                drtemp("ClientID") = "All " & gs_Client_CusLabels(0) & "s"
                rsClient.Rows.InsertAt(drtemp, 0)
                With Me.cmbClient
                    .DataSource = Nothing
                    .DataSource = rsClient
                End With
                With Me.cmbClient2
                    .DataSource = Nothing
                    .DataSource = rsClient
                End With
                rsClient = Nothing
            End If
        End If


        'gets the employee groups
        If pTableName = "EMPLOYEEGROUP" Or pTableName = "ALL" Then
            ' Group sections ignore blnRefresh and reload only when the combo is empty or the
            ' group stamp is newer.
            If (Me.cboEG.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtEG Then
                s_SQLEG = "SELECT EGID, EGName FROM EmployeeGroup "
                'add restrictions here
                If CDbl(gi_BillReviewSec(4)) = 0 Then
                    'joins through employeegroupdetail to limit to the assigned EGID's
                    s_SQLEG = s_SQLEG & "WHERE EGID IN ( SELECT EGID FROM EmployeeGroupDetail "
                    ' Limited users get only groups they belong to through EmployeeGroupDetail.
                    ' Groups with IsInActive = -1 are left out in both branches, whatever the
                    ' active-only toggle says.
                    s_SQLEG = s_SQLEG & "WHERE EmployeeGroupDetail.EmployeeID ='" & Replace(gs_UserID, "'", "''") & "')  AND IsInActive<>-1 "
                Else
                    s_SQLEG = s_SQLEG & "WHERE IsInActive<>-1 "
                End If

                strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsEGSort", "0"))
                Select Case strGetSetting
                    Case "1"
                        s_SQLEG = s_SQLEG & "ORDER BY EGID "
                    Case "2"
                        s_SQLEG = s_SQLEG & "ORDER BY EGName "
                    Case Else
                        s_SQLEG = s_SQLEG & "ORDER BY EGID "
                End Select
                s_SQLEG = s_SQLEG & ";"

                rsEG = gf_GetDataTable(s_SQLEG, cnGlobal)

                drtemp = rsEG.NewRow
                ' This placeholder text is fixed, while the project and client group placeholders
                ' use the custom labels.
                drtemp("EGID") = "All Manager Groups"
                rsEG.Rows.InsertAt(drtemp, 0)
                With Me.cboEG
                    .DataSource = Nothing
                    .DataSource = rsEG
                End With
                With Me.cboEG2
                    .DataSource = Nothing
                    .DataSource = rsEG
                End With
                rsEG = Nothing
            End If
        End If


        'gets the project Groups
        If pTableName = "PROJECTGROUP" Or pTableName = "ALL" Then
            If (Me.cboPG.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtPG Then
                s_SQLPG = "SELECT PGID, PGName FROM ProjectGroup "
                'add restrictions here
                If CDbl(gi_BillReviewSec(4)) = 0 Then
                    'joins through ProjectGroupdetail to limit to the assigned PGID's
                    s_SQLPG = s_SQLPG & "WHERE PGID IN ( SELECT PGID FROM ProjectGroupDetail "
                    ' Limited users get project groups that hold at least one project they manage,
                    ' found through two nested IN lists.
                    s_SQLPG = s_SQLPG & "WHERE ProjectGroupDetail.ProjectID IN ( "
                    s_SQLPG = s_SQLPG & "SELECT ProjectID from Project WHERE Project.EmployeeID ='" & Replace(gs_UserID, "'", "''") & "')) AND IsInActive<>-1 "
                Else
                    s_SQLPG = s_SQLPG & "WHERE IsInActive<>-1 "
                End If

                strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsPGSort", "0"))
                Select Case strGetSetting
                    Case "1"
                        s_SQLPG = s_SQLPG & "ORDER BY PGID "
                    Case "2"
                        s_SQLPG = s_SQLPG & "ORDER BY PGName "
                    Case Else
                        s_SQLPG = s_SQLPG & "ORDER BY PGID "
                End Select
                s_SQLPG = s_SQLPG & ";"

                rsPG = gf_GetDataTable(s_SQLPG, cnGlobal)

                drtemp = rsPG.NewRow
                drtemp("PGID") = "All " & gs_Project_CusLabels(0) & " Groups"
                rsPG.Rows.InsertAt(drtemp, 0)
                With Me.cboPG
                    .DataSource = Nothing
                    .DataSource = rsPG
                End With
                With Me.cboPG2
                    .DataSource = Nothing
                    .DataSource = rsPG
                End With
                rsPG = Nothing
            End If
        End If


        'gets the client Groups
        If pTableName = "CLIENTGROUP" Or pTableName = "ALL" Then
            If (Me.cboCG.Rows.Count <= 0 And Not pTableName = "ALL") Or f_dtLastRefreshed < g_dtCG Then
                s_SQLCG = "SELECT CGID, CGName FROM ClientGroup "
                'add restrictions here
                If CDbl(gi_BillReviewSec(4)) = 0 Then
                    'joins through ClientGroupdetail to limit to the assigned CGID's
                    s_SQLCG = s_SQLCG & "WHERE CGID IN ( SELECT CGID FROM ClientGroupDetail "
                    s_SQLCG = s_SQLCG & "WHERE ClientGroupDetail.ClientID IN ( "
                    ' Client groups are found through the clients of projects the user manages,
                    ' not through a direct client assignment.
                    s_SQLCG = s_SQLCG & "SELECT ClientID from Project WHERE Project.EmployeeID ='" & Replace(gs_UserID, "'", "''") & "')) AND IsInActive<>-1 "
                Else
                    s_SQLCG = s_SQLCG & "WHERE IsInActive<>-1 "
                End If
                strGetSetting = CStr(gf_GetRegSetting("BQ90", Me.Name, "rsCGSort", "0"))
                Select Case strGetSetting
                    Case "1"
                        s_SQLCG = s_SQLCG & "ORDER BY CGID "
                    Case "2"
                        s_SQLCG = s_SQLCG & "ORDER BY CGName "
                    Case Else
                        s_SQLCG = s_SQLCG & "ORDER BY CGID "
                End Select
                s_SQLCG = s_SQLCG & ";"

                rsCG = gf_GetDataTable(s_SQLCG, cnGlobal)

                drtemp = rsCG.NewRow
                drtemp("CGID") = "All " & gs_Client_CusLabels(0) & " Groups"
                rsCG.Rows.InsertAt(drtemp, 0)
                With Me.cboCG
                    .DataSource = Nothing
                    .DataSource = rsCG
                End With
                With Me.cboCG2
                    .DataSource = Nothing
                    .DataSource = rsCG
                End With
                rsCG = Nothing
            End If
        End If

        ' Settings are read on first load or when g_dtSetting is newer than the last refresh; the
        ' contract type path never reaches this block.
        If blnIsLoading Or f_dtLastRefreshed < g_dtSetting Then
            Dim s_CompName As String = "FRMBILLREV"
            Dim s_SettingName As String = "MINAMT"
            Dim strSetting As String = gf_GetSettings(s_CompName, s_SettingName)

            If strSetting = "" Then
                txtminBillAmt.Text = FormatCurrency(0, DecimalPlaces)
            Else
                Try
                    ' NumberStyles.Currency accepts the current culture's currency symbol, group
                    ' separators and parentheses; unparseable text is shown as zero.
                    txtminBillAmt.Text = FormatCurrency(Decimal.Parse(strSetting, NumberStyles.Currency), DecimalPlaces)
                Catch ex As Exception
                    txtminBillAmt.Text = FormatCurrency(0, DecimalPlaces)
                End Try
            End If

            ' The variable roles are swapped compared with the first lookup, but the call still
            ' passes "FRMBILLREV" first and the key second, as before.
            s_SettingName = "FRMBILLREV"
            s_CompName = "CONTRACT_AMOUNT_TAX"
            strSetting = gf_GetSettings(s_SettingName, s_CompName)
            If strSetting = "" Then
                blnConAmtIncTax = False
            Else
                Try
                    ' Any stored value other than "0" means contract amounts include tax; an empty
                    ' setting means they do not.
                    If strSetting <> "0" Then
                        blnConAmtIncTax = True
                    Else
                        blnConAmtIncTax = False
                    End If
                Catch ex As Exception
                    blnConAmtIncTax = True
                End Try
            End If

            s_SettingName = "TAXES"
            s_CompName = "MSTCEILING"
            ' Both tax ceilings default to 0 when the setting is missing or cannot be parsed.
            strSetting = gf_GetSettings(s_SettingName, s_CompName)
            If strSetting = "" Then
                decMSTCeil = 0
            Else
                Try
                    decMSTCeil = Decimal.Parse(strSetting, NumberStyles.Currency)
                Catch ex As Exception
                    decMSTCeil = 0
                End Try
            End If

            s_SettingName = "TAXES"
            s_CompName = "METCEILING"
            strSetting = gf_GetSettings(s_SettingName, s_CompName)
            If strSetting = "" Then
                decMETCeil = 0
            Else
                Try
                    decMETCeil = Decimal.Parse(strSetting, NumberStyles.Currency)
                Catch ex As Exception
                    decMETCeil = 0
                End Try
            End If
        End If

FinishRefresh:
        ' Braces are stripped from the stored number, so "{1024}" is shown as 1024.
        Me.lblInvNum.Text = Replace(Replace(gs_LastInvNum, "{", ""), "}", "")

        cm = Nothing
        da = Nothing
        rs = Nothing
        ' Stamped last, after every reload succeeded. A section that throws skips this line, so
        ' the next call still sees the stale stamps.
        f_dtLastRefreshed = Now

    End Sub

End Class
