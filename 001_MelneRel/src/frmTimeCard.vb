Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
''' <summary>
''' The time card (sheet view): the TimeEntry rows of the chosen employee or project in the chosen
''' time frame, entered and changed in a grid, with the rates the timer takes (fee schedule,
''' employee, activity), copied and pasted or changed in bulk through frmTimeEntryDialog.
''' </summary>
Partial Public Class frmTimeCard
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmTimeCard
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Shared, so ff_SetSecurity on any instance sets it and the shared DefInstance getter reads
    ''' it. If it is still False when the getter checks it after building the form, the new form is
    ''' disposed and the getter returns Nothing.
    ''' </summary>
    Private Shared fbAllowRead As Boolean

    ''' <summary>
    ''' Holds the activities in table 0, renamed "AC2", and the time entries in "dataTESch", which
    ''' the adapter's first Fill creates and later refreshes fill again.
    ''' </summary>
    Friend dsTC As New DataSet()
    ''' <summary>
    ''' Built once, on the first save, from daTEUpdate. Later saves reuse it.
    ''' </summary>
    Private fo_CmdBuilder As OleDbCommandBuilder
    ''' <summary>
    ''' Keeps references to the copied rows, not snapshots of them. A paste reads their values at
    ''' paste time, so edits made after copying carry over; rows deleted or detached since the copy
    ''' are skipped.
    ''' </summary>
    Private fo_Copied As New List(Of DataRow)
    ''' <summary>
    ''' These three start permissive. ff_SetSecurity lowers them only when security is on and the
    ''' user is not SUPERVISOR.
    ''' </summary>
    Private fbAllowUpdate As Boolean = True
    Private fbAllowDelete As Boolean = True
    Private fbAllowAddNew As Boolean = True
    ''' <summary>True when the user may only see and enter his own time (TimeEntrySec 4 off).</summary>
    Public fiUDRIUrTEs As Boolean
    ''' <summary>
    ''' The number of days back an entry may be dated when fbAllowBeyondSysTime is off. A numeric
    ''' registry value TEDATELIMIT replaces the 365.
    ''' </summary>
    Public fi_TEDateLimit As Integer = 365
    ''' <summary>
    ''' When True, saving skips the date-age check. ff_SetSecurity turns it off for every user whose
    ''' rights it applies.
    ''' </summary>
    Public fbAllowBeyondSysTime As Boolean = True
    Public CalledFromNavigator As Boolean

    Public Shared Property DefInstance() As frmTimeCard
        Get
            ' A new form is built when none exists yet or the last one was closed and disposed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmTimeCard()
                m_InitializingDefInstance = False
            End If
            ' Without read permission the screen is not handed out.
            If Not fbAllowRead Then
                ' The instance is thrown away, so the getter returns Nothing and callers must test
                ' for that before using the form.
                m_vb6FormDefInstance.Dispose()
                m_vb6FormDefInstance = Nothing
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmTimeCard)
            ' Lets the form store or clear its own shared instance.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Time entry security flags: 0 read, 1 modify, 2 delete, 3 add new, 4 others' time.</summary>
    Private Function ff_SetSecurity() As Boolean
        ' Read starts granted so unrestricted users pass. The registry date limit is read before
        ' the early return so it applies to every user.
        fbAllowRead = True
        Dim lsLimit As String = GetRegistrySettings.gf_GetSettings("FRMTIMECARD", "TEDATELIMIT")
        If IsNumeric(lsLimit) Then fi_TEDateLimit = CInt(lsLimit)
        ' Security off, or the SUPERVISOR user in any letter case, keeps every default, including
        ' dates older than the limit.
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Return True
        If gi_TimeEntrySec(0) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Return False
        End If
        ' A nonzero flag grants the right and zero denies it.
        fbAllowUpdate = (gi_TimeEntrySec(1) <> 0)
        fbAllowDelete = (gi_TimeEntrySec(2) <> 0)
        fbAllowAddNew = (gi_TimeEntrySec(3) <> 0)
        ' A zero flag 4 confines the user to his own entries; subInitializeForm, refresh and new
        ' rows all honour fiUDRIUrTEs.
        fiUDRIUrTEs = (gi_TimeEntrySec(4) = 0)
        ' Every restricted user is held to fi_TEDateLimit when saving.
        fbAllowBeyondSysTime = False
        Return True
    End Function

    ''' <summary>
    ''' Security must come first. If it refuses, the form stays unpopulated and fbAllowRead stays
    ''' False, so DefInstance disposes it.
    ''' </summary>
    Private Sub subInitializeForm()
        If Not ff_SetSecurity() Then Exit Sub
        If gs_TimeEntry_CusLabels(0) IsNot Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then Me.Text = gs_TimeEntry_CusLabels(0)
        ' If() falls back to the plain word only when the custom label is Nothing; a label that is
        ' an empty string is kept.
        cmbViewBy.Items.AddRange(New Object() {If(gs_Employee_CusLabels(0), "Employee"), If(gs_Project_CusLabels(0), "Project")})
        ' Runs before the first query that goes through cnGlobal.
        gp_cnGlobal(True)
        cmbEmp.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpLName, EmpFName FROM Employee WHERE Status = 'Active' OR Status IS NULL ORDER BY EmployeeID;", cnGlobal)
        cmbProj.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;", cnGlobal)
        cmbEmp.ValueMember = "EmployeeID" : cmbEmp.DisplayMember = "EmployeeID"
        cmbProj.ValueMember = "ProjectID" : cmbProj.DisplayMember = "ProjectID"
        ' Table index 0 is renamed so the activities can be found by name; the entry table is
        ' added later, by the first Fill.
        dsTC.Tables.Add(gf_GetDataTable("SELECT * FROM Activity ORDER BY ActivityID;", cnGlobal))
        dsTC.Tables(0).TableName = "AC2"
        ' The last choices (or those another screen wrote before opening this one) come back.
        cmbViewBy.Text = ff_Pref("CMBVIEWBY", gs_Employee_CusLabels(0))
        If cmbViewBy.Text = "Employee" Then cmbViewBy.Text = gs_Employee_CusLabels(0)
        If cmbViewBy.Text = "Project" Then cmbViewBy.Text = gs_Project_CusLabels(0)
        ' With no stored employee, the screen opens on the current user.
        cmbEmp.Text = ff_Pref("CMBEMP", gs_UserID)
        cmbProj.Text = ff_Pref("CMBPROJ", "")
        cmbTimeFrame.Text = ff_Pref("CMBTIMEFRAME", "Week")
        ' The dates are stored as short-date strings when the form closes and are restored only if
        ' they still parse as dates.
        If IsDate(ff_Pref("DATEFROM", "")) Then dateFrom.Value = CDate(ff_Pref("DATEFROM", ""))
        If IsDate(ff_Pref("DATETO", "")) Then dateTo.Value = CDate(ff_Pref("DATETO", ""))
        ' Overrides any restored employee, so a restricted user never opens on someone else's
        ' time.
        If fiUDRIUrTEs Then
            cmbEmp.Text = gs_UserID
            cmbEmp.Enabled = False
        End If
        ' Auto refresh is switched on each time the screen opens. fp_AutoRefresh ignores changes
        ' while the form is hidden, so the combo settings above do not load the grid; the call
        ' below does, once.
        CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked = True
        cmdRefresh_Click()
    End Sub

    Private Function ff_Pref(ByVal pName As String, ByVal pDefault As String) As String
        Dim lsValue As String = GetRegistrySettings.gf_GetRegistryPrefs("FRMTIMECARD", pName)
        ' An empty registry value counts as unset.
        If lsValue = "" Then Return pDefault
        Return lsValue
    End Function

    Private Function ff_ByProject() As Boolean
        ' Matches the custom label or the plain word, so a value stored before custom labels
        ' existed still selects project view.
        Return cmbViewBy.Text = gs_Project_CusLabels(0) Or cmbViewBy.Text = "Project"
    End Function

    ''' <summary>The first and last day of the time frame (the day, week or month of dateFrom); False for "All".</summary>
    Private Function ff_DateRange(ByRef pFrom As Date, ByRef pTo As Date) As Boolean
        ' The frame always starts on dateFrom's day. dateTo only matters for the Custom frame, the
        ' one frame in which it is shown.
        pFrom = dateFrom.Value.Date
        Return mdlScreenTools.gf_DateRange(cmbTimeFrame.Text, dateTo.Value.Date, pFrom, pTo)
    End Function

    ''' <summary>Reads the time entries of the employee or project in the time frame through the filters.</summary>
    Public Sub cmdRefresh_Click()
        Dim ldFrom, ldTo As Date
        ' "WHERE 1 = 1" lets every filter below be added as " AND ...", whichever filters are
        ' switched on. The subquery adds the invoice number of the entry's transaction as InvNo.
        Dim lsSQL As String = "SELECT TimeEntry.*, (SELECT TransactionInvNum FROM TransactionTable WHERE TransactionTable.TransactionID = TimeEntry.TransactionID) AS InvNo FROM TimeEntry WHERE 1 = 1"
        ' Values are added in the same order as their "?" markers. OleDb binds parameters by
        ' position, so the two must stay in step.
        Dim loValues As New List(Of Object)
        ' Unsaved edits prompt first. Cancel, or a failed save, leaves the grid as it is and
        ' aborts the refresh.
        If Not fp_CheckForChanges() Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            dateTo.Visible = (cmbTimeFrame.Text = "Custom")
            ' Project view always filters by project; employee view does so only when chkProj is
            ' checked.
            If ff_ByProject() Or chkProj.Checked Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.ProjectID = ?", cmbProj.Text.Trim)
            ' Restricted users are always filtered to their own ID, whatever cmbEmp shows.
            If Not ff_ByProject() Or chkEmp.Checked Or fiUDRIUrTEs Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.EmployeeID = ?", IIf(fiUDRIUrTEs, gs_UserID, cmbEmp.Text.Trim))
            If ff_DateRange(ldFrom, ldTo) Then
                fp_AddCondition(lsSQL, loValues, " AND TimeEntry.TEDate >= ?", ldFrom)
                ' The upper bound is exclusive and one day past ldTo, so entries on the last day
                ' that carry a time of day still match. For example, ldTo of 5 March gives TEDate
                ' < 6 March.
                fp_AddCondition(lsSQL, loValues, " AND TimeEntry.TEDate < ?", ldTo.AddDays(1))
            End If
            ' Keeps only projects whose Project.EmployeeID is the chosen employee.
            If chkEmpMgr.Checked Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.ProjectID IN (SELECT ProjectID FROM Project WHERE EmployeeID = ?)", cmbEmp.Text.Trim)
            ' Matches every employee who shares any group with the chosen employee, the employee
            ' included.
            If chkEG.Checked Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.EmployeeID IN (SELECT EmployeeID FROM EmployeeGroupDetail WHERE EGID IN (SELECT EGID FROM EmployeeGroupDetail WHERE EmployeeID = ?))", cmbEmp.Text.Trim)
            If chkPG.Checked Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.ProjectID IN (SELECT ProjectID FROM ProjectGroupDetail WHERE PGID IN (SELECT PGID FROM ProjectGroupDetail WHERE ProjectID = ?))", cmbProj.Text.Trim)
            If chkPT.Checked Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.ProjectID IN (SELECT ProjectID FROM Project WHERE ProjectConType = (SELECT ProjectConType FROM Project WHERE ProjectID = ?))", cmbProj.Text.Trim)
            ' Both activity filters use the grid's active row from before this refresh. With no
            ' active row they are skipped without notice.
            If chkActivity.Checked And gridTE.ActiveRow IsNot Nothing Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.ActivityID = ?", gridTE.ActiveRow.Cells("ActivityID").Text)
            If chkAG.Checked And gridTE.ActiveRow IsNot Nothing Then fp_AddCondition(lsSQL, loValues, " AND TimeEntry.ActivityID IN (SELECT ActivityID FROM ActivityGroupDetail WHERE AGID IN (SELECT AGID FROM ActivityGroupDetail WHERE ActivityID = ?))", gridTE.ActiveRow.Cells("ActivityID").Text)
            ' Each Yes/No checkbox pair filters only when exactly one box is checked; both or
            ' neither adds no condition. NULL counts as the "No" side.
            If chkBillable.Checked <> chkBillableNo.Checked Then lsSQL &= IIf(chkBillable.Checked, " AND TimeEntry.TEBill <> 0", " AND (TimeEntry.TEBill = 0 OR TimeEntry.TEBill IS NULL)")
            If chkBilled.Checked <> chkBilledNo.Checked Then lsSQL &= IIf(chkBilled.Checked, " AND TimeEntry.TEBillStatus = 'P'", " AND (TimeEntry.TEBillStatus <> 'P' OR TimeEntry.TEBillStatus IS NULL)")
            If chkApproved.Checked <> chkApprovedNo.Checked Then lsSQL &= IIf(chkApproved.Checked, " AND TimeEntry.TEPosted <> 0", " AND (TimeEntry.TEPosted = 0 OR TimeEntry.TEPosted IS NULL)")
            ' optSubmittedN picks status 0 or NULL, otherwise status 1. Status 2, which
            ' fp_NewTEDefaults sets on auto-approved entries, matches neither choice.
            If chkSubmitStatus.Checked Then lsSQL &= IIf(optSubmittedN.Checked, " AND (TimeEntry.ApprovalStatus = 0 OR TimeEntry.ApprovalStatus IS NULL)", " AND TimeEntry.ApprovalStatus = 1")
            OleDbSelectCommand1.Connection = cnGlobal
            OleDbSelectCommand1.CommandText = lsSQL & " ORDER BY TimeEntry.TEDate, TimeEntry.EmployeeID"
            ' The command is reused by every refresh, so the previous run's parameters must go
            ' first.
            OleDbSelectCommand1.Parameters.Clear()
            For Each loValue As Object In loValues
                OleDbSelectCommand1.Parameters.AddWithValue("?", loValue)
            Next
            ' The existing table is cleared in place rather than replaced, which keeps the grid
            ' bound to the same DefaultView.
            If dsTC.Tables("dataTESch") IsNot Nothing Then dsTC.Tables("dataTESch").Clear()
            OleDbDataAdapter1.Fill(dsTC, "dataTESch")
            ' Binds only once, on the first refresh; later fills reach the grid through the same
            ' view.
            If gridTE.DataSource Is Nothing Then gridTE.DataSource = dsTC.Tables("dataTESch").DefaultView
            fp_EnableTools()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>The rows a statement gives for its "?" values, in order.</summary>
    Friend Shared Function ff_Table(ByVal pSQL As String, ByVal ParamArray pValues() As Object) As DataTable
        ' A shared helper that needs no form instance, so the shared fp_SetRates and
        ' fp_NewTEDefaults can use it. Values bind by position to the "?" markers.
        Dim loTable As New DataTable
        gp_cnGlobal(True)
        Using da As New OleDbDataAdapter(pSQL, cnGlobal)
            For Each loValue As Object In pValues
                da.SelectCommand.Parameters.AddWithValue("?", loValue)
            Next
            da.Fill(loTable)
        End Using
        Return loTable
    End Function

    ''' <summary>The first value a statement gives for its "?" values, "" when none.</summary>
    Friend Shared Function ff_Scalar(ByVal pSQL As String, ByVal ParamArray pValues() As Object) As String
        Dim loTable As DataTable = ff_Table(pSQL, pValues)
        If loTable.Rows.Count = 0 Then Return ""
        ' Appending "" turns a DBNull first cell into "".
        Return loTable.Rows(0)(0) & ""
    End Function

    ''' <summary>
    ''' ByRef, so the caller's statement text grows along with its value list.
    ''' </summary>
    Private Sub fp_AddCondition(ByRef pSQL As String, ByVal pValues As List(Of Object), ByVal pCondition As String, ByVal pValue As Object)
        pSQL &= pCondition
        pValues.Add(pValue)
    End Sub

    Private Sub fp_EnableTools()
        Dim lbRows As Boolean = dsTC.Tables("dataTESch") IsNot Nothing AndAlso dsTC.Tables("dataTESch").Rows.Count > 0
        ' Paste needs copied rows and the add right; the other tools follow the rights and whether
        ' the grid has rows.
        mdlScreenTools.gp_EnableEntryTools(TB, lbRows, fo_Copied.Count > 0, fbAllowAddNew, fbAllowUpdate, fbAllowDelete)
    End Sub

    ''' <summary>The data rows of the grid's selected rows, or of its active row.</summary>
    Private Function ff_SelectedRows() As List(Of DataRow)
        Return mdlScreenTools.gf_SelectedRows(gridTE, dsTC.Tables("dataTESch").DefaultView)
    End Function

    ''' <summary>A new entry for the shown employee and project on the first day of the time frame.</summary>
    Public Sub cmdNew_Click()
        ' Without the add right, the command does nothing.
        If Not fbAllowAddNew Then Exit Sub
        Dim loRow As DataRow = dsTC.Tables("dataTESch").NewRow()
        loRow("TEID") = Guid.NewGuid
        ' A restricted user, or an empty employee combo, gets the current user's ID.
        loRow("EmployeeID") = IIf(fiUDRIUrTEs Or cmbEmp.Text.Trim = "", gs_UserID, cmbEmp.Text.Trim)
        ' In employee view the project stays empty, and fp_SaveTE refuses to save until it is
        ' filled in.
        If ff_ByProject() Then loRow("ProjectID") = cmbProj.Text.Trim
        ' For example, a dateFrom of tomorrow, or the "All" frame, gives today; a past dateFrom is
        ' used as it is.
        loRow("TEDate") = IIf(dateFrom.Value.Date > Today Or cmbTimeFrame.Text = "All", Today, dateFrom.Value.Date)
        loRow("TEHours") = 0
        ' The row exists only in the table until fp_SaveTE writes it.
        dsTC.Tables("dataTESch").Rows.Add(loRow)
        gridTE.Focus()
    End Sub

    ''' <summary>
    ''' The bill and cost rates of an entry, as the timer finds them: the first fee schedule row of
    ''' the project's schedule for the activity and employee (direct or by group), with its
    ''' overtime, bill rate and cost multipliers; else the employee's rates, and the activity's
    ''' nonzero rates over them when the project uses activity rates.
    ''' </summary>
    Friend Shared Sub fp_SetRates(ByVal pRow As DataRow)
        ' Appending "" turns DBNull IDs into empty strings, so the queries below still run and
        ' simply match nothing.
        Dim lsEmp As String = pRow("EmployeeID") & "", lsProj As String = pRow("ProjectID") & "", lsAC As String = pRow("ActivityID") & ""
        ' Appending "0" makes DBNull read as "0", and keeps real values nonzero or zero: -1
        ' becomes "-10", which is nonzero, and 0 becomes "00", which is 0.
        Dim lbOT As Boolean = CInt(pRow("TEOT") & "0") <> 0
        Dim ldBR As Double = 0, ldCR As Double = 0
        ' The employee's cost rate is already multiplied by the overhead factor here, as it is in
        ' the fee schedule query.
        Dim loEmp As DataTable = ff_Table("SELECT EmpBillRate, EmpCostRate*OverheadFactor AS EmpCostRate, IsSub FROM Employee WHERE EmployeeID = ?;", lsEmp)
        Dim loProj As DataTable = ff_Table("SELECT ProjectName, ACRateSwitch, ProjectConType FROM Project WHERE ProjectID = ?;", lsProj)
        Dim loAC() As DataRow = ff_Table("SELECT * FROM Activity WHERE ActivityID = ?;", lsAC).Select()
        ' The fee schedule rows match the activity directly or through its activity group, and the
        ' employee directly or through an employee group. Employee is the group member; Employee_1
        ' is the employee named on the fee schedule row itself.
        Dim ls_sql As String = "SELECT fsd.FSBillRate, fsd.FSCostRate, fsd.FSOTMulti, fsd.FSDirectMulti, fsd.FSBRMarkup, "
        ls_sql &= "Employee.EmpBillRate, Employee.EmpCostRate*Employee.OverheadFactor AS EmpCostRate, Employee_1.EmpBillRate AS EmpBillRate1, Employee_1.EmpOTCostRate*Employee_1.OverheadFactor AS EmpOTCostRate "
        ls_sql &= " FROM Employee RIGHT JOIN (((FeeScheduleDetail AS fsd LEFT JOIN ActivityGroupDetail ON fsd.AGID = ActivityGroupDetail.AGID) LEFT JOIN EmployeeGroupDetail ON "
        ls_sql &= "fsd.EGID = EmployeeGroupDetail.EGID) LEFT JOIN Employee AS Employee_1 ON fsd.EmployeeID = Employee_1.EmployeeID) ON Employee.EmployeeID = EmployeeGroupDetail.EmployeeID "
        ls_sql &= " WHERE ((FSID = ?) AND ((fsd.ActivityID = ? OR ActivityGroupDetail.ActivityID = ?) AND (fsd.EmployeeID = ? OR EmployeeGroupDetail.EmployeeID = ?)));"
        Dim loFS As New DataTable
        Using cmd As New OleDbCommand(ls_sql, cnGlobal)
            ' The names are for reading only; OleDb binds these five values in order to the five
            ' "?" markers.
            cmd.Parameters.AddWithValue("@FSID", gf_GetCorrectFSID(lsProj) & "")
            cmd.Parameters.AddWithValue("@ActivityID", lsAC)
            cmd.Parameters.AddWithValue("@GroupActivityID", lsAC)
            cmd.Parameters.AddWithValue("@EmployeeID", lsEmp)
            cmd.Parameters.AddWithValue("@GroupEmployeeID", lsEmp)
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(loFS)
            End Using
        End Using
        ' The employee's rates are the starting point; isSub is copied whichever branch follows.
        If loEmp.Rows.Count > 0 Then
            ldBR = Val(loEmp.Rows(0)("EmpBillRate") & "")
            ldCR = Val(loEmp.Rows(0)("EmpCostRate") & "")
            pRow("isSub") = Val(loEmp.Rows(0)("IsSub") & "")
        End If
        ' With no fee schedule match, the activity's rates replace the employee's only when the
        ' project's ACRateSwitch is nonzero. Even then a zero activity rate keeps the employee
        ' rate.
        If loFS.Rows.Count = 0 Then
            If loProj.Rows.Count > 0 AndAlso CInt(loProj.Rows(0)("ACRateSwitch") & "0") <> 0 AndAlso loAC.Length > 0 Then
                If Val(loAC(0)("AC_BillRate") & "") <> 0 Then ldBR = Val(loAC(0)("AC_BillRate") & "")
                If Val(loAC(0)("AC_CostRate") & "") <> 0 Then ldCR = Val(loAC(0)("AC_CostRate") & "")
            End If
        Else
            ' Only the first matching fee schedule row is used.
            Dim loFSRow As DataRow = loFS.Rows(0)
            Dim ldOT As Double = Val(loFSRow("FSOTMulti") & "")
            Dim ldFSCost As Double = Val(loFSRow("FSCostRate") & "")
            ' This branch applies when the schedule gives a bill rate, or when the entry is
            ' overtime and the row has an overtime multiplier. Example: FSBillRate 0, overtime,
            ' multiplier 1.5, EmpBillRate 100 gives a bill rate of 150; with FSCostRate 0 and
            ' EmpOTCostRate 40, the cost rate is 60.
            If Val(loFSRow("FSBillRate") & "") <> 0 Or (lbOT And ldOT <> 0) Then
                ldBR = Val(loFSRow("FSBillRate") & "")
                If ldBR = 0 Then ldBR = Val(loFSRow("EmpBillRate") & "")
                If ldFSCost <> 0 Then ldCR = ldFSCost
                If lbOT And ldOT <> 0 Then
                    ldBR = ldBR * ldOT
                    If ldFSCost = 0 Then ldFSCost = Val(loFSRow("EmpOTCostRate") & "")
                    If ldFSCost <> 0 Then ldCR = ldFSCost * ldOT
                End If
            Else
                ' Without a schedule bill rate, a markup scales the bill rate: 100 × 1.2 = 120.
                ' Failing that, a direct multiplier scales the cost rate: 40 × 2.5 = 100. With
                ' neither, the employee's bill rate stays.
                If (loFSRow("FSBRMarkup") & "") <> "" Then
                    ldBR = Val(loFSRow("EmpBillRate") & "") * Val(loFSRow("FSBRMarkup") & "")
                ElseIf (loFSRow("FSDirectMulti") & "") <> "" Then
                    ldBR = Val(loFSRow("EmpCostRate") & "") * Val(loFSRow("FSDirectMulti") & "")
                End If
                If ldFSCost <> 0 Then ldCR = ldFSCost
            End If
        End If
        pRow("TEBillRate") = ldBR
        pRow("TECostRate") = ldCR
        ' Taxes and billable follow the activity; overhead and marketing time is never billable.
        Dim lbExempt As Boolean = gf_IsProjectTaxExempted(lsProj)
        For i As Integer = 1 To 3
            ' If() short-circuits, unlike IIf, so loAC(0) is not touched when the activity was not
            ' found.
            pRow("TETax" & i) = If(lbExempt Or loAC.Length = 0, 0, Val(loAC(0)("Tax" & i & "_Rate") & ""))
        Next
        ' Billable is stored as -1 and non-billable as 0, the same -1/0 convention as the other
        ' flags.
        pRow("TEBill") = IIf(loAC.Length > 0 AndAlso CInt(loAC(0)("ActivityBillable") & "0") <> 0, -1, 0)
        If loProj.Rows.Count > 0 Then
            pRow("ProjectName") = loProj.Rows(0)("ProjectName")
            Dim lsType As String = (loProj.Rows(0)("ProjectConType") & "").ToUpper.Trim
            ' This overrides even a billable activity.
            If lsType = "OVERHEAD" Or lsType = "MARKETING" Then pRow("TEBill") = 0
        End If
    End Sub

    ''' <summary>
    ''' Saves the added and changed entries. An entry needs an employee, a project and an activity,
    ''' as the timer requires; a new or moved entry takes its rates anew, and one whose project
    ''' approves time automatically is posted at once.
    ''' </summary>
    Friend Function fp_SaveTE() As Boolean
        Dim loTable As DataTable = dsTC.Tables("dataTESch")
        ' Commits the cell being edited into its row; without this the last edit would be missed
        ' by HasChanges and not saved.
        gridTE.UpdateData()
        ' Checks the whole DataSet, though only the entry table is edited.
        If Not loTable.DataSet.HasChanges Then Return True
        Try
            For Each loRow As DataRow In loTable.Rows
                ' Deleted rows skip the checks and still reach Update below.
                If loRow.RowState <> DataRowState.Added And loRow.RowState <> DataRowState.Modified Then Continue For
                ' The first incomplete row stops the whole save, before anything is written; every
                ' change stays pending. Only the three IDs are checked, although the message also
                ' names the rates.
                If (loRow("EmployeeID") & "").Trim = "" Or (loRow("ProjectID") & "").Trim = "" Or (loRow("ActivityID") & "").Trim = "" Then
                    MessageBox.Show("" & gs_Employee_CusLabels(0) & ", " & gs_Project_CusLabels(0) & ", " & gs_ActivityCode_CusLabels(0) & ", Bill Rate and Cost Rate " & vbCrLf & "must be entered before a Time entry can be logged.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
                If Not IsDate(loRow("TEDate")) Then loRow("TEDate") = Today
                ' Example: with a limit of 365, an entry dated 400 days back is refused. Future
                ' dates give a negative difference and pass.
                If Not fbAllowBeyondSysTime AndAlso DateDiff(DateInterval.Day, CDate(loRow("TEDate")), Now) > fi_TEDateLimit Then
                    MsgBox("You cannot use a date older than " & fi_TEDateLimit & " days", MsgBoxStyle.Information, "Security Message")
                    Return False
                End If
                ' Rates are recomputed only for new rows and rows whose employee, project,
                ' activity or overtime flag differs from the loaded value.
                If loRow.RowState = DataRowState.Added OrElse ff_Moved(loRow) Then fp_SetRates(loRow)
                ' aHours follows TEHours when it is empty or when the hours changed.
                If IsDBNull(loRow("aHours")) OrElse ff_Changed(loRow, "TEHours") Then loRow("aHours") = loRow("TEHours")
                ' Defaults come after the rates, so the auto-approval lookup sees the final
                ' project.
                If loRow.RowState = DataRowState.Added Then fp_NewTEDefaults(loRow)
                ' The timestamp is stored in UTC.
                loRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            Next
            ' OverwriteChanges makes the generated UPDATE and DELETE match on the key only, so a
            ' row changed by someone else since loading is overwritten without a concurrency
            ' error.
            If fo_CmdBuilder Is Nothing Then fo_CmdBuilder = New OleDbCommandBuilder(daTEUpdate) With {.ConflictOption = ConflictOption.OverwriteChanges}
            daTEUpdate.SelectCommand.Connection = cnGlobal
            ' Logs each added or changed row before writing. Deletions are logged in
            ' cmdDelete_Click, where the row's values can still be read.
            For Each loRow As DataRow In loTable.GetChanges().Rows
                If loRow.RowState <> DataRowState.Deleted Then WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Time Entry ~" & Chr(246) & "~" & IIf(loRow.RowState = DataRowState.Added, "New", "Modify") & "~" & Chr(246) & "~" & loRow("TEDate") & ":" & loRow("EmployeeID") & ":" & loRow("ProjectID") & ":" & loRow("ActivityID") & ":" & loRow("TEHours"))
            Next
            ' Sends inserts, updates and deletes in one call. An exception leaves the rows pending
            ' and returns False.
            daTEUpdate.Update(loTable)
            fp_EnableTools()
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A new entry is unbilled, its flags off; it is posted at once when its project approves time
    ''' automatically, as the timer posts it.
    ''' </summary>
    Friend Shared Sub fp_NewTEDefaults(ByVal pRow As DataRow)
        ' "N" is the not-billed status; "P" marks billed entries elsewhere.
        pRow("TEBillStatus") = "N"
        If IsDBNull(pRow("TEMemoExists")) Then pRow("TEMemoExists") = 0
        ' Only empty flags become 0, so values carried over by a paste are kept.
        For Each lsCol As String In New String() {"TEOT", "TEXtraWork", "TEFlag1", "TEFlag2", "TEFlag3", "TECompTime", "TETaxFlag"}
            If IsDBNull(pRow(lsCol)) Then pRow(lsCol) = 0
        Next
        ' A missing project gives "" from ff_Scalar, and any value other than "-1" leaves the
        ' entry unposted.
        If ff_Scalar("SELECT AutoApproveTE FROM Project WHERE ProjectID = ?;", pRow("ProjectID")) = "-1" Then
            pRow("TEPosted") = -1
            ' Status 2 marks the entry as auto-approved.
            pRow("ApprovalStatus") = 2
        Else
            pRow("TEPosted") = 0
        End If
    End Sub

    Private Function ff_Changed(ByVal pRow As DataRow, ByVal pCol As String) As Boolean
        ' Only Modified rows have an original version to compare; an added row counts as
        ' unchanged.
        If pRow.RowState <> DataRowState.Modified Then Return False
        ' Object.Equals compares boxed values, so DBNull against DBNull counts as unchanged.
        Return Not Object.Equals(pRow(pCol, DataRowVersion.Original), pRow(pCol, DataRowVersion.Current))
    End Function

    Private Function ff_Moved(ByVal pRow As DataRow) As Boolean
        ' Any one of the four changes counts as a move and triggers new rates.
        Return ff_Changed(pRow, "EmployeeID") Or ff_Changed(pRow, "ProjectID") Or ff_Changed(pRow, "ActivityID") Or ff_Changed(pRow, "TEOT")
    End Function

    ''' <summary>Offers to save changed entries; False when the user cancels.</summary>
    Private Function fp_CheckForChanges() As Boolean
        ' With no entry table yet, or no pending edits, the caller can go on without asking.
        If dsTC.Tables("dataTESch") Is Nothing OrElse Not dsTC.HasChanges Then Return True
        Select Case MessageBox.Show("Save changes to " & Me.Text & "?", gs_BQAPPName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case System.Windows.Forms.DialogResult.Yes : Return fp_SaveTE()
            ' No discards every pending edit in the entry table.
            Case System.Windows.Forms.DialogResult.No : dsTC.Tables("dataTESch").RejectChanges() : Return True
            ' Cancel, or closing the box, returns False, and the caller then aborts.
            Case Else : Return False
        End Select
    End Function

    ''' <summary>Deletes the selected entries after asking; billed entries stay.</summary>
    Friend Sub cmdDelete_Click(Optional ByVal pAsk As Boolean = True)
        Dim loRows As List(Of DataRow) = ff_SelectedRows()
        ' Does nothing when no rows are selected or the user lacks the delete right.
        If loRows.Count = 0 Or Not fbAllowDelete Then Exit Sub
        ' The default button is No, and pAsk False deletes without asking.
        If pAsk AndAlso MessageBox.Show("Are you sure you want to delete the selected " & gs_TimeEntry_CusLabels(0) & "(s)?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        For Each loRow As DataRow In loRows
            ' Billed rows are skipped one by one, each with its own message; the other rows are
            ' still deleted.
            If (loRow("TEBillStatus") & "") = "P" Then
                MessageBox.Show("A billed " & gs_TimeEntry_CusLabels(0) & " cannot be deleted.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Continue For
            End If
            ' Logged before Delete, because a deleted row's current values can no longer be read.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Time Entry ~" & Chr(246) & "~Delete~" & Chr(246) & "~" & loRow("TEDate") & ":" & loRow("EmployeeID") & ":" & loRow("ProjectID") & ":" & loRow("ActivityID") & ":" & loRow("TEHours"))
            loRow.Delete()
        Next
        ' Deletions are saved at once.
        fp_SaveTE()
    End Sub

    Private Sub cmdCopy_Click()
        ' The list holds the same DataRow objects the grid shows.
        fo_Copied = ff_SelectedRows()
        ' Shared flag, cleared again when this form closes.
        fbTEsCoppied = fo_Copied.Count > 0
        fp_EnableTools()
    End Sub

    ''' <summary>Pastes the copied entries as new ones, with the date, project or employee the dialog sets.</summary>
    Private Sub cmdPaste_Click()
        ' Does nothing with nothing copied or without the add right.
        If fo_Copied.Count = 0 Or Not fbAllowAddNew Then Exit Sub
        Dim dlg As New frmTimeEntryDialog
        dlg.DialogType = "TEPASTE"
        dlg.fi_TEDateLimit = fi_TEDateLimit
        dlg.fbAllowBeyondSysTime = fbAllowBeyondSysTime
        dlg.ShowDialog(Me)
        If Not dlg.OKClicked Then Exit Sub
        Dim loEmps As New List(Of String)
        ' The group option pastes one copy per member, so an empty group pastes nothing at all.
        If dlg.chkPasteEG.Checked And dlg.cmbPasteEG.Text.Trim <> "" Then
            For Each loEG As DataRow In ff_Table("SELECT EmployeeID FROM EmployeeGroupDetail WHERE EGID = ?;", dlg.cmbPasteEG.Text.Trim).Rows
                loEmps.Add(loEG("EmployeeID") & "")
            Next
        ElseIf dlg.chkPasteEmpID.Checked Then
            loEmps.Add(dlg.cmbPasteEmpID.Text.Trim)
        Else
            ' A single "" keeps each source row's own employee.
            loEmps.Add("")
        End If
        For Each loSource As DataRow In fo_Copied
            If loSource.RowState = DataRowState.Deleted Or loSource.RowState = DataRowState.Detached Then Continue For
            For Each lsEmp As String In loEmps
                Dim loRow As DataRow = dsTC.Tables("dataTESch").NewRow()
                ' Only these columns carry over. Rates, taxes, billed status and posting are left
                ' for fp_SaveTE, which treats every pasted row as new.
                For Each lsCol As String In New String() {"EmployeeID", "ProjectID", "ActivityID", "TEHours", "aHours", "TEDescription", "TEDate", "TEOT", "TEXtraWork", "TEMemo", "TEMemoExists", "TEFlag1", "TEFlag2", "TEFlag3"}
                    loRow(lsCol) = loSource(lsCol)
                Next
                loRow("TEID") = Guid.NewGuid
                If lsEmp <> "" Then loRow("EmployeeID") = lsEmp
                If dlg.chkPasteProjID.Checked Then loRow("ProjectID") = dlg.cmbPasteProjID.Text.Trim
                ' The fixed date is applied first, then any shift. Example: the 10th, plus 7 days,
                ' minus 2 days gives the 15th.
                If dlg.chkPasteDate.Checked Then loRow("TEDate") = dlg.calPasteDate.Value.Date
                If dlg.chkIncrTE.Checked Then loRow("TEDate") = CDate(loRow("TEDate")).AddDays(Val(dlg.txtIncrDay.Text))
                If dlg.chkDecr.Checked Then loRow("TEDate") = CDate(loRow("TEDate")).AddDays(-Val(dlg.txtDecr.Text))
                dsTC.Tables("dataTESch").Rows.Add(loRow)
            Next
        Next
        ' If one pasted row fails the save checks, all the pasted rows stay pending in the grid.
        fp_SaveTE()
    End Sub

    ''' <summary>Applies the values the Change dialog sets to the selected entries.</summary>
    Private Sub cmdChange_Click()
        Dim loRows As List(Of DataRow) = ff_SelectedRows()
        ' Does nothing when no rows are selected or the user lacks the update right.
        If loRows.Count = 0 Or Not fbAllowUpdate Then Exit Sub
        Dim dlg As New frmTimeEntryDialog
        dlg.DialogType = "CHANGE"
        dlg.ShowDialog(Me)
        If Not dlg.OKClicked Then Exit Sub
        For Each loRow As DataRow In loRows
            ' Billed entries are skipped without a message.
            If (loRow("TEBillStatus") & "") = "P" Then Continue For
            If dlg.chkChDate.Checked Then loRow("TEDate") = dlg.cmbChDate.Value.Date
            If dlg.chkChProjID.Checked Then loRow("ProjectID") = dlg.cmbChProj.Text.Trim
            If dlg.chkChEmp.Checked Then loRow("EmployeeID") = dlg.cmbChEmp.Text.Trim
            If dlg.chkChAC.Checked Then loRow("ActivityID") = dlg.cmbChAC.Text.Trim
            If dlg.chkSetOT.Checked Then loRow("TEOT") = IIf(dlg.optOTY.Checked, -1, 0)
            ' Rates are recomputed here, before the typed rates below, so typed rates replace the
            ' computed ones on the row.
            If ff_Moved(loRow) Then fp_SetRates(loRow)
            If dlg.chkChBR.Checked Then loRow("TEBillRate") = Val(dlg.txtBillRate.Text)
            If dlg.chkChCR.Checked Then loRow("TECostRate") = Val(dlg.txtCostRate.Text)
            If dlg.chkChDesc.Checked Then loRow("TEDescription") = dlg.txtDesc.Text
            If dlg.chkSetBillable.Checked Then loRow("TEBill") = IIf(dlg.optBillableY.Checked, -1, 0)
            If dlg.chkSetXtra.Checked Then loRow("TEXtraWork") = IIf(dlg.optXtraY.Checked, -1, 0)
            If dlg.chkSetPost.Checked Then loRow("TEPosted") = IIf(dlg.optPostY.Checked, -1, 0)
            If dlg.chkSetBilledStatus.Checked Then loRow("TEBillStatus") = IIf(dlg.optBilledStatusY.Checked, "P", "N")
            If dlg.chkChTax1.Checked Then loRow("TETax1") = Val(dlg.txtTax1.Text)
            If dlg.chkChTax2.Checked Then loRow("TETax2") = Val(dlg.txtTax2.Text)
            If dlg.chkChTax3.Checked Then loRow("TETax3") = Val(dlg.txtTax3.Text)
            If dlg.chkSetFlag1.Checked Then loRow("TEFlag1") = IIf(dlg.optFlag1Y.Checked, -1, 0)
            If dlg.chkSetFlag2.Checked Then loRow("TEFlag2") = IIf(dlg.optFlag2Y.Checked, -1, 0)
            If dlg.chkSetFlag3.Checked Then loRow("TEFlag3") = IIf(dlg.optFlag3Y.Checked, -1, 0)
            If dlg.chkUpDown.Checked Then
                ' An empty entry counts as "0".
                Dim lsWUD As String = IIf(dlg.txtWUDPercentage.Text.Trim = "", "0", dlg.txtWUDPercentage.Text.Trim)
                ' A percentage writes the amount up or down by that much; an amount spreads over the hours.
                If lsWUD.EndsWith("%") Then
                    ' A percentage becomes a factor: "10%" gives 1.10 and "-5%" gives 0.95.
                    loRow("WUD") = 1 + Val(lsWUD.TrimEnd("%"c)) / 100
                ElseIf Val(loRow("TEHours") & "") * Val(loRow("TEBillRate") & "") <> 0 Then
                    ' An amount is spread over the entry's value: 8 hours × 100 = 800, so "200"
                    ' gives 1 + 200/800 = 1.25. Zero hours or a zero rate leaves WUD unchanged,
                    ' which avoids a division by zero.
                    loRow("WUD") = 1 + Val(lsWUD) / (Val(loRow("TEHours") & "") * Val(loRow("TEBillRate") & ""))
                End If
            End If
        Next
        fp_SaveTE()
    End Sub

    Private Sub cmdMemo_Click()
        If gridTE.ActiveRow Is Nothing Then Exit Sub
        ' Records this screen as the caller before the memo form opens.
        gs_MemoCall = "FRMTIMECARD"
        With frmTimeCardMemo.DefInstance
            Try
                ' The memo is tried as RTF first; if that assignment throws, it is shown as plain
                ' text.
                .txtMemo.Rtf = gridTE.ActiveRow.Cells("TEMemo").Text & ""
            Catch ex As Exception
                .txtMemo.Text = gridTE.ActiveRow.Cells("TEMemo").Text & ""
            End Try
            ' In non-MDI mode the memo shows in the taskbar; otherwise it joins this form's MDI
            ' parent.
            If gb_NonMdi Then .ShowInTaskbar = True Else .MdiParent = Me.MdiParent
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kNew" : cmdNew_Click()
            Case "kSave" : fp_SaveTE()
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
    Private Sub fp_AutoRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.SelectedIndexChanged, cmbTimeFrame.SelectedIndexChanged, cmbEmp.ValueChanged, cmbProj.ValueChanged
        ' Nothing happens while the form is hidden, such as during subInitializeForm, or when the
        ' auto refresh toggle is off.
        If Not Me.Visible OrElse Not CType(TB.Tools("kAutoRefresh"), StateButtonTool).Checked Then Exit Sub
        cmdRefresh_Click()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        cmdRefresh_Click()
    End Sub

    Private Sub gridTE_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTE.InitializeLayout
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "TEDate", "EmployeeID", "ProjectID", "ActivityID", "TEDescription", "TEHours", "TEBillRate", "TECostRate", "TEBill", "TEOT", "TEPosted", "ApprovalStatus", "TEBillStatus", "InvNo")
        ' These columns cannot be edited in the grid; they change through the Change dialog or on
        ' save.
        For Each lsCol As String In New String() {"TEBillRate", "TECostRate", "TEPosted", "ApprovalStatus", "TEBillStatus", "InvNo"}
            e.Layout.Bands(0).Columns(lsCol).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Next
        e.Layout.Bands(0).Columns("InvNo").Hidden = True
        e.Layout.Bands(0).Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0)
        e.Layout.Bands(0).Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0)
        e.Layout.Bands(0).Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0)
    End Sub

    Private Sub frmTimeCard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled when the user cancels the save prompt or the save fails.
        If Not fp_CheckForChanges() Then
            e.Cancel = True
            Exit Sub
        End If
        ' Saved here for subInitializeForm to restore through ff_Pref the next time the screen
        ' opens.
        GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBVIEWBY", cmbViewBy.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBTIMEFRAME", cmbTimeFrame.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBEMP", cmbEmp.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBPROJ", cmbProj.Text)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "DATEFROM", dateFrom.Value.ToShortDateString)
        GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "DATETO", dateTo.Value.ToShortDateString)
        ' The form closes without keeping the copied rows' availability flag set.
        fbTEsCoppied = False
    End Sub

End Class
