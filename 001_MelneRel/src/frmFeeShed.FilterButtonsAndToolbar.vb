' Wires the form's four filter grids, its two toolbars and its input controls to shared helper
' routines. The four filter grids share one display area: the show buttons leave at most one grid
' visible and enable only its matching search control. The Leave and clear-all handlers then act
' on whichever grid is visible, so they depend on that rule. Typing in a search control calls
' gp_SearchFilterDropDown unless fbFilterSelInProgress is set. Choosing an ID in cmbFS loads its
' details and status, toolbar clicks are routed by tool key, and closing the form writes combo
' sorting, column visibility and toolbar dock position to settings.
Partial Public Class frmFeeShed
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region "Filters Code"

    ''' <summary>
    ''' Each search control is paired with one filter grid, here and in the three handlers below;
    ''' the pairing must match the one used in cmdGenericShow_Click and cmdDeselectAll_Click, or
    ''' typing would search a grid that is hidden.
    ''' </summary>
    Private Sub lblEmpCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmpCount.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        Call gp_SearchFilterDropDown(lblEmpCount, GridEmpFilter)
    End Sub

    Private Sub lblActCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblActCount.TextChanged
        If fbFilterSelInProgress Then Exit Sub 'Do not check for any filter when the filter value is selected by the user.
        Call gp_SearchFilterDropDown(lblActCount, GridActFilter)
    End Sub

    Private Sub lblEmpGrpCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEmpGrpCount.TextChanged
        If fbFilterSelInProgress Then Exit Sub 'Do not check for any filter when the filter value is selected by the user.
        Call gp_SearchFilterDropDown(lblEmpGrpCount, GridEmpGrpFilter)
    End Sub

    Private Sub lblActGrpCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblActGrpCount.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        Call gp_SearchFilterDropDown(lblActGrpCount, GridActGrpFilter)
    End Sub

    ''' <summary>
    ''' Called from TB_ToolClick rather than by an event. Autofit and Best Fit are kept exclusive,
    ''' so turning Autofit on clears the Best Fit state, while turning it off only stops column
    ''' resizing and leaves Best Fit untouched.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged()

        If CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            gridFS.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            gridFS.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Passes this form's screen code to the shared search loader.
    ''' </summary>
    Private Sub lnkSearch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSearch.LinkClicked
        Call gp_LoadSearchScreen("SFS")
    End Sub
    ''' <summary>
    ''' One handler serves all four show buttons. It first resets every button, grid and search
    ''' control to the collapsed state, then uses the upper-cased Tag of the clicked button to
    ''' expand one. For example, a button tagged "employee" shows GridEmpFilter, swaps its image to
    ''' bottom.gif, colours it blue and focuses lblEmpCount. A Tag outside the four cases leaves all
    ''' grids hidden.
    ''' </summary>
    Private Sub cmdGenericShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowAct.Click, cmdShowEmp.Click, cmdShowEmpGrp.Click, cmdShowActGrp.Click

        GridActFilter.Visible = False
        GridEmpFilter.Visible = False
        GridActGrpFilter.Visible = False
        GridEmpGrpFilter.Visible = False

        ' Each image is loaded fresh from the Misc folder under AppPath, so the handler throws if
        ' a file is missing there.
        cmdShowAct.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdShowEmp.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdShowActGrp.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdShowEmpGrp.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))

        cmdShowAct.ForeColor = SystemColors.ControlText
        cmdShowEmp.ForeColor = SystemColors.ControlText
        cmdShowActGrp.ForeColor = SystemColors.ControlText
        cmdShowEmpGrp.ForeColor = SystemColors.ControlText
        cmdShowAct.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdShowEmp.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdShowActGrp.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdShowEmpGrp.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        ' Disabling every search control here means only the one re-enabled below can take input.
        lblActCount.Enabled = False
        lblEmpCount.Enabled = False
        lblActGrpCount.Enabled = False
        lblEmpGrpCount.Enabled = False

        Select Case UCase(sender.tag)
            Case "ACTIVITY"
                GridActFilter.Visible = True
                cmdShowAct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                GridActFilter.BringToFront()
                cmdShowAct.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                lblActCount.Enabled = True
                cmdShowAct.ForeColor = Color.Blue
                lblActCount.Focus()
            Case "EMPLOYEE"
                GridEmpFilter.Visible = True
                cmdShowEmp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                GridEmpFilter.BringToFront()
                cmdShowEmp.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                lblEmpCount.Enabled = True
                cmdShowEmp.ForeColor = Color.Blue
                lblEmpCount.Focus()
            Case "ACTGROUP"
                GridActGrpFilter.Visible = True
                cmdShowActGrp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                GridActGrpFilter.BringToFront()
                cmdShowActGrp.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                lblActGrpCount.Enabled = True
                cmdShowActGrp.ForeColor = Color.Blue
                lblActGrpCount.Focus()
            Case "EMPGROUP"
                GridEmpGrpFilter.Visible = True
                cmdShowEmpGrp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                GridEmpGrpFilter.BringToFront()
                cmdShowEmpGrp.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                lblEmpGrpCount.Enabled = True
                cmdShowEmpGrp.ForeColor = Color.Blue
                lblEmpGrpCount.Focus()
        End Select
        ' Lets the form repaint the swapped grid and buttons before the handler returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Shared Leave handler for the four search controls. When the control is left empty, every row
    ''' of the visible filter grid is deselected, so emptying the search also drops the picked
    ''' values. Non-empty text leaves the selection as it is.
    ''' </summary>
    Private Sub lblGenericCount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblActCount.Leave, lblEmpGrpCount.Leave, lblActGrpCount.Leave, lblEmpCount.Leave

        If sender.text = "" Then
            Dim intCurrentRow As Integer
            ' The If chain acts only on the first visible grid, which is enough because
            ' cmdGenericShow_Click leaves at most one grid visible.
            If GridActFilter.Visible = True Then
                ' BeginUpdate and EndUpdate bracket the loop so the grid repaints once instead of
                ' once per row.
                GridActFilter.BeginUpdate()
                For intCurrentRow = 0 To GridActFilter.Rows.Count - 1
                    GridActFilter.Rows(intCurrentRow).Selected = False
                Next
                GridActFilter.EndUpdate()
            ElseIf GridEmpFilter.Visible = True Then
                GridEmpFilter.BeginUpdate()
                For intCurrentRow = 0 To GridEmpFilter.Rows.Count - 1
                    GridEmpFilter.Rows(intCurrentRow).Selected = False
                Next
                GridEmpFilter.EndUpdate()
            ElseIf GridActGrpFilter.Visible = True Then
                GridActGrpFilter.BeginUpdate()
                For intCurrentRow = 0 To GridActGrpFilter.Rows.Count - 1
                    GridActGrpFilter.Rows(intCurrentRow).Selected = False
                Next
                GridActGrpFilter.EndUpdate()
            ElseIf GridEmpGrpFilter.Visible = True Then
                GridEmpGrpFilter.BeginUpdate()
                For intCurrentRow = 0 To GridEmpGrpFilter.Rows.Count - 1
                    GridEmpGrpFilter.Rows(intCurrentRow).Selected = False
                Next
                GridEmpGrpFilter.EndUpdate()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Run from the filter toolbar's clear-all tool. Unlike the Leave handler, it also empties the
    ''' visible grid's search control, which raises that control's TextChanged handler and so a new
    ''' search unless fbFilterSelInProgress is set.
    ''' </summary>
    Private Sub cmdDeselectAll_Click()
        Dim gridUsed As Infragistics.Win.UltraWinGrid.UltraGrid
        Dim intCurrentRow As Integer

        If GridActFilter.Visible = True Then
            gridUsed = GridActFilter
            lblActCount.Text = ""
        ElseIf GridEmpFilter.Visible = True Then
            gridUsed = GridEmpFilter
            lblEmpCount.Text = ""
        ElseIf GridActGrpFilter.Visible = True Then
            gridUsed = GridActGrpFilter
            lblActGrpCount.Text = ""
        ElseIf GridEmpGrpFilter.Visible = True Then
            gridUsed = GridEmpGrpFilter
            lblEmpGrpCount.Text = ""
        End If

        ' gridUsed stays Nothing when no filter grid is visible, and then there is nothing to
        ' clear.
        If gridUsed Is Nothing Then Exit Sub

        gridUsed.BeginUpdate()
        For intCurrentRow = 0 To gridUsed.Rows.Count - 1
            gridUsed.Rows(intCurrentRow).Selected = False
        Next
        gridUsed.EndUpdate()
    End Sub
    ''' <summary>
    ''' Applies the filter toolbar's autofit state to all four filter grids at once, hidden ones
    ''' included, so a grid shown later already has the chosen style.
    ''' </summary>
    Private Sub chkAFCFilter_CheckedChanged()
        Dim blnFilter As Boolean = CType(tbrFilter.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        If blnFilter = True Then
            GridActFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            GridActGrpFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            GridEmpFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            GridEmpGrpFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            GridActFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            GridActGrpFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            GridEmpFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            GridEmpGrpFilter.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

#End Region

#Region "Menu Toolbar Code"
    ''' <summary>
    ''' Dispatches main toolbar clicks by tool key. Keys with no statements, and any key not listed,
    ''' do nothing.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Select Case e.Tool.Key
            Case "kHelp" : Call cmdHelp_Click()
            Case "kPrint" : Call cmdPrint_Click()
            Case "kDelete" : Call cmdDelete_Click()
            Case "kDeleteSFS" : Call cmdDeleteFS_Click()
            Case "kNew" : Call cmdNewFS_Click()
            Case "kClose" : Call cmdClose_Click()
            Case "kSendTo"
            'Nothing
            Case "kQuickBooks"
            Case "kSBA"
            ' The Autofit and Best Fit handlers each clear the other's checked state, keeping at
            ' most one of them on.
            Case "kAutofit" : chkAutoFitColumns_CheckedChanged()
            Case "kBestFit" : Call fp_BestFit()
            ' Assign needs at least five paid users: a count of 1 shows the first message, and 2
            ' to 4 the second, e.g. 3 fails the first test and passes the second. After that,
            ' security, when on, must allow both permission entries, and cmbFS must hold an ID.
            ' Only then does the assign form open as an MDI child on the shared connection, with
            ' that ID copied in.
            Case "kAssign"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                If gb_SecurityOn And (gi_ProjectSec(0) = 0 Or gi_MainSec(16) = 0) Then
                    MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    If cmbFS.Text.Trim = "" Then
                        Exit Sub
                    End If
                    'Update the Fee Shed ID in the Assign screen.
                    frmAssign.MdiParent = frmMain.DefInstance
                    frmAssign.myConn = cnGlobal
                    frmAssign.Show()
                    frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(0)
                    frmAssign.cmbSFS.Text = Me.cmbFS.Text.Trim
                    ' A minimised assign form is restored; otherwise a visible one is brought to
                    ' the front.
                    If frmAssign.WindowState = FormWindowState.Minimized Then
                        frmAssign.WindowState = FormWindowState.Normal
                    ElseIf frmAssign.Visible Then
                        frmAssign.BringToFront()
                    End If
                End If

            Case "kFilters" : Call chkFilterStatus_MouseUp()
            Case "kCardView"
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' With Best Fit checked, Autofit is unchecked and gridFS is handed to
    ''' clsCustomizeGridControl.PerformBestFit. Unchecking Best Fit only turns auto-fit off and
    ''' leaves the current widths.
    ''' </summary>
    Private Sub fp_BestFit()
        Dim blnBestFit As Boolean = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        If blnBestFit = True Then
            CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            Dim UGCOL As New clsCustomizeGridControl
            UGCOL.PerformBestFit(gridFS, True)
        Else
            gridFS.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub


#End Region

#Region "Control Events"

    ''' <summary>
    ''' fp_SetStatus runs only while the status combo has focus, between its Enter and Leave
    ''' handlers, so values set from code at other times do not trigger it.
    ''' </summary>
    Private Sub cmbStatus_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.ValueChanged

        If fi_StatusFocus = 0 Then Exit Sub
        Call fp_SetStatus()

    End Sub

    Private Sub cmbStatus_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.Enter

        fi_StatusFocus = True

    End Sub

    Private Sub cmbStatus_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStatus.Leave

        fi_StatusFocus = False

    End Sub

    ''' <summary>
    ''' Blocks typing in the status combo. Tab (9) passes through, while any other character is
    ''' marked handled and the text is reset to Active.
    ''' </summary>
    Private Sub cmbStatus_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbStatus.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 9 'Tab
            Case Else
                KeyAscii = 0 : cmbStatus.Text = "Active"
        End Select
        If KeyAscii = 0 Then e.Handled = True : cmbStatus.Text = "Active"

    End Sub

    ''' <summary>
    ''' Delete raises no KeyPress character, so it is blocked here separately to stop the text being
    ''' erased.
    ''' </summary>
    Private Sub cmbStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbStatus.KeyDown

        If e.KeyCode = Keys.Delete Then e.Handled = True

    End Sub

    ''' <summary>
    ''' gridFS is enabled only while cmbFS holds a non-blank ID.
    ''' </summary>
    Private Sub cmbFS_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbFS.Validating

        Cursor.Current = Cursors.WaitCursor : System.Windows.Forms.Application.DoEvents()
        If cmbFS.Text.Trim = "" Then
            gridFS.Enabled = False
        Else
            gridFS.Enabled = True
        End If
        System.Windows.Forms.Application.DoEvents() : Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Reloads only when the value differs from fs_LastID. If the list has rows but none is
    ''' selected, it warns and loads nothing; with an empty list the load goes ahead. Details are
    ''' fetched before the status list is filled. Any error goes to gp_ErrHandler, and the cursor is
    ''' reset there.
    ''' </summary>
    Private Sub cmbFS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFS.Leave

        On Error GoTo cmbFS_Err

        If fs_LastID <> cmbFS.Value Then
            If cmbFS.Rows.Count > 0 Then
                If cmbFS.SelectedRow Is Nothing Then
                    MessageBox.Show("Please enter a valid ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            Cursor.Current = Cursors.WaitCursor
            Call fp_GetFSDetails()
            Call fp_FillStatus()
            Cursor.Current = Cursors.Default
        End If

        Exit Sub

cmbFS_Err:
        Call gp_ErrHandler(Err.Number, Err.Description, "frmFeedShed_cmbFS_Leave")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' A single quote typed in cmbFS is discarded, so it never becomes part of the ID text.
    ''' </summary>
    Private Sub cmbFS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFS.KeyPress

        If e.KeyChar = "'" Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Any change to the vendors check box rebuilds the filters through fp_SetFilters.
    ''' </summary>
    Private Sub chkShowVendors_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowVendors.CheckStateChanged

        Call fp_SetFilters()

    End Sub

    ''' <summary>
    ''' Persists view state on close: the sort order of five combos, the Hidden flag of seven gridFS
    ''' columns keyed by their display captions, and the main toolbar's dock side. Any dock position
    ''' other than Top is stored as Left. Usage tracking is ended only when the shared tracker
    ''' object exists.
    ''' </summary>
    Private Sub frmFeeShed_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.Windows.Forms.Application.DoEvents()
        Call gp_SaveComboSort2(cmbFS, Me.Name)
        Call gp_SaveComboSort2(dropdownAC, Me.Name)
        Call gp_SaveComboSort2(dropdownEmp, Me.Name)
        Call gp_SaveComboSort2(dropdownEmpGroup, Me.Name)
        Call gp_SaveComboSort2(dropdownAG, Me.Name)
        With gridFS.DisplayLayout.Bands(0)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Bill Rate", .Columns("FSBillRate").Hidden)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Cost Rate", .Columns("FSCostRate").Hidden)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Min Hrs", .Columns("FSMinHours").Hidden)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "BR Mult", .Columns("FSBRMarkup").Hidden)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "OT Mult", .Columns("FSOTMulti").Hidden)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "Memo", .Columns("FSMemo").Hidden)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name & "\ShowHideCols", "CR Mult", .Columns("FSDirectMulti").Hidden)
        End With
        If TB.Toolbars("UltraToolbar1").DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top Then
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Infragistics.Win.UltraWinToolbars.DockedPosition.Top)
        Else
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", Infragistics.Win.UltraWinToolbars.DockedPosition.Left)
        End If
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, and any error from the help call is ignored.
    ''' </summary>
    Private Sub lblHowDo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next
        gp_ShowHelp(2, Me)

    End Sub

    ''' <summary>
    ''' The filter toolbar has its own dispatcher: the clear-all and autofit keys act, and other
    ''' keys are ignored.
    ''' </summary>
    Private Sub tbrFilter_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrFilter.ToolClick
        Select Case e.Tool.Key
            Case "kClearAll"
                Call cmdDeselectAll_Click()
            Case "kAutofit"
                Call chkAFCFilter_CheckedChanged()
        End Select
    End Sub
    ''' <summary>
    ''' Customises gridFS's column chooser dialog through the shared helper before the dialog opens.
    ''' </summary>
    Private Sub gridFS_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridFS.BeforeColumnChooserDisplayed
        Call gp_CustomizeColChooserDialog(e, 300, "")
    End Sub

    ''' <summary>
    ''' Pops up the help menu at offset (3, 15) from the link's top-left corner.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        cmHowDoI.Show(lnkHelp, New Point(3, 15))
    End Sub

    ''' <summary>
    ''' Each help menu item opens a fixed help topic number for this form through gp_ShowHelp.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        gp_ShowHelp(145, Me)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        gp_ShowHelp(206, Me)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        gp_ShowHelp(46, Me)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        gp_ShowHelp(41, Me)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        gp_ShowHelp(93, Me)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

        gp_ShowHelp(144, Me)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click

        gp_ShowHelp(143, Me)
    End Sub

#End Region

End Class
