Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

#Region "Lists"
    ''' <summary>Fills a table of dsBudget from SQL, replacing the rows it had.</summary>
    Private Function fp_FillList(ByVal pTable As String, ByVal pSQL As String) As DataTable
        ' Clearing first makes the Fill below replace the table's rows rather than add to them,
        ' since a repeated Fill into the same named table would append. The first call creates the
        ' table, so no clear is needed then.
        If dsBudget.Tables(pTable) IsNot Nothing Then dsBudget.Tables(pTable).Clear()
        Dim lo_Da As New OleDbDataAdapter(pSQL, cnGlobal)
        ' The adapter opens and closes the shared connection as needed. Each list fills its own
        ' table name, so refreshing one list never clears another.
        lo_Da.Fill(dsBudget, pTable)
        lo_Da.Dispose()
        Return dsBudget.Tables(pTable)
    End Function

    ''' <summary>Puts the "_Add New ..." row first, as the drop-downs' close-up handlers expect.</summary>
    Private Sub fp_AddNewRow(ByVal pTable As DataTable, ByVal pKey As String)
        ' Only the key column gets the placeholder text; every other column keeps the value NewRow
        ' gives it. Inserting at position 0 keeps the placeholder above the sorted data rows.
        Dim lo_Row As DataRow = pTable.NewRow()
        lo_Row(pKey) = "_Add New ..."
        pTable.Rows.InsertAt(lo_Row, 0)
    End Sub

    ''' <summary>
    ''' Employees with a null status count as active. Unless chkShowVendors is checked, rows with
    ''' IsSub = -1 are left out, while a null IsSub is kept.
    ''' </summary>
    Private Function fp_EmployeeSQL() As String
        ' The condition is wrapped in parentheses so the optional AND appended below applies to
        ' the whole status test.
        Dim ls_SQL As String = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, IsSub FROM Employee WHERE (Status = 'Active' OR Status IS NULL)"
        If Not chkShowVendors.Checked Then ls_SQL &= " AND (IsSub <> -1 OR IsSub IS NULL)"
        Return ls_SQL & " ORDER BY EmployeeID;"
    End Function

    ''' <summary>The budget owner combo and the employee ID drop-down of both grids.</summary>
    Private Function fp_PopulateComboEmployee() As Boolean
        Try
            ' The combo and the grid drop-down share one query result. The combo is bound to the
            ' table itself, so it carries no placeholder row.
            Dim lo_Table As DataTable = fp_FillList("Emp", fp_EmployeeSQL())
            dvEmp = New DataView(lo_Table)
            cmbEmpID.DataSource = lo_Table
            cmbEmpID.ValueMember = "EmployeeID"
            cmbEmpID.DisplayMember = "EmployeeID"
            ' The placeholder goes into a copy, so only the grid drop-down shows it; the combo,
            ' dvEmp and the "Emp" table stay free of it.
            Dim lo_DD As DataTable = lo_Table.Copy()
            fp_AddNewRow(lo_DD, "EmployeeID")
            dropdownEmpID.DataSource = lo_DD
            Return True
        Catch ex As Exception
            ' This is the only list filler that reports its failure. The others only return False.
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>The employee drop-down of the "Employee" columns, with the rates the grids look up.</summary>
    Private Function fp_PopulateComboEmployeeWithGroup() As Boolean
        Try
            ' This is the same query as the employee combo, but it is filled into a separate
            ' table, so each list can be refreshed without emptying the other.
            Dim lo_Table As DataTable = fp_FillList("EmpWithGroup", fp_EmployeeSQL())
            dvEmployeeGroup = New DataView(lo_Table)
            EmployeeDropDown.DataSource = lo_Table
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function fp_PopulateComboEmpGroup() As Boolean
        Try
            ' Groups with a null IsInActive count as active. IncludesAll is loaded with the group
            ' so code reading dvEG can see it.
            Dim lo_Table As DataTable = fp_FillList("EG", "SELECT EGID, EGName, IncludesAll FROM EmployeeGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY EGID;")
            dvEG = New DataView(lo_Table)
            Dim lo_DD As DataTable = lo_Table.Copy()
            fp_AddNewRow(lo_DD, "EGID")
            dropdownEmpGroup.DataSource = lo_DD
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Both activity lists run this query, and both expense lists run the expense query below, so
    ''' each pair always lists the same codes and rates.
    ''' </summary>
    Private Const fs_ActivitySQL As String = "SELECT ActivityID, ActivityDescription, ActivityBillable, AC_MinHours, AC_BillRate FROM Activity WHERE (IsInActive = 0 OR IsInActive IS NULL) ORDER BY ActivityID;"
    Private Const fs_ExpenseSQL As String = "SELECT ExpID, ExpDescription, ExpCost, ExpMarkup, Tax1_Rate, Tax2_Rate, Tax3_Rate FROM Expense WHERE (isInActive = 0 OR isInActive IS NULL) ORDER BY ExpID;"

    Private Function fp_PopulateComboActivity() As Boolean
        Try
            ' The "AC" table and dvAC hold no placeholder row; only the dropdownActivity copy has
            ' one.
            Dim lo_Table As DataTable = fp_FillList("AC", fs_ActivitySQL)
            dvAC = New DataView(lo_Table)
            Dim lo_DD As DataTable = lo_Table.Copy()
            fp_AddNewRow(lo_DD, "ActivityID")
            dropdownActivity.DataSource = lo_DD
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The activity drop-down of the "Activity" column.</summary>
    Private Function fp_PopulateComboActivityWithGroup() As Boolean
        Try
            Dim lo_Table As DataTable = fp_FillList("ACWithGroup", fs_ActivitySQL)
            dvActivityGroup = New DataView(lo_Table)
            ActivityDropDown.DataSource = lo_Table
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function fp_PopulateComboActivityGroup() As Boolean
        Try
            ' The same pattern as the employee group list: dvAG views the plain table, and the
            ' copy with the placeholder is bound to dropdownAG.
            Dim lo_Table As DataTable = fp_FillList("AG", "SELECT AGID, AGDesc FROM ActivityGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY AGID;")
            dvAG = New DataView(lo_Table)
            Dim lo_DD As DataTable = lo_Table.Copy()
            fp_AddNewRow(lo_DD, "AGID")
            dropdownAG.DataSource = lo_DD
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function fp_PopulateComboExpense() As Boolean
        Try
            Dim lo_Table As DataTable = fp_FillList("EC", fs_ExpenseSQL)
            dvEC = New DataView(lo_Table)
            Dim lo_DD As DataTable = lo_Table.Copy()
            fp_AddNewRow(lo_DD, "ExpID")
            dropdownExpense.DataSource = lo_DD
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The expense drop-down of the "Expense" column.</summary>
    Private Function fp_PopulateComboExpenseWithGroup() As Boolean
        Try
            Dim lo_Table As DataTable = fp_FillList("ECWithGroup", fs_ExpenseSQL)
            dvExpenseGroup = New DataView(lo_Table)
            ExpenseDropDown.DataSource = lo_Table
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function fp_PopulateComboExpenseGroup() As Boolean
        Try
            Dim lo_Table As DataTable = fp_FillList("XG", "SELECT XGID, XGName FROM ExpenseGroup WHERE isInactive IS NULL OR isInactive<>-1 ORDER BY XGID;")
            dvXG = New DataView(lo_Table)
            Dim lo_DD As DataTable = lo_Table.Copy()
            fp_AddNewRow(lo_DD, "XGID")
            dropdownExpenseGroup.DataSource = lo_DD
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function fp_PopulateComboFeeSched() As Boolean
        Try
            Dim lo_Table As DataTable = fp_FillList("FS", "SELECT FSID, FSName, Status, LastUpdated, QBLinkID FROM FeeSchedule WHERE (Status IS NULL OR Status = 'Active') ORDER BY FSID;")
            ' Here the placeholder goes into the bound table itself, not a copy, so it sits at
            ' index 0 of cmbFS. cmbFS_AfterCloseUp relies on that index to start a new fee
            ' schedule, and dvFS includes the row too.
            fp_AddNewRow(lo_Table, "FSID")
            dvFS = New DataView(lo_Table)
            cmbFS.DataSource = lo_Table
            cmbFS.ValueMember = "FSID"
            cmbFS.DisplayMember = "FSID"
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function fp_PopulateComboExpSched() As Boolean
        Try
            Dim lo_Table As DataTable = fp_FillList("EFS", "SELECT FSExpID, FSName, Status, LastUpdated, QBLinkID FROM FeeScheduleExp WHERE (Status IS NULL OR Status = 'Active') ORDER BY FSExpID;")
            ' The same pattern as the fee schedule list: the placeholder row is index 0 of cmbEFS,
            ' which cmbEFS_AfterCloseUp checks.
            fp_AddNewRow(lo_Table, "FSExpID")
            dvEFS = New DataView(lo_Table)
            cmbEFS.DataSource = lo_Table
            cmbEFS.ValueMember = "FSExpID"
            cmbEFS.DisplayMember = "FSExpID"
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Reloads the list of budgets (not estimates) the user may see.</summary>
    Private Sub fp_RefreshBudgets()
        ' Rows with IsEstimate = 0 are budgets; estimates are left out.
        Dim ls_SQL As String = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status, LastUpdated, QBLinkID, isLocked, IsEstimate FROM Budget WHERE "
        ' When gbRUDNurBudg is set, only budgets owned by the current user load. The single "?"
        ' placeholder and the parameter added below appear together or not at all.
        If gbRUDNurBudg Then ls_SQL &= "EmployeeID=? AND "
        ls_SQL &= "IsEstimate=0 ORDER BY BudgetID;"
        ' The "Budg" table must already exist here, because Clear is called without a Nothing
        ' check.
        dsBudget.Tables("Budg").Clear()
        dAdapterGen = New OleDbDataAdapter(New OleDbCommand(ls_SQL, cnGlobal))
        If gbRUDNurBudg Then dAdapterGen.SelectCommand.Parameters.AddWithValue("EmployeeID", gs_UserID & "")
        ' The command builder supplies dAdapterGen's update, insert and delete commands from this
        ' select. cmdUpdate_Click and cmdDeleteBudget_Click save through them.
        cmdBldr = New OleDbCommandBuilder(dAdapterGen)
        dAdapterGen.Fill(dsBudget, "Budg")
        For Each lo_Row As DataRow In dsBudget.Tables("Budg").Rows
            ' A null isLocked becomes 0. The Update right after writes those changes back, so the
            ' table has no pending edits when it is bound to the combo.
            If IsDBNull(lo_Row("isLocked")) Then lo_Row("isLocked") = 0
        Next
        dAdapterGen.Update(dsBudget, "Budg")
        cmbBudgetID.DataSource = dsBudget.Tables("Budg")
    End Sub

    ''' <summary>Brings the activity, expense and budget totals up to date.</summary>
    Private Sub lp_Summary()
        ' These three must run in this order, because fp_BudgetTotal adds up the label texts the
        ' first two calls set.
        fp_BudgetActivityTotal()
        fp_BudgetExpenseTotal()
        fp_BudgetTotal()
    End Sub

    Private Sub fp_AssignToolTips()
        With TB
            ' The toolbar tooltips use the custom label for budgets, so a renamed label appears in
            ' the button texts.
            .Tools("kNew").SharedProps.ToolTipText = "New " & gs_Budget_Cuslabels(0)
            .Tools("kSave").SharedProps.ToolTipText = "Save " & gs_Budget_Cuslabels(0)
            .Tools("kDelete").SharedProps.ToolTipText = "Delete the selected rows"
            .Tools("kDeleteBudget").SharedProps.ToolTipText = "Delete " & gs_Budget_Cuslabels(0)
            .Tools("kPrint").SharedProps.ToolTipText = "View/Print the " & gs_Budget_Cuslabels(0)
            .Tools("kCreateInvoice").SharedProps.ToolTipText = "Create an Invoice from this " & gs_Budget_Cuslabels(0)
            .Tools("kAssign").SharedProps.ToolTipText = "Assign this " & gs_Budget_Cuslabels(0) & " to " & gs_Project_CusLabels(0) & "s"
            .Tools("kHelp").SharedProps.ToolTipText = "Display Help"
            .Tools("kClose").SharedProps.ToolTipText = "Close " & gs_Budget_Cuslabels(0)
        End With
    End Sub

    ''' <summary>Loads the expense fee schedule's rates, which the expense grid looks up.</summary>
    Private Sub cmbEFS_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEFS.AfterCloseUp
        ' The text test adds to the index test, so only the placeholder row, and not a real
        ' schedule listed first, opens the expense fee schedule screen.
        If cmbEFS.SelectedRow IsNot Nothing AndAlso cmbEFS.SelectedRow.Index = 0 AndAlso CStr(cmbEFS.SelectedRow.Cells(0).Value & "") = "_Add New ..." Then
            ' With security on, adding is refused if any one of these three permission values is
            ' zero.
            If gb_SecurityOn And (gi_MainSec(12) = 0 Or gi_FeeScheduleExpSec(0) = 0 Or gi_FeeScheduleExpSec(3) = 0) Then
                MessageBox.Show("You don't have permisssions to add new Expense Fee Schedule", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                With frmFeeSchedExp.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                End With
            End If
            ' Clearing the text keeps the placeholder from staying as the combo's value. The
            ' method then exits before any rates are loaded.
            cmbEFS.Text = ""
            Exit Sub
        End If
        If cmbEFS.Text.Trim = "" Then Exit Sub
        ' Old rows are cleared so the Fill below loads only this schedule's rates, instead of
        ' adding them to the previous one's.
        If dsBudget.Tables("EFSD") IsNot Nothing Then dsBudget.Tables("EFSD").Clear()
        Dim lo_Cmd As New OleDbCommand("SELECT FSCounter, FSExpID, ExpID, ExpCost, FSExpMarkup, EmployeeID, EGID, XGID, Tax1_Rate, Tax2_Rate, Tax3_Rate, Reimbursable FROM FeeScheduleDetailExp WHERE FSExpID = ?;", cnGlobal)
        ' The single "?" takes the trimmed combo text as the FSExpID.
        lo_Cmd.Parameters.AddWithValue("FSExpID", cmbEFS.Text.Trim)
        Dim lo_Da As New OleDbDataAdapter(lo_Cmd)
        lo_Da.Fill(dsBudget, "EFSD")
        dvEFSD = New DataView(dsBudget.Tables("EFSD"))
    End Sub
#End Region

#Region "Toolbar and menus"
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TB.ToolClick, MnuBud.ToolClick
        ' Leaving edit mode first commits a cell still being typed, and runs its validation,
        ' before any command reads or saves the grids.
        If Not gridBudgetActivity.ActiveCell Is Nothing Then gridBudgetActivity.PerformAction(UltraGridAction.ExitEditMode)
        If Not gridBudgetExpense.ActiveCell Is Nothing Then gridBudgetExpense.PerformAction(UltraGridAction.ExitEditMode)
        ' This handler serves both the toolbar and the right-click menu, so each case lists the
        ' toolbar key and the menu key for the same command.
        Select Case e.Tool.Key
            Case "kNew", "New" : cmdNew_Click()
            Case "kSave", "Save" : cmdUpdate_Click()
            Case "kDelete", "Delete" : cmdDelete_Click()
            Case "kDeleteBudget", "Del Budget" : cmdDeleteBudget_Click()
            Case "kPrint", "Print" : cmdPrint_Click()
            Case "kHelp", "Help" : cmdHelp_Click()
            Case "kClose", "Close" : cmdClose_Click()
            Case "Search" : gp_LoadSearchScreen("BUDGET")
            Case "kSendTo", "Send To", "Export"
                ' Only the grid on the selected tab is exported, with tab 0 giving the activity
                ' grid. An empty returned path means nothing is opened.
                Dim ls_File As String = gp_SendToExcel(If(tabBudget.SelectedTab.Index = 0, gridBudgetActivity, gridBudgetExpense))
                If ls_File <> "" Then gp_Navigate(Me, ls_File)
            Case "kBestFit"
                Dim lo_Fit As New clsCustomizeGridControl
                lo_Fit.PerformBestFit(gridBudgetActivity, True)
                lo_Fit.PerformBestFit(gridBudgetExpense, True)
            Case "kAutoFit", "kAutofit"
                ' The state button's checked state sets the fit style of both grids together.
                Dim lb_Fit As Boolean = CType(e.Tool, StateButtonTool).Checked
                For Each lo_Grid As UltraGrid In New UltraGrid() {gridBudgetActivity, gridBudgetExpense}
                    lo_Grid.DisplayLayout.AutoFitStyle = If(lb_Fit, AutoFitStyle.ResizeAllColumns, AutoFitStyle.None)
                Next
            Case "kEstimate"
                With frmEstimate.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                End With
            Case "kCreateInvoice"
                ' Creating an invoice needs a budget ID; with a blank combo nothing opens.
                If cmbBudgetID.Text.Trim = "" Then Exit Sub
                With frmManInv.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                    .fp_CreateInvFromBudget(cmbBudgetID.Text.Trim)
                End With
            Case "kConvertEstimate"
                ' The new-ID dialog copies the budget into a new estimate through fp_NewBudget.
                If cmbBudgetID.Text.Trim = "" Then Exit Sub
                ' gs_Formload tells the shared ID dialog which job to do, just as cmdNew_Click
                ' sets it to "BUDGET".
                gs_Formload = "BUDGETTOESTIMATE"
                frmPanSEB.DefInstance.ShowDialog(Me)
            Case "kAssign"
                ' Below five paid users this command only shows a message. The edition named in it
                ' depends on whether the count is exactly 1.
                If gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick " & If(gvi_NumOfPaidUsers = 1, "Lite", "Basic"), MsgBoxStyle.Information, "Message")
                ElseIf gb_SecurityOn And (gi_ProjectSec(0) = 0 Or gi_MainSec(16) = 0) Then
                    MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf cmbBudgetID.Text.Trim <> "" Then
                    frmAssign.MdiParent = frmMain.DefInstance
                    frmAssign.myConn = cnGlobal
                    frmAssign.Show()
                    ' The assignment screen is switched to the third row of its view list, and the
                    ' current budget is then put in its budget box.
                    frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(2)
                    frmAssign.cmbBudget.Text = cmbBudgetID.Text.Trim
                    frmAssign.BringToFront()
                End If
        End Select
    End Sub

    ''' <summary>The right-click menu offers only what the toolbar allows at that moment.</summary>
    Private Sub MnuBud_BeforeToolDropdown(ByVal sender As Object, ByVal e As BeforeToolDropdownEventArgs) Handles MnuBud.BeforeToolDropdown
        ' Each pair is the menu key, then the toolbar key. Each menu item copies the enabled state
        ' of its toolbar button each time the menu opens.
        For Each ls_Pair As String In New String() {"New|kNew", "Save|kSave", "Delete|kDelete", "Del Budget|kDeleteBudget", "Print|kPrint"}
            Dim ls_Keys() As String = ls_Pair.Split("|"c)
            MnuBud.Tools(ls_Keys(0)).SharedProps.Enabled = TB.Tools(ls_Keys(1)).SharedProps.Enabled
        Next
    End Sub

    Private Sub cmHelp_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmHelp.Popup
        ' Menu texts are rebuilt on every popup, so they always follow the current custom labels.
        MenuItem17.Text = "Create " & gs_Budget_Cuslabels(0)
        MenuItem2.Text = "Create an Invoice from " & gs_Budget_Cuslabels(0)
        MenuItem3.Text = "Create " & gs_Estimate_Cuslabels(0) & " from " & gs_Budget_Cuslabels(0)
    End Sub

    ''' <summary>Each "How do I" item opens its help topic; topics without one open the budget topic.</summary>
    Private Sub MenuItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click, MenuItem2.Click, MenuItem3.Click, MenuItem4.Click, MenuItem5.Click, MenuItem7.Click, MenuItem8.Click, MenuItem11.Click, MenuItem17.Click
        ' Items not tested below, such as MenuItem3, MenuItem4, MenuItem5 and MenuItem11, keep
        ' topic 44, which cmdHelp_Click also uses.
        Dim li_Topic As Integer = 44
        If sender Is MenuItem17 Then li_Topic = 46
        If sender Is MenuItem2 Then li_Topic = 347
        If sender Is MenuItem1 Then li_Topic = 206
        If sender Is MenuItem8 Then li_Topic = 143
        If sender Is MenuItem7 Then li_Topic = 144
        gp_ShowHelp(li_Topic, Me)
    End Sub

    Private Sub lnkHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' The menu opens at the link's lower left corner, just below it.
        cmHelp.Show(lnkHelp, New System.Drawing.Point(0, lnkHelp.Height))
    End Sub

    Private Sub lnkSearch_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSearch.LinkClicked
        gp_LoadSearchScreen("BUDGET")
    End Sub
#End Region

#Region "Header controls"
    Private Sub frmBudg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Totals are recomputed each time the window becomes active, but only once loading has set
        ' fb_isFormLoaded.
        If fb_isFormLoaded Then lp_Summary()
    End Sub

    ''' <summary>Closing the window asks to save unsaved changes.</summary>
    Private Sub frmBudg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The prompt appears only when the user may update and the dataset holds unsaved
            ' changes of any kind.
            If gbAllowUpdate AndAlso dsBudget.HasChanges() Then
                Select Case MessageBox.Show("Save changes to " & gs_Budget_Cuslabels(0) & " " & cmbBudgetID.Text.Trim & "?", "BillQuick", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Yes saves and closes, No closes without saving, and Cancel keeps the window
                    ' open.
                    Case System.Windows.Forms.DialogResult.Yes : cmdUpdate_Click()
                    Case System.Windows.Forms.DialogResult.Cancel : e.Cancel = True
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkShowPercentDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowPercentDone.CheckedChanged
        Try
            ' A grid without a PercentComplete column throws. The error is ignored, and the
            ' setting below is still saved.
            gridBudgetActivity.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = Not chkShowPercentDone.Checked
            gridBudgetExpense.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = Not chkShowPercentDone.Checked
        Catch ex As Exception
        End Try
        ' CInt of a Boolean gives -1 for checked and 0 for unchecked, so those are the values
        ' stored.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "chkShowPercentDone", CInt(chkShowPercentDone.Checked))
    End Sub

    ''' <summary>Vendors (sub-consultants) are listed with the employees only when the box is checked.</summary>
    Private Sub chkShowVendors_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowVendors.CheckedChanged
        ' Changes made while the form is still loading do not reload the lists.
        If Not fb_isFormLoaded Then Exit Sub
        fp_PopulateComboEmployee()
        fp_PopulateComboEmployeeWithGroup()
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", CInt(chkShowVendors.Checked))
    End Sub

    ''' <summary>The first letter picks the status: Active, Inactive or Incomplete.</summary>
    Private Sub cmbBudgStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBudgStatus.KeyPress
        Select Case Char.ToUpper(e.KeyChar)
            Case "A"c : cmbBudgStatus.Text = "Active"
            ' "I" switches between the two statuses that start with that letter. Example: from
            ' Inactive it gives Incomplete, and pressed again it gives Inactive.
            Case "I"c : cmbBudgStatus.Text = If(cmbBudgStatus.Text = "Inactive", "Incomplete", "Inactive")
            Case ChrW(8), ChrW(13), ChrW(9)
                ' Backspace, Enter and Tab keep their normal behaviour because they are not marked
                ' handled.
                Exit Sub
        End Select
        ' Every other key is swallowed, so only the three status words can be entered.
        e.Handled = True
    End Sub

    Private Sub cmbBudgetID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBudgetID.Validating
        cmbBudgetID.Text = gf_CleanString2(cmbBudgetID.Text.Trim)
    End Sub

    ''' <summary>Keyboard entry in a header combo: Enter or Tab closes it as a pick would.</summary>
    Private Sub cmbHeader_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEFS.KeyPress, cmbEmpID.KeyPress, cmbFS.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            ' Enter closes no list, so the matching close-up handler is called directly to load
            ' that combo's rates.
            If sender Is cmbFS Then cmbFS_AfterCloseUp(cmbFS, EventArgs.Empty)
            If sender Is cmbEFS Then cmbEFS_AfterCloseUp(cmbEFS, EventArgs.Empty)
            If sender Is cmbEmpID Then cmbEmpID_AfterCloseUp(cmbEmpID, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>A header combo must hold an entry of its list; unknown text is cleared.</summary>
    Private Sub cmbHeader_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEFS.Validating, cmbEmpID.Validating, cmbFS.Validating
        Dim lo_Combo As UltraCombo = CType(sender, UltraCombo)
        lo_Combo.Text = gf_CleanString2(lo_Combo.Text.Trim)
        ' A blank combo passes. Text must match a row's first column, ignoring case.
        If lo_Combo.Text <> "" AndAlso Not fp_InList(lo_Combo) Then
            MessageBox.Show("""" & lo_Combo.Text & """ is not in the list.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The text is cleared, but the validation is not cancelled, so focus still moves on.
            lo_Combo.Text = ""
        End If
    End Sub

    Private Function fp_InList(ByVal pCombo As UltraCombo) As Boolean
        ' The first column is the ID column of each header list. An empty list always returns
        ' False.
        For Each lo_Row As UltraGridRow In pCombo.Rows
            If String.Compare(lo_Row.Cells(0).Text, pCombo.Text, True) = 0 Then Return True
        Next
        Return False
    End Function

    Private Sub cmbHeader_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEFS.Leave, cmbEmpID.Leave, cmbFS.Leave
        ' Leaving a fee schedule combo that holds text reloads its rates, as a pick would. Leaving
        ' cmbEmpID loads nothing.
        If sender Is cmbFS AndAlso cmbFS.Text.Trim <> "" Then cmbFS_AfterCloseUp(cmbFS, EventArgs.Empty)
        If sender Is cmbEFS AndAlso cmbEFS.Text.Trim <> "" Then cmbEFS_AfterCloseUp(cmbEFS, EventArgs.Empty)
    End Sub

    Private Sub cmbEmpID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpID.Enter
        ' Selecting all of the text lets typing replace the current employee ID.
        cmbEmpID.Textbox.SelectAll()
    End Sub

    ''' <summary>Picking "_Add New ..." opens the employee screen for a new employee.</summary>
    Private Sub cmbEmpID_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpID.AfterCloseUp
        If cmbEmpID.SelectedRow Is Nothing Then Exit Sub
        If CStr(cmbEmpID.SelectedRow.Cells("EmployeeID").Value & "") = "_Add New ..." Then
            fp_OpenAddNew("dropdownEmpID")
            cmbEmpID.Text = ""
        End If
    End Sub

    Private Sub cmbEFS_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles cmbEFS.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Description"
            ' Only the ID and description columns stay visible.
            For li_Col As Integer = 2 To .Columns.Count - 1
                .Columns(li_Col).Hidden = True
            Next
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' The placeholder row at index 0 is styled apart from the real schedules.
        gp_SetFirstRowStyle(cmbEFS, 0, "_Add New ...")
    End Sub

    ''' <summary>The miscellaneous amount must be a number; it counts in the budget total.</summary>
    Private Sub mskMisc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mskMisc.Validating
        ' A blank amount becomes "0" before the number check, so blank is accepted.
        If mskMisc.Text.Trim = "" Then mskMisc.Text = "0"
        If Not IsNumeric(mskMisc.Text) Then
            MessageBox.Show("Please enter a number.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling keeps the focus in the box until the amount is numeric.
            e.Cancel = True
            Exit Sub
        End If
        ' The budget total is recomputed because it includes this amount.
        fp_BudgetTotal()
    End Sub
#End Region

#Region "Grid drop-downs"
    ''' <summary>The grid whose active cell uses this drop-down as its list.</summary>
    Private Function fp_GridOf(ByVal pDropDown As Object) As UltraGrid
        ' The expense grid is chosen only when its active cell uses this very drop-down. In every
        ' other case, including when neither grid matches, the activity grid is returned.
        If gridBudgetExpense.ActiveCell IsNot Nothing AndAlso gridBudgetExpense.ActiveCell.Column.ValueList Is pDropDown Then Return gridBudgetExpense
        Return gridBudgetActivity
    End Function

    ''' <summary>
    ''' Opens the screen that adds the kind of record the drop-down lists, when the user may add
    ''' one: employees, activities, expense codes, or their groups.
    ''' </summary>
    Private Sub fp_OpenAddNew(ByVal pName As String)
        Dim lo_Form As Form = Nothing
        Select Case pName
            Case "dropdownEmpID", "EmployeeDropDown"
                ' A failed permission check leaves lo_Form as Nothing, which leads to the rights
                ' message below.
                If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then Exit Select
                frmEmp.DefInstance.MdiParent = frmMain.DefInstance
                frmEmp.DefInstance.Show()
                frmEmp.DefInstance.BringToFront()
                ' The employee screen starts a new record at once and the method returns, so the
                ' shared show code below is not reached.
                frmEmp.DefInstance.cmdNew_Click()
                Exit Sub
            Case "dropdownActivity", "ActivityDropDown"
                If gb_SecurityOn And (gi_MainSec(1) = 0 Or gi_ActivitySec(0) = 0 Or gi_ActivitySec(3) = 0) Then Exit Select
                lo_Form = frmActivity.DefInstance
            Case "dropdownExpense", "ExpenseDropDown"
                If gb_SecurityOn And (gi_MainSec(21) = 0 Or gi_ExpenseCodeSec(0) = 0 Or gi_ExpenseCodeSec(3) = 0) Then Exit Select
                lo_Form = frmExpense.DefInstance
            Case "dropdownEmpGroup"
                ' All three group cases open the same grouping screen. gs_GroupingType is set
                ' before it is shown and tells it which kind of group to edit, and the caption
                ' names that kind.
                gs_GroupingType = "EMPLOYEE"
                lo_Form = frmGrouping.DefInstance
                lo_Form.Text = gs_Employee_CusLabels(0) & " Group"
            Case "dropdownAG"
                gs_GroupingType = "ACTIVITY"
                lo_Form = frmGrouping.DefInstance
                lo_Form.Text = gs_ActivityCode_CusLabels(0) & " Group"
            Case "dropdownExpenseGroup"
                gs_GroupingType = "EXPENSE"
                lo_Form = frmGrouping.DefInstance
                lo_Form.Text = gs_ExpenseCode_CusLabels(0) & " Group"
        End Select
        ' Any name not listed above also ends at this message.
        If lo_Form Is Nothing Then
            MessageBox.Show("You do not have proper security rights to create this record.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        lo_Form.MdiParent = frmMain.DefInstance
        lo_Form.Show()
        lo_Form.BringToFront()
    End Sub

    Private Sub DropDowns_AfterCloseUp(ByVal sender As Object, ByVal e As DropDownEventArgs) Handles ActivityDropDown.AfterCloseUp, EmployeeDropDown.AfterCloseUp, ExpenseDropDown.AfterCloseUp, dropdownAG.AfterCloseUp, dropdownActivity.AfterCloseUp, dropdownEmpGroup.AfterCloseUp, dropdownEmpID.AfterCloseUp, dropdownExpense.AfterCloseUp, dropdownExpenseGroup.AfterCloseUp
        Dim lo_DD As UltraDropDown = CType(sender, UltraDropDown)
        If lo_DD.SelectedRow Is Nothing Then Exit Sub
        Dim lo_Grid As UltraGrid = fp_GridOf(sender)
        ' A pick in the "Employee", "Activity" or "Expense" column is the line's employee, activity or expense ID.
        Dim lo_Cell As UltraGridCell = lo_Grid.ActiveCell
        ' Only the three description drop-downs copy an ID, and only when the active cell really
        ' uses the drop-down that closed.
        If lo_Cell IsNot Nothing AndAlso lo_Cell.Column.ValueList Is lo_DD AndAlso (sender Is EmployeeDropDown OrElse sender Is ActivityDropDown OrElse sender Is ExpenseDropDown) Then
            ' The ID column is the column key plus "ID", except for expenses. Example: a pick in
            ' the "Activity" column writes the ActivityID cell, while the "Expense" column writes
            ' ExpID.
            lo_Cell.Row.Cells(If(sender Is ExpenseDropDown, "ExpID", lo_Cell.Column.Key & "ID")).Value = lo_DD.SelectedRow.Cells(0).Value
        End If
        ' Only the placeholder row goes on, and it is recognised by both its index and its text.
        If lo_DD.SelectedRow.Index <> 0 OrElse CStr(lo_DD.SelectedRow.Cells(0).Value & "") <> "_Add New ..." Then Exit Sub
        ' With events off, cancelling the row edit drops the placeholder text without running
        ' BeforeRowUpdate or the cell handlers on it.
        lo_Grid.EventManager.AllEventsEnabled = False
        lo_Grid.PerformAction(UltraGridAction.CancelRowEdit)
        lo_Grid.EventManager.AllEventsEnabled = True
        ' The drop-down's control name picks the screen, so these names must match the cases in
        ' fp_OpenAddNew.
        fp_OpenAddNew(lo_DD.Name)
    End Sub

    Private Sub DropDowns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ActivityDropDown.KeyDown, EmployeeDropDown.KeyDown, ExpenseDropDown.KeyDown, dropdownAG.KeyDown, dropdownActivity.KeyDown, dropdownEmpGroup.KeyDown, dropdownEmpID.KeyDown, dropdownExpense.KeyDown, dropdownExpenseGroup.KeyDown
        ' The key goes along with the drop-down and the grid that owns the cell being edited.
        gp_ddkeyup2(e.KeyCode, sender, fp_GridOf(sender), "")
    End Sub

    Private Sub DropDowns_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ActivityDropDown.Validating, EmployeeDropDown.Validating, ExpenseDropDown.Validating, dropdownAG.Validating, dropdownActivity.Validating, dropdownEmpGroup.Validating, dropdownEmpID.Validating, dropdownExpense.Validating, dropdownExpenseGroup.Validating
        CType(sender, UltraDropDown).Text = gf_CleanString2(CType(sender, UltraDropDown).Text)
    End Sub

    ''' <summary>The "Employee", "Activity" and "Expense" columns list ID and name.</summary>
    Private Sub DescDropDowns_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles ActivityDropDown.InitializeLayout, EmployeeDropDown.InitializeLayout, ExpenseDropDown.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = If(sender Is EmployeeDropDown, "Last Name", "Description")
            ' For employees the ID, last name and first name columns stay visible, following the
            ' column order of the employee query. The other two lists show only the ID and
            ' description.
            For li_Col As Integer = If(sender Is EmployeeDropDown, 3, 2) To .Columns.Count - 1
                .Columns(li_Col).Hidden = True
            Next
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
#End Region

#Region "Expense grid"
    Private Sub gridBudgetExpense_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles gridBudgetExpense.BeforeCellUpdate
        Try
            Select Case e.Cell.Column.Key.ToUpper
                Case "BEAMT", "BEUNITS", "BEMARKUP", "PERCENTCOMPLETE", "BETAX1_RATE", "BETAX2_RATE", "BETAX3_RATE"
                    ' Same limit as the activity grid: 12 integer digits and 4 decimals.
                    If CDbl(e.Cell.Text) > 999999999999.9999# Then
                        MessageBox.Show("Value is too large to fit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                    End If
            End Select
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub

    Private Sub gridBudgetExpense_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As BeforeColumnChooserDisplayedEventArgs) Handles gridBudgetExpense.BeforeColumnChooserDisplayed
        gp_CustomizeColChooserDialog(e, 200, Me.Name)
    End Sub

    ''' <summary>A number cell keeps the focus until what was typed is a number.</summary>
    Private Sub gridBudgetExpense_BeforeExitEditMode(ByVal sender As Object, ByVal e As BeforeExitEditModeEventArgs) Handles gridBudgetExpense.BeforeExitEditMode
        Dim lo_Cell As UltraGridCell = gridBudgetExpense.ActiveCell
        If lo_Cell Is Nothing Then Exit Sub
        Select Case lo_Cell.Column.Key.ToUpper
            ' Blank text is allowed here. The tax rate columns are not checked at this step, only
            ' when the cell updates.
            Case "BEAMT", "BEUNITS", "BEMARKUP", "PERCENTCOMPLETE"
                If lo_Cell.Text.Trim <> "" AndAlso Not IsNumeric(lo_Cell.Text) Then
                    MessageBox.Show("Please enter a number.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                End If
        End Select
    End Sub
#End Region

End Class
