' Sets up the manual invoice form when it loads. It restores the memo font choices from
' application settings, and the grid-fit, toolbar, dropdown and position preferences from per-form
' registry values, then gets a new invoice number and fills the combos. The memo toolbar and the
' font list and size handlers share the fields ls_fontName, li_fontsize and fntStyle, and every
' formatting change rebuilds the selection's Font from them. fp_SetMISecurity maps numbered
' entries of gi_BillReviewSec onto grid editing, toolbar tools and input fields, and it throws to
' stop loading when access is denied. The two grid-fit handlers keep the best-fit and auto-fit
' toggles from both being checked.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ControlChars
Imports BQQBWizard90.frmQBWizard
Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel.GridUtils

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Private Sub frmManInv_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.DOES_BILLING)


        ' Each load adds one empty row to myTable before any settings or combos are read.
        Dim exrow As DataRow = myTable.NewRow
        myTable.Rows.Add(exrow)

        'Load font property of the Toolbar Spell  Memo Field and start size. 
        Dim ls_font As String = "Arial"
        ' A blank or all-space MEMO_FONT setting falls back to Arial. The result is kept globally
        ' in gs_MemoFont and also shown in the toolbar font list.
        ls_font = gf_GetSettings("", "MEMO_FONT")
        If Trim(ls_font) = "" Then
            ls_font = "Arial"
        End If
        gs_MemoFont = ls_font
        CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value = ls_font
        ' The size stays text here. It falls back to "10" when blank and is only parsed into
        ' li_fontsize when a font handler runs, so a non-numeric value is never applied.
        ls_font = gf_GetSettings("", "MEMO_FONT_SIZE")
        If Trim(ls_font) = "" Then
            ls_font = "10"
        End If
        CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text = ls_font
        gs_MemoFontSize = ls_font
        ' A blank setting leaves the tools as designed. When present, the value must convert with
        ' CInt, because this handler has no error trap.
        ls_font = gf_GetSettings("", "ALLOW_CHANGE_MEMO_FONT")
        If Trim(ls_font) <> "" Then
            ' The value 1 disables both tools and any other number enables them. While the list is
            ' disabled, the font handlers stop reading ls_fontName, so the memo keeps the face
            ' already stored there.
            If CInt(ls_font) = 1 Then
                TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = False
                TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = False
            Else
                TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = True
                TBSpell.Toolbars(0).Tools("kFontSize").SharedProps.Enabled = True
            End If
        End If

        ' The registry holds the toggles as "True"/"False" text. By default best fit starts off
        ' and auto fit starts on.
        CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "chkBestFitColumns", "False"))
        CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(gf_GetRegSetting("BQ90", Me.Name, "chkAutoFitColumns", "True"))
        cmbProj.Focus()
        ' The stored value is the numeric CheckState, so the default "0" gives Unchecked.
        Me.chkShowPercentDone.CheckState = CType(gf_GetRegSetting("BQ90", Me.Name, "chkShowPercentDone", "0"), System.Windows.Forms.CheckState)

        Me.Tag = "Manual Invoice"
        ' Only the horizontal position is restored, through an implicit string-to-integer
        ' conversion with a default of 0.
        Me.Left = gf_GetRegSetting("BQ90", Me.Name, "Left", "0")
        ' Only the stored value "1" docks the main toolbar at the top. Any other value keeps the
        ' designer's position.
        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        End If
        ' Each dropdown's saved preferences are applied using its current band-0 column count.
        gp_GetPreferencesDropDowns2(Me.Name, cmbProj, cmbProj.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbEstimate, cmbEstimate.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbBudget, cmbBudget.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbInv, cmbInv.DisplayLayout.Bands(0).Columns.Count, False, False)

        ' ddItems is sorted from the registry before its column preferences are applied.
        gp_SortComboFromRegistry2(ddItems, Me.Name)
        gp_GetPreferencesDropDowns2(Me.Name, ddItems, Me.ddItems.DisplayLayout.Bands(0).Columns.Count, False, False)
        lblEstimate.Text = gs_Estimate_Cuslabels(0)
        lblBudget.Text = gs_Budget_Cuslabels(0)
        f_dtLastRefreshed = Now
        ' Queued window messages, such as painting, are processed before usage tracking and the
        ' invoice-number lookup run.
        System.Windows.Forms.Application.DoEvents()

        ' Usage tracking runs only when the global instrumentation object exists.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
        ' The new invoice number is fetched before the combo items are populated.
        Call GetNewInvNumberMI()
        cmbProj.Focus()
        Me.fp_PopulateComboitems(False)

        Me.grpOptions.Expanded = False

    End Sub

    ''' <summary>
    ''' Totals are recomputed on every row activation, not only when a value is edited.
    ''' </summary>
    Private Sub gridManInv_AfterRowActivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles gridManInv.AfterRowActivate
        Call fp_CalcArrayTotsLoop()
    End Sub

    Private Sub frmManInv_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Enter
        On Error Resume Next
        ' The flag is a one-shot signal: it is cleared before the project close-up logic is
        ' replayed, so the next Enter does not replay it again. Resume Next means a failure in
        ' that replay is ignored, and the flag stays cleared.
        If fb_ClientFormWasLoaded = True Then
            fb_ClientFormWasLoaded = False
            cmbProj_AfterCloseUp(eventSender, eventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Turning auto fit on unchecks best fit and lets the grid stretch all columns to its width.
    ''' Turning it off sets the fit style to None without restoring earlier widths.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged()

        Dim bState As Boolean

        ' Handles checked state.
        bState = CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If bState Then

            CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            ' let's make sure the best fit doesn't conflict with auto fit
            gridManInv.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        Else
            gridManInv.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If

    End Sub

    ''' <summary>
    ''' Checking best fit unchecks auto fit and performs a single best-fit pass through
    ''' clsCustomizeGridControl. Unchecking it only sets the fit style to None, and the sized
    ''' columns keep their widths.
    ''' </summary>
    Private Sub fp_BestFit()
        Dim bState As Boolean

        bState = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If bState Then
            CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            Dim lclsCustomizeGridControl As clsCustomizeGridControl = New clsCustomizeGridControl
            lclsCustomizeGridControl.PerformBestFit(gridManInv, True)

        Else
            gridManInv.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's Tag, and a tag not listed does nothing. Any error goes to
    ''' gp_ErrHandler under this handler's name, and the cursor is reset to the default.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        On Error GoTo err_Renamed
        Dim objSpell As C1Spell

        Select Case e.Button.Tag
            Case "tCut"
                txtMemo.Cut()
            Case "tCopy"
                txtMemo.Copy()
            Case "tPaste"
                txtMemo.Paste()
            Case "tBold"
                ' A selection spanning several fonts gives a Nothing SelectionFont. In that case
                ' the new style is the single flag alone, and the button's Pushed state is left
                ' unchanged.
                If txtMemo.SelectionFont Is Nothing = False Then
                    If txtMemo.SelectionFont.Bold = False Then
                        ' The flag is set or cleared on the selection's current style. The
                        ' new font always takes ls_fontName and li_fontsize, not the
                        ' selection's own face or size.
                        fntStyle = txtMemo.SelectionFont.Style Or FontStyle.Bold
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = True
                    Else
                        ' And Not drops only this flag. For example, Bold plus Underline becomes
                        ' Underline, and the button is shown released.
                        fntStyle = txtMemo.SelectionFont.Style And Not FontStyle.Bold
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = False
                    End If
                Else
                    fntStyle = FontStyle.Bold
                    txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                End If
            ' Italic, underline and strikeout follow the same toggle pattern as bold, each with
            ' its own flag.
            Case "tItalics"
                If txtMemo.SelectionFont Is Nothing = False Then
                    If txtMemo.SelectionFont.Italic = False Then
                        fntStyle = txtMemo.SelectionFont.Style Or FontStyle.Italic
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = True
                    Else
                        fntStyle = txtMemo.SelectionFont.Style And Not FontStyle.Italic
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = False
                    End If
                Else
                    fntStyle = FontStyle.Italic
                    txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                End If
            Case "tUL"
                If txtMemo.SelectionFont Is Nothing = False Then
                    If txtMemo.SelectionFont.Underline = False Then
                        fntStyle = txtMemo.SelectionFont.Style Or FontStyle.Underline
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = True
                    Else
                        fntStyle = txtMemo.SelectionFont.Style And Not FontStyle.Underline
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = False
                    End If
                Else
                    fntStyle = FontStyle.Underline
                    txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                End If
            Case "tStrike"
                If txtMemo.SelectionFont Is Nothing = False Then
                    If txtMemo.SelectionFont.Strikeout = False Then
                        fntStyle = txtMemo.SelectionFont.Style Or FontStyle.Strikeout
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = True
                    Else
                        fntStyle = txtMemo.SelectionFont.Style And Not FontStyle.Strikeout
                        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                        e.Button.Pushed = False
                    End If
                Else
                    fntStyle = FontStyle.Strikeout
                    txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
                End If
            Case "tSpell"
                objSpell = New C1Spell
                ' TopMost is lifted while the checker runs so its window is not kept beneath this
                ' form. Afterwards it is set to True, whatever its earlier value was.
                Me.TopMost = False
                objSpell.CheckControl(txtMemo)
                Me.TopMost = True
                ' BadWordCount is the number of words the checker flagged in the memo during this
                ' check.
                If objSpell.BadWordCount > 0 Then
                    MessageBox.Show("Spelling check is complete. " & CStr(objSpell.BadWordCount) & " typing errors.")
                Else
                    MessageBox.Show("Spelling check is complete. No spelling errors.")
                End If

            Case "tUndo"
                txtMemo.Undo()

            Case "tRedo"
                txtMemo.Redo()

        End Select
        Exit Sub
