' Loads the timer form's activity list, edits the elapsed time, relays toolbar font choices to the
' memo, and saves and restores an unfinished timer entry in the registry. The activity query is
' assembled from the shared fs_Select, fs_From, fs_Where, fs_WhereB and fs_Orderby slots at index
' 1, filtered by project control, by budget, or by the general filter alone. fp_AutoSave writes
' every field under a key for the current user and form handle, stamping LastUpdate each time.
' fp_AutoSaveGet looks under the other handle keys for an entry that is no longer being updated,
' loads it into the form, saves it under the current handle and deletes the old key.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32
Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of three filters, fills the "AC" table, puts an "_Add New ..." row on top and
    ''' binds cmbAC. Returns True when a project-control or budget filter was applied. Returns False
    ''' for the general filter, and also when the project text is blank or is the placeholder, in
    ''' which case nothing is loaded.
    ''' </summary>
    Private Function fp_CheckProjCtrlAndBudgetedActivities() As Boolean

        Dim lo_Command As New OleDbCommand
        Dim lmyrow As DataRow

        Dim ls_Sql As String
        Dim ls_Select As String
        Dim ls_Projectid As String

        Dim lb_ReturnValue As Boolean = False

        gp_cnGlobal(True)
        lo_Command.CommandType = CommandType.Text
        lo_Command.Connection = cnGlobal

        '-- -CommandTimeout Value from Registry
        lo_Command.CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

        Try

            ' A nonzero count of ControlType 2 rows means the project limits its activities to its
            ' own list. Single quotes are doubled so that a project ID containing an apostrophe
            ' stays inside the SQL literal.
            ls_Sql = "SELECT Count(ProjectID) FROM ProjectControl "
            ls_Sql = ls_Sql & "WHERE ProjectID = '" & cmbProj.Text.Trim.Replace("'", "''") & "' AND "
            ls_Sql = ls_Sql & "ControlType = 2;"

            ' This check runs after the SQL is built but before it is executed, so a blank or
            ' placeholder project leaves the AC table and cmbAC as they were.
            If cmbProj.Text.Trim = "" Or cmbProj.Text.Trim = "_Add New ..." Then
                lb_ReturnValue = False
                Exit Function
            End If

            ' The scalar result is compared as text, so both "" and "0" mean the project has no
            ' control list.
            ls_Projectid = gf_ExecuteQueryScalar(ls_Sql, Nothing)


            ' For example, a project with three control rows returns "3" and takes this branch. A
            ' project with none returns "0" and falls through to the budget test.
            If ls_Projectid <> "" And ls_Projectid <> "0" Then


                ' fs_Where(1) is rebuilt for this project, so a filter left from an earlier call
                ' does not carry over. An empty one starts with WHERE.
                fs_Where(1) = ""
                If fs_Where(1) = "" Then
                    fs_Where(1) = fs_Where(1) & " WHERE (IsInActive <> -1) AND ActivityID IN" & _
                            "(SELECT ControlID FROM ProjectControl " & _
                            "WHERE ProjectControl.ProjectID='" & cmbProj.Text.Replace("'", "''") & _
                            "' AND ProjectControl.ControlType=2) "

                Else
                    fs_Where(1) = fs_Where(1) & " AND (IsInActive <> -1) AND ActivityID IN" & _
                        "(SELECT ControlID FROM ProjectControl " & _
                        "WHERE ProjectControl.ProjectID='" & cmbProj.Text.Replace("'", "''") & _
                        "' AND ProjectControl.ControlType=2) "

                End If

                ' fs_WhereB(1) is not appended in this branch, so the general filter does not
                ' narrow a project-controlled list.
                ls_Select = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"


                lb_ReturnValue = True

            ElseIf fb_Use_AcfromBudgetOnly And fs_budgetID <> "" Then

                ' Budget-only branch, taken when the flag is set and a budget ID is known. It
                ' lists active activities that the budget names directly, plus the members of any
                ' activity group the budget names through AGID.
                fs_Where(1) = " WHERE (IsInActive <> -1) AND ((ActivityID IN" & _
                "(SELECT DISTINCT ActivityID FROM BudgetActivity WHERE"

                fs_Where(1) = fs_Where(1) & " BudgetID = '" & fs_budgetID.Replace("'", "''") & "')) OR" & _
                " (ActivityID IN(SELECT "

                fs_Where(1) = fs_Where(1) & "ActivityGroupDetail.ActivityID FROM BudgetActivity INNER JOIN ActivityGroupDetail " & _
                "ON BudgetActivity.AGID = ActivityGroupDetail.AGID WHERE "

                fs_Where(1) = fs_Where(1) & "BudgetActivity.BudgetID = '" & fs_budgetID.Replace("'", "''") & "')))"

                ' When a general filter exists, it is ANDed after the budget condition.
                If fs_WhereB(1) = "" Then
                    ls_Select = fs_Select(1) & fs_From(1) & fs_Where(1) & fs_Orderby(1) & ";"
                Else
                    ls_Select = fs_Select(1) & fs_From(1) & fs_Where(1) & " AND " & fs_WhereB(1) & fs_Orderby(1) & ";"
                End If

                lb_ReturnValue = True
            Else

                ' Fallback branch. fs_Where(1) is cleared so that later readers see no project or
                ' budget restriction. Only inactive activities are excluded, and fs_WhereB(1)
                ' narrows the list when it is not blank.
                fs_Where(1) = ""
                If Trim(fs_WhereB(1)) <> "" Then
                    ls_Select = fs_Select(1) & fs_From(1) & _
                        " WHERE (IsInActive <> -1) AND " & fs_WhereB(1) & fs_Orderby(1) & ";"

                Else
                    ls_Select = fs_Select(1) & fs_From(1) & _
                        " WHERE (IsInActive <> -1) " & fs_Orderby(1) & ";"

                End If

            End If



            'Clear table here
            If f_dsCommon.Tables("AC") IsNot Nothing Then
                ' The old rows are cleared first. Otherwise Fill would add this result to the rows
                ' of the previous load.
                f_dsCommon.Tables("AC").Clear()
            End If

            'Add records
            f_daCommon.SelectCommand = lo_Command

            ' The adapter runs the command built above, so the query inherits cnGlobal and the
            ' timeout read from the registry.
            f_daCommon.SelectCommand.CommandText = ls_Select
            f_daCommon.Fill(f_dsCommon, "AC")


            'create new row to add to the activity table
            lmyrow = f_dsCommon.Tables("AC").NewRow
            ' The placeholder row gets only an ActivityID and is inserted at index 0, so it
            ' appears first in the list. gp_SetFirstRowStyle then styles that first row.
            lmyrow = f_dsCommon.Tables("AC").NewRow
            lmyrow.Item("ActivityID") = "_Add New ..."

            'set the new row into the activity table
            f_dsCommon.Tables("AC").Rows.InsertAt(lmyrow, 0)

            With cmbAC
                ' The data source is set only on the first call. Later calls clear and refill the
                ' same table object, so the combo shows the new rows without being rebound.
                If IsNothing(.DataSource) Then
                    .DataSource = f_dsCommon.Tables("AC")
                End If

                gp_SetFirstRowStyle(cmbAC, 0, "_Add New ...")

                .Enabled = True
            End With


        Catch ex As Exception
            ' On an error the message and stack trace are shown, and the function returns whatever
            ' lb_ReturnValue held when the error occurred.
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
        End Try

        Return lb_ReturnValue


    End Function

    Private Sub cmbProj_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj.Validating
        e.Cancel = e.Cancel
    End Sub


    ''' <summary>
    ''' The hours box is visible only when the box is Checked. An Indeterminate state hides it as
    ''' well.
    ''' </summary>
    Private Sub chkBhrs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBhrs.CheckedChanged
        If chkBhrs.CheckState = System.Windows.Forms.CheckState.Checked Then
            txtBhrs.Visible = True
        Else
            txtBhrs.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The panel mirrors the picker while the picker is being edited.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        pnlTime.Text = dtpDate.Text
    End Sub

    ''' <summary>
    ''' Leaving the picker hides it and hands focus back to the panel, which already holds the
    ''' edited text.
    ''' </summary>
    Private Sub dtpDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.Leave
        pnlTime.BringToFront()
        pnlTime.Focus()
        dtpDate.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the time editor over the panel. Nothing happens while gi_TimerSec(5) is 0. Otherwise
    ''' the timer is stopped, and hours of 24 or more are folded into fi_HoursOver24, because a time
    ''' of day cannot hold them. For example, "26:15:00" becomes "02:15:00" and fi_HoursOver24 grows
    ''' by 24.
    ''' </summary>
    Private Sub pnlTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTime.Click
        Dim ln_ltx As Integer
        Dim ln_lty As Integer
        Dim ln_lw As Integer
        Dim ln_lh As Integer
        Dim ld_date As Date
        Dim lda_dateOut As Date
        Dim ln_Hours As Integer
        Dim ls_hours As String

        Try


            If gi_TimerSec(5) = 0 Then
                Exit Sub
            End If

            ln_ltx = pnlTime.Location.X
            ln_lty = pnlTime.Location.Y
            ln_lw = pnlTime.Width
            ln_lh = pnlTime.Height

            ' The picker takes the panel's position and width, with a fixed height of 60.
            dtpDate.SetBounds(ln_ltx, ln_lty, ln_lw, 60)
            dtpDate.Visible = True
            dtpDate.BringToFront()

            cmdStop_Click()

            ' Assumes the panel text begins with a two-digit hour, as in "HH:mm:ss".
            ln_Hours = CInt(pnlTime.Text.Substring(0, 2))
            If ln_Hours >= 24 Then
                ls_hours = pnlTime.Text.Substring(0, 2)
                ln_Hours = CInt(ls_hours) - 24

                ls_hours = CStr(ln_Hours)
                ls_hours = ls_hours.PadLeft(2, CChar("0"))
                fi_HoursOver24 = CShort(fi_HoursOver24 + 24)
                pnlTime.Text = ls_hours & pnlTime.Text.Substring(2)

            End If
            ' The panel text is converted to a Date implicitly, and only its hour, minute and
            ' second are used.
            ld_date = pnlTime.Text

            ' The date part is fixed because the picker edits only a time of day.
            lda_dateOut = New Date(2001, 1, 1, ld_date.Hour, ld_date.Minute, ld_date.Second)

            dtpDate.Value = lda_dateOut

            dtpDate.Visible = True
            dtpDate.Focus()
            dtpDate.BringToFront()
        Catch ex As Exception
            ' Any failure, for example a non-numeric hour, goes to the shared handler. The picker
            ' may be left visible in that case.
            gp_ExceptionHandler(ex, False, True)
        End Try


    End Sub

    Private Sub txtMemo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress
        ' Ctrl+A arrives as character code 1, so pressing it selects all of the memo text.
        If e.KeyChar = ChrW(1) Then
            sender.SelectAll()
        End If
    End Sub

    Private Sub txtMemo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.SelectionChanged
        ' Selection changes made while fb_isMouseDown is True, such as during a mouse drag, are
        ' not passed to gp_RTBSelectionChanged.
        If Not fb_isMouseDown Then
            gp_RTBSelectionChanged(sender, e, txtMemo, TBSpell)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the captions with the first entry of each custom-label array. The label captions
    ''' change only when that entry is non-null and not blank. An exception ends the method
    ''' silently, so any captions after the failing line keep their designer text.
    ''' </summary>
    Private Sub fp_DisplayCustomLabels()
        Try

            cmdProjectShow.Text = gs_Project_CusLabels(0) & "s"
            cmdPGShow.Text = gs_Project_CusLabels(0) & " Gps"
            cmdEmployeeShow.Text = gs_Employee_CusLabels(0) & "s"
            cmdEGShow.Text = gs_Employee_CusLabels(0) & " Gps"
            cmdActivityShow.Text = gs_ActivityCode_CusLabels(0)
            cmdAGShow.Text = gs_ActivityCode_CusLabels(0) & " Gps"
            chkShowVendors.Text = "Show " & gs_Vendor_CusLabels(0) & "s"
            TB.Tools("kLog").SharedProps.ToolTipText = TB.Tools("kLog").SharedProps.ToolTipText.Replace("Time Entry", gs_TimeEntry_CusLabels(0))

            If gs_Project_CusLabels(0) IsNot Nothing Then
                If gs_Project_CusLabels(0).Trim <> "" Then
                    Label2.Text = gs_Project_CusLabels(0) & " ID"
                End If
            End If
            If gs_Project_CusLabels(0) IsNot Nothing Then
                If gs_Project_CusLabels(0).Trim <> "" Then
                    Label17.Text = gs_Project_CusLabels(0) & " Name"
                End If
            End If

            If gs_ActivityCode_CusLabels(0) IsNot Nothing Then
                If gs_ActivityCode_CusLabels(0).Trim <> "" Then
                    Label7.Text = gs_ActivityCode_CusLabels(0) & " ID"
                End If
            End If

            If gs_ActivityCode_CusLabels(0) IsNot Nothing Then
                If gs_ActivityCode_CusLabels(0).Trim <> "" Then
                    Label18.Text = gs_ActivityCode_CusLabels(0) & " Description"
                End If
            End If

            If gs_Employee_CusLabels(0) IsNot Nothing Then
                If gs_Employee_CusLabels(0).Trim <> "" Then
                    Label9.Text = gs_Employee_CusLabels(0) & " ID"
                End If
            End If

            chkDefaultAC.Text = gs_ActivityCode_CusLabels(0) & " ID"
            chkDefaultProj.Text = gs_Project_CusLabels(0) & "ID"

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Applies the toolbar's size and font name to the memo selection while keeping its style. The
    ''' font name is refreshed only while the font list tool is enabled, so otherwise the last
    ''' ls_fontName is used. Because of On Error Resume Next, a size text that cannot be converted
    ''' leaves li_fontsize at its previous value and execution continues.
    ''' </summary>
    Private Sub cmbFontSize_SelectedIndexChanged()


        ' RichTextBox.SelectionFont is Nothing when the selection mixes fonts. The style checks are
        ' then skipped, and the font is built from the fields' current values.
        On Error Resume Next
        fntStyle = FontStyle.Regular
        If txtMemo.SelectionFont IsNot Nothing Then fntStyle = txtMemo.SelectionFont.Style

        ' check the value of the toolbar item, which may be a default value of 10, but might not have been
        ' changed in time to fire the events
        li_fontsize = CShort(CType(CType(TBSpell.Toolbars(0).Tools("kFontSize"), ComboBoxTool), TextBoxTool).Text)
        If TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled Then
            ls_fontName = CType(CType(TBSpell.Toolbars(0).Tools("kFontList"), FontListTool), TextBoxTool).Text
        End If
        txtMemo.SelectionFont = New Font(ls_fontName, li_fontsize, fntStyle)


    End Sub

    ''' <summary>
    ''' Writes the whole form state as strings under frmTimer\&lt;user&gt;\&lt;handle&gt;, one value
    ''' per control. On Error Resume Next lets one failed write skip ahead to the next. LastUpdate
    ''' is refreshed on every call, and that is how fp_AutoSaveGet tells a form that is still
    ''' running from one that was abandoned.
    ''' </summary>
    Private Sub fp_AutoSave()

        On Error Resume Next
        Dim ls_key As String
        Dim ls_entry As String
        Dim ls_KeyVal As String

        ' fs_handle keeps separate copies for several timer forms open under the same user.
        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "cmbEmp"
        ls_KeyVal = cmbEmp.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "cmbProj"
        ls_KeyVal = cmbProj.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "cmbAC"
        ls_KeyVal = cmbAC.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "txtBeep"
        ls_KeyVal = txtBeep.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "txttime"
        ls_KeyVal = txtTime.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "dateTimer"
        ls_KeyVal = CStr(dateTimer.Value)
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "txtName"
        ls_KeyVal = txtName.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "txtDesc"
        ls_KeyVal = txtDesc.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "mskBR"
        ls_KeyVal = mskBR.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "mskCR"
        ls_KeyVal = mskCR.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "msktax1"
        ls_KeyVal = mskTax1.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "msktax2"
        ls_KeyVal = mskTax2.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "msktax3"
        ls_KeyVal = mskTax3.Text & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "chkBill"
        ' The check state is stored as its integer value: 0 Unchecked, 1 Checked, 2 Indeterminate.
        ' fp_AutoSaveGet converts it back into the enum.
        ls_KeyVal = CInt(chkBill.CheckState) & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "chkExtra"
        ls_KeyVal = CInt(chkExtra.CheckState) & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "chkOT"
        ls_KeyVal = CInt(chkOT.CheckState) & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "pnlTime"
        ls_KeyVal = pnlTime.Text() & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "LastUpdate"
        ' Now is converted to a string in the current culture, and fp_AutoSaveGet parses it back
        ' with CDate.
        ls_KeyVal = Now()
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "txtMemo"
        ls_KeyVal = txtMemo.Text() & ""
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)

        ls_key = "frmTimer\" & gs_UserID & "\" & fs_handle
        ls_entry = "ld_Beepvalue"
        ls_KeyVal = ld_Beepvalue.ToString()
        gp_SetRegistryPrefs(ls_key, ls_entry, ls_KeyVal)


    End Sub
    ''' <summary>
    ''' Restores at most one abandoned entry per call. It takes the first handle subkey whose
    ''' LastUpdate is more than 25 seconds old and whose saved pnlTime is not "00:00:00". For
    ''' example, an entry updated 40 seconds ago with "01:12:05" is restored, while one updated 10
    ''' seconds ago is skipped because it is treated as belonging to a form that is still running.
    ''' </summary>
    Private Sub fp_AutoSaveGet()

        On Error Resume Next
        Dim li_KeyCount As Short
        Dim li_Cnt As Short
        Dim ls_KeyPath As String
        Dim ls_Values As String
        Dim tmpKey As RegistryKey
        Dim ls_keyList As String()


        ls_KeyPath = "software\BQE\BQ90\frmTimer\" & gs_UserID

        ' CreateSubKey opens the key or creates it, so a first run finds an empty key rather than
        ' a missing one. The key is opened writable, which DeleteSubKey later needs.
        tmpKey = CType(Registry.CurrentUser.CreateSubKey(ls_KeyPath), RegistryKey)
        li_KeyCount = CShort(tmpKey.SubKeyCount)
        If li_KeyCount > 0 Then

            ls_keyList = tmpKey.GetSubKeyNames()

            For li_Cnt = 0 To li_KeyCount - 1
                ls_Values = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "LastUpdate", "")
                ' A subkey without LastUpdate is ignored.
                If ls_Values <> "" Then
                    If DateDiff(DateInterval.Second, CDate(ls_Values), Now) > 25 Then
                        If gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "pnlTime", "00:00:00") <> "00:00:00" Then
                            cmbEmp.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "cmbEmp", "")
                            cmbProj.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "cmbProj", "")
                            cmbAC.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "cmbAC", "")
                            txtBeep.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "txtBeep", "")
                            txtTime.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "txttime", "")
                            ' When the stored date is missing, CDate("") raises an error. On Error
                            ' Resume Next then leaves dateTimer at its current value.
                            dateTimer.Value = CDate(gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "dateTimer", ""))
                            txtName.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "txtName", "")
                            txtDesc.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "txtDesc", "")
                            mskBR.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "mskBR", "")
                            mskCR.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "mskCR", "")
                            mskTax1.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "msktax1", "0")
                            mskTax2.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "msktax2", "0")
                            mskTax3.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "msktax3", "0")
                            ' The stored numeric string is converted to the CheckState enum, and
                            ' the default "1" restores the box as Checked.
                            chkBill.CheckState = CType(gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "chkBill", "1"), System.Windows.Forms.CheckState)
                            chkExtra.CheckState = CType(gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "chkExtra", "0"), System.Windows.Forms.CheckState)
                            chkOT.CheckState = CType(gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "chkOT", "0"), System.Windows.Forms.CheckState)
                            txtMemo.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "txtMemo", "")
                            pnlTime.Text = gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "pnlTime", "00:00:00")
                            ld_Beepvalue = CDbl(gf_GetRegSetting("BQ90\frmTimer\" & gs_UserID, ls_keyList(li_Cnt), "ld_Beepvalue", "0"))
                            chkRem.CheckState = CheckState.Checked
                            ' The restored state is first copied under the current handle, and
                            ' only then is the old subkey deleted, so the same entry is not picked
                            ' up again.
                            fp_AutoSave()
                            tmpKey.DeleteSubKey(ls_keyList(li_Cnt))
                            ' The key is closed here because Exit Sub skips the Close at the end
                            ' of the method.
                            tmpKey.Close()
                            lp_ProjectLeaveEvent()
                            Exit Sub
                        End If

                    End If
                End If
            Next

        End If
        tmpKey.Close()
    End Sub
    ''' <summary>
    ''' Has the same body as the size handler. A change to either tool re-applies both the size and
    ''' the font name to the memo selection.
    ''' </summary>
    Private Sub cmbFontList_SelectedIndexChanged()


        On Error Resume Next
        fntStyle = FontStyle.Regular
        If txtMemo.SelectionFont IsNot Nothing Then fntStyle = txtMemo.SelectionFont.Style

        ' check the value of the toolbar item, which may be a default value of 10, but might not have been
        ' changed in time to fire the events
        li_fontsize = CShort(CType(CType(TBSpell.Toolbars(0).Tools("kFontSize"), ComboBoxTool), TextBoxTool).Text)
        If TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled Then
            ls_fontName = CType(CType(TBSpell.Toolbars(0).Tools("kFontList"), FontListTool), TextBoxTool).Text
        End If
        txtMemo.SelectionFont = New Font(ls_fontName, li_fontsize, fntStyle)


    End Sub


End Class
