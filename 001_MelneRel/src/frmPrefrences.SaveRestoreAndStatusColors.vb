' Handles the preferences window's font and status-colour pickers, saving, restoring defaults,
' closing, and toolbar and menu wiring. Picker handlers write the chosen value into a label and
' its preview control. Only the font picker sets blnAskForSaveChanges; cmdUpdate_Click calls
' fp_SetDisplayVars and then clears that flag. On close, a pending flag combined with write rights
' in gi_PreferencesSec(1) triggers a save prompt before the window and toolbar positions are
' stored. fp_SetPrefSecurity sets which toolbar tools are enabled, and the menu copies those
' states each time it drops down.
#Region "Option Statements"
Option Strict Off
Option Explicit On
#End Region 
Imports System.IO
Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form
#Region "Global Variables"
#End Region

    ''' <summary>
    ''' Shows the main form's shared font dialog. On OK it marks changes as unsaved and copies the
    ''' name, the size and a style word into the labels. fp_SetFonts runs after both OK and cancel.
    ''' </summary>
    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont.Click
        On Error GoTo L0
        With frmMain.DefInstance.FontDialog
            .FontMustExist = True
            .ShowEffects = True
            .ShowHelp = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                blnAskForSaveChanges = True
                lblFontName.Text = .Font.Name.ToString
                lblFontSize.Text = .Font.Size.ToString
                ' The combined test comes first, so a bold italic font gets "Bold Italic" and
                ' never lands in the plain "Bold" branch.
                If .Font.Bold = True And .Font.Italic = True Then
                    lblFontStyle.Text = "Bold Italic"
                ElseIf .Font.Bold = True Then
                    lblFontStyle.Text = "Bold"
                ElseIf .Font.Italic = True Then
                    lblFontStyle.Text = "Italic"
                Else
                    lblFontStyle.Text = "Regular"
                End If
            Else
                ' On cancel the labels stay unchanged, and focus goes back to the tree instead of
                ' staying on the button.
                TreeUP.Select()
            End If
        End With
        Call fp_SetFonts()
        Exit Sub
