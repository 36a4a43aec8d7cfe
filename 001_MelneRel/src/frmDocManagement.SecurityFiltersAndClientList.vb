' Applies the user's rights to the document management form, fills the client filter pick lists,
' turns the checked filters into SQL text, and loads a two-level Clients and ClientProjects
' dataset into gridDoc. ff_SetDocSecurity sets the fbAllow flags and fb_SkipEmployeeControl, and
' the filter and grid code reads them later. Unless employee control is skipped, security is off
' or the user is SUPERVISOR, clients and projects are limited to those the user is linked to in
' EmployeeControl with ControlType 1. fp_SetFilters stores the WHERE fragment in fs_WhereClause
' and the full client query in fs_FilterString, and fp_PopulateGrid reads both. After each load,
' toolbar tools are enabled from the stored rights only when the grid has rows.
Option Strict Off
Option Explicit On
Imports System.Object
Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Controls"
#End Region

#Region "SECURITY CODE"
    ''' <summary>
    ''' Reads gi_DocManagementSec by position: 0 read, 1 create, 2 open files, 3 emails, 4 employee
    ''' control. When security is off or the trimmed, upper-cased user ID is SUPERVISOR, it leaves
    ''' before any tool or flag is touched, so the fbAllow flags keep their current values.
    ''' </summary>
    Private Function ff_SetDocSecurity() As Boolean

        ' Assigning the function name sets the return value first, so both early Exit Function
        ' lines return True.
        ff_SetDocSecurity = True
        If gb_SecurityOn = False Then Exit Function

        'special case hard code supervisor to all access..can't lock supervisor out!
        If gs_UserID.Trim.ToUpper = "SUPERVISOR" Then Exit Function


        fbAllowRead = True
        ' Only element 0 is tested for DBNull. A value of 0 means no read right: the user is told,
        ' the main status bar is cleared and a CustomException is thrown to the caller, so none of
        ' the later rights are applied.
        If Not IsDBNull(gi_DocManagementSec(0)) Then
            If gi_DocManagementSec(0) = 0 Then
                MessageBox.Show("You don't have full Rights to Access this Module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
                fbAllowRead = False
                Throw (New CustomException)
            Else
                fbAllowRead = True
            End If
        End If


        'ok enable all functions..disable those that should be disabled
        ' Setting  vars to make disable
        fbAllowCreate = True
        ' Each right turns on only when its element is exactly 1; any other value disables the
        ' tool on both the main toolbar and the context toolbar. fp_PopulateGrid reapplies these
        ' flags after each load that returns rows.
        If gi_DocManagementSec(1) = 1 Then
            TB.Tools("kCreate").SharedProps.Enabled = True
            TBContext.Tools("kCreate").SharedProps.Enabled = True
            fbAllowCreate = True
        Else
            TB.Tools("kCreate").SharedProps.Enabled = False
            TBContext.Tools("kCreate").SharedProps.Enabled = False
            fbAllowCreate = False
        End If
        fbAllowOpenFiles = True
        ' Only the ViewMenu tool and fbAllowOpenFiles follow this right; ExplorerView is set
        ' enabled in both branches.
        If gi_DocManagementSec(2) = 1 Then
            DocToolBar.Tools("ViewMenu").SharedProps.Enabled = True
            ExplorerView.Enabled = True
            fbAllowOpenFiles = True

        Else
            DocToolBar.Tools("ViewMenu").SharedProps.Enabled = False
            ExplorerView.Enabled = True
            fbAllowOpenFiles = False

        End If
        fbAllowEmails = True
        If gi_DocManagementSec(3) = 1 Then
            TB.Tools("kViewEmail").SharedProps.Enabled = True
            TBContext.Tools("kEmails").SharedProps.Enabled = True
            fbAllowEmails = True
        Else
            TB.Tools("kViewEmail").SharedProps.Enabled = False
            TBContext.Tools("kEmails").SharedProps.Enabled = False
            fbAllowEmails = False


        End If

        ' With fewer than 5 paid users employee control is skipped whatever element 4 holds; for
        ' example 3 paid users gives True. Otherwise element 4 is assigned to a Boolean under
        ' Option Strict Off: 0 gives False, so employee control applies, and any nonzero value
        ' gives True.
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        Else
            fb_SkipEmployeeControl = gi_DocManagementSec(4)
        End If

    End Function
#End Region

#Region "Custom Labels"
    Private Sub fp_DisplayCustomLabels()
        Try
        Catch exp As Exception
            gp_ExceptionHandler(exp, False, True)
            Exit Sub
        End Try

    End Sub
#End Region

#Region "Project Filters"
    ''' <summary>
    ''' Fills the City, State and Zip pick grids with the distinct non-null, non-empty values found
    ''' in Client, then the client grid with the clients this user may see. ff_GetDatatable catches
    ''' query errors and returns Nothing, so a failed query leaves that grid with no data source
    ''' instead of reaching ErrorHandler.
    ''' </summary>
    Private Sub fp_PopulateFilterCombos()
        On Error GoTo ErrorHandler
        gridCity.DataSource = ff_GetDatatable("SELECT Distinct(ClientCity) FROM Client WHERE ClientCity IS NOT NULL AND ClientCity<>''")

        gridState.DataSource = ff_GetDatatable("SELECT Distinct(ClientState) FROM Client WHERE ClientState IS NOT NULL AND ClientState<>''")

        gridZip.DataSource = ff_GetDatatable("SELECT Distinct(ClientZip) FROM Client WHERE ClientZip IS NOT NULL AND ClientZip<>''")
        Dim lsSQL As String = ""
        lsSQL = "SELECT Client.ClientID,Client.ClientFName,Client.ClientCompany FROM Client "
        ' This join is built the same way in fp_SetFilters and fp_PopulateGrid. The innermost
        ' query picks the user's ControlType 1 ControlIDs, joining them to Project gives the
        ' distinct ClientIDs of those projects, and the outer inner join keeps only clients with
        ' at least one such project. Single quotes are doubled so an ID like O'Neil stays inside
        ' the string literal.
        If fb_SkipEmployeeControl = False And gb_SecurityOn = True Then
            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                lsSQL = lsSQL & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                lsSQL = lsSQL & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                lsSQL = lsSQL & "EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC2 "
                lsSQL = lsSQL & "ON Project.ProjectID = EC2.ControlID) EC "
                lsSQL = lsSQL & "ON Client.ClientID = EC.ClientID "
            End If
        End If
        ' f_dtClientFilter holds the same table the client grid is bound to.
        f_dtClientFilter = ff_GetDatatable(lsSQL)
        gridClientID.DataSource = f_dtClientFilter
        Exit Sub
ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmDocManagement_fp_PopulateFilterCombos", False, True)
    End Sub


    ''' <summary>
    ''' Runs the query through a new OleDb adapter on gs_ConnectString and returns the filled table.
    ''' Any exception during construction or Fill returns Nothing. The Finally block disposes both
    ''' the adapter and the table on every path.
    ''' </summary>
    Private Function ff_GetDatatable(ByVal SelQry As String) As DataTable
        Dim da As OleDb.OleDbDataAdapter = Nothing
        Dim dt As New DataTable
        Try
            da = New OleDb.OleDbDataAdapter(SelQry, gs_ConnectString)

            da.Fill(dt)
            Return dt
        Catch
            Return Nothing
        Finally
            da.Dispose()
            dt.Dispose()

        End Try
    End Function
    ''' <summary>
    ''' Walks the filter sections in a fixed order: group, client, client since, city, state, zip,
    ''' then active only. Each section appends one parenthesised condition, joined to any earlier
    ''' condition with AND. Inside a checked section, a GoTo with no selection jumps past the rest
    ''' of that section to the label of the next one.
    ''' </summary>
    Private Sub fp_SetFilters()
        On Error GoTo ErrorHandler

        'vars used to cascade project filter results...
        Dim lastFilter As String
        Dim newFilter As String

        'what a pain this needs to be cascaded filter!!
        'so modellled similar to other combos
        Dim blnFiltersApplied As Boolean
        Dim lngCount As Integer
        'set flag to detect if you are selecting filters
        Dim lsWhereClause As String = ""
        Dim ls_DateFrom, ls_DateTo As String
        blnFiltersApplied = False
        ' Keeps the previous query text so the end of the method can skip the reload when nothing
        ' changed.
        lsWhereClause = fs_FilterString

        ' A checked box sets blnFiltersApplied even when no rows are selected. Group is the first
        ' section, so it never needs a leading AND. newFilter starts as Nothing, which VB treats
        ' as equal to "" in the later tests.
        If chkGroup.CheckState = CheckState.Checked Then

            blnFiltersApplied = True

            If gridCG.Selected.Rows.Count < 1 Then GoTo GetCity
            newFilter = " (Client.ClientID IN(SELECT ClientID FROM ClientGroupDetail "
            newFilter = newFilter & " WHERE CGID "
            newFilter = newFilter & " IN ("

            ' Each selected CGID is trimmed, its quotes are doubled, it is quoted and a comma is
            ' added. Substring then drops the last comma and closes the IN list, the subquery and
            ' the outer bracket. For example, groups A and B give (Client.ClientID IN(SELECT
            ' ClientID FROM ClientGroupDetail WHERE CGID IN ('A','B'))).
            For lngCount = 0 To gridCG.Selected.Rows.Count - 1
                newFilter = newFilter & "'" & Replace(Trim$(gridCG.Selected.Rows(lngCount).Cells("CGID").Value), "'", "''") & "',"
            Next lngCount
            newFilter = newFilter.Substring(0, newFilter.Length - 1) & "))) "
        End If
