Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

#Region "Lists"
    ''' <summary>Puts the "_Add New ..." row first in a list that lacks it.</summary>
    Private Sub fp_AddNewRow(ByVal pTable As DataTable, ByVal pKey As String)
        ' Only row 0 is checked. Appending "" turns a DBNull key into "", so a null key compares
        ' without throwing. An empty table always gets the row, and a list where the marker sits
        ' at any other position gets a second one at the top.
        If pTable.Rows.Count > 0 AndAlso CStr(pTable.Rows(0)(pKey) & "") = "_Add New ..." Then Exit Sub
        ' NewRow gives a row with the table's columns; only the key is set, and every other column
        ' keeps its column default.
        Dim lo_Row As DataRow = pTable.NewRow()
        lo_Row(pKey) = "_Add New ..."
        pTable.Rows.InsertAt(lo_Row, 0)
    End Sub

    ''' <summary>
    ''' The project combos, from the project query InitializeForm builds, and the project list of
    ''' the filter panel.
    ''' </summary>
    Private Sub fp_PopulateProjectCombo()
        ' The statement is built from index 3 of the four fs_ arrays, so those four pieces must
        ' join into one complete query.
        f_daCommon.SelectCommand.CommandText = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"
        ' Clearing keeps the rows of a reload from being added after the old ones. On the first
        ' call the table does not exist yet, and Fill creates it.
        If f_dsCommon.Tables("Project") IsNot Nothing Then f_dsCommon.Tables("Project").Clear()
        f_daCommon.Fill(f_dsCommon, "Project")
        ' The marker row is added again after every fill, since Clear removed the earlier one.
        fp_AddNewRow(f_dsCommon.Tables("Project"), "ProjectID")
        dvProj = New DataView(f_dsCommon.Tables("Project"))
        ' Binding happens only once. Later calls refill the same table object in place, so this
        ' combo and the first view given to cmbDefaultProj still see the new rows although dvProj
        ' is replaced.
        If cmbProj.DataSource Is Nothing Then cmbProj.DataSource = f_dsCommon.Tables("Project")
        If cmbDefaultProj.DataSource Is Nothing Then cmbDefaultProj.DataSource = dvProj
        ' The filter grid gets its own table from cnGlobal, without the marker row. The NULL test
        ' is needed because NULL <> 'Completed' is not true in SQL. For example, a status of
        ' 'Active' or NULL is listed, while 'Hold' is not. The five columns are the ones
        ' fp_ProjComboIntializeLay lays out.
        gridProject.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName, ClientID, FSID, BudgetID FROM Project WHERE (ProjectStatus <> 'Completed' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Hold' AND ProjectStatus <> 'Main') OR ProjectStatus IS NULL ORDER BY ProjectID;", cnGlobal)
    End Sub

    Private Sub fp_PopulateGridPG()
        ' IsInActive IS NULL is tested separately because a NULL never passes <> -1.
        gridPG.DataSource = gf_GetDataTable("SELECT PGID, PGName FROM ProjectGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY PGID;", cnGlobal)
    End Sub

    ''' <summary>The employee combo, from the employee query InitializeForm builds, and the filter list.</summary>
    Private Sub fp_PopulateEmpCombo()
        f_daCommon.SelectCommand.CommandText = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
        If f_dsCommon.Tables("Emp") IsNot Nothing Then f_dsCommon.Tables("Emp").Clear()
        f_daCommon.Fill(f_dsCommon, "Emp")
        fp_AddNewRow(f_dsCommon.Tables("Emp"), "EmployeeID")
        dvEmp = New DataView(f_dsCommon.Tables("Emp"))
        If cmbEmp.DataSource Is Nothing Then cmbEmp.DataSource = f_dsCommon.Tables("Emp")
        ' gridEmployee_InitializeLayout captions columns 0 to 2 by position, so this column order
        ' must stay ID, last name, first name.
        gridEmployee.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpLName, EmpFName, IsSub FROM Employee WHERE Status = 'Active' OR Status IS NULL ORDER BY EmployeeID;", cnGlobal)
    End Sub

    Private Sub fp_PopulateGridEG()
        gridEG.DataSource = gf_GetDataTable("SELECT EGID, EGName FROM EmployeeGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY EGID;", cnGlobal)
    End Sub

    ''' <summary>The activity combos, on the activities InitializeForm loaded, and the filter list.</summary>
    Private Sub fp_PopulateActivityCombo()
        ' No query runs here. The "AC" table must already be in f_dsCommon before this call.
        fp_AddNewRow(f_dsCommon.Tables("AC"), "ActivityID")
        dvAC = New DataView(f_dsCommon.Tables("AC"))
        If cmbAC.DataSource Is Nothing Then cmbAC.DataSource = f_dsCommon.Tables("AC")
        If cmbDefaultAC.DataSource Is Nothing Then cmbDefaultAC.DataSource = dvAC
        ' This test differs from the group queries. A row with IsInActive = 1 is left out here,
        ' but it would pass the <> -1 test used for the groups.
        gridActivity.DataSource = gf_GetDataTable("SELECT ActivityID, ActivityDescription FROM Activity WHERE IsInActive = 0 OR IsInActive IS NULL ORDER BY ActivityID;", cnGlobal)
    End Sub

    Private Sub fp_populateGridAG()
        gridAG.DataSource = gf_GetDataTable("SELECT AGID, AGDesc FROM ActivityGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY AGID;", cnGlobal)
    End Sub

    ''' <summary>
    ''' Reloads the lists when projects, employees or activities changed elsewhere after this
    ''' screen last loaded them.
    ''' </summary>
    Private Sub fp_AutoRefreshData()
        ' The first call after a load only ends the loading state. It returns before the Try, so
        ' f_dtLastRefreshed is not stamped on this path. The same flag mutes chkShowVendors and
        ' chkFilterStatus while it is set.
        If blnIsLoading Then
            blnIsLoading = False
            Exit Sub
        End If
        Try
            ' A newer timestamp on any one list triggers the reload. For example, a last refresh
            ' at 10:00 with g_dtEmployee at 10:05 reloads.
            If f_dtLastRefreshed < g_dtProject OrElse f_dtLastRefreshed < g_dtEmployee OrElse f_dtLastRefreshed < g_dtActivity Then
                ' The three combo texts are saved before ff_FilterPanelString runs and written
                ' back after it, so the current picks stay in place.
                Dim ls_Proj As String = cmbProj.Text, ls_Emp As String = cmbEmp.Text, ls_AC As String = cmbAC.Text
                fsFilterPanelString = ff_FilterPanelString()
                cmbProj.Text = ls_Proj : cmbEmp.Text = ls_Emp : cmbAC.Text = ls_AC
            End If
        Catch ex As Exception
        Finally
            ' The time is stamped even when the reload throws and the Catch swallows the error. A
            ' failed reload therefore waits until a global timestamp moves past this time again.
            f_dtLastRefreshed = Now
        End Try
    End Sub
#End Region

#Region "Time entry"
    ''' <summary>
    ''' With the employee's automatic overtime on, the hours of a new entry past his daily, weekly
    ''' or comp-time limit are split off into an entry of their own, marked overtime or comp time.
    ''' </summary>
    Private Sub fp_CheckOT(ByVal pEmployeeID As Object, ByVal pRow As DataRow, ByVal pDayOfWeek As Integer, ByRef pOT As Boolean, ByVal pNewRow As DataRow)
        Dim lb_SelfSplit, lb_OTD, lb_OTW, lb_CT, lb_Added As Boolean
        Dim ld_Split, ld_Daily, ld_Weekly, ld_Comp As Double
        ' Appending "0" makes DBNull read as 0 and any other digit string nonzero. For example,
        ' DBNull gives "0", which is 0, and 1 gives "10". Entries already marked overtime are
        ' never split again.
        If CInt(pRow("TEOT") & "0") <> 0 Then Exit Sub
        Dim ld_Hours As Double = CDbl(pRow("TEHours"))
        ' gp_SplitTE fills the ByRef flags and amounts; ld_Split is the part of ld_Hours to move
        ' out.
        gp_SplitTE(CDate(pRow("TEDate")), CStr(pEmployeeID), False, ld_Hours, lb_SelfSplit, ld_Split, lb_OTD, lb_OTW, lb_CT, ld_Daily, ld_Weekly, ld_Comp)
        ' A split needs at least one limit flag, and a split strictly between 0 and the hours. For
        ' example, 8 hours with a split of 2 goes on, while a split of 0 or 8 stops here. On any
        ' exit pOT is left as the caller passed it.
        If Not (lb_OTD Or lb_OTW Or lb_CT) OrElse ld_Split <= 0 OrElse ld_Split >= ld_Hours Then Exit Sub
        ' The new row keeps the hours below the limit: 8 - 2 = 6. Both TEHours and aHours carry
        ' that value.
        pNewRow("TEHours") = ld_Hours - ld_Split
        pNewRow("aHours") = ld_Hours - ld_Split
        ' Daily and weekly overtime are merged into one flag, and comp time goes separately.
        ' lb_Added, passed back through pOT, reports whether the split entry was added.
        gp_SplitTimeEntry(lb_OTD Or lb_OTW, lb_CT, ld_Split, pNewRow, f_dsTimeEntry, "TimeEntry", lb_Added)
        pOT = lb_Added
    End Sub

    ''' <summary>A project that is tax exempt takes no tax on its time.</summary>
    Private Sub lp_NoTaxValue()
        ' AndAlso skips the exemption lookup when no project is chosen.
        Dim lb_Exempt As Boolean = cmbProj.Text.Trim <> "" AndAlso gf_IsProjectTaxExempted(cmbProj.Text.Trim)
        If lb_Exempt Then
            mskTax1.Text = "0.00" : mskTax2.Text = "0.00" : mskTax3.Text = "0.00"
        End If
        ' Only an exempt project writes 0.00. Switching back to a taxable project re-enables the
        ' boxes but keeps whatever values they hold.
        mskTax1.Enabled = Not lb_Exempt : mskTax2.Enabled = Not lb_Exempt : mskTax3.Enabled = Not lb_Exempt
    End Sub

    ''' <summary>Shows what the time so far comes to at the bill rate.</summary>
    Private Sub fp_UpdateShowLabel()
        ' Val reads the leading number and gives 0 for text that is not numeric. Commas are
        ' removed first, because Val stops at a comma. For example, "1.5" and "1,200.00" give 1.5
        ' × 1200 = 1800, shown with DecimalPlaces digits.
        lblShowAmount.Text = FormatCurrency(Val(txtTime.Text) * Val(mskBR.Text.Replace(",", "")), DecimalPlaces)
    End Sub

    Private Sub txtTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime.TextChanged
        fp_UpdateShowLabel()
    End Sub

    ''' <summary>The floating timer panel follows the running time.</summary>
    Private Sub pnlTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTime.TextChanged
        fp_UpdateTimerControl()
    End Sub

    ''' <summary>Stops the alarm that the beep time set off.</summary>
    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        txtBeep.Text = ""
        txtBeep.ForeColor = SystemColors.WindowText
        cmdReset.Visible = False
    End Sub

    Private Sub txtDesc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDesc.Validating
        ' The text is trimmed before the timer panel is refreshed, so the panel shows the trimmed
        ' text.
        txtDesc.Text = txtDesc.Text.Trim
        fp_UpdateTimerControl()
    End Sub

    ''' <summary>Ctrl+A selects the whole memo.</summary>
    Private Sub txtMemo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemo.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.A Then
            txtMemo.SelectAll()
            ' Marking the key handled stops the control's own handling of Ctrl+A after the whole
            ' memo is selected.
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Chime and window"
    ''' <summary>While the timer runs, the chime sounds every so many minutes (txtChime).</summary>
    Private Sub chkChime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChime.CheckedChanged
        ' gb_Chime is read by chimeTimer_Tick. Calling txtChime_Leave reapplies the interval and
        ' turns chimeTimer on or off to match the new state.
        gb_Chime = chkChime.Checked
        txtChime_Leave(txtChime, EventArgs.Empty)
        ' CInt of a Boolean gives -1 for True and 0 for False; that number is what gets stored.
        gf_SaveRegSetting("BQ90", Me.Name, "chkChime", CInt(chkChime.Checked))
    End Sub

    Private Sub txtChime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChime.Leave
        Dim li_Minutes As Integer = CInt(Val(txtChime.Text))
        ' Blank text, text that is not numeric, zero and negatives all fall back to 15. For
        ' example, "abc" gives 0, which becomes 15.
        If li_Minutes <= 0 Then li_Minutes = 15
        txtChime.Text = CStr(li_Minutes)
        ' Minutes are turned into milliseconds. For example, 20 minutes gives 1,200,000.
        chimeTimer.Interval = li_Minutes * 60000
        chimeTimer.Enabled = gb_Chime
        gf_SaveRegSetting("BQ90", Me.Name, "txtChime", txtChime.Text)
    End Sub

    Private Sub chimeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles chimeTimer.Tick
        ' The chime timer may keep ticking while the main timer is stopped, but it sounds only
        ' while Timer1 runs.
        If gb_Chime AndAlso Timer1.Enabled Then System.Media.SystemSounds.Beep.Play()
    End Sub

    Private Sub chkTopmost_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTopmost.CheckedChanged
        Me.TopMost = chkTopmost.Checked
        gf_SaveRegSetting("BQ90", Me.Name, "chkTopmost", CInt(chkTopmost.Checked))
    End Sub

    Private Sub chkDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefaultAC.CheckedChanged, chkDefaultProj.CheckedChanged
        ' One handler serves both boxes, so both states are saved whichever one changed. The
        ' CheckState values stored are 0, 1 or 2.
        gf_SaveRegSetting("BQ90", Me.Name, "chkDefaultAC", CInt(chkDefaultAC.CheckState))
        gf_SaveRegSetting("BQ90", Me.Name, "chkDefaultProj", CInt(chkDefaultProj.CheckState))
    End Sub

    Private Sub cmbDefault_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDefaultAC.ValueChanged, cmbDefaultProj.ValueChanged
        ' The combos' display text is stored, not their bound value.
        gf_SaveRegSetting("BQ90", Me.Name, "DefaultAC", cmbDefaultAC.Text)
        gf_SaveRegSetting("BQ90", Me.Name, "DefaultProjID", cmbDefaultProj.Text)
    End Sub

    Private Sub Combos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAC.KeyDown, cmbProj.KeyDown, cmbDefaultAC.KeyDown, cmbDefaultProj.KeyDown
        gp_ddkeyup(e, sender, True)
    End Sub

    ''' <summary>After a combo is validated the floating timer panel shows the new choice.</summary>
    Private Sub Combos_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAC.Validated, cmbEmp.Validated, cmbProj.Validated
        fp_UpdateTimerControl()
        fp_UpdateShowLabel()
    End Sub

    Private Sub chkShowVendors_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowVendors.CheckedChanged
        gf_SaveRegSetting("BQ90", Me.Name, "chkShowVendors", CInt(chkShowVendors.CheckState))
        ' The setting is saved even while loading; only the filter rebuild waits until loading is
        ' over.
        If blnIsLoading Then Exit Sub
        fsFilterPanelString = ff_FilterPanelString()
    End Sub
