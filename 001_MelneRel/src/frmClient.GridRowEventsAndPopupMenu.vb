' Handles the client grid's row-change, sort, key and delete events and the grid's right-click
' popup toolbar. When the user leaves a row, gridClient_BeforeRowDeactivate1 stores the leaving
' client's ID, invoice check box states and auto-add project values in form fields.
' gridClient_AfterRowActivate1 then uses those stored values to save or discard the edited row. It
' also sets the toolbar buttons from permissions and the new row's band, and refreshes dependent
' tabs. The popup toolbar tbrClient copies the enabled states of the main toolbar TB and sends
' each item to the form's command routines. CSV export writes the active row to a file picked in a
' dialog.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after BeforeRowDeactivate1 has stored the leaving row's ID and flags, so "previous
    ''' record" here means fs_ClientIDBeforeLeave, not the row now active.
    ''' </summary>
    Private Sub gridClient_AfterRowActivate1(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridClient.AfterRowActivate
        ' Any runtime error jumps to DbErrorHandler and skips every later step, including the
        ' toolbar and tab refresh.
        On Error GoTo DbErrorHandler
        ' Skipped while the form sets f_blnRecurssion, so programmatic row changes do not prompt
        ' or save.
        If f_blnRecurssion = True Then Exit Sub
        Dim pdrows() As DataRow
        Dim bReturn As Boolean
        Dim strCustomColor As String
        Dim strProjectID As String

        Dim iReply As Short
        'check for change in data
        If dsClient.HasChanges(DataRowState.Modified) = True Then
            ' gi_ClientSec(1) acts as the save permission. Without it, pending edits are silently
            ' rejected in the Else branch below.
            If gi_ClientSec(1) <> 0 Then
                'Ask if they want to save the changes for the previous record
                iReply = MessageBox.Show("Save Changes to previous record?", "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iReply = System.Windows.Forms.DialogResult.Yes Then
                    ' The auto-add project is created before the client row is stamped and
                    ' written, using the values ChkNewProjValues stored while the old row was
                    ' still active.
                    If chkAutoAdd.Checked = True Then
                        fp_AutoAddNewProject()
                        bReturn = funFillProj()
                        chkAutoAdd.CheckState = System.Windows.Forms.CheckState.Unchecked
                        txtProjPhase.Text = ""

                    End If
                    ' Doubling single quotes keeps IDs with apostrophes valid in the filter. For
                    ' example, O'Neil becomes ClientID='O''Neil'. The code assumes at least one
                    ' match, since pdrows(0) is used directly.
                    pdrows = dsClient.Tables("Clients").Select(("ClientID='" & Replace(fs_ClientIDBeforeLeave, "'", "''") & "'"))
                    With pdrows(0)
                        .BeginEdit()
                        ' LastUpdated is stored in UTC, not local time.
                        .Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        ' Flags come from the check box snapshot taken at deactivation, as -1 for
                        ' checked and 0 for unchecked.
                        .Item("Joint_Invoice") = fi_ChkJointInvoice
                        .Item("Email_Invoice") = fi_ChkEmailInvoice
                        .Item("NoTax") = fi_ChkTaxExempted
                        ' Related data is only updated for an existing client, not while fi_AddNew
                        ' marks an add in progress.
                        If fi_AddNew = 0 Then
                            UpdateRealtedData(fs_ClientIDBeforeLeave, pdrows(0))
                        End If
                        .EndEdit()
                    End With

                    ' Row colours are reapplied only when cmbStore is not "Inactive". Each colour
                    ' is read from registry prefs first, then from settings, and is parsed as an
                    ' OLE colour integer. A non-numeric value makes CInt fail, which jumps to the
                    ' error handler.
                    If cmbStore = "Inactive" Then
                    Else
                        strCustomColor = Trim(gf_GetRegistryPrefs("frmClient", "CFODD"))
                        If strCustomColor <> "" Then
                            gridClient.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CInt(strCustomColor))
                        Else

                            strCustomColor = Trim(gf_GetSettings("frmClient", "CFODD"))
                            If strCustomColor <> "" Then
                                gridClient.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CInt(strCustomColor))
                            End If
                        End If
                        strCustomColor = Trim(gf_GetRegistryPrefs("frmClient", "CFEVEN"))
                        If strCustomColor <> "" Then
                            gridClient.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CInt(strCustomColor))
                        Else

                            strCustomColor = Trim(gf_GetSettings("frmClient", "CFEVEN"))
                            If strCustomColor <> "" Then
                                gridClient.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CInt(strCustomColor))
                            End If
                        End If
                    End If


                    ' The adapter writes the pending changes first. AcceptChanges then marks the
                    ' rows unchanged. Reversing the order would leave nothing for Update to write,
                    ' and skipping AcceptChanges would prompt again on the next row change.
                    OleDbDataAdapter1.Update(dsClient.Tables("Clients"))
                    dsClient.AcceptChanges()
                    fp_populateStateCombo()
                    pdrows = Nothing
                    'update the Client info in QuickBooks
                    If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
                        SendDataToQB(2, fs_ClientIDBeforeLeave, True, True)
                    End If
                Else
                    'reject changes for the previous row
                    dsClient.Tables("Clients").RejectChanges()
                End If
                ' These per-record flags are reset whether the changes were saved or rejected.
                blnStatuschanged = False
                blnHasProject = False
                strPreviousID = ""
            Else
                dsClient.Tables("Clients").RejectChanges()
            End If
        End If


        'Enable and disable the toolbar items
        With TB
            'set the toolbar buttons only if row is active
            If gridClient.ActiveRow.ParentRow Is Nothing = False Then
                If .Tools("kCancel").SharedProps.Enabled = True Then
                    .Tools.Item("kNew").SharedProps.Enabled = False
                    .Tools.Item("kGroup").SharedProps.Enabled = False
                    .Tools.Item("kDelete").SharedProps.Enabled = False
                    .Tools.Item("kSave").SharedProps.Enabled = False
                    .Tools.Item("kClone").SharedProps.Enabled = False
                    .Tools.Item("kQuickBooks").SharedProps.Enabled = False
                End If
                'Enable and disable the toolbar items
            Else
                ' On a top-band client row, each button follows its own permission flag.
                .Tools.Item("kNew").SharedProps.Enabled = fbAllowAddNew
                .Tools.Item("kGroup").SharedProps.Enabled = fbAllowGroupRead
                .Tools.Item("kDelete").SharedProps.Enabled = fbAllowDelete
                .Tools.Item("kQuickBooks").SharedProps.Enabled = fb_AllowSendToQB
                If gi_ClientSec(1) <> 0 Then .Tools.Item("kSave").SharedProps.Enabled = True
                ' Clone keeps its state while fi_AddNew is -1, so it cannot be enabled in the
                ' middle of an add.
                If Not fi_AddNew = -1 Then .Tools.Item("kClone").SharedProps.Enabled = fbAllowAddNew
            End If
        End With

        ' fv_ClientID feeds the history grid refresh further down.
        fv_ClientID = txtCliID.Text.Trim()

        subPopulateGrid()
        'enable / disable buttons if screen is displayed and click is for client
        If gridClient.ActiveRow.ParentRow Is Nothing Then
            ' gi_MainSec(32) is the permission behind the sync button. A client with a QBLinkID is
            ' already linked, so resetting the link is only offered then.
            If gi_MainSec(32) = 0 Then
                TB.Tools("kQuickBooks").SharedProps.Enabled = False
            Else
                If gridClient.ActiveRow.Cells("QBLinkID").Text.Length > 0 Then
                    TB.Tools("kResetQB").SharedProps.Enabled = fb_AllowSendToQB
                    TB.Tools("kQuickBooks").SharedProps.Enabled = fb_AllowSendToQB
                Else
                    TB.Tools("kResetQB").SharedProps.Enabled = False
                    TB.Tools("kQuickBooks").SharedProps.Enabled = True
                End If
            End If
            'to avoid exception
            If ssTabClient.SelectedTab IsNot Nothing Then
                ' Account totals are blanked when the Account tab is showing, so the previous
                ' client's figures are not shown for the new row.
                If ssTabClient.SelectedTab.Key = "Account" Then
                    lblaHours.Text = ""
                    lblExtraLaborAmt.Text = ""
                    lblExtraLaborCost.Text = ""
                    lblNetLaborBillAmt.Text = ""
                    lblNetLaborCost.Text = ""
                    lblNonReimbExpCost.Text = ""
                    lblReimbExpCost.Text = ""
                    lblRetainerPaid.Text = ""
                    lblTEHours.Text = ""
                    lblTotalAmtOwed.Text = ""
                    lblTotalCost.Text = ""
                    lblTotAmtBillable.Text = ""
                    lblTotAmtBilled.Text = ""
                    lblTotAmtPaid.Text = ""
                    lblTotExpBillAmt.Text = ""
                    lblTotExpCostAmt.Text = ""
                    lblTotLbrBillAmt.Text = ""
                    lblTotLbrCostAmt.Text = ""
                    lblClientRet.Text = ""
                    lblNetAmtBilled.Text = ""
                End If
            End If
        End If

        'populate the text box on the toolbar with the current selection
        If gridClient.ActiveRow.ParentRow Is Nothing Then
            ' Keeps the toolbar search box showing the active client's ID. Appending "" yields a
            ' string even for an empty cell.
            CType(TB.Tools("kSearch"), TextBoxTool).Text = CStr(gridClient.ActiveRow.Cells("ClientID").Text) + ""
        End If

        'if screen with histgrid is active then refresh it
        If gridClient.ActiveRow.ParentRow Is Nothing Then
            ' The history grid is filtered by client alone for a client row, and by client plus
            ' ProjectID for a project row.
            If ssTabClient.SelectedTab Is ssTabClient.Tabs("History") Then
                fp_FillHistoryGrid(fv_ClientID, "")
            End If

        Else
            strProjectID = CStr(gridClient.ActiveRow.Cells("ProjectID").Value)
            If ssTabClient.SelectedTab Is ssTabClient.Tabs("History") Then
                fp_FillHistoryGrid(fv_ClientID, strProjectID)
            End If

        End If

        ' These change flags are reset at the end of every successful activation.
        blnCurChanged = False
        blnTermChanged = False