GetCity:
        If chkClient.CheckState = CheckState.Checked Then

            blnFiltersApplied = True

            If gridClientID.Selected.Rows.Count < 1 Then GoTo GetClientSince
            ' AND is added only when an earlier section has already written a condition.
            If newFilter <> "" Then newFilter = newFilter & " AND "
            newFilter = newFilter & "(Client.ClientID IN("

            For lngCount = 0 To gridClientID.Selected.Rows.Count - 1
                ' Chr(39) is the single quote, so each client ID is quoted the same way as in the
                ' group section.
                newFilter = newFilter & Chr(39) & Replace(Trim$(gridClientID.Selected.Rows(lngCount).Cells("ClientID").Value), "'", "''") & Chr(39) & ","
            Next lngCount
            newFilter = newFilter.Substring(0, newFilter.Length - 1) & ")) "
        End If
GetClientSince:
        'now look for date begin and date end 
        If chkClientSince.CheckState = CheckState.Checked Then

            blnFiltersApplied = True

            'see if days and start date set
            If dateClientSince.Text = "" And _
               dateClientSince2.Text = "" Then GoTo GetState

            ' Both control values are put into strings. If either one ends up empty (Nothing
            ' compares equal to "" for strings), the section adds nothing, so a date range needs
            ' both ends.
            ls_DateFrom = dateClientSince.Value
            ls_DateTo = dateClientSince2.Value

            If ls_DateFrom = Nothing Or ls_DateTo = Nothing Then GoTo GetState

            'got value for both so create filter string
            If Len(newFilter) > 0 Then newFilter = newFilter & " AND "

            ' Equal dates give an equality test; otherwise BETWEEN gives an inclusive range. A
            ' provider of "SQL", in any case, gets quoted ISO text from gf_ConvertDateToISOFormat.
            ' Every other provider gets hash-delimited literals from MakeUSDATE.
            If ls_DateFrom = ls_DateTo Then
                Select Case UCase$(gs_DataProvider)
                    Case "SQL"
                        newFilter = newFilter & "(Client.ClientSince = " & "'" & gf_ConvertDateToISOFormat(CDate(ls_DateFrom)) & "')"
                    Case Else
                        newFilter = newFilter & "(Client.ClientSince = " & "#" & MakeUSDATE(CDate(ls_DateFrom)) & "#)"
                End Select
            Else

                Select Case UCase$(gs_DataProvider)
                    Case "SQL"
                        newFilter = newFilter & _
                        "(Client.ClientSince Between " & "'" & gf_ConvertDateToISOFormat(CDate(ls_DateFrom)) & "' AND " & "'" & _
                        gf_ConvertDateToISOFormat(CDate(ls_DateTo)) & "')"
                    Case Else
                        newFilter = newFilter & _
                        "(Client.ClientSince Between " & "#" & MakeUSDATE(CDate(ls_DateFrom)) & "# AND " & "#" & _
                        MakeUSDATE(CDate(ls_DateTo)) & "#)"
                End Select
            End If

        End If