' Any runtime error goes to gp_ErrHandler under this handler's name, and the cursor is reset.
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdFont_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Offers to save only when there are unsaved changes and the second security slot equals 1.
    ''' Answering Yes runs the same save routine as the Save tool.
    ''' </summary>
    Private Sub frmPrefrences_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error GoTo L0
        ' Lets pending window messages be processed before the prompt and the settings writes.
        System.Windows.Forms.Application.DoEvents()
        If blnAskForSaveChanges Then
            If gi_PreferencesSec(1) = 1 Then
                If MessageBox.Show("Do you want to Save changes ?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    cmdUpdate_Click()
                End If
            End If
        End If
        ' Position is stored only for a normal window, so minimized or maximized coordinates are
        ' never saved as its location.
        If WindowState() = FormWindowState.Normal Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Left)

        End If
        ' The toolbar's dock position is stored whatever the window state.
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars.Item(0).DockedPosition)
        ' Clearing DefInstance means the next request builds a new form. The error path clears it
        ' too, so a failed close does not leave a reference to the closed form.
        DefInstance = Nothing
        gp_ResetStatusbar()
        ' Usage tracking ends only if the global tracking object exists. The parentheses around
        ' Name make it pass by value.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack((Name))
        End If
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_form_Unload", False, True)
        End With
        Cursor.Current = Cursors.Default
        DefInstance = Nothing
    End Sub
    ''' <summary>
    ''' Applies the edited values through fp_SetDisplayVars, then sets the main form's tabbed
    ''' container to match the tabbed-MDI checkbox. If tabbing is off and the navigator form is
    ''' open, it is closed, reopened through the main form's loader, and this window is brought back
    ''' to the front. The unsaved flag is cleared only after every step succeeds, so an error leaves
    ''' it set and closing will prompt again.
    ''' </summary>
    Private Sub cmdUpdate_Click()
        On Error GoTo L0
        Cursor.Current = Cursors.WaitCursor
        Call fp_SetDisplayVars()

        If chkTabbedMdi.Checked = False Then
            frmMain.DefInstance.MainTabbedCtr.Enabled = False
            If frmMain.DefInstance.IsLoaded("frmNavRole", False) Then
                System.Windows.Forms.Application.OpenForms("frmNavRole").Close()
                frmMain.DefInstance.fp_LoadNavigator("frmNavRole", "")
            End If
            Me.BringToFront()
        Else
            frmMain.DefInstance.MainTabbedCtr.Enabled = True
        End If
        Cursor.Current = Cursors.Default
        gp_ShowConfirmMessage("Changes saved successfully!", True)
        blnAskForSaveChanges = False
        TreeUP.Select()

        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdUpdate_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' After confirmation, deletes the per-user data file, removes the stored keys for each listed
    ''' section, writes back the two report paths, then reloads the display variables and grids.
    ''' Under On Error Resume Next, a missing file or key does not stop the remaining steps, and no
    ''' error is reported.
    ''' </summary>
    Private Sub cmdRestore_Click()
        Dim sMessage As String
        On Error Resume Next

        ' The dialog offers only Yes and No, so any answer other than No goes ahead.
        If MessageBox.Show("Are you sure you want to restore preferences to system default?", "Message", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' For gs_UserID "ADMIN" the file deleted is AppPath & "\tb07ADMIN.dat".
        File.Delete((AppPath & "\tb07" & gs_UserID & ".dat"))
        fp_DeleteKeys("FRMACTIVITY")
        fp_DeleteKeys("FRMBILLREV")
        fp_DeleteKeys("FRMBILLSCHED")
        fp_DeleteKeys("FRMBUDG")
        fp_DeleteKeys("FRMCHANGE")
        fp_DeleteKeys("FRMCLIENT")
        fp_DeleteKeys("FRMCLICON")
        fp_DeleteKeys("FRMCOMPANY")
        fp_DeleteKeys("FRMEMP")
        fp_DeleteKeys("FRMEXPENSE")
        fp_DeleteKeys("FRMEXPLOG")
        fp_DeleteKeys("FRMFEESHED")
        fp_DeleteKeys("FRMFEESCHEDEXP")
        fp_DeleteKeys("FRMGROUPING")
        fp_DeleteKeys("FRMINVREV")
        fp_DeleteKeys("FRMMAIN")
        fp_DeleteKeys("FRMMANINV")
        fp_DeleteKeys("FRMPAYMENT")
        fp_DeleteKeys("FRMPROJECT")
        fp_DeleteKeys("FRMPREFERENCES")
        fp_DeleteKeys("FRMREMINDER")
        fp_DeleteKeys("FRMREPORTS")
        fp_DeleteKeys("FRMSEARCH")
        fp_DeleteKeys("FRMSECURITY")
        ' The two time-card sub-keys are listed before their parent section.
        fp_DeleteKeys("FRMTIMECARD\GRIDTE")
        fp_DeleteKeys("FRMTIMECARD\GRIDWV")
        fp_DeleteKeys("FRMTIMECARD")
        fp_DeleteKeys("FRMSETTINGS")
        fp_DeleteKeys("FRMTIMER")
        fp_DeleteKeys("FRMVENDOR")
        fp_DeleteKeys("FRMPROJECTCTRL")
        fp_DeleteKeys("FRMCALVIEW")

        ' These names are in mixed case, unlike the upper-case list above, and are passed exactly
        ' as written.
        fp_DeleteKeys("GENERAL")
        fp_DeleteKeys("frmEstimate")
        fp_DeleteKeys("frmTimer")
        fp_DeleteKeys("frmDocManagement")
        fp_DeleteKeys("frmEstimate")
        fp_DeleteKeys("frmLogViewer")
        ' The report paths are written back, not only deleted, so after a reset both point under
        ' AppPath.
        fp_SetRegistryPrefs("", "Reports", AppPath & "\Reports")
        fp_SetRegistryPrefs("", "ReportDesigner", AppPath)
        ' The refresh calls come after every deletion, so they run against the reset state.
        Call fp_FillDisplayVars()
        Call fp_SetGrids()
        Call fp_SetGrids_C()
        ' The message warns that some defaults only take effect at the next start-up.
        sMessage = " All user preferences have been set to default. Some of the changes will " & vbLf
        sMessage = sMessage & "be effective the next time you start BillQuick." & vbLf & vbLf
        MessageBox.Show(sMessage, "Preferences set to default", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Does anything only when security is on. The SUPERVISOR user, compared in upper case, skips
    ''' every check and leaves the toolbar untouched. Slot 0 of gi_PreferencesSec controls access: a
    ''' value of 0 shows a message, clears fbAllowRead and throws CustomException, which this
    ''' routine does not catch. Slot 1 controls writing: 0 disables the Save and Restore tools, and
    ''' any other value enables them.
    ''' </summary>
    Private Sub fp_SetPrefSecurity()
        If gb_SecurityOn = True Then
            If gs_UserID.ToUpper = "SUPERVISOR" Then
                Exit Sub
            End If
            fbAllowRead = True
            If gi_PreferencesSec(0) = 0 Then
                MessageBox.Show("You don't have full Rights to Access this Module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                fbAllowRead = False
                Throw New CustomException()
            End If
            fbAllowRead = True
            If gi_PreferencesSec(1) = 0 Then
                TB.Tools("kSave").SharedProps.Enabled = False
                TB.Tools("kRestore").SharedProps.Enabled = False
            Else
                TB.Tools("kSave").SharedProps.Enabled = True
                TB.Tools("kRestore").SharedProps.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the help topic passed as 82 with this form as owner. Errors go to gp_ErrHandler with
    ''' the text for Err.Number.
    ''' </summary>
    Private Sub cmdHelp_Click()
        On Error GoTo L0
        gp_ShowHelp(82, Me)
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(Err.Number), "frmSettings_cmdhelp_Click()", False, True)
        End With
    End Sub
    ''' <summary>
    ''' Sets tooltips for the toolbar tools and picker buttons, and builds captions from element 0
    ''' of the custom label arrays. For example, if gs_ActivityCode_CusLabels(0) is "Task", Label34
    ''' reads "Task:" and Label38 names "Task" in its sentence.
    ''' </summary>
    Private Sub fp_AssignToolTipsUserPref()
        On Error GoTo L0
        Cursor.Current = Cursors.Default
        TB.Tools("kClose").SharedProps.ToolTipText = "Close Preferences"
        TB.Tools("kSave").SharedProps.ToolTipText = "Save the New/Modified Settings"
        TB.Tools("kHelp").SharedProps.ToolTipText = "Help for User Preferences"
        ToolTipPref.SetToolTip(cmdFont, "Display the Font Dialog")
        ToolTipPref.SetToolTip(cmdBG, "Display the Color Dialog")
        ToolTipPref.SetToolTip(cmdFG, "Display the Color Dialog")
        ToolTipPref.SetToolTip(cmdRptFiles, "Search Drives and Folders")
        ToolTipPref.SetToolTip(cmdFG, "Display the Color Dialog")
        ToolTipPref.SetToolTip(cmdRptDesigner, "Search Drives and Folders")
        Label20.Text = gs_ExpenseLog_CusLabels(0) & " Colors:"
        Label15.Text = gs_TimeEntry_CusLabels(0) & " Colors:"
        chkTEPNHide.Text = gs_Project_CusLabels(0) & " Name"
        'Labels for the Prefix in the Codes for the Activity Code and Expense 
        Label34.Text = gs_ActivityCode_CusLabels(0) & ":"
        Label35.Text = gs_ExpenseCode_CusLabels(0) & ":"
        Label38.Text = "These prefix will be used by BillQuick's smart find feature to quickly locate your " & gs_ActivityCode_CusLabels(0) & " or " & gs_ExpenseCode_CusLabels(0) & " when working with Time and Expense entries."
        ToolTipPref.SetToolTip(cmdFont1, "Display the Font Dialog")
        ToolTipPref.SetToolTip(cmdBG1, "Display the Color Dialog")
        ToolTipPref.SetToolTip(cmdFG1, "Display the Color Dialog")
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "fp_AssignToolTipsUserPref", False, True)
        End With
    End Sub
    ''' <summary>
    ''' The returned text is kept in the label as the stored value, and ColorTranslator.FromOle
    ''' turns it into the preview swatch. Option Strict Off allows the implicit string-to-integer
    ''' conversion. For example, " 255" gives a red swatch, because OLE colours hold red in the low
    ''' byte.
    ''' </summary>
    Private Sub cmdBillable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBillable.Click
        On Error GoTo L0
        Dim Temp As Object
        Temp = gf_ColorCommonDialog(Me)
        ' The dialog gives Nothing on cancel, else the colour as text (Str), " 0" for black.
        If Not Temp Is Nothing Then
            lblBillable.Text = Temp
            ' This parses the label's text rather than Temp, but both hold the same string at this
            ' point.
            lblBillableColor.BackColor = ColorTranslator.FromOle(lblBillable.Text)
        End If
        ' Focus goes back to the tree whether or not a colour was chosen.
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdBillable_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Works like the billable picker but for the billed colour, and converts Temp directly.
    ''' </summary>
    Private Sub cmdBilled_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBilled.Click
        On Error GoTo L0
        Dim Temp As Object
        Temp = gf_ColorCommonDialog(Me)
        If Not Temp Is Nothing Then
            lblBilled.Text = Temp
            lblBilledColor.BackColor = ColorTranslator.FromOle(Temp)
        End If
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdBilled_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Works like the billable picker but for the non-billable colour.
    ''' </summary>
    Private Sub cmdNonBillable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNonBillable.Click
        On Error GoTo L0
        Dim Temp As Object
        Temp = gf_ColorCommonDialog(Me)
        If Not Temp Is Nothing Then
            lblNonBillable.Text = Temp
            lblNonBillableColor.BackColor = ColorTranslator.FromOle(Temp)
        End If
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdNonBillable_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' This and the next two handlers repeat the three time-entry pickers for the expense-log
    ''' colour set. That group's caption comes from the expense-log custom label.
    ''' </summary>
    Private Sub cmdBillableEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBillableEL.Click
        On Error GoTo L0
        Dim Temp As Object
        Temp = gf_ColorCommonDialog(Me)
        If Not Temp Is Nothing Then
            lblBillableEL.Text = Temp
            lblBillableColorEL.BackColor = ColorTranslator.FromOle(Temp)
        End If
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdBillableEL_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Expense-log billed colour, following the same Nothing check and conversion.
    ''' </summary>
    Private Sub cmdBilledEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBilledEL.Click
        On Error GoTo L0
        Dim Temp As Object
        Temp = gf_ColorCommonDialog(Me)
        If Not Temp Is Nothing Then
            lblBilledEL.Text = Temp
            lblBilledColorEL.BackColor = ColorTranslator.FromOle(Temp)
        End If
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdBilledEL_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Expense-log non-billable colour, following the same Nothing check and conversion.
    ''' </summary>
    Private Sub cmdNonBillableEL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNonBillableEL.Click
        On Error GoTo L0
        Dim Temp As Object
        Temp = gf_ColorCommonDialog(Me)
        If Not Temp Is Nothing Then
            lblNonBillableEL.Text = Temp
            lblNonBillableColorEL.BackColor = ColorTranslator.FromOle(Temp)
        End If
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdNonBillableEL_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Menu keys lead to the same routines as the toolbar tools, so saving and restoring behave
    ''' alike from either. Keys not listed are ignored.
    ''' </summary>
    Private Sub MnuPref_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuPref.ToolClick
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
    ''' Copies the toolbar tools' enabled states into the menu just before it opens, so the menu
    ''' follows the rights set by fp_SetPrefSecurity without tracking them separately.
    ''' </summary>
    Private Sub MnuPref_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MnuPref.BeforeToolDropdown
        MnuPref.Tools("Restore").SharedProps.Enabled = TB.Tools("kRestore").SharedProps.Enabled
        MnuPref.Tools("Save").SharedProps.Enabled = TB.Tools("kSave").SharedProps.Enabled
        MnuPref.Tools("Close").SharedProps.Enabled = TB.Tools("kClose").SharedProps.Enabled
    End Sub

    ''' <summary>
    ''' If MyTrim reduces the chosen folder to empty, as on cancel, the folder box keeps its old
    ''' value. Otherwise it gets the trimmed path.
    ''' </summary>
    Private Sub cmdPDFFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPDFFolder.Click
        On Error GoTo L0
        Dim strtext As String
        strtext = fnBrowseForFolderNew("Select PDF Folder")
        If MyTrim(strtext) <> "" Then
            txtAutoFolder.Text = MyTrim(strtext)
        End If
        TreeUP.Select()
        Exit Sub
