' Handles the events of a preferences window. A tree on the left chooses the tab to show and
' whether the standard or the custom sample grid settings apply. Buttons open font, colour and
' folder pickers, and the theme list loads a style file, saves the choice to the registry and
' refreshes any open navigation forms. The grid's Enter handler stores the active node text in
' fs_FormGotFocus, and the Leave handler reads it to decide where the row height goes. Many
' controls set blnAskForSaveChanges, but only after blnFormLoadComplete is true, and
' fb_FormLoading keeps the theme handler idle until Load clears it.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class frmPrefrences
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Copies the band-0 default row height of the custom sample grid into the custom row-height
	''' variable for the form named by fs_FormGotFocus. If the text matches no case, nothing is
	''' stored. Several cases are built from element 0 of the user-editable label arrays, and Select
	''' Case takes the first match. So if a custom label equals a fixed string such as "Payment",
	''' the earlier case wins.
	''' </summary>
	Private Sub gridSample1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridSample1.Leave
        Dim oBand1 As Infragistics.Win.UltraWinGrid.UltraGridOverride = Nothing
        oBand1 = gridSample1.DisplayLayout.Bands(0).Override
        Select Case fs_FormGotFocus
            Case "Billing Review"
                fdbl_ROWHEIGHTbillrev_C = oBand1.DefaultRowHeight
            Case "Billing Schedule"
                fdbl_ROWHEIGHTbillsched_C = oBand1.DefaultRowHeight
            Case gs_Budget_Cuslabels(0)
                fdbl_ROWHEIGHTbudget_C = oBand1.DefaultRowHeight
            Case gs_Client_CusLabels(0)
                fdbl_ROWHEIGHTclient_C = oBand1.DefaultRowHeight
            Case gs_Employee_CusLabels(0)
                fdbl_ROWHEIGHTemployee_C = oBand1.DefaultRowHeight
            Case gs_ExpenseLog_CusLabels(0)
                fdbl_ROWHEIGHTexpenselog_C = oBand1.DefaultRowHeight
            Case "Service Fee Schedule"
                fdbl_ROWHEIGHTfeeschedule_C = oBand1.DefaultRowHeight
            Case "Expense Fee Schedule"
                fdbl_ROWHEIGHTExpfeeschedule_C = oBand1.DefaultRowHeight
            Case "Grouping"
                fdbl_ROWHEIGHTgrouping_C = oBand1.DefaultRowHeight
            Case "Invoice Review"
                fdbl_ROWHEIGHTinvrev_C = oBand1.DefaultRowHeight
            Case "Manual Invoice"
                fdbl_ROWHEIGHTmaninv_C = oBand1.DefaultRowHeight
            Case "Payment"
                fdbl_ROWHEIGHTpayment_C = oBand1.DefaultRowHeight
            Case gs_Project_CusLabels(0)
                fdbl_ROWHEIGHTproject_C = oBand1.DefaultRowHeight
            Case "Reports"
                fdbl_ROWHEIGHTreports_C = oBand1.DefaultRowHeight
            Case "Find"
                fdbl_ROWHEIGHTsearch_C = oBand1.DefaultRowHeight
            Case gs_TimeEntry_CusLabels(0)
                fdbl_ROWHEIGHTtimecard_C = oBand1.DefaultRowHeight
            ' Example: if gs_TimeEntry_CusLabels(0) is "Time", node text "Time Weekly" lands here,
            ' while plain "Time" matches the case above.
            Case gs_TimeEntry_CusLabels(0) & " Weekly"
                fdbl_ROWHEIGHTCalView_C = oBand1.DefaultRowHeight
            Case gs_Vendor_CusLabels(0)
                fdbl_ROWHEIGHTVendor_C = oBand1.DefaultRowHeight
            Case gs_Project_CusLabels(0) & " Control"
                fdbl_ROWHEIGHTPctrl_C = oBand1.DefaultRowHeight
            Case "Timer"
                fdbl_ROWHEIGHTTimer_C = oBand1.DefaultRowHeight
            Case gs_Estimate_Cuslabels(0)
                fdbl_ROWHEIGHTEstimate_C = oBand1.DefaultRowHeight
            Case "Credit Memo"
                fdbl_ROWHEIGHTCM_C = oBand1.DefaultRowHeight
        End Select
        oBand1 = Nothing
    End Sub
    ''' <summary>
    ''' Reapplies the custom grid settings whenever a row becomes active. On Error Resume Next
    ''' discards any error from fp_SetGrids_C, so activating a row never raises one.
    ''' </summary>
    Private Sub gridSample1_AfterRowActivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridSample1.AfterRowActivate
        On Error Resume Next
        fp_SetGrids_C()
    End Sub
	
	''' <summary>
	''' Uses the main form's shared FontDialog. On OK it writes the chosen name, size and style into
	''' the labels and marks unsaved changes. fp_SetFonts_C runs whether or not the dialog was
	''' accepted.
	''' </summary>
	Private Sub cmdFont1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFont1.Click

		On Error GoTo PROC_ERR
		
        With frmMain.DefInstance.FontDialog
            .FontMustExist = True
            .ShowEffects = True
            .ShowHelp = True
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                blnAskForSaveChanges = True
                lblFontName1.Text = .Font.Name.ToString
                lblFontSize1.Text = .Font.Size.ToString
                ' Only Bold and Italic are shown in the style label; underline and strikeout are
                ' not reflected.
                If .Font.Bold And .Font.Italic Then
                    lblFontStyle1.Text = "Bold Italic"
                ElseIf .Font.Bold Then 
                    lblFontStyle1.Text = "Bold"
                ElseIf .Font.Italic Then 
                    lblFontStyle1.Text = "Italic"
                Else
                    lblFontStyle1.Text = "Regular"
                End If
            Else
                ' On cancel, focus returns to the tree.
                TreeUP.Select()
            End If
        End With
        fp_SetFonts_C()