GetState:
        ' City, state and zip read cell 0 because their grids come from single-column DISTINCT
        ' queries in fp_PopulateFilterCombos.
        If chkCity.CheckState = CheckState.Checked Then

            blnFiltersApplied = True

            If gridCity.Selected.Rows.Count < 1 Then GoTo GetZip

            If newFilter <> "" Then newFilter = newFilter & " AND "
            newFilter = newFilter & "(Client.ClientCity IN("

            For lngCount = 0 To gridCity.Selected.Rows.Count - 1
                newFilter = newFilter & Chr(39) & Replace(Trim$(gridCity.Selected.Rows(lngCount).Cells(0).Value), "'", "''") & Chr(39) & ","
            Next lngCount
            newFilter = newFilter.Substring(0, newFilter.Length - 1) & ")) "

        End If
GetZip:
        If chkState.CheckState = CheckState.Checked Then

            blnFiltersApplied = True

            If gridState.Selected.Rows.Count < 1 Then GoTo SetCBO

            If newFilter <> "" Then newFilter = newFilter & " AND "
            newFilter = newFilter & "(Client.ClientState IN("

            For lngCount = 0 To gridState.Selected.Rows.Count - 1
                newFilter = newFilter & Chr(39) & Replace(Trim$(gridState.Selected.Rows(lngCount).Cells(0).Value), "'", "''") & Chr(39) & ","
            Next lngCount
            newFilter = newFilter.Substring(0, newFilter.Length - 1) & ")) "

        End If