#End Region

#Region "Filters and help"
    ''' <summary>
    ''' Holds the previous tab's key, because the handler below compares the new tab against the tab
    ''' that was left.
    ''' </summary>
    Private fs_LastTabKey As String = ""

    ''' <summary>Leaving the filter tab applies the filters chosen there.</summary>
    Private Sub TabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabControl1.SelectedTabChanged
        ' The filters are rebuilt only on leaving the Filters tab, for example going from Filters
        ' to any other tab.
        If fs_LastTabKey = "Filters" AndAlso e.Tab.Key <> "Filters" Then
            fsFilterPanelString = ff_FilterPanelString()
        End If
        ' Once set, fbFilterTabVisited is never cleared here.
        If e.Tab.Key = "Filters" Then fbFilterTabVisited = True
        fs_LastTabKey = e.Tab.Key
    End Sub

    Private Sub chkFilterStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFilterStatus.CheckedChanged
        ' The kFilters state button on TB is kept in step with the check box.
        CType(TB.Tools("kFilters"), StateButtonTool).Checked = chkFilterStatus.Checked
        ' The rebuild is skipped while a grid's selection is being copied and while the form is
        ' loading.
        If Not fbFilterSelInProgress AndAlso Not blnIsLoading Then fsFilterPanelString = ff_FilterPanelString()
    End Sub

    Private Sub TbrFilter_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles TbrFilter.ToolClick
        Select Case e.Tool.Key
            ' The autofit routine reads kAutofit's Checked itself, so it sees the state after this
            ' click.
            Case "kAutofit" : chkAFCFilter_CheckedChanged()
            Case "kClearAll" : cmdDeselectAll_Click()
        End Select
    End Sub

    ''' <summary>Enter in a filter box applies the filters.</summary>
    Private Sub FilterBoxes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAGSel.KeyPress, txtActivitySel.KeyPress, txtEGsel.KeyPress, txtEmployeeSel.KeyPress, txtPGSel.KeyPress, txtProjectSel.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Marking Enter handled keeps the character out of the filter box.
            e.Handled = True
            fsFilterPanelString = ff_FilterPanelString()
        End If
    End Sub

    Private Sub lnkHelpHowDoI_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpHowDoI.LinkClicked
        cmHowDoI.Show(lnkHelpHowDoI, New Point(3, 15))
    End Sub

    ''' <summary>Each "How do I" item opens its help topic; topics without one open the timer topic.</summary>
    Private Sub MenuItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click, MenuItem2.Click, MenuItem3.Click, MenuItem4.Click, MenuItem5.Click, MenuItem6.Click, MenuItem7.Click, MenuItem8.Click, MenuItem9.Click, MenuItem10.Click
        ' Topic 62 is the default. Only five items override it, so MenuItem1, 3, 5, 6 and 10 all
        ' open 62.
        Dim li_Topic As Short = 62
        If sender Is MenuItem2 Then li_Topic = 145
        If sender Is MenuItem4 Then li_Topic = 93
        If sender Is MenuItem7 Then li_Topic = 144
        If sender Is MenuItem8 Then li_Topic = 284
        If sender Is MenuItem9 Then li_Topic = 143
        mdlDrabevia.gp_ShowHelp(li_Topic, Me)
    End Sub
#End Region

End Class
