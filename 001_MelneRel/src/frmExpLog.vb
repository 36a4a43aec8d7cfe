Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The expense log: the ExpenseLog rows of the chosen employee or project in the chosen time
''' frame, entered and changed in a grid, with the cost, markup and taxes of the expense fee
''' schedule or expense code and the charge amount they give, copied and pasted or changed in
''' bulk through frmExpLogDialog.
''' </summary>
Partial Public Class frmExpLog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The one instance that DefInstance hands out. It is built again whenever it is Nothing or has
    ''' been disposed, which happens once the form is closed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmExpLog
    ''' <summary>
    ''' True only while DefInstance runs the constructor for a new instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Shared, so DefInstance can read it right after building the form. It starts False, so
    ''' DefInstance gives Nothing until ff_SetSecurity has set it True at least once.
    ''' </summary>
    Private Shared fbAllowRead As Boolean

    ''' <summary>
    ''' Built once, in fp_SaveEL, over daELUpdate. The insert, update and delete commands it derives
    ''' are then reused on every later save.
    ''' </summary>
    Private fo_CmdBuilder As OleDbCommandBuilder
    ''' <summary>
    ''' Holds references to rows of DataEL, not copies. Clear removes rows and leaves them Detached,
    ''' so rows copied before a refresh are skipped when pasting.
    ''' </summary>
    Private fo_Copied As New List(Of DataRow)
    ''' <summary>
    ''' All three start True. They stay True when security is off or the user is SUPERVISOR, and
    ''' otherwise follow flags 1 to 3 of gi_ExpLogSec.
    ''' </summary>
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fbAllowAddNew As Boolean = True
    ''' <summary>
    ''' Holds ECSch, the Expense table loaded with its key. fp_SetRates looks up the expense code
    ''' row there by ExpID.
    ''' </summary>
    Friend f_dsExpense As New DataSet()
    ''' <summary>True when the user may only see and enter his own expenses (ExpLogSec 4 off).</summary>
    Private fiUDRIUrTEs As Boolean
    ''' <summary>
    ''' The number of days back an entry's date may go. It is only enforced when
    ''' fbAllowBeyondSysTime is False. With 365, an entry dated 400 days ago is refused in
    ''' fp_SaveEL.
    ''' </summary>
    Private fi_ELDateLimit As Integer = 365
    ''' <summary>
    ''' Stays True for unchecked users. When False, it turns on the date limit in fp_SaveEL and is
    ''' passed to the paste dialog.
    ''' </summary>
    Private fbAllowBeyondSysTime As Boolean = True

    Public Shared Property DefInstance() As frmExpLog
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmExpLog()
                m_InitializingDefInstance = False
            End If
            ' Without read permission the screen is not handed out.
            If Not fbAllowRead Then
                ' The caller then gets Nothing back and has to test for it before using the form.
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmExpLog)
            ' The setter replaces the shared instance as given, with no check on read permission.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Expense log security flags: 0 read, 1 modify, 2 delete, 3 add new, 4 others' expenses.</summary>
    Private Function ff_SetSecurity() As Boolean
        ' Set before any early return, so the security-off and SUPERVISOR paths keep reading
        ' allowed.
        fbAllowRead = True
        Dim lsLimit As String = GetRegistrySettings.gf_GetSettings("FRMEXPLOG", "ELDATELIMIT")
        ' A missing or non-numeric setting keeps the default of 365 days.
        If IsNumeric(lsLimit) Then fi_ELDateLimit = CInt(lsLimit)
        ' ToUpper makes the SUPERVISOR test ignore case. An early return here leaves every
        ' permission flag at True and the date limit unenforced.
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If gi_ExpLogSec(0) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Return False
        End If
        ' Any non-zero flag grants the right. Flag 4 works the other way: 0 restricts the user to
        ' his own entries.
        fbAllowUpdate = (gi_ExpLogSec(1) <> 0)
        fbAllowDelete = (gi_ExpLogSec(2) <> 0)
        fbAllowAddNew = (gi_ExpLogSec(3) <> 0)
        fiUDRIUrTEs = (gi_ExpLogSec(4) = 0)
        ' Every user who gets past the checks above is held to fi_ELDateLimit.
        fbAllowBeyondSysTime = False
        Return True
    End Function

    Private Sub subInitializeForm()
        ' Without permission, the form stays empty. DefInstance then disposes it.
        If Not ff_SetSecurity() Then Exit Sub
        If gs_ExpenseLog_CusLabels(0) IsNot Nothing AndAlso gs_ExpenseLog_CusLabels(0).Trim <> "" Then Me.Text = gs_ExpenseLog_CusLabels(0)
        ' If() falls back to the plain word only when the label is Nothing, not when it is an
        ' empty string.
        cmbViewBy.Items.AddRange(New Object() {If(gs_Employee_CusLabels(0), "Employee"), If(gs_Project_CusLabels(0), "Project")})
        gp_cnGlobal(True)
        cmbEmp.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpLName, EmpFName FROM Employee WHERE Status = 'Active' OR Status IS NULL ORDER BY EmployeeID;", cnGlobal)
        cmbProj.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;", cnGlobal)
        ' Value and display are both the ID, so the combo Text is the ID that the filters and new
        ' rows use.
        cmbEmp.ValueMember = "EmployeeID" : cmbEmp.DisplayMember = "EmployeeID"
        cmbProj.ValueMember = "ProjectID" : cmbProj.DisplayMember = "ProjectID"
        ' The change dialog takes the description's length from this table's schema.
        Using da As New OleDbDataAdapter("SELECT * FROM Expense ORDER BY ExpID;", cnGlobal)
            ' AddWithKey also brings the primary key and column lengths into ECSch.
            da.MissingSchemaAction = MissingSchemaAction.AddWithKey
            da.Fill(f_dsExpense, "ECSch")
        End Using
        ' The last choices (or those another screen wrote before opening this one) come back.
        cmbViewBy.Text = ff_Pref("CMBVIEWBY", gs_Employee_CusLabels(0))
        ' A saved plain word is mapped to the custom label, so ff_ByProject and the combo agree.
        ' With the project label set to "Client", a saved "Project" becomes "Client".
        If cmbViewBy.Text = "Employee" Then cmbViewBy.Text = gs_Employee_CusLabels(0)
        If cmbViewBy.Text = "Project" Then cmbViewBy.Text = gs_Project_CusLabels(0)
        cmbEmp.Text = ff_Pref("CMBEMP", gs_UserID)
        cmbProj.Text = ff_Pref("CMBPROJ", "")
        cmbTimeFrame1.Text = ff_Pref("CMBTIMEFRAME", "Week")
        ' Saved dates that do not parse are ignored, and the pickers keep their current value.
        If IsDate(ff_Pref("DATEFROM", "")) Then dateFrom.Value = CDate(ff_Pref("DATEFROM", ""))
        If IsDate(ff_Pref("DATETO", "")) Then dateTo.Value = CDate(ff_Pref("DATETO", ""))
        ' For a restricted user, this overrides the saved preference and locks the combo to the
        ' user's own ID.
        If fiUDRIUrTEs Then
            cmbEmp.Text = gs_UserID
            cmbEmp.Enabled = False
        End If
        ' fp_AutoRefresh does nothing while the form is hidden, so the value changes above load
        ' nothing. The explicit call below does the first load.
        CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked = True
        cmdRefresh_Click()
    End Sub

    Private Function ff_Pref(ByVal pName As String, ByVal pDefault As String) As String
        Dim lsValue As String = GetRegistrySettings.gf_GetRegistryPrefs("FRMEXPLOG", pName)
        ' Comparing Nothing with "" is True in VB, so both an unset and an empty preference give
        ' pDefault.
        If lsValue = "" Then Return pDefault
        Return lsValue
    End Function

    Private Function ff_ByProject() As Boolean
        ' Matches either the custom label or the literal word "Project".
        Return cmbViewBy.Text = gs_Project_CusLabels(0) Or cmbViewBy.Text = "Project"
    End Function

    ''' <summary>The first and last day of the time frame (the day, week or month of dateFrom); False for "All".</summary>
    Private Function ff_DateRange(ByRef pFrom As Date, ByRef pTo As Date) As Boolean
        ' The time part is dropped from dateFrom. gf_DateRange gets the time frame text and
        ' dateTo, and fills pFrom and pTo by reference.
        pFrom = dateFrom.Value.Date
        Return mdlScreenTools.gf_DateRange(cmbTimeFrame1.Text, dateTo.Value.Date, pFrom, pTo)
    End Function

    ''' <summary>Reads the expense entries of the employee or project in the time frame through the filters.</summary>
    Public Sub cmdRefresh_Click()
        Dim ldFrom, ldTo As Date
        ' WHERE 1 = 1 lets every filter be appended with AND, whether or not an earlier one was
        ' added.
        Dim lsSQL As String = "SELECT ExpenseLog.*, (SELECT TransactionInvNum FROM TransactionTable WHERE TransactionTable.TransactionID = ExpenseLog.TransactionID) AS InvoiceNumber FROM ExpenseLog WHERE 1 = 1"
        ' Values are collected in the order their "?" markers are appended, because OleDb binds
        ' parameters by position.
        Dim loValues As New List(Of Object)
        ' Unsaved edits are offered for saving first. If the user cancels or the save fails, the
        ' grid is left as it is.
        If Not fp_CheckForChanges() Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            dateTo.Visible = (cmbTimeFrame1.Text = "Custom")
            If ff_ByProject() Or chkProj.Checked Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ProjectID = ?", cmbProj.Text.Trim)
            ' A restricted user is always filtered on gs_UserID, whatever the combo shows.
            If Not ff_ByProject() Or chkEmp.Checked Or fiUDRIUrTEs Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.EmployeeID = ?", IIf(fiUDRIUrTEs, gs_UserID, cmbEmp.Text.Trim))
            If ff_DateRange(ldFrom, ldTo) Then
                fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ELDate >= ?", ldFrom)
                ' The upper bound is the day after ldTo, taken with <, so entries at any time on
                ' the last day count. A range of the 1st to the 7th becomes ELDate >= 1st and <
                ' 8th.
                fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ELDate < ?", ldTo.AddDays(1))
            End If
            ' Keeps projects whose own EmployeeID is the chosen employee.
            If chkEmpMgr.Checked Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ProjectID IN (SELECT ProjectID FROM Project WHERE EmployeeID = ?)", cmbEmp.Text.Trim)
            ' Keeps the employees who share any employee group with the chosen employee.
            If chkEG.Checked Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.EmployeeID IN (SELECT EmployeeID FROM EmployeeGroupDetail WHERE EGID IN (SELECT EGID FROM EmployeeGroupDetail WHERE EmployeeID = ?))", cmbEmp.Text.Trim)
            ' Same idea for projects that share a project group with the chosen project.
            If chkPG.Checked Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ProjectID IN (SELECT ProjectID FROM ProjectGroupDetail WHERE PGID IN (SELECT PGID FROM ProjectGroupDetail WHERE ProjectID = ?))", cmbProj.Text.Trim)
            If chkPT.Checked Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ProjectID IN (SELECT ProjectID FROM Project WHERE ProjectConType = (SELECT ProjectConType FROM Project WHERE ProjectID = ?))", cmbProj.Text.Trim)
            If chkPS.Checked Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ProjectID IN (SELECT ProjectID FROM Project WHERE ProjectStatus = (SELECT ProjectStatus FROM Project WHERE ProjectID = ?))", cmbProj.Text.Trim)
            ' Uses the ExpID of the active grid row. With no active row, the filter is skipped.
            If chkExpense.Checked And gridEl.ActiveRow IsNot Nothing Then fp_AddCondition(lsSQL, loValues, " AND ExpenseLog.ExpID = ?", gridEl.ActiveRow.Cells("ExpID").Text)
            ' Each Yes/No pair filters only when exactly one box is checked; both or neither gives
            ' no filter. A null is counted as No. These conditions take no parameter, so they are
            ' appended directly.
            If chkBillable.Checked <> chkBillableNo.Checked Then lsSQL &= IIf(chkBillable.Checked, " AND ExpenseLog.ELBillable <> 0", " AND (ExpenseLog.ELBillable = 0 OR ExpenseLog.ELBillable IS NULL)")
            If chkBilled.Checked <> chkBilledNo.Checked Then lsSQL &= IIf(chkBilled.Checked, " AND ExpenseLog.ELBilled = 'P'", " AND (ExpenseLog.ELBilled <> 'P' OR ExpenseLog.ELBilled IS NULL)")
            If chkApproved.Checked <> chkApprovedNo.Checked Then lsSQL &= IIf(chkApproved.Checked, " AND ExpenseLog.ELPosted <> 0", " AND (ExpenseLog.ELPosted = 0 OR ExpenseLog.ELPosted IS NULL)")
            ' Status 2, which auto-approved entries get in fp_SaveEL, matches neither choice.
            If chkSubmitStatus.Checked Then lsSQL &= IIf(optSubmittedN.Checked, " AND (ExpenseLog.ApprovalStatus = 0 OR ExpenseLog.ApprovalStatus IS NULL)", " AND ExpenseLog.ApprovalStatus = 1")
            OleDbSelectCommand1.Connection = cnGlobal
            OleDbSelectCommand1.CommandText = lsSQL & " ORDER BY ExpenseLog.ELDate, ExpenseLog.EmployeeID"
            ' Old parameters are cleared and new ones are added in loValues order, one for each
            ' "?".
            OleDbSelectCommand1.Parameters.Clear()
            For Each loValue As Object In loValues
                OleDbSelectCommand1.Parameters.AddWithValue("?", loValue)
            Next
            ' Fill adds to rows already present, so the table is emptied first.
            If f_dsExpenseLog.Tables("DataEL") IsNot Nothing Then f_dsExpenseLog.Tables("DataEL").Clear()
            f_daExpenseLog.Fill(f_dsExpenseLog, "DataEL")
            ' The data source is bound only once. Later fills reuse the same table, so the grid
            ' follows them.
            If gridEl.DataSource Is Nothing Then gridEl.DataSource = f_dsExpenseLog.Tables("DataEL").DefaultView
            fp_EnableTools()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The SQL text and its value are added together, so each "?" stays in step with its value.
    ''' </summary>
    Private Sub fp_AddCondition(ByRef pSQL As String, ByVal pValues As List(Of Object), ByVal pCondition As String, ByVal pValue As Object)
        pSQL &= pCondition
        pValues.Add(pValue)
    End Sub

    Private Sub fp_EnableTools()
        ' False when DataEL does not exist yet or has no rows. Paste is enabled only while
        ' something is copied.
        Dim lbRows As Boolean = f_dsExpenseLog.Tables("DataEL") IsNot Nothing AndAlso f_dsExpenseLog.Tables("DataEL").Rows.Count > 0
        mdlScreenTools.gp_EnableEntryTools(TB, lbRows, fo_Copied.Count > 0, fbAllowAddNew, fbAllowUpdate, fbAllowDelete)
    End Sub

    ''' <summary>The data rows of the grid's selected rows, or of its active row.</summary>
    Private Function ff_SelectedRows() As List(Of DataRow)
        Return mdlScreenTools.gf_SelectedRows(gridEl, f_dsExpenseLog.Tables("DataEL").DefaultView)
    End Function

    ''' <summary>A new entry for the shown employee and project on the first day of the time frame.</summary>
    Public Sub cmdNew_Click()
        If Not fbAllowAddNew Then Exit Sub
        Dim loRow As DataRow = f_dsExpenseLog.Tables("DataEL").NewRow()
        ' Each entry gets a new GUID as its ELID.
        loRow("ELID") = Guid.NewGuid
        ' Restricted users, and an empty combo, give the user's own ID.
        loRow("EmployeeID") = IIf(fiUDRIUrTEs Or cmbEmp.Text.Trim = "", gs_UserID, cmbEmp.Text.Trim)
        ' In employee view, ProjectID stays blank. fp_SaveEL refuses the entry until a project is
        ' filled in.
        If ff_ByProject() Then loRow("ProjectID") = cmbProj.Text.Trim
        ' A future dateFrom, or the "All" time frame, gives today. With dateFrom next Monday and
        ' today Friday, the entry is dated Friday.
        loRow("ELDate") = IIf(dateFrom.Value.Date > Today Or cmbTimeFrame1.Text = "All", Today, dateFrom.Value.Date)
        loRow("ELUnits") = 1
        f_dsExpenseLog.Tables("DataEL").Rows.Add(loRow)
        gridEl.Focus()
    End Sub

    ''' <summary>
    ''' The cost, markup, taxes, billable and reimbursable flags of an entry: from the first row of
    ''' the project's expense fee schedule for the expense and employee (direct or by group), else
    ''' from the expense code.
    ''' </summary>
    Friend Sub fp_SetRates(ByVal pRow As DataRow)
        ' Appending "" turns DBNull into an empty string.
        Dim lsEmp As String = pRow("EmployeeID") & "", lsProj As String = pRow("ProjectID") & "", lsExp As String = pRow("ExpID") & ""
        ' Apostrophes are doubled so the ID stays valid inside the quoted filter.
        Dim loExp() As DataRow = f_dsExpense.Tables("ECSch").Select("ExpID = '" & lsExp.Replace("'", "''") & "'")
        Dim loFS As New DataTable
        ' The five "?" markers take project, expense, expense, employee, employee, in that order.
        ' Rows for the expense itself or its expense group match, as do rows for the employee, the
        ' employee's group or neither. There is no ORDER BY, so the first row is the one the
        ' database returns first.
        Using cmd As New OleDbCommand("SELECT ExpCost, FSExpMarkup AS ExpMarkup, Tax1_Rate, Tax2_Rate, Tax3_Rate, Reimbursable FROM FeeScheduleDetailExp WHERE FSExpID = (SELECT FSExpID FROM Project WHERE ProjectID = ?) AND (ExpID = ? OR XGID IN (SELECT XGID FROM ExpenseGroupDetail WHERE ExpID = ?)) AND (EmployeeID = ? OR EGID IN (SELECT EGID FROM EmployeeGroupDetail WHERE EmployeeID = ?) OR (EmployeeID IS NULL AND EGID IS NULL));", cnGlobal)
            For Each lsValue As String In New String() {lsProj, lsExp, lsExp, lsEmp, lsEmp}
                cmd.Parameters.AddWithValue("?", lsValue)
            Next
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(loFS)
            End Using
        End Using
        Dim loSource As DataRow = Nothing
        ' A fee schedule row takes priority over the expense code.
        If loFS.Rows.Count > 0 Then
            loSource = loFS.Rows(0)
        ElseIf loExp.Length > 0 Then
            loSource = loExp(0)
        End If
        ' The description, billable flag and type always come from the expense code, even when the
        ' rates come from the fee schedule. A description is filled in only when it is blank.
        If loExp.Length > 0 Then
            If (pRow("ELDescription") & "").Trim = "" Then pRow("ELDescription") = loExp(0)("ExpDescription")
            ' Appending "0" turns null into "0" and keeps any set value non-zero: "-1" becomes
            ' "-10", while "0" becomes "00", which is 0.
            pRow("ELBillable") = IIf(CInt(loExp(0)("ExpBillable") & "0") <> 0, -1, 0)
            pRow("ExpType") = loExp(0)("ExpType")
        End If
        ' With neither source found, the cost, markup and taxes keep their current values.
        If loSource Is Nothing Then Exit Sub
        ' A zero source cost does not overwrite a cost already entered. A source cost of 0 leaves
        ' 12.50 in place, while a null cost becomes 0.
        If Val(loSource("ExpCost") & "") <> 0 Or IsDBNull(pRow("ELCost")) Then pRow("ELCost") = Val(loSource("ExpCost") & "")
        pRow("ELMarkup") = Val(loSource("ExpMarkup") & "")
        ' On a tax-exempt project, all three taxes are 0. Otherwise ELTax1 to ELTax3 take
        ' Tax1_Rate to Tax3_Rate.
        Dim lbExempt As Boolean = gf_IsProjectTaxExempted(lsProj)
        For i As Integer = 1 To 3
            pRow("ELTax" & i) = IIf(lbExempt, 0, Val(loSource("Tax" & i & "_Rate") & ""))
        Next
        pRow("Reimbursable") = IIf(CInt(loSource("Reimbursable") & "0") <> 0, -1, 0)
    End Sub

    ''' <summary>
    ''' The charge amount as units x cost x (1 + markup %), plus the taxes when ELTaxFlag is 0;
    ''' a non-billable entry is charged nothing.
    ''' </summary>
    Friend Sub fp_CalcELChgAmt(ByVal pRow As DataRow)
        Dim ldAmount As Decimal = 0
        If CInt(pRow("ELBillable") & "0") <> 0 Then
            ' Example: 2 units at a cost of 50 with a 10% markup give 2 × 50 × 1.1 = 110.
            ldAmount = CDec(Val(pRow("ELUnits") & "") * Val(pRow("ELCost") & "") * (1 + Val(pRow("ELMarkup") & "") * 0.01))
            ' Taxes are summed, then applied once. Rates of 5 and 3 on 110 give 110 + 8.80 =
            ' 118.80.
            If CInt(pRow("ELTaxFlag") & "0") = 0 Then ldAmount += ldAmount * CDec((Val(pRow("ELTax1") & "") + Val(pRow("ELTax2") & "") + Val(pRow("ELTax3") & "")) * 0.01)
        End If
        pRow("ELChgAmt") = ldAmount
    End Sub

    ''' <summary>
    ''' Saves the added and changed entries. An entry needs an employee, a project and an expense;
    ''' a new or moved entry takes its cost anew, each one its charge amount, and one whose project
    ''' approves expenses automatically is posted at once.
    ''' </summary>
    Friend Function fp_SaveEL() As Boolean
        Dim loTable As DataTable = f_dsExpenseLog.Tables("DataEL")
        ' Pushes the grid's pending cell edit into the row. Without it, the last edited cell would
        ' not count as a change.
        gridEl.UpdateData()
        If Not loTable.DataSet.HasChanges Then Return True
        Try
            For Each loRow As DataRow In loTable.Rows
                ' Deleted rows are skipped here, since their values can no longer be read. They
                ' are still sent by Update below.
                If loRow.RowState <> DataRowState.Added And loRow.RowState <> DataRowState.Modified Then Continue For
                ' The first invalid row stops the save and nothing is written. Rows handled before
                ' it keep their new values in memory.
                If (loRow("EmployeeID") & "").Trim = "" Or (loRow("ProjectID") & "").Trim = "" Or (loRow("ExpID") & "").Trim = "" Then
                    MessageBox.Show("" & gs_Employee_CusLabels(0) & ", " & gs_Project_CusLabels(0) & " and " & gs_ExpenseCode_CusLabels(0) & vbCrLf & "must be entered before an Expense entry can be logged.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                If Not IsDate(loRow("ELDate")) Then loRow("ELDate") = Today
                ' DateDiff counts whole days. With a limit of 365, an entry 400 days old is
                ' refused.
                If Not fbAllowBeyondSysTime AndAlso DateDiff(DateInterval.Day, CDate(loRow("ELDate")), Now) > fi_ELDateLimit Then
                    MsgBox("You cannot use a date older than " & fi_ELDateLimit & " days", MsgBoxStyle.Information, "Security Message")
                    Return False
                End If
                ' Only new entries, and entries whose employee, project or expense changed, reload
                ' their rates. A cost edited by hand on an existing entry is kept.
                If loRow.RowState = DataRowState.Added OrElse ff_Moved(loRow) Then fp_SetRates(loRow)
                fp_CalcELChgAmt(loRow)
                If loRow.RowState = DataRowState.Added Then
                    loRow("ELBilled") = "N"
                    For Each lsCol As String In New String() {"ELMemoFlag", "ELFlag1", "ELFlag2", "ELFlag3", "ELTaxFlag", "ELPaid", "isSub"}
                        If IsDBNull(loRow(lsCol)) Then loRow(lsCol) = 0
                    Next
                    ' The project setting is compared as the text "-1". A match posts the entry at
                    ' once with ApprovalStatus 2.
                    If frmTimeCard.ff_Scalar("SELECT AutoApproveEL FROM Project WHERE ProjectID = ?;", loRow("ProjectID")) = "-1" Then
                        loRow("ELPosted") = -1
                        loRow("ApprovalStatus") = 2
                    Else
                        loRow("ELPosted") = 0
                    End If
                End If
                loRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            Next
            ' OverwriteChanges makes updates and deletes match on the key only, so a row changed
            ' elsewhere since loading is overwritten without a concurrency error.
            If fo_CmdBuilder Is Nothing Then fo_CmdBuilder = New OleDbCommandBuilder(daELUpdate) With {.ConflictOption = ConflictOption.OverwriteChanges}
            daELUpdate.SelectCommand.Connection = cnGlobal
            ' Deleted rows are not logged here, because cmdDelete_Click logged them before
            ' deleting.
            For Each loRow As DataRow In loTable.GetChanges().Rows
                If loRow.RowState <> DataRowState.Deleted Then WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Log~" & Chr(246) & "~" & IIf(loRow.RowState = DataRowState.Added, "New", "Modify") & "~" & Chr(246) & "~" & loRow("ELDate") & ":" & loRow("EmployeeID") & ":" & loRow("ProjectID") & ":" & loRow("ExpID") & ":" & loRow("ELChgAmt"))
            Next
            daELUpdate.Update(loTable)
            fp_EnableTools()
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    Private Function ff_Changed(ByVal pRow As DataRow, ByVal pCol As String) As Boolean
        If pRow.RowState <> DataRowState.Modified Then Return False
        ' Only Modified rows have an Original version to compare. Object.Equals also treats two
        ' DBNull values as equal.
        Return Not Object.Equals(pRow(pCol, DataRowVersion.Original), pRow(pCol, DataRowVersion.Current))
    End Function

    Private Function ff_Moved(ByVal pRow As DataRow) As Boolean
        Return ff_Changed(pRow, "EmployeeID") Or ff_Changed(pRow, "ProjectID") Or ff_Changed(pRow, "ExpID")
    End Function

    ''' <summary>Offers to save changed entries; False when the user cancels.</summary>
    Private Function fp_CheckForChanges() As Boolean
        If f_dsExpenseLog.Tables("DataEL") Is Nothing OrElse Not f_dsExpenseLog.HasChanges Then Return True
        Select Case MessageBox.Show("Save changes to " & Me.Text & "?", gs_BQAPPName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' A failed save returns False, so the refresh or close that asked is stopped.
            Case System.Windows.Forms.DialogResult.Yes : Return fp_SaveEL()
            ' RejectChanges also brings back rows deleted since the last save.
            Case System.Windows.Forms.DialogResult.No : f_dsExpenseLog.Tables("DataEL").RejectChanges() : Return True
            Case Else : Return False
        End Select
    End Function

    ''' <summary>Deletes the selected entries after asking; billed entries stay.</summary>
    Friend Sub cmdDelete_Click(Optional ByVal pAsk As Boolean = True)
        Dim loRows As List(Of DataRow) = ff_SelectedRows()
        If loRows.Count = 0 Or Not fbAllowDelete Then Exit Sub
        ' The default button is No, so pressing Enter keeps the rows.
        If pAsk AndAlso MessageBox.Show("Are you sure you want to delete the selected " & gs_ExpenseLog_CusLabels(0) & "(s)?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        For Each loRow As DataRow In loRows
            If (loRow("ELBilled") & "") = "P" Then
                MessageBox.Show("A billed " & gs_ExpenseLog_CusLabels(0) & " cannot be deleted.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Continue For
            End If
            ' Logged before Delete, because a Deleted row's values can no longer be read.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Log~" & Chr(246) & "~Delete~" & Chr(246) & "~" & loRow("ELDate") & ":" & loRow("EmployeeID") & ":" & loRow("ProjectID") & ":" & loRow("ExpID") & ":" & loRow("ELChgAmt"))
            ' An entry that was never saved is removed outright. Others are deleted from the
            ' database by the save below.
            loRow.Delete()
        Next
        fp_SaveEL()
    End Sub

    Private Sub cmdCopy_Click()
        fo_Copied = ff_SelectedRows()
        fp_EnableTools()
    End Sub

    ''' <summary>Pastes the copied entries as new ones, with the date, project or employee the dialog sets.</summary>
    Private Sub cmdPaste_Click()
        If fo_Copied.Count = 0 Or Not fbAllowAddNew Then Exit Sub
        Dim dlg As New frmExpLogDialog
        dlg.DialogType = "PASTE"
        ' The dialog takes a Short, so the limit is clamped. For example, 40000 days becomes
        ' 32767.
        dlg.fi_TEDateLimit = CShort(Math.Min(fi_ELDateLimit, Short.MaxValue))
        dlg.fbAllowAdjustDateBSS = fbAllowBeyondSysTime
        dlg.ShowDialog(Me)
        If Not dlg.OKClicked Then Exit Sub
        Dim loEmps As New List(Of String)
        If dlg.chkPasteEG.Checked And dlg.cmbPasteEG.Text.Trim <> "" Then
            For Each loEG As DataRow In frmTimeCard.ff_Table("SELECT EmployeeID FROM EmployeeGroupDetail WHERE EGID = ?;", dlg.cmbPasteEG.Text.Trim).Rows
                loEmps.Add(loEG("EmployeeID") & "")
            Next
        ElseIf dlg.chkELEmpID.Checked Then
            loEmps.Add(dlg.cmbELEmpID.Text.Trim)
        Else
            ' An empty string means the copied employee is kept. With a group of three employees
            ' and two copied rows, six entries are made.
            loEmps.Add("")
        End If
        For Each loSource As DataRow In fo_Copied
            If loSource.RowState = DataRowState.Deleted Or loSource.RowState = DataRowState.Detached Then Continue For
            For Each lsEmp As String In loEmps
                Dim loRow As DataRow = f_dsExpenseLog.Tables("DataEL").NewRow()
                ' Only these columns are copied. Billing, posting and paid status start fresh,
                ' because fp_SaveEL fills them in for Added rows.
                For Each lsCol As String In New String() {"EmployeeID", "ProjectID", "ExpID", "ExpType", "ELUnits", "ELCost", "ELMarkup", "ELDescription", "ELDate", "ELBillable", "Reimbursable", "ELTax1", "ELTax2", "ELTax3", "ELTaxFlag", "ELMemo", "ELMemoFlag"}
                    loRow(lsCol) = loSource(lsCol)
                Next
                loRow("ELID") = Guid.NewGuid
                If lsEmp <> "" Then loRow("EmployeeID") = lsEmp
                If dlg.chkELProj.Checked Then loRow("ProjectID") = dlg.cmbELProjID.Text.Trim
                If dlg.chkELdate.Checked Then loRow("ELDate") = dlg.cmbELDate.Value.Date
                ' The set date and both shifts can apply together: the 5th, plus 2 days, minus 1
                ' day, gives the 6th. Val of a blank box is 0.
                If dlg.chkIncrTE.Checked Then loRow("ELDate") = CDate(loRow("ELDate")).AddDays(Val(dlg.txtIncrDay.Text))
                If dlg.chkDecr.Checked Then loRow("ELDate") = CDate(loRow("ELDate")).AddDays(-Val(dlg.txtDecr.Text))
                f_dsExpenseLog.Tables("DataEL").Rows.Add(loRow)
            Next
        Next
        ' The pasted entries are Added rows, so the save reloads their rates through fp_SetRates.
        fp_SaveEL()
    End Sub

    ''' <summary>Applies the values the Change dialog sets to the selected entries.</summary>
    Private Sub cmdChange_Click()
        Dim loRows As List(Of DataRow) = ff_SelectedRows()
        If loRows.Count = 0 Or Not fbAllowUpdate Then Exit Sub
        Dim dlg As New frmExpLogDialog
        dlg.DialogType = "CHANGE"
        dlg.ShowDialog(Me)
        If Not dlg.OKClicked Then Exit Sub
        For Each loRow As DataRow In loRows
            ' Billed entries are skipped without any message.
            If (loRow("ELBilled") & "") = "P" Then Continue For
            If dlg.chkChDate.Checked Then loRow("ELDate") = dlg.cmbChDate.Value.Date
            If dlg.chkChProjID.Checked Then loRow("ProjectID") = dlg.cmbChProj.Text.Trim
            If dlg.chkChEmp.Checked Then loRow("EmployeeID") = dlg.cmbChEmp.Text.Trim
            If dlg.chkChEC.Checked Then loRow("ExpID") = dlg.cmbChEC.Text.Trim
            ' Rates are reloaded only when an employee, project or expense ID actually changed.
            If ff_Moved(loRow) Then fp_SetRates(loRow)
            ' Sets the cost, not ELChgAmt. The charge amount is worked out again in fp_SaveEL.
            If dlg.chkChChgAmt.Checked Then loRow("ELCost") = Val(dlg.txtchgAmt.Text)
            If dlg.chkChChgDesc.Checked Then loRow("ELDescription") = dlg.txtchgDesc.Text
            If dlg.chkChUnits.Checked Then loRow("ELUnits") = Val(dlg.txtUnits.Text)
            If dlg.chkChMU.Checked Then loRow("ELMarkup") = Val(dlg.txtMU.Text)
            ' In a single-line If, both statements after the colon belong to the condition.
            If dlg.chkChMemo.Checked Then loRow("ELMemo") = dlg.txtMemo.Rtf : loRow("ELMemoFlag") = -1
            If dlg.chkSetBillable.Checked Then loRow("ELBillable") = IIf(dlg.optBillableY.Checked, -1, 0)
            If dlg.chkSetPaid.Checked Then loRow("ELPaid") = IIf(dlg.optPaidY.Checked, -1, 0)
            If dlg.chkSetReimb.Checked Then loRow("Reimbursable") = IIf(dlg.optReimbY.Checked, -1, 0)
            If dlg.chkSetBilledStatus.Checked Then loRow("ELBilled") = IIf(dlg.optBilledStatusY.Checked, "P", "N")
            If dlg.chkFlag1.Checked Then loRow("ELFlag1") = IIf(dlg.optFlag1Y.Checked, -1, 0)
            If dlg.chkFlag2.Checked Then loRow("ELFlag2") = IIf(dlg.optFlag2Y.Checked, -1, 0)
            If dlg.chkFlag3.Checked Then loRow("ELFlag3") = IIf(dlg.optFlag3Y.Checked, -1, 0)
        Next
        fp_SaveEL()
    End Sub

    Private Sub cmdMemo_Click()
        If gridEl.ActiveRow Is Nothing Then Exit Sub
        gs_MemoCall = "FRMEXPLOG"
        With frmTimeCardMemo.DefInstance
            ' Setting Rtf throws on text that is not valid RTF, so the memo is then shown as plain
            ' text.
            Try
                .txtMemo.Rtf = gridEl.ActiveRow.Cells("ELMemo").Text & ""
            Catch ex As Exception
                .txtMemo.Text = gridEl.ActiveRow.Cells("ELMemo").Text & ""
            End Try
            ' Outside MDI, the memo form gets its own taskbar button. Otherwise it joins the same
            ' MDI parent.
            If gb_NonMdi Then .ShowInTaskbar = True Else .MdiParent = Me.MdiParent
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' kAutoRefresh is not handled here. fp_AutoRefresh reads its Checked state.
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kSave" : fp_SaveEL()
            Case "kDelete" : cmdDelete_Click()
            Case "kCopy" : cmdCopy_Click()
            Case "kPaste" : cmdPaste_Click()
            Case "kChange" : cmdChange_Click()
            Case "kMemo" : cmdMemo_Click()
            Case "kRefresh" : cmdRefresh_Click()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    ''' <summary>With auto refresh on, a new choice of employee, project or time frame reloads the grid.</summary>
    Private Sub fp_AutoRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.SelectedIndexChanged, cmbTimeFrame1.SelectedIndexChanged, cmbEmp.ValueChanged, cmbProj.ValueChanged
        ' Skipped while the form is hidden, so setting the combos during initialisation loads
        ' nothing.
        If Not Me.Visible OrElse Not CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked Then Exit Sub
        cmdRefresh_Click()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' The button click is routed to the overload that takes no arguments.
        cmdRefresh_Click()
    End Sub

    Private Sub gridEl_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridEl.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "ELDate", "EmployeeID", "ProjectID", "ExpID", "ELDescription", "ELUnits", "ELCost", "ELMarkup", "ELChgAmt", "ELBillable", "Reimbursable", "ELPosted", "ApprovalStatus", "ELBilled", "InvoiceNumber")
        ' The charge amount, status and invoice columns are computed or set elsewhere, so they
        ' cannot be edited.
        For Each lsCol As String In New String() {"ELChgAmt", "ELPosted", "ApprovalStatus", "ELBilled", "InvoiceNumber"}
            e.Layout.Bands(0).Columns(lsCol).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Next
        ' InvoiceNumber is loaded so it can be shown, but it is hidden by default.
        e.Layout.Bands(0).Columns("InvoiceNumber").Hidden = True
        e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0)
        e.Layout.Bands(0).Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0)
        e.Layout.Bands(0).Columns("ExpID").Header.Caption = gs_ExpenseCode_CusLabels(0)
    End Sub

    Private Sub frmExpLog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled when the user chooses Cancel or the save fails. In that case no
        ' preferences are saved.
        If Not fp_CheckForChanges() Then
            e.Cancel = True
            Exit Sub
        End If
        GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBVIEWBY", cmbViewBy.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBTIMEFRAME", cmbTimeFrame1.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBEMP", cmbEmp.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBPROJ", cmbProj.Text)
        ' Dates are stored as short date text. subInitializeForm reads them back only if IsDate
        ' accepts them.
        GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "DATEFROM", dateFrom.Value.ToShortDateString)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "DATETO", dateTo.Value.ToShortDateString)
    End Sub

End Class