SetCBO:
        If chkZip.CheckState = CheckState.Checked Then

            blnFiltersApplied = True

            If gridZip.Selected.Rows.Count < 1 Then GoTo FiltersChecked

            If newFilter <> "" Then newFilter = newFilter & " AND "
            newFilter = newFilter & "(Client.ClientZip IN("

            For lngCount = 0 To gridZip.Selected.Rows.Count - 1
                newFilter = newFilter & Chr(39) & Replace(Trim$(gridZip.Selected.Rows(lngCount).Cells(0).Value), "'", "''") & Chr(39) & ","
            Next lngCount
            newFilter = newFilter.Substring(0, newFilter.Length - 1) & ")) "

        End If
FiltersChecked:
        ' Active only does not set blnFiltersApplied, so on its own it changes the query but
        ' leaves the kFilters button unchecked.
        If chkActiveOnly.CheckState = CheckState.Checked Then

            If newFilter <> "" Then newFilter = newFilter & " AND "
            newFilter = newFilter & " (Client.Status = 'Active') "

        End If

        'check to see if we changed filters
        'no filters then no cascaded filters
        'unless we check a new filter we will not change the cascaded filters
        'so check to see if having any filters
        If blnFiltersApplied Then
            'set toggle buttons to on
            CType(TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
        Else
            'set toggle buttons to off
            '...turn off below cause when go back to listview sets all off
            'even if wants to have filters selected in Matrixview
            CType(TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False

        End If

        ' lastFilter is set only for a non-blank fragment, and the WHERE below is added only when
        ' fs_WhereClause is non-blank, so both carry the same text whenever a WHERE is written.
        If Trim(newFilter) <> "" Then
            lastFilter = newFilter
        End If


        ' fp_PopulateGrid reads this fragment to restrict projects to the matching clients.
        fs_WhereClause = newFilter

        ' newFilter is reused here for the full client query. The fragment is wrapped in where (
        ' ... ). For example, city Boston with active only gives roughly SELECT ... FROM Client
        ' where ((Client.ClientCity IN('Boston')) AND (Client.Status = 'Active')).
        newFilter = "SELECT Client.ClientID, Client.ClientCompany, Client.ClientLName, " & _
                  "Client.ClientFName, Client.ClientEmail FROM Client "
        ' Only a restricted user gets the employee-control join. The SUPERVISOR branch and the
        ' unsecured branch build the same text.
        If fb_SkipEmployeeControl = False And gb_SecurityOn = True Then

            If gs_UserID.ToUpper <> "SUPERVISOR" Then
                newFilter = newFilter & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                newFilter = newFilter & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                newFilter = newFilter & "EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC2 "
                newFilter = newFilter & "ON Project.ProjectID = EC2.ControlID) EC "
                newFilter = newFilter & "ON Client.ClientID = EC.ClientID "
                If Not fs_WhereClause Is Nothing Then
                    If fs_WhereClause.Trim <> "" Then

                        newFilter = newFilter & " where (" & lastFilter & ")"
                    End If
                End If
            Else
                If fs_WhereClause IsNot Nothing Then
                    If fs_WhereClause.Trim <> "" Then
                        newFilter = newFilter & " where (" & lastFilter & ")"
                    End If
                End If
            End If
        Else
            If fs_WhereClause Is Nothing Then

            Else
                If fs_WhereClause.Trim <> "" Then
                    newFilter = newFilter & " where (" & lastFilter & ")"
                End If
            End If
        End If

        newFilter = newFilter & ";"
        ' The new query is compared with the one saved at the start. When they are identical the
        ' method exits without touching the grid.
        fs_FilterString = newFilter

        'If the new filter is same as old one then don't bother refreshing grid
        If lsWhereClause = fs_FilterString Then Exit Sub

        'SET THE GRID DATASOURCE TO EMPTY

        gridDoc.DataSource = Nothing
        'Refresh grid with new query
        fp_PopulateGrid()

        ' After the reload the rows are expanded again if kExpand is on. The saved grid
        ' preferences for this form are then applied to gridDoc.
        If CType(TB.Tools("kExpand"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            gridDoc.Rows.ExpandAll(True)
        End If
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridDoc, gridDoc.DisplayLayout.Bands(0).Columns.Count, False, False)

        Exit Sub

ErrorHandler:

        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_SetFilters", False, True)
        Return
    End Sub
#End Region

#Region "Filter Security "
    Private Sub fp_ClientSecurityCheck()
        Dim lngCount As Integer

        If gb_SecurityOn = False Or gs_UserID.ToUpper = "SUPERVISOR" Then Exit Sub

    End Sub
#End Region

#Region "Populate Document Listview"

    ''' <summary>
    ''' Builds two queries for one adapter: lsFilter loads the parent Clients table and lsSQL loads
    ''' the child ClientProjects table. When fs_FilterString is set, it becomes the client query as
    ''' built by fp_SetFilters, and projects are limited through fs_WhereClause. Otherwise both
    ''' queries are unfiltered apart from employee control.
    ''' </summary>
    Sub fp_PopulateGrid()
        On Error GoTo ErrHandler
        Cursor.Current = Cursors.WaitCursor

        Dim lsFilter As String = ""
        Dim lsSQL As String = ""

        'Check if there is any filtering
        If fs_FilterString <> "" Then
            lsFilter = fs_FilterString
            lsSQL = "SELECT Project.ProjectID, Project.ProjectName, " & _
                                  "Project.EmployeeID, Project.ClientID " & _
                                  "FROM Project "
            ' For a restricted user, projects are joined straight to EmployeeControl, so only the
            ' projects the user controls appear under each client.
            If fb_SkipEmployeeControl = False Then
                If gb_SecurityOn = True Then
                    If gs_UserID.ToUpper <> "SUPERVISOR" Then

                        lsSQL = lsSQL & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                        lsSQL = lsSQL & " WHERE (EmployeeControl.EmployeeID='" & Replace(gs_UserID, "'", "''") & "') AND (EmployeeControl.ControlType=1) "
                        If fs_WhereClause IsNot Nothing Then
                            If fs_WhereClause.Trim <> "" Then
                                ' The fragment refers to Client columns, so it goes inside a
                                ' subquery on Client that yields ClientIDs. This branch appends
                                ' with AND because a WHERE already exists; the other branches
                                ' start the WHERE here.
                                lsSQL = lsSQL & " AND  Project.ClientID IN ( SELECT Client.ClientID FROM Client where " & fs_WhereClause & ")"
                            End If
                        End If
                    Else
                        If fs_WhereClause IsNot Nothing Then
                            If fs_WhereClause.Trim <> "" Then
                                lsSQL = lsSQL & " WHERE  Project.ClientID IN ( SELECT Client.ClientID FROM Client where " & fs_WhereClause & ")"
                            End If
                        End If
                    End If
                Else
                    If fs_WhereClause IsNot Nothing Then
                        If fs_WhereClause.Trim <> "" Then
                            lsSQL = lsSQL & " WHERE  Project.ClientID IN ( SELECT Client.ClientID FROM Client where " & fs_WhereClause & ")"
                        End If
                    End If
                End If   'If gb_securityOn
            Else     'If fb_skipempcontrol=false
                If fs_WhereClause IsNot Nothing Then
                    If fs_WhereClause.Trim <> "" Then
                        lsSQL = lsSQL & " WHERE  Project.ClientID IN ( SELECT Client.ClientID FROM Client where " & fs_WhereClause & ")"
                    End If
                End If
            End If
            lsSQL = lsSQL & ";"
        Else
            ' Without filters the client query is built here and selects no ClientEmail column,
            ' unlike the query fp_SetFilters builds.
            lsFilter = "SELECT Client.ClientID, Client.ClientCompany, Client.ClientLName, Client.ClientFName FROM Client "
            If fb_SkipEmployeeControl = False Then
                If gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    lsFilter = lsFilter & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                    lsFilter = lsFilter & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                    lsFilter = lsFilter & "EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC2 "
                    lsFilter = lsFilter & "ON Project.ProjectID = EC2.ControlID) EC "
                    lsFilter = lsFilter & "ON Client.ClientID = EC.ClientID "
                End If
            End If
            lsFilter = lsFilter & ";"
            'build query that will return all detail records
            lsSQL = "SELECT Project.ProjectID, Project.ProjectName, Project.EmployeeID, Project.ClientID FROM Project"
            If fb_SkipEmployeeControl = False Then
                If gb_SecurityOn = True Then
                    If gs_UserID.ToUpper <> "SUPERVISOR" Then
                        lsSQL = lsSQL & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                        lsSQL = lsSQL & " WHERE (EmployeeControl.EmployeeID='" & Replace(gs_UserID, "'", "''") & "') AND (EmployeeControl.ControlType=1) "
                    End If
                End If
            End If
            lsSQL = lsSQL & ";"
        End If


        'Clear all datatables
        If dsClient.Tables("ClientProjects") IsNot Nothing Then
            ' Both tables are emptied first so the Fill calls below hold only the rows of the new
            ' queries.
            dsClient.Tables("ClientProjects").Clear()
        End If
        If dsClient.Tables("Clients") IsNot Nothing Then
            dsClient.Tables("Clients").Clear()
        End If

        ' The same adapter runs the client query into Clients, then FillSchema writes the source
        ' schema into a separate ClientSchema table.
        OleDbDataAdapter1.SelectCommand.CommandText = lsFilter
        OleDbDataAdapter1.Fill(dsClient, "Clients")
        OleDbDataAdapter1.FillSchema(dsClient, SchemaType.Source, "ClientSchema")

        OleDbDataAdapter1.MissingSchemaAction = MissingSchemaAction.Add

        ' Projects are loaded only when at least one client came back; otherwise the grid is
        ' simply unbound.
        If dsClient.Tables("Clients").Rows.Count > 0 Then
            OleDbDataAdapter1.SelectCommand.CommandText = lsSQL
            OleDbDataAdapter1.Fill(dsClient, "ClientProjects")

            ' Under Resume Next, any error while unbinding or rebuilding the relation is passed
            ' over. The ClientProjects relation on ClientID lets the grid show each client's
            ' projects as child rows.
            On Error Resume Next
            gridDoc.DataSource = Nothing
            With dsClient
                If .Relations.Count > 0 Then
                    .Relations.Clear()
                End If
                .Relations.Add("ClientProjects", .Tables("Clients").Columns("ClientID"), .Tables("ClientProjects").Columns("ClientID"))
            End With

            On Error GoTo ErrHandler
            ' BeginUpdate and EndUpdate keep the grid from repainting while the data source
            ' changes.
            gridDoc.BeginUpdate()
            gridDoc.DataSource = dsClient.Tables("Clients")
            gridDoc.EndUpdate()
        Else
            gridDoc.BeginUpdate()
            gridDoc.DataSource = Nothing
            gridDoc.EndUpdate()
        End If
        gridDoc.Refresh()
        ' An empty grid disables the create, email, folder and view tools whatever the rights say,
        ' and clears and disables ExplorerView. The mail check boxes are changed only when
        ' blnMailChecked is True.
        If gridDoc.Rows.Count = 0 Then

            TB.Tools("kCreate").SharedProps.Enabled = False
            TBContext.Tools("kCreate").SharedProps.Enabled = False
            TB.Tools("kViewEmail").SharedProps.Enabled = False
            TBContext.Tools("kEmails").SharedProps.Enabled = False
            ExplorerView.Items.Clear()
            ExplorerView.Enabled = False
            If blnMailChecked = True Then
                chkAFCMail.Enabled = False
                chkAFCMailO.Enabled = False
            End If

            TB.Tools("kACFolders").SharedProps.Enabled = False
            DocToolBar.Tools("ViewMenu").SharedProps.Enabled = False

        Else

            ' E-mail and Create follow the stored rights.
            TB.Tools("kCreate").SharedProps.Enabled = fbAllowCreate
            TBContext.Tools("kCreate").SharedProps.Enabled = fbAllowCreate
            TB.Tools("kViewEmail").SharedProps.Enabled = fbAllowEmails
            TBContext.Tools("kEmails").SharedProps.Enabled = fbAllowEmails
            ' When there are rows, kACFolders and ExplorerView are always enabled, and ViewMenu
            ' follows fbAllowOpenFiles.
            TB.Tools("kACFolders").SharedProps.Enabled = True
            ExplorerView.Enabled = True
            If blnMailChecked = True Then
                chkAFCMail.Enabled = True
                chkAFCMailO.Enabled = True
            End If

            DocToolBar.Tools("ViewMenu").SharedProps.Enabled = fbAllowOpenFiles

        End If
        Cursor.Current = Cursors.Default
        Exit Sub

' Errors here reset the cursor and are reported. The grid keeps whatever state it reached.
ErrHandler:
        Cursor.Current = Cursors.Default
        gp_ErrHandler(Err.Number, ErrorToString(), "frmDocManagement_fp_PopulateGrid", False, True)

    End Sub
#End Region

    ''' <summary>
    ''' Shows progress on the main status bar, sets the system image lists on ExplorerView and
    ''' builds the data through fp_MakeDataTables. It then selects the first row and warns when
    ''' fb_NoClients is set. Finally it swaps custom client labels into button, check box and
    ''' tooltip texts and starts usage tracking.
    ''' </summary>
    Private Sub frmDocManagement_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        TB.Tools("kGo").SharedProps.ToolTipText = "Find " & gs_Client_CusLabels(0)
        blnMailChecked = False
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading Table"
        ' DoEvents lets the status bar repaint before the slower setup steps run.
        Application.DoEvents()
        frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading Jobs"
        ExplorerLib.SystemImageListManager.SetListViewImageList(ExplorerView, True, False)
        ExplorerLib.SystemImageListManager.SetListViewImageList(ExplorerView, False, False)
        frmMain.DefInstance.sbFrmMain.Items(0).Text = "Finishing......"

        fp_MakeDataTables()

        ' The first row is activated and selected so the form opens with a current client.
        If gridDoc.Rows.Count > 0 Then
            gridDoc.Rows(0).Activated = True
            gridDoc.Rows(0).Selected = True
        End If

        frmMain.DefInstance.sbFrmMain.Items(0).Text = "Finishing.........."
        Cursor.Current = System.Windows.Forms.Cursors.Default

        If fb_NoClients = True Then
            flvblnNotFound = True

            MessageBox.Show("There are no " & gs_Client_CusLabels(0) & ", So Please have them first or " & vbCrLf & "If you have set some filters uncheck them to view Clients.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
        Application.DoEvents()

        lp_newFileList()
        ' Appending "" turns a Nothing label into "", so one test skips both Nothing and empty
        ' labels. For example, a label 6 of Province changes State to Province in the button text.
        If (gs_Client_CusLabels(6) & "") <> "" Then
            cmdStateShow.Text = cmdStateShow.Text.Replace("State", gs_Client_CusLabels(6))
        End If

        If (gs_Client_CusLabels(7) & "") <> "" Then
            cmdZipShow.Text = cmdZipShow.Text.Replace("Zip", gs_Client_CusLabels(7))
        End If

        If (gs_Client_CusLabels(0) & "") <> "" Then
            ' The search text includes the mnemonic ampersand, so it is replaced only when the
            ' button text holds Cl&ients exactly.
            cmdClientIDShow.Text = cmdClientIDShow.Text.Replace("Cl&ients", gs_Client_CusLabels(0))

        End If

        If (gs_Client_CusLabels(0) & "") <> "" Then
            chkClientSince.Text = chkClientSince.Text.Replace("Client", gs_Client_CusLabels(0))
        End If
        If (gs_Client_CusLabels(0) & "") <> "" Then
            TB.Tools("kCreate").SharedProps.ToolTipText = TB.Tools("kCreate").SharedProps.ToolTipText.Replace("Client", gs_Client_CusLabels(0))
        End If
        Application.DoEvents()

        ' Usage tracking starts only when the global tracking object exists.
        If objBQInstrumentGlobal IsNot Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

End Class
