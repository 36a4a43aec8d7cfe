' Manages a screen that assigns employees, activities and expenses to a project as control rows.
' On opening it selects the first project or employee, restores size and layout from the registry,
' and fills the grids. It then responds to combo, grid, resize and toolbar events, and can copy
' budgeted items in as new control rows. The value chosen in cmbProjectID drives
' fp_FloodProjectControl, the grid refreshes, the print filter and the two tab-2 project combos.
' Copied rows go into the PrjCtrl table of dsPCtrl and are saved through daPCtrl before the
' assigned and unassigned grids are refilled.
#Region "Imports"
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
#End Region
Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the items named by one budget into the current project's control list. It picks a
    ''' query by control type, binds lsBudgetID to every placeholder, and adds a PrjCtrl row for
    ''' each returned ID not already in the table. It then saves, refills both grids and reports how
    ''' many rows were added. ControlType is 1 for employees, 2 for activities and 3 for expenses.
    ''' </summary>
    Private Sub fp_GetBudgetedAEE(ByVal lsBudgetID As String, ByVal strControlType As String)
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim lrowNewRow As DataRow
        Dim larrRow() As DataRow
        ' BudgetID holds the SQL text, not a budget ID.
        Dim BudgetID, lsControlID As String
        Dim llRows As Integer
        Dim lsGUID As Guid

        Try
            ' Runs before the query so that the duplicate lookups below see what it loads for this
            ' project.
            fp_FloodProjectControl(Me.cmbProjectID.Value)

            Select Case strControlType

                Case gs_Employee_CusLabels(0)
                    'Union will automatically remove all other options then DISTINCT
                    BudgetID = "SELECT EmployeeID, EmpLName,  EmpMI, EmpFName FROM Employee "
                    ' Each half of the UNION takes employees named directly on a budget line, plus
                    ' employees who belong to an employee group named on one. The text holds four
                    ' placeholders in all.
                    BudgetID += "WHERE (EmployeeID IN(SELECT DISTINCT EmployeeID FROM BudgetActivity WHERE BudgetID = ?)) "
                    BudgetID += "OR (EmployeeID IN(SELECT EmployeeGroupDetail.EmployeeID FROM BudgetActivity INNER JOIN "
                    BudgetID += "EmployeeGroupDetail ON BudgetActivity.EGID = EmployeeGroupDetail.EGID WHERE BudgetActivity.BudgetID = ?))"
                    BudgetID += " Union "
                    BudgetID += "SELECT EmployeeID, EmpLName,  EmpMI, EmpFName FROM Employee "
                    BudgetID += "WHERE (EmployeeID IN(SELECT DISTINCT EmployeeID FROM BudgetExpense WHERE BudgetID = ?)) "
                    BudgetID += "OR (EmployeeID IN(SELECT EmployeeGroupDetail.EmployeeID FROM BudgetExpense INNER JOIN "
                    BudgetID += "EmployeeGroupDetail ON BudgetExpense.EGID = EmployeeGroupDetail.EGID WHERE BudgetExpense.BudgetID = ?));"

                Case gs_ActivityCode_CusLabels(0)
                    ' Only activities whose isInActive is 0 or NULL are copied. They can be named
                    ' directly or through an activity group, which gives two placeholders.
                    BudgetID = "SELECT ActivityID, ActivityDescription FROM Activity  WHERE (isInActive = 0 or isInActive Is NULL) AND "
                    BudgetID += "((ActivityID IN(SELECT DISTINCT ActivityID FROM BudgetActivity WHERE BudgetID = ?))"
                    BudgetID += " OR (ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM BudgetActivity INNER JOIN "
                    BudgetID += " ActivityGroupDetail ON BudgetActivity.AGID = ActivityGroupDetail.AGID WHERE BudgetActivity.BudgetID = ?)));"

                Case gs_ExpenseCode_CusLabels(0)
                    ' Unlike activities, expenses are not filtered on an inactive flag. The query
                    ' has two placeholders, one for direct expense IDs and one for expense-group
                    ' members.
                    BudgetID = "SELECT ExpID, ExpDescription FROM Expense  WHERE "
                    BudgetID += "(ExpID IN(SELECT DISTINCT ExpID FROM BudgetExpense WHERE BudgetID = ?))"
                    BudgetID += " OR (ExpID IN(SELECT ExpenseGroupDetail.ExpID FROM BudgetExpense INNER JOIN "
                    BudgetID += " ExpenseGroupDetail ON BudgetExpense.XGID = ExpenseGroupDetail.XGID WHERE BudgetExpense.BudgetID = ?));"

            End Select

            llRows = 0

            cmd = New System.Data.OleDb.OleDbCommand(BudgetID, cnGlobal)
            ' Adds one parameter per '?' in the SQL, all bound to the same budget ID; OleDb binds
            ' by position, so the "?" names don't matter. Splitting on '?' gives one more piece
            ' than there are marks, hence the -1. The employee query splits into 5 pieces, so it
            ' gets 4 parameters.
            For liParam As Integer = 1 To (BudgetID & "").Split("?"c).Length - 1
                cmd.Parameters.AddWithValue("?", lsBudgetID)
            Next
            dr = cmd.ExecuteReader()

            ' The two read loops differ only in the ControlType written.
            If strControlType = gs_ActivityCode_CusLabels(0) Or strControlType = gs_ExpenseCode_CusLabels(0) Then
                Do While dr.Read()
                    lsControlID = dr(0) & ""
                    ' The lookup checks ControlID across the whole PrjCtrl table, whatever its
                    ' ControlType. Single quotes are doubled for the DataTable.Select expression,
                    ' so O'Neil becomes 'O''Neil'.
                    larrRow = Me.dsPCtrl.Tables("PrjCtrl").Select("ControlID='" & lsControlID.Replace("'", "''") & "'")

                    If larrRow.Length < 1 Then

                        ' A fresh GUID becomes the new row's ProjectControlID key.
                        lsGUID = System.Guid.NewGuid()
                        lrowNewRow = dsPCtrl.Tables("PrjCtrl").NewRow

                        lrowNewRow("ProjectControlID") = lsGUID
                        ' Takes ProjectID from the combo's trimmed text, while the surrounding
                        ' calls pass the combo's Value.
                        lrowNewRow("ProjectID") = Me.cmbProjectID.Text.Trim
                        If strControlType = gs_ActivityCode_CusLabels(0) Then
                            lrowNewRow("ControlType") = 2
                        Else
                            lrowNewRow("ControlType") = 3
                        End If

                        lrowNewRow("ControlID") = dr(0) & ""
                        ' LastUpdated is stored in UTC, converted from local Now.
                        lrowNewRow("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

                        dsPCtrl.Tables("PrjCtrl").Rows.Add(lrowNewRow)
                        ' Counts only rows actually added. If the query returns 5 IDs and 2
                        ' already exist, the message below reports 3.
                        llRows = llRows + 1
                    End If
                Loop

            ElseIf strControlType = gs_Employee_CusLabels(0) Then
                Do While dr.Read()
                    lsControlID = dr(0) & ""
                    larrRow = Me.dsPCtrl.Tables("PrjCtrl").Select("ControlID='" & lsControlID.Replace("'", "''") & "'")

                    If larrRow.Length < 1 Then
                        lsGUID = System.Guid.NewGuid()

                        lrowNewRow = dsPCtrl.Tables("PrjCtrl").NewRow
                        lrowNewRow("ProjectControlID") = lsGUID
                        lrowNewRow("ProjectID") = Me.cmbProjectID.Text.Trim
                        lrowNewRow("ControlType") = 1
                        lrowNewRow("ControlID") = dr(0) & ""
                        lrowNewRow("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        dsPCtrl.Tables("PrjCtrl").Rows.Add(lrowNewRow)
                        llRows = llRows + 1

                    End If
                Loop
            End If

            ' Closes the reader before the adapter writes, so the reader no longer holds the
            ' shared cnGlobal connection.
            dr.Close()
            ' Pushes the newly added rows to the database before the grids are rebuilt from it.
            daPCtrl.Update(dsPCtrl.Tables("PrjCtrl"))
            Me.fp_FillUnAssignedGridForProject(Me.cmbProjectID.Value, strControlType)
            Me.fp_FillAssignedGridForProject(Me.cmbProjectID.Value, strControlType)

            gp_ShowConfirmMessage(llRows & " Budgeted item(s) copied.", True)

            Application.DoEvents()

            cmd.Dispose()

        Catch ex As Exception
            ' Errors from the query or the save are reported here, so no confirmation message is
            ' shown.
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' On an early failure the reader and command are still open, so they are released
            ' here. On success, Dispose is simply called a second time.
            If Not dr Is Nothing AndAlso Not dr.IsClosed Then dr.Close()
            If Not cmd Is Nothing Then cmd.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Copies into the project currently selected, using the current view-by choice. The toolbar's
    ''' "Copy from Budget" key also calls this.
    ''' </summary>
    Private Sub cmdNew_Click()

        fp_CopyFromBudget(Me.cmbProjectID.Value, funGetViewBy())

    End Sub

    ''' <summary>
    ''' Prints either the employee or the project control report, depending on the view-by text. It
    ''' passes one-element arrays and fixed flags to gp_PrintReport.
    ''' </summary>
    Private Sub cmdPrint_Click()
        Dim lsReportPath As String
        Dim lsRptFormula As String
        Dim gsArrStr(0) As String
        Dim gsArrSpec(0) As String

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try

            If Me.cmbViewBy.Text = gs_Employee_CusLabels(0) Then
                lsReportPath = gs_ReportDir & "Employee\" & "Employee Control.rpt"

                ' The selection formula uses the same ID as both the lower and upper bound, so
                ' only the selected employee is printed.
                lsRptFormula = "({Employee.EmployeeID} >= '" & cmbEmployeeID.Value & "' AND {Employee.EmployeeID} <= '" & cmbEmployeeID.Value & "')"

                gp_PrintReport("PV", lsReportPath, lsRptFormula, 0, gsArrStr, gsArrSpec, "", False, "", False)
            Else
                lsReportPath = gs_ReportDir & "Project\" & "Project Control.rpt"

                ' Same single-value range, here for the selected project.
                lsRptFormula = "({Project.ProjectID} >= '" & cmbProjectID.Value & "' AND {Project.ProjectID} <= '" & cmbProjectID.Value & "')"

                gp_PrintReport("PV", lsReportPath, lsRptFormula, 0, gsArrStr, gsArrSpec, "", False, "", False)

            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Handles a selection in the project combo. Row 0 is the add-new row: it opens the project
    ''' form inside the main MDI window and starts a new project. Any other row refreshes the views
    ''' for whichever combo raised the event. The sender is late-bound, so SelectedRow and name are
    ''' resolved at run time.
    ''' </summary>
    Private Sub cmbProjectID_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProjectID.AfterCloseUp

        Cursor.Current = Cursors.WaitCursor

        Try

            If Not sender.SelectedRow Is Nothing Then 'if you use the keyboard and press Escape key the selectedrow will be nothing
                If sender.SelectedRow.Index = 0 Then 'addnew row

                    'Check Security
                    If gb_SecurityOn = True And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then

                        ' Shown when security is on and any one of the three permission flags
                        ' checked is 0.
                        System.Windows.Forms.MessageBox.Show _
                           ("You need a higher level of permissions for this feature.", "BillQuick", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Else

                        ' The flag stays set only while the project form is shown and started, and
                        ' is cleared right after.
                        blnExitProjectIDValEvent = True
                        With frmProject.DefInstance
                            .MdiParent = frmMain.DefInstance
                            If .WindowState = FormWindowState.Minimized Then
                                .WindowState = FormWindowState.Normal
                            End If
                            .Show()
                            .BringToFront()
                            .cmdNew_Click()
                        End With

                        blnExitProjectIDValEvent = False
                        sender.SelectedRow = Nothing
                        ' Clears the selection and runs validation directly, so the combo is
                        ' checked again after the new-project form has been opened.
                        Call Me.cmbProjectID_Validating(sender, New System.ComponentModel.CancelEventArgs)
                    End If
                Else
                    ' Names are compared trimmed and upper-cased to tell which project combo
                    ' raised the event.
                    If sender.name.ToString.Trim.ToUpper = cmbProjectID.Name.ToString.Trim.ToUpper Then
                        Call fp_RefreshGrids(funGetViewBy())
                        Call fp_fillCombosForTab2(cmbProjectID.Text)
                    ElseIf sender.name.ToString.Trim.ToUpper = cmbProjectIDTb2.Name.ToString.Trim.ToUpper Then
                        Call fp_RefreshCombosTb2ProjectView()
                    End If
                End If
            End If

            ' Runs on every path, including Escape and the add-new branch, keeping both tab-2
            ' combos equal to cmbProjectID.
            Me.cmbProjectIDTb2ForGrid.Value = Me.cmbProjectID.Value
            Me.cmbProjectIDTb2.Value = Me.cmbProjectID.Value

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Applies the shared grid navigation first. On Tab or Enter in the last visible column of the
    ''' first row, it moves focus to the Add button.
    ''' </summary>
    Private Sub gridUnAssigned_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridUnAssigned.KeyDown
        Try

            Call gp_GridNavigation(sender, e)

            With Me.gridUnAssigned

                ' The condition uses And rather than AndAlso, so both sides are always evaluated.
                If .ActiveRow Is .GetRow(ChildRow.First) And (e.KeyCode = Keys.Tab Or _
                    e.KeyCode = Keys.Enter) Then

                    If .ActiveCell.Column.Index = .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then
                        'force a cell update
                        cmdAdd.Focus()

                    End If
                End If
            End With

        Catch ex As Exception

        End Try
    End Sub

    Private Sub gridAssigned_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridAssigned.KeyDown
        Try

            ' Shared navigation is applied as in the unassigned grid. The last-column test that
            ' follows leads to no further action here.
            Call gp_GridNavigation(sender, e)

            With Me.gridAssigned

                If .ActiveRow Is .GetRow(ChildRow.First) And (e.KeyCode = Keys.Tab Or _
                    e.KeyCode = Keys.Enter) Then

                    If .ActiveCell.Column.Index = .ActiveCell.Column.GetRelatedVisibleColumn(VisibleRelation.Last).Index Then

                    End If
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selects a starting project or employee, depending on RoleisEmpControl. It then sets tabs,
    ''' bounds, toolbar text and checkbox state, and fills the grids. fb_IsLoading is cleared only
    ''' at the very end, after the grids are filled.
    ''' </summary>
    Private Sub frmprojectCtrl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        If RoleisEmpControl = False Then
            ' Needs more than one row because row 0 is the add-new row, so Rows(1) is the first
            ' real project.
            If Me.cmbProjectID.Rows.Count > 1 Then
                Me.cmbProjectID.SelectedRow = Me.cmbProjectID.Rows(1)
                ' If selecting the row leaves Value empty, the ProjectID cell text is written into
                ' the combo instead.
                If Me.cmbProjectID.Value = "" Then
                    Me.cmbProjectID.Text = Me.cmbProjectID.Rows(1).Cells("ProjectID").Text
                End If
                ' Saves the starting ID in fsLastProjectID before the control rows for it are
                ' loaded.
                fsLastProjectID = Me.cmbProjectID.Value

                fp_FloodProjectControl(Me.cmbProjectID.Value)
            End If
        End If

        If RoleisEmpControl Then
            ' The employee combo follows the same rule as the project combo: skip row 0 and use
            ' Rows(1).
            If Me.cmbEmployeeID.Rows.Count > 1 Then
                Me.cmbEmployeeID.SelectedRow = Me.cmbEmployeeID.Rows(1)
                If Me.cmbEmployeeID.Value = "" Then
                    Me.cmbEmployeeID.Text = Me.cmbEmployeeID.Rows(1).Cells("EmployeeID").Text
                End If
                fsLastEmpID = Me.cmbEmployeeID.Value
                fp_FloodEmpControl(Me.cmbEmployeeID.Value)

            End If
        End If

        ' With five or more paid users the tab at index 1 stays visible. With four or fewer, it is
        ' hidden and the InboxFolder style is used.
        If gvi_NumOfPaidUsers > 4 Then
            gp_SetTabs(Me.TBProjCtrl)
            Me.TBProjCtrl.TabHeaderAreaAppearance.BackColor = System.Drawing.Color.AliceBlue
        Else
            gp_SetTabs(Me.TBProjCtrl)
            Me.TBProjCtrl.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.InboxFolder
            Me.TBProjCtrl.Tabs(1).Visible = False
            Me.TBProjCtrl.TabHeaderAreaAppearance.BackColor = System.Drawing.Color.AliceBlue
        End If

        ' When the saved State is "2" the form opens maximized. Otherwise it uses saved Left, Top,
        ' Width and height, defaulting to 0, 0, 710 and 550. The strings are converted implicitly
        ' to integers.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
            Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), _
                     GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), _
                     GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "710"), _
                     GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "550"))
            Application.DoEvents()

        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        With TB

            .Tools("kBudget").SharedProps.Caption = "From " & gs_Budget_Cuslabels(0)

            .Tools("kHelp").SharedProps.ToolTipText = "Display Help"

            .Tools("kPrint").SharedProps.ToolTipText = "View/Print the " & gs_Project_CusLabels(0) & " Control"
            .Tools("kBudget").SharedProps.ToolTipText = "Link a " & gs_Budget_Cuslabels(0) & "  to a selected " & gs_Project_CusLabels(0)
            .Tools("kClose").SharedProps.ToolTipText = "Close " & gs_Project_CusLabels(0) & " Control"

        End With

        ' The saved string converts to a CheckState; the default "0" gives Unchecked.
        Me.chkShowVendors.CheckState = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chkShowVendors", "0")

        Me.Tag = gs_Project_CusLabels(0) & " Control"

        Call fp_formIncreseDecrese()
        If RoleisEmpControl Then
            TB.Tools("kBudget").SharedProps.Visible = False
            ' Employee-role users get no budget tool, and the view-by row's Val is set to 1 before
            ' the refresh below.
            cmbViewBy.ActiveRow.Cells("Val").Value = 1
        End If

        Try
            fp_RefreshGrids(funGetViewBy())
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Usage tracking starts only if the global tracking object exists.
            If Not objBQInstrumentGlobal Is Nothing Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If
        End Try
        fb_IsLoading = False
    End Sub

    ''' <summary>
    ''' An empty To means the user pressed Escape. Otherwise the range checkbox is switched on and
    ''' an empty From is given the To value, making a one-value range. Picking To "P100" with From
    ''' empty filters P100 to P100.
    ''' </summary>
    Private Sub cmbTo_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTo.AfterCloseUp
        If Me.cmbTo.Text = "" Then 'user just pressed the esc key
            Exit Sub
        End If

        'set the check so grids fills
        If Me.chkFromTo.CheckState = CheckState.Unchecked Then
            Me.chkFromTo.CheckState = CheckState.Checked
        End If

        'add from
        If Me.cmbFrom.Text = "" Then
            Me.cmbFrom.Text = Me.cmbTo.Text
        End If

        Call fp_RefreshGrids(funGetViewBy())

    End Sub

    ''' <summary>
    ''' Mirror of the To handler: an empty To is copied from From before the refresh.
    ''' </summary>
    Private Sub cmbFrom_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFrom.AfterCloseUp
        If Me.cmbFrom.Text = "" Then 'user just pressed the esc key
            Exit Sub
        End If

        'add from
        If Me.chkFromTo.CheckState = CheckState.Unchecked Then
            Me.chkFromTo.CheckState = CheckState.Checked
        End If

        If Me.cmbTo.Text = "" Then
            Me.cmbTo.Text = Me.cmbFrom.Text
        End If

        Call fp_RefreshGrids(funGetViewBy())

    End Sub
    ''' <summary>
    ''' Picking a group turns on the group filter checkbox before the grids are refreshed.
    ''' </summary>
    Private Sub cmbGroup_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.AfterCloseUp
        If Me.cmbGroup.Text = "" Then 'user just pressed the esc key
            Exit Sub
        End If

        If Me.chkGroup.CheckState = CheckState.Unchecked Then
            Me.chkGroup.CheckState = CheckState.Checked
        End If

        Call fp_RefreshGrids(funGetViewBy())

    End Sub
    Private Sub cmbProjectID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProjectID.KeyDown
        ' Forwards keystrokes to the shared drop-down key handler.
        gp_ddkeyup(e, sender, True)

    End Sub
    Private Sub cmbTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTo.Leave
        ' Gives the unassigned grid an active cell when focus leaves the To combo, but only if the
        ' grid has rows.
        If Me.gridUnAssigned.Rows.Count > 0 Then
            Me.gridUnAssigned.Rows(0).Cells(0).Activate()
        End If

    End Sub
    Private Sub cmdRemoveAll_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Leave
        ' Same for the assigned grid when focus leaves Remove All.
        If Me.gridAssigned.Rows.Count > 0 Then
            Me.gridAssigned.Rows(0).Cells(0).Activate()
        End If
    End Sub
    ''' <summary>
    ''' Applies only when security is on and the user is not SUPERVISOR (compared upper-cased). It
    ''' throws CustomException to abort the caller when access is denied. The other flags disable
    ''' controls cumulatively, so flags 1 and 3 both turn off adding. When security is off,
    ''' fb_RestrictToManager is left untouched.
    ''' </summary>
    Private Sub fp_SetSecurity()
        'if security is on and the user is not supervisor
        If gb_SecurityOn = True AndAlso gs_UserID.ToUpper <> "SUPERVISOR" Then
            If gi_ProjectControlSec(0) = 0 Or gi_MainSec(31) = 0 Then

                System.Windows.Forms.MessageBox.Show _
                        ("You need a higher level of permissions to access this screen.", "Security Message", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' _NoRecords is set before the throw so that it is already true when the exception
                ' propagates.
                _NoRecords = True
                Throw New CustomException
            End If

            If gi_ProjectControlSec(1) = 0 Then
                Me.TB.Tools("kBudget").SharedProps.Enabled = False  'BudgetProject
                Me.cmdAdd.Enabled = False
                Me.cmdAddAll.Enabled = False
                Me.cmdRemove.Enabled = False
                Me.cmdRemoveAll.Enabled = False
            End If

            If gi_ProjectControlSec(2) = 0 Then
                Me.cmdRemove.Enabled = False
                Me.cmdRemoveAll.Enabled = False

            End If

            If gi_ProjectControlSec(3) = 0 Then
                Me.TB.Tools("kBudget").SharedProps.Enabled = False  'BudgetProject
                Me.cmdAdd.Enabled = False
                Me.cmdAddAll.Enabled = False
            End If

            If gi_ProjectControlSec(4) = 0 Then
                fb_RestrictToManager = True
            Else
                fb_RestrictToManager = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Gives each panel half the form width minus 55, with Assigned placed 85 past Unassigned and
    ''' the buttons 25 past, inside that gap. For a width of 1000 and Unassigned.Left of 10, the
    ''' panels are 445 wide, the buttons sit at 480 and Assigned at 540. Half-widths round when
    ''' assigned: a width of 711 gives 300.5, which rounds to 300.
    ''' </summary>
    Private Sub frmprojectCtrl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Skipped while minimized, so the minimized size does not change the layout.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        Me.pnlUnAssigned.Width = (Me.Width / 2) - 55

        Me.pnlAssigned.Width = (Me.Width / 2) - 55

        Me.pnlAssigned.Left = Me.pnlUnAssigned.Left + Me.pnlUnAssigned.Width + 85
        Me.cmdAdd.Left = Me.pnlUnAssigned.Left + Me.pnlUnAssigned.Width + 25

        Me.cmdAddAll.Left = Me.pnlUnAssigned.Left + Me.pnlUnAssigned.Width + 25

        Me.cmdRemove.Left = Me.pnlUnAssigned.Left + Me.pnlUnAssigned.Width + 25

        Me.cmdRemoveAll.Left = Me.pnlUnAssigned.Left + Me.pnlUnAssigned.Width + 25

        Application.DoEvents()

    End Sub
    Private Sub cmbGroup_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbGroup.InitializeLayout
        ' Column 1 is widened to 180, and scrolling stops at the last item.
        Call gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            .Bands(0).Columns(1).Width = 180

        End With
    End Sub

    'The screen level toolbar is handled here.
    Private Sub tbrPCtrl_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrPCtrl.ToolClick

        ' Routes toolbar keys to the matching buttons and handlers, so each action behaves the
        ' same however it is started.
        Select Case e.Tool.Key

            Case "Assign"
                cmdAdd.PerformClick()
            Case "Assign All"
                cmdAddAll.PerformClick()
            Case "Remove"
                cmdRemove.PerformClick()
            Case "Remove All"
                cmdRemoveAll.PerformClick()
            Case "Copy from Budget"
                cmdNew_Click()
            Case "Print"
                cmdPrint_Click()
            Case "Refresh"
                ' Refresh re-runs the project combo handler with that combo as sender. The same
                ' branches apply, including the add-new path when row 0 is selected.
                cmbProjectID_AfterCloseUp(Me.cmbProjectID, New System.EventArgs)
        End Select

    End Sub
End Class