PROC_EXIT: 
		Exit Sub

PROC_ERR: 
        ' Reports the error with a fixed location string, then resets the cursor in case a wait
        ' cursor was left showing.
        gp_ErrHandler(Err.Number, ErrorToString, "frmPreferences_cmdFont1_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
	''' <summary>
	''' Lets the user pick the custom background colour. The label shows the raw value and the
	''' swatch converts it with FromOle, which reads an OLE colour integer. Unlike the font button,
	''' this marks the form as changed even when the picker is cancelled.
	''' </summary>
	Private Sub cmdBG1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBG1.Click
		
		On Error GoTo PROC_ERR
		
        Dim tempColor_BG As Object
		tempColor_BG = gf_ColorCommonDialog(Me)
		
		' The result is Nothing on cancel, else the colour as text, " 0" for black.
		If Not tempColor_BG Is Nothing Then
			lblBG1.Text = CStr(tempColor_BG)
			' FromOle treats the value as an OLE colour, so the text from the picker must be
			' numeric. Otherwise the conversion raises an error and control jumps to PROC_ERR.
			lblBGColor1.BackColor = System.Drawing.ColorTranslator.FromOle(tempColor_BG)
			fp_SetBackColor_C()
		End If

        ' Set on both the accept and the cancel path.
        blnAskForSaveChanges = True

        TreeUP.Select()

PROC_EXIT: 
		Exit Sub

PROC_ERR: 
        gp_ErrHandler(Err.Number, ErrorToString, "frmPreferences_cmdBG1_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Mirrors cmdBG1_Click for the foreground colour, ending with fp_SetForeColor_C. It also marks
	''' the form as changed on cancel.
	''' </summary>
	Private Sub cmdFG1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFG1.Click

		On Error GoTo PROC_ERR
		
        Dim tempColor_FG As Object
        tempColor_FG = gf_ColorCommonDialog(Me)
        If Not tempColor_FG Is Nothing Then
            lblFG1.Text = CStr(tempColor_FG)
            lblFGColor1.BackColor = System.Drawing.ColorTranslator.FromOle(tempColor_FG)
            fp_SetForeColor_C()
        End If
        blnAskForSaveChanges = True

        TreeUP.Select()

PROC_EXIT: 
		Exit Sub

PROC_ERR: 
        gp_ErrHandler(Err.Number, ErrorToString, "frmPreferences_cmdFG1_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

    Private Sub TabControl1_SelectedTabChanged(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabControl1.SelectedTabChanged
        If eventArgs.Tab.Index = 1 Then

        ElseIf eventArgs.Tab.Index = 0 Then

        End If
    End Sub
    ''' <summary>
    ''' Records which form's grid is being edited before gridSample1_Leave stores the row height. A
    ''' category node has no parent, so the text of its first child is used. This matches the child
    ''' that TreeUP_AfterSelect selects when a category is clicked.
    ''' </summary>
    Private Sub gridSample1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridSample1.Enter
        If TreeUP.ActiveNode.Parent Is Nothing Then
            fs_FormGotFocus = TreeUP.ActiveNode.Nodes(0).Text
        Else
            fs_FormGotFocus = TreeUP.ActiveNode.Text
        End If
    End Sub
    ''' <summary>
    ''' Dispatches toolbar clicks by tool Key. Keys not listed are ignored.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim ToolClickItem As String
        ToolClickItem = eventArgs.Tool.Key
        Select Case ToolClickItem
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
    ''' Fills the code list with six field names built from the client and project labels. These are
    ''' the entries cmbCodeList2_SelectedIndexChanged inserts into the auto-folder text. Usage
    ''' tracking starts only if the global tracking object exists.
    ''' </summary>
    Private Sub frmPrefrences_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Normal
        Me.cmbCodeList2.Items.Add(gs_Client_CusLabels(0) & " ID")
        Me.cmbCodeList2.Items.Add(gs_Client_CusLabels(0) & " Name")
        Me.cmbCodeList2.Items.Add(gs_Client_CusLabels(0) & " Company")

        Me.cmbCodeList2.Items.Add(gs_Project_CusLabels(0) & " ID")
        Me.cmbCodeList2.Items.Add(gs_Project_CusLabels(0) & " Name")
        Me.cmbCodeList2.Items.Add(gs_Project_CusLabels(0) & " Manager")
        Me.Tag = "Preferences"
        lblProject.Text = gs_Project_CusLabels(0) & "s"
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        TreeUP.CollapseAll()

        ' cmbTheme_SelectedIndexChanged does nothing while fb_FormLoading is true. This form
        ' clears the flag only on the next line, after the saved theme name has been placed in the
        ' list.
        cmbTheme.Text = gs_CurrentTheme

        fb_FormLoading = False

    End Sub
    ''' <summary>
    ''' Browses for the auto-update folder. A blank or whitespace-only result leaves the current
    ''' text unchanged.
    ''' </summary>
    Private Sub cmdAutoUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAutoUpdate.Click
        On Error GoTo PROC_ERR
        Dim tmpPath As String
        tmpPath = fnBrowseForFolderNew("Select Auto Update Folder")
        If MyTrim(tmpPath) <> "" Then
            txtAutoUpdate.Text = MyTrim(tmpPath)
        End If
PROC_EXIT:
        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString, "frmPreferences_cmdPDFFolder_Click", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Accepts the chosen folder only if it is non-blank and exists on disk. Otherwise the text box
    ''' keeps its old value.
    ''' </summary>
    Private Sub btnCILFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCILFiles.Click
        On Error GoTo PROC_ERR
        Dim tmpDir As String
        tmpDir = fnBrowseForFolderNew("Select Custom Invoice Report Directory")
        tmpDir = MyTrim(tmpDir)
        If tmpDir <> "" Then
            If System.IO.Directory.Exists(tmpDir) Then
                txtCustInvLoc.Text = MyTrim(tmpDir)
            End If
        End If
PROC_EXIT:
        Exit Sub

PROC_ERR:
        gp_ErrHandler(Err.Number, ErrorToString, "frmPreferences_btnCILFiles_Click", False, True)
    End Sub

    ''' <summary>
    ''' Uses a SaveFileDialog as a prompt for a folder path: the typed file name becomes the
    ''' directory to create. The result goes to txtCustInvLoc and to the GENERAL/CUSTOM_FOLDER_LOC
    ''' registry preference. Any exception is shown in full in a message box.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCreate.Click
        Dim dlgNewFolder As SaveFileDialog
        Dim sDir As String
        dlgNewFolder = New SaveFileDialog
        Try
            With dlgNewFolder

                .Title = "Create Custom Invoice Folder"
                .Filter = "All Folders (*.)|*."
                .FilterIndex = 0
                .CheckFileExists = False
                ' Cancelling leaves the folder and the registry as they were.
                If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            End With

            If Not dlgNewFolder Is Nothing Then
                sDir = dlgNewFolder.FileName.Trim
                ' A blank name clears the location and writes an empty string to the registry,
                ' without creating anything or showing the success message.
                If sDir = String.Empty Then
                    txtCustInvLoc.Text = ""
                    fp_SetRegistryPrefs("GENERAL", "CUSTOM_FOLDER_LOC", txtCustInvLoc.Text.Trim())
                    Exit Sub
                End If
                ' Directory.CreateDirectory also creates any missing parent folders, and it does
                ' not fail if the folder already exists. In that case the success message still
                ' appears.
                Directory.CreateDirectory(sDir)
                txtCustInvLoc.Text = sDir
                fp_SetRegistryPrefs("GENERAL", "CUSTOM_FOLDER_LOC", txtCustInvLoc.Text.Trim())
            Else
                Exit Sub
            End If

            MessageBox.Show("Folder created successfully", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Message", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Each help menu item passes this form and a fixed topic number to gp_ShowHelp.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem17.Click
        Dim iVarHelp As Integer 'used for ID for HElp
        Dim fFormName As System.Windows.Forms.Form
        iVarHelp = 17
        fFormName = Me
        gp_ShowHelp(iVarHelp, fFormName)

    End Sub

    Private Sub MenuItem4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem4.Click
        Dim iVarHelp As Integer 'used for ID for HElp
        Dim fFormName As System.Windows.Forms.Form
        iVarHelp = 10
        fFormName = Me
        gp_ShowHelp(iVarHelp, fFormName)

    End Sub
    Private Sub MenuItem8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem8.Click
        Dim iVarHelp As Integer 'used for ID for HElp
        Dim fFormName As System.Windows.Forms.Form
        iVarHelp = 143
        fFormName = Me
        gp_ShowHelp(iVarHelp, fFormName)
    End Sub

    ''' <summary>
    ''' Opens the help context menu at point (3, 15) in the link's client coordinates instead of at
    ''' the mouse position.
    ''' </summary>
    Private Sub lnkHelp_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        Dim p1 As System.Drawing.Point
        p1.X = 3
        p1.Y = 15
        cmHelp.Show(lnkHelp, p1)

    End Sub

    ''' <summary>
    ''' Enables or disables the standard and custom theme controls as one group: the two sample
    ''' grids and their colour buttons.
    ''' </summary>
    Private Sub lp_EnableDisableThemeControls(ByVal blnValue As Boolean)
        gridSample.Enabled = blnValue
        cmdBG.Enabled = blnValue
        cmdFG.Enabled = blnValue
        gridSample1.Enabled = blnValue
        cmdBG1.Enabled = blnValue
        cmdFG1.Enabled = blnValue
    End Sub

    ''' <summary>
    ''' Passes the list's current selection to fp_InsertCode for txtAutoFolder. The empty third
    ''' argument is passed unchanged.
    ''' </summary>
    Private Sub cmbCodeList2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCodeList2.SelectedIndexChanged
        fp_InsertCode(cmbCodeList2, txtAutoFolder, "")
    End Sub

    ''' <summary>
    ''' One handler serves many option checkboxes. Clicks that happen before blnFormLoadComplete is
    ''' set do not mark the form as changed.
    ''' </summary>
    Private Sub chkSkipExitWarn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TurnOFFCheckBox.Click, TurnOFFTEELCheckBox.Click, chkTurnOffUsageTracking.Click, chkStartReminder.Click, chkSkipExitWarn.Click, CheckNavOnOff.Click, CheckAutoUpd.Click, chkQBDelete.Click, chkAutoMatch.Click, ChkHideExpBar.Click, chkLanchTC.Click, chkAutoStartTimer.Click
        If blnFormLoadComplete Then
            blnAskForSaveChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Shared change tracker for text boxes and labels. The labels are included, so code that
    ''' changes their text after load also counts as an unsaved change.
    ''' </summary>
    Private Sub txtAutoFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocRptFiles.TextChanged, txtLocRptDesign.TextChanged, txtACPrefix.TextChanged, txtECPrefix.TextChanged, lblBillable.TextChanged, lblBilled.TextChanged, lblNonBillable.TextChanged, lblBillableEL.TextChanged, lblBilledEL.TextChanged, lblNonBillableEL.TextChanged, txtAutoFolder.TextChanged, txtAutoUpdate.TextChanged, txtCustInvLoc.TextChanged
        If blnFormLoadComplete Then
            blnAskForSaveChanges = True
        End If
    End Sub

    ''' <summary>
    ''' A child node chooses the tab by its parent's key, and a top-level node by its own key. Nodes
    ''' under the first root apply the standard grid settings and nodes under the second root apply
    ''' the custom ones. Selecting a root itself moves the selection to its first child and applies
    ''' that child's settings.
    ''' </summary>
    Private Sub TreeUP_AfterSelect(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles TreeUP.AfterSelect
        If Not TreeUP.ActiveNode.Parent Is Nothing Then
            fp_setSelectedTab(TreeUP.ActiveNode.Parent.Key)
            Try
                If g_CurrentTheme = BillQuickTheme.CUSTOM Then
                End If
            Catch ex As Exception
            End Try
        Else
            fp_setSelectedTab(TreeUP.ActiveNode.Key)
        End If

        If TreeUP.ActiveNode.Parent Is TreeUP.Nodes(0) Then
            fp_SetGrids()
        ElseIf TreeUP.ActiveNode.Parent Is TreeUP.Nodes(1) Then
            fp_SetGrids_C()
        ElseIf TreeUP.ActiveNode Is TreeUP.Nodes(0) Then
            TreeUP.Nodes(0).Nodes(0).Selected = True
            TreeUP.ActiveNode = TreeUP.Nodes(0).Nodes(0)
            fp_SetGrids()
        ElseIf TreeUP.ActiveNode Is TreeUP.Nodes(1) Then
            TreeUP.Nodes(1).Nodes(0).Selected = True
            TreeUP.ActiveNode = TreeUP.Nodes(1).Nodes(0)
            fp_SetGrids_C()
        End If
    End Sub

    Private Sub TreeUP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TreeUP.Click

    End Sub

    ''' <summary>
    ''' Maps tree node keys to tab indexes 0 to 4. Any other key leaves the current tab selected.
    ''' </summary>
    Private Sub fp_setSelectedTab(ByVal sTab As String)
        Select Case sTab
            Case "rnGrid"
                TabControl1.SelectedTab = TabControl1.Tabs(0)
            Case "rnDD"
                TabControl1.SelectedTab = TabControl1.Tabs(1)
            Case "rnFormat"
                TabControl1.SelectedTab = TabControl1.Tabs(2)
            Case "rnOption"
                TabControl1.SelectedTab = TabControl1.Tabs(3)
            Case "rnFolder"
                TabControl1.SelectedTab = TabControl1.Tabs(4)
        End Select
    End Sub

    ''' <summary>
    ''' Ignored while the form is loading. Otherwise each known theme name loads its style file from
    ''' the application folder, saves the name to the registry and updates gs_CurrentTheme. Any
    ''' other text skips that step, but the open navigation forms are still refreshed and this form
    ''' is brought back to the front.
    ''' </summary>
    Private Sub cmbTheme_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTheme.SelectedIndexChanged
        If Not fb_FormLoading Then
            Select Case cmbTheme.Text
                Case "Blue"
                    Infragistics.Win.AppStyling.StyleManager.Load(AppPath & "\BQ2008Blue.isl")
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "Theme", "Blue")
                    gs_CurrentTheme = "Blue"
                Case "Black"
                    Infragistics.Win.AppStyling.StyleManager.Load(AppPath & "\BQ2008Black.isl")
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "Theme", "Black")
                    gs_CurrentTheme = "Black"
                Case "Silver"
                    Infragistics.Win.AppStyling.StyleManager.Load(AppPath & "\BQ2008Silver.isl")
                    GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "Theme", "Silver")
                    gs_CurrentTheme = "Silver"
            End Select

            If frmMain.DefInstance.IsLoaded("frmNavRole", False) Then
                ' frmNavRole is looked up in Application.OpenForms and cast, while the other
                ' navigation forms are reached through DefInstance.
                CType(System.Windows.Forms.Application.OpenForms("frmNavRole"), frmNavRole).BQRefresh()
            End If
            If frmMain.DefInstance.IsLoaded("frmNavCompany", False) Then
                frmNavCompany.DefInstance.BQRefresh()
            End If
            If frmMain.DefInstance.IsLoaded("frmNavTE", False) Then
                frmNavTE.DefInstance.BQRefresh()
            End If
            If frmMain.DefInstance.IsLoaded("frmNavBilling", False) Then
                frmNavBilling.DefInstance.BQRefresh()
            End If
            If frmMain.DefInstance.IsLoaded("frmNavBM", False) Then
                frmNavBM.DefInstance.BQRefresh()
            End If
            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' These two options cannot both be checked: checking one clears the other. Clearing one does
    ''' not check the other, so both may be off. Setting Checked to False raises the other handler,
    ''' but its condition is then false, so the handlers do not loop.
    ''' </summary>
    Private Sub NONMDICheckBox_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NONMDICheckBox.CheckedChanged
        If NONMDICheckBox.Checked Then
            chkTabbedMdi.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of NONMDICheckBox_CheckedChanged: checking tabbed MDI clears the non-MDI option.
    ''' </summary>
    Private Sub chkTabbedMdi_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTabbedMdi.CheckedChanged
        If chkTabbedMdi.Checked Then
            NONMDICheckBox.Checked = False
        End If
    End Sub

End Class
