' Runs the project-control form's toolbar, clone dialog, project and employee lookups, view
' switching and help menu. Combo text checks clear or reload the assigned and unassigned grids.
' The project combo is reloaded on activation only when the shared project timestamp is newer than
' the form's last refresh. The load flag, the refresh time and the role and manager flags are
' shared state that decides which queries run. Tool clicks close any open dropdowns and then
' dispatch by key to handlers and helpers defined elsewhere in the class.
Imports Tabs = Infragistics.Win.UltraWinTabControl
Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Entry controls for the second tab; fp_refreshTB2Combos blanks them before a new entry is
    ''' typed.
    ''' </summary>
    Friend WithEvents cmbProjectIDTb2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblTab2EmployeeID As System.Windows.Forms.Label
    Friend WithEvents cmbEmployeeIDTb2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtCtrlUnitsTb2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCtrlHrsTb2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTab2ExpenseID As System.Windows.Forms.Label
    Friend WithEvents cmbExpenseIDTb2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblTab2ActivityID As System.Windows.Forms.Label
    Friend WithEvents cmbActivityIDTb2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblTab2ProjectID As System.Windows.Forms.Label
    ''' <summary>
    ''' Manager whose Assign and Remove tools are enabled or disabled just before each dropdown
    ''' opens.
    ''' </summary>
    Friend WithEvents tbrPCtrl As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents radEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents radActivity As System.Windows.Forms.RadioButton
    Friend WithEvents radExpense As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Link label that opens cmnuHowDoI; its item captions are set from custom labels in
    ''' subSetCustomLabels.
    ''' </summary>
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowDoI1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI2 As System.Windows.Forms.MenuItem
#End Region


    ''' <summary>
    ''' When True, subFillProjectCombo lists only projects linked to s_UserID through
    ''' EmployeeControl rows of ControlType 1.
    ''' </summary>
    Friend RoleisEmpControl As Boolean 'True if user is EmployeeControl
    ''' <summary>
    ''' Employee ID used in the EmployeeControl join of subFillProjectCombo.
    ''' </summary>
    Dim s_UserID As String
    '*******************Declaration Ends Here********************
    Private fb_RestrictToManager As Boolean
    ''' <summary>
    ''' Set while the form loads; the first Activated event clears it and skips the refresh.
    ''' </summary>
    Private blnIsLoading As Boolean
    ''' <summary>
    ''' Time of the last project-combo check; starts at Date's minimum, so the first check after
    ''' loading reloads whenever g_dtProject holds a later time.
    ''' </summary>
    Private f_dtLastRefreshed As Date
    ''' <summary>
    ''' When True, cmbProjectID_Validating returns at once without touching the combo or the grids.
    ''' </summary>
    Private blnExitProjectIDValEvent As Boolean
    ''' <summary>
    ''' Cleared together with bIsExpense each time the second tab's entry fields are reset.
    ''' </summary>
    Private bIsActivity As Boolean
    Private bIsExpense As Boolean

    ''' <summary>
    ''' Each tool is switched on its own test, with no other state involved. Assign and Remove need
    ''' at least one selected row, while the "All" tools need any rows at all. Example: three
    ''' unselected unassigned rows give Assign disabled and Assign All enabled.
    ''' </summary>
    Private Sub tbrPCtrl_BeforeToolDropdown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles tbrPCtrl.BeforeToolDropdown

        If gridUnAssigned.Selected.Rows.Count < 1 Then
            tbrPCtrl.Tools("Assign").SharedProps.Enabled = False
        Else
            tbrPCtrl.Tools("Assign").SharedProps.Enabled = True
        End If

        If gridAssigned.Selected.Rows.Count < 1 Then
            tbrPCtrl.Tools("Remove").SharedProps.Enabled = False
        Else
            tbrPCtrl.Tools("Remove").SharedProps.Enabled = True
        End If

        If gridUnAssigned.Rows.Count < 1 Then
            tbrPCtrl.Tools("Assign All").SharedProps.Enabled = False
        Else
            tbrPCtrl.Tools("Assign All").SharedProps.Enabled = True
        End If

        If gridAssigned.Rows.Count < 1 Then
            tbrPCtrl.Tools("Remove All").SharedProps.Enabled = False
        Else
            tbrPCtrl.Tools("Remove All").SharedProps.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Uses the Val cell of cmbViewBy's active row to pick the mode. It does nothing when the
    ''' matching combo has no active row or the view is neither project nor employee.
    ''' </summary>
    Private Sub cmdClone_Click()
        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case ViewBY.Project
                If Not cmbProjectID.ActiveRow Is Nothing Then
                    Dim oProjDlg As New frmProjDialog
                    ' The wait cursor covers the dialog's setup until the modal ShowDialog call
                    ' takes over.
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    With oProjDlg
                        .pnlMerge.Visible = True
                        .pnlMerge.BringToFront()
                        .DialogType = frmProjDialog.DlgType.CLONE_PRJCTRL
                        .StartPosition = FormStartPosition.CenterScreen
                        .SetViewBY = frmProjDialog.ViewBY.Project
                        ' The dialog is told which record to clone from the active combo row; its
                        ' title uses the custom label.
                        .ProjectID = cmbProjectID.ActiveRow.Cells("ProjectID").Value
                        .DialogType = frmProjDialog.DlgType.CLONE_PRJCTRL
                        .Text = "Clone " & gs_Project_CusLabels(0) & " Control"
                        .ShowDialog(Me)
                    End With
                End If
            Case ViewBY.Employee
                If Not cmbEmployeeID.ActiveRow Is Nothing Then
                    Dim oProjDlg As New frmProjDialog
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    With oProjDlg
                        .pnlMerge.Visible = True
                        .pnlMerge.BringToFront()
                        .DialogType = frmProjDialog.DlgType.CLONE_PRJCTRL
                        .StartPosition = FormStartPosition.CenterScreen
                        .SetViewBY = frmProjDialog.ViewBY.Employee
                        .EmployeeID = cmbEmployeeID.ActiveRow.Cells("EmployeeID").Value
                        .DialogType = frmProjDialog.DlgType.CLONE_PRJCTRL
                        .Text = "Clone " & gs_Employee_CusLabels(0) & " Control"
                        .ShowDialog(Me)
                    End With
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Reloads both grids for the current view so the vendor setting takes effect at once.
    ''' </summary>
    Private Sub chkShowVendors_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowVendors.CheckedChanged
        fp_RefreshGrids(funGetViewBy)
    End Sub

    ''' <summary>
    ''' Lets the list scroll until its last item reaches the top, and applies the shared color
    ''' scheme.
    ''' </summary>
    Private Sub cmbFrom_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFrom.InitializeLayout
        e.Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub cmbTo_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbTo.InitializeLayout
        e.Layout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Any open dropdown list is closed first, so none stays open while the chosen tool's action
    ''' runs.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        If cmbProjectID.IsDroppedDown Then cmbProjectID.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
        If cmbFrom.IsDroppedDown Then cmbFrom.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
        If cmbTo.IsDroppedDown Then cmbTo.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)
        If cmbGroup.IsDroppedDown Then cmbGroup.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)

        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                cmdPrint_Click()
            Case "kClone"
                cmdClone_Click()
            Case "kClose"
                cmdClose_Click()
            ' Copies the state of the kAutoFit button to each of the three grids.
            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged(gridAssigned)
                chkAutoFitColumns_CheckedChanged(gridUnAssigned)
                chkAutoFitColumns_CheckedChanged(grdEmployeeProjectData)
            Case "kBestFit"
                Dim oCustGridControl As New clsCustomizeGridControl
                oCustGridControl.PerformBestFit(gridAssigned, True)
                oCustGridControl.PerformBestFit(gridUnAssigned, True)
                oCustGridControl.PerformBestFit(grdEmployeeProjectData, True)
            ' These keys are accepted but perform no action.
            Case "kPG"
            Case "kOverwrite"
            Case "kBudget"
                cmdNew_Click()
            ' Passing False skips the grid's own delete prompt, so the selected rows go without
            ' confirmation.
            Case "kDelete"
                If grdEmployeeProjectData.ActiveRow Is Nothing Then
                    MessageBox.Show("Nothing Selected", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    grdEmployeeProjectData.DeleteSelectedRows(False)
                End If
            Case "kSave"
                fp_SaveTb2()
            ' "E" turns entry on and the fields are cleared; "D" turns it off again for Cancel.
            Case "kNew"
                fp_EnableDisable("E")
                fp_refreshTB2Combos()
            Case "kCancel"
                fp_EnableDisable("D")
        End Select
    End Sub

    ''' <summary>
    ''' The grid arrives as Object and DisplayLayout is reached late-bound, so any argument must
    ''' expose that property.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged(ByVal sender As Object)
        If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            sender.DisplayLayout.AutoFitStyle = mdlGDecl.AF_STYLE.ResizeAllColumns

        Else
            sender.DisplayLayout.AutoFitStyle = mdlGDecl.AF_STYLE.None
        End If
    End Sub
    ''' <summary>
    ''' Selects the tab at index 1, the second tab, so the cleared fields are on screen for the new
    ''' entry.
    ''' </summary>
    Private Sub fp_refreshTB2Combos()
        cmbActivityIDTb2.Text = ""
        cmbEmployeeIDTb2.Text = ""
        cmbExpenseIDTb2.Text = ""
        txtCtrlHrsTb2.Text = ""
        txtCtrlUnitsTb2.Text = ""
        TBProjCtrl.Tabs(1).Selected = True
        bIsActivity = False
        bIsExpense = False

    End Sub
    ''' <summary>
    ''' Text that matches no list row is blanked, then cleaned. An empty result empties both grid
    ''' tables, and anything else reloads them. Example: typing an ID not in the list leaves
    ''' SelectedRow at Nothing, so the text becomes "" and both grids are cleared.
    ''' </summary>
    Private Sub cmbProjectID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProjectID.Validating
        If blnExitProjectIDValEvent = True Then Exit Sub

        If cmbProjectID.SelectedRow Is Nothing Then
            cmbProjectID.Text = ""
        End If

        ' Any exception here is reported, and both grids are emptied so no other project's data stays shown.
        Try
            cmbProjectID.Text = gf_CleanString2(cmbProjectID.Text.Trim)
            If cmbProjectID.Text = "" Then
                dtUnAssigned.Clear()
                dtAssigned.Clear()
            Else
                fp_RefreshGrids(funGetViewBy)
            End If
        Catch ex As Exception
            dtUnAssigned.Clear()
            dtAssigned.Clear()
            MessageBox.Show(ex.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' The array bound of 5 gives six slots, one for each combo filled below and visited by the 0
    ''' To 5 loop.
    ''' </summary>
    Private Sub subSetColorPreferences()
        'Sets users color preferences for combos on the project screen
        Dim oArr(5) As Infragistics.Win.UltraWinGrid.UltraCombo 'Holds the combos to set

        oArr(0) = cmbProjectID
        oArr(1) = cmbGroup
        oArr(2) = cmbFrom
        oArr(3) = cmbTo
        oArr(4) = cmbProjectIDTb2
        oArr(5) = cmbProjectIDTb2ForGrid

        Dim i As Int16

        For i = 0 To 5
            gp_SetColorScheme(oArr(i), False, False, True, True, 10, 0)
            ' Saved dropdown preferences are applied using the column count of each combo's first
            ' band.
            gp_GetPreferencesDropDowns2(Me.Name, oArr(i), CType(oArr(i).DisplayLayout.Bands(0).Columns.Count, Int16), False, False)
        Next i
    End Sub


    ''' <summary>
    ''' The filter panel and grids are rebuilt for the new view, then the From/To and group filters
    ''' are unchecked and blanked.
    ''' </summary>
    Private Sub radEmployee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEmployee.CheckedChanged
        fp_PopulateFilterPanel(funGetViewBy)

        fp_RefreshGrids(funGetViewBy)

        chkFromTo.CheckState = CheckState.Unchecked
        chkGroup.CheckState = CheckState.Unchecked

        cmbFrom.Text = ""
        cmbTo.Text = ""
        cmbGroup.Text = ""

        ' The vendor checkbox shows only for the employee list while viewing by project.
        Select Case funGetViewBy()
            Case gs_Employee_CusLabels(0)
                Select Case cmbViewBy.ActiveRow.Cells("val").Value
                    Case ViewBY.Employee
                        chkShowVendors.Visible = False
                    Case ViewBY.Project
                        chkShowVendors.Visible = True
                End Select
            Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                chkShowVendors.Visible = False
        End Select

    End Sub
    ''' <summary>
    ''' Builds one of four project queries from RoleisEmpControl and fb_RestrictToManager. Example:
    ''' a user without the role and with the manager restriction on gets only active projects whose
    ''' EmployeeID is gs_UserID. User IDs are embedded with each single quote doubled. All lists are
    ''' ordered by ID.
    ''' </summary>
    Private Sub subFillProjectCombo()

        'Declarations 
        Dim dRow As DataRow
        Dim strSQL As String
        Dim dt As DataTable
        If RoleisEmpControl = True Then
            If fb_RestrictToManager = True Then
                strSQL = "SELECT ProjectID, ProjectName FROM Project "
                strSQL = strSQL & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                strSQL = strSQL & " WHERE (EmployeeControl.EmployeeID='" & Replace(s_UserID, "'", "''") & "') AND (EmployeeControl.ControlType=1) "
                strSQL = strSQL & "AND   ProjectStatus = 'Active' AND Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "' ORDER BY ProjectID ASC "
            Else

                strSQL = "SELECT ProjectID, ProjectName FROM Project"
                strSQL = strSQL & " INNER JOIN EmployeeControl ON Project.ProjectID = EmployeeControl.ControlID "
                strSQL = strSQL & " WHERE (EmployeeControl.EmployeeID='" & Replace(s_UserID, "'", "''") & "') AND (EmployeeControl.ControlType=1) "
                strSQL = strSQL & "AND   ProjectStatus = 'Active' ORDER BY ProjectID ASC "
            End If
        Else
            If fb_RestrictToManager = True Then
                strSQL = "SELECT ProjectID, ProjectName FROM Project WHERE ProjectStatus = 'Active' AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "' ORDER BY ProjectID ASC "
            Else
                strSQL = "SELECT ProjectID, ProjectName FROM Project WHERE ProjectStatus = 'Active' ORDER BY ProjectID ASC "
            End If
        End If
        dAdapterGen = New OleDb.OleDbDataAdapter(strSQL, cnGlobal)
        If Not dsPCtrl.Tables("Projs") Is Nothing Then dsPCtrl.Tables("Projs").Clear()
        dAdapterGen.Fill(dsPCtrl, "Projs")

        ' This table comes from the same query but gets no placeholder row, so the grid's project
        ' combo lists real projects only.
        dt = New DataTable
        dt = gf_GetDataTable(strSQL, cnGlobal)
        With cmbProjectIDTb2ForGrid
            .DataSource = Nothing
            .DataSource = dt
        End With
        ' Projs is cleared and refilled before the placeholder is added, leaving exactly one copy
        ' of each project.
        If Not dsPCtrl.Tables("Projs") Is Nothing Then dsPCtrl.Tables("Projs").Clear()
        dAdapterGen.Fill(dsPCtrl, "Projs")

        ' The "_Add New ..." placeholder is inserted at index 0, so it leads the list whatever the
        ' sort order.
        dRow = dsPCtrl.Tables("Projs").NewRow
        dRow("ProjectID") = "_Add New ..."
        dsPCtrl.Tables("Projs").Rows.InsertAt(dRow, 0)

        With cmbProjectID
            .DataSource = Nothing
            .DataSource = dsPCtrl.Tables("Projs")
        End With
        With cmbProjectIDTb2
            .DataSource = Nothing
            .DataSource = dsPCtrl.Tables("Projs")
        End With

        ' Only active employees are listed; the table gets the same leading placeholder row.
        strSQL = "SELECT Employee.EmployeeID, Employee.EmpLName,  Employee.EmpMI, Employee.EmpFName, Employee.isSub " & _
               " FROM Employee WHERE  Status='Active' order by employeeid;"

        dAdapterGen = New OleDb.OleDbDataAdapter(strSQL, cnGlobal)
        If Not dsPCtrl.Tables("Emps") Is Nothing Then dsPCtrl.Tables("Emps").Clear()
        dAdapterGen.Fill(dsPCtrl, "Emps")

        dRow = dsPCtrl.Tables("Emps").NewRow
        dRow("EmployeeID") = "_Add New ..."
        dsPCtrl.Tables("Emps").Rows.InsertAt(dRow, 0)

        With cmbEmployeeID
            .DataSource = Nothing
            .DataSource = dsPCtrl.Tables("Emps")
        End With
    End Sub

    ''' <summary>
    ''' Returns the custom label for the checked view option. If none is checked, radEmployee is
    ''' checked here, which raises its CheckedChanged handler and rebuilds the view.
    ''' </summary>
    Public Function funGetViewBy() As String
        'Returns the current view as a string
        Dim sRetVal As String = ""

        If radEmployee.Checked = True Then
            sRetVal = gs_Employee_CusLabels(0)
        ElseIf radActivity.Checked = True Then
            sRetVal = gs_ActivityCode_CusLabels(0)
        ElseIf radExpense.Checked = True Then
            sRetVal = gs_ExpenseCode_CusLabels(0)
        Else
            radEmployee.Checked = True
            sRetVal = gs_Employee_CusLabels(0)
        End If

        Return sRetVal
    End Function

    ''' <summary>
    ''' Later activations reload the project combo only when g_dtProject holds a later time than
    ''' f_dtLastRefreshed. They then record the current time and focus the combo's text box.
    ''' </summary>
    Private Sub frmprojectCtrl_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If blnIsLoading Then
            blnIsLoading = False
        Else
            If f_dtLastRefreshed < g_dtProject Then
                subFillProjectCombo()
            End If
            f_dtLastRefreshed = Now
            cmbProjectID.Textbox.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Selecting all text on entry lets a new ID replace the old one as the user types.
    ''' </summary>
    Private Sub cmbProjectID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjectID.Enter
        CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Textbox.SelectAll()
    End Sub

    ''' <summary>
    ''' Trims and cleans the typed text as the From combo is left.
    ''' </summary>
    Private Sub cmbFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbFrom.Validating

        CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text = gf_CleanString2(CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text.Trim)

    End Sub

    ''' <summary>
    ''' The menu opens on mouse down at a fixed offset of 3 by 15 pixels inside the link label.
    ''' </summary>
    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        cmnuHowDoI.Show(llblHowDoI, New Point(3, 15))
    End Sub

    ''' <summary>
    ''' The caption is matched against strings built the same way as in subSetCustomLabels. An
    ''' unmatched caption leaves the help number at 0, and any error from showing help is ignored.
    ''' </summary>
    Private Sub mnuHowDoI1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click
        Dim iHelpFile As Int16 = 0

        Select Case CType(sender, System.Windows.Forms.MenuItem).Text
            Case "Assign Items to " & gs_Project_CusLabels(0) & "s"
                iHelpFile = 146
            Case "Restrict " & gs_TimeEntry_CusLabels(0) & " and " & gs_ExpenseCode_CusLabels(0)
                iHelpFile = 96
            Case "Use Grids"
                iHelpFile = 143
        End Select

        Try
            gp_ShowHelp(iHelpFile, Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the project combo is still the active control, its validation runs directly, so the grids
    ''' match the typed project before the click is used.
    ''' </summary>
    Private Sub gridUnAssigned_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridUnAssigned.Click
        If Me.ActiveControl.Name = "cmbProjectID" Then
            cmbProjectID_Validating(cmbProjectID, New ComponentModel.CancelEventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Menu captions set here must stay identical to the strings matched in mnuHowDoI1_Click, or
    ''' that help topic falls back to 0.
    ''' </summary>
    Private Sub subSetCustomLabels()
        Me.Text = gs_Project_CusLabels(0) & " Control"

        radEmployee.Text = gs_Employee_CusLabels(0)
        radActivity.Text = gs_ActivityCode_CusLabels(0)
        radExpense.Text = gs_ExpenseCode_CusLabels(0)
        chkShowVendors.Text = "Show " & gs_Vendor_CusLabels(0)

        mnuHowDoI1.Text = "Assign Items to " & gs_Project_CusLabels(0) & "s"
        mnuHowDoI2.Text = "Restrict " & gs_TimeEntry_CusLabels(0) & " and " & gs_ExpenseCode_CusLabels(0)

        lblTab2ActivityID.Text = gs_ActivityCode_CusLabels(0) & " ID"
        lblTab2EmployeeID.Text = gs_Employee_CusLabels(0) & " ID"
        lblTab2ProjectID.Text = gs_Project_CusLabels(0) & " ID"
        lblTab2ExpenseID.Text = gs_ExpenseCode_CusLabels(0) & " ID"
    End Sub


End Class
