' Loads and configures the document-management form, lets the user find clients in a two-level
' grid (clients in band 0, their projects in band 1) and opens a project's own form on
' double-click. fp_FormLoad sets isLoading and fi_FormActive around restoring filters and settings
' from the registry, which keeps chkFilterStatus_MouseUp from re-ticking restored checkboxes
' during load. fp_ClientSearch and txtIDSearch_Validating share the flvblnNotFound flag: the first
' sets it on a miss and the second clears it and stops. fp_FormLoad creates
' oldLayoutStreamgridDoc, which chkAutoFitColumns_CheckedChanged later uses to save and restore
' the grid layout.
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports System.Security

Partial Public Class frmDocManagement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' gp_FindRow matches the text in the kSearch toolbar box against the ID, company, first-name
    ''' and last-name columns of gridDoc. The comparison with True promotes True to -1, so only a
    ''' MessageOn of True (-1) shows the not-on-file message; any other non-zero value stays silent.
    ''' </summary>
    Private Sub fp_ClientSearch(ByRef MessageOn As Short)
        Dim flvblnFoundClient As Boolean = False
        Dim msg As String = ""
        'Search
        flvblnFoundClient = gp_FindRow(gridDoc, CType(TB.Tools("kSearch"), TextBoxTool), "ClientID", "ClientCompany", "ClientFName", "ClientLName", "")
        If MessageOn = True And flvblnFoundClient = False Then   'MessageOn = True : Show Not on file message
            msg = "That " & gs_Client_CusLabels(0) & " doesn't seem to be on file. If you have" & vbCrLf
            msg = msg & "set the filters, you can turn off the filters and then" & vbCrLf
            msg = msg & "try again." & vbCrLf
            MessageBox.Show(msg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' After a miss, the search box is reset to the ClientID of whatever row is still
            ' active, so it never keeps the unmatched text. With no active row, the text is left
            ' as typed.
            If gridDoc.ActiveRow Is Nothing Then
            Else
                CType(TB.Tools("kSearch"), TextBoxTool).Text = gridDoc.ActiveRow.Cells("ClientID").Text
            End If
            ' Read and reset by txtIDSearch_Validating, which then skips its own write-back to the
            ' search box.
            flvblnNotFound = True
        End If
    End Sub
    ''' <summary>
    ''' Scrolls the first top-level row into view and does nothing on an empty grid. The
    ''' AfterSortChange handler passes its sender here, so the grid's position resets after every
    ''' sort.
    ''' </summary>
    Private Sub fp_ScrollToTop(ByRef grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If grid.Rows.Count > 0 Then
            grid.ActiveRowScrollRegion.ScrollRowIntoView(grid.Rows(0))
        End If
    End Sub

    Private Sub gridDoc_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridDoc.InitializeLayout
        ' Errors are skipped statement by statement, so a column key missing from a band loses
        ' only that one setting and the rest of the layout is still applied.
        On Error Resume Next

        Dim x As Integer
        Dim ix As Integer = 0
        Dim colName As String

        'Hide all the columns not set for visible
        For x = ix To gridDoc.DisplayLayout.Bands(0).Columns.Count - 1
            ' Every band-0 column except the four client columns is hidden, so extra columns from
            ' the data source never show unless they are added to this list.
            colName = gridDoc.DisplayLayout.Bands(0).Columns(x).Key.ToString
            If colName <> "ClientID" And colName <> "ClientLName" And colName <> "ClientFName" And colName <> "ClientCompany" Then
                gridDoc.DisplayLayout.Bands(0).Columns(x).Hidden = True
            End If
        Next

        With gridDoc.DisplayLayout.Bands(0)

            'Set Captions & Widths for Visible Columns
            .Columns("ClientID").Header.Caption = "ID"
            .Columns("ClientID").Header.VisiblePosition = 0
            .Columns("ClientID").Width = 60

            .Columns("ClientCompany").Header.Caption = "Company"
            .Columns("ClientCompany").Header.VisiblePosition = 1
            .Columns("ClientCompany").Width = 100

            .Columns("ClientLName").Header.Caption = "Last Name"
            .Columns("ClientLName").Header.VisiblePosition = 2
            .Columns("ClientLName").Width = 100

            .Columns("ClientFName").Header.Caption = "First Name"
            .Columns("ClientFName").Header.VisiblePosition = 3
            .Columns("ClientFName").Width = 100

        End With 'Band 0

        ' Project rows nested under each client. The ClientID caption uses the same custom client
        ' label as the rest of the form.
        With gridDoc.DisplayLayout.Bands(1)
            .Columns("ProjectID").Header.Caption = "ID"
            .Columns("ProjectID").Width = 60
            .Columns("ProjectName").Header.Caption = "Name"
            .Columns("ProjectName").Width = 100
            .Columns("ClientID").Header.Caption = gs_Client_CusLabels(0)
            .Columns("EmployeeID").Header.Caption = "Manager"
        End With 'Band 1

        ' Makes the grid read-only (no update or delete), selects a whole row on a cell click, and
        ' allows sorting on several columns through header clicks.
        With gridDoc.DisplayLayout.Override
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .TipStyleScroll = Infragistics.Win.UltraWinGrid.TipStyle.Hide

        End With 'gridOverride

        ' New color scheme function
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)

        ' MultiBand shows each client's projects as expandable child rows. CheckOnExpand shows the
        ' expansion indicator only after children have been checked for when the row is expanded.
        gridDoc.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand
        e.Layout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
        With gridDoc.DisplayLayout.Override
            ' Extended drag selection is the normal mode. txtIDSearch_Validating switches to
            ' single selection while it searches.
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.ExtendedAutoDrag
        End With 'Grid
    End Sub

    Private Sub gridDoc_AfterSortChange(ByVal sender As Object, ByVal e As BandEventArgs) Handles gridDoc.AfterSortChange
        fp_ScrollToTop(sender)
    End Sub

    Private Sub txtIDSearch_Validating()
        On Error GoTo ErrorHandler

        'Make sure selectrow is SelectType.Single BEFORE GOTO ErrorHandler
        gridDoc.DisplayLayout.Override.SelectTypeRow = SelectType.Single

        'Call normal search function
        fp_ClientSearch(True)
        ' The selection type goes back to Default here, not to the ExtendedAutoDrag value set in
        ' InitializeLayout.
        gridDoc.DisplayLayout.Override.SelectTypeRow = SelectType.Default

        ' A miss has already shown its message and reset the search text, so the flag is cleared
        ' for the next search and nothing more is done.
        If flvblnNotFound = True Then
            flvblnNotFound = False
            Exit Sub
        End If

        'make sure not a child row
        If gridDoc.ActiveRow.ParentRow Is Nothing Then
            If gridDoc.ActiveRow Is Nothing Then
            Else
                CType(TB.Tools("kSearch"), TextBoxTool).Text = gridDoc.ActiveRow.Cells("ClientID").Text & ""
            End If
        End If

        Exit Sub

