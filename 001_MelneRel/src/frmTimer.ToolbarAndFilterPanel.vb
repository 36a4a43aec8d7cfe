' On load, the form restores its toolbar docking, clears any "_add new ..." placeholder left
' selected in the combos, and builds the filter panel. Building the filter refills the employee,
' project and activity tables behind the combos. It also configures spell checking and shows or
' refreshes a timer control form held in the global gi_TimerControlObject. When a combo value
' changes, fp_UpdateTimerControl pushes the current project, activity, description, elapsed time
' and ON/OFF state into that form, keyed by fs_handle. ff_FilterPanelString turns rows selected in
' six filter grids into SQL IN clauses. It rewrites the shared
' fs_Select/fs_From/fs_Where/fs_WhereB/fs_Orderby entries and returns an AND-prefixed TimeEntry
' clause.
#Region " Imports "

Imports System.Data.OleDb
Imports C1.Win.C1Spell

#End Region

Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

#Region " Events "

    ''' <summary>
    ''' Order matters here: the combos are cleaned before ff_FilterPanelString refills their tables,
    ''' and the timer control is launched only after the combos and description hold their current
    ''' values.
    ''' </summary>
    Private Sub frmTimer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' A registry value of "1" sets the main toolbar to the DockedPosition enum value 1. Any
        ' other value, including the default "0", leaves the designer's position in place.
        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then TB.Toolbars(0).DockedPosition = CType(1, Infragistics.Win.UltraWinToolbars.DockedPosition)

        'Make sure that none of the combo have Add new selected
        If cmbAC.Text.ToLower.Trim = "_add new ..." Then
            ' The comparison trims and lowercases, so "_Add New ..." and "_add new ..." both count
            ' as the placeholder row and are blanked rather than kept as a selection.
            cmbAC.Text = ""
        End If
        If cmbEmp.Text.ToLower.Trim = "_add new ..." Then
            cmbEmp.Text = ""
        End If
        If cmbProj.Text.ToLower.Trim = "_add new ..." Then
            cmbProj.Text = ""
        End If

        'Set tabs on form
        gp_SetTabs(TabControl1)
        ' Marks the filter tab as visited before the first filter build. ff_FilterPanelString runs
        ' all three list queries, so the combos get their data here.
        fbFilterTabVisited = True
        ' Keeps the returned TimeEntry clause, for example " AND (TimeEntry.EmployeeID IN('E1')) "
        ' when one employee is selected, or Nothing when no filter grid has a selection.
        fsFilterPanelString = ff_FilterPanelString()

        'show project, worker group images
        '-------------------------------------
        cmdProjectShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
        ' Each FromFile call reads the same bottom.gif again, so every button gets its own Image.
        ' A missing file raises an exception and stops the rest of Load.
        cmdPGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
        cmdEmployeeShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
        cmdEGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
        cmdActivityShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
        cmdAGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))

        'Fix for When the Window changes to ICON.
        Me.WindowState = FormWindowState.Normal

        ' Configures the form-level spell control with one custom dictionary under AppPath. The
        ' underline style and typing-error action are set from raw enum values 3 and 2.
        C1Spell1.CustomDictFilesCount = 1
        C1Spell1.CustomDictFiles(0) = AppPath & "\CustDict.txt"
        C1Spell1.UnderlineStyle = CType(3, C1.Win.C1Spell.UnderlineStyleEnum)
        C1Spell1.UnderlineColor = Color.Blue
        C1Spell1.TypingErrorAction = CType(2, C1.Win.C1Spell.TypingErrorActionEnum)

        g_objAutoComp.Reload()

        'Launch the Timer Control
        'only if needed.. make sure it was'nt launched previously
        '----------------------------------------------------------

        Dim oTimerCtrlFrm As frmTimerControl

        ' The setting defaults to "1", so the timer control is launched unless the registry holds
        ' some other value.
        If Not gf_GetRegSetting("BQ90", "frmTimer", "LAUNCHTIMERCONTROL", "1") = "1" Then
            ' Do Nothing
        Else

            ' gi_TimerControlObject is shared by every timer form. The first form creates and
            ' shows it without adding a row. Later loads reuse it and add a row for this form's
            ' session through fp_AddTimer, with status "OFF" and fs_handle identifying the row.
            If (gi_TimerControlObject Is Nothing) Then

                'Launch it for the First Time
                oTimerCtrlFrm = New frmTimerControl()
                ' Stored before Show so that fp_UpdateTimerControl and later loads find the same
                ' instance.
                gi_TimerControlObject = oTimerCtrlFrm ' To Keep Track of the Form
                oTimerCtrlFrm.Show()
                oTimerCtrlFrm.Refresh()
                ' DoEvents lets the new window paint before this form continues loading.
                System.Windows.Forms.Application.DoEvents()

            Else

                'Just Bring it IN FRONT
                oTimerCtrlFrm = gi_TimerControlObject

                ' Show and Refresh are repeated in this branch because the existing form may be
                ' hidden or behind other windows.
                oTimerCtrlFrm.Show()
                oTimerCtrlFrm.Refresh()
                System.Windows.Forms.Application.DoEvents()

                ' Load it with Current Timing Session 08/26/2015
                ' ----------------------------------------------
                oTimerCtrlFrm.fp_AddTimer(cmbProj.Text, _
                                          cmbAC.Text, _
                                          txtDesc.Text, _
                                          pnlTime.Text, _
                                          "OFF", _
                                          fs_handle)

            End If

            ' The timer control is brought forward first and this form second, so this form ends
            ' up on top.
            oTimerCtrlFrm.BringToFront()
            Me.BringToFront()

        End If

        ' The registry default is CStr(False), which is "False", so CBool yields False and the
        ' autofit button stays unchecked until the setting is saved.
        CType(TbrFilter.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", CStr(False)))

        'sort the comboes
        gp_SortComboFromRegistry2(cmbProj, Me.Name)
        ' Each combo is re-sorted by its own registry setting, keyed by this form's name.
        gp_SortComboFromRegistry2(cmbEmp, Me.Name)
        gp_SortComboFromRegistry2(cmbAC, Me.Name)

        gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.RECORDS_TIME)

        fp_UpdateShowLabel()

        'Bug Track Usage
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)

    End Sub

    Private Sub cmbEmp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmp.ValueChanged
        ' sender is the employee combo itself, so its tooltip always shows the full current text.
        ToolTip1.SetToolTip(sender, cmbEmp.Text)

        'check if the time control is open. then update it
        fp_UpdateTimerControl()
    End Sub

    Private Sub cmbAC_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAC.ValueChanged
        ToolTip1.SetToolTip(sender, cmbAC.Text)
        ' ActiveRow is Nothing when the typed text matches no row; the description is then left
        ' unchanged. Appending "" keeps the assigned value a string.
        If Not cmbAC.ActiveRow Is Nothing Then
            txtDesc.Text = Trim(cmbAC.ActiveRow.Cells("ActivityDescription").Text) & ""
        End If

        'check if the time control is open. then update it
        fp_UpdateTimerControl()
    End Sub

    ''' <summary>
    ''' With pStatus empty, the state sent is "ON" while Timer1 is enabled and "OFF" otherwise; a
    ''' non-empty pStatus is sent as given. fp_UpdateRow locates this form's row by fs_handle. When
    ''' the update leaves the timer grid with no rows, that form is closed and disposed.
    ''' </summary>
    Private Sub fp_UpdateTimerControl(Optional ByVal pStatus As String = "")

        ' No timer control is open, so there is nothing to keep in sync.
        If gi_TimerControlObject Is Nothing Then Exit Sub

        Dim oTimerCtrlFrm As frmTimerControl
        Dim mOnOffStr As String = "OFF"

        ' For example, when a combo changes while Timer1 is running, the call passes no status, so
        ' "ON" is sent.
        If pStatus = String.Empty Then
            'Just use the Global one
            If Timer1.Enabled Then mOnOffStr = "ON"
        Else
            'Update using value
            mOnOffStr = pStatus
        End If

        oTimerCtrlFrm = gi_TimerControlObject

        ' load time control with Current Timing Session 08/26/2015
        ' ----------------------------------------------
        oTimerCtrlFrm.fp_UpdateRow(cmbProj.Text, _
                                   cmbAC.Text, _
                                   txtDesc.Text, _
                                   pnlTime.Text, _
                                   mOnOffStr, _
                                   fs_handle)

        ' Check if this is the last record
        ' --- close the Form
        If oTimerCtrlFrm.gridTimer.Rows.Count <= 0 Then
            ' An empty grid means no timing session remains, so the shared timer form is closed
            ' and disposed here.
            oTimerCtrlFrm.Close()
            oTimerCtrlFrm.Dispose()
            oTimerCtrlFrm = Nothing
        End If

        ' Lets the timer control repaint before the combo event returns.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. Keys not listed here are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kLog"
                cmdLog_Click()
            Case "kClear"
                cmdClear_Click(True)
            Case "kStop"
                cmdStop_Click()
            Case "kStart"
                cmdStart_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kShowMemo"
                ' The memo toggle only acts while the first tab is selected.
                If TabControl1.SelectedTab.Index = 0 Then
                    fp_ShowMemo()
                End If
            Case "kFilters"
                ' Mirrors the state button's Checked value into chkFilterStatus, so the toolbar
                ' button and the checkbox stay in step.
                If CType(CType(TB.Tools, Infragistics.Win.UltraWinToolbars.ToolsCollection).Item("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                    chkFilterStatus.Checked = True
                Else
                    chkFilterStatus.Checked = False
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The button caption serves as the toggle state. "Show &amp;Memo" grows the form to 566 pixels
    ''' and switches the caption, and "Hide &amp;Memo" shrinks it back to 442. Any other caption
    ''' text does nothing, so a caption change elsewhere must keep these exact strings.
    ''' </summary>
    Private Sub fp_ShowMemo()

        Dim mToolCaption As String
        Dim oException As Exception

        mToolCaption = TB.Tools("kShowMemo").SharedProps.Caption

        If mToolCaption = "Show &Memo" Then
            Me.Height = 566
            TB.Tools("kShowMemo").SharedProps.Caption = "Hide &Memo"

            ' Focusing and placing the caret at the end of the memo can fail while the form
            ' resizes; any exception here is swallowed so the toggle still completes.
            Try
                txtMemo.Focus()
                txtMemo.SelectionStart = txtMemo.TextLength
            Catch oException


            End Try

        ElseIf mToolCaption = "Hide &Memo" Then
            Me.Height = 442
            TB.Tools("kShowMemo").SharedProps.Caption = "Show &Memo"
        End If

    End Sub

    Private Sub txtDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.GotFocus
        ' Saves the trimmed description on entry so LostFocus can restore it.
        strDescription = txtDesc.Text.Trim
    End Sub

    Private Sub txtDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.LostFocus
        ' A description left blank or whitespace-only is reverted, for example "Design review"
        ' cleared to "   " goes back to "Design review". The description therefore cannot be
        ' emptied by editing.
        If txtDesc.Text.Trim = "" Then txtDesc.Text = strDescription
    End Sub

    Private Sub mskBR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mskBR.Validating, mskCR.Validating
        ' Handles both rate boxes through the late-bound sender. IsNumeric rejects "12a" and "",
        ' so the first becomes "" and the second stays "". A value such as "45.50" is kept.
        If Not IsNumeric(Trim(sender.Text)) Then sender.Text = ""
    End Sub

    ''' <summary>
    ''' kSpell declares a local C1Spell that hides the form's C1Spell1 field. It gets only the
    ''' custom dictionary, not the underline settings from Load. An empty memo skips the check.
    ''' </summary>
    Private Sub TBSpell_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBSpell.ToolClick

        Select Case e.Tool.Key
            Case "kSpell"
                If txtMemo.Text = "" Then Exit Sub
                Dim C1Spell1 As C1.Win.C1Spell.C1Spell
                C1Spell1 = New C1.Win.C1Spell.C1Spell

                C1Spell1.CustomDictFilesCount = 1
                C1Spell1.CustomDictFiles(0) = AppPath & "\CustDict.txt"

                'Does the form need to be closed before the C1Spell control can focus on the Textbox control?
                Me.TopMost = False
                ' TopMost is dropped during the check and set to True afterwards, whatever its
                ' value was before.
                C1Spell1.CheckControl(txtMemo)
                Me.TopMost = True
                If C1Spell1.BadWordCount > 0 Then
                    MessageBox.Show("Done spell checking. " & C1Spell1.BadWordCount & " typing errors.")
                Else
                    MessageBox.Show("Done spell checking. No spelling errors.")
                End If
            Case Else
                ' All other spell-toolbar keys go to the shared helper, together with this form's
                ' memo, toolbar and font state.
                gp_SpellCheckToolClick(sender, e, txtMemo, TBSpell, fntStyle, ls_fontName, li_fontsize)
        End Select

    End Sub

    ''' <summary>
    ''' Changing the font size or font list in the combos applies the change immediately through the
    ''' matching handlers.
    ''' </summary>
    Private Sub TBSpell_ToolValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles TBSpell.ToolValueChanged

        Select Case e.Tool.Key
            Case "kFontSize"
                'Q. How do you create a tool click event for the ComboBoxTool(Font name, Font Size in this case)FontList and FontSize Combo box FontList Object 
                'A. to fire immediately after an item is selected from the drop down list.
                cmbFontSize_SelectedIndexChanged()
            Case "kFontList"
                cmbFontList_SelectedIndexChanged()

        End Select

    End Sub

    Private Sub txtMemo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseDown
        ' fb_isMouseDown is True only between a mouse press and release inside the memo.
        fb_isMouseDown = True
    End Sub

    Private Sub txtMemo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMemo.MouseUp
        fb_isMouseDown = False
    End Sub
#End Region

#Region " Sub/Functions "
    ''' <summary>
    ''' Builds up to three clause sets from the checked filters that have selected rows. WhereString
    ''' limits the employee query, strProjectLimit the project query, and ActWhereString the
    ''' activity query. TimeEntryWhereString gathers every condition joined by AND. The function
    ''' then rebuilds and runs the employee, project and activity queries into f_dsCommon's Emp,
    ''' Project and AC tables, and returns " AND " plus the TimeEntry clause.
    ''' </summary>
    Private Function ff_FilterPanelString() As String
        Dim NewRow As DataRow
        Dim strFilterString As String
        Dim ii As Integer

        Dim strProjectLimit As String = ""
        Dim WhereString As String = ""
        Dim ActWhereString As String = ""
        Dim TimeEntryWhereString As String = ""
        Dim strTemp As String
        Dim mSQLString As String = ""

            ' And is not short-circuit in VB, so the selected-row count is read even when the
            ' checkbox is off.
            If (chkEmp.CheckState = CheckState.Checked And gridEmployee.Selected.Rows.Count > 0) Then
                ' Any active filter checks chkFilterStatus; nothing in this function clears it.
                chkFilterStatus.CheckState = CheckState.Checked
                WhereString = "(EmployeeID IN("
                TimeEntryWhereString = "(TimeEntry.EmployeeID IN("
                For ii = 0 To gridEmployee.Selected.Rows.Count - 1
                    ' Each ID is trimmed, has its single quotes doubled, and is wrapped in quotes
                    ' with a trailing comma. The Substring call below drops the last comma. IDs A
                    ' and O'B give "(EmployeeID IN('A','O''B')) ".
                    strTemp = "'" & Replace(Trim(gridEmployee.Selected.Rows(ii).Cells("EmployeeID").Value), "'", "''") & "',"
                    WhereString += strTemp
                    TimeEntryWhereString += strTemp
                Next
                WhereString = WhereString.Substring(0, WhereString.Length - 1) & ")) "
                TimeEntryWhereString = TimeEntryWhereString.Substring(0, TimeEntryWhereString.Length - 1) & ")) "
            End If



            ' Activity IDs go to ActWhereString for the activity list. The TimeEntry copy is
            ' joined to earlier conditions with AND.
            If (chkActivity.CheckState = CheckState.Checked And gridActivity.Selected.Rows.Count > 0) Then
                chkFilterStatus.CheckState = CheckState.Checked

                If TimeEntryWhereString.Length > 0 Then TimeEntryWhereString += " AND "
                TimeEntryWhereString += "(TimeEntry.ActivityID IN("
                ActWhereString = "(ActivityID IN("
                For ii = 0 To gridActivity.Selected.Rows.Count - 1
                    strTemp = "'" & Replace(Trim(gridActivity.Selected.Rows(ii).Cells("ActivityID").Value), "'", "''") & "',"
                    ActWhereString += strTemp
                    TimeEntryWhereString += strTemp
                Next
                ActWhereString = ActWhereString.Substring(0, ActWhereString.Length - 1) & ")) "
                TimeEntryWhereString = TimeEntryWhereString.Substring(0, TimeEntryWhereString.Length - 1) & ")) "
            End If


            ' Project IDs go to strProjectLimit, which is later placed inside the project query's
            ' status parentheses.
            If (chkProj.CheckState = CheckState.Checked And gridProject.Selected.Rows.Count > 0) Then
                chkFilterStatus.CheckState = CheckState.Checked

                If TimeEntryWhereString.Length > 0 Then TimeEntryWhereString += " AND "

                strProjectLimit += "( ProjectID IN("
                TimeEntryWhereString += "(TimeEntry.ProjectID IN("
                For ii = 0 To gridProject.Selected.Rows.Count - 1
                    strTemp = "'" & Replace(Trim(gridProject.Selected.Rows(ii).Cells("ProjectID").Value), "'", "''") & "',"
                    strProjectLimit += strTemp
                    TimeEntryWhereString += strTemp
                Next
                strProjectLimit = strProjectLimit.Substring(0, strProjectLimit.Length - 1) & ")) "
                TimeEntryWhereString = TimeEntryWhereString.Substring(0, TimeEntryWhereString.Length - 1) & ")) "
            End If

            ' An employee-group filter adds a subquery over EmployeeGroupDetail. It needs three
            ' closing parentheses, and it is ANDed with any direct employee filter, so both must
            ' match.
            If (chkEG.CheckState = CheckState.Checked And gridEG.Selected.Rows.Count > 0) Then
                chkFilterStatus.CheckState = CheckState.Checked

                If TimeEntryWhereString.Length > 0 Then TimeEntryWhereString += " AND "
                If WhereString.Length > 0 Then WhereString += " AND "

                WhereString += " (EmployeeID IN(SELECT EmployeeGroupDetail.EmployeeID FROM EmployeeGroupDetail "
                WhereString += " WHERE EmployeeGroupDetail.EGID "
                WhereString += " IN ("
                TimeEntryWhereString += " (TimeEntry.EmployeeID IN(SELECT EmployeeGroupDetail.EmployeeID FROM EmployeeGroupDetail "
                TimeEntryWhereString += " WHERE EmployeeGroupDetail.EGID "
                TimeEntryWhereString += " IN ("
                For ii = 0 To gridEG.Selected.Rows.Count - 1
                    ' Group IDs are read from the cell's display Text, while the direct ID filters
                    ' above read the cell Value.
                    strTemp = "'" & gridEG.Selected.Rows(ii).Cells("EGID").Text.Trim.Replace("'", "''") & "',"
                    WhereString += strTemp
                    TimeEntryWhereString += strTemp
                Next
                WhereString = WhereString.Substring(0, WhereString.Length - 1) & "))) "
                TimeEntryWhereString = TimeEntryWhereString.Substring(0, TimeEntryWhereString.Length - 1) & "))) "
            End If

            ' A project-group filter is ANDed into strProjectLimit by means of a
            ' ProjectGroupDetail subquery.
            If (chkPG.CheckState = CheckState.Checked And gridPG.Selected.Rows.Count > 0) Then
                chkFilterStatus.CheckState = CheckState.Checked

                If TimeEntryWhereString.Length > 0 Then TimeEntryWhereString += " AND "
                If strProjectLimit.Length > 0 Then strProjectLimit += " AND "

                strProjectLimit += " (ProjectID IN(SELECT ProjectGroupDetail.ProjectID FROM ProjectGroupDetail "
                strProjectLimit += " WHERE ProjectGroupDetail.PGID "
                strProjectLimit += " IN ("
                TimeEntryWhereString += " (TimeEntry.ProjectID IN(SELECT ProjectGroupDetail.ProjectID FROM ProjectGroupDetail "
                TimeEntryWhereString += " WHERE ProjectGroupDetail.PGID "
                TimeEntryWhereString += " IN ("
                For ii = 0 To gridPG.Selected.Rows.Count - 1
                    strTemp = "'" & gridPG.Selected.Rows(ii).Cells("PGID").Text.Trim.Replace("'", "''") & "',"
                    strProjectLimit += strTemp
                    TimeEntryWhereString += strTemp
                Next
                strProjectLimit = strProjectLimit.Substring(0, strProjectLimit.Length - 1) & "))) "
                TimeEntryWhereString = TimeEntryWhereString.Substring(0, TimeEntryWhereString.Length - 1) & "))) "
            End If

            ' An activity-group filter is ANDed into ActWhereString by means of an
            ' ActivityGroupDetail subquery.
            If (chkAG.CheckState = CheckState.Checked And gridAG.Selected.Rows.Count > 0) Then
                chkFilterStatus.CheckState = CheckState.Checked

                If TimeEntryWhereString.Length > 0 Then TimeEntryWhereString += " AND "
                If ActWhereString.Length > 0 Then ActWhereString += " AND "

                If gridAG.Selected.Rows.Count > 0 Then
                    ActWhereString += " (ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                    ActWhereString += " WHERE ActivityGroupDetail.AGID "
                    ActWhereString += " IN ("
                    TimeEntryWhereString += " (TimeEntry.ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                    TimeEntryWhereString += " WHERE ActivityGroupDetail.AGID "
                    TimeEntryWhereString += " IN ("
                    For ii = 0 To gridAG.Selected.Rows.Count - 1
                        strTemp = "'" & gridAG.Selected.Rows(ii).Cells("AGID").Text.Trim.Replace("'", "''") & "',"
                        ActWhereString += strTemp
                        TimeEntryWhereString += strTemp
                    Next
                    ActWhereString = ActWhereString.Substring(0, ActWhereString.Length - 1) & "))) "
                    TimeEntryWhereString = TimeEntryWhereString.Substring(0, TimeEntryWhereString.Length - 1) & "))) "
                End If
            End If

            ' With no active filters, strFilterString is never assigned, so the function returns
            ' Nothing.
            If TimeEntryWhereString.Trim <> "" Then strFilterString = " AND " & TimeEntryWhereString

            ' When fs_Where(2) is blank, the employee limit becomes the whole WHERE clause.
            ' Otherwise it is appended with AND to the existing clause.
            If WhereString.Trim <> "" Then
                If fs_Where(2).ToString.Trim = "" Then 'use employee .. replace the where clause in the sql string with the limit clause
                    fs_WhereB(2) = " (" & WhereString & ") "
                Else
                    fs_WhereB(2) = " AND (" & WhereString & ") "
                End If

                If fs_Where(2).ToString.Trim = "" Then
                    mSQLString = fs_Select(2) & fs_From(2) & " WHERE " & fs_WhereB(2) & fs_Orderby(2) & ";"
                Else
                    mSQLString = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_WhereB(2) & fs_Orderby(2) & ";"
                End If

            Else
                'user did not selected any Emp from the filter.. so ALL_EMPLOYEES_ID will be used
                fs_Select(2) = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpCostRate*OverheadFactor AS EmpCostRate, EmpBillRate, EmpOTBillRate, EmpOTCostRate*OverheadFactor AS EmpOTCostRate,IsSub "
                ' The default employee query is rebuilt only when no employee filter is active;
                ' filtered calls reuse whatever fs_Select/fs_From/fs_Where(2) already hold.
                fs_From(2) = "FROM Employee "
                ' When gi_TimerSec(3) is 0, only the signed-in user's own active employee row is
                ' loaded. Otherwise all active employees are loaded.
                If gi_TimerSec(3) = 0 Then ' user can enter activities for other employees
                    fs_Where(2) = " WHERE (Employee.Status = 'Active') AND EmployeeID ='" & Replace(gs_UserID, "'", "''") & "' "
                Else
                    fs_Where(2) = "WHERE (Employee.Status = 'Active') "
                End If

                If Not chkShowVendors.Checked Then
                    ' With vendors hidden, rows with isSub = -1 are dropped unless BQUser = -1.
                    fs_Where(2) = fs_Where(2) & " AND (isSub<> -1 or BQUser = -1) "
                End If

                ' A sort setting of "1" orders by EmployeeID and "2" by EmpLName. Any other value
                ' leaves the list unordered.
                strTemp = gf_GetRegSetting("BQ90", Me.Name, "rsEmpSort", "1")

                Select Case strTemp
                    Case "1"
                        fs_Orderby(2) = " ORDER BY EmployeeID "
                    Case "2"
                        fs_Orderby(2) = " ORDER BY EmpLName "
                    Case Else
                        fs_Orderby(2) = ""
                End Select
                mSQLString = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2) & ";"
            End If

            dAdapterGen = Nothing
            ' The adapter is built from the connection string, so Fill opens and closes its own
            ' connection for each query that follows.
            dAdapterGen = New OleDbDataAdapter(mSQLString, gs_ConnectString)

            ' Clearing first stops Fill from appending duplicate rows. If the Emp table does not
            ' exist yet, Fill creates it.
            If Not f_dsCommon.Tables("Emp") Is Nothing Then f_dsCommon.Tables("Emp").Clear()
            dAdapterGen.Fill(f_dsCommon, "Emp")

            ' The "_Add New ..." row is inserted at index 0 after every fill, so it always heads
            ' the combo and is styled as the first row.
            NewRow = f_dsCommon.Tables("Emp").NewRow()
            NewRow("EmployeeID") = "_Add New ..."
            f_dsCommon.Tables("Emp").Rows.InsertAt(NewRow, 0)
            gp_SetFirstRowStyle(cmbEmp, 0, "_Add New ...")


            ' When security is on, the user is not SUPERVISOR and the employee-control skip flag
            ' is off, only projects assigned to the user in EmployeeControl (ControlType 1) are
            ' listed, and strProjectLimit is ignored. Every branch excludes Completed, Inactive,
            ' Hold and Main projects.
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                fs_Select(3) = "SELECT Project.ProjectID,Project.ProjectCode,Project.ProjectPhase, Project.ProjectName,Project.FSID,Project.AutoApproveTE,"
                fs_Select(3) &= " Project.BudgetID,Project.Use_ACfromBudgetOnly,Project.Use_EmpfromBudgetOnly,ACRateSwitch,ProjectConAmt,"
                fs_Select(3) &= " Project.ProjectConType, Project.StopatLimit,Calc_TotalLaborBillAmtWOExtra,Calc_TotNonReimbExpCost,Client.ClientID, Client.ClientLName,Client.ClientFName,Project.FSID2"
                fs_From(3) = " FROM Project INNER JOIN Client ON Project.ClientID = Client.ClientID  "
                fs_Where(3) = " WHERE  (ProjectStatus <> 'Completed' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Hold' and ProjectStatus <> 'Main') "
                fs_Where(3) &= " AND Project.ProjectID IN "
                fs_Where(3) &= " (SELECT ControlID FROM EmployeeControl WHERE ControlType=1 AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
            ElseIf strProjectLimit.Trim <> "" Then
                fs_Select(3) = "SELECT Project.ProjectID,Project.ProjectCode,Project.ProjectPhase, Project.ProjectName,Project.FSID,Project.AutoApproveTE,"
                fs_Select(3) &= " Project.BudgetID,Project.Use_ACfromBudgetOnly,Project.Use_EmpfromBudgetOnly,ACRateSwitch,ProjectConAmt,"
                fs_Select(3) &= " Project.ProjectConType, Project.StopatLimit,Calc_TotalLaborBillAmtWOExtra,Calc_TotNonReimbExpCost,Client.ClientID, Client.ClientLName,Client.ClientFName,Project.FSID2"
                fs_From(3) = " FROM Project INNER JOIN Client ON Project.ClientID = Client.ClientID "
                fs_Where(3) = "WHERE  (ProjectStatus <> 'Completed' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Hold' and ProjectStatus <> 'Main' AND " & strProjectLimit & ")"
            Else
                fs_Select(3) = "SELECT Project.ProjectID,Project.ProjectCode,Project.ProjectPhase, Project.ProjectName,Project.FSID,Project.AutoApproveTE,"
                fs_Select(3) &= " Project.BudgetID,Project.Use_ACfromBudgetOnly,Project.Use_EmpfromBudgetOnly,ACRateSwitch,ProjectConAmt,"
                fs_Select(3) &= " Project.ProjectConType, Project.StopatLimit,Calc_TotalLaborBillAmtWOExtra,Calc_TotNonReimbExpCost,Client.ClientID, Client.ClientLName,Client.ClientFName,Project.FSID2"
                fs_From(3) = " FROM Project INNER JOIN Client ON Project.ClientID = Client.ClientID "
                fs_Where(3) = "WHERE  (ProjectStatus <> 'Completed' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Hold' and ProjectStatus <> 'Main') "
            End If

            ' Same sort rule as for employees: "1" orders by ProjectID and "2" by ProjectName.
            strTemp = gf_GetRegSetting("BQ90", Me.Name, "rsProjectSort", "1")

            Select Case strTemp
                Case "1"
                    fs_Orderby(3) = " ORDER BY ProjectID "
                Case "2"
                    fs_Orderby(3) = " ORDER BY ProjectName "
                Case Else
                    fs_Orderby(3) = ""
            End Select

            mSQLString = fs_Select(3) & fs_From(3) & fs_Where(3) & fs_Orderby(3) & ";"

            f_dsCommon.Tables("Project").Clear()
            ' The same adapter is reused with new command text; unlike the Emp table, the Project
            ' table must already exist before Clear is called.
            dAdapterGen.SelectCommand.CommandText = mSQLString
            dAdapterGen.Fill(f_dsCommon, "Project")
            NewRow = f_dsCommon.Tables("Project").NewRow()
            NewRow("ProjectID") = "_Add New ..."
            f_dsCommon.Tables("Project").Rows.InsertAt(NewRow, 0)
            gp_SetFirstRowStyle(cmbProj, 0, "_Add New ...")

            System.Windows.Forms.Application.DoEvents()

            ' The activity query uses the fs_Select/fs_From/fs_Where/fs_Orderby(1) parts as they
            ' already stand. With an activity filter, fs_WhereB(1) is appended either as the whole
            ' WHERE clause or after "AND", so a non-blank fs_Where(1) must already start with
            ' WHERE.
            If Trim(ActWhereString) <> "" Then

                fs_WhereB(1) = " (" & ActWhereString & ") "

                If fs_Where(1).ToString.Trim = "" Then
                    mSQLString = fs_Select(1) & fs_From(1) & " WHERE " & fs_WhereB(1) & fs_Orderby(1) & ";"
                Else
                    'Fixed for Nested Group Activity
                    mSQLString = fs_Select(1) & fs_From(1) & fs_Where(1) & _
                                 "AND " & fs_WhereB(1) & _
                                 fs_Orderby(1) & ";"
                End If

            Else

                ' Without an activity filter, a blank fs_Where(1) lists only activities whose
                ' isInActive is 0 or NULL. A fs_Where(1) that contains "WHERE" is used unchanged,
                ' and any other fs_Where(1) is prefixed with WHERE.
                fs_WhereB(1) = ""

                If fs_Where(1).Trim.Length < 1 Then
                    '05/11/2017
                    ' show isActive = 0 or isActive == null
                    mSQLString = fs_Select(1) & fs_From(1) &
                                    " WHERE isInActive = 0 or isInActive Is NULL " &
                                        fs_Orderby(1) & ";"

                ElseIf InStr(fs_Where(1), "WHERE") > 0 Then

                    mSQLString = fs_Select(1) & fs_From(1) & _
                                    fs_Where(1) & fs_Orderby(1) & ";"
                Else

                    mSQLString = fs_Select(1) & fs_From(1) & _
                                    " WHERE " & _
                                    fs_Where(1) & fs_Orderby(1) & ";"
                End If

            End If

            ' The AC table is refilled and gets the same leading "_Add New ..." row as the other
            ' two lists.
            f_dsCommon.Tables("AC").Clear()
            dAdapterGen.SelectCommand.CommandText = mSQLString
            dAdapterGen.Fill(f_dsCommon, "AC")
            NewRow = f_dsCommon.Tables("AC").NewRow()
            NewRow("ActivityID") = "_Add New ..."
            f_dsCommon.Tables("AC").Rows.InsertAt(NewRow, 0)
            gp_SetFirstRowStyle(cmbAC, 0, "_Add New ...")

            ' The adapter is released once all three lists are filled, and the TimeEntry clause,
            ' or Nothing, is returned.
            dAdapterGen = Nothing
            Return strFilterString
        End Function
#End Region
    End Class
