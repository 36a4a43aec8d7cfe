' Handles the client form's data binding, its filter query and its add/cancel workflow for a new
' client. fp_BindControls ties each editor to the Clients table of dsClient, and fp_SetFilters
' builds a SELECT over Client from the Active-only checkbox or from filter choices saved in the
' registry. The filter text is stored in fs_FilterString, and the grid reloads only when that text
' changes or a refresh is forced. fp_CheckForChanges saves or discards pending edits, and runs
' before filters are reapplied (fp_Groupings) and before a new row is started. cmdNew_Click adds a
' row and locks navigation and filter tools; cmdCancel_Click cancels that edit and restores the
' tools from the permission flags.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    Private Sub fp_BindControls()

        Try

            ' Only txtCliID's binding count is checked, and it stands in for the whole set, so
            ' repeated calls do not try to bind the same control properties a second time.
            If txtCliID.DataBindings.Count < 1 Then

                txtCliID.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientID")
                mskCliFedID.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientFedID")
                txtCliCo.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientCompany")
                txtCliSt.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientStreet")
                txtCliSt2.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientStreet2")
                txtCliCountry.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientCountry")
                txtCliCity.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientCity")
                txtCliState.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientState")
                mskCliZip.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientZip")
                txtLastName.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientLName")
                txtFName.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientFName")
                txtMI.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientMI")
                ssDateCliSince.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientSince")

                MaskEdBox1.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientMainPhone")
                txtExt.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientMainExt")
                MaskEdBox2.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientMainFax")
                MaskEdMobile.DataBindings.Add("Text", dsClient.Tables("Clients"), "MobileNumber")
                cboSalt.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientMainSalt")
                chkJoint_Invoice.DataBindings.Add("Checked", dsClient.Tables("Clients"), "Joint_Invoice")
                chkEmail_Invoice.DataBindings.Add("Checked", dsClient.Tables("Clients"), "Email_Invoice")
                txtOther3.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientOther3")
                txtOther4.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientOther4")
                txtOther5.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientOther5")
                mskCliPhone.DataBindings.Add("Value", dsClient.Tables("Clients"), "ClientPhone")
                mskCliFax.DataBindings.Add("Value", dsClient.Tables("Clients"), "ClientFax")
                txtCliEmail.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientEmail")
                txtCliWeb.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientURL")
                txtOther1.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientOther1")
                txtOther2.DataBindings.Add("Text", dsClient.Tables("Clients"), "ClientOther2")
                cmbCliStatus.DataBindings.Add("Text", dsClient.Tables("Clients"), "Status")
                cboClientMgr.DataBindings.Add("Text", dsClient.Tables("Clients"), "EmployeeID")
                cboTerms.DataBindings.Add("Value", dsClient.Tables("Clients"), "TermID")
                cboCurrency.DataBindings.Add("Value", dsClient.Tables("Clients"), "CurrencyID")
                txtMessageOnInvoice.DataBindings.Add("Text", dsClient.Tables("Clients"), "MessageOnInvoice")
                ' Rows added later through the currency manager (see cmdNew_Click) start with the
                ' company-wide invoice message, read once from the Company table.
                dsClient.Tables("Clients").Columns("MessageOnInvoice").DefaultValue = gf_ExecuteQueryScalar("Select MessageOnInvoice from Company", Nothing)
                chkTaxExempt.DataBindings.Add("Checked", dsClient.Tables("Clients"), "NoTax")

                ' The memo binding has formatting enabled, so gp_subSetRTFFormat runs each time a
                ' value is pushed into the control. DataSourceUpdateMode.Never means memo edits
                ' are not written back to ClientMemo through this binding. A null value is shown
                ' as an empty string.
                Dim MemoBinding As New Binding("Rtf", dsClient.Tables("Clients"), "ClientMemo", True _
                        , DataSourceUpdateMode.Never, "")
                AddHandler MemoBinding.Format, AddressOf gp_subSetRTFFormat
                txtCliMemo.DataBindings.Add(MemoBinding)
                Dim bservice As New Binding("Text", dsClient.Tables("Clients"), "MainServiceTax")
                Dim bExp As New Binding("Text", dsClient.Tables("Clients"), "MainExpenseTax")
                MainServiceTax.DataBindings.Add(bservice)
                MainExpenseTax.DataBindings.Add(bExp)
            End If

        Catch ex As Exception
            ' Binding failures are reported through the shared handler instead of stopping form
            ' setup.
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Acts only when fi_ComboChange has been flagged (for example by chkClient_MouseUp) or the
    ''' caller forces it. Pending edits are settled before the filter is rebuilt, because the reload
    ''' replaces the grid's data. The flag is then cleared so the next call does nothing until
    ''' something sets it again.
    ''' </summary>
    Private Sub fp_Groupings(ByRef cb As System.Windows.Forms.CheckBox, ByRef checkboxclick As Short, Optional ByVal MainFilterStatusChanged As Boolean = False)
        On Error GoTo L0

        'if the combo has been changed, find out in which direction the change is going
        If fi_ComboChange = OptionValues.fCombo_Change_Yes Or MainFilterStatusChanged Then

            fp_CheckForChanges()
            ' False means the grid reloads only if the rebuilt filter text differs from the
            ' current one.
            fp_SetFilters(False)
            fi_ComboChange = OptionValues.fCombo_Change_No


        End If

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_Groupings", False, True)
        ' Restores the cursor in case an error cut off a wait cursor set by a caller.
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' The Filters toolbar toggle picks the mode. When it is off, the only filter is the
    ''' Active-only checkbox. When it is on, each criterion saved under the registry key
    ''' "BQ90\frmFilter" is ANDed in only if its checkbox setting is True and its stored list is not
    ''' blank. blnRefresh forces the toggle on and forces a grid reload even if the text is
    ''' unchanged.
    ''' </summary>
    Friend Sub fp_SetFilters(ByVal blnRefresh As Boolean)

        Dim tstr As String
        Dim x As Integer
        Dim y As String
        Dim str() As String
        Dim Str4() As String
        Dim Str5() As String
        Dim Str6() As String
        Dim str1 As String
        Dim strFilterToCheck As String = ""
        Try

            ' The previous filter is kept so the end of the method can skip a reload when nothing
            ' changed.
            strFilterToCheck = fs_FilterString

            If blnRefresh Then
                CType(TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            End If

            Select Case CType(TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked

                Case False

                    ' With filters off, any saved registry criteria are ignored entirely.
                    str1 = "SELECT Client.* FROM Client "
                    Select Case chkActiveOnly.CheckState
                        Case System.Windows.Forms.CheckState.Checked
                            str1 = str1 & "WHERE (Client.Status = 'Active')"
                    End Select

                    str1 = str1 & ";"

                Case True
                    'Client
                    If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientClientCheckBox", False) = True Then

                        tstr = CType(GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", _
                          Me.Name & "\Filters", "ClientUltraGrid", ""), String)
                        If tstr.Trim.Length > 0 Then
                            ' The stored selection list is split on Chr(246). Sorting it means the
                            ' same set of choices gives the same SQL text whatever order they were
                            ' saved in, which keeps the unchanged-filter check at the end
                            ' reliable.
                            str = tstr.Split(Chr(246))
                            Array.Sort(str)

                            If str1 <> "" Then str1 = str1 & " AND "

                            ' Each value is trimmed and its single quotes are doubled before
                            ' quoting, and the trailing comma is cut off afterwards. For example,
                            ' A and O'Neil give (Client.ClientID IN('A','O''Neil')).
                            str1 = str1 & "(Client.ClientID IN("
                            For x = 0 To str.GetUpperBound(0)
                                str1 = str1 & "'" & str(x).Trim.Replace("'", "''") & "',"
                            Next
                            str1 = str1.Substring(0, str1.Length - 1) & ")) "

                        End If
                    End If
                    'Client Group

                    If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientClientGroupCheckBox", False) = True Then

                        tstr = CType(GetRegistrySettings.gf_GetRegSetting( _
                              "BQ90\frmFilter", _
                              Me.Name & "\Filters", "ClientGroupUltraGrid", ""), String)
                        If tstr.Trim.Length > 0 Then
                            Str4 = tstr.Split(Chr(246))
                            Array.Sort(Str4)

                            If str1 <> "" Then str1 = str1 & " AND "
                            ' Group selection matches clients through a subquery: any ClientID
                            ' listed in ClientGroupDetail under one of the chosen CGID values.
                            str1 = str1 & " (ClientID IN(SELECT ClientID FROM ClientGroupDetail "
                            str1 = str1 & " WHERE CGID "

                            str1 = str1 & " IN ("

                            For x = 0 To Str4.GetUpperBound(0)
                                str1 = str1 & "'" & Str4(x).Trim.Replace("'", "''") & "',"
                            Next

                            ' Three closing parentheses close, in order, the IN list, the subquery
                            ' and the grouping parenthesis opened on the line above.
                            str1 = str1.Substring(0, str1.Length - 1) & "))) "

                        End If
                    End If

                    If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientSinceCheckBox", False) = True Then

                        ' Both dates default to today if missing. If either is blank, the jump
                        ' skips the date criterion entirely, before the " And " connector is
                        ' added.
                        tstr = CType(GetRegistrySettings.gf_GetRegSetting( _
                              "BQ90\frmFilter", _
                              Me.Name, "ClientFromDateTimePicker", VB.Today), String)
                        y = CType(GetRegistrySettings.gf_GetRegSetting( _
                              "BQ90\frmFilter", _
                              Me.Name, "ClientToDateTimePicker", VB.Today), String)

                        If tstr.Trim = "" Or y.Trim = "" Then GoTo jump
                        If str1 <> "" Then str1 = str1 & " And "

                        ' The bounds are ordered so Between always runs from the earlier to the
                        ' later date. If the saved From date is after the To date, the two are
                        ' swapped in the Else branch.
                        If CDate(tstr) < CDate(y) Then
                            ' SQL Server gets quoted ISO-format dates. Any other provider gets
                            ' #-delimited literals built by MakeUSDATE.
                            If gs_DataProvider.ToUpper = "SQL" Then
                                str1 = str1 & "(" & _
                                            "Client.ClientSince Between '" & _
                                            gf_ConvertDateToISOFormat(CDate(tstr)) & "' And '" & _
                                            gf_ConvertDateToISOFormat(CDate(y)) & "')"
                            Else
                                str1 = str1 & "(" & _
                                            "Client.ClientSince Between #" & MakeUSDATE(CDate(tstr)) & "# And #" & _
                                            MakeUSDATE(y) & "#)"
                            End If
                        Else
                            If gs_DataProvider.ToUpper = "SQL" Then
                                str1 = str1 & "(" & _
                                       "Client.ClientSince Between '" & _
                                       gf_ConvertDateToISOFormat(CDate(y)) & "' And '" & _
                                       gf_ConvertDateToISOFormat(CDate(tstr)) & "')"
                            Else
                                str1 = str1 & "(" & _
                                       "Client.ClientSince Between #" & MakeUSDATE(y) & "# And #" & _
                                       MakeUSDATE(tstr) & "#)"
                            End If
                        End If
                    End If
jump:
                    'City
                    If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientCityCheckBox", False) = True Then
                        tstr = CType(GetRegistrySettings.gf_GetRegSetting( _
                         "BQ90\frmFilter", _
                              Me.Name & "\Filters", "CityUltraGrid", ""), String)
                        If tstr.Trim.Length > 0 Then
                            Str4 = tstr.Split(Chr(246))
                            Array.Sort(Str4)

                            If str1 <> "" Then str1 = str1 & " AND "

                            str1 = str1 & "(Client.ClientCity IN("
                            For x = 0 To Str4.GetUpperBound(0)
                                str1 = str1 & "'" & Str4(x).Trim.Replace("'", "''") & "',"
                            Next

                            str1 = str1.Substring(0, str1.Length - 1) & ")) "
                        End If
                    End If

                    'State
                    If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientStateCheckBox", False) = True Then
                        tstr = CType(GetRegistrySettings.gf_GetRegSetting( _
                          "BQ90\frmFilter", _
                              Me.Name & "\Filters", "StateUltraGrid", ""), String)
                        If tstr.Trim.Length > 0 Then
                            Str5 = tstr.Split(Chr(246))
                            Array.Sort(Str5)
                            If str1 <> "" Then str1 = str1 & " AND "
                            str1 = str1 & "(Client.ClientState IN("
                            For x = 0 To Str5.GetUpperBound(0)
                                str1 = str1 & "'" & Str5(x).Trim.Replace("'", "''") & "',"
                            Next
                            str1 = str1.Substring(0, str1.Length - 1) & ")) "
                        End If
                    End If

                    'Zip
                    If GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", Me.Name, "ClientZipCheckBox", False) = True Then

                        tstr = CType(GetRegistrySettings.gf_GetRegSetting("BQ90\frmFilter", _
                        Me.Name & "\Filters", "ZipUltraGrid", ""), String)
                        If tstr.Trim.Length > 0 Then
                            Str6 = tstr.Split(Chr(246))
                            Array.Sort(Str6)
                            If str1 <> "" Then str1 = str1 & " AND "

                            str1 = str1 & "(Client.ClientZip IN("
                            For x = 0 To Str6.GetUpperBound(0)
                                str1 = str1 & "'" & Str6(x).Trim.Replace("'", "''") & "',"
                            Next
                            str1 = str1.Substring(0, str1.Length - 1) & ")) "
                        End If
                    End If

                    ' Active-only also applies in filter mode. Checking it turns the Filters
                    ' toggle on, so the filtered branch stays in use on later calls.
                    Select Case chkActiveOnly.CheckState
                        Case System.Windows.Forms.CheckState.Checked
                            CType(TB.Tools("kFilters"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
                            If str1 <> "" Then str1 = str1 & " AND "
                            str1 = str1 & " (Client.Status = 'Active') "
                    End Select

                    ' WHERE is added only when at least one criterion produced text.
                    ' fs_WhereClause keeps just the condition part, and is set only in filter
                    ' mode.
                    If Trim(str1) <> "" Then str1 = " WHERE " & str1
                    fs_WhereClause = str1
                    str1 = "SELECT Client.* FROM Client " & str1
            End Select

            fs_FilterString = str1
            ' The client manager list is refreshed on every call, even when the grid reload is
            ' skipped below.
            funFillCliMgr()

            ' An identical filter without a forced refresh leaves the grid as it is. Otherwise the
            ' data source is detached before repopulating.
            If strFilterToCheck = fs_FilterString And blnRefresh = False Then Exit Sub
            gridClient.DataSource = Nothing
            fp_PopulateGrid()
        Catch ex As Exception
            gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_SetFilters", False, True)
        End Try

    End Sub

    Private Sub chkClient_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_InitializingDefInstance Then
            Exit Sub
        End If
        ' Flags a pending filter change for fp_Groupings. The guard ignores clicks that arrive
        ' while the form is still initializing.
        fi_ComboChange = -1
    End Sub

    Private Sub chkClient_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub chkFilterStatus_MouseUp()
    End Sub
    Private Sub cmdClose_Click()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moving focus to llblHowDoI makes the focused bound editor commit its value into the row
    ''' first, so HasChanges sees it. Only modified rows count; an added row does not trigger the
    ''' prompt.
    ''' </summary>
    Private Sub fp_CheckForChanges()
        On Error GoTo L0

        llblHowDoI.Focus()

        If dsClient.HasChanges(DataRowState.Modified) Then

            ' When the second entry of gi_ClientSec is zero, pending edits are rejected without
            ' asking.
            If gi_ClientSec(1) <> 0 Then
                If Windows.Forms.MessageBox.Show("Save Changes to previous record?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

                    ' With auto-add checked and the project values accepted by ChkNewProjValues, a
                    ' project is created first. The project list is then refilled and the auto-add
                    ' inputs are cleared so the project is not added twice.
                    If (chkAutoAdd.Checked = True) Then
                        If (ChkNewProjValues()) Then
                            fp_AutoAddNewProject()
                            Dim bRetFillProj As Boolean = funFillProj()
                            chkAutoAdd.CheckState = CheckState.Unchecked
                            txtProjPhase.Text = ""
                        End If
                    End If

                    ' The current row is looked up by the ID shown in txtCliID, with quotes
                    ' doubled for the Select expression. The code reads R(0), so it expects that
                    ' ID to exist in the table.
                    Dim R() As DataRow = dsClient.Tables("Clients").Select("ClientID='" & Trim(txtCliID.Text).Replace("'", "''") & "'")
                    With R(0)
                        .BeginEdit()
                        ' The checkbox values are copied into the row explicitly, and LastUpdated
                        ' is stamped in universal time, before the adapter writes the table back.
                        .Item("Joint_Invoice") = chkJoint_Invoice.Checked
                        .Item("Email_Invoice") = chkEmail_Invoice.Checked
                        .Item("NoTax") = chkTaxExempt.Checked
                        .Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        ' Related data is updated only when no new record is pending (fi_AddNew =
                        ' 0).
                        If fi_AddNew = 0 Then UpdateRealtedData(Me.txtCliID.Text.Trim, R(0))
                        .EndEdit()
                    End With

                    OleDbDataAdapter1.Update(dsClient.Tables("Clients"))
                    R = Nothing
                Else
                    dsClient.Tables("Clients").RejectChanges()
                End If
                ' These per-record flags are reset only when the prompt was shown. blnCurChanged
                ' and blnTermChanged below are cleared on every call.
                blnStatuschanged = False
                blnHasProject = False
                strPreviousID = ""
            Else
                dsClient.Tables("Clients").RejectChanges()
            End If
        End If

        blnCurChanged = False
        blnTermChanged = False

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_fp_CheckForChanges", False, True)
    End Sub
    Public Sub cmdNew_Click()
        ' A new record already in progress blocks a second one. Any unsaved edit to the current
        ' record is settled first.
        If fi_AddNew Then Exit Sub
        On Error GoTo L0

        fp_CheckForChanges()

        fi_AddNew = OptionValues.fCombo_Change_Yes

        ' AddNew appends a row that picks up column defaults such as MessageOnInvoice. The
        ' toolbar, tab and grid changes that follow stop the user from moving to another record or
        ' changing filters until Save or Cancel; cmdCancel_Click undoes them.
        ClientCrcyMgr.AddNew()
        subEnableDisable(0)

        With TB
            CType(.Tools("kNew"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False

            CType(.Tools("kCancel"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(.Tools("kSave"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
            CType(.Tools("kQuickBooks"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False

            CType(.Tools("kClone"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(.Tools("kSetFilter"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            .Tools("kFilters").SharedProps.Enabled = False
        End With


        With ssTabClient
            .Tabs("Account").Enabled = False
        End With

        gridClient.Enabled = False
        gridClientContact.Enabled = False

        ' The 0 marks the new record as not yet edited. cmdCancel_Click reselects the first grid
        ' row only when this is -1.
        fiNewRecordEdited = 0
        txtCliID.Enabled = True
        txtCliID.ReadOnly = False
        txtCliID.BackColor = System.Drawing.Color.White
        ssTabClient.SelectedTab = ssTabClient.Tabs("General")
        ssDateCliSince.Value = Format(Now, "Short Date")
        ' New clients default to Active status, today's date and the global service and expense
        ' tax values. Focus then moves to the ID box for entry, and DoEvents lets the form process
        ' pending messages before the toolbar is updated.
        cmbCliStatus.Focus()
        cmbCliStatus.Text = "Active"
        MainServiceTax.Text = gs_MainServiceTax
        MainExpenseTax.Text = gs_MainExpenseTax
        txtCliID.Focus()
        Application.DoEvents()
        CType(TB.Tools("kDelete"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(TB.Tools("kNew"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
        CType(tbrClient.Tools("New"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Visible = False
        CType(tbrClient.Tools("Cancel"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Visible = True

        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_cmdNew_Click", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmdHelp_Click()
        'Context sensitive help
        Try
            ' The help topic follows the selected tab. Tabs past index 3 show no help, and any
            ' error is ignored.
            Select Case ssTabClient.SelectedTab.Index
                Case 0
                    gp_ShowHelp(436, Me)
                Case 1
                    gp_ShowHelp(437, Me)
                Case 2
                    gp_ShowHelp(438, Me)
                Case 3
                    gp_ShowHelp(553, Me)
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reverses cmdNew_Click. Each toolbar tool is re-enabled from its permission flag rather than
    ''' simply switched on, and CancelCurrentEdit discards the row added by AddNew.
    ''' </summary>
    Private Sub cmdCancel_Click()

        On Error GoTo L0

        gridClient.Enabled = True

        With ssTabClient
            .Tabs("Account").Enabled = blnAllowAccount
        End With

        With TB
            CType(.Tools("kNew"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = fbAllowAddNew
            CType(.Tools("kClone"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = fbAllowAddNew
            CType(.Tools("kCancel"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = False
            CType(.Tools("kSave"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = fbAllowUpdate
            CType(.Tools("kQuickBooks"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = fb_AllowSendToQB
            .Tools("kFilters").SharedProps.Enabled = True
            CType(.Tools("kSetFilter"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Enabled = True
        End With


        ' The grid row count is passed so enabling matches whether any records exist, where
        ' cmdNew_Click passed 0.
        subEnableDisable(gridClient.Rows.Count)

        txtCliID.Enabled = False
        txtCliID.BackColor = System.Drawing.Color.AliceBlue
        ' Clearing fi_AddNew allows cmdNew_Click to start another record.
        fi_AddNew = False
        GroupBox4.Enabled = True
        ClientCrcyMgr.CancelCurrentEdit()

        ' The first grid row is reactivated only if the new record had been marked as edited (-1),
        ' so the form again shows a bound record.
        If gridClient.Rows.Count > 0 And fiNewRecordEdited = -1 Then
            gridClient.Rows(0).Activated = True
            gridClient.Rows(0).Selected = True
        End If

        CType(tbrClient.Tools("New"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Visible = fbAllowAddNew
        CType(tbrClient.Tools("Cancel"), Infragistics.Win.UltraWinToolbars.ButtonTool).SharedProps.Visible = False
        gridClientContact.Enabled = True

        Exit Sub
L0:
        ' Errors are reported and the cursor is reset, which leaves the form in whatever state was
        ' reached before the failure.
        gp_ErrHandler(Err.Number, ErrorToString(), "frmClient_cmdCancel_Click", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
