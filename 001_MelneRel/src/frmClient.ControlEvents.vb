' Handles the client form's control events: a drop-down checklist that loads and saves the
' client's group memberships, routing of the help menu to help topics, opening a typed web
' address, and layout, search and selection behavior for the UltraCombo drop-downs, whose first
' row opens the matching entry form to add a record. It also proposes a project code from the
' client ID, adding a numeric suffix until the code is unused. Several handlers share form state.
' cmbCliStatus_Validated sets blnStatuschanged, strPreviousID and blnHasProject when the status
' becomes Inactive. OleDbDataAdapter1_RowUpdated reads these after the row is written, offers to
' inactivate the client's projects, then clears them. Group edits are saved and allowed only when
' gi_ClientSec(5) is 1.
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form


#Region "CONTROL EVENTS (AUTO)"

    '/**
    '* Displays/Toggles the Group list, checks/unchecks Reporting/User-defined Groups attached to that Client
    '* @return VOID
    '*/
    Private Sub btnDD_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btnDD.Click
        ' The same button opens and closes the list: opening reloads the checks from the database
        ' for the current client ID, and closing writes them back.
        If Not lstGroups.Visible Then
            ' The list is refilled before it is shown, so checks left over from an earlier opening
            ' are replaced by the stored memberships.
            mdlGDatabase.gp_GetLstGroup(txtCliID.Text.Trim, "Client", lstGroups)
            lstGroups.Visible = True
        Else
            ' Saving only when gi_ClientSec(5) is 1 matches lstGroups_ItemCheck, which blocks
            ' check changes for other users, so without edit rights there is nothing new to save.
            lstGroups.Visible = False
            'If User has Edit permissions
            If mdlGDatabase.gi_ClientSec(5) = 1 Then
                mdlGDatabase.gp_SetLstGroup(txtCliID.Text.Trim, "Client", lstGroups)
            End If
        End If
    End Sub

    '/**
    '* Hides the Group list when focus leaves it and saves the checked Groups
    '* @return VOID
    '*/
    Private Sub btnDD_Validated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lstGroups.Validated, btnDD.Validated
        ' Handles Validated for both the list and the button; if focus moved to one of the three
        ' group controls, the list stays open, so moving between them does not trigger a save.
        Dim strActiveControl As String = Me.ActiveControl.Name
        ' The lstGroups.Visible test makes this a no-op when btnDD_Click has already hidden and
        ' saved the list, which avoids a second save.
        If strActiveControl <> "btnGroups" And strActiveControl <> "lstGroups" And strActiveControl <> "btnDD" AndAlso lstGroups.Visible Then
            lstGroups.Visible = False
            'If User has Edit permissions
            If mdlGDatabase.gi_ClientSec(5) = 1 Then
                mdlGDatabase.gp_SetLstGroup(txtCliID.Text.Trim, "Client", lstGroups)
            End If
        End If
    End Sub

    Private Sub TBFilter_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TBFilter.ToolClick
        ' Tool keys are matched as literal strings; a key not listed here does nothing.
        Select Case e.Tool.Key
            Case "kClearAll"
                cmdDeselectAll_Click()
            Case "kAutoFit"
                Dim blnAutoFit As Boolean = CType(TBFilter.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
                If blnAutoFit Then
                End If
        End Select
    End Sub

    Private Sub subSetColorPreferences()
        Dim i As Short
        ' In VB the 3 is the upper index, so the array holds the four combos assigned below.
        Dim p_objUltraCombo(3) As Infragistics.Win.UltraWinGrid.UltraCombo

        p_objUltraCombo(0) = cmbProj
        p_objUltraCombo(1) = cboClientMgr
        p_objUltraCombo(2) = cboCurrency
        p_objUltraCombo(3) = cboTerms

        'set color scheme/row & cell styles for all UltraCombos on form

        For i = 0 To 3
            Call gp_SetColorScheme(p_objUltraCombo(i))
            ' Stored preferences are looked up by this form's name for each combo, and band 0's
            ' column count is passed so the layout covers every column.
            Call gp_GetPreferencesDropDowns2(Me.Name, p_objUltraCombo(i), p_objUltraCombo(i).DisplayLayout.Bands(0).Columns.Count)
        Next
    End Sub
    '/**
    '* Brings up the Help Topics for this form
    '* @return VOID
    '*/
    Private Sub llblHowDoI_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        ' Opens the help menu just below the label, offset 3 pixels right and 15 down from the
        ' label's top-left corner.
        Me.cmnuHowDoI.Show(Me.llblHowDoI, New System.Drawing.Point(3, 15))
    End Sub
    '/**
    '* Brings up the Help File for this form
    '* @return VOID
    '*/
    Private Sub mnuHowDoI1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHowDoI1.Click, mnuHowDoI2.Click, mnuHowDoI3.Click, mnuHowDoI4.Click, mnuHowDoI5.Click, mnuHowDoI6.Click, mnuHowDoI7.Click, mnuHowDoI8.Click, mnuHowDoI9.Click, mnuHowDoI10.Click, mnuHowDoI11.Click, mnuHowDoI12.Click, mnuHowDoI13.Click, mnuHowDoI14.Click, mnuHowDoI15.Click
        ' Stays 0 when the clicked caption matches none of the cases below.
        Dim iTopicID As Short = 0

        With CType(eventSender, System.Windows.Forms.MenuItem)
            ' Many captions are built from the custom labels, so they match only if the menu items
            ' were captioned with the same labels; for example, with a client label of "Customer"
            ' the first case matches "Create Customers".
            Select Case .Text
                'Click to open Add Client topic
                Case "Create " & gs_Client_CusLabels(0) & "s"
                    iTopicID = 336
                    'Click to open Create Project from Client topic
                Case "Automatically Create " & gs_Project_CusLabels(0) & "s for " & gs_Client_CusLabels(0)
                    iTopicID = 351
                    'Click to open Group Client topic
                Case "Group " & gs_Client_CusLabels(0) & "s"
                    iTopicID = 207
                    'Click to open Add clients topic
                Case "Add " & gs_ClientContact_CusLabels(0) & "s"
                    iTopicID = 352
                    'Click to open tax calculation topic
                Case "Compute Taxes"
                    iTopicID = 94
                    'Click to open Create Joint Invoices topic
                Case "Create Joint Invoices"
                    iTopicID = 205
                    'Click to open Email invoices topic
                Case "Email Invoices"
                    iTopicID = 97
                    'Click to open Apply filters topic
                Case "Apply Filters"
                    iTopicID = 145
                    'Click to open View client email screen
                Case "View " & gs_Client_CusLabels(0) & " Email"
                    iTopicID = 341
                    'Click to open Use Calendars topic
                Case "Use Calendars"
                    iTopicID = 284
                    'Click to open Use Grids topic
                Case "Use Grids"
                    iTopicID = 143
                    'Click to open Change Labels topic
                Case "Change Labels"
                    iTopicID = 338
                    'Click to open Archive Client data topic
                Case "Archive " & gs_Client_CusLabels(0) & " Data"
                    iTopicID = 337
                    'Click to open Add Contacts topic
                Case "Add Contacts"
                    ' Shares topic 352 with the custom-label contact case above.
                    iTopicID = 352
                    'Click to open Change IDs topic
                Case "Change IDs"
                    iTopicID = 206
                    'Click to open Delete Client topic
                Case "Delete " & gs_Client_CusLabels(0) & "s"
                    iTopicID = 14
            End Select

            ' Any exception raised while showing help is caught and discarded, so the form keeps
            ' running.
            Try
                gp_ShowHelp(iTopicID, Me)
            Catch ex As Exception
            End Try
        End With
    End Sub
    '/**
    '* Executes the cell's URL in the Internet Browser
    '* @return VOID
    '*/
    Private Sub txtCliWeb_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCliWeb.DoubleClick
        Try
            ' eventSender is an Object, so Text is read late-bound. The text must be over 4
            ' characters after trimming and contain a dot after the first character: "a.com"
            ' passes, "x.co" is too short, and ".comx" fails because IndexOf returns 0.
            If eventSender.Text.Trim() <> "" And eventSender.Text.Trim().length > 4 And eventSender.Text.IndexOf(".") > 0 Then
                ' Starting a ProcessStartInfo built from the text lets the shell open it with its
                ' default handler; any error is caught and discarded.
                System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(eventSender.Text.Trim()))
            End If
        Catch ex As Exception

        End Try
    End Sub
    '/**
    '* Makes sure no user changes are made to the selection
    '* @return VOID
    '*/
    Private Sub lstGroups_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstGroups.ItemCheck
        ' Setting NewValue back to CurrentValue cancels the check change, so users without edit
        ' rights cannot alter group memberships.
        If mdlGDatabase.gi_ClientSec(5) <> 1 Then
            eventArgs.NewValue = eventArgs.CurrentValue
        End If
    End Sub

    Private Sub cboCurrency_RowSelected(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cboCurrency.RowSelected
        ' A currency change is flagged only while editing an existing client (fi_AddNew = 0), not
        ' while a new one is being added.
        If fi_AddNew = 0 Then
            blnCurChanged = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs when the checkbox toggles, when the project code box gains focus, and when the client
    ''' ID box loses focus. With auto-add checked and a client ID present, it proposes a free
    ''' project code; otherwise it clears both project fields.
    ''' </summary>
    Private Sub chkAutoAdd_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoAdd.CheckedChanged, txtProjCode.GotFocus, txtCliID.LostFocus
        Try

            If chkAutoAdd.CheckState = CheckState.Checked Then
                If txtCliID.Text.Trim.Length > 0 Then
                    ' An existing code is kept, so each time the box gains focus the user's edit
                    ' is not overwritten.
                    If txtProjCode.Text.Trim.Length = 0 Then
                        Dim strProjCode As String = txtCliID.Text.Trim
                        txtProjCode.Text = ""
                        ' strProjCode is passed ByRef and comes back with a numeric suffix if the
                        ' plain client ID is already used with this phase.
                        Call lp_CheckDuplicateProject(strProjCode, txtProjPhase.Text.Trim)
                        txtProjCode.Text = strProjCode
                    End If
                Else
                    ' With no client ID there is nothing to derive a code from, so both project
                    ' fields are cleared.
                    txtProjCode.Text = ""
                    txtProjPhase.Text = ""
                End If
            Else
                txtProjCode.Text = ""
                txtProjPhase.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Finds an unused project code by counting rows whose ProjectID equals code &amp; ":" &amp;
    ''' phase. Example: for code "ABC" and phase "1", if "ABC:1" exists it tries "ABC1:1", then
    ''' "ABC2:1", and so on until the count is 0.
    ''' </summary>
    Private Sub lp_CheckDuplicateProject(ByRef strProjectCode As String, ByVal strProjPhase As String)
        Dim p_odbc As OleDb.OleDbCommand
        ' i starts at 0 by VB default, so the first suffix tried is 1.
        Dim i As Integer
        Try
            Dim p_cont As Short
            Dim strTempProjCode As String = strProjectCode
            While True
                Dim strTempProj As String = strTempProjCode + ":" + strProjPhase
                p_odbc = New OleDb.OleDbCommand("SELECT Count(ProjectID) FROM Project WHERE projectID=?", cnGlobal)
                ' The combined ID is trimmed before the lookup. OleDb binds "?" markers by
                ' position, so the parameter name does not take part in matching.
                p_odbc.Parameters.AddWithValue("@ProjectID", Trim(strTempProj))
                ' The Count result is converted implicitly to Short.
                p_cont = p_odbc.ExecuteScalar()
                p_odbc = Nothing
                If p_cont > 0 Then
                    i = i + 1
                    ' The suffix is always appended to the original code, so candidates run
                    ' "ABC1", "ABC2" rather than "ABC12".
                    strTempProjCode = strProjectCode + i.ToString()
                Else
                    Exit While
                End If
            End While
            ' Written back only when the loop ends normally; if a query throws, the caller keeps
            ' the code it passed in.
            strProjectCode = strTempProjCode
        Catch
        End Try
    End Sub

    '/**
    '* Colors the Status list and hides its column headers
    '* @parameter Status object intialization
    '* @return VOID
    '*/
    Private Sub cmbCliStatus_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCliStatus.InitializeLayout, txtCliState.InitializeLayout
        ' Shared by the status and state combos; band 0's column headers are hidden so the list
        ' shows only values.
        gp_SetColorScheme(eventSender, True, False, False, False)
        eventSender.DisplayLayout.Bands(0).ColHeadersVisible() = False
    End Sub

    '/**
    '* Remembers when the Client is set Inactive so its Projects can be inactivated on save
    '* @parameter Status object to be saved in the Global Recordset
    '* @return VOID
    '*/
    Private Sub cmbCliStatus_Validated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmbCliStatus.Validated
        ' The status is compared after trimming and upper-casing, so "inactive" and " Inactive "
        ' both match.
        Try
            'active, inactive scenario
            If cmbCliStatus.Text.Trim().ToUpper() = "INACTIVE" Then
                blnStatuschanged = True
                ' The client ID is captured now, so the later project update uses the ID as it was
                ' at validation.
                strPreviousID = txtCliID.Text.Trim()
                ' A child row on the active grid row counts as having projects; without one,
                ' having a parent row also counts. OleDbDataAdapter1_RowUpdated reads these flags.
                blnHasProject = gridClient.ActiveRow.HasChild()
                If Not blnHasProject Then
                    If gridClient.ActiveRow.HasParent() = True Then
                        blnHasProject = True
                    End If
                End If
            Else
                ' Any other status clears all three values, so no project inactivation is offered
                ' on save.
                blnStatuschanged = False
                strPreviousID = ""
                blnHasProject = False
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Runs after the adapter writes a row; g_dtClient records the time of that write.
    ''' </summary>
    Private Sub OleDbDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles OleDbDataAdapter1.RowUpdated
        'used for identifing when the record commited  
        g_dtClient = Now
        ' The prompt appears only when the status was set Inactive, linked projects were found,
        ' and gi_ProjectSec(1) is 1; its default button is No.
        If blnStatuschanged Then
            If blnHasProject Then
                If gi_ProjectSec(1) = 1 Then
                    If (MessageBox.Show("Would you like to Inactivate the " & gs_Project_CusLabels(0) & "(s) linked to this " & gs_Client_CusLabels(0) & " ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes) Then
                        Try
                            ' The active projects are read first so each one gets a "Modify" log
                            ' entry before the update runs.
                            Dim p_Cmd As New OleDb.OleDbCommand("Select ProjectID from  Project where ProjectStatus='Active' AND ClientID=?", cnGlobal)
                            p_Cmd.Parameters.AddWithValue("@ClientID", strPreviousID)
                            Dim p_rdr As OleDb.OleDbDataReader
                            p_rdr = p_Cmd.ExecuteReader
                            While p_rdr.Read()
                                ' Each log entry joins the user ID, "Project", "Modify" and the
                                ' project ID, with "~" and the Chr(246) character between fields.
                                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project~" & Chr(246) & "~Modify~" & Chr(246) & "~" & p_rdr("ProjectID"))
                            End While
                            ' The reader is closed before the UPDATE runs on the same connection,
                            ' cnGlobal.
                            p_rdr.Close()
                            p_rdr = Nothing
                            ' Unlike the SELECT, this UPDATE has no status filter, so every
                            ' project of the client is set to 'Inactive'.
                            p_Cmd = New OleDb.OleDbCommand("UPDATE Project Set ProjectStatus='Inactive' WHERE ClientID=?", cnGlobal)
                            p_Cmd.Parameters.AddWithValue("@ClientID", strPreviousID)
                            p_Cmd.ExecuteNonQuery()
                            p_Cmd = Nothing

                        Catch ex As Exception
                            Call gp_ExceptionHandler(ex)
                        End Try

                    End If
                End If
            End If

        End If
        ' The flags are reset after each row update whatever the answer, so the offer is made at
        ' most once per status change.
        blnStatuschanged = False
        blnHasProject = False
        strPreviousID = ""

    End Sub
    '/**
    '* Selects all text in the Address textbox
    '* @parameter Text box control
    '* @return VOID
    '*/
    Private Sub txtCliState_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCliState.Enter
        ' Selects the whole text of the state combo's text box when it gains focus.
        txtCliState.Textbox.SelectAll()
    End Sub


    Private Sub cboCurrency_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboCurrency.InitializeLayout
        ' ScrollToLastItem limits scrolling so the last row can be scrolled up to the bottom of
        ' the list but no further.
        With eventArgs.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)
                'Hide columns not needed in the drop-down
                .Columns("CurrencyID").Hidden = True

                'Assign captions to those columns not hidden
                .Columns("Country").Header.Caption = "Currency"
                ' The visible columns get fixed widths: 250 for the name and 80 for the
                ' multiplier.
                .Columns("Country").Width = 250
                .Columns("CurrentMultiplier").Header.Caption = "Multiplier"
                .Columns("CurrentMultiplier").Width = 80
            End With
        End With
        'Define the items in the drop-down
        With cboCurrency
            ' The Country column is shown while the hidden CurrencyID column supplies the combo's
            ' value.
            .DisplayMember = "Country"
            .ValueMember = "CurrencyID"
        End With

        'Set layout of drop-down
        gp_SetGridlayout(eventArgs)
        ' cboClientMgr_AfterCloseUp treats choosing row index 0 as a request to add a new record;
        ' that first row is styled as the "_Add New ..." entry.
        gp_SetColorScheme(eventSender)

        'Add the top row for the add functionality
        gp_SetFirstRowStyle(cboCurrency, 1, "_Add New ...")
    End Sub


    Private Sub cboTerms_InitializeLayout(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboTerms.InitializeLayout
        With eventArgs.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)
                'Hide columns not needed in the drop-down
                .Columns("TermID").Hidden = True

                'Assign captions to those columns not hidden
                .Columns("Name").Header.Caption = "Term"
                .Columns("Name").Width = 250
                .Columns("GraceDays").Header.Caption = "Grace Days"
                .Columns("GraceDays").Width = 80
            End With
        End With
        'Define the items in the drop-down
        With cboTerms
            ' The Name column is shown while the hidden TermID column supplies the value; row
            ' index 0 is the add entry, as for currency.
            .DisplayMember = "Name"
            .ValueMember = "TermID"
        End With

        'Set additional properties
        gp_SetGridlayout(eventArgs)
        gp_SetColorScheme(eventSender)

        'Add the top row for the add functionality
        gp_SetFirstRowStyle(cboTerms, 1, "_Add New ...")
    End Sub

    '/**
    '* Allows Search functionality based on first few characters of a word
    '* @parameter Object initialization arguments
    '* @return VOID
    '*/
    Private Sub cboClientMgr_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbProj.KeyDown, cboClientMgr.KeyDown
        ' Both combos pass the key event and the combo to gp_ddkeyup with True.
        gp_ddkeyup(eventArgs, eventSender, True)
    End Sub
    '/**
    '* Allows Search functionality based on first few characters of a word
    '* @parameter Object initialization arguments
    '* @return VOID
    '*/
    Private Sub cboCurrency_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cboTerms.KeyDown, cboCurrency.KeyDown
        gp_ddkeyup(eventArgs, eventSender, True)
    End Sub

    '/**
    '* Selects all text in the ComboBox
    '* @parameter Text box control
    '* @return VOID
    '*/
    Private Sub cmbProj_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj.Enter, cboClientMgr.Enter, cboTerms.Enter, cboCurrency.Enter
        ' Shared by four combos; the cast assumes the sender is an UltraCombo so its text box can
        ' be selected.
        CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).Textbox.SelectAll()
    End Sub
    Private Sub cboSalt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSalt.Enter
        cboSalt.SelectAll()
    End Sub

    '/**
    '* Opens a new form so users can add a new record
    '* @return VOID
    '*/
    Private Sub cboClientMgr_AfterCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj.AfterCloseUp, cboClientMgr.AfterCloseUp, cboTerms.AfterCloseUp, cboCurrency.AfterCloseUp
        ' Nothing happens when no row is selected; a selected row at index 0, the add entry, opens
        ' the entry form for that combo.
        If CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).SelectedRow Is Nothing Then Exit Sub
        If CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).SelectedRow.Index = 0 Then
            Cursor.Current = Cursors.WaitCursor

            Try
                Dim strCaller As String = CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).Name
                Select Case strCaller
                    Case "cboClientMgr"
                        ' Access is refused when security is on and any of the three entries is 0;
                        ' for example, gi_EmployeeSec(3) = 0 blocks it even if the other two are
                        ' 1. Because "And" does not short-circuit, all three entries are read even
                        ' with security off.
                        If gb_SecurityOn And (gi_MainSec(9) = 0 Or gi_EmployeeSec(0) = 0 Or gi_EmployeeSec(3) = 0) Then
                            MessageBox.Show("You need a higher level of permissions for this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' DefInstance returns the form's single instance, so an already open
                            ' employee form is restored and brought forward, and cmdNew_Click then
                            ' starts a new record.
                            Dim frmEmployees As frmEmp = frmEmp.DefInstance()
                            frmEmployees.MdiParent = MelneRel.frmMain.DefInstance
                            If frmEmployees.WindowState = FormWindowState.Minimized Then
                                frmEmployees.WindowState = FormWindowState.Normal
                            End If
                            frmEmployees.Show()
                            frmEmployees.BringToFront()
                            frmEmployees.cmdNew_Click()
                            ' Setting the local variable to Nothing only drops this reference; the
                            ' form stays open.
                            frmEmployees = Nothing
                        End If
                    Case "cmbProj"
                        If gb_SecurityOn And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then
                            MessageBox.Show("You need a higher level of permissions for this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Dim frmProjects As frmProject = frmProject.DefInstance()
                            frmProjects.MdiParent = MelneRel.frmMain.DefInstance
                            If frmProjects.WindowState = FormWindowState.Minimized Then
                                frmProjects.WindowState = FormWindowState.Normal
                            End If
                            frmProjects.Show()
                            frmProjects.BringToFront()
                            frmProjects.cmdNew_Click()
                            frmProjects = Nothing
                        End If
                    Case "cboTerms"
                        If gb_SecurityOn And (gi_MainSec(38) = 0 Or gi_TermsSec(0) = 0 Or gi_TermsSec(3) = 0) Then
                            MessageBox.Show("You need a higher level of permissions for this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Exit Select skips opening the form; the combo's selection is still
                            ' cleared below.
                            Exit Select
                        End If
                        Dim frmTerms As frmTerms = frmTerms.DefInstance()
                        frmTerms.MdiParent = MelneRel.frmMain.DefInstance
                        If frmTerms.WindowState = FormWindowState.Minimized Then
                            frmTerms.WindowState = FormWindowState.Normal
                        End If
                        frmTerms.Show()
                        frmTerms.BringToFront()
                        frmTerms.fp_AddNewTerm()
                        frmTerms = Nothing
                    Case "cboCurrency"
                        If gb_SecurityOn And (gi_MainSec(36) = 0 Or gi_CurrencyMultiplierSec(0) = 0 Or gi_CurrencyMultiplierSec(3) = 0) Then
                            MessageBox.Show("You need a higher level of permissions for this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Select
                        End If
                        ' The currency form is created with New rather than DefInstance, so this
                        ' check keeps a second copy from opening; if one is loaded, nothing opens.
                        If frmMain.DefInstance.IsLoaded("frmCurrencyMultiplier") Then Exit Select
                        Dim frmCurrencyMul As frmCurrencyMultiplier = New frmCurrencyMultiplier()
                        With frmCurrencyMul
                            .MdiParent = MelneRel.frmMain.DefInstance
                            If .WindowState = FormWindowState.Minimized Then
                                .WindowState = FormWindowState.Normal
                            End If
                            .Show()
                            .BringToFront()
                            .lp_AddNew()
                        End With
                        frmCurrencyMul = Nothing
                End Select

                ' Clears the selection so the add row is not left as the combo's value, and
                ' picking it again reopens the form.
                CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).SelectedRow = Nothing

            Catch ex As Exception
                Call gp_ExceptionHandler(ex)
                ' On error the handler exits before the selection is cleared; Finally still
                ' restores the cursor.
                Exit Sub
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    '/**
    '* Removes invalid characters
    '* @parameter Object initialization arguments
    '* @return VOID
    '*/
    Private Sub cboClientMgr_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles cmbProj.Validating, cboClientMgr.Validating, cboTerms.Validating, cboCurrency.Validating
        ' On Validating, the combo's text is replaced with the result of gf_CleanString2.
        CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).Text = gf_CleanString2(CType(eventSender, Infragistics.Win.UltraWinGrid.UltraCombo).Text)
    End Sub

    '/**
    '* Opens the Report Form
    '* @return VOID
    '*/
    Private Sub btnPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrint.Click
        Cursor.Current = Cursors.WaitCursor

        ' Single-element formula arrays are passed to gp_PrintReport without values.
        Dim strFormula(0) As String
        Dim strFX(0) As String
        Try
            Dim strCR As String = gs_ReportDir & "Client\Client Account Tab.rpt"
            ' Single quotes in the client ID are doubled inside the quoted filter, so O'Neil
            ' becomes 'O''Neil'.
            Dim strFilter As String = "({Client.ClientID} = '" & txtCliID.Text.Trim.Replace("'", "''") & "')"
            gp_PrintReport("PV", strCR, strFilter, 0, strFormula, strFX, "", False)
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRefresh.Click
        ' Any runtime error jumps to ErrHandler, which reports it and restores the cursor.
        On Error GoTo ErrHandler

        Cursor.Current = Cursors.WaitCursor

        Dim strFirstDate As String
        Dim strSecondDate As String

        ' The dates are set only when Opt1FromDate is checked; otherwise both strings stay Nothing
        ' and the flag passed is False.
        If Opt1FromDate.Checked Then
            ' An empty date takes the other's value, so a single date gives a one-day range. For
            ' example, a start of 3/1 with no end becomes 3/1 to 3/1.
            If cmbDate1a.Value = Nothing Then cmbDate1a.Value = cmbDate1b.Value
            If cmbDate1b.Value = Nothing Then cmbDate1b.Value = cmbDate1a.Value

            ' If both dates are empty, the range falls back to 01/01/1900 to 01/01/2099.
            If cmbDate1a.Value = Nothing Or cmbDate1b.Value = Nothing Then
                strFirstDate = "01/01/1900"
                strSecondDate = "01/01/2099"
            Else
                strFirstDate = cmbDate1a.Value
                strSecondDate = cmbDate1b.Value
            End If

        End If


        ' The totals are recalculated with the date flag and the two date strings.
        fp_CalcClientTotals(Opt1FromDate.Checked, strFirstDate, strSecondDate)

        Cursor.Current = Cursors.Default

        Exit Sub

ErrHandler:
        ' The error is reported under the name "frmClient_cmdCalculate_Click".
        Call gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_cmdCalculate_Click", False)
        Cursor.Current = Cursors.Default

    End Sub

End Class
