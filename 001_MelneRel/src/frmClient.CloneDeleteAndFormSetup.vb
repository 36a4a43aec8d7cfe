' Clones and deletes client records on the client form and prepares the form when it opens.
' Cloning and deletion both work on the shared dsClient "Clients" table and save through
' OleDbDataAdapter1. After a change, each one writes the action to the event log file and
' refreshes the total count label. When the matching main-menu options are on, each also sends the
' change to the linked systems. subInitializeForm has to run first, because it attaches the
' adapter commands to cnGlobal, fills the lookup lists, sizes the inputs from the "ClientSchema"
' table, binds the controls and creates the CurrencyManager. The Enter and Leave handlers select
' or uppercase field text and keep the values of the Other fields as they were on entry.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Partial Public Class frmClient
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copies the CloneFrom client row into a new Clients row under the CloneTo ID and saves it.
    ''' The source row is read with a quoted literal, and single quotes are doubled, so an ID of
    ''' O'Neil becomes 'O''Neil'. After saving, it logs the action, reselects the new client through
    ''' the search box and fp_ClientSearch, and then forwards it to each sync target that is
    ''' switched on in the main menu.
    ''' </summary>
    Private Sub fp_CloneClient(ByVal CloneFrom As String, ByVal CloneTo As String)
        On Error GoTo ErrorHandler
        Dim tmprec As DataRow

        ' Only the source ID is trimmed here. The new ID is stored exactly as passed, although it
        ' is trimmed when searching and syncing.
        CloneFrom = Trim(CloneFrom)
        Dim i As Int16
        Dim rc As DataTable
        rc = gf_GetDataTable("SELECT Client.* FROM Client WHERE ClientID = '" & Replace(CloneFrom, "'", "''") & "';", cnGlobal)

        If Not rc Is Nothing Then
            tmprec = dsClient.Tables("Clients").NewRow
            ' Loops over the new row's column count and copies by position from the query result
            ' into the column of the same name. Because of On Error Resume Next, any column that
            ' cannot be assigned is skipped instead of abandoning the whole clone.
            For i = 0 To tmprec.ItemArray.Length - 1
                On Error Resume Next
                tmprec(rc.Columns(i).ColumnName) = rc.Rows(0)(i)
            Next
            ' Turns normal error handling back on so that any later failure goes to ErrorHandler.
            On Error GoTo ErrorHandler
            tmprec("ClientID") = CloneTo
            ' The clone gets no link ID, so it cannot point at the same external record as its
            ' source. LastUpdated is stamped in UTC.
            tmprec("QBLinkID") = System.DBNull.Value
            tmprec("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(VB.Now)
            dsClient.Tables("Clients").Rows.Add(tmprec)
        End If
        ' Update runs even when no source row was found, so any other pending changes in Clients
        ' are saved too.
        OleDbDataAdapter1.Update(dsClient.Tables("Clients"))
        ' 29 Jul 08
        ' Logging the Client cloning action along with user info
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client~" & Chr(246) & "~New~" & Chr(246) & "~" & CloneTo)
        ' End 29 Jul 08
        gp_ShowConfirmMessage("Data Updated Successfully!", True)
        lblCount.Text = "Total " & gs_Client_CusLabels(0) & "s: " & gf_ExecuteQueryScalar("SELECT COUNT(ClientID) FROM CLIENT;", Nothing)
        ' Moves the newly added last row into its sorted position before the search runs, so the
        ' grid order stays consistent.
        gridClient.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.Last).RefreshSortPosition()
        System.Windows.Forms.Application.DoEvents()
        ' The DoEvents calls around this line let the grid and toolbar repaint before the search
        ' text is set and fp_ClientSearch(-1) looks for the clone.
        DirectCast(TB.Tools.Item("kSearch"), Infragistics.Win.UltraWinToolbars.TextBoxTool).Text = Trim(CloneTo)
        System.Windows.Forms.Application.DoEvents()
        fp_ClientSearch(-1)

        ' Sync is chosen by the exact menu caption text, so if that caption changes, this push no
        ' longer happens.
        If frmMain.DefInstance.MainMenu.Tools.Item("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
            fp_SendToQB(True, True, CloneTo.Trim())
        End If

        If DirectCast(frmMain.DefInstance.MainMenu.Tools.Item("mnuSubscribeSBA"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            fp_SendToSBA(True, True, CloneTo.Trim())
        End If

        Exit Sub

ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_CloneClient", False, True)


    End Sub

    ''' <summary>
    ''' Fills the ClientClone table with the IDs and names the user may clone, then shows frmClone
    ''' so the user can pick a source and enter a new ID, and finally calls fp_CloneClient. When
    ''' security is on, employee control is not skipped and the user is not SUPERVISOR, the list is
    ''' limited to clients that have at least one project granted to the user in EmployeeControl
    ''' with ControlType 1.
    ''' </summary>
    Private Sub cmdClone_Click()
        On Error GoTo ErrorHandler
        If gridClient.Rows.Count = 0 Then
            MessageBox.Show("There are no " & gs_Client_CusLabels(0) & "s in the file", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        On Error GoTo ErrorHandler
        Dim c As frmClone
        Dim daClone As New OleDbDataAdapter()
        Dim cmdAdd As New OleDbCommand()

        gp_cnGlobal(True)
        With cmdAdd
            .Connection = cnGlobal
            .CommandType = CommandType.Text
            ' The timeout is read from the registry and defaults to 90 seconds.
            .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
        End With
        Dim strSQL As String

        strSQL = "SELECT Client.ClientID,ClientLName,ClientFName, ClientCompany "
        strSQL += "FROM Client "
        If Not fb_skipEmployeeControl And gb_SecurityOn And Not gs_UserID.ToUpper = "SUPERVISOR" Then
            strSQL += "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
            strSQL += "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
            strSQL += "EmployeeControl.EmployeeID = ?) EC2 "
            ' The parameter is added at the point where its ? placeholder appears in the SQL,
            ' because OleDb binds parameters by position, not by name.
            cmdAdd.Parameters.AddWithValue("@EmployeeID", gs_UserID)
            strSQL += "ON Project.ProjectID = EC2.ControlID) EC "
            strSQL += "ON Client.ClientID = EC.ClientID "
        End If
        strSQL += "ORDER BY Client.ClientID;"
        cmdAdd.CommandText = strSQL
        daClone.SelectCommand = cmdAdd
        ' Clearing the table before Fill stops repeated clicks from adding duplicate rows to
        ' ClientClone.
        If Not dsClient.Tables("ClientClone") Is Nothing Then
            dsClient.Tables("ClientClone").Clear()
        End If
        daClone.Fill(dsClient, "ClientClone")
        daClone.Dispose()
        daClone = Nothing
        cmdAdd.Dispose()
        cmdAdd = Nothing

        c = New frmClone

        With c
            .dataSource = dsClient
            .tableSource = "ClientClone"
            '**** added 13 Sep 06
            .callingForm = "Client"
            '**** end add 13 Sep 06 ***************
            .selectedID = txtCliID.Text.Trim ' 14 Sep 07
            .errMessage = gs_Client_CusLabels(0) & " with same ID already Exists!" ' 2 Jun 10
            ' Places the dialog's top at this form's vertical midpoint and centres it
            ' horizontally. For example, Left 100, Width 800 and a dialog width of 300 give
            ' dialogLeft 350.
            .dialogTop = Top + Height / 2
            .dialogLeft = Left + Width / 2 - c.Width / 2
            ' The new-ID box gets the same length limit as the client ID field, which
            ' fp_SetMaxLength takes from the schema.
            .txtCloneID.MaxLength = txtCliID.MaxLength
            .ShowDialog(Me)
            ' A clone happens only when OK was chosen and both the source ID and the new ID are
            ' non-empty.
            If .OKSelected Then
                If Not .selectedID Is Nothing Then
                    If Not .selectedID = "" Then
                        If Not .newID Is Nothing Then
                            If Not .newID = "" Then
                                ' fi_AddNew stays -1 while the clone and the group-table update
                                ' run, and goes back to 0 afterwards. The group update uses the ID
                                ' currently shown in txtCliID, not .newID.
                                fi_AddNew = -1
                                fp_CloneClient(.selectedID, .newID)
                                gp_UpdateGroupTables(txtCliID.Text.Trim(), "Client", "", False)
                                fi_AddNew = 0
                            End If
                        End If
                    End If
                End If
            End If
        End With
        ' The dialog is disposed only after all its result properties have been read.
        c.Dispose()
        c = Nothing
        lblCount.Text = "Total " & gs_Client_CusLabels(0) & "s: " & gf_ExecuteQueryScalar("SELECT COUNT(ClientID) FROM CLIENT;", Nothing)
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_cmdClone_Click", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the active client after the user confirms, but only when no Project rows reference
    ''' it; otherwise it reports how many projects there are and stops. Child rows in the grid are
    ''' projects, so deleting one here is refused and the user is sent to the project screen. After
    ''' the delete, it saves, removes the linked external record when a link ID exists and sync is
    ''' on, and then reselects a nearby row.
    ''' </summary>
    Private Sub cmdDelete_Click()
        If gridClient.ActiveRow.ParentRow IsNot Nothing Then
            MessageBox.Show(gs_Project_CusLabels(0) + "s can be deleted from the " + gs_Project_CusLabels(0) + " screen", "BillQuick", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If
        On Error GoTo ErrorHandler
        Dim cntProj As OleDbCommand
        Dim recs As Integer
        Dim ProjID As String
        Dim MsgDesc As String
        Dim tmpInt As Integer

        tmpInt = -1


        ProjID = Trim(txtCliID.Text)
        MsgDesc = "Are you sure you want to delete this " & gs_Client_CusLabels(0) & " record?" & Chr(10)
        MsgDesc = MsgDesc & "Deleting the " & gs_Client_CusLabels(0) & " record will automatically delete " & Chr(10)
        MsgDesc = MsgDesc & "all the " & gs_Client_CusLabels(0) & " Contacts associated with this " & gs_Client_CusLabels(0) & "." & Chr(10)

        ' Button2 makes No the default, so pressing Enter cancels the delete.
        If MessageBox.Show(MsgDesc, "BillQuick", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim strGroup As String ' 06 Dec 10
        gp_cnGlobal(True)
        ' Counts the client's projects with a parameterized query, and any count above zero blocks
        ' the delete.
        cntProj = New OleDbCommand("SELECT Count(ProjectID) FROM Project WHERE ClientID = ?;", cnGlobal)
        cntProj.Parameters.AddWithValue("@ClientID", Trim(txtCliID.Text))
        recs = cntProj.ExecuteScalar
        cntProj.Dispose()

        If recs = 0 Then
            ' 29 Jul 08
            ' Logging the Client deletion action along with user info
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client~" & Chr(246) & "~Delete~" & Chr(246) & "~" & txtCliID.Text.Trim)
            ' End 29 Jul 08
            tmpInt = gridClient.ActiveRow.VisibleIndex ' 06 Dec 10
            ' The visible index and the link ID are both read before Delete, because the row's
            ' cells cannot be read once it has been deleted.
            strGroup = gridClient.ActiveRow.Cells("QBLinkID").Text.Trim ' 04 Jan 11
            gridClient.ActiveRow.Delete()
            OleDbDataAdapter1.Update(dsClient.Tables("Clients"))
            ' An empty link ID means there is no external record to remove.
            If strGroup.Length > 0 Then
                If frmMain.DefInstance.MainMenu.Tools.Item("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
                    gf_DeleteRecordInQB(3, strGroup, False)
                End If
            End If
            lblCount.Text = "Total " & gs_Client_CusLabels(0) & "s: " & gf_ExecuteQueryScalar("SELECT COUNT(ClientID) FROM CLIENT;", Nothing)
            ' The state list is rebuilt because the deleted client may have been the only one
            ' using its state.
            fp_populateStateCombo()

        Else
            MsgDesc = " BillQuick has detected that there is at least " & recs & " " & gs_Project_CusLabels(0) & "(s)" & Chr(10)
            MsgDesc = MsgDesc + " associated with this " & gs_Client_CusLabels(0) & ". You must delete the associated" & Chr(10)
            MsgDesc = MsgDesc + " " & gs_Project_CusLabels(0) & "(s) prior to deleting the " & gs_Client_CusLabels(0) & " information." & Chr(10)
            MessageBox.Show(MsgDesc, "Delete Unsuccessful", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        ' Reselects the row at the old index, stepping back one when the deleted row was the last.
        ' For example, deleting index 4 out of 5 rows leaves 4 rows, so index 4 becomes 3.
        If dsClient.Tables("Clients").Rows.Count > 0 Then
            If tmpInt >= dsClient.Tables("Clients").Rows.Count Then
                tmpInt = tmpInt - 1
            End If
            gridClient.Rows(tmpInt).Selected = True
            gridClient.Rows(tmpInt).Activated = True
        End If

        fp_PopulateFilterCombos()
        subEnableDisable(gridClient.Rows.Count)
        blnCurChanged = False
        blnTermChanged = False

        Exit Sub

ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_cmdDelete_Click", False, True)
    End Sub

    ''' <summary>
    ''' Shared Enter handler for the plain text fields. It selects all the text, and for the five
    ''' Other fields it stores the value held on entry in strOther1 to strOther5.
    ''' </summary>
    Private Sub MainExpenseTax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MainServiceTax.Enter, MainExpenseTax.Enter, txtCliSt2.Enter, txtCliCo.Enter, txtCliSt.Enter, txtOther1.Enter, txtCliCity.Enter, txtCliEmail.Enter, txtOther2.Enter, txtCliWeb.Enter, txtFName.Enter, txtMI.Enter, txtLastName.Enter, txtExt.Enter, txtOther3.Enter, txtOther4.Enter, txtOther5.Enter
        Dim tmp_Name As String
        DirectCast(eventSender, System.Windows.Forms.TextBox).SelectAll()

        tmp_Name = DirectCast(eventSender, System.Windows.Forms.TextBox).Name.ToUpper
        If tmp_Name = "TXTOTHER1" Then
            strOther1 = DirectCast(eventSender, System.Windows.Forms.TextBox).Text
        ElseIf tmp_Name = "TXTOTHER2" Then
            strOther2 = DirectCast(eventSender, System.Windows.Forms.TextBox).Text
        ElseIf tmp_Name = "TXTOTHER3" Then
            strOther3 = DirectCast(eventSender, System.Windows.Forms.TextBox).Text
        ElseIf tmp_Name = "TXTOTHER4" Then
            strOther4 = DirectCast(eventSender, System.Windows.Forms.TextBox).Text
        ElseIf tmp_Name = "TXTOTHER5" Then
            strOther5 = DirectCast(eventSender, System.Windows.Forms.TextBox).Text
        End If
    End Sub

    ''' <summary>
    ''' Like the other masked-field Enter handlers below, it sets a selection only when there is
    ''' text, and asks for a length longer than the reported text length so the whole masked entry
    ''' is covered.
    ''' </summary>
    Private Sub mskCliFax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCliFax.Enter
        If VB.Len(mskCliFax.Text) > 0 Then
            mskCliFax.SelectionLength = VB.Len(mskCliFax.Text) + 4
        End If
    End Sub

    Private Sub mskCliFedID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCliFedID.Enter
        If VB.Len(mskCliFedID.Text) > 0 Then
            mskCliFedID.SelectionLength = VB.Len(mskCliFedID.Text) + 1
        End If
    End Sub

    Private Sub mskCliPhone_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCliPhone.Enter
        If VB.Len(mskCliPhone.Text) > 0 Then
            mskCliPhone.SelectionLength = VB.Len(mskCliPhone.Text) + 4
        End If
    End Sub

    Private Sub mskCliZip_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCliZip.Enter
        If VB.Len(mskCliZip.Text) > 0 Then
            mskCliZip.SelectionLength = VB.Len(mskCliZip.Text) + 1
        End If
    End Sub

    ''' <summary>
    ''' State codes are stored in upper case however they were typed.
    ''' </summary>
    Private Sub txtCliState_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCliState.Leave
        txtCliState.Text = txtCliState.Text.ToUpper
    End Sub

    Private Sub txtMI_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMI.Leave
        txtMI.Text = txtMI.Text.ToUpper
    End Sub

    ''' <summary>
    ''' Limits each input to the size of its column in the ClientSchema table, so text too long for
    ''' the column cannot be typed. The two tax boxes get a fixed limit of 8 instead of a schema
    ''' size. If any column is missing, the Catch ends the assignments there, and the fields after
    ''' it keep their previous limits.
    ''' </summary>
    Private Sub fp_SetMaxLength()

        Try
            With dsClient.Tables("ClientSchema")
                txtCliID.MaxLength = .Columns("ClientID").MaxLength
                txtCliCo.MaxLength = .Columns("ClientCompany").MaxLength
                txtCliSt.MaxLength = .Columns("ClientStreet").MaxLength
                txtCliSt2.MaxLength = .Columns("ClientStreet2").MaxLength
                txtCliCity.MaxLength = .Columns("ClientCity").MaxLength
                txtCliCountry.MaxLength = .Columns("ClientCountry").MaxLength
                txtCliState.MaxLength = .Columns("ClientState").MaxLength
                txtLastName.MaxLength = .Columns("ClientLName").MaxLength
                txtFName.MaxLength = .Columns("ClientFName").MaxLength
                txtMI.MaxLength = .Columns("ClientMI").MaxLength
                txtExt.MaxLength = .Columns("ClientMainExt").MaxLength
                cboSalt.MaxLength = .Columns("ClientMainSalt").MaxLength
                txtOther3.MaxLength = .Columns("ClientOther3").MaxLength
                txtOther4.MaxLength = .Columns("ClientOther4").MaxLength
                txtOther5.MaxLength = .Columns("ClientOther5").MaxLength
                txtCliEmail.MaxLength = .Columns("ClientEmail").MaxLength
                txtCliWeb.MaxLength = .Columns("ClientURL").MaxLength
                txtOther1.MaxLength = .Columns("ClientOther1").MaxLength
                txtOther2.MaxLength = .Columns("ClientOther2").MaxLength
                cmbCliStatus.MaxLength = .Columns("Status").MaxLength
                MainServiceTax.MaxLength = 8
                MainExpenseTax.MaxLength = 8
            End With
        Catch Exp As Exception
            gp_ExceptionHandler(Exp, False, True)

        End Try
    End Sub
    ''' <summary>
    ''' Runs the form's startup sequence and shows each stage in the confirm message area. If the
    ''' security check fails, it closes the form and stops. The window bounds come from the registry
    ''' unless the saved state is "2", in which case the form is maximized. isLoading is reset in
    ''' Finally, so it is never left set after a failure.
    ''' </summary>
    Private Sub subInitializeForm()
        gp_SetTabs(ssTabClient)
        gp_ShowConfirmMessage("Checking Security..", False)
        ' 29 Jul 06
        If ff_SetCliSecurity() = False Then
            Me.Close()
            Exit Sub
        End If
        ' End of 29 Jul 06
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            isLoading = True
            Dim MaxLeft As Integer, MaxTop As Integer
            ' 06 Jan 05
            gp_cnGlobal(True)
            gp_GetDefaultXY(Me.Width, Me.Height, MaxLeft, MaxTop)
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", MaxLeft), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", MaxTop), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "648"), CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "440")))
                ' 10 Apr 11
                System.Windows.Forms.Application.DoEvents()
            Else
                Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
            ' All four adapter commands must use cnGlobal before any fill or update runs.
            OleDbSelectCommand1.Connection = cnGlobal
            OleDbInsertCommand1.Connection = cnGlobal
            OleDbDeleteCommand1.Connection = cnGlobal
            OleDbUpdateCommand1.Connection = cnGlobal

            fi_AddNew = 0
            gp_ShowConfirmMessage("Applying Custom Labels..", False)
            fp_DisplayCustomLabels()
            ' added on 13 Jun 06
            '********************
            gp_ShowConfirmMessage("Loading Lists..", False)
            fp_PopulateFilterCombos()
            subSetColorPreferences()
            fp_PopulateCombos()
            subFillLstGroup()
            gp_SortFromRegistry(gridClient, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")
            chkActiveOnly.CheckState = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name & "\Filters", chkActiveOnly.Name, "0")
            DirectCast(TBFilter.Tools.Item("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", False)
            gp_ShowConfirmMessage("Read Filter Settings..", False)
            fp_SetFilters(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "MainFilterSwitch", "0"))
            ' The spell toolbar floats over the memo box with the same location and size, and
            ' stays hidden until it is needed.
            TBSpell.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
            TBSpell.Toolbars(0).FloatingLocation = txtCliMemo.Location
            TBSpell.Toolbars(0).FloatingSize = txtCliMemo.Size
            TBSpell.Toolbars(0).Text = "Memo Toolbar"
            TBSpell.Toolbars(0).Visible = False
            '********************
            gp_ShowConfirmMessage("Settings Maximum lengths..", False)
            fp_SetMaxLength()

            gp_ShowConfirmMessage("Binding Controls..", False)
            fp_BindControls()
            f_TableClient = dsClient.Tables("Clients")

            With dsClient
                ' New client rows start these three flags at 0 instead of null.
                .Tables("Clients").Columns("Joint_Invoice").DefaultValue = 0
                .Tables("Clients").Columns("Email_Invoice").DefaultValue = 0
                .Tables("Clients").Columns("NoTax").DefaultValue = 0

            End With

            ' ClientCrcyMgr tracks the current position in Clients for the bound controls.
            ClientCrcyMgr = DirectCast(Me.BindingContext(dsClient.Tables("Clients")), CurrencyManager)

            ' fb_NoClients is set only when the table is empty, and it is never cleared here.
            If dsClient.Tables("Clients").Rows.Count < 1 Then
                fb_NoClients = True
            End If
            gp_SortFromRegistry(gridClient, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")
            GetRegistrySettings.gp_GetPreferences((Me.Name), gridClient, gridClient.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_ShowConfirmMessage("Checking Permissions..", False)
            fp_ClientSecurityCheck()

            ' 14 Sep 07

            gp_ShowConfirmMessage("Loading Table..", False)

            ' Marks the form as active once loading has reached this point.
            fi_FormActive = -1

            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
            End If

            Call fp_getGlobalSettingforMemo()
            gp_ShowConfirmMessage("", False)

            ' Records when the data was loaded, for later refresh checks.
            f_dtLastRefreshed = VB.Now

        Catch Exp As Exception
            gp_ExceptionHandler(Exp, False, True)

        Finally
            isLoading = False
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Refreshes every lookup list. The results of the fill functions go into ff but are not
    ''' checked, so one failing list does not stop the others. Status is a fixed two-item list, and
    ''' DataSource is cleared first so that setting it again forces a rebind.
    ''' </summary>
    Private Sub fp_PopulateCombos()
    On Error GoTo ErrorHandler
        Dim ff As Boolean
        fp_populateCliGroupCombo()
        ff = funFillProj()
        System.Windows.Forms.Application.DoEvents()
        ff = funFillCliMgr()
        System.Windows.Forms.Application.DoEvents()
        ff = funFillTerms()
        ff = funFillCurrency()
        fp_populateStateCombo()
        Dim strList() As String = New String(1) {"Active", "Inactive"}
        cmbCliStatus.DataSource = Nothing
        cmbCliStatus.DataSource = strList

        Exit Sub
ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_PopulateCombos", False, True)
    End Sub

    Public Sub fp_populateCliGroupCombo()
        On Error GoTo ErrorHandler

        Dim daCliGrp As OleDbDataAdapter
        ' Loads only active groups, because rows whose IsInActive is -1 are left out.
        daCliGrp = New OleDbDataAdapter("SELECT ClientGroup.CGID,ClientGroup.CGName from ClientGroup where IsInActive<>-1;", cnGlobal)
        If Not dsClient.Tables("CliGroup") Is Nothing Then
            dsClient.Tables("CliGroup").Clear()
        End If
        daCliGrp.Fill(dsClient, "CliGroup")
        System.Windows.Forms.Application.DoEvents()
        daCliGrp.Dispose()
        daCliGrp = Nothing

        Exit Sub
ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_populateCliGroupCombo", False, True)
    End Sub

    ''' <summary>
    ''' Builds the state dropdown from the distinct non-empty states already stored on clients. The
    ''' array grows by one per row with ReDim Preserve, and if there are no rows it stays Nothing,
    ''' which leaves the list empty.
    ''' </summary>
    Private Sub fp_populateStateCombo()
        On Error GoTo ErrorHandler
        Dim drI As OleDbCommand
        Dim dtrI As OleDbDataReader
        Dim j As Integer
        gp_cnGlobal(True)
        drI = New OleDbCommand("Select Distinct (ClientState) from Client where ClientState IS NOT NULL AND ClientState<>''", cnGlobal)
        dtrI = drI.ExecuteReader()
        Dim StrArryCliState() As String
        While dtrI.Read()
            ReDim Preserve StrArryCliState(j)
            StrArryCliState(j) = dtrI("ClientState").ToString
            j = j + 1
        End While
        ' Clearing DataSource before assigning the new array forces the combo to reload its items.
        txtCliState.DataSource = Nothing
        txtCliState.DataSource = StrArryCliState
        dtrI.Close()
        dtrI = Nothing
        drI.Dispose()
        drI = Nothing
        Exit Sub
ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_populateStateCombo", False, True)

    End Sub

End Class
