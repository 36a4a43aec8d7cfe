' Runs the settings form's toolbar, its dropdown menu, the help menu and several tab controls. It
' sets tooltips and swaps default wording in captions for the user's custom labels. Toolbar and
' menu clicks are routed to the save, restore, help and close handlers. The approval and
' evaluation flags are written straight to the database through cnGlobal, after gp_cnGlobal(True)
' prepares it. Validation handlers keep the last-invoice-number pattern, minimum invoice amount
' and aging period in usable form, and the Forms-tab grid, font and color handlers call the
' fp_Set*_C routines to refresh the sample display.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the toolbar and button tooltips, then rewrites captions by replacing built-in wording
    ''' with element 0 of the custom label arrays. Any error jumps to gp_ErrHandler under this
    ''' routine's name.
    ''' </summary>
    Private Sub fp_AssignToolTipsSYS()
        '--------------------------------------------------------------
        'SYS Tab
        '--------------------------------------------------------------

        On Error GoTo ERROR_fp_AssignToolTips

        Cursor.Current = Cursors.WaitCursor

        'Assign the ToolTips

        'Toolbar
        TB.Tools("kClose").SharedProps.ToolTipText = "Close Global Settings"
        ' These tool keys are the same ones TB_ToolClick dispatches on and
        ' MnuSet_BeforeToolDropdown reads, so renaming a key means changing all three places.
        TB.Tools("kSave").SharedProps.ToolTipText = "Save the New/Modified Settings"
        TB.Tools("kRestore").SharedProps.ToolTipText = "Reset the Factory Defaults"
        TB.Tools("kHelp").SharedProps.ToolTipText = "Help for Global Settings"

        ToolTipSYS.SetToolTip(cmdFont, "Display the Font Dialog")
        ToolTipSYS.SetToolTip(cmdBG, "Display the Color Dialog")
        ToolTipSYS.SetToolTip(cmdFG, "Display the Color Dialog")
        ToolTipSYS.SetToolTip(cmdbackupdir, "Search Drives and Folders")
        ToolTipSYS.SetToolTip(cmdFG, "Display the Color Dialog")
        ToolTipSYS.SetToolTip(cmdChange, "Change the Old Password To New Password")
        ToolTipSYS.SetToolTip(cmdGo, "Apply the Specified Values")
        ToolTipSYS.SetToolTip(cmdApplyTaxes, "Apply the Specified Values")

        ' Replace changes a caption only if it still holds the default phrase. With a custom label
        ' "Timesheets", any "Time Entries" text becomes "Timesheets". Once swapped, a second call
        ' finds nothing to replace unless the custom label equals the default.
        ChkSkipTeEval.Text = Replace(ChkSkipTeEval.Text, "Time Entries", gs_TimeEntry_CusLabels(0))
        Label74.Text = Replace(Label74.Text, "Time Entries", gs_TimeEntry_CusLabels(0))
        ' Label73 is rebuilt outright instead of patched, so its designer text is discarded. With
        ' labels "Time Entries" and "Expenses" it reads "Time Entries and Expenses Settings :".
        Label73.Text = gs_TimeEntry_CusLabels(0) & " and " & gs_ExpenseLog_CusLabels(0) & " Settings :"
        Label48.Text = Replace(Label48.Text, "Time Entry", gs_TimeEntry_CusLabels(0))
        Label49.Text = Replace(Label49.Text, "Time Entry", gs_TimeEntry_CusLabels(0))
        Label126.Text = Replace(Label126.Text, "Time Entry", gs_TimeEntry_CusLabels(0))

        chkAutoProjectID.Text = Replace(chkAutoProjectID.Text, "Project", gs_Project_CusLabels(0))
        Label1.Text = Replace(Label1.Text, "Project", gs_Project_CusLabels(0))
        Label47.Text = Replace(Label47.Text, "Project", gs_Project_CusLabels(0))

        ' The "Time Card" wording is replaced with the time entry label, not a separate time card
        ' label.
        Label40.Text = Replace(Label40.Text, "Time Card", gs_TimeEntry_CusLabels(0))

        Label41.Text = Replace(Label41.Text, "Expense Log", gs_ExpenseLog_CusLabels(0))

        'Forms TAB
        ToolTipSYS.SetToolTip(cmdFont1, "Display the Font Dialog")
        ToolTipSYS.SetToolTip(cmdBG1, "Display the Color Dialog")
        ToolTipSYS.SetToolTip(cmdFG1, "Display the Color Dialog")
        Exit Sub

ERROR_fp_AssignToolTips:

        gp_ErrHandler(Err.Number, Err.Description, "fp_AssignToolTipsSYS")

    End Sub

    ''' <summary>
    ''' The dropdown menu mirrors the toolbar with unprefixed keys ("Save" rather than "kSave") and
    ''' has no Help entry.
    ''' </summary>
    Private Sub MnuSet_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuSet.ToolClick
        Select Case e.Tool.Key

            Case "Restore"
                cmdRestore_Click()

            Case "Save"
                cmdUpdate_Click()

            Case "Close"
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Before the menu opens, each item copies the Enabled state of its matching toolbar tool, so
    ''' the menu can't run an action the toolbar has disabled.
    ''' </summary>
    Private Sub MnuSet_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MnuSet.BeforeToolDropdown
        MnuSet.Tools("Restore").SharedProps.Enabled = TB.Tools("kRestore").SharedProps.Enabled
        MnuSet.Tools("Save").SharedProps.Enabled = TB.Tools("kSave").SharedProps.Enabled
        MnuSet.Tools("Close").SharedProps.Enabled = TB.Tools("kClose").SharedProps.Enabled
    End Sub

    ''' <summary>
    ''' Writes AutoApproveTE to every PROJECT row, since the UPDATE has no WHERE clause. A checked
    ''' box gives -1 and an unchecked one gives 0. The user is then offered a back-fill of approval
    ''' on existing time entries.
    ''' </summary>
    Private Sub cmdAATE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAATE.Click
        Dim sSQL As String
        Dim OleDbCommand1 As OleDb.OleDbCommand
        Dim nFlag As Short

        If chkAutoPost.Checked Then
            nFlag = -1
        Else
            nFlag = 0
        End If

        sSQL = "UPDATE PROJECT SET AutoApproveTE = " & nFlag & ";"
        ' gp_cnGlobal(True) is called before the command is built on cnGlobal, and the same
        ' command object serves both statements.
        gp_cnGlobal(True)
        OleDbCommand1 = New OleDb.OleDbCommand(sSQL, cnGlobal)
        OleDbCommand1.ExecuteNonQuery()

        Dim vMsg As String
        vMsg = "BillQuick will now automatically approve future " & gs_TimeEntry_CusLabels(0) & " records." & vbNewLine & vbNewLine
        vMsg = vMsg & "Would you like to mark all previous Un-Approved " & gs_TimeEntry_CusLabels(0) & " records as Approved?"
        If MessageBox.Show(vMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' NULL and 0 both count as unapproved. Rows already at -1 are left alone, so a
            ' repeated Yes changes nothing further.
            sSQL = "UPDATE TimeEntry SET TEPosted = -1 WHERE (TEPosted IS NULL) OR (TEPosted = 0);"
            OleDbCommand1.CommandText = sSQL
            OleDbCommand1.ExecuteNonQuery()
            MessageBox.Show("Data updated successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' DoEvents lets pending window messages, such as repaints after the message boxes close,
        ' run before the handler returns.
        System.Windows.Forms.Application.DoEvents()

        OleDbCommand1 = Nothing

    End Sub

    ''' <summary>
    ''' Same flow as cmdAATE_Click, but for AutoApproveEL on PROJECT and ELPosted on ExpenseLog. The
    ''' prompt wording uses gs_ExpenseCode_CusLabels(0).
    ''' </summary>
    Private Sub cmdAAEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAAEL.Click
        Dim sSQL As String
        Dim OleDbCommand1 As OleDb.OleDbCommand
        Dim nFlag As Short

        If chkAutoPostEL.Checked Then
            nFlag = -1
        Else
            nFlag = 0
        End If

        sSQL = "UPDATE PROJECT SET AutoApproveEL = " & nFlag & ";"
        gp_cnGlobal(True)
        OleDbCommand1 = New OleDb.OleDbCommand(sSQL, cnGlobal)
        OleDbCommand1.ExecuteNonQuery()

        Dim vMsg As String
        vMsg = "BillQuick will now automatically approve future " & gs_ExpenseCode_CusLabels(0) & " entries." & vbNewLine & vbNewLine
        vMsg = vMsg & "Would you like to mark all previous Un-Approved " & gs_ExpenseCode_CusLabels(0) & " as Approved?"
        If MessageBox.Show(vMsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            sSQL = "UPDATE ExpenseLog SET ELPosted = -1 WHERE (ELPosted IS NULL) OR(ELPosted = 0);"
            OleDbCommand1.CommandText = sSQL
            OleDbCommand1.ExecuteNonQuery()
            MessageBox.Show("Data updated successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


        System.Windows.Forms.Application.DoEvents()
        OleDbCommand1 = Nothing
    End Sub

    ''' <summary>
    ''' Sets skipTEEval on every PROJECT row to -1 or 0 from ChkSkipTeEval. Unlike the approval
    ''' buttons, it offers no back-fill prompt.
    ''' </summary>
    Private Sub cmdSkipTEEval_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkipTEEval.Click
        Dim sSQL As String
        Dim OleDbCommand1 As OleDb.OleDbCommand
        Dim nFlag As Short

        If ChkSkipTeEval.Checked Then
            nFlag = -1
        Else
            nFlag = 0
        End If

        sSQL = "UPDATE PROJECT SET skipTEEval = " & nFlag & ";"
        gp_cnGlobal(True)
        OleDbCommand1 = New OleDb.OleDbCommand(sSQL, cnGlobal)
        OleDbCommand1.ExecuteNonQuery()

        MessageBox.Show("Data updated successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        System.Windows.Forms.Application.DoEvents()
        OleDbCommand1 = Nothing

    End Sub

    ''' <summary>
    ''' Reads LastInvNum from the Miscellaneous row whose VersionNum is the literal "9.00" and
    ''' stores it in gs_LastInvNum. txtLastInvNum_Validating restores that value when the box is
    ''' left blank.
    ''' </summary>
    Private Sub fp_GetLastInvNum()

        Dim l_sVersionNum As String
        Dim l_sSQL As String
        Dim l_Str As String

        l_sVersionNum = "9.00"

        l_sSQL = "SELECT LastInvNum FROM Miscellaneous WHERE VersionNum = '" & l_sVersionNum & "';"

        l_Str = gf_ExecuteQueryScalar(l_sSQL, Nothing)

        ' An empty scalar result falls back to "{1000}". That default follows the brace pattern
        ' the validating handler demands.
        If l_Str = "" Then
            l_Str = "{1000}"
        End If

        gs_LastInvNum = l_Str

    End Sub

    ''' <summary>
    ''' A blank box restores gs_LastInvNum. Otherwise the text needs a "{", a later "}", and an
    ''' Integer between them, and any failure cancels focus change. "INV-{1042}" passes. "INV-{10A}"
    ''' fails the parse, and "INV}{" fails because the "}" search starts after the "{".
    ''' </summary>
    Private Sub txtLastInvNum_Validating(ByVal sender As Object, _
                                         ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLastInvNum.Validating

        Dim sTemp As String

        sTemp = sender.Text.Trim()

        If sTemp = "" Then
            txtLastInvNum.Text = gs_LastInvNum
            Exit Sub
        End If

        ' The length rule cancels only when the sender's name differs from txtLastInvNum. For
        ' txtLastInvNum itself, text over 23 characters goes on to the brace checks.
        If sTemp.Length > 23 Then
            If sender.name <> txtLastInvNum.Name Then
                MessageBox.Show(gs_Project_CusLabels(0) & " Code cannot be gretater that 10 characters.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
                Exit Sub
            End If
        End If

        If sTemp.IndexOf("{") < 0 Then
            MessageBox.Show("Please enclose the numerical part in curly brackets", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If

        If sTemp.IndexOf("}", sTemp.IndexOf("{") + 1) < 0 Then
            MessageBox.Show("Please enclose the numerical part in curly brackets", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If

        ' The slice starts just after the first "{" and runs up to the first "}" after it. For
        ' "A{12}B", "{" is at 1 and "}" at 4, so Substring(2, 4-1-1) gives "12". "{}" yields an
        ' empty string, which fails Integer.Parse. Integer.Parse also accepts a leading sign and
        ' surrounding spaces, so "{-5}" passes.
        sTemp = sTemp.Substring(sTemp.IndexOf("{") + 1, sTemp.IndexOf("}", sTemp.IndexOf("{") + 1) - sTemp.IndexOf("{") - 1)
        Try
            Integer.Parse(sTemp)
        Catch ex As Exception
            MessageBox.Show("Invalid Number within curly brackets.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True

        End Try

    End Sub

    ''' <summary>
    ''' gp_DoNumKeyPress filters the key. A KeyAscii of 0 afterward is treated as rejected, and
    ''' Handled stops the character from being typed.
    ''' </summary>
    Private Sub txtMinInvAmt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMinInvAmt.KeyPress


        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtMinInvAmt, KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reformats to two decimals, e.g. "1234.5" shows as "1,234.50" where the culture groups with
    ''' commas. Text that FormatNumber can't convert throws, and the empty Catch leaves it unchanged
    ''' without cancelling validation.
    ''' </summary>
    Private Sub txtMinInvAmt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMinInvAmt.Validating

        Try
            txtMinInvAmt.Text = FormatNumber(txtMinInvAmt.Text.Trim, 2)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtAgingPr_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAgingPr.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        gp_DoNumKeyPress(txtAgingPr, KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Zero decimals, so any fractional part is rounded off. Non-numeric text is left as typed,
    ''' because the empty Catch swallows the error.
    ''' </summary>
    Private Sub txtAgingPr_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAgingPr.Validating


        Try
            txtAgingPr.Text = FormatNumber(txtAgingPr.Text.Trim, 0)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' gridForms1 is a read-only list of screen names where a click selects the whole row.
    ''' Activating a row drives fp_SetGrids_C through AfterRowActivate.
    ''' </summary>
    Private Sub gridForms1_InitializeLayout(ByVal sender As Object, _
                                                 ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridForms1.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Override
            .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        End With

        With e.Layout.Bands(0)
            .Columns(0).Width = 175
            .Columns(0).Header.Caption = "BillQuick Screen Names"
        End With

    End Sub

    ''' <summary>
    ''' On Error Resume Next ignores any error raised by fp_SetGrids_C, so row activation is never
    ''' interrupted.
    ''' </summary>
    Private Sub gridForms1_AfterRowActivate(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles gridForms1.AfterRowActivate

        On Error Resume Next
        fp_SetGrids_C()

    End Sub

    ''' <summary>
    ''' Read-only sample grid showing dropdown colors. Unlike gridForms1, it keeps default row
    ''' selectors and click behavior.
    ''' </summary>
    Private Sub gridSample1_InitializeLayout(ByVal sender As Object, _
                                             ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridSample1.InitializeLayout
        gp_SetColorScheme(sender, True, False, True, True, 10, 0)
        With e.Layout.Override
            .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        End With

        With e.Layout.Bands(0)
            .Columns(0).Width = 170
            .Columns(0).Header.Caption = "Sample Dropdown Colors"
        End With

    End Sub

    ''' <summary>
    ''' Stores the first cell of gridForms1's active row in fs_FormGotFocus when focus enters the
    ''' sample grid. This needs gridForms1 to have an active row, because a Nothing ActiveRow raises
    ''' here with no error trap.
    ''' </summary>
    Private Sub gridSample1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSample1.Enter

        fs_FormGotFocus = gridForms1.ActiveRow.Cells(0).Value

    End Sub

    Private Sub gridSample1_AfterRowActivate(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles gridSample1.AfterRowActivate

        On Error Resume Next
        fp_SetGrids_C()

    End Sub

    ''' <summary>
    ''' Uses the main form's shared FontDialog, and only an OK result updates the labels. Style text
    ''' comes from the Bold and Italic flags, so a bold italic font gives "Bold Italic".
    ''' fp_SetFonts_C runs even on Cancel and reapplies the labels' current values.
    ''' </summary>
    Private Sub cmdFont1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont1.Click


        On Error GoTo ERROR_frmPreferences_cmdFont_Click

        With frmMain.DefInstance.FontDialog
            .FontMustExist = True
            .ShowEffects = True
            .ShowHelp = False
            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                lblFontName1.Text = .Font.Name.ToString()
                lblFontSize1.Text = .Font.Size.ToString()
                If .Font.Bold And .Font.Italic Then
                    lblFontStyle1.Text = "Bold Italic"
                ElseIf .Font.Bold Then
                    lblFontStyle1.Text = "Bold"
                ElseIf .Font.Italic Then
                    lblFontStyle1.Text = "Italic"
                Else
                    lblFontStyle1.Text = "Regular"
                End If
            End If
        End With

        fp_SetFonts_C()

        Exit Sub

ERROR_frmPreferences_cmdFont_Click:
        gp_ErrHandler(Err.Number, Err.Description, "frmPreferences_cmdFont_Click")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' A Nothing result from gf_ColorCommonDialog skips every update. Otherwise the value is kept
    ''' as text in lblBG1 and converted with ColorTranslator.FromOle for the swatch, so it must be
    ''' an OLE color integer.
    ''' </summary>
    Private Sub cmdBG1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBG1.Click

        Dim lColor As Object

        On Error GoTo ERROR_frmPreferences_cmdBG_Click

        lColor = gf_ColorCommonDialog(Me)
        If Not lColor Is Nothing Then
            lblBG1.Text = CStr(lColor)
            lblBGColor1.BackColor = ColorTranslator.FromOle(CInt(lColor))
            fp_SetBackColor_C()
        End If

        Exit Sub

ERROR_frmPreferences_cmdBG_Click:

        gp_ErrHandler(Err.Number, Err.Description, "frmPreferences_cmdBG1_Click")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Foreground counterpart of cmdBG1_Click. It fills lblFG1 and lblFGColor1 and then calls
    ''' fp_SetForeColor_C.
    ''' </summary>
    Private Sub cmdFG1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFG1.Click

        Dim lColor As Object

        On Error GoTo ERROR_frmPreferences_cmdFG_Click

        lColor = gf_ColorCommonDialog(Me)
        If Not lColor Is Nothing Then
            lblFG1.Text = CStr(lColor)
            lblFGColor1.BackColor = ColorTranslator.FromOle(CInt(lColor))
            fp_SetForeColor_C()
        End If

        Exit Sub

ERROR_frmPreferences_cmdFG_Click:

        gp_ErrHandler(Err.Number, Err.Description, "frmPreferences_cmdFG1_Click")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Stamps g_dtSetting with the current time on every close, whether or not settings were saved,
    ''' then resets the status bar.
    ''' </summary>
    Private Sub frmSettings_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        g_dtSetting = Now

        mdlLorrivo.gp_ResetStatusbar()
    End Sub

    ''' <summary>
    ''' Only the toolbar offers Help; the Save, Restore and Close keys reach the same handlers as
    ''' the dropdown menu.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key

            Case "kHelp"
                cmdHelp_Click()

            Case "kSave"
                cmdUpdate_Click()

            Case "kRestore"
                cmdRestore_Click()

            Case "kClose"
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Captures the trimmed project ID as it stood when the field gained focus.
    ''' </summary>
    Private Sub txtLastProjectID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLastProjectID.Enter

        f_strCurrentProjID = txtLastProjectID.Text.Trim()

    End Sub

    ''' <summary>
    ''' Any text IsNumeric rejects, including a blank box, becomes "0". eventSender.Text is
    ''' late-bound, which Option Strict Off allows.
    ''' </summary>
    Private Sub txtMST_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMST.Leave

        If Not IsNumeric(Trim(eventSender.Text)) Then
            eventSender.Text = "0"
        End If

    End Sub

    ''' <summary>
    ''' Every text change sets fi_InvNumChanged to -1. That includes the restore of gs_LastInvNum in
    ''' txtLastInvNum_Validating.
    ''' </summary>
    Private Sub txtLastInvNum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastInvNum.TextChanged
        fi_InvNumChanged = -1
    End Sub


    ''' <summary>
    ''' Only a non-blank folder result, after MyTrim, replaces txtLogLocation. A cancelled or empty
    ''' browse keeps the old location.
    ''' </summary>
    Private Sub btnLogLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogLocation.Click
        Dim sFileName As String
        On Error GoTo ERROR_frmSettings_btnLogLocation_Click
        sFileName = Microsoft.VisualBasic.Space(512)
        sFileName = fnBrowseForFolderNew("Select Log File Folder")
        If MyTrim(sFileName) <> "" Then
            txtLogLocation.Text = MyTrim(sFileName)
        End If

        Exit Sub
ERROR_frmSettings_btnLogLocation_Click:
        gp_ErrHandler(Err.Number, Err.Description, "frmSettings_btnLogLocation_Click")
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Acts only when the checkbox state differs from blnInitialLogAction, so calling it again with
    ''' no change does nothing. Turning on saves a non-blank path under MISC/LOGDIR_LOCATION, sets
    ''' gs_NetLogPath (even to blank) and logs a Started entry. Turning off sets the path and logs a
    ''' Stopped entry without touching gb_LogEvents. Entry fields are user ID, "Settings", the
    ''' action and "Event Log", joined by "~", Chr(246), "~".
    ''' </summary>
    Private Sub lp_LogEnabledDisabled()
        Dim vTemp As Object
        Dim nRet As Integer


        ' Any non-zero CheckState counts as on, including Indeterminate.
        If blnInitialLogAction <> (chkLogEvents.CheckState <> 0) Then
            ' there is a change
            If chkLogEvents.CheckState <> 0 Then
                gb_LogEvents = chkLogEvents.CheckState
                vTemp = txtLogLocation.Text.Trim
                If vTemp <> "" Then
                    nRet = ff_WriteSettings("MISC", "LOGDIR_LOCATION", vTemp)
                End If
                gs_NetLogPath = vTemp
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Settings~" & Chr(246) & "~Started~" & Chr(246) & "~Event Log")
            Else
                gs_NetLogPath = txtLogLocation.Text.Trim
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Settings~" & Chr(246) & "~Stopped~" & Chr(246) & "~Event Log")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Passes the retainer text box and 0 to fp_OpenFile.
    ''' </summary>
    Private Sub cmdDSRetainer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDSRetainer.Click
        fp_OpenFile(txtDSRetainer, 0)
    End Sub

#Region " Help Menu "

    ''' <summary>
    ''' Each help item passes a fixed topic number to gp_ShowHelp with this form as owner.
    ''' MenuItem5's handler is empty, so that item does nothing.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        gp_ShowHelp(17, Me)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        gp_ShowHelp(90, Me)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        gp_ShowHelp(75, Me)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        gp_ShowHelp(94, Me)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        gp_ShowHelp(284, Me)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        gp_ShowHelp(143, Me)
    End Sub

    ''' <summary>
    ''' Opens the cmHelp menu at point (3,15) relative to lnkHelp, just below its top-left corner,
    ''' as soon as the mouse is pressed.
    ''' </summary>
    Private Sub lnkHelp_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        cmHelp.Show(lnkHelp, New Point(3, 15))

    End Sub

#End Region

End Class
