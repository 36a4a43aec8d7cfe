' Drives the timer form's toolbar tooltips, its popup menu, spell checking of the memo box, and
' six filter-selection grids (project, PG, employee, EG, activity, AG) with their selection text
' boxes and show buttons. Popup menu items call the same cmd handlers the toolbar uses, and the
' menu copies the toolbar's enabled states just before it drops down. The show buttons leave at
' most one grid visible at a time. When the project or employee grid is hidden, it is passed with
' its text box and check box to frmFilter.lp_PopulateFilterSettings. While that call runs,
' fbFilterSelInProgress is set so the text boxes' TextChanged handlers skip their
' gp_SearchFilterDropDown search.
Imports C1.Win.C1Spell

Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tooltips are looked up by toolbar tool key. If one key is missing, control jumps to L0, so
    ''' the tooltips after the failing line are left unset and the error goes to gp_ErrHandler.
    ''' </summary>
    Private Sub fp_AssignToolTips()
        On Error GoTo L0
        TB.Tools("kClose").SharedProps.ToolTipText = "Close Timer"
        TB.Tools("kLog").SharedProps.ToolTipText = "Post the Time Entry"
        TB.Tools("kClear").SharedProps.ToolTipText = "Clear All Timer Fields"
        TB.Tools("kStop").SharedProps.ToolTipText = "Stop Timer"
        TB.Tools("kStart").SharedProps.ToolTipText = "Start Timer"
        TB.Tools("kHelp").SharedProps.ToolTipText = "Help for Timer"
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "fp_AssignToolTips", False, True)
    End Sub

    Private Sub txtBhrs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBhrs.KeyPress
        Dim iKey As Short
        ' The character is turned into its numeric code so gp_DoNumKeyPress can inspect it.
        iKey = Asc(e.KeyChar)
        gp_DoNumKeyPress(txtBhrs, iKey)
        ' A code of 0 after the call marks the key press handled, so that character never reaches
        ' txtBhrs.
        If iKey = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Menu keys Start, Stop, Clear, Log and Close call the same handlers as the toolbar buttons.
    ''' Clear passes True to cmdClear_Click. ID and Name set an ascending sort on the ID or name
    ''' column of whichever combo owns the focused control.
    ''' </summary>
    Private Sub MnuTmr_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuTmr.ToolClick
        Select Case e.Tool.Key
            Case "Start"
                cmdStart_Click()
            Case "Stop"
                cmdStop_Click()
            Case "Clear"
                cmdClear_Click(True)
            Case "Log"
                Call cmdLog_Click()
            Case "Close"
                cmdClose_Click()
            Case "ID"

                ' The focused control's parent is matched by name, so the sort goes to the combo
                ' that contains it. A parent with any other name leaves every combo unchanged.
                Select Case Me.ActiveControl.Parent.Name
                    Case "cmbProj"
                        cmbProj.DisplayLayout.Bands(0).Columns("ProjectID").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbEmp"
                        cmbEmp.DisplayLayout.Bands(0).Columns("EmployeeID").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbAC"
                        cmbAC.DisplayLayout.Bands(0).Columns("ActivityID").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End Select

            Case "Name"

                Select Case Me.ActiveControl.Parent.Name
                    Case "cmbProj"
                        cmbProj.DisplayLayout.Bands(0).Columns("ProjectName").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbEmp"
                        cmbEmp.DisplayLayout.Bands(0).Columns("EmpLName").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                    Case "cmbAC"
                        cmbAC.DisplayLayout.Bands(0).Columns("ActivityDescription").SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Runs before the popup opens. Each menu item takes the enabled state of its matching toolbar
    ''' tool (Start from kStart, and so on), so the menu never offers an action the toolbar has
    ''' disabled.
    ''' </summary>
    Private Sub MnuTmr_BeforeToolDropdown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MnuTmr.BeforeToolDropdown
        MnuTmr.Tools("Start").SharedProps.Enabled = TB.Tools("kStart").SharedProps.Enabled
        MnuTmr.Tools("Stop").SharedProps.Enabled = TB.Tools("kStop").SharedProps.Enabled
        MnuTmr.Tools("Clear").SharedProps.Enabled = TB.Tools("kClear").SharedProps.Enabled
        MnuTmr.Tools("Log").SharedProps.Enabled = TB.Tools("kLog").SharedProps.Enabled
        MnuTmr.Tools("Close").SharedProps.Enabled = TB.Tools("kClose").SharedProps.Enabled


    End Sub


    ''' <summary>
    ''' Each typing error found in a checked control is reported through the spell checker's dialog.
    ''' </summary>
    Private Sub C1Spell1_TypingError(ByVal sender As Object, ByVal e As C1.Win.C1Spell.TypingErrorEventArgs) Handles C1Spell1.TypingError
        C1Spell1.TypingErrorAction = TypingErrorActionEnum.ShowDialog
    End Sub

    Private Sub txtMemo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.GotFocus
        ' Live spell checking attaches to txtMemo each time it gains focus, and the checker's
        ' IntegerTag is set to 1.
        C1Spell1.CheckTyping((txtMemo))
        C1Spell1.IntegerTag = 1
    End Sub


    Private Sub cmbProj_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.ValueChanged

        ' The combo's tooltip is set to its current display text before fp_UpdateTimerControl is
        ' called with an empty string.
        ToolTip1.SetToolTip(sender, cmbProj.Text)
        fp_UpdateTimerControl("")
    End Sub

#Region "Project Combo"
    ''' <summary>
    ''' Order matters. fp_ProjComboIntializeLay first hides every column and then unhides five. The
    ''' lines after it hide ClientID, FSID and BudgetID again, so only ProjectID and ProjectName
    ''' stay visible. ProjectName's width of 180 is replaced by 210.
    ''' </summary>
    Private Sub gridProject_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridProject.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Bands(0)
            fp_ProjComboIntializeLay(e)
            .Columns("ClientID").Hidden = True
            .Columns("FSID").Hidden = True
            .Columns("BudgetID").Hidden = True

            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectName").Header.Caption = "Name"

            .Columns("ProjectName").Width = 210

        End With
        ' fp_SetGridlayout runs after the column setup and applies the read-only,
        ' sort-on-header-click behaviour shared with the employee grid.
        fp_SetGridlayout(e)
        ' The active row is drawn in bold so the current choice stands out.
        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

    End Sub
    ''' <summary>
    ''' Shared layout for the project and employee grids. Rows can't be deleted or edited, clicking
    ''' a header sorts by that one column, and row selectors are hidden.
    ''' </summary>
    Private Sub fp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        With e.Layout.Override
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False

        End With
    End Sub

    ''' <summary>
    ''' Every column in band 0 is hidden first, so any column the data source adds later stays
    ''' hidden unless it is named below.
    ''' </summary>
    Private Sub fp_ProjComboIntializeLay(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        Dim i As Short
        '' Reset all to hidden and then show only the columns you want - a grid can be "simulated" with this control

        For i = 0 To e.Layout.Bands(0).Columns.Count - 1
            e.Layout.Bands(0).Columns(i).Hidden = True


        Next i

        With e.Layout.Bands(0)

            .Columns("ProjectID").Hidden = False
            .Columns("ProjectName").Hidden = False
            .Columns("FSID").Hidden = False
            .Columns("BudgetID").Hidden = False
            .Columns("ClientID").Hidden = False
            ' The client column caption is the first entry of gs_Client_CusLabels followed by "
            ' ID".
            .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"
            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectName").Header.Caption = "Name"
            .Columns("ProjectName").Width = 180
            .Columns("BudgetID").Header.Caption = "Budget ID"

            .Columns("FSID").Width = 80
            .Columns("ClientID").Width = 130
            .Columns("BudgetID").Width = 80

        End With
        ' Header text is left-aligned here too, so it is set even when this routine's layout is
        ' used without fp_SetGridlayout.
        e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left

    End Sub
#End Region

#Region "Project Grid"


    ''' <summary>
    ''' After a sort, the grid scrolls back to its first row. The row-count guard keeps Rows(0) from
    ''' being read on an empty grid.
    ''' </summary>
    Private Sub gridProject_AfterSortChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridProject.AfterSortChange
        If gridProject.Rows.Count < 1 Then Exit Sub
        gridProject.ActiveRowScrollRegion.ScrollRowIntoView(gridProject.Rows(0))

    End Sub

    ''' <summary>
    ''' Only the transition to hidden matters: the grid's filter state is handed to
    ''' frmFilter.lp_PopulateFilterSettings with txtProjectSel and chkProj. Any error in that call
    ''' is skipped, because of Resume Next.
    ''' </summary>
    Private Sub gridProject_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridProject.VisibleChanged
        On Error Resume Next
        If sender.Visible Then
            Exit Sub
        End If
        ' The flag stops the selection text boxes' TextChanged handlers from searching while the
        ' filter settings are written back.
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridProject, txtProjectSel, chkProj)
        fbFilterSelInProgress = False
    End Sub

    ''' <summary>
    ''' One click handler serves all six show buttons. Every grid is hidden, every button is reset
    ''' to the top.gif image with standard style and text colour, and every selection box is
    ''' disabled. The button's Tag then picks which grid to show. The Tag match ignores case because
    ''' of UCase. A Tag matching no case leaves every grid hidden.
    ''' </summary>
    Private Sub cmdGenericShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProjectShow.Click, cmdPGShow.Click, cmdEmployeeShow.Click, cmdEGShow.Click, cmdActivityShow.Click, cmdAGShow.Click
        gridEmployee.Visible = False
        gridEG.Visible = False
        gridActivity.Visible = False
        gridAG.Visible = False

        ' Hiding a grid that was visible raises its VisibleChanged event. For the project and
        ' employee grids, that writes their filter settings back before the next grid is shown.
        gridProject.Visible = False
        gridPG.Visible = False
        ' Button images are reloaded from the Misc folder under AppPath on every click. top.gif
        ' marks a closed grid and bottom.gif marks the open one, so both files must exist there.
        cmdProjectShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdPGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdEmployeeShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdEGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdActivityShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdAGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))

        cmdProjectShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdPGShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdEmployeeShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdEGShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdActivityShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdAGShow.ForeColor = System.Drawing.SystemColors.ControlText

        cmdProjectShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdPGShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdEmployeeShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdEGShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdActivityShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cmdAGShow.FlatStyle = System.Windows.Forms.FlatStyle.Standard

        txtEmployeeSel.Enabled = False
        txtEGsel.Enabled = False
        txtActivitySel.Enabled = False
        txtAGSel.Enabled = False

        txtProjectSel.Enabled = False
        txtPGSel.Enabled = False

        Select Case UCase(sender.tag)

            ' The chosen grid is shown and brought to the front. Its button becomes flat with the
            ' bottom.gif image and blue text, and its selection box is enabled and focused so
            ' typing starts a search right away.
            Case "PROJECT"
                gridProject.Visible = True
                cmdProjectShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                gridProject.BringToFront()
                cmdProjectShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtProjectSel.Enabled = True
                cmdProjectShow.ForeColor = System.Drawing.Color.Blue
                txtProjectSel.Focus()
            Case "PG"
                gridPG.Visible = True
                cmdPGShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                gridPG.BringToFront()
                cmdPGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtPGSel.Enabled = True
                cmdPGShow.ForeColor = System.Drawing.Color.Blue
                txtPGSel.Focus()
            Case "EMPLOYEE"
                gridEmployee.Visible = True
                cmdEmployeeShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                gridEmployee.BringToFront()
                cmdEmployeeShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtEmployeeSel.Enabled = True
                cmdEmployeeShow.ForeColor = System.Drawing.Color.Blue
                txtEmployeeSel.Focus()

            Case "EG"
                gridEG.Visible = True
                cmdEGShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                gridEG.BringToFront()
                cmdEGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtEGsel.Enabled = True
                cmdEGShow.ForeColor = System.Drawing.Color.Blue
                txtEGsel.Focus()
            Case "ACTIVITY"
                gridActivity.Visible = True
                cmdActivityShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                gridActivity.BringToFront()
                cmdActivityShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtActivitySel.Enabled = True
                cmdActivityShow.ForeColor = System.Drawing.Color.Blue
                txtActivitySel.Focus()

            Case "AG"
                gridAG.Visible = True
                cmdAGShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                gridAG.BringToFront()
                cmdAGShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtAGSel.Enabled = True
                cmdAGShow.ForeColor = System.Drawing.Color.Blue
                txtAGSel.Focus()
        End Select
        ' Lets pending window messages, such as repaints from the visibility changes, run before
        ' the handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Each selection box searches its own grid as the user types, unless a filter write-back is in
    ''' progress.
    ''' </summary>
    Private Sub txtProjectSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProjectSel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(sender, gridProject)
    End Sub

    Private Sub txtPGSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPGSel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(sender, gridPG)
    End Sub
    Private Sub txtEmployeeSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmployeeSel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(sender, gridEmployee)
    End Sub

    Private Sub txtEGsel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEGsel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(sender, gridEG)
    End Sub

    Private Sub txtActivitySel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtActivitySel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(sender, gridActivity)
    End Sub

    Private Sub txtAGSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAGSel.TextChanged
        If fbFilterSelInProgress Then Exit Sub
        gp_SearchFilterDropDown(sender, gridAG)
    End Sub

    ''' <summary>
    ''' Reads the kAutofit state button on TbrFilter and applies the result to all six grids.
    ''' Checked makes columns resize to fit the grid width, and unchecked turns auto-fit off.
    ''' </summary>
    Private Sub chkAFCFilter_CheckedChanged()
        Dim blnChecked As Boolean = CType(TbrFilter.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If blnChecked Then
            gridEmployee.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridEG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridActivity.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridAG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridProject.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridPG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        Else
            gridEmployee.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridEG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridActivity.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridAG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridProject.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridPG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Works only on the first visible grid, checked in this order: employee, EG, activity, AG,
    ''' project, PG. Clearing that grid's selection box fires its TextChanged handler, and with the
    ''' flag unset, gp_SearchFilterDropDown runs on the empty text.
    ''' </summary>
    Private Sub cmdDeselectAll_Click()
        Dim oVisibleGrid As Infragistics.Win.UltraWinGrid.UltraGrid
        Dim iCount As Integer

        If gridEmployee.Visible = True Then
            oVisibleGrid = gridEmployee
            txtEmployeeSel.Text = ""
        ElseIf gridEG.Visible = True Then
            oVisibleGrid = gridEG
            txtEGsel.Text = ""
        ElseIf gridActivity.Visible = True Then
            oVisibleGrid = gridActivity
            txtActivitySel.Text = ""
        ElseIf gridAG.Visible = True Then
            oVisibleGrid = gridAG
            txtAGSel.Text = ""
        ElseIf gridProject.Visible = True Then
            oVisibleGrid = gridProject
            txtProjectSel.Text = ""
        ElseIf gridPG.Visible = True Then
            oVisibleGrid = gridPG
            txtPGSel.Text = ""


        End If

        ' When no grid is visible, there is nothing to deselect.
        If oVisibleGrid Is Nothing Then Exit Sub
        ' BeginUpdate and EndUpdate hold off repainting until every row has been deselected,
        ' instead of redrawing once per row.
        oVisibleGrid.BeginUpdate()
        For iCount = 0 To oVisibleGrid.Rows.Count - 1
            oVisibleGrid.Rows(iCount).Selected = False
        Next iCount
        oVisibleGrid.EndUpdate()
    End Sub

#End Region

#Region "Employee Combo"

    ''' <summary>
    ''' Same rule as the project grid: after a sort it scrolls to the first row, but only if at
    ''' least one row exists.
    ''' </summary>
    Private Sub gridEmployee_AfterSortChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridEmployee.AfterSortChange
        If gridEmployee.Rows.Count < 1 Then Exit Sub
        gridEmployee.ActiveRowScrollRegion.ScrollRowIntoView(gridEmployee.Rows(0))
    End Sub

    ''' <summary>
    ''' The first three columns are captioned by position (ID, Last Name, First Name), so the data
    ''' source's column order must match. IsSub is found by name and shown as a narrow check box
    ''' column.
    ''' </summary>
    Private Sub gridEmployee_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridEmployee.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Last Name"
            .Columns(2).Header.Caption = "First Name"
            .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox

            .Columns("IsSub").Header.Caption = "Sub"

            .Columns("IsSub").Width = 35
        End With
        fp_SetGridlayout(e)

        sender.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

    End Sub


    ''' <summary>
    ''' When the employee grid is hidden, its filter state is handed to
    ''' frmFilter.lp_PopulateFilterSettings with txtEmployeeSel and chkEmp, under the same flag that
    ''' stops the search handlers.
    ''' </summary>
    Private Sub gridEmployee_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridEmployee.VisibleChanged
        On Error Resume Next
        If sender.Visible Then
            Exit Sub
        End If
        fbFilterSelInProgress = True
        frmFilter.lp_PopulateFilterSettings(gridEmployee, txtEmployeeSel, chkEmp)
        fbFilterSelInProgress = False
    End Sub

#End Region

#Region "Activity Grid"

    ''' <summary>
    ''' After a sort, the activity grid scrolls back to its first row when it has any rows.
    ''' </summary>
    Private Sub gridActivity_AfterSortChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridActivity.AfterSortChange
        If gridActivity.Rows.Count < 1 Then Exit Sub
        gridActivity.ActiveRowScrollRegion.ScrollRowIntoView(gridActivity.Rows(0))

    End Sub

#End Region

End Class