' The error branch reports through the shared handler and restores the default cursor.
err_Renamed:

        gp_ErrHandler(Err.Number, ErrorToString(), "frmManInv_ToolBar1_ButtonClick", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbFontSize_SelectedIndexChanged()
        ' Resume Next swallows failures: a mixed-font selection makes SelectionFont Nothing
        ' and the style checks are skipped. Non-numeric size text leaves li_fontsize at its
        ' previous value. The style is rebuilt from the selection's own flags.
        On Error Resume Next
        fntStyle = FontStyle.Regular
        If txtMemo.SelectionFont IsNot Nothing Then fntStyle = txtMemo.SelectionFont.Style
        li_fontsize = CType(CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text, Short)

        'Ticket 75141
        If TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = True Then
            ls_fontName = CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Text
        End If

        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
    End Sub

    ''' <summary>
    ''' Returns at once, leaving every control as designed, when security is off or the user ID
    ''' equals SUPERVISOR in any letter case. Otherwise gi_BillReviewSec entries 1, 3 and 5 to 10
    ''' each enable or disable their controls on the value 1, and entry 12 combines with the
    ''' paid-user count.
    ''' </summary>
    Private Sub fp_SetMISecurity()
        If gb_SecurityOn = False Or gs_UserID.ToUpper() = "SUPERVISOR" Then
            Exit Sub
        End If

        ' Entry 0 equal to 0 denies the module: the user is told, _NoRecords is set, and a
        ' CustomException is thrown. Callers of this method must handle that exception to stop the
        ' load.
        If gi_BillReviewSec(0) = 0 Then
            MessageBox.Show("You do not have proper permission to access this module.", _
            "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            _NoRecords = True
            Throw New CustomException ' To prevent loading the data
        End If

        'Enable Or Disable Grid View otherwise ineffective security
        'Enable Or Disable Grid Edit
        If gi_BillReviewSec(1) = 1 Then
            ' Only the value 1 allows grid edits. Any other value makes the grid read-only.
            gridManInv.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Else
            gridManInv.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        End If

        'Enable To Get Due date 
        If gi_BillReviewSec(2) = 1 Then
        End If

        'Enable T & D Collapse
        If gi_BillReviewSec(3) = 1 Then
            TB.Tools("kTD").SharedProps.Enabled = True
        Else
            TB.Tools("kTD").SharedProps.Enabled = False
        End If

        'Enable Supress Exp Detail
        If gi_BillReviewSec(4) = 0 Then
        End If

        'Enable Exp Collapse
        If gi_BillReviewSec(5) = 1 Then
            TB.Tools("kED").SharedProps.Enabled = True
        Else
            TB.Tools("kED").SharedProps.Enabled = False
        End If

        'Memo 
        If gi_BillReviewSec(6) = 1 Then
            txtMemo.Enabled = True
        Else
            txtMemo.Enabled = False
        End If

        'Invoice
        If gi_BillReviewSec(7) = 1 Then
            ' Entry 7 controls processing, new and clone together, so these three tools are always
            ' enabled or disabled as a group.
            TB.Tools("kProcess").SharedProps.Enabled = True
            TB.Tools("kNew").SharedProps.Enabled = True
            TB.Tools("kClone").SharedProps.Enabled = True
        Else
            TB.Tools("kProcess").SharedProps.Enabled = False
            TB.Tools("kNew").SharedProps.Enabled = False
            TB.Tools("kClone").SharedProps.Enabled = False
        End If

        'Printing & Pint Preview
        If gi_BillReviewSec(8) = 1 Then
            TB.Tools("kPrint").SharedProps.Enabled = True
            TB.Tools("kPP").SharedProps.Enabled = True
        Else
            TB.Tools("kPrint").SharedProps.Enabled = False
            TB.Tools("kPP").SharedProps.Enabled = False
        End If

        'Retainer
        If gi_BillReviewSec(9) = 1 Then
            Me.mskRetainer.Enabled = True
        Else
            Me.mskRetainer.Enabled = False
        End If

        'Discount
        If gi_BillReviewSec(10) = 1 Then
            Me.mskDisc.Enabled = True
        Else
            Me.mskDisc.Enabled = False
        End If

        'Wont disable employee combo if less than 5 users are there
        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        Else
            'Employee 
            If gi_BillReviewSec(12) = 0 Then
                fb_SkipEmployeeControl = False
            Else
                fb_SkipEmployeeControl = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up the budget dropdown. The ID column is as wide as the combo itself and the
    ''' description is 255 pixels wide. Scrolling stops at the last item. The shared layout and
    ''' colour scheme are then applied, and row 0 is styled with the "_Add New ..." caption.
    ''' </summary>
    Private Sub cmbBudget_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBudget.InitializeLayout
        With eventArgs
            With .Layout
                .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
                With .Bands(0)
                    .Columns("BudgetID").Header.Caption = "ID"
                    .Columns("BudgetID").Width = cmbBudget.Width
                    .Columns("BudgetGroupDesc").Header.Caption = "Description"
                    .Columns("BudgetGroupDesc").Width = 255
                End With
            End With
            gp_SetGridlayout(eventArgs, False)
        End With
        gp_SetColorScheme(eventSender, False, False, True, True, 10, 0)
        gp_SetFirstRowStyle(cmbBudget, 0, "_Add New ...")


    End Sub

    Private Sub cmbFontList_SelectedIndexChanged()
        ' Same rules as cmbFontSize_SelectedIndexChanged. Errors are swallowed, the style is
        ' rebuilt from the selection, and the font name is read only while the list is enabled.
        On Error Resume Next
        fntStyle = FontStyle.Regular
        If txtMemo.SelectionFont IsNot Nothing Then fntStyle = txtMemo.SelectionFont.Style
        li_fontsize = CType(CType(TBSpell.Toolbars(0).Tools("kFontSize"), Infragistics.Win.UltraWinToolbars.ComboBoxTool).Text, Short)

        'Ticket 75141
        If TBSpell.Toolbars(0).Tools("kFontList").SharedProps.Enabled = True Then
            ls_fontName = CType(TBSpell.Toolbars(0).Tools("kFontList"), Infragistics.Win.UltraWinToolbars.FontListTool).Text
        End If
        ' The size from the size combo is reapplied even when only the face changed. A selection
        ' whose size differs from that combo is therefore resized too, unless the size text fails
        ' to convert.
        txtMemo.SelectionFont = (New System.Drawing.Font(ls_fontName, li_fontsize, fntStyle))
    End Sub

End Class