' Reports the error together with this routine's name, and resets the cursor that the search may
' have left busy.
ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmDocManagement_txtIDSearch_Validate", False, True)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reacts to the kFilters toolbar toggle. Turning it off clears all six filter checkboxes;
    ''' turning it on ticks them. Both branches then set fi_ComboChange and call fp_Groupings with
    ''' the client checkbox to rebuild the filtered data.
    ''' </summary>
    Private Sub chkFilterStatus_MouseUp()
        Dim flvblnState As Boolean = True
        On Error GoTo ErrorHandler

        flvblnState = CType(TB.Tools("kFilters"), StateButtonTool).Checked 'get the from the tool event is uping to this request

        If flvblnState = False Then
            ' While fi_FormActive is False, the checkbox changes below are made without running
            ' the form's event logic for each one. It is set back to True before fp_Groupings
            ' runs.
            fi_FormActive = False 'shut off event re-writing
            chkCity.CheckState = CheckState.Unchecked
            chkClient.CheckState = CheckState.Unchecked
            chkClientSince.CheckState = CheckState.Unchecked
            chkGroup.CheckState = CheckState.Unchecked
            chkState.CheckState = CheckState.Unchecked
            chkZip.CheckState = CheckState.Unchecked
            fi_FormActive = True 'turn on event re-writing
            fi_ComboChange = True 'reset all crieria to default
            fp_Groupings(chkClient, True, True)                 'pass true so that tool value will not be reset to false.

        ElseIf flvblnState = True Then
            fi_FormActive = False 'shut off event re-writing
            ' During fp_FormLoad, isLoading is True, so the checkboxes keep the states just
            ' restored from the registry instead of all being forced on.
            If isLoading = False Then
                chkCity.CheckState = CheckState.Checked
                chkClient.CheckState = CheckState.Checked
                chkClientSince.CheckState = CheckState.Checked
                chkGroup.CheckState = CheckState.Checked
                chkState.CheckState = CheckState.Checked
                chkZip.CheckState = CheckState.Checked
            End If
            fi_FormActive = True 'turn on event re-writing
            fi_ComboChange = True 'reset all crieria to default
            fp_Groupings(chkClient, True, True)
        End If

        Exit Sub

ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmDocManagement_chkFilterStatus_MouseUp", False, True)
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub chkAutoFitColumns_CheckedChanged()

        ' Before switching to ResizeAllColumns, the current hand-set layout is saved to the memory
        ' stream that fp_FormLoad creates. Turning the option off rewinds that stream to position
        ' 0 and loads it, which brings back the earlier column widths.
        If CType(TB.Tools("kAutoFit"), StateButtonTool).Checked = True Then
            gridDoc.DisplayLayout.Save(oldLayoutStreamgridDoc)
            gridDoc.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Else
            oldLayoutStreamgridDoc.Position = 0
            gridDoc.DisplayLayout.AutoFitStyle = AutoFitStyle.None
            gridDoc.DisplayLayout.Load(oldLayoutStreamgridDoc)
        End If
    End Sub

    Private Sub gridDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridDoc.DoubleClick
        Try
            ' Only project rows (rows with a parent) open the project form; a double-click on a
            ' client row does nothing. With no active row, the exception goes to the empty Catch,
            ' so nothing happens.
            If gridDoc.ActiveRow.ParentRow Is Nothing Then Exit Sub
            ' The grid stays disabled while the project form is shown and searched, and is enabled
            ' again once that form has been brought to the front.
            Me.gridDoc.Enabled = 0
            Dim projectForm As frmProject = frmProject.DefInstance
            If Not (projectForm Is Nothing) Then
                With projectForm
                    .MdiParent = frmMain.DefInstance
                    .Show()
                    ' The project form is driven through its own search box and validation
                    ' routine, so it finds and selects the project by ID the same way a typed
                    ' search would.
                    CType(.TB.Tools("kSearch"), TextBoxTool).Text = gridDoc.ActiveRow.Cells("ProjectID").Text & ""
                    .txtIDSearch_Validating()
                    .BringToFront()
                    Me.gridDoc.Enabled = 1
                End With
            End If
        Catch
        End Try
    End Sub

    Private Sub gridDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridDoc.KeyDown

        ' Errors are ignored, so an arrow key pressed with no active row just does nothing here.
        On Error Resume Next

        ' Right and Left jump the horizontal scroll to the last-name column or back to the ID
        ' column of the active row.
        If e.KeyCode = Keys.Right Then
            gridDoc.ActiveRowScrollRegion.ScrollCellIntoView(gridDoc.ActiveRow.Cells("ClientLName"), gridDoc.ActiveColScrollRegion)
        ElseIf e.KeyCode = Keys.Left Then
            gridDoc.ActiveRowScrollRegion.ScrollCellIntoView(gridDoc.ActiveRow.Cells("ClientID"), gridDoc.ActiveColScrollRegion)
        End If
    End Sub


    Private Sub fp_FormLoad()
        Cursor.Current = Cursors.WaitCursor
        frmMain.DefInstance.sbFrmMain.Items(0).Text = "Checking Security.."

        Try
            ' A CustomException from the security check ends the load early, leaving every later
            ' step undone. Other exceptions are not caught here and reach the caller.
            ff_SetDocSecurity() 'Shouldn't open if no read permissions
        Catch ex As CustomException
            'No message needed - function sets that on it's own
            Exit Sub
        End Try

        Try
            lblClientFolder.Text = gs_Client_CusLabels(0) & " Folder Structure:"
            lblProjectFolder.Text = gs_Project_CusLabels(0) & " Folder Structure:"
            cmbCodeList1.Items.Add(gs_Client_CusLabels(0) & " ID")
            cmbCodeList1.Items.Add(gs_Client_CusLabels(0) & " Name")
            cmbCodeList1.Items.Add(gs_Client_CusLabels(0) & " Company")

            cmbCodeList2.Items.Add(gs_Client_CusLabels(0) & " ID")
            cmbCodeList2.Items.Add(gs_Client_CusLabels(0) & " Name")
            cmbCodeList2.Items.Add(gs_Client_CusLabels(0) & " Company")

            cmbCodeList2.Items.Add(gs_Project_CusLabels(0) & " ID")
            cmbCodeList2.Items.Add(gs_Project_CusLabels(0) & " Name")
            cmbCodeList2.Items.Add(gs_Project_CusLabels(0) & " Manager")

            ' Stays True until the filters, settings and security below are applied, so
            ' chkFilterStatus_MouseUp leaves restored checkbox states alone.
            isLoading = True
            gp_cnGlobal(True)

            gp_SetTabs(TabControl1)
            gp_SetTabs(TabControl2)

            ' A saved state of "2" (minimized on the last close) opens the form maximized.
            ' Otherwise the saved bounds are used, with defaults of 0, 0, 714 and 558 when no key
            ' exists.
            If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then  'not minimized on last exit of form
                Me.SetBounds(CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "714")), CInt(gf_GetRegSetting("BQ90", Me.Name, "height", "558")))
                System.Windows.Forms.Application.DoEvents()
            Else 'if minimized on exit set form maximized upon opening
                Me.WindowState = FormWindowState.Maximized
            End If

            Cursor.Current = Cursors.WaitCursor
            ' The data adapter's select command is pointed at the global connection opened by
            ' gp_cnGlobal just above.
            OleDbSelectCommand1.Connection = cnGlobal

            'Apply Custom Labels throughout Form
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Applying Custom Labels.."
            fp_DisplayCustomLabels()

            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading Lists.."
            fp_PopulateFilterCombos()
            fp_populateCliGroupCombo()

            gp_SortFromRegistry(gridDoc, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "")
            gp_SortFromRegistry(gridClientID, Me.Name, "RECORDSOURCECLID", "RECORDSORTCLID", "")
            gp_SortFromRegistry(gridCG, Me.Name, "RECORDSOURCECG", "RECORDSORTCG", "")

            'let functions know we're dealing with filter selections rather than changes the user
            fbFilterSelInProgress = True

            gp_GetFilterSettings(Me.Name, chkClient, gridClientID, txtClientIDSel)
            gp_GetFilterSettings(Me.Name, chkGroup, gridCG, txtCGSel)
            gp_GetFilterSettings(Me.Name, chkState, gridState, txtStateSel)
            gp_GetFilterSettings(Me.Name, chkZip, gridZip, txtZipShow)
            gp_GetFilterSettings(Me.Name, chkCity, gridCity, txtCitySel)

            'let functions know we're dealing with filter selections rather than changes the user
            fbFilterSelInProgress = False

            ' The registry strings are converted implicitly: "0" gives Unchecked and "1" gives
            ' Checked. The date pickers use their current values as defaults, so a missing key
            ' leaves them unchanged.
            chkActiveOnly.CheckState = gf_GetRegSetting("BQ90", Me.Name & "\Filters", chkActiveOnly.Name, "0")
            txtFromAddress.Text = gf_GetRegSetting("BQ90", Me.Name, "FromAddress", "")
            chkClientSince.CheckState = gf_GetRegSetting("BQ90", Me.Name & "\Filters", chkClientSince.Name, "0")
            CType(TB.Tools("kACFolders"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "AllFolders", "0")
            dateClientSince.Value = gf_GetRegSetting("BQ90", Me.Name & "\Filters", dateClientSince.Name, CStr(dateClientSince.Value))
            dateClientSince2.Value = gf_GetRegSetting("BQ90", Me.Name & "\Filters", dateClientSince2.Name, CStr(dateClientSince2.Value))


            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Read Filter Settings.."
            fp_SetFilters() 'sets filters to whatever is stored in the registry 

            Cursor.Current = Cursors.WaitCursor
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Binding Controls.."

            f_TableClient = dsClient.Tables("Clients")
            Cursor.Current = Cursors.WaitCursor
            ClientCrcyMgr = BindingContext(dsClient.Tables("Clients"))
            ' An empty Clients table sets fb_NoClients, which marks that the project table does
            ' not need to be opened.
            If dsClient.Tables("Clients").Rows.Count < 1 Then fb_NoClients = True 'no need to open project table

            ' gridDoc is sorted from the registry a second time, now that the client table has
            ' been taken from the data set and bound.
            gp_SortFromRegistry(gridDoc, Me.Name, "RECORDSOURCECL", "RECORDSORTCL", "") 'sort if it needs to be sorted

            ' Each drop-down button gets the same arrow image from the Misc folder under AppPath.
            ' If the file is missing, Image.FromFile throws, and control jumps to the outer Catch,
            ' skipping every later step.
            cmdClientIDShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdCityShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdCGShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdStateShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))
            cmdZipShow.Image = Image.FromFile(IO.Path.Combine(AppPath, "Misc", "bottom.gif"))

            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Checking Permissions.."

            'Set all security - this sub also hides/unhides toolbuttons based on perms.  This is crucial for form - DO NOT SKIP!
            fp_ClientSecurityCheck()
            Cursor.Current = Cursors.WaitCursor
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Loading Table.."

            ' Only from here on do form events run their logic, and chkFilterStatus_MouseUp may
            ' tick the filter checkboxes again.
            fi_FormActive = True 'Allow events to happen on forms
            isLoading = False

            Cursor.Current = Cursors.Default

            Me.txtAutoFolder.Text = gf_GetSettings(Me.Name, "ClientAutoFolder")
            Dim ApplicationDataPath As String
            ' With no saved template, two default folder paths under My Documents are filled in,
            ' separated by a comma and a line break. The {CLIENTCOMPANY}, {PROJECTID} and
            ' {PROJECTNAME} placeholders stay as literal text in the box.
            If txtAutoFolder.Text = "" Then
                ApplicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
                txtAutoFolder.Text = ApplicationDataPath & "\Client Files\{CLIENTCOMPANY}\Correspondence," & vbCrLf
                txtAutoFolder.Text += ApplicationDataPath & "\Client Files\{CLIENTCOMPANY}\Contracts"
            End If
            Me.txtAutoFolder2.Text = gf_GetSettings(Me.Name, "ProjectAutoFolder")
            If txtAutoFolder2.Text = "" Then
                ApplicationDataPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
                txtAutoFolder2.Text = ApplicationDataPath & "\Client Files\{CLIENTCOMPANY}\{PROJECTID} {PROJECTNAME}\Correspondence," & vbCrLf
                txtAutoFolder2.Text += ApplicationDataPath & "\Client Files\{CLIENTCOMPANY}\{PROJECTID} {PROJECTNAME}\Contracts"
            End If


            ' Saved column preferences are applied to each of the eight grids, passing the current
            ' band-0 column count of each grid.
            gp_GetPreferences(Me.Name, MailGrid, MailGrid.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, MailGridO, MailGridO.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, gridDoc, gridDoc.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, gridClientID, gridClientID.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, gridCG, gridCG.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, gridCity, gridCity.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, gridState, gridState.DisplayLayout.Bands(0).Columns.Count, False, False)
            gp_GetPreferences(Me.Name, gridZip, gridZip.DisplayLayout.Bands(0).Columns.Count, False, False)

            Application.DoEvents()

            ' Created before the AFC setting is restored, so the stream exists before the autofit
            ' option can save a layout into it.
            oldLayoutStreamgridDoc = New System.IO.MemoryStream

            'set AFC to value in registry
            CType(tbfilterSet.Tools("kAutofit"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", "0")
            CType(TB.Tools("kAutoFit"), StateButtonTool).Checked = gf_GetRegSetting("BQ90", Me.Name, "AFC", "0")

            frmMain.DefInstance.sbFrmMain.Items(0).Text = ""

            fl_GetValueOfSettingsCheckBox()
            ' A failure while loading the folder tree or folder settings shows the Outlook message
            ' and does not abort the load. The explorer view is still restored from the registry,
            ' defaulting to 0.
            Try
                fp_GetNodesMain()
                fp_LoadFolderSettings()
            Catch Ex As Exception
                MsgBox("Can not locate Outlook")
            End Try
            ExplorerView.View = CInt(gf_GetRegSetting("BQ90", Me.Name, "DocView", "0"))

        Catch EX As Exception
            Cursor.Current = Cursors.Default
            gp_ExceptionHandler(EX, False, True)
        End Try
    End Sub

End Class