L0:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmPreferences_cmdPDFFolder_Click", False, True)
        End With
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes the screen list read-only: no adding, deleting, editing or column resizing, no row
    ''' selectors, and a click selects the whole row. The first column is 160 wide.
    ''' </summary>
    Private Sub gridForms1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        gp_SetColorScheme(sender, True, True, False, True, 10, 0)
        With e.Layout.Override
            .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        End With
        e.Layout.Bands(0).Columns(0).Width = 160
        e.Layout.Bands(0).Columns(0).Header.Caption = "BillQuick Screen Names"
    End Sub

    ''' <summary>
    ''' Recolours the grids through fp_SetGrids_C only under the custom theme. Any exception is
    ''' caught and dropped, so changing rows never raises an error.
    ''' </summary>
    Private Sub gridForms1_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If g_CurrentTheme = BillQuickTheme.CUSTOM Then
                fp_SetGrids_C()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The sample grid is read-only in the same way but keeps the default click action. Its first
    ''' column is 180 wide, and it passes True instead of False as the fourth colour-scheme
    ''' argument.
    ''' </summary>
    Private Sub gridSample1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridSample1.InitializeLayout
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
        With e.Layout.Override
            .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        End With
        e.Layout.Bands(0).Columns(0).Width = 180
        e.Layout.Bands(0).Columns(0).Header.Caption = "Sample Dropdown Colors"
    End Sub



End Class
