Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form

#Region "Lists"
    ''' <summary>
    ''' Reloads one named table of dsBudget from the query and returns that same table object, so
    ''' views and controls bound to it see the new rows. Fill adds rows to a table that already
    ''' exists, so the table is cleared first; a second load then holds only what the query returns
    ''' now, not those rows plus the ones from the earlier load.
    ''' </summary>
    Private Function fp_FillList(ByVal pTable As String, ByVal pSQL As String) As DataTable
        ' On the first call the table does not exist yet, so there is nothing to clear, and Fill
        ' creates it under the name pTable.
        If dsBudget.Tables(pTable) IsNot Nothing Then dsBudget.Tables(pTable).Clear()
        Dim lo_Da As New OleDbDataAdapter(pSQL, cnGlobal)
        lo_Da.Fill(dsBudget, pTable)
        ' Only the adapter is disposed; the returned table stays in dsBudget and is reused by the
        ' next call with the same name.
        lo_Da.Dispose()
        Return dsBudget.Tables(pTable)
    End Function

    ''' <summary>The estimate owner combo.</summary>
    Private Function fp_PopulateComboEmployee() As Boolean
        Try
            ' An employee whose Status is NULL counts as active and is listed. Rows come back
            ' sorted by EmployeeID.
            Dim lo_Table As DataTable = fp_FillList("Emp", "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, IsSub FROM Employee WHERE (Status = 'Active' OR Status IS NULL) ORDER BY EmployeeID;")
            ' dvEmp is a second view over the rows bound to the combo, so cmbEmpID_Validating
            ' checks typed text against exactly the list the user can pick from.
            dvEmp = New DataView(lo_Table)
            cmbEmpID.DataSource = lo_Table
            ' The value and the display are both EmployeeID, so cmbEmpID.Text holds the ID itself,
            ' which is what the validation and the e-mail address lookup use.
            cmbEmpID.ValueMember = "EmployeeID"
            cmbEmpID.DisplayMember = "EmployeeID"
            Return True
        Catch ex As Exception
            ' On any failure the error goes to gp_ExceptionHandler and the caller gets False; the
            ' combo keeps whatever source it had before.
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>The activity drop-down of the activity grid, with the rates it looks up.</summary>
    Private Function fp_PopulateComboActivity() As Boolean
        Try
            ' A NULL IsInActive counts as active, as 0 does.
            Dim lo_Table As DataTable = fp_FillList("AC", "SELECT ActivityID, ActivityDescription, ActivityBillable, AC_MinHours, AC_BillRate FROM Activity WHERE (IsInActive = 0 OR IsInActive IS NULL) ORDER BY ActivityID;")
            ' dvAC views the same rows as the drop-down, so a lookup by ActivityID finds the same
            ' rates the user picked from.
            dvAC = New DataView(lo_Table)
            dropdownActivity.DataSource = lo_Table
            Return True
        Catch ex As Exception
            ' A failure here shows no message and is seen only in the False result.
            Return False
        End Try
    End Function

    ''' <summary>The expense drop-down of the expense grid, with the costs it looks up.</summary>
    Private Function fp_PopulateComboExpense() As Boolean
        Try
            ' As for activities: a NULL isInActive counts as active, and dvEC views the same rows
            ' as the drop-down.
            Dim lo_Table As DataTable = fp_FillList("EC", "SELECT ExpID, ExpDescription, ExpCost, ExpMarkup, Tax1_Rate, Tax2_Rate, Tax3_Rate FROM Expense WHERE (isInActive = 0 OR isInActive IS NULL) ORDER BY ExpID;")
            dvEC = New DataView(lo_Table)
            dropdownExpense.DataSource = lo_Table
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Brings the activity, expense and estimate totals up to date.</summary>
    Private Sub lp_Summary()
        ' frmEstimate_Activated runs this each time the loaded form comes to the front;
        ' fp_BudgetTotal runs after both part totals.
        fp_BudgetActivityTotal()
        fp_BudgetExpenseTotal()
        fp_BudgetTotal()
    End Sub

    ''' <summary>
    ''' Every tip that names the document uses index 0 of the custom label arrays, so the tips
    ''' follow whatever term the user has set for estimates and budgets.
    ''' </summary>
    Private Sub fp_AssignToolTips()
        With TB
            .Tools("kNew").SharedProps.ToolTipText = "New " & gs_Estimate_Cuslabels(0)
            .Tools("kSave").SharedProps.ToolTipText = "Save " & gs_Estimate_Cuslabels(0)
            .Tools("kDelete").SharedProps.ToolTipText = "Delete the selected rows"
            .Tools("kDeleteBudget").SharedProps.ToolTipText = "Delete " & gs_Estimate_Cuslabels(0)
            .Tools("kPrint").SharedProps.ToolTipText = "View/Print the " & gs_Estimate_Cuslabels(0)
            .Tools("kEmail").SharedProps.ToolTipText = "E-mail the " & gs_Estimate_Cuslabels(0)
            .Tools("kCreateInvoice").SharedProps.ToolTipText = "Create an Invoice from this " & gs_Estimate_Cuslabels(0)
            .Tools("kConvertBudget").SharedProps.ToolTipText = "Convert to " & gs_Budget_Cuslabels(0)
            .Tools("kBudget").SharedProps.ToolTipText = "Open " & gs_Budget_Cuslabels(0)
            .Tools("kHelp").SharedProps.ToolTipText = "Display Help"
            .Tools("kClose").SharedProps.ToolTipText = "Close " & gs_Estimate_Cuslabels(0)
        End With
    End Sub

    ''' <summary>Narrows the expense fee schedule rates, loaded at start, to the schedule chosen.</summary>
    Private Sub cmbEFS_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEFS.AfterCloseUp
        ' Until the rates view has been loaded, closing the list has no effect.
        If dvEFSD Is Nothing Then Exit Sub
        ' Single quotes are doubled so the text stays one literal; an ID O'Neil becomes 'O''Neil'.
        ' An empty combo shows only the rates whose FSExpID is empty.
        dvEFSD.RowFilter = "FSExpID = '" & cmbEFS.Text.Trim.Replace("'", "''") & "'"
    End Sub
#End Region

#Region "Toolbar and menus"
    ''' <summary>
    ''' One handler serves both sources, so each Case takes both the k-prefixed key and the plain
    ''' key used by MnuBud, for example "kSave" and "Save".
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TB.ToolClick, MnuBud.ToolClick
        ' Ending edit mode first commits a cell still being typed in, so save, print, export and
        ' the other actions see the value just entered.
        If Not gridBudgetActivity.ActiveCell Is Nothing Then gridBudgetActivity.PerformAction(UltraGridAction.ExitEditMode)
        If Not gridBudgetExpense.ActiveCell Is Nothing Then gridBudgetExpense.PerformAction(UltraGridAction.ExitEditMode)
        Select Case e.Tool.Key
            Case "kNew", "New" : cmdNew_Click()
            Case "kSave", "Save" : cmdUpdate_Click()
            Case "kDelete", "Delete" : cmdDelete_Click()
            Case "kDeleteBudget", "Del Budget" : cmdDeleteBudget_Click()
            Case "kPrint", "Print" : cmdPrint_Click()
            Case "kHelp", "Help" : cmdHelp_Click()
            Case "kClose", "Close" : cmdClose_Click()
            Case "Search" : gp_LoadSearchScreen("BUDGET")
            Case "Export"
                ' Tab index 0 exports the activity grid and any other tab exports the expense
                ' grid; an empty path back means nothing to open.
                Dim ls_File As String = gp_SendToExcel(If(tabBudget.SelectedTab.Index = 0, gridBudgetActivity, gridBudgetExpense))
                If ls_File <> "" Then gp_Navigate(Me, ls_File)
            Case "kEmail" : fp_EmailEstimate()
            Case "kBestFit"
                Dim lo_Fit As New clsCustomizeGridControl
                lo_Fit.PerformBestFit(gridBudgetActivity, True)
                lo_Fit.PerformBestFit(gridBudgetExpense, True)
            Case "kAutofit", "kAutoFit"
                ' Checked already holds the button's new state, and the same fit style is set on
                ' both grids.
                Dim lb_Fit As Boolean = CType(e.Tool, StateButtonTool).Checked
                For Each lo_Grid As UltraGrid In New UltraGrid() {gridBudgetActivity, gridBudgetExpense}
                    lo_Grid.DisplayLayout.AutoFitStyle = If(lb_Fit, AutoFitStyle.ResizeAllColumns, AutoFitStyle.None)
                Next
            Case "kBudget"
                ' DefInstance gives one shared instance, which is made an MDI child and brought up
                ' rather than opened again.
                With frmBudg.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                End With
            Case "kCreateInvoice"
                ' Without an estimate ID there is nothing to invoice, so the click is ignored.
                If cmbBudgetID.Text.Trim = "" Then Exit Sub
                With frmManInv.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                    ' The form is shown before the estimate ID is passed in.
                    .fp_CreateInvFromEstimate(cmbBudgetID.Text.Trim)
                End With
            Case "kConvertBudget"
                ' The new-ID dialog copies the estimate into a new budget through fp_NewEstimate.
                If cmbBudgetID.Text.Trim = "" Then Exit Sub
                ' gs_Formload is set before the modal dialog opens, so the dialog starts in its
                ' estimate-to-budget mode.
                gs_Formload = "ESTIMATETOBUDGET"
                frmPanSEB.DefInstance.ShowDialog(Me)
            Case "kAssign"
                ' Below five paid users the feature is refused; the message says Lite for exactly
                ' one user and Basic otherwise.
                If gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick " & If(gvi_NumOfPaidUsers = 1, "Lite", "Basic"), MsgBoxStyle.Information, "Message")
                ElseIf gb_SecurityOn And (gi_ProjectSec(0) = 0 Or gi_MainSec(16) = 0) Then
                    MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf cmbBudgetID.Text.Trim <> "" Then
                    frmAssign.MdiParent = frmMain.DefInstance
                    frmAssign.myConn = cnGlobal
                    frmAssign.Show()
                    ' The view-by row and the estimate text are set after Show, on the loaded
                    ' form.
                    frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(3)
                    frmAssign.cmbEstimate.Text = cmbBudgetID.Text.Trim
                    frmAssign.BringToFront()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' E-mails the estimate report, as a PDF, to the estimate's employee; the user may change the
    ''' message body first.
    ''' </summary>
    Private Sub fp_EmailEstimate()
        If cmbBudgetID.Text.Trim = "" Then Exit Sub
        ' The flag is cleared first, so gs_EmailBody is used only if it was set during this call
        ' and not left over from an earlier e-mail.
        gb_EmailChange = False
        If MessageBox.Show("Would you like to change the body of the Email?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Dim lo_Email As New frmEmail
            ' Cancelling the body dialog stops the whole e-mail, and no report is produced.
            If lo_Email.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        End If
        ' The address belongs to the estimate's owner in cmbEmpID and is passed as a parameter,
        ' not put into the SQL text.
        Dim lo_Cmd As New OleDbCommand("SELECT EmpEmail FROM Employee WHERE EmployeeID = ?", cnGlobal)
        lo_Cmd.Parameters.AddWithValue("EmployeeID", cmbEmpID.Text.Trim)
        ' Appending "" turns both Nothing (no row) and DBNull (no address) into an empty string.
        Dim ls_To As String = CStr(lo_Cmd.ExecuteScalar() & "")
        ' The fields are separated by tabs: recipient, an empty second field, a subject of label
        ' and estimate ID, then the message. With the label "Estimate" and ID 1001 the subject is
        ' "Estimate 1001".
        Dim ls_Body As String = ls_To & Chr(9) & Chr(9) & gs_Estimate_Cuslabels(0) & " " & cmbBudgetID.Text.Trim & Chr(9) & If(gb_EmailChange, gs_EmailBody, "Please find the attached " & gs_Estimate_Cuslabels(0) & ".")
        ' One-element empty arrays pass no report parameters.
        Dim ls_Names(0) As String
        Dim ls_Values(0) As String
        ' The selection formula limits the report to this BudgetID, with quotes doubled as in the
        ' rate filter.
        gp_PrintReport("EMAIL", gs_ReportDir & "Budget\Budget Details.rpt", "{Budget.BudgetID} = '" & cmbBudgetID.Text.Trim.Replace("'", "''") & "'", 0, ls_Names, ls_Values, ls_Body, False, "", False)
    End Sub

    Private Sub MnuBud_BeforeToolDropdown(ByVal sender As Object, ByVal e As BeforeToolDropdownEventArgs) Handles MnuBud.BeforeToolDropdown
        ' Each pair is "menu key|toolbar key". Before the menu opens, each menu item takes the
        ' enabled state of its TB tool, so the menu never offers an action the toolbar has
        ' disabled.
        For Each ls_Pair As String In New String() {"New|kNew", "Save|kSave", "Delete|kDelete", "Del Budget|kDeleteBudget", "Print|kPrint"}
            Dim ls_Keys() As String = ls_Pair.Split("|"c)
            MnuBud.Tools(ls_Keys(0)).SharedProps.Enabled = TB.Tools(ls_Keys(1)).SharedProps.Enabled
        Next
    End Sub

    Private Sub cmHelp_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmHelp.Popup
        ' The captions are rebuilt on every popup, so they follow the current custom label.
        MenuItem17.Text = "Create " & gs_Estimate_Cuslabels(0)
        MenuItem2.Text = "Create an Invoice from " & gs_Estimate_Cuslabels(0)
    End Sub

    ''' <summary>Each "How do I" item opens its help topic; topics without one open the budget topic.</summary>
    Private Sub MenuItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click, MenuItem2.Click, MenuItem4.Click, MenuItem7.Click, MenuItem8.Click, MenuItem11.Click, MenuItem17.Click
        ' Topic 44 is the default and stays for MenuItem4 and MenuItem11; each matching If below
        ' replaces it.
        Dim li_Topic As Integer = 44
        If sender Is MenuItem17 Then li_Topic = 46
        If sender Is MenuItem2 Then li_Topic = 347
        If sender Is MenuItem1 Then li_Topic = 206
        If sender Is MenuItem8 Then li_Topic = 143
        If sender Is MenuItem7 Then li_Topic = 144
        gp_ShowHelp(li_Topic, Me)
    End Sub

    Private Sub lnkHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' The point (0, link height) opens the menu just below the link's left edge.
        cmHelp.Show(lnkHelp, New System.Drawing.Point(0, lnkHelp.Height))
    End Sub

    Private Sub lnkSearch_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSearch.LinkClicked
        gp_LoadSearchScreen("BUDGET")
    End Sub
#End Region

#Region "Header controls"
    Private Sub frmEstimate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' fb_isFormLoaded keeps the totals from running before loading is done.
        If fb_isFormLoaded Then lp_Summary()
    End Sub

    Private Sub frmEstimate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any error while prompting or saving is swallowed; e.Cancel then stays False and the form
        ' closes.
        Try
            ' The prompt appears only when edits may be saved and dsBudget holds unsaved changes.
            If gbAllowUpdate AndAlso dsBudget.HasChanges() Then
                Select Case MessageBox.Show("Save changes to " & gs_Estimate_Cuslabels(0) & " " & cmbBudgetID.Text.Trim & "?", "BillQuick", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Yes saves and closes, No closes and drops the changes, Cancel keeps the form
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
            ' An error, for example a grid without a PercentComplete column, is ignored so the
            ' choice is still stored below.
            gridBudgetActivity.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = Not chkShowPercentDone.Checked
            gridBudgetExpense.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = Not chkShowPercentDone.Checked
        Catch ex As Exception
        End Try
        ' CInt of a Boolean gives -1 for True and 0 for False, and that number is stored under
        ' this form's name.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "chkShowPercentDone", CInt(chkShowPercentDone.Checked))
    End Sub

    Private Sub cmbBudgStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBudgStatus.KeyPress
        Select Case Char.ToUpper(e.KeyChar)
            Case "A"c : cmbBudgStatus.Text = "Active"
            Case "I"c : cmbBudgStatus.Text = If(cmbBudgStatus.Text = "Inactive", "Incomplete", "Inactive")
            ' Backspace, Enter and Tab are left for the control's normal handling.
            Case ChrW(8), ChrW(13), ChrW(9)
                Exit Sub
        End Select
        ' Every other key is swallowed, so free text cannot be typed into the status.
        e.Handled = True
    End Sub

    ''' <summary>A status change is a change to save.</summary>
    Private Sub cmbBudgStatus_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBudgStatus.ValueChanged
        ' Values set while loading, or when updates are not allowed, do not enable Save.
        If fb_isFormLoaded AndAlso gbAllowUpdate Then TB.Tools("kSave").SharedProps.Enabled = True
    End Sub

    Private Sub cmbBudgetID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBudgetID.Validating
        ' The ID is trimmed and passed through gf_CleanString2 before validation completes.
        cmbBudgetID.Text = gf_CleanString2(cmbBudgetID.Text.Trim)
    End Sub

    ''' <summary>Choosing an estimate from the keyboard loads it as a pick from the list does.</summary>
    Private Sub cmbBudgetID_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBudgetID.ValueChanged
        ' A pick from the open list goes through AfterCloseUp on its own. Text that matches no
        ' row, or a change before loading ends, loads nothing.
        If Not fb_isFormLoaded OrElse cmbBudgetID.IsDroppedDown OrElse cmbBudgetID.SelectedRow Is Nothing Then Exit Sub
        ' Only a change made while the user is in the combo loads an estimate, so setting the
        ' value from code does not reload one.
        If Not cmbBudgetID.Focused Then Exit Sub
        cmbBudgetID_AfterCloseUp(cmbBudgetID, EventArgs.Empty)
    End Sub

    Private Sub cmbHeader_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEFS.KeyPress, cmbEmpID.KeyPress, cmbFS.KeyPress
        ' Enter is swallowed in all three combos; for cmbFS and cmbEFS it also runs the close-up
        ' step, as though the item had been picked from the list.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            If sender Is cmbFS Then cmbFS_AfterCloseUp(cmbFS, EventArgs.Empty)
            If sender Is cmbEFS Then cmbEFS_AfterCloseUp(cmbEFS, EventArgs.Empty)
        End If
    End Sub

    Private Sub cmbEFS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEFS.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub

    Private Sub cmbEmpID_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpID.AfterCloseUp
        ' Picking an owner marks the estimate as changed, under the same conditions as a status
        ' change.
        If fb_isFormLoaded AndAlso gbAllowUpdate Then TB.Tools("kSave").SharedProps.Enabled = True
    End Sub

    Private Sub cmbEmpID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpID.Leave
        cmbEmpID.Text = cmbEmpID.Text.Trim
    End Sub

    ''' <summary>The owner must be an employee of the list; unknown text is cleared.</summary>
    Private Sub cmbEmpID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbEmpID.Validating
        ' A blank owner is allowed, and nothing is checked before dvEmp has been built.
        If cmbEmpID.Text.Trim = "" OrElse dvEmp Is Nothing Then Exit Sub
        ' DataView.Find searches the Sort column, so the sort must be set to EmployeeID first.
        ' Text that matches no ID gives -1: the message is shown and the field is cleared, but
        ' focus still moves on.
        dvEmp.Sort = "EmployeeID"
        If dvEmp.Find(cmbEmpID.Text.Trim) < 0 Then
            MessageBox.Show("""" & cmbEmpID.Text & """ is not in the list.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbEmpID.Text = ""
        End If
    End Sub

    Private Sub cmbEFS_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles cmbEFS.InitializeLayout
        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Description"
            ' After the ID and Description columns, every other column of the list is hidden.
            For li_Col As Integer = 2 To .Columns.Count - 1
                .Columns(li_Col).Hidden = True
            Next
        End With
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub mskMisc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mskMisc.Validating
        ' A blank entry becomes 0 before the number check, so clearing the field is accepted as
        ' zero.
        If mskMisc.Text.Trim = "" Then mskMisc.Text = "0"
        If Not IsNumeric(mskMisc.Text) Then
            MessageBox.Show("Please enter a number.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling keeps focus in the field until it holds a number, and the total is
            ' recalculated only after the value passes.
            e.Cancel = True
            Exit Sub
        End If
        fp_BudgetTotal()
    End Sub
#End Region

#Region "Grids"
    Private Sub dAdapterActivity_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles dAdapterActivity.RowUpdated
        ' As in the budget screen: a line with no BAID is skipped rather than taken back.
        If (e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update) AndAlso e.Row("BAID").ToString = "" Then
            e.Status = UpdateStatus.SkipCurrentRow
        End If
    End Sub

    Private Sub OleDbDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles OleDbDataAdapter1.RowUpdated
        ' The expense adapter uses the same rule, keyed on BEID.
        If (e.StatementType = StatementType.Insert Or e.StatementType = StatementType.Update) AndAlso e.Row("BEID").ToString = "" Then
            e.Status = UpdateStatus.SkipCurrentRow
        End If
    End Sub

    Private Sub DropDowns_AfterCloseUp(ByVal sender As Object, ByVal e As DropDownEventArgs) Handles dropdownActivity.AfterCloseUp, dropdownExpense.AfterCloseUp
        ' The pick is taken into the grid cell at once, so its lookups run.
        Dim lo_Grid As UltraGrid = If(sender Is dropdownExpense, gridBudgetExpense, gridBudgetActivity)
        ' Closing either drop-down ends edit mode in the grid that owns it.
        If lo_Grid.ActiveCell IsNot Nothing Then lo_Grid.PerformAction(UltraGridAction.ExitEditMode)
    End Sub

    Private Sub DropDowns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dropdownActivity.KeyDown, dropdownExpense.KeyDown
        ' The drop-down is paired with its own grid and passed an empty prefix, unlike the grid
        ' KeyUp handlers.
        gp_ddkeyup2(e.KeyCode, sender, If(sender Is dropdownExpense, gridBudgetExpense, gridBudgetActivity), "")
    End Sub

    Private Sub DropDowns_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dropdownActivity.Validating, dropdownExpense.Validating
        ' Text typed into either drop-down goes through gf_CleanString2.
        CType(sender, UltraDropDown).Text = gf_CleanString2(CType(sender, UltraDropDown).Text)
    End Sub

    Private Sub gridBudgetActivity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBudgetActivity.KeyUp
        On Error Resume Next
        ' Only key codes from D0 to Z (the digits and letters) typed in the ActivityID column go
        ' on to gp_ddkeyup2, with the activity prefix.
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.Z And gridBudgetActivity.ActiveCell.Column.Key.ToUpper = "ACTIVITYID" Then
            gp_ddkeyup2(e.KeyCode, dropdownActivity, gridBudgetActivity, gs_ACPrefix)
        End If
    End Sub

    Private Sub gridBudgetExpense_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBudgetExpense.KeyUp
        On Error Resume Next
        ' The same rule applies to the ExpID column, with the expense prefix.
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.Z And gridBudgetExpense.ActiveCell.Column.Key.ToUpper = "EXPID" Then
            gp_ddkeyup2(e.KeyCode, dropdownExpense, gridBudgetExpense, gs_ECPrefix)
        End If
    End Sub

    ''' <summary>Number cells take numbers of at most 12 integer digits and 4 decimals.</summary>
    Private Sub Grids_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles gridBudgetActivity.BeforeCellUpdate, gridBudgetExpense.BeforeCellUpdate
        Try
            Select Case e.Cell.Column.Key.ToUpper
                Case "BAHOURS", "BARATE", "BEAMT", "BEUNITS", "BEMARKUP", "PERCENTCOMPLETE", "BETAX1_RATE", "BETAX2_RATE", "BETAX3_RATE"
                    ' 999999999999.9999 is the largest value allowed, so 1000000000000 is refused
                    ' with the message. Text that CDbl cannot convert, such as "abc", throws and
                    ' is refused without a message in the Catch. Negative values are not checked.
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

    Private Sub gridBudgetExpense_BeforeExitEditMode(ByVal sender As Object, ByVal e As BeforeExitEditModeEventArgs) Handles gridBudgetExpense.BeforeExitEditMode
        ' The active cell is the one whose edit is ending.
        Dim lo_Cell As UltraGridCell = gridBudgetExpense.ActiveCell
        If lo_Cell Is Nothing Then Exit Sub
        Select Case lo_Cell.Column.Key.ToUpper
            Case "BEAMT", "BEUNITS", "BEMARKUP", "PERCENTCOMPLETE"
                ' Blank text is allowed. Only non-numeric text keeps the cell in edit mode, so a
                ' bad value never reaches the bound row.
                If lo_Cell.Text.Trim <> "" AndAlso Not IsNumeric(lo_Cell.Text) Then
                    MessageBox.Show("Please enter a number.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    e.Cancel = True
                End If
        End Select
    End Sub
#End Region

End Class
