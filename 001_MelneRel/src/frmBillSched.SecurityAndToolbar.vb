Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmBillSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The billing schedule belongs to billing review: flag 0 opens the screen, 1 allows changes
    ''' and new bills, 2 allows deleting them. With security off or for SUPERVISOR all are allowed.
    ''' </summary>
    Private Sub fp_SetBillingSchSecurity()
        fbAllowUpdate = True
        fbAllowAddNew = True
        fbAllowDelete = True
        ' Both permissions below are read only when security is on and the user is not SUPERVISOR.
        ' The upper-case compare also matches "supervisor" or "Supervisor".
        If gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" Then
            If CDbl(gi_BillReviewSec(0)) = 0 Then
                MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _NoRecords = True
                ' _NoRecords is set before the throw, so it is already True wherever
                ' CustomException is caught. The grid and toolbar steps below are skipped for a
                ' user without access.
                Throw New CustomException
            End If
            fbAllowUpdate = CDbl(gi_BillReviewSec(1)) <> 0
            ' There is no separate add-new flag. Flag 1 decides both changing and adding bills.
            fbAllowAddNew = fbAllowUpdate
            fbAllowDelete = CDbl(gi_BillReviewSec(2)) <> 0
        End If
        ' The grid override mirrors the flags, so the grid itself refuses edits and deletes. A
        ' False flag becomes DefaultableBoolean.False, not Default.
        With gridProgPay.DisplayLayout.Override
            .AllowUpdate = If(fbAllowUpdate, Infragistics.Win.DefaultableBoolean.True, Infragistics.Win.DefaultableBoolean.False)
            .AllowDelete = If(fbAllowDelete, Infragistics.Win.DefaultableBoolean.True, Infragistics.Win.DefaultableBoolean.False)
        End With
        ' This sets kDelete from the flag alone. gridProgPay_AfterRowActivate later also turns it
        ' off while the add row is active.
        TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete
    End Sub

    Private Sub fp_AssignToolTips()
        With TB
            .Tools("kDelete").SharedProps.ToolTipText = "Delete the selected bills"
            .Tools("kPrint").SharedProps.ToolTipText = "View/Print the Billing Schedule"
            .Tools("kRefresh").SharedProps.ToolTipText = "Renumber the bills"
            .Tools("kHelp").SharedProps.ToolTipText = "Display Help"
            .Tools("kClose").SharedProps.ToolTipText = "Close Billing Schedule"
        End With
    End Sub

    ''' <summary>
    ''' Fills f_dsProject's "Project" table (the projects the user may see, keyed on ProjectID) with
    ''' the "_Add New ..." row first, and binds it to cmbBSID.
    ''' </summary>
    Private Function fp_PopulateComboProjects() As Boolean
        Dim ls_Select As String
        Dim lo_Row As DataRow
        Try
            gp_cnGlobal(True)
            ls_Select = "SELECT ProjectID, ProjectName, ProjectConAmt, ProjectConRetainer, ProjectConType, ClientID, EmployeeID FROM Project "
            ' The plain And evaluates all three parts. The join keeps only projects listed for
            ' this user as ControlID with ControlType 1.
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_Select &= "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeControl.EmployeeID = ?) EC ON Project.ProjectID = EC.ControlID "
            End If
            ' The three status tests are grouped and ORed with IS NULL. So a project with status
            ' 'Hold' is dropped, but one with no status is listed.
            ls_Select &= "WHERE ((ProjectStatus <> 'Hold') And (ProjectStatus <> 'Inactive') And (ProjectStatus <> 'Complete')) OR ProjectStatus IS NULL ORDER BY ProjectID;"
            f_daProject = New OleDbDataAdapter(ls_Select, cnGlobal)
            ' Only the employee join adds a "?", so this check decides whether the single
            ' parameter is needed. OleDb binds "?" by position, so "EmployeeID" is just a label.
            If ls_Select.Contains("?") Then f_daProject.SelectCommand.Parameters.AddWithValue("EmployeeID", gs_UserID)

            ' Clearing first makes a repeated call replace the list instead of appending to it. On
            ' the first call the table does not exist yet, and Fill creates it.
            If Not f_dsProject.Tables("Project") Is Nothing Then f_dsProject.Tables("Project").Rows.Clear()
            f_daProject.Fill(f_dsProject, "Project")
            With f_dsProject.Tables("Project")
                ' The key lets cmbBSID_Validating look projects up with Rows.Find. The "_Add New
                ' ..." entry then must not equal a real ProjectID.
                .PrimaryKey = New DataColumn() {.Columns("ProjectID")}
                lo_Row = .NewRow()
                lo_Row("ProjectID") = "_Add New ..."
                ' InsertAt 0 puts the entry at the top of the combo, ahead of the ProjectID
                ' ordering of the query.
                .Rows.InsertAt(lo_Row, 0)
            End With
            ' Clearing DataSource first makes the combo rebind even when the same table object is
            ' assigned again.
            cmbBSID.DataSource = Nothing
            cmbBSID.DataSource = f_dsProject.Tables("Project")
            cmbBSID.DisplayMember = "ProjectID"
            cmbBSID.ValueMember = "ProjectID"
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            ' False tells the caller the list could not be loaded. The error has already been
            ' reported.
            Return False
        End Try
    End Function

    Private Sub frmBillSched_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The saved layout for this form is applied to gridProgPay, passing the index of the last
        ' column in band 0.
        gp_GetPreferences(Me.Name, gridProgPay, gridProgPay.DisplayLayout.Bands(0).Columns.Count - 1, False, False)
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick, MnuBS.ToolClick
        ' A cell still in edit mode is committed first, so the command sees the typed value.
        If Not gridProgPay.ActiveCell Is Nothing Then gridProgPay.PerformAction(UltraGridAction.ExitEditMode)
        ' The toolbar uses "k" keys and the context menu MnuBS uses plain keys. Each Case lists
        ' both, except kRefresh and kBillingReview, which are toolbar-only.
        Select Case e.Tool.Key
            Case "kClose", "Close"
                cmdClose_Click()
            Case "kDelete", "Delete"
                cmdDelete_Click()
            Case "kRefresh"
                cmdRefresh_Click()
            Case "kPrint", "Print"
                fp_PrintSchedule()
            Case "kHelp", "Help"
                ' Point (0, Height) is the bottom-left corner of lnkHelp, so the menu opens just
                ' below the link.
                cmHelp.Show(lnkHelp, New System.Drawing.Point(0, lnkHelp.Height))
            Case "kSendTo", "Export"
                Dim ls_File As String = gp_SendToExcel(gridProgPay)
                ' An empty path means no file was written, so nothing is opened.
                If ls_File <> "" Then gp_Navigate(Me, ls_File)
            Case "kBillingReview"
                ' DefInstance gives one shared Billing Review form. It is shown as an MDI child of
                ' the main form and brought forward if already open.
                With frmBillRev.DefInstance
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    .BringToFront()
                End With
        End Select
    End Sub

    ''' <summary>Previews the Billing Schedule report for the project shown.</summary>
    Private Sub fp_PrintSchedule()
        If cmbBSID.Text.Trim = "" Then Exit Sub
        Dim ls_Names(0) As String
        Dim ls_Values(0) As String
        ' Single quotes in the id are doubled, so O'Neil becomes 'O''Neil' in the selection
        ' formula. The one-element name and value arrays are passed unset.
        gp_PrintReport("PV", gs_ReportDir & "Billing\Billing Schedule.rpt", "{Project.ProjectID} = '" & cmbBSID.Text.Trim.Replace("'", "''") & "'", 0, ls_Names, ls_Values, "", False)
    End Sub

    ''' <summary>The right-click menu offers only what the toolbar allows at that moment.</summary>
    Private Sub MnuBS_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles MnuBS.BeforeToolDropdown
        ' The menu copies the toolbar state each time it drops down. So a delete turned off on the
        ' add row is also off here.
        MnuBS.Tools("Delete").SharedProps.Enabled = TB.Tools("kDelete").SharedProps.Enabled
        MnuBS.Tools("Print").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
    End Sub

    Private Sub cmbBSID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbBSID.KeyPress
        ' Enter (character 13) is marked handled so it does not reach the form, and it runs the
        ' search instead.
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
            fp_projectIDsearch()
        End If
    End Sub

    Private Sub cmbBSID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBSID.Leave
        If cmbBSID.Text.Trim <> "" AndAlso cmbBSID.Text.Trim <> "_Add New ..." Then fp_projectIDsearch()
    End Sub

    Private Sub cmbBSID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBSID.Validating
        ' Rows.Find depends on the primary key set in fp_PopulateComboProjects. An unknown id
        ' cancels validation and keeps focus in the combo. Empty text passes.
        cmbBSID.Text = gf_CleanString2(cmbBSID.Text.Trim)
        If cmbBSID.Text <> "" AndAlso f_dsProject.Tables("Project").Rows.Find(cmbBSID.Text) Is Nothing Then
            MessageBox.Show("This " & gs_Project_CusLabels(0) & " doesn't seem to be in the list.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub gridProgPay_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridProgPay.AfterRowActivate
        ' The add row is never deletable, so delete stays off while it is active, even for users
        ' with delete rights.
        TB.Tools("kDelete").SharedProps.Enabled = fbAllowDelete AndAlso Not gridProgPay.ActiveRow.IsAddRow
    End Sub

    ''' <summary>
    ''' After a delete the deleted bills are removed from the data file, the remaining ones renumbered and saved,
    ''' and the totals shown again. The blank entry row is not saved (as in gridProgPay_BeforeRowUpdate).
    ''' </summary>
    Private Sub gridProgPay_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridProgPay.AfterRowsDeleted
        Try
            ' Deleted rows are sent on their own first. The renumbering changes then go out in the
            ' second Update.
            f_daBillSched.Update(f_dsBillSched.Tables("BillingSchedule").Select("", "", DataViewRowState.Deleted))
            ' The flag is cleared here and again in Finally, so it is 0 whether the save succeeds
            ' or fails.
            fi_DeleteinProgress = 0
            fp_RenumberAfterDelete()
            ' ModifiedCurrent picks up the rows that fp_RenumberAfterDelete changed. Added rows
            ' are left out.
            f_daBillSched.Update(f_dsBillSched.Tables("BillingSchedule").Select("", "", DataViewRowState.ModifiedCurrent))
            fp_BillingTotals()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            fi_DeleteinProgress = 0
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>Without update rights an existing bill cannot be changed.</summary>
    Private Sub gridProgPay_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles gridProgPay.BeforeCellUpdate
        ' Add-row cells are never cancelled here. A user whose flag 1 is 0 can still type into the
        ' add row, but cannot change any saved bill.
        If Not fbAllowUpdate AndAlso Not e.Cell.Row.IsAddRow Then e.Cancel = True
    End Sub

    Private Sub lblSeacrch_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSeacrch.LinkClicked
        gp_LoadSearchScreen("PROJECT")
    End Sub

End Class