EndLbl:
        ' Exit Sub keeps the normal path from falling into the handler.
        Exit Sub

DbErrorHandler:
        ' Reports the error under the name gridClient_AfterRowActivate rather than the handler's
        ' actual name.
        gp_ErrHandler(Err.Number, ErrorToString(), "gridClient_AfterRowActivate", False, True)
    End Sub

    Private Sub gridClient_BeforeRowsDeleted1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridClient.BeforeRowsDeleted
        ' Turns off the grid's own delete confirmation, leaving any prompting to cmdDelete_Click.
        e.DisplayPromptMsg = False
    End Sub

    Private Sub gridClient_BeforeRowDeactivate1(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles gridClient.BeforeRowDeactivate
        ' Stores the leaving row's state before AfterRowActivate1 runs, because that handler saves
        ' under fs_ClientIDBeforeLeave using these values.
        If Not gridClient.ActiveRow Is Nothing Then
            If f_blnRecurssion = True Then Exit Sub

            ' Concatenating "" turns a DBNull ClientID into an empty string.
            fs_ClientIDBeforeLeave = gridClient.ActiveRow.Cells("ClientID").Value & ""

            'Temporarily assigning the property to variables
            If chkJoint_Invoice.Checked() = True Then fi_ChkJointInvoice = -1 Else fi_ChkJointInvoice = 0
            If chkEmail_Invoice.Checked() = True Then fi_ChkEmailInvoice = -1 Else fi_ChkEmailInvoice = 0
            If chkTaxExempt.Checked() = True Then fi_ChkTaxExempted = -1 Else fi_ChkTaxExempted = 0
            ' If the auto-add values fail validation, auto-add is unchecked so the next save does
            ' not try to create a project.
            If ChkNewProjValues() = False Then chkAutoAdd.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when auto-add is checked and valid, storing the project and client fields
    ''' in form fields for fp_AutoAddNewProject. When auto-add is unchecked, no Return runs, so the
    ''' function yields False.
    ''' </summary>
    Private Function ChkNewProjValues() As Boolean
        Dim sMsg As String
        ' And binds tighter than Or here. The check therefore fails when the project code is
        ' blank, or when both the Copy From project and the manager are blank.
        If chkAutoAdd.CheckState = System.Windows.Forms.CheckState.Checked And (txtProjCode.Text.Trim() = "" Or cmbProj.Text.Trim() = "" And cboClientMgr.Text.Trim() = "") Then
            If txtProjCode.Text.Trim() = "" Then
                sMsg = "You have chosen to create a new " + gs_Project_CusLabels(0) + " for this " + gs_Client_CusLabels(0) + " automatically. This" & vbNewLine
                sMsg = sMsg + "operation cannot be completed if the " + gs_Project_CusLabels(0) + " Code / " + gs_Project_CusLabels(0) + " ID are left blank." & vbNewLine
                MessageBox.Show(sMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtProjCode.Focus()
            Else
                sMsg = "You have chosen to create a new " + gs_Project_CusLabels(0) + " for this " + gs_Client_CusLabels(0) + " automatically. This" & vbNewLine
                sMsg = sMsg + "operation cannot be completed without specifying the " + gs_Project_CusLabels(0) + " Manager." & vbNewLine
                sMsg = sMsg + "Please select the " + gs_Client_CusLabels(0) + " Manager, who will be assigned as the Manager" & vbNewLine
                sMsg = sMsg + "of this  " + gs_Project_CusLabels(0) + ". Alternatively you can select the 'Copy From' " + gs_Project_CusLabels(0) + " where" & vbNewLine
                sMsg = sMsg + "from the details will be copied for this " + gs_Project_CusLabels(0) & vbNewLine
                MessageBox.Show(sMsg, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboClientMgr.Focus()

            End If
            Return False
        ElseIf txtProjCode.Text.Trim().Length + txtProjPhase.Text.Trim().Length > 64 Then
            MessageBox.Show("The length of " + gs_Project_CusLabels(0) + " code and phase cannot be more that 64 characters.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        If chkAutoAdd.CheckState = System.Windows.Forms.CheckState.Checked Then
            f_strcmbProj = cmbProj.Text.Trim()
            f_strProjCode = txtProjCode.Text.Trim()
            f_strProjPhase = txtProjPhase.Text.Trim()

            f_strCliID = txtCliID.Text.Trim()
            f_strCliCo = txtCliCo.Text.Trim()
            f_strCliSt = txtCliSt.Text.Trim()
            f_strCliCity = txtCliCity.Text.Trim()
            f_strCliState = txtCliState.Text.Trim()
            f_strCliZip = mskCliZip.Text.Trim()
            f_strCliMgr = cboClientMgr.Text.Trim()
            ' rw keeps the grid row the stored values belong to.
            rw = gridClient.ActiveRow
            Return True
        End If
    End Function

    Private Sub gridClient_AfterSortChange1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridClient.AfterSortChange
        ' After a sort the view returns to the first row. Passing sender as Object to a ByRef
        ' UltraGrid parameter relies on Option Strict Off.
        fp_ScrollToTop(sender)
    End Sub

    Private Sub gridClient_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridClient.KeyDown
        ' Errors are ignored, so key presses with no active row do nothing instead of raising an
        ' error.
        On Error Resume Next
        If e.KeyCode = Keys.Right Then
            ' Right arrow scrolls to the ClientLName cell and left arrow back to ClientID, moving
            ' the view rather than the active cell.
            gridClient.ActiveRowScrollRegion.ScrollCellIntoView(gridClient.ActiveRow.Cells("ClientLName"), gridClient.ActiveColScrollRegion)
        ElseIf e.KeyCode = Keys.Left Then
            gridClient.ActiveRowScrollRegion.ScrollCellIntoView(gridClient.ActiveRow.Cells("ClientID"), gridClient.ActiveColScrollRegion)
        End If

        If e.KeyCode = Keys.Delete Then
            ' The key is marked handled even without delete permission, so the grid never deletes
            ' on its own. gi_ClientSec(2) must equal 1 to delete.
            e.Handled = True
            If gi_ClientSec(2) = 1 Then
                cmdDelete_Click()
            End If
        End If
    End Sub

    Private Sub txtCliID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCliID.Leave
        ' A blank ID leaves the search box text unchanged.
        If txtCliID.Text.Trim() = "" Then Exit Sub
        CType(TB.Tools("kSearch"), TextBoxTool).Text = txtCliID.Text.Trim()
    End Sub

    ''' <summary>
    ''' Does nothing on an empty grid.
    ''' </summary>
    Private Sub fp_ScrollToTop(ByRef grid As UltraGrid)
        If grid.Rows.Count > 0 Then grid.ActiveRowScrollRegion.ScrollRowIntoView(grid.Rows.Item(0))
    End Sub

    Private Sub tbrClient_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tbrClient.ToolClick
        Dim strPath As String
        ' Items are matched by tool key, so renaming a tool key in the designer breaks its case.
        Select Case e.Tool.Key
            Case "Delete"
                cmdDelete_Click()
            Case "New"
                cmdNew_Click()
                ' New and Cancel swap visibility, so only one of them shows at a time.
                tbrClient.Tools.Item("New").SharedProps.Visible = False
                tbrClient.Tools.Item("Cancel").SharedProps.Visible = True

            Case "Cancel"
                cmdCancel_Click()
                tbrClient.Tools.Item("New").SharedProps.Visible = True
                tbrClient.Tools.Item("Cancel").SharedProps.Visible = False
            Case "Group"
                cmdGrouping_Click()
            Case "Save"
                cmdUpdate_Click()
            Case "Clone"
                cmdClone_Click()
            Case "Print"
                cmdPrint_Click()
            Case "Send to QuickBooks"
                cmdSentoQB_Click()
            Case "Show More Contacts"
                fp_PopupContactWindow()
            Case "Search"
                gp_LoadSearchScreen("CLIENT")
            Case "kExporttoCSVfile"
                fp_sendAsCSVFile()
            Case "Excel"
                ' An empty returned path means nothing was produced to open.
                strPath = gp_SendToExcel(gridClient)
                If strPath <> "" Then
                    gp_Navigate(Me, strPath)
                End If
            Case "Open"
                fp_OpenProject()

        End Select

    End Sub

    ''' <summary>
    ''' Writes only the active row, as one comma-joined line of its band-0 column values with no
    ''' quoting. For example, cells A, B and C give "A,B,C," and the last comma is then removed.
    ''' </summary>
    Private Sub fp_sendAsCSVFile()
        Dim StrFilePath As String
        Dim sbRowData As New Text.StringBuilder
        StrFilePath = showExportToDialog()
        ' An empty path, such as a cancelled dialog, ends the export before any file is opened.
        If StrFilePath = String.Empty Then Exit Sub
        Dim op As New IO.StreamWriter(StrFilePath)
        If gridClient.ActiveRow Is Nothing Then
            op.Close()
            Exit Sub
        End If
        Try
            If StrFilePath <> String.Empty Then
                Dim intRowCounter As Integer
                For intRowCounter = 0 To Me.gridClient.DisplayLayout.Bands(0).Columns.Count - 1
                    sbRowData.Append(gridClient.ActiveRow.Cells(intRowCounter).Value)
                    sbRowData.Append(",")
                Next
            End If
            sbRowData = sbRowData.Remove(sbRowData.Length - 1, 1)
            op.WriteLine(sbRowData)
        Catch e As Exception
            MessageBox.Show(e.Message, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The writer is closed on both success and failure.
            op.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses an open-file dialog to pick an output path. CheckFileExists is False so a new file name
    ''' can be typed.
    ''' </summary>
    Private Function showExportToDialog() As String
        Dim filePath As String
        Dim fileDialog As New OpenFileDialog
        Try
            fileDialog.InitialDirectory = Application.StartupPath & "\Reports"
        Catch ex As IO.DirectoryNotFoundException
            ' Falls back to the application folder if setting the Reports folder raises
            ' DirectoryNotFoundException.
            fileDialog.InitialDirectory = Application.StartupPath
        End Try
        fileDialog.Title = "Export To..........."
        fileDialog.Filter = "Comma File (*.csv)|*.csv"
        fileDialog.FilterIndex = 0
        fileDialog.CheckFileExists = False
        fileDialog.Multiselect = False
        ' The dialog result is not checked. On cancel, FileName stays empty and the caller treats
        ' that as no export.
        fileDialog.ShowDialog()
        If Not fileDialog.FileName Is Nothing OrElse fileDialog.FileName <> String.Empty Then
            filePath = fileDialog.FileName
        Else
            filePath = String.Empty
        End If
        fileDialog.Dispose()

        Return filePath
    End Function

    Private Sub tbrClient_BeforeToolDropdown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles tbrClient.BeforeToolDropdown
        'customize the toolbar items
        With tbrClient
            .Tools.Item("Delete").SharedProps.Enabled = TB.Tools("kDelete").SharedProps.Enabled
            .Tools.Item("Group").SharedProps.Enabled = TB.Tools("kGroup").SharedProps.Enabled
            .Tools.Item("Save").SharedProps.Enabled = TB.Tools("kSave").SharedProps.Enabled
            .Tools.Item("Clone").SharedProps.Enabled = TB.Tools("kClone").SharedProps.Enabled
            .Tools.Item("Print").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
            .Tools.Item("Send to QuickBooks").SharedProps.Enabled = fb_AllowSendToQB
            .Tools.Item("Show More Contacts").SharedProps.Enabled = TB.Tools("kContacts").SharedProps.Enabled
            .Tools.Item("New").SharedProps.Enabled = TB.Tools("kNew").SharedProps.Enabled
            .Tools.Item("Cancel").SharedProps.Enabled = TB.Tools("kCancel").SharedProps.Enabled
            ' Search is only ever disabled here, never re-enabled, so it stays off once the first
            ' opening disables it.
            If gvi_NumOfPaidUsers = 0 OrElse gi_SearchSec(0) = 0 Then .Tools.Item("Search").SharedProps.Enabled = False
            ' Open is enabled only for a child-band row.
            If Not gridClient.ActiveRow Is Nothing AndAlso Not gridClient.ActiveRow.ParentRow Is Nothing Then
                .Tools.Item("Open").SharedProps.Enabled = True
            Else
                .Tools.Item("Open").SharedProps.Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clears one external link column after confirmation. kResetSBA clears SBALinkID, and any
    ''' other ID clears QBLinkID. The row is only edited, not saved, so the change counts as a
    ''' pending modification that AfterRowActivate1 later offers to save.
    ''' </summary>
    Private Sub lblQBLink_Click(ByVal pAppID As String)
        ' Errors are ignored, so a missing matching row skips the edit silently.
        On Error Resume Next
        Dim strTarget As String
        Dim sMsg As String
        Dim iReply As Short
        If pAppID = "kResetSBA" Then
            strTarget = "Microsoft OA"
        Else
            strTarget = "QuickBooks"
        End If
        sMsg = "If you reset the link with your " + strTarget + " data file, this record" & vbNewLine
        sMsg = sMsg & "will be treated as a new record and added to " + strTarget + " upon next sync. If" & vbNewLine
        sMsg = sMsg & "this record is already present in " + strTarget + ", it could then result in" & vbNewLine
        sMsg = sMsg & "a duplicate record." & vbNewLine & vbNewLine
        sMsg = sMsg & "Are you sure you want to reset the link for this record?" & vbNewLine
        iReply = MessageBox.Show(sMsg, "BillQuick", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If iReply = System.Windows.Forms.DialogResult.Yes Then
            Dim rowClient() As DataRow
            ' Quotes are doubled as in the row-activate lookup, and the first match is edited.
            rowClient = dsClient.Tables("Clients").Select("ClientID ='" & Replace(txtCliID.Text.Trim(), "'", "''") & "'")
            rowClient(0).BeginEdit()
            rowClient(0).Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
            If pAppID = "kResetSBA" Then
                rowClient(0).Item("SBALinkID") = DBNull.Value
            Else
                rowClient(0).Item("QBLinkID") = DBNull.Value
            End If
            rowClient(0).EndEdit()
        End If
    End Sub

    Private Sub cmdGenericShow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Lets pending window messages run before returning.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub lblGenericCount_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
End Class
