' Saves the client record on the client form and opens the client's contact window. The save
' starts in cmdUpdate_Click, which checks the ID with ff_CheckCriticalFields and can auto-add a
' project. It then commits the bound edits and stamps flags and dates onto the matching Clients
' row. For an existing client, UpdateRealtedData can push changed currency or term settings to
' that client's projects before the row is written through OleDbDataAdapter1. The form-level flags
' fi_AddNew, blnCurChanged, blnTermChanged and fi_updateclick steer each save and are reset at its
' end, followed by dsClient.AcceptChanges so the next save starts from a clean state.
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinToolbars


Partial Public Class frmClient
    Inherits System.Windows.Forms.Form
#Region "Windows Code"

#End Region

#Region "Private Function ff_CheckCriticalFields() As Short"
    '**************************************************************************
    ' Name:        ff_CheckCriticalFields
    '
    ' Parameters:
    '   None
    ' Purpose:     To verify critical fields must be entered before record
    '              is saved to disk
    '
    ' Returns: 0 = Error occurred, Fields Do Not Check
    '         -1 = No Error occured, Fields Check Out
    '
    '**************************************************************************
    Private Function ff_CheckCriticalFields() As Short
        ' The trimmed value is written back to the textbox, so every later read of txtCliID.Text
        ' in the save sees the ID without surrounding spaces.
        txtCliID.Text = txtCliID.Text.Trim()
        If txtCliID.Text = "" Then
            MessageBox.Show(mdlGDecl.gs_Client_CusLabels(0) & " ID is a required field and cannot be left blank.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCliID.Focus()
            Return False
        ElseIf txtCliID.Text = "_Add New ..." Then
            MessageBox.Show("'Add New ...' is a reserved word for BillQuick", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCliID.Text = ""
            txtCliID.Focus()
            Return False
        Else
            ' With a Short return type, True becomes -1 and False becomes 0, which matches the
            ' header's return codes.
            Return True
        End If
    End Function
#End Region

#Region "Private Sub UpdateRealtedData(ByVal pClientID As String, ByVal pDataRow As DataRow)"
    ''' <summary>
    ''' Reads CurrencyID and TermID from pDataRow while cmdUpdate_Click still holds it open in
    ''' BeginEdit, so the values it pushes are the newly edited ones. blnCurChanged and
    ''' blnTermChanged are set outside this method and cleared by cmdUpdate_Click after the save.
    ''' </summary>
    Private Sub UpdateRealtedData(ByVal pClientID As String, ByVal pDataRow As DataRow)
        Dim lsSQL, lsRetVal As String
        ' Currency and term are pushed in separate Try blocks, so a failure in one still lets the
        ' other run. Both report errors, and the client save goes on.
        Try
            ' Projects are counted first, so the question is only asked when the client owns at
            ' least one project.
            If blnCurChanged = True Then
                lsSQL = "SELECT COUNT(*) FROM Project WHERE ClientID='" & Replace(pClientID, "'", "''") & "'"
                lsRetVal = mdlGDatabase.gf_ExecuteQueryScalar(lsSQL, Nothing)
                ' The scalar comes back as a string, so an empty result and "0" both mean there
                ' are no projects to update.
                If Not lsRetVal = "" And Not lsRetVal = "0" Then
                    If MessageBox.Show("Would you like to update the currency setting" & vbCr & _
                       "for all the " & mdlGDecl.gs_Project_CusLabels(0) & "s that belong to this " & mdlGDecl.gs_Client_CusLabels(0) & "?", "BillQuick", _
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' A DBNull currency clears the projects' CurrencyID to NULL. Any other
                        ' value is written wrapped in braces.
                        If IsDBNull(pDataRow("CurrencyID")) Then
                            lsSQL = "UPDATE Project SET CurrencyID = NULL WHERE ClientID='" & Replace(pClientID, "'", "''") & "'"
                        Else
                            lsSQL = "UPDATE Project SET CurrencyID='{" & Convert.ToString(pDataRow("CurrencyID")) & "}' WHERE ClientID='" & Replace(pClientID, "'", "''") & "'"
                        End If
                        ' This runs as its own statement before the client row is written by the
                        ' adapter update in cmdUpdate_Click.
                        mdlGDatabase.gf_ExecuteQuery(lsSQL, Nothing)
                        ' The log entry holds the user ID, table, action and text, joined by "~" &
                        ' Chr(246) & "~".
                        WriteToEventLogFile(mdlSecurity.gs_UserID & "~" & Chr(246) & "~Project" & "~" & Chr(246) & "~Modify" & "~" & Chr(246) & "~" & "Modified currency for " & mdlGDecl.gs_Project_CusLabels(0) & "" & "")
                    End If
                End If
            End If
        Catch exc As Exception
            gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_UpdateRealtedData", False, True)
        End Try
        ' The term update follows the same steps as the currency update, using TermID and
        ' blnTermChanged.
        Try
            If blnTermChanged = True Then
                lsSQL = "SELECT COUNT(*) FROM Project WHERE ClientID='" & Replace(pClientID, "'", "''") & "'"
                lsRetVal = mdlGDatabase.gf_ExecuteQueryScalar(lsSQL, Nothing)
                If Not lsRetVal = "" And Not lsRetVal = "0" Then
                    If MessageBox.Show("Would you like to update the term setting" & vbCr & _
                       "for all the " & mdlGDecl.gs_Project_CusLabels(0) & "s that belong to this " & mdlGDecl.gs_Client_CusLabels(0) & "?", "BillQuick", _
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If IsDBNull(pDataRow("TermID")) Then
                            lsSQL = "UPDATE Project SET TermID = NULL WHERE ClientID='" & Replace(pClientID, "'", "''") & "'"
                        Else
                            lsSQL = "UPDATE Project SET TermID='{" & Convert.ToString(pDataRow("TermID")) & "}' WHERE ClientID='" & Replace(pClientID, "'", "''") & "'"
                        End If
                        mdlGDatabase.gf_ExecuteQuery(lsSQL, Nothing)
                        WriteToEventLogFile(mdlSecurity.gs_UserID & "~" & Chr(246) & "~Project" & "~" & Chr(246) & "~Modify" & "~" & Chr(246) & "~" & "Modified  term for " & mdlGDecl.gs_Project_CusLabels(0) & "" & "")
                    End If
                End If
            End If
        Catch exc As Exception
            gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_UpdateRealtedData", False, True)
        End Try
    End Sub
#End Region

#Region "Sub cmdUpdate_Click"
    '*******************************************************************************
    ' Name: cmdUpdate_Click
    ' Purpose: Unlock controls, load the default record, set addnew = off
    '*******************************************************************************
    Private Sub cmdUpdate_Click()
        Dim lblnUpD As Boolean
        ' With an empty grid and no record being added, there is nothing to save.
        If gridClient.Rows.Count <= 0 And fi_AddNew = 0 Then
            Exit Sub
        End If
        ' Duplicate IDs are checked only for new records, because after the first save the ID box
        ' is made read-only.
        If fi_AddNew Then
            If fp_CheckDupeClientID(txtCliID) Then Exit Sub
        End If
        ' The Short result is negated. Not 0 gives -1 (true), so the save exits; Not -1 gives 0,
        ' so the save goes on.
        If Not ff_CheckCriticalFields() Then ' exit if critical field missing 
            Exit Sub
        End If

        ' Moving focus away and calling EndCurrentEdit pushes the combo values into the bound row
        ' before the HasChanges test below. This is skipped when a combo's text is blank.
        llblHowDoI.Focus()
        If cboTerms.Text.Trim() <> "" Then
            DirectCast(cboTerms.DataBindings(0), Binding).BindingManagerBase.EndCurrentEdit()
        End If
        If cboCurrency.Text.Trim() <> "" Then
            DirectCast(cboCurrency.DataBindings(0), Binding).BindingManagerBase.EndCurrentEdit()
        End If

        ' From here on, runtime errors jump to CmdUpdateClick_Error; the validation above runs
        ' without this handler.
        On Error GoTo CmdUpdateClick_Error

        Dim lsCode, lsMessage As String
        Dim llProjLoaded As Boolean
        Dim lblnAutoaddAdded As Boolean

        ' Marks a save in progress; it is set back to 0 near the end of a completed save.
        fi_updateclick = True ' Update Mode Is On
        lsCode = txtCliID.Text.Trim
        ' If ChkNewProjValues fails, Return abandons the whole save before the client row is
        ' written.
        If chkAutoAdd.Checked Then
            If ChkNewProjValues() Then
                fp_AutoAddNewProject()
                llProjLoaded = funFillProj() ' Fill Project grid with data for the client
                chkAutoAdd.CheckState = CheckState.Unchecked
                txtProjCode.Text = ""
                txtProjPhase.Text = ""
                ' Lets a confirmation appear at the end even when the client row itself had no
                ' changes to write.
                lblnAutoaddAdded = True
            Else
                Return
            End If
        End If
        If fi_AddNew = True Then ' If we have added a new record...
            lsMessage = txtCliID.Text 'Store For later, search engine

            ' Blank tax boxes are set to 0, so the bound tax columns receive a number.
            If IsDBNull(MainExpenseTax.Text) Or Trim(MainExpenseTax.Text) = "" Then
                MainExpenseTax.Text = 0
            End If
            If IsDBNull(MainServiceTax.Text) Or Trim(MainServiceTax.Text) = "" Then
                MainServiceTax.Text = 0
            End If

            ' Commits the remaining edits from the bound controls into the row, so HasChanges can
            ' see them.
            ClientCrcyMgr.EndCurrentEdit()
            Call subEnableDisable(1)
            ''Undo Menu Option ...

            Dim loTB As UltraToolbarsManager = Me.TB
            ' Restores the toolbar after add mode: Cancel is turned off and the other tools follow
            ' the permission flags.
            loTB.Tools("kCancel").SharedProps.Enabled = False

            loTB.Tools("kNew").SharedProps.Enabled = fbAllowAddNew
            loTB.Tools("kClone").SharedProps.Enabled = fbAllowAddNew
            loTB.Tools("kSave").SharedProps.Enabled = fbAllowUpdate
            loTB.Tools("kFilters").SharedProps.Enabled = True
            loTB.Tools("kQuickBooks").SharedProps.Enabled = fb_AllowSendToQB
            loTB.Tools("kSetFilter").SharedProps.Enabled = True

            Dim oC As Infragistics.Win.UltraWinTabControl.UltraTab
            With ssTabClient
                oC = .Tabs("Account")
                oC.Enabled = blnAllowAccount
            End With

            ' txtReadOnly Client ID 
            Me.gridClient.Enabled = True
            Me.gridClientContact.Enabled = True

            ' Locks the ID after the first save, which is why the duplicate check runs only in add
            ' mode.
            txtCliID.ReadOnly = True
            Me.txtCliID.Enabled = False
            Me.txtCliID.BackColor = Color.AliceBlue
            ' DoEvents lets the form repaint before the new ID is placed in the kSearch box.
            System.Windows.Forms.Application.DoEvents()
            CType(Me.TB.Tools("kSearch"), TextBoxTool).Text = lsMessage
        End If

        Dim dr As DataRow()
        Dim ls As String
        ' Test to see if data has changed
        If dsClient.HasChanges(DataRowState.Modified) = True Or dsClient.HasChanges(DataRowState.Added) = True Then
            ' Quotes in the ID are doubled for the filter; the code then uses dr(0), the first
            ' matching row.
            dr = dsClient.Tables("Clients").Select("ClientID=" & "'" & Replace(txtCliID.Text.Trim, "'", "''") & "'")
            dr(0).BeginEdit()

            ' LastUpdated is stored as UTC time.
            dr(0).Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
            ' Checkboxes are stored as -1 for checked and 0 for unchecked.
            If chkJoint_Invoice.Checked = True Then
                dr(0).Item("Joint_Invoice") = -1
            Else
                dr(0).Item("Joint_Invoice") = 0
            End If

            If chkEmail_Invoice.Checked = True Then
                dr(0).Item("Email_Invoice") = -1
            Else
                dr(0).Item("Email_Invoice") = 0
            End If

            If chkTaxExempt.Checked = True Then
                dr(0).Item("NoTax") = -1
            Else
                dr(0).Item("NoTax") = 0
            End If

            ' An empty date control defaults to today. ClientSince is copied only while the row's
            ' value is null, so an existing date is never overwritten here.
            If ssDateCliSince.Value Is Nothing Then
                ssDateCliSince.Value = Format(Now(), "Short Date")
            End If
            If IsDBNull(dr(0)("ClientSince")) And Not IsDBNull(ssDateCliSince.Value) Then
                dr(0)("ClientSince") = ssDateCliSince.Value
            End If
            If fi_AddNew = False Then ' Update 
                ' Project currency and term updates run only for existing clients, before EndEdit
                ' and the adapter update.
                Call UpdateRealtedData(txtCliID.Text.Trim, dr(0))
                ' Inactive clients are shown grey. For active ones, the odd and even row colours
                ' come from the registry prefs CFODD and CFEVEN, falling back to gf_GetSettings,
                ' and are read as OLE colour integers.
                If cmbCliStatus.Text <> "Active" Then
                    gridClient.ActiveRow.Appearance.ForeColor = Color.Gray
                Else
                    Dim strGetColor As String = Trim(gf_GetRegistryPrefs("frmClient", "CFODD"))
                    If strGetColor <> "" Then
                        gridClient.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CType(strGetColor, Integer))
                    Else
                        strGetColor = Trim(gf_GetSettings("frmClient", "CFODD"))
                        If strGetColor <> "" Then
                            gridClient.DisplayLayout.Bands(0).Override.RowAlternateAppearance.ForeColor = ColorTranslator.FromOle(CType(strGetColor, Integer))
                        End If
                    End If
                    strGetColor = Trim(gf_GetRegistryPrefs("frmClient", "CFEVEN"))
                    If strGetColor <> "" Then
                        gridClient.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CType(strGetColor, Integer))
                    Else
                        strGetColor = Trim(gf_GetSettings("frmClient", "CFEVEN"))
                        If strGetColor <> "" Then
                            gridClient.DisplayLayout.Bands(0).Override.RowAppearance.ForeColor = ColorTranslator.FromOle(CType(strGetColor, Integer))
                        End If
                    End If
                    gridClient.Refresh()
                End If
            End If

            dr(0).EndEdit()
            dr = Nothing

            ' Writes the Clients table to the database; the count label is then requeried from the
            ' database rather than taken from the grid.
            OleDbDataAdapter1.Update(dsClient.Tables("Clients"))
            ' Number of clients label
            lblCount.Text = "Total " & gs_Client_CusLabels(0) & "s: " & gf_ExecuteQueryScalar("SELECT COUNT(ClientID) FROM CLIENT;", Nothing)
            fp_populateStateCombo()
            ' For a new client, the last row is re-sorted into place and the view scrolls to the
            ' top row. An empty grid is repopulated instead.
            If fi_AddNew = True Then ' New Account, Make Current Row = Top Row
                If gridClient.Rows.Count > 0 Then
                    gridClient.GetRow(ChildRow.Last).RefreshSortPosition()
                    gridClient.ActiveRowScrollRegion.ScrollRowIntoView(gridClient.Rows(0))
                Else
                    fp_PopulateGrid()
                End If
            End If
            gp_ShowConfirmMessage("Data Updated Successfully!", True)
            lblnUpD = True
            ' QuickBooks sync runs only when the menu caption matches this exact text; SBA sync
            ' runs only when its state button is checked. Both run only after a real write.
            If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
                fp_SendToQB(True, True, "")
            End If
            If CType(frmMain.DefInstance.MainMenu.Tools("mnuSubscribeSBA"), StateButtonTool).Checked = True Then
                fp_SendToSBA(True, True, "")
            End If
        End If
        ' Ensures one confirmation when the auto-added project was the only change saved.
        If lblnAutoaddAdded And Not lblnUpD Then
            gp_ShowConfirmMessage("Data Updated Successfully!", True)
        End If
        ' New clients are added to the group tables and filter combos and logged as "New";
        ' existing clients are logged as "Modify".
        If fi_AddNew = True Then
            gp_UpdateGroupTables(txtCliID.Text.Trim, "Client", "", False)
            fp_PopulateFilterCombos()
            WriteToEventLogFile(mdlSecurity.gs_UserID & "~" & Chr(246) & "~Client" & "~" & Chr(246) & "~New" & "~" & Chr(246) & "~" & txtCliID.Text.Trim)
        End If
        If fi_AddNew = False Then
            WriteToEventLogFile(mdlSecurity.gs_UserID & "~" & Chr(246) & "~Client" & "~" & Chr(246) & "~Modify" & "~" & Chr(246) & "~" & txtCliID.Text.Trim)
        End If


        GroupBox4.Enabled = True
        ' Clearing these flags stops the next save from treating the record as new or asking the
        ' project questions again.
        fi_AddNew = False ' No longer in addnew mode
        fi_updateclick = 0
        blnCurChanged = False
        blnTermChanged = False
        If cmbCliStatus.Text <> "Active" Then
            Me.gridClient.ActiveRow.Appearance.ForeColor = Color.Gray
        End If

        ' After the adapter update, AcceptChanges marks every row unchanged, so HasChanges is
        ' false until the next edit.
        dsClient.AcceptChanges()
        ' Runs fp_ClientSearch(-1) to refresh the search.
        Call txtIDSearch_Validating()
        Exit Sub

CmdUpdateClick_Error:

        ' The raw error description is shown first; the composed warning follows after Resume.
        MessageBox.Show(Err.Description)
        Select Case Err.Number
            Case 3314  ' Or other constraint failing
                ls = gs_Client_CusLabels(0) & " ID is a required field and cannot be left blank."
                txtCliID.Focus()
            Case Else
                ls = "An unknown Error occurred in frmClient cmdUpdate_Click." & vbLf
                ls = ls & " Please contact software vendor.  Error Num: " & Err.Number & ""
                ls = ls & " " & vbLf & ErrorToString(Err.Number)
        End Select
        ' Resume clears the error state and continues at L1, where the composed message is shown.
        Resume L1
L1:
55:
        MessageBox.Show(ls, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
#End Region

#Region "Private Sub txtIDSearch_Validating()"
    ''' <summary>
    ''' Any error is reported through gp_ErrHandler, and the cursor is reset to the default.
    ''' </summary>
    Private Sub txtIDSearch_Validating()
        On Error GoTo Error_


        fp_ClientSearch(-1)

        Exit Sub
Error_:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_txtIDSearch_Validate", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub
    End Sub
#End Region

#Region "Private Sub txtCliID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliID.Enter"
    Private Sub txtCliID_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliID.Enter
        ' Selecting all on entry lets typing replace the whole ID.
        txtCliID.SelectAll()
    End Sub
#End Region

#Region " Private Sub txtCliID_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCliID.KeyPress"
    Private Sub txtCliID_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCliID.KeyPress
        ' Any keypress in the ID box flags the new record as edited (-1).
        fiNewRecordEdited = -1
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Apostrophe (39) and double quote (34) are dropped by marking the key as handled.
        If KeyAscii = 39 Or KeyAscii = 34 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
#End Region

#Region "Private Sub txtCliID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliID.TextChanged"
    Private Sub txtCliID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCliID.TextChanged
    End Sub
#End Region

#Region "Sub cmdCliCon_Click"
    '**********************************************************************************
    ' Name: Sub cmdCliCon_Click
    ' Purpose:
    '           Contact for selected client
    '
    ' Called By:
    ' The Contact button click event
    '**********************************************************************************
    Private Sub cmdCliCon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The contact window logic lives in fp_PopupContactWindow.
        fp_PopupContactWindow()
    End Sub
#End Region

    Private Sub fp_PopupContactWindow()
        Try
            ' The permission check applies only when security is on and the user is not
            ' SUPERVISOR, compared in upper case.
            If gb_SecurityOn And gs_UserID.ToUpper <> ("SUPERVISOR") Then
                If gi_ClientSec(8) = 0 Then
                    MessageBox.Show("You need a higher level of permissions to access " & mdlGDecl.gs_ClientContact_CusLabels(0) & " screen.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' A single paid user gets the feature message with gs_LiteMsg appended instead of the
            ' window.
            If gvi_NumOfPaidUsers = 1 Then
                MessageBox.Show("The Multiple " & mdlGDecl.gs_Client_CusLabels(0) & " Contacts feature" & gs_LiteMsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Stores the current client ID as this form's "LastID" setting.
            gf_SaveRegSetting("BQ90", Me.Name, "LastID", Trim(txtCliID.Text))


            'Open the client contact info without saving the client info if it is changed

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            ' A maximized client form is restored to normal before the contact window is shown as
            ' a child.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                Me.WindowState = System.Windows.Forms.FormWindowState.Normal
            End If
            Me.BringToFront()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The client grid and several toolbar tools are disabled, and subEnableDisable(0) is
            ' called, while contacts are open.
            Me.gridClient.Enabled = False 'disable the grid so that the command buttons may be used
            Me.TB.Tools("kNew").SharedProps.Enabled = False
            Me.TB.Tools("kQuickBooks").SharedProps.Enabled = False
            Me.TB.Tools("kClose").SharedProps.Enabled = False
            Me.TB.Tools("kFilters").SharedProps.Enabled = False
            Call subEnableDisable(0)

            ' The window's close box goes while contacts are open (user32's system menu exists only on
            ' Windows).
            Me.ControlBox = False

            ' The contact form becomes an MDI child of the main form, and its Client is set to the
            ' trimmed ID before Show.
            With frmCliCon.DefInstance
                .MdiParent = frmMain.DefInstance
                .Client = txtCliID.Text.Trim
                .Text = mdlGDecl.gs_ClientContact_CusLabels(0) & "s : " & txtCliID.Text.Trim
                .Show()

                ' If no contact row is active, the error is ignored, the search box is left as it
                ' was, and fp_FindRow still runs.
                Try
                    CType(.TB.Tools("kSearch"), TextBoxTool).Text = Me.gridClientContact.ActiveRow.Cells("CliConID").Value
                Catch exc As Exception

                End Try
                .fp_FindRow()
            End With
        Catch ex As Exception
            gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_cmdCliCon_Click", False, True)
        End Try
        ' The cursor is reset on both success and error paths.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
