' Reacts to the project combo on the timer form. It tunes keyboard scrolling and the column layout
' of the project lists, and reloads the activity ("AC") and employee ("Emp") tables of the shared
' dataset f_dsCommon when focus leaves cmbProj. Enter stores the trimmed project text in
' fs_GotFocusText, and the leave routine runs the project search only when the text has changed
' since then. Both loaders build SQL from class-level fragment arrays (fs_Select, fs_From,
' fs_Where, fs_WhereB, fs_Orderby), using index 1 for activities and 2 for employees. They fill
' through the shared adapter f_daCommon and put an "_Add New ..." row at position 0.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win
Imports Microsoft.Office.Interop


Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Set LeaveEvents "

#End Region

    ''' <summary>
    ''' Handles typing in the project dropdown. Navigation and modifier keys return at once. Escape,
    ''' Enter and Tab close an open dropdown and undo the change. Any other key scrolls the list
    ''' when it has more rows than MaxDropDownItems: with the selected row at index 20, row 13 is
    ''' brought into view. If there is no selected row, or its index is below 7, the exception is
    ''' swallowed by the empty Catch.
    ''' </summary>
    Private Sub cmbProj_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj.KeyUp

        ' Suspends repainting while the list may scroll; the Finally block ends the update on
        ' every path out of the Try.
        cmbProj.BeginUpdate()

        Try
            Select Case e.KeyCode
                Case Keys.Delete, Keys.Left, Keys.Right, Keys.Up, Keys.Down, Keys.Back, Keys.ShiftKey, Keys.ControlKey, Keys.Menu, Keys.CapsLock
                    cmbProj.EndUpdate()
                    Exit Sub
                Case Keys.Escape, Keys.Enter, Keys.Tab
                    If cmbProj.IsDroppedDown Then cmbProj.PerformAction(UltraComboAction.CloseDropdownAndUndo)
                Case Else
                    If cmbProj.Rows.Count > cmbProj.MaxDropDownItems Then
                        If cmbProj.ActiveRowScrollRegion.IsLastVisibleRegion Then
                            cmbProj.ActiveRowScrollRegion.ScrollRowIntoView(cmbProj.Rows(cmbProj.SelectedRow.Index - 7))
                        End If
                    End If
            End Select
        Catch ex As Exception

        Finally
            cmbProj.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Shared by cmbProj and cmbDefaultProj, so both lists get the same layout. Six named columns
    ''' get their order, captions and widths, and every other column is hidden. The layout assumes
    ''' the bound data exposes all six keys.
    ''' </summary>
    Private Sub cmbProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbProj.InitializeLayout, cmbDefaultProj.InitializeLayout

        Dim ug As UltraGridBand = e.Layout.Bands(0)

        ug.Columns.Item("ProjectID").Header.VisiblePosition = 0
        ug.Columns.Item("ProjectID").Header.Caption = "ID"
        ug.Columns.Item("ProjectID").Width = 100

        ug.Columns.Item("ProjectName").Header.VisiblePosition = 1
        ug.Columns.Item("ProjectName").Header.Caption = "Name"
        ug.Columns.Item("ProjectName").Width = 150

        ug.Columns.Item("FSID").Header.VisiblePosition = 2
        ug.Columns.Item("FSID").Header.Caption = "FS ID"
        ug.Columns.Item("FSID").Width = 60

        ug.Columns.Item("BudgetID").Header.VisiblePosition = 3
        ug.Columns.Item("BudgetID").Header.Caption = "Budget ID"
        ug.Columns.Item("BudgetID").Width = 80

        ug.Columns.Item("ClientID").Header.VisiblePosition = 4
        ' The client captions come from the first custom label, so a label of "Customer" gives
        ' "Customer ID" and "Customer Name".
        ug.Columns.Item("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"

        ug.Columns.Item("ClientLName").Header.VisiblePosition = 5
        ug.Columns.Item("ClientLName").Header.Caption = gs_Client_CusLabels(0) & " Name"
        ug.Columns.Item("ClientLName").Width = 80
        ' ClientLName is configured but kept hidden; the loop below leaves it hidden because its
        ' key is on the kept list.
        ug.Columns.Item("ClientLName").Hidden = True

        ug = Nothing

        Dim intI As Int32
        ' Any column returned by the query other than the six keys above is hidden, so extra
        ' fields never show in the dropdown.
        For intI = 0 To e.Layout.Bands(0).Columns.Count - 1
            Dim ugLoop As UltraGridBand = e.Layout.Bands(0)
            If ugLoop.Columns(intI).Key = "ProjectID" Or ugLoop.Columns(intI).Key = "ProjectName" Or _
                ugLoop.Columns(intI).Key = "ClientID" Or ugLoop.Columns(intI).Key = "ClientLName" Or _
                ugLoop.Columns(intI).Key = "FSID" Or ugLoop.Columns(intI).Key = "BudgetID" Then
            Else
                ugLoop.Columns(intI).Hidden = True
            End If
            ugLoop = Nothing
        Next
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    Private Sub cmbProj_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.Enter


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Snapshot of the project text on entry; lp_ProjectLeaveEvent compares the trimmed text
        ' against it to decide whether the project must be searched again.
        fs_GotFocusText = Trim(cmbProj.Text) & ""

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs when focus leaves cmbProj. It validates the project, builds the activity query, refills
    ''' "AC", builds the employee query, refills "Emp", and then applies the project type to
    ''' chkBill. Each table is cleared and refilled on every leave, so both lists always reflect the
    ''' current project's rules.
    ''' </summary>
    Private Sub lp_ProjectLeaveEvent()
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim drNew As DataRow
            Dim sSql As String
            Dim cmdLocal As New OleDbCommand
            Dim i As Int16
            Dim sSearchText As String
            Dim sSearchACType As String
            Dim sACType As String

            ' A blank project or the placeholder text exits before any query, leaving the AC and
            ' Emp lists as they were.
            If cmbProj.Text.Trim = "" Or cmbProj.Text = "_Add New ..." Then
                Exit Sub
            End If

            gp_cnGlobal(True)

            cmdLocal.CommandType = CommandType.Text
            cmdLocal.Connection = cnGlobal
            ' The timeout string comes from the registry, defaulting to "90", and is converted to
            ' the Integer CommandTimeout.
            cmdLocal.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90") ' give it a 90 second timeout.

            ' The search runs only on changed text. A result of -1 is taken as a match: the name
            ' comes from fs_CurrProjName and the caption becomes "ID Name", for example "P100
            ' Office Fitout". Any other result clears the text and exits without reloading the
            ' lists.
            If Trim(cmbProj.Text) <> fs_GotFocusText Then
                i = ff_ProjectSearch()
                If i = -1 Then
                    txtName.Text = fs_CurrProjName
                    Me.Text = Trim(cmbProj.Text) & " " & Trim(txtName.Text)
                    gs_formcaption = Me.Text
                    fp_CheckForFeeSchedule()
                Else
                    cmbProj.Text = ""
                    Exit Sub
                End If
            End If

            ' Under user security, for any user other than SUPERVISOR (compared
            ' case-insensitively), activities are limited to those in EmployeeControl with
            ' ControlType 2 for this user. The GoTo skips every project and budget activity
            ' filter.
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper <> "SUPERVISOR" Then
                sSql = "SELECT Activity.ActivityID, Activity.ActivityDescription," & _
                      "Activity.ActivityBillable FROM Activity "
                sSql = sSql & " WHERE (ActivityID IN(SELECT ControlID FROM EmployeeControl WHERE ControlType=2 AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "')) "

                GoTo SkipProjectControlCheck
            End If

            ' Counts activity-control rows (ControlType 2) for the project. A scalar of "" or "0"
            ' means the project has no activity control.
            sSearchACType = "SELECT Count(ProjectID) FROM ProjectControl "
            sSearchACType = sSearchACType & _
            "WHERE ProjectID = '" & Replace(cmbProj.Text.Trim, "'", "''") & "' AND "
            sSearchACType = sSearchACType & "ControlType = 2;"
            sACType = gf_ExecuteQueryScalar(sSearchACType)

            If sACType <> "" And sACType <> "0" Then

                ' fs_Where(1) is class state; it is rebuilt for this project, so a clause left from an
                ' earlier project does not carry over.
                fs_Where(1) = ""
                ' With the clause just cleared, this builds the WHERE that keeps active activities
                ' listed in ProjectControl for this project with ControlType 2.
                If fs_Where(1) = "" Then

                    'AC Control
                    fs_Where(1) = fs_Where(1) & _
                    " WHERE (IsInActive <> -1) AND ActivityID IN(SELECT ControlID FROM ProjectControl WHERE ProjectControl.ProjectID='" & Replace(cmbProj.Text, "'", "''") & "' AND ProjectControl.ControlType=2) "
                Else

                    fs_Where(1) = fs_Where(1) & _
                    " AND (IsInActive <> -1) AND ActivityID IN(SELECT ControlID FROM ProjectControl WHERE ProjectControl.ProjectID='" & Replace(cmbProj.Text, "'", "''") & "' AND ProjectControl.ControlType=2) "
                End If

                sSql = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"
            Else

                ' In budget-only mode with a known budget, activities must be active and either
                ' sit directly on the budget or belong to an activity group (AGID) on it. The
                ' outer parentheses keep the active test applied to both alternatives.
                If fb_Use_AcfromBudgetOnly = True And fs_budgetID <> "" Then
                    fs_Where(1) = " WHERE (IsInActive <> -1) AND ((ActivityID IN(SELECT DISTINCT ActivityID FROM BudgetActivity WHERE"
                    fs_Where(1) = fs_Where(1) & " BudgetID = '" & Replace(fs_budgetID, "'", "''") & "')) OR (ActivityID IN(SELECT "
                    fs_Where(1) = fs_Where(1) & "ActivityGroupDetail.ActivityID FROM BudgetActivity INNER JOIN ActivityGroupDetail "
                    fs_Where(1) = fs_Where(1) & "ON BudgetActivity.AGID = ActivityGroupDetail.AGID WHERE "
                    fs_Where(1) = fs_Where(1) & "BudgetActivity.BudgetID = '" & Replace(fs_budgetID, "'", "''") & "')))"
                    ' Any security clause in fs_WhereB(1) is joined with AND after the budget
                    ' clause.
                    If fs_WhereB(1) = "" Then
                        sSql = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"
                    Else
                        sSql = fs_Select(1) & fs_From(1) & fs_Where(1) & " AND " & fs_WhereB(1) & fs_Orderby(1) & ";"
                    End If
                Else
                    ' Without a budget restriction the stored clause is cleared, and only the
                    ' active filter applies, plus the security clause when one exists.
                    fs_Where(1) = ""
                    If Trim(fs_WhereB(1)) <> "" Then
                        'user security
                        sSql = fs_Select(1) & fs_From(1) & " WHERE (IsInActive <> -1) AND " & fs_WhereB(1) & fs_Orderby(1) & ";"
                    Else
                        sSql = fs_Select(1) & fs_From(1) & " WHERE (IsInActive <> -1) " & fs_Orderby(1) & ";"
                    End If
                End If
            End If

SkipProjectControlCheck:
            ' Fill adds to an existing table, so the old project's activities are cleared first to
            ' keep them from mixing with the new ones.
            If Not f_dsCommon.Tables("AC") Is Nothing Then
                f_dsCommon.Tables("AC").Clear()
            End If

            ' cmdLocal becomes the adapter's command; the employee fill below and
            ' fp_CheckProjCtrlAndBudgetedEmps reuse it, changing only CommandText.
            f_daCommon.SelectCommand = cmdLocal
            f_daCommon.SelectCommand.CommandText = sSql
            f_daCommon.Fill(f_dsCommon, "AC")

            drNew = f_dsCommon.Tables("AC").NewRow()

            drNew = f_dsCommon.Tables("AC").NewRow()

            ' The placeholder row is inserted at index 0 so it stays first in cmbAC, matching the
            ' row index passed to gp_SetFirstRowStyle.
            drNew("ActivityID") = "_Add New ..."
            f_dsCommon.Tables("AC").Rows.InsertAt(drNew, 0)

            gp_SetFirstRowStyle(cmbAC, 0, "_Add New ...")

            If gi_TimerSec(3) = 0 Then 'This Sections loads all of Employees according to Security. If There is no Security, it just loads All Employees.
                ' When gi_TimerSec(3) is zero, the employee list holds only the signed-in user's
                ' row.
                fs_Where(2) = " WHERE EmployeeID ='" & Replace(gs_UserID, "'", "''") & "' "
                sSql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
            Else
                ' Counts employee-control rows (ControlType 1) for the project; a nonzero count
                ' limits the list to those employees.
                sSearchACType = "SELECT Count(ProjectID) FROM ProjectControl "
                sSearchACType = sSearchACType & _
                "WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "' AND "
                sSearchACType = sSearchACType & "ControlType = 1;"
                sACType = gf_ExecuteQueryScalar(sSearchACType)

                fs_WhereB(2) = ""

                If sACType <> "" And sACType <> "0" Then

                    If fs_WhereB(2) = "" Then

                        fs_WhereB(2) = " EmployeeID IN(SELECT ControlID FROM ProjectControl WHERE ProjectControl.ProjectID='" & Replace(cmbProj.Text, "'", "''") & _
                            "' AND ProjectControl.ControlType=1) "

                        ' With vendors shown, both IsSub 0 and -1 rows qualify; otherwise only
                        ' IsSub 0 rows do.
                        If chkShowVendors.Checked = True Then
                            fs_WhereB(2) = fs_WhereB(2) & " AND (IsSub = 0 OR IsSub = -1) "
                        Else
                            fs_WhereB(2) = fs_WhereB(2) & " AND (IsSub = 0) "
                        End If
                    Else
                        fs_WhereB(2) = fs_WhereB(2) & " AND (EmployeeID IN(SELECT ControlID FROM ProjectControl WHERE ProjectControl.ProjectID='" & Replace(cmbProj.Text, "'", "''") & _
                        "' AND ProjectControl.ControlType=1)) "
                    End If
                Else
                    ' Budget employees are those on the budget directly, plus members of an
                    ' employee group on the budget (EGID). Otherwise the active-employee filter of the load applies.
                    fs_Where(2) = "WHERE (Employee.Status = 'Active') " & IIf(chkShowVendors.Checked, "", " AND (isSub<> -1 or BQUser = -1) ")
                    If fb_Use_EmpfromBudgetOnly = True Then
                        If fs_budgetID <> "" Then
                            ' When this budget clause applies, it replaces the active-status and
                            ' vendor clause set just above.
                            fs_Where(2) = " WHERE (EmployeeID IN(SELECT DISTINCT EmployeeID FROM BudgetActivity WHERE"
                            fs_Where(2) = fs_Where(2) & " BudgetID = '" & Replace(fs_budgetID, "'", "''") & "')) OR (EmployeeID IN(SELECT "
                            fs_Where(2) = fs_Where(2) & "EmployeeGroupDetail.EmployeeID FROM BudgetActivity INNER JOIN EmployeeGroupDetail "
                            fs_Where(2) = fs_Where(2) & "ON BudgetActivity.EGID = EmployeeGroupDetail.EGID WHERE "
                            fs_Where(2) = fs_Where(2) & "BudgetActivity.BudgetID = '" & Replace(fs_budgetID, "'", "''") & "'))"
                            sSql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_WhereB(2) & fs_Orderby(2) & ";"
                        End If
                    End If


                End If

                ' A project-control filter in fs_WhereB(2) takes precedence. Otherwise fs_Where(2)
                ' is used as it stands, holding the budget clause or the active-employee filter.
                If Trim(fs_WhereB(2)) <> "" Then
                    sSql = fs_Select(2) & fs_From(2) & " WHERE " & fs_WhereB(2) & fs_Orderby(2) & ";"
                Else
                    sSql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
                End If
            End If

            If Not f_dsCommon.Tables("Emp") Is Nothing Then
                f_dsCommon.Tables("Emp").Clear()
            End If

            ' The same command as the activity fill, now carrying the employee query.
            f_daCommon.SelectCommand.CommandText = sSql
            f_daCommon.Fill(f_dsCommon, "Emp")

            drNew = f_dsCommon.Tables("Emp").NewRow()

            ' As with activities, the placeholder is the first row of "Emp" so cmbEmp shows it at
            ' the top.
            drNew("EmployeeID") = "_Add New ..."
            f_dsCommon.Tables("Emp").Rows.InsertAt(drNew, 0)

            gp_SetFirstRowStyle(cmbEmp, 0, "_Add New ...")


            If fs_CurrProjectConType Is Nothing Then
                ' The project type is fetched only while fs_CurrProjectConType is Nothing; a
                ' cached value is reused.
                fs_CurrProjectConType = gf_ExecuteQueryScalar("SELECT ProjectConType FROM Project WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "';", cnGlobal)
            End If

            'For Marketing and Overhead, Always Unchecked Billed 
            If fs_CurrProjectConType.ToUpper = "MARKETING" Or fs_CurrProjectConType.ToUpper = "OVERHEAD" Then
                ' Other project types leave chkBill as it was.
                Me.chkBill.CheckState = CheckState.Unchecked
            End If

            cmbAC.Enabled = True

            System.Windows.Forms.Cursor.Current = Cursors.Default

            ' Exact placeholder text already exited above, so only other letter-case forms of it
            ' reach this reset.
            If cmbProj.Text.ToLower.Trim = "_add new ..." Then
                cmbProj.Text = ""
            End If

        Catch ex As Exception
            ' Errors are reported under the routine name, and the Finally block restores the
            ' cursor on every exit, including the early Exit Sub paths.
            gp_ErrHandler(Err.Number, ErrorToString(), "frmTimer_ProjectLeaveEvent", False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The lists are reloaded for the project first; lp_NoTaxValue runs after them.
    ''' </summary>
    Private Sub cmbProj_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.Leave
        lp_ProjectLeaveEvent()

        lp_NoTaxValue()

    End Sub

    ''' <summary>
    ''' Rebuilds only the employee list, using the same rules as the leave routine but without the
    ''' vendor filter on project control, and binds cmbEmp if it has no data source. A blank or
    ''' placeholder project returns False. Reaching the end of the load returns True.
    ''' </summary>
    Private Function fp_CheckProjCtrlAndBudgetedEmps() As Boolean

        Dim sSql As String
        Dim cmbPC As New OleDbCommand
        Dim drNew As DataRow
        Dim sACType As String, sSearchACType As String
        Dim bUseBudget As Boolean = False

        ' The connection setup sits outside the Try, so a failure here goes to the caller rather
        ' than the message box.
        gp_cnGlobal(True)

        cmbPC.CommandType = CommandType.Text
        cmbPC.Connection = cnGlobal
        cmbPC.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90") ' give it a 90 second timeout.

        Try

            If cmbProj.Text.Trim = "" Or cmbProj.Text.Trim = "_Add New ..." Then
                bUseBudget = False
                Exit Function
            End If

            If gi_TimerSec(3) = 0 Then 'This Sections loads all of Employees according to Security. If There is no Security, it just loads All Employees.
                fs_Where(2) = " WHERE EmployeeID ='" & Replace(gs_UserID, "'", "''") & "' "
                sSql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
            Else

                sSearchACType = "SELECT Count(ProjectID) FROM ProjectControl "
                sSearchACType = sSearchACType & _
                "WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "' AND "
                sSearchACType = sSearchACType & "ControlType = 1;"
                sACType = gf_ExecuteQueryScalar(sSearchACType)

                fs_WhereB(2) = ""

                If sACType <> "" And sACType <> "0" Then

                    If fs_WhereB(2) = "" Then
                        ' Unlike the leave routine, the project-control clause here carries no
                        ' IsSub filter.
                        fs_WhereB(2) = " EmployeeID IN(SELECT ControlID FROM ProjectControl WHERE ProjectControl.ProjectID='" & Replace(cmbProj.Text, "'", "''") & "' AND ProjectControl.ControlType=1) "
                    Else
                        fs_WhereB(2) = fs_WhereB(2) & " AND (EmployeeID IN(SELECT ControlID FROM ProjectControl WHERE ProjectControl.ProjectID='" & Replace(cmbProj.Text, "'", "''") & _
                        "' AND ProjectControl.ControlType=1)) "
                    End If
                    bUseBudget = True
                Else
                    If fb_Use_EmpfromBudgetOnly = True Then
                        If fs_budgetID <> "" Then
                            fs_Where(2) = " WHERE (EmployeeID IN(SELECT DISTINCT EmployeeID FROM BudgetActivity WHERE"
                            fs_Where(2) = fs_Where(2) & " BudgetID = '" & Replace(fs_budgetID, "'", "''") & "')) OR (EmployeeID IN(SELECT "
                            fs_Where(2) = fs_Where(2) & "EmployeeGroupDetail.EmployeeID FROM BudgetActivity INNER JOIN EmployeeGroupDetail "
                            fs_Where(2) = fs_Where(2) & "ON BudgetActivity.EGID = EmployeeGroupDetail.EGID WHERE "
                            fs_Where(2) = fs_Where(2) & "BudgetActivity.BudgetID = '" & Replace(fs_budgetID, "'", "''") & "'))"
                            sSql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_WhereB(2) & fs_Orderby(2) & ";"
                            bUseBudget = True
                        End If
                    End If
                End If

                ' A project-control clause in fs_WhereB(2) takes precedence over fs_Where(2), as
                ' in the leave routine.
                If Trim(fs_WhereB(2)) <> "" Then
                    sSql = fs_Select(2) & fs_From(2) & " WHERE " & fs_WhereB(2) & fs_Orderby(2) & ";"
                Else
                    sSql = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
                End If
            End If

            If Not f_dsCommon.Tables("Emp") Is Nothing Then
                f_dsCommon.Tables("Emp").Clear()
            End If
            ' Only CommandText is set, so the adapter's SelectCommand must already exist, as
            ' lp_ProjectLeaveEvent leaves it.
            f_daCommon.SelectCommand.CommandText = sSql
            f_daCommon.Fill(f_dsCommon, "Emp")
            drNew = f_dsCommon.Tables("Emp").NewRow()
            drNew = f_dsCommon.Tables("Emp").NewRow()
            drNew("EmployeeID") = "_Add New ..."
            f_dsCommon.Tables("Emp").Rows.InsertAt(drNew, 0)

            With cmbEmp
                ' The same DataTable object is refilled, so an existing binding already shows the
                ' new rows and is not replaced.
                If IsNothing(.DataSource) Then
                    .DataSource = f_dsCommon.Tables("Emp")
                End If
                .Enabled = True

                gp_SetFirstRowStyle(cmbEmp, 0, "_Add New ...")

            End With
            bUseBudget = True

        Catch ex As Exception

            ' Errors are shown to the user with their stack trace, and the function returns
            ' whatever bUseBudget held when the error occurred.
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
        Finally

        End Try

        fp_CheckProjCtrlAndBudgetedEmps = bUseBudget
    End Function
End Class
