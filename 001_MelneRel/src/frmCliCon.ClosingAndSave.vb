' Handles the contact form's close, save, search, clone, print and help actions, and binds its
' edit boxes to the tblCliCon table of dsCliCon. The close handler and btnSave_Click share one
' save path. Each ends the current edit and checks for added or modified rows with kSave enabled,
' requires a non-empty ID, checks for a duplicate ID while f_blnAddRow is set, selects the
' contact's row by ID and sends it through adCliCon. dsCliCon, adCliCon, f_blnAddRow and
' f_blnSaved are state shared by these methods. fp_BindControls needs tblCliCon to exist in
' dsCliCon before it runs. Closing sets the data fields to Nothing, so any later close exits at
' once.
#Region "Imports"
Imports System.Math
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
#End Region

Partial Public Class frmCliCon
    Inherits System.Windows.Forms.Form

#Region "Variables declaration"

#End Region

#Region "Controls"

#End Region

#Region "Reg Settings"

#End Region

#Region "Form_Closing"

    ' Mono validates every box when a form closes, and each bound box then writes its text to the contact row, changed
    ' or not, so a close always found changes: as on Windows, a close takes the focused box only.
    Public Overrides Function ValidateChildren() As Boolean
        ' Returning True whatever the boxes hold reports every child as valid, so this override
        ' never blocks a close or a save that asks for validation.
        gp_WriteFocused(Me)
        Return True
    End Function

    ''' <summary>
    ''' A cancelled close (empty or duplicate ID) keeps the form open with the unsaved row still in
    ''' dsCliCon; otherwise the close saves layout settings, re-enables the client screen and
    ''' releases the data objects.
    ''' </summary>
    Private Sub frmCliCon_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim rowTemp() As DataRow
        Dim rowInsert() As DataRow
        Dim strSortColumn As String
        Dim strSortOrder As String

        ' After a completed close has set dsCliCon to Nothing, or before any data is loaded, the
        ' handler does nothing, so the prompt and registry writes never repeat.
        If dsCliCon Is Nothing Then Exit Sub

        ' The Finally block restores the default cursor, including on the early Exit Sub paths.
        Cursor.Current = Cursors.WaitCursor

        Try

            'Commit changes
            f_crmgCliCon.EndCurrentEdit()

            'Save any pending transactions
            If dsCliCon.HasChanges(DataRowState.Added Or DataRowState.Modified) And TB.Tools("kSave").SharedProps.Enabled Then
                ' Only added or modified rows count here, so rows that were only deleted raise no
                ' prompt; VB's And evaluates both sides.
                If MessageBox.Show("Do you want to Save the changes?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    'Check if ClientID is empty
                    If txtCliConID.Text.Trim = "" Then
                        ' Setting Cancel keeps the form open and puts focus on the ID box so the
                        ' user can supply the missing ID.
                        MessageBox.Show(gs_ClientContact_CusLabels(0) & " ID is a required Item", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtCliConID.Focus()
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    'To update relationship if Add is clicked after searching a Contact in a particular client
                    If f_blnAddRow Then
                        'TO CHECK DUPLICATE CLIENTID
                        If IsDuplicateCliConID(txtCliConID.Text.Trim) Then
                            ' A duplicate ID cancels the close the same way and clears f_blnSaved,
                            ' as the Save path does.
                            txtCliConID.Focus()
                            f_blnSaved = False
                            eventArgs.Cancel = True
                            Exit Sub
                        End If

                        ' Single quotes are doubled so the ID is a valid string literal in the
                        ' DataTable filter, e.g. O'Neil gives CliConID='O''Neil'; no match returns
                        ' an empty array.
                        rowTemp = dsCliCon.Tables("tblCliCon").Select("CliConID='" & txtCliConID.Text.Trim.Replace("'", "''") & "'")
                        If rowTemp.Length > 0 Then
                            rowInsert = rowTemp
                            ' A new contact is tied to the current client, upper-cased here, with
                            ' both link IDs cleared to DBNull before it is inserted.
                            With rowInsert(0)
                                .BeginEdit()
                                .Item("ClientID") = _Client.ToUpper
                                .Item("QBLinkID") = System.DBNull.Value
                                .Item("SBALinkID") = System.DBNull.Value
                                .EndEdit()
                            End With
                        End If
                    Else
                        ' For an existing contact the row is only located; its edits are already
                        ' in the row.
                        rowTemp = dsCliCon.Tables("tblCliCon").Select("CliConID='" & txtCliConID.Text.Trim.Replace("'", "''") & "'")
                    End If

                    ' Only the rows matching this ID go to the database; an empty array sends
                    ' nothing.
                    adCliCon.Update(rowTemp)

                    If rowTemp.Length > 0 Then
                    rowInsert = New DataRow(0) {}
                    ' The timestamp goes on the saved contact. When no row matched, nothing is
                    ' stamped.
                    rowInsert(0) = rowTemp(0)

                    With rowInsert(0)
                        .BeginEdit()
                        ' ToUniversalTime converts the local clock, so LastUpdated is stored in
                        ' UTC.
                        .Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        .EndEdit()
                    End With
                    ' The first Update accepted the row's changes, so the new stamp leaves it
                    ' Modified again and this second Update writes it.
                    adCliCon.Update(rowInsert)
                    End If

                Else
                    ' Answering No discards every pending change in dsCliCon, not just the current
                    ' contact.
                    dsCliCon.RejectChanges()
                End If
            End If


            'Save the Window state, if changed.
            If Me.WindowState = FormWindowState.Normal Then
                ' Bounds are stored only in the Normal state; Maximized stores State 2 and keeps
                ' the earlier bounds, Minimized stores nothing. 0 and 2 match the FormWindowState
                ' values.
                Call gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
                Call gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
            ElseIf Me.WindowState = FormWindowState.Maximized Then
                Call gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
            End If

            'Save ColPos and ColWidths
            If grdCliCon.Rows.Count > 0 Then
                ' Layout is saved only when the grid has rows; the last column index is passed,
                ' e.g. 5 columns gives 4.
                gp_RegistrySetColWidths(Me, grdCliCon, grdCliCon.DisplayLayout.Bands(0).Columns.Count - 1)
                gp_RegistrySetRowHeight(Me, grdCliCon)
                gp_RegistrySetColPos(Me, grdCliCon, grdCliCon.DisplayLayout.Bands(0).Columns.Count - 1)
            End If

            ' Only the first sorted column is saved; any indicator other than Ascending is
            ' recorded as Desc.
            If grdCliCon.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
                If grdCliCon.DisplayLayout.Bands(0).SortedColumns(0).SortIndicator = SortIndicator.Ascending Then
                    strSortOrder = "Asc"
                Else
                    strSortOrder = "Desc"
                End If
                strSortColumn = grdCliCon.DisplayLayout.Bands(0).SortedColumns(0).Key
                Call gf_SaveRegSetting("BQ90", Me.Name, "RECORDSOURCE", strSortColumn)
                Call gf_SaveRegSetting("BQ90", Me.Name, "RECORDSORT", Trim$(strSortOrder))
            End If

            ' The Checked states of kAutoFit and kExpand are saved so they can be restored on the
            ' next open.
            Call gf_SaveRegSetting("BQ90", Me.Name, "kAutoFit", CType(TB.Tools("kAutoFit"), StateButtonTool).Checked)
            Call gf_SaveRegSetting("BQ90", Me.Name, "kExpand", CType(TB.Tools("kExpand"), StateButtonTool).Checked)

            ' This screen leaves the client screen disabled while it is open. Closing restores its
            ' grid, toolbar rights and close box, but only if that form is still loaded.
            If frmMain.DefInstance.IsLoaded("frmClient", False) Then
                With frmClient.DefInstance
                    .gridClient.Enabled = True
                    With .TB
                        ' kNew and kQuickBooks take their state from the gi_ClientSec and
                        ' gi_MainSec entries instead of being switched on outright.
                        .Tools("kNew").SharedProps.Enabled = CType(gi_ClientSec(3), Boolean)
                        .Tools("kQuickBooks").SharedProps.Enabled = CType(gi_MainSec(32), Boolean)
                        .Tools("kClose").SharedProps.Enabled = True
                        .Tools("kFilters").SharedProps.Enabled = True
                    End With
                    .subEnableDisable(.gridClient.Rows.Count)
                    .ControlBox = True
                End With
            End If

            ' These are cleared only when no exception occurred; the Nothing check at the top then
            ' stops any repeat of this handler.
            adCliCon = Nothing
            cbCliCon = Nothing
            dsCliCon = Nothing

        Catch excError As Exception

            ' The error is reported but not rethrown, and Cancel is left as it was, so the form
            ' still closes.
            gp_ExceptionHandler(excError, False, True)

        Finally
            'Clear the confirm message
            Call gp_ShowConfirmMessage("", False)

            ' Runs on every path, including the cancelled ones, so the wait cursor never stays on.
            Cursor.Current = Cursors.Default

        End Try

    End Sub

#End Region


#Region "Bind Controls"

    ' ********************************************************************************
    '   Procedure   :   fp_BindControls
    ' ********************************************************************************

    Private Sub fp_BindControls()

        ' Must run only once per dataset, since binding the same control property twice throws;
        ' tblCliCon must already exist in dsCliCon.
        With dsCliCon

            'Main Data Frame

            ' The ID box is read-only but on a new contact: Windows writes no box the user left unchanged, Mono each one the
            ' focus leaves (as the screen opens too), which marked a shown contact changed; so it writes only while editable.
            Me.txtCliConID.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConID", False, DataSourceUpdateMode.Never)

            ' The remaining boxes use the default update mode and write to the row when they
            ' validate, unlike the ID box.
            Me.cboSalt.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConSalt")

            Me.txtFName.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConFName")
            Me.txtMI.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConMI")
            Me.txtLName.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConLName")

            Me.txtCompany.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConCompany")
            Me.txtTitle.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConTitle")
            Me.txtDepartment.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConDept")

            'Mailing Information Frame

            Me.txtStreet1.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConStreet")
            Me.txtStreet2.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConStreet2")
            Me.cboState.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConState")
            Me.txtZip.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConZip")
            Me.txtCity.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConCity")

            'Phone Numbers Frame

            Me.txtWTel.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConWPhone")
            Me.txtExt.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConExt")
            Me.txtWFax.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConWFax")

            Me.txtHTel.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConHPhone")
            Me.txtHFax.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConHFax")

            Me.txtMobile.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConMobile")
            Me.txtPager.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConPager")

            'Email & Web Address Frame

            Me.txtEmail.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConEmail")

            'Memo Frame

            Me.txtMemo.DataBindings.Add("Text", .Tables("tblCliCon"), "CliConMemo")

            'Main Contact Checkbox

            Try
                ' If adding this binding throws, the exception is dropped and the bindings added
                ' above stay in place.
                Me.chkMainCon.DataBindings.Add("Checked", .Tables("tblCliCon"), "CliConMain")
            Catch excError As Exception

            End Try


        End With

    End Sub
#End Region


#Region "ID Search Validating"

    ' ********************************************************************************
    '   Procedure   :   txtIDSearch_Validating
    ' ********************************************************************************

    Private Sub txtIDSearch_Validating()
        Dim strError As String
        Dim excError As Exception

        ' An empty search box does nothing, so the grid selection is left as it is.
        If CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim = "" Then Exit Sub

        ' The characters #, $ and % are stripped before searching, e.g. AB#1% becomes AB1.
        CType(TB.Tools("kSearch"), TextBoxTool).Text = CType(TB.Tools("kSearch"), TextBoxTool).Text.Trim.Replace("#", "").Replace("$", "").Replace("%", "")

        Cursor.Current = Cursors.WaitCursor

        Try

            'Try to find the record with string typed in.  If not found then inform user.

            If fp_FindRow() = False Then

                strError = "That " & gs_ClientContact_CusLabels(0) & " doesn't seem to be on file. " & vbCrLf
                strError = strError & "Please try again." & vbCrLf

                MessageBox.Show(strError, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Lets pending window messages run after the message box closes, before the grid's
                ' active row is read.
                Application.DoEvents()

                ' The search box is reset to the first cell of the active row, or of its parent
                ' when a child row is active; with no active row it keeps the failed text.
                If grdCliCon.ActiveRow IsNot Nothing Then
                    If grdCliCon.ActiveRow.ParentRow Is Nothing Then
                        CType(TB.Tools("kSearch"), TextBoxTool).Text = (grdCliCon.ActiveRow.Cells(0).Text.Trim)
                    Else
                        CType(TB.Tools("kSearch"), TextBoxTool).Text = (grdCliCon.ActiveRow.ParentRow.Cells(0).Text.Trim)
                    End If
                End If
            End If

        Catch excError

            gp_ExceptionHandler(excError, False, True)

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub
#End Region


#Region "Clone"

    '   Abstract    :   This function will Clone the selected record
    ' ********************************************************************************

    Private Sub cmdClone_Click()

        Dim adTemp As OleDb.OleDbDataAdapter
        Dim objClone As frmClone
        Dim strSQL As String
        Dim strListIDs() As String
        Dim strMessage() As String

        Try
            Call gp_cnGlobal(True)
            ' Loads the ID and names of all contacts into the Clone table that the dialog picks
            ' from.
            strSQL = "SELECT ClientContact.CliConID,ClientContact.CliConLName,ClientContact.CliConFName FROM ClientContact "
            adTemp = New OleDb.OleDbDataAdapter(strSQL, cnGlobal)

            ' Clearing first stops Fill from adding these rows again beside the previous clone
            ' list.
            If dsCliCon.Tables("Clone") IsNot Nothing Then dsCliCon.Tables("Clone").Clear()
            adTemp.Fill(dsCliCon, "Clone")

            objClone = New frmClone
            With objClone
                .dataSource = dsCliCon
                .tableSource = "Clone"
                .callingForm = "ClientContact"
                .selectedID = txtCliConID.Text.Trim
                .errMessage = "Client Contact with same ID already Exists!"
                .dialogTop = CInt(Me.Top + Me.Height / 2)
                ' Centres the dialog horizontally on this form, e.g. Left 100, Width 800 and
                ' dialog Width 300 give 350; dialogTop is the form's vertical middle.
                .dialogLeft = CInt(Me.Left + Me.Width / 2 - .Width / 2)
                ' A cloned ID can be no longer than one typed in the ID box.
                .txtCloneID.MaxLength = txtCliConID.MaxLength
            End With

            objClone.ShowDialog(Me)

            ' subCloneContact runs only after OK with both a source ID and a new ID that are
            ' non-empty.
            If objClone.OKSelected Then
                If objClone.selectedID IsNot Nothing Then
                    If (Not (objClone.selectedID = "")) Then
                        If (Not (objClone.newID Is Nothing)) Then
                            If (Not (objClone.newID = "")) Then
                                subCloneContact(objClone.selectedID, objClone.newID)
                            End If
                        End If
                    End If
                End If
            End If

            ' The log line is written even when the dialog was cancelled, with the form's current
            ' ID; its fields are joined by tildes around Chr(246).
            Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Client Contact~" & Chr(246) & "~" & "Clone~" & Chr(246) & "~" & txtCliConID.Text.Trim)
            Application.DoEvents()

        Catch excError As Exception

            gp_ExceptionHandler(excError, False, True)
            Exit Sub

        Finally
            ' The adapter and dialog are disposed on every path, including after an exception.
            If adTemp IsNot Nothing Then adTemp.Dispose()
            adTemp = Nothing

            If objClone IsNot Nothing Then objClone.Dispose()
            objClone = Nothing

            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Find Row"

    ' ********************************************************************************
    '   Procedure   :   fp_FindRow
    '   Abstract    :   This function will locate specific ID based on input text.
    ' ********************************************************************************

    Public Function fp_FindRow() As Boolean
        ' The first call after loading only clears f_blnFormLoad and reports success without
        ' searching.
        If f_blnFormLoad Then
            f_blnFormLoad = False
            Return True

        ElseIf CType(TB.Tools("kSearch"), TextBoxTool).Text <> "" Then
            ' Searches grdCliCon by CliConID using the search text; with empty text no Return
            ' runs, so the function yields False.
            Return gp_FindRow(grdCliCon, CType(TB.Tools("kSearch"), TextBoxTool), "CliConID", "CliConFName", "CliConFName", "", "")
        End If
    End Function

#End Region

#Region "DefaultSettings"

    ' ********************************************************************************
    '   Procedure   :   DefaultSettings
    ' ********************************************************************************

    Private Sub fp_DefaultSettings()

        With dsCliCon.Tables("tblCliCon")

            ' New rows start with CliConMain at 0 instead of DBNull.
            .Columns("CliConMain").DefaultValue = CInt(0)
        End With

    End Sub
#End Region


#Region "Control Events"

    ' =====================================================================================================================================
    '           CONTROL EVENTS -  START
    ' =====================================================================================================================================

#Region "Click"
    Private Sub txtClientID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
#End Region

#End Region

#Region "Close"

    ' ********************************************************************************
    '   Procedure   :   btnClose_Click
    '   Abstract    :   This procedure will close the form.
    ' ********************************************************************************

    Private Sub btnClose_Click()
        Dim excError As Exception

        Cursor.Current = Cursors.WaitCursor
        Try

            ' Close raises FormClosing, so the save prompt and layout saving happen in that
            ' handler.
            Me.Close()

        Catch excError

            gp_ExceptionHandler(excError, False, True)
            Exit Sub
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Help"

    ' ********************************************************************************
    '   Procedure   :   btnHelp_Click
    ' ********************************************************************************

    Private Sub btnHelp_Click()
        Dim excError As Exception

        Try

            gp_ShowHelp(36, Me)

        Catch excError

            gp_ExceptionHandler(excError, False, True)

        End Try

    End Sub
#End Region

#Region "Print"

    ' ********************************************************************************
    '   Procedure   :   btnPrint_Click
    '   Abstract    :   Print the report Log
    ' ********************************************************************************

    Private Sub btnPrint_Click()
        Dim excError As Exception
        Dim strReportName As String
        ' One-element arrays are passed with nothing stored in them.
        Dim arrParameterFields(0) As String
        Dim arrParameterValues(0) As String

        Cursor.Current = Cursors.WaitCursor
        Try

            strReportName = gs_ReportDir & "Client Contact List.rpt"

            ' Limits the report to the current client, with quotes doubled, e.g. O'Hare gives
            ' ({Client.ClientID} = 'O''Hare').
            strSQL = "({Client.ClientID} = '" & Replace(_Client, "'", "''") & "')"

            Call gp_PrintReport("PV", strReportName, strSQL, 0, arrParameterFields, arrParameterValues, "", False, "", False)

        Catch excError

            gp_ExceptionHandler(excError, False, True)
            Exit Sub

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub
#End Region


#Region "Save"

    ' ********************************************************************************
    '   Procedure   :   btnSave_Click
    '   Abstract    :   This function will be used to save information on current 
    '                   record to either the main database.
    '   // Parameters: none
    '   // Returns:    none
    ' ********************************************************************************

    Private Sub btnSave_Click()

        Dim excError As Exception
        Dim rowTemp() As DataRow
        Dim rowInsert() As DataRow
        Dim strSearchVal As String = ""

        Cursor.Current = Cursors.WaitCursor

        Try
            ' The focused box is written and the edit ended before HasChanges is checked, so a
            ' value still being typed counts as a change.
            gp_WriteFocused(Me)
            f_crmgCliCon.EndCurrentEdit()

            'Now check for changes.  If present then commit to the database.

            If dsCliCon.HasChanges(DataRowState.Added Or DataRowState.Modified) And TB.Tools("kSave").SharedProps.Enabled Then

                ' A failed check sets f_blnSaved False and leaves add mode and the TB tools as
                ' they were.
                If txtCliConID.Text.Trim = "" Then
                    MessageBox.Show(gs_ClientContact_CusLabels(0) & " ID is a required Item", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCliConID.Focus()
                    f_blnSaved = False
                    Exit Sub

                ElseIf txtCliConID.Text.Trim = "_Add New ..." Then
                    MessageBox.Show("'Add New ...' is a reserved word for BillQuick", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCliConID.Focus()
                    f_blnSaved = False
                    Exit Sub
                End If

                'Store current Takscode in a string variable to use post update

                If f_blnAddRow Then

                    'TO CHECK DUPLICATE CLIENTID
                    If IsDuplicateCliConID(txtCliConID.Text.Trim) Then
                        txtCliConID.Focus()
                        f_blnSaved = False
                        Exit Sub
                    End If

                    ' The ID is kept so the search box can be set to it after the grid is
                    ' refilled.
                    strSearchVal = txtCliConID.Text.Trim
                    rowTemp = dsCliCon.Tables("tblCliCon").Select("CliConID='" & strSearchVal.Replace("'", "''") & "'")
                    If rowTemp.Length > 0 Then
                        rowInsert = rowTemp
                        With rowInsert(0)
                            .BeginEdit()
                            .Item("ClientID") = _Client
                            .Item("QBLinkID") = System.DBNull.Value
                            .Item("SBALinkID") = System.DBNull.Value
                            .EndEdit()
                        End With
                    End If

                Else
                    strSearchVal = txtCliConID.Text.Trim
                    rowTemp = dsCliCon.Tables("tblCliCon").Select("CliConID='" & strSearchVal.Replace("'", "''") & "'")

                End If

                'Update the datasource
                adCliCon.Update(rowTemp)

                ' Only a new contact refreshes the state list; the log line records New or Modify
                ' with the saved ID.
                If f_blnAddRow Then
                    subFillStateCombo()
                    Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Client Contact~" & Chr(246) & "~" & "New~" & Chr(246) & "~" & txtCliConID.Text.Trim)
                Else
                    Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Client Contact~" & Chr(246) & "~" & "Modify~" & Chr(246) & "~" & txtCliConID.Text.Trim)
                End If



                'Update Confirmation Message
                Call gp_ShowConfirmMessage("Data Updated Successfully!", True)

                ' The grid and unbound combos are reloaded from the database after the update.
                subPopulateGrid()

                fp_FillUnboundcombos()

                ' Restores the saved ID as search text; for a new contact the validating routine
                ' then finds it in the refilled grid or shows the not-found message.
                CType(TB.Tools("kSearch"), TextBoxTool).Text = strSearchVal

                If f_blnAddRow Then
                    ' Run Validation for current Client Contact
                    Call txtIDSearch_Validating()
                End If
            End If


            ' This reset also runs when nothing needed saving; kClone is enabled only when rows
            ' exist and is otherwise left as it was.
            grdCliCon.Enabled = True
            With TB

                .Tools("kDelete").SharedProps.Enabled = blnCanDelete
                .Tools("kCancel").SharedProps.Enabled = False
                .Tools("kNew").SharedProps.Enabled = blnCanAdd
                .Tools("kSearch").SharedProps.Enabled = True
                If dsCliCon.Tables("tblCliCon").Rows.Count > 0 Then
                    .Tools("kClone").SharedProps.Enabled = blnCanAdd
                End If

                .Tools("kSave").SharedProps.Enabled = blnCanSave
            End With

            ' The ID box is made read-only again after saving.
            Me.txtCliConID.ReadOnly = True
            Me.txtCliConID.BackColor = System.Drawing.Color.WhiteSmoke
            Me.txtCliConID.BorderStyle = BorderStyle.None
            Me.chkMainCon.Enabled = True
            Me.cmbClient.Enabled = True

            ' f_blnSaved becomes True even when there were no changes to save.
            f_blnAddRow = False
            f_blnSaved = True

        Catch excError

            ' The Exit Sub skips the reset below, so f_blnAddRow stays set and a retry takes the
            ' add path again.
            gp_ExceptionHandler(excError, False, True)
            Exit Sub

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
#End Region

End Class
