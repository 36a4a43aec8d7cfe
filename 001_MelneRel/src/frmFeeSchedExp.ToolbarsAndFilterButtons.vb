' Routes toolbar and context-menu tool clicks on the fee schedule expense form to the form's
' command handlers, and runs four filter pick lists (expense, employee, expense group, employee
' group), each made of a text box, a grid and a show button. A show button hides all four grids
' and then shows one, and only that grid's text box is enabled; the Leave and clear-all handlers
' find the active list by checking Visible in a fixed order. Typing in a filter box searches its
' grid unless fbFilterSelInProgress is set. Each activation calls fp_AutoRefreshData, which
' compares f_dtLastRefreshed with global change timestamps and reloads only the stale drop-down
' lists. The kAutofit and kBestFit state buttons on TB control how gridFSExp sizes its columns,
' and checking either one unchecks the other.
Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Most keys call the same handlers as TB_ToolClick; "ID" and "Name" only set an ascending sort
    ''' indicator on column 0 or column 1 of band 0 in cmbExpFS.
    ''' </summary>
    Private Sub MnuEFS_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MnuEFS.ToolClick
        Dim strExportFile As String

        Select Case e.Tool.Key

            Case "kPrint"
                cmdPrint_Click()

            Case "kNew"
                cmdNewFS_Click()

            Case "kDelete"
                cmdDelete_Click()

            Case "kDeleteEFS"
                cmdDeleteFS_Click()

            Case "kClose"
                cmdClose_Click()

            Case "kExport"
                ' Only a non-empty path returned by gp_SendToExcel is passed to gp_Navigate.
                strExportFile = gp_SendToExcel(gridFSExp)

                If strExportFile <> "" Then
                    gp_Navigate(Me, strExportFile)

                End If

            Case "ID"
                ' The sort indicator changes only while the focused control's parent is named
                ' cmbExpFS; otherwise the click does nothing.
                If Me.ActiveControl.Parent.Name = "cmbExpFS" Then
                    cmbExpFS.DisplayLayout.Bands(0).Columns(0).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
                End If

            Case "Name"
                If Me.ActiveControl.Parent.Name = "cmbExpFS" Then
                    cmbExpFS.DisplayLayout.Bands(0).Columns(1).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Copies the enabled state of four TB tools to the menu tools with the same keys, so the menu
    ''' offers none of these four actions while TB has it disabled; kClose and kExport keep their
    ''' own state.
    ''' </summary>
    Private Sub MnuEFS_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MnuEFS.BeforeToolDropdown
        MnuEFS.Tools("kDeleteEFS").SharedProps.Enabled = TB.Tools("kDeleteEFS").SharedProps.Enabled
        MnuEFS.Tools("kNew").SharedProps.Enabled = TB.Tools("kNew").SharedProps.Enabled
        MnuEFS.Tools("kDelete").SharedProps.Enabled = TB.Tools("kDelete").SharedProps.Enabled
        MnuEFS.Tools("kPrint").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled


    End Sub

    ''' <summary>
    ''' Each filter text box passes its key codes to KeysNavigate together with its own paired grid.
    ''' </summary>
    Private Sub txtEmpID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmpID.KeyDown
        KeysNavigate(gridExpEmpID, e.KeyCode)
    End Sub

    Private Sub txtExpenseIDSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpenseIDSel.KeyDown
        KeysNavigate(gridExpenseID, e.KeyCode)
    End Sub

    Private Sub txtEmpGrpID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmpGrpID.KeyDown
        KeysNavigate(gridExpEmpGrpID, e.KeyCode)
    End Sub

    Private Sub txtExpGrpID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpGrpID.KeyDown
        KeysNavigate(gridExpGrpID, e.KeyCode)
    End Sub

    Private Sub txtEmpID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmpID.TextChanged
        ' Text changes made while fbFilterSelInProgress is set do not run a search; the same guard
        ' is used in all four TextChanged handlers.
        If fbFilterSelInProgress = True Then Exit Sub
        gp_SearchFilterDropDown(txtEmpID, gridExpEmpID)

    End Sub

    Private Sub txtEmpGrpID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmpGrpID.TextChanged
        If fbFilterSelInProgress = True Then Exit Sub
        gp_SearchFilterDropDown(txtEmpGrpID, gridExpEmpGrpID)
    End Sub

    Private Sub txtExpenseIDSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpenseIDSel.TextChanged
        If fbFilterSelInProgress = True Then Exit Sub
        gp_SearchFilterDropDown(txtExpenseIDSel, gridExpenseID)

    End Sub

    Private Sub txtExpGrpID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpGrpID.TextChanged
        If fbFilterSelInProgress = True Then Exit Sub
        gp_SearchFilterDropDown(txtExpGrpID, gridExpGrpID)

    End Sub

    ''' <summary>
    ''' Called from TB_ToolClick for kAutofit rather than through a Handles clause, so it reads the
    ''' tool's Checked state after the click. When checked, it also clears kBestFit.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged()

        Dim bChecked As Boolean

        bChecked = CType(TB.Tools.Item("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        If bChecked = True Then
            CType(TB.Tools.Item("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False

            gridFSExp.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns


        Else
            gridFSExp.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None

        End If

    End Sub

    ''' <summary>
    ''' All four lists are reset first (grid hidden, top.gif image, default color and style, text
    ''' box disabled), and then only the list named by the button's Tag is opened. This keeps at
    ''' most one grid visible, which the Leave and deselect handlers depend on.
    ''' </summary>
    Private Sub cmdGenericShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cmdExpenseIDShow.Click, _
        cmdExpEmpIDShow.Click, _
        cmdExpGrpIDShow.Click, _
        cmdExpEmpGrpIDShow.Click

        gridExpenseID.Visible = False
        gridExpEmpID.Visible = False
        gridExpGrpID.Visible = False
        gridExpEmpGrpID.Visible = False

        cmdExpenseIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdExpEmpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdExpGrpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))
        cmdExpEmpGrpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "top.gif"))

        cmdExpenseIDShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdExpEmpIDShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdExpGrpIDShow.ForeColor = System.Drawing.SystemColors.ControlText
        cmdExpEmpGrpIDShow.ForeColor = System.Drawing.SystemColors.ControlText

        cmdExpenseIDShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdExpEmpIDShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdExpGrpIDShow.FlatStyle = Windows.Forms.FlatStyle.Standard
        cmdExpEmpGrpIDShow.FlatStyle = Windows.Forms.FlatStyle.Standard

        txtExpenseIDSel.Enabled = False
        txtEmpID.Enabled = False
        txtExpGrpID.Enabled = False
        txtEmpGrpID.Enabled = False

        ' The Tag is upper-cased before matching, so the match ignores case. A Tag that matches
        ' none of the four cases leaves every grid hidden and every filter box disabled.
        ' sender.tag is a late-bound call.
        Select Case UCase(sender.tag)
            Case "EXPENSE"
                ' Before the grid is shown, lpRemoveAddNewRow is given the grid's key column name:
                ' ExpID here, and EmployeeID, XGID and EGID in the other cases.
                lpRemoveAddNewRow("ExpID", gridExpenseID)
                gridExpenseID.Visible = True
                cmdExpenseIDShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridExpenseID.BringToFront()
                cmdExpenseIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtExpenseIDSel.Enabled = True
                cmdExpenseIDShow.ForeColor = System.Drawing.Color.Blue
                txtExpenseIDSel.Focus()

            Case "EMPLOYEE"
                lpRemoveAddNewRow("EmployeeID", gridExpEmpID)
                gridExpEmpID.Visible = True
                cmdExpEmpIDShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridExpEmpID.BringToFront()
                cmdExpEmpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtEmpID.Enabled = True
                cmdExpEmpIDShow.ForeColor = System.Drawing.Color.Blue
                txtEmpID.Focus()


            Case "EXPENSEGRP"
                lpRemoveAddNewRow("XGID", gridExpGrpID)
                gridExpGrpID.Visible = True
                cmdExpGrpIDShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridExpGrpID.BringToFront()
                cmdExpGrpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtExpGrpID.Enabled = True
                cmdExpGrpIDShow.ForeColor = System.Drawing.Color.Blue
                txtExpGrpID.Focus()

            Case "EMPLOYEEGRP"
                lpRemoveAddNewRow("EGID", gridExpEmpGrpID)
                gridExpEmpGrpID.Visible = True
                cmdExpEmpGrpIDShow.FlatStyle = Windows.Forms.FlatStyle.Flat
                gridExpEmpGrpID.BringToFront()
                cmdExpEmpGrpIDShow.Image = System.Drawing.Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
                txtEmpGrpID.Enabled = True
                cmdExpEmpGrpIDShow.ForeColor = System.Drawing.Color.Blue
                txtEmpGrpID.Focus()
        End Select

        ' Processes pending window messages so the visibility and image changes are painted before
        ' the handler returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs when any of the four filter boxes loses focus, but acts only when the box is empty.
    ''' Only the visible grid's box is enabled, so the first visible grid found in the order
    ''' expense, employee, expense group, employee group is the one whose rows are all deselected.
    ''' </summary>
    Private Sub lblGenericCount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtEmpID.Leave, _
        txtExpenseIDSel.Leave, _
        txtEmpGrpID.Leave, _
        txtExpGrpID.Leave

        Dim iRow As Integer

        If sender.text = "" Then
            If gridExpenseID.Visible = True Then
                ' BeginUpdate and EndUpdate suspend painting while every row is deselected, so the
                ' grid redraws once.
                gridExpenseID.BeginUpdate()
                For iRow = 0 To gridExpenseID.Rows.Count - 1
                    gridExpenseID.Rows(iRow).Selected = False
                Next iRow
                gridExpenseID.EndUpdate()
            ElseIf gridExpEmpID.Visible = True Then
                gridExpEmpID.BeginUpdate()
                For iRow = 0 To gridExpEmpID.Rows.Count - 1
                    gridExpEmpID.Rows(iRow).Selected = False
                Next iRow
                gridExpEmpID.EndUpdate()
            ElseIf gridExpGrpID.Visible = True Then
                gridExpGrpID.BeginUpdate()
                For iRow = 0 To gridExpGrpID.Rows.Count - 1
                    gridExpGrpID.Rows(iRow).Selected = False
                Next iRow
                gridExpGrpID.EndUpdate()
            ElseIf gridExpEmpGrpID.Visible = True Then
                gridExpEmpGrpID.BeginUpdate()
                For iRow = 0 To gridExpEmpGrpID.Rows.Count - 1
                    gridExpEmpGrpID.Rows(iRow).Selected = False
                Next iRow
                gridExpEmpGrpID.EndUpdate()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reached through the filter toolbar's kClearAll key. Clearing the visible list's text box
    ''' also raises its TextChanged handler, which runs gp_SearchFilterDropDown with empty text
    ''' unless fbFilterSelInProgress is set.
    ''' </summary>
    Private Sub cmdDeselectAll_Click()

        Dim activeGrid As Infragistics.Win.UltraWinGrid.UltraGrid
        Dim iRow As Integer

        If gridExpenseID.Visible = True Then
            activeGrid = gridExpenseID
            txtExpenseIDSel.Text = ""
        ElseIf gridExpEmpID.Visible = True Then
            txtEmpID.Text = ""
            activeGrid = gridExpEmpID
        ElseIf gridExpGrpID.Visible = True Then
            txtExpGrpID.Text = ""
            activeGrid = gridExpGrpID
        ElseIf gridExpEmpGrpID.Visible = True Then
            txtEmpGrpID.Text = ""
            activeGrid = gridExpEmpGrpID
        End If

        ' When no filter grid is visible, activeGrid stays Nothing, and neither a text box nor any
        ' selection is changed.
        If Not (activeGrid Is Nothing) Then
            activeGrid.BeginUpdate()
            For iRow = 0 To activeGrid.Rows.Count - 1
                activeGrid.Rows(iRow).Selected = False
            Next iRow
            activeGrid.EndUpdate()
        End If

    End Sub

    Private Sub lnkSearch_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSearch.LinkClicked
        gp_LoadSearchScreen("EFS")

    End Sub

    Private Sub lblHow1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Any error raised by gp_ShowHelp is ignored.
        On Error Resume Next

        gp_ShowHelp(170, Me)

    End Sub

    ''' <summary>
    ''' Applies the filter toolbar's kAutoFit state to all four filter grids together, either
    ''' resizing all their columns or turning autofit off.
    ''' </summary>
    Private Sub chkAFCFilter_CheckedChanged()


        Dim bChecked As Boolean

        bChecked = CType(tbrFilter.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked


        If bChecked = True Then
            gridExpEmpGrpID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridExpEmpID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridExpenseID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
            gridExpGrpID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        Else
            gridExpEmpGrpID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridExpEmpID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridExpenseID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
            gridExpGrpID.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None

        End If

    End Sub

    Private Sub frmFeeSchedExp_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Records when this form closed by stamping g_dtFeeScheduleExp with the current time.
        g_dtFeeScheduleExp = Now

        ' Usage tracking is ended only when the global tracking object exists.
        If IsNothing(objBQInstrumentGlobal) = False Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' Dispatches TB clicks by tool key; kSendTo, kQuickBooks and kSBA match a case but run no
    ''' code.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick


        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()

            Case "kPrint"
                cmdPrint_Click()

            Case "kDelete"
                cmdDelete_Click()

            Case "kDeleteEFS"
                cmdDeleteFS_Click()

            Case "kNew"
                cmdNewFS_Click()
            Case "kClose"
                cmdClose_Click()

            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()


            Case "kBestFit"
                fp_BestFit()

            Case "kAssign"

                ' The tier check uses the paid-user count: 1 shows the first message, 2 to 4 show
                ' the second (for example, 3 users fail this test), and 5 or more continue.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub

                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If

                ' With security on, a zero in either gi_ProjectSec(0) or gi_MainSec(16) is enough
                ' to block access.
                If gb_SecurityOn = True And (gi_ProjectSec(0) = 0 Or gi_MainSec(16) = 0) Then

                    MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' With no fee schedule text in cmbExpFS, nothing is opened.
                If cmbExpFS.Text.Trim = "" Then

                    Exit Sub
                End If

                ' frmAssign opens as an MDI child of frmMain.DefInstance and uses cnGlobal. Row 1
                ' of cmbViewBy is selected and the trimmed schedule name is copied in only after
                ' Show().
                frmAssign.MdiParent = frmMain.DefInstance
                frmAssign.myConn = cnGlobal
                frmAssign.Show()
                frmAssign.cmbViewBy.SelectedRow = frmAssign.cmbViewBy.Rows(1)
                frmAssign.cmbEFS.Text = cmbExpFS.Text.Trim

                ' A minimized assignment form is restored; one that is already visible is brought
                ' to the front.
                If frmAssign.WindowState = FormWindowState.Minimized Then
                    frmAssign.WindowState = FormWindowState.Normal
                ElseIf frmAssign.Visible = True Then
                    frmAssign.BringToFront()
                End If

            Case "kFilters"
                chkFilterStatus_MouseUp()

            Case "kSendTo"

            Case "kQuickBooks"

            Case "kSBA"

        End Select

    End Sub

    ''' <summary>
    ''' Called for kBestFit. When checked, it clears kAutofit and passes gridFSExp to
    ''' clsCustomizeGridControl.PerformBestFit. When unchecked, it only switches autofit off.
    ''' </summary>
    Private Sub fp_BestFit()

        Dim bChecked As Boolean
        Dim oGridControl As clsCustomizeGridControl

        bChecked = CType(TB.Tools.Item("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

        If bChecked = True Then
            CType(TB.Tools.Item("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            oGridControl = New clsCustomizeGridControl()

            oGridControl.PerformBestFit(gridFSExp, True)

        Else

            gridFSExp.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None

        End If

    End Sub

    Private Sub chkShowVendors_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowVendors.CheckedChanged
        fp_SetFilters()
    End Sub

    ''' <summary>
    ''' Builds the query from slot 0 of the fs_ clause arrays and fills dsEFS table EFS. The
    ''' OleDbCommandBuilder generates the adapter's update commands from this SELECT. FillSchema
    ''' runs before Fill, so when the source reports a primary key, repeated refreshes update
    ''' matching rows instead of appending duplicates.
    ''' </summary>
    Private Sub fp_RefreshData()
        Dim sSQL As String

        fs_Select(0) = "SELECT FeeScheduleExp.FSExpID,FeeScheduleExp.FSName, FeeScheduleExp.Status"
        fs_From(0) = " FROM FeeScheduleExp"
        fs_Where(0) = ""
        fs_Orderby(0) = ""

        ' With empty where and order parts, the query is the three-column SELECT followed by "
        ' FROM FeeScheduleExp", which returns every schedule row.
        sSQL = fs_Select(0) & fs_From(0) & fs_Where(0) & fs_Orderby(0)

        objAdapterFSE = New OleDb.OleDbDataAdapter(sSQL, cnGlobal)
        cmdBldrFSE = New OleDb.OleDbCommandBuilder(objAdapterFSE)

        objAdapterFSE.FillSchema(dsEFS, SchemaType.Source, "EFS")
        objAdapterFSE.Fill(dsEFS, "EFS")

        cmbExpFS.DataSource = dsEFS.Tables("EFS")
        ' An empty table leaves cmbExpFS without a selection. Otherwise the first row is selected
        ' and its column 0 (FSExpID) becomes the combo text.
        If cmbExpFS.Rows.Count > 0 Then
            cmbExpFS.SelectedRow = cmbExpFS.Rows(0)
            cmbExpFS.Text = cmbExpFS.Rows(0).Cells(0).Text
        End If

    End Sub


    ''' <summary>
    ''' The filter toolbar handles only two keys: kClearAll deselects the visible list, and kAutofit
    ''' resizes the four filter grids.
    ''' </summary>
    Private Sub tbrFilter_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrFilter.ToolClick

        Select Case e.Tool.Key

            Case "kClearAll"
                cmdDeselectAll_Click()

            Case "kAutofit"
                chkAFCFilter_CheckedChanged()
        End Select

    End Sub

    Private Sub gridFSExp_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridFSExp.BeforeColumnChooserDisplayed
        ' Customizes the column chooser dialog with the values 300 and an empty string.
        gp_CustomizeColChooserDialog(e, 300, "")
    End Sub

    Private Sub lnkHelpHowDoI_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpHowDoI.LinkClicked
        ' Opens the How-Do-I context menu just below and to the right of the link label's top-left
        ' corner, offset by (3, 15).
        cmHowDoI.Show(lnkHelpHowDoI, New Point(3, 15))
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Each How-Do-I menu item opens help with its own fixed topic number.
        gp_ShowHelp(145, Me)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        gp_ShowHelp(206, Me)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        gp_ShowHelp(46, Me)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        gp_ShowHelp(309, Me)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        gp_ShowHelp(144, Me)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        gp_ShowHelp(143, Me)
    End Sub

    ''' <summary>
    ''' blnIsLoading consumes the first call: the flag is cleared and nothing is reloaded. After
    ''' that, each list whose global timestamp is later than f_dtLastRefreshed is reloaded, with
    ''' gridFSExp events enabled first. For example, if g_dtEmployee is later than the last refresh
    ''' but g_dtEG is earlier, only the employee tables reload.
    ''' </summary>
    Private Sub fp_AutoRefreshData()
        If blnIsLoading = True Then
            blnIsLoading = False
            Exit Sub
        End If

        Try
            If f_dtLastRefreshed < g_dtEmployee Then
                gridFSExp.EventManager.AllEventsEnabled = True
                fp_PopulateEmpDropDownTables()
            End If

            If f_dtLastRefreshed < g_dtEG Then
                gridFSExp.EventManager.AllEventsEnabled = True
                fp_FloodDropDownEmpGroup()
            End If

            If f_dtLastRefreshed < g_dtExpense Then
                gridFSExp.EventManager.AllEventsEnabled = True
                fp_FloodDropdownExpenses()
            End If

            If f_dtLastRefreshed < g_dtEXG Then
                gridFSExp.EventManager.AllEventsEnabled = True
                fp_FloodDropdownExpenseGroup()
            End If

            ' fp_FillNewlyAddedID runs on every refresh after the first, whether or not any list
            ' was reloaded.
            fp_FillNewlyAddedID()

        Catch ex As Exception

        Finally
            ' Finally stamps the refresh time even when a reload throws. Any reloads after the
            ' failure are skipped, and they run again only once their global timestamp moves past
            ' this new stamp.
            f_dtLastRefreshed = Now 'reset it at the end
        End Try
    End Sub

    ''' <summary>
    ''' The form calls this every time it becomes active, so the drop-down lists are checked for
    ''' staleness each time the user returns to the form.
    ''' </summary>
    Private Sub frmFeeSchedExp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fp_AutoRefreshData()
    End Sub

End Class
