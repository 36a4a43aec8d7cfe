' The partial form turns choices made in its preferences tree and sample grid into per-screen
' settings: foreground colors for even and odd grid rows, grid row heights, report folder paths
' and string values under the application's key in HKEY_CURRENT_USER. The screen being edited is
' named by the active tree node. Entering the sample grid copies that name into fs_FormGotFocus,
' and leaving the grid reads it back to decide which row-height field receives the grid's current
' height, so Enter has to run before Leave. Colors come from the numeric text in lblFG1, read as
' an OLE color value. The registry helpers create or remove one subkey per screen name.
Imports Microsoft.Win32
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmPrefrences
    Inherits System.Windows.Forms.Form

#Region "Variable declaration "

#End Region

#Region "Grid color functions"
    ''' <summary>
    ''' Two Select Case levels pick the target field. The active node's Index (its position among
    ''' its siblings) chooses the set: 0 writes an EVEN field and 1 writes an ODD field. The node's
    ''' Text then chooses the screen. The color is CInt(lblFG1.Text) passed through
    ''' ColorTranslator.FromOle, so text "255" gives red, because OLE colors store red in the low
    ''' byte. Non-numeric label text makes CInt throw, and there is no handler here. A node at index
    ''' 2 or higher, or a text with no matching case, changes nothing.
    ''' </summary>
    Private Sub fp_SetForeColor_C()
        Select Case TreeUP.ActiveNode.Index
            Case 0
                Select Case TreeUP.ActiveNode.Text
                    Case "Billing Review"
                        fs_CFEVENbillrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Billing Schedule"
                        fs_CFEVENbillsched_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    ' Cases built from gs_..._CusLabels(0) are compared at run time against the
                    ' current custom label. Select Case takes the first match, so a custom label
                    ' equal to a fixed text listed above it, such as "Billing Schedule", is routed
                    ' to that earlier field.
                    Case gs_Budget_Cuslabels(0)
                        fs_CFEVENbudget_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Client_CusLabels(0)
                        fs_CFEVENclient_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Employee_CusLabels(0)
                        fs_CFEVENemployee_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_ExpenseLog_CusLabels(0)
                        fs_CFEVENexpenselog_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Service Fee Schedule"
                        fs_CFEVENfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Expense Fee Schedule"
                        fs_CFEVENExpfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Grouping"
                        fs_CFEVENgrouping_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Invoice Review"
                        fs_CFEVENinvrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Manual Invoice"
                        fs_CFEVENmaninv_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Payment"
                        fs_CFEVENpayment_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Project_CusLabels(0)
                        fs_CFEVENproject_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Reports"
                        fs_CFEVENreports_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Find"
                        fs_CFEVENsearch_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_TimeEntry_CusLabels(0)
                        fs_CFEVENtimecard_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    ' Composite texts are built from the same label: with a time-entry label of
                    ' "Time Entry", a node reading "Time Entry Weekly" sets the CalView field. The
                    ' plain label is matched by the case above.
                    Case gs_TimeEntry_CusLabels(0) & " Weekly"
                        fs_CFEVENCalView_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CFEVENVendor_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Project_CusLabels(0) & " Control"
                        fs_CFEVENPctrl_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Timer"
                        fs_CFEVENTimer_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Credit Memo"
                        fs_CFEVENCM_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                End Select
            ' Mirrors the index-0 list case for case, but fills the ODD fields. Screens that
            ' appear only in the row-height list below, such as Terms or Log Viewer, get no
            ' foreground color from either branch.
            Case 1
                Select Case TreeUP.ActiveNode.Text
                    Case "Billing Review"
                        fs_CFODDbillrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Billing Schedule"
                        fs_CFODDbillsched_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Budget_Cuslabels(0)
                        fs_CFODDbudget_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Client_CusLabels(0)
                        fs_CFODDclient_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Employee_CusLabels(0)
                        fs_CFODDemployee_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_ExpenseLog_CusLabels(0)
                        fs_CFODDexpenselog_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Service Fee Schedule"
                        fs_CFODDfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Expense Fee Schedule"
                        fs_CFODDExpfeeschedule_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Grouping"
                        fs_CFODDgrouping_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Invoice Review"
                        fs_CFODDinvrev_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Manual Invoice"
                        fs_CFODDmaninv_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Payment"
                        fs_CFODDpayment_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Project_CusLabels(0)
                        fs_CFODDproject_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Reports"
                        fs_CFODDreports_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Find"
                        fs_CFODDsearch_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_TimeEntry_CusLabels(0)
                        fs_CFODDtimecard_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_TimeEntry_CusLabels(0) & " Weekly"
                        fs_CFODDCalView_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CFODDVendor_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case gs_Project_CusLabels(0) & " Control"
                        fs_CFODDPctrl_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Timer"
                        fs_CFODDTimer_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                    Case "Credit Memo"
                        fs_CFODDCM_C = ColorTranslator.FromOle(CInt(lblFG1.Text))
                End Select
        End Select
    End Sub
#End Region

#Region "Control events"
    ''' <summary>
    ''' Saves the sample grid's band-0 DefaultRowHeight into the row-height field for the screen
    ''' recorded in fs_FormGotFocus, so a height set while the grid had focus is kept per screen. A
    ''' name that matches no case is dropped silently. This list covers more screens than the color
    ''' lists, for example activity codes, client contacts, estimates and currency manager.
    ''' </summary>
    Private Sub gridSample_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridSample.Leave
        With gridSample.DisplayLayout.Bands(0).Override
            Select Case fs_FormGotFocus
                Case gs_ActivityCode_CusLabels(0)
                    fdbl_ROWHEIGHTactivity = .DefaultRowHeight
                Case "Billing Review"
                    fdbl_ROWHEIGHTbillrev = .DefaultRowHeight
                Case "Billing Schedule"
                    fdbl_ROWHEIGHTbillsched = .DefaultRowHeight
                Case gs_Budget_Cuslabels(0)
                    fdbl_ROWHEIGHTbudget = .DefaultRowHeight
                Case gs_Client_CusLabels(0)
                    fdbl_ROWHEIGHTclient = .DefaultRowHeight
                Case gs_Client_CusLabels(0) & " Contact"
                    fdbl_ROWHEIGHTclientcontact = .DefaultRowHeight
                Case gs_Employee_CusLabels(0)
                    fdbl_ROWHEIGHTemployee = .DefaultRowHeight
                Case gs_ExpenseCode_CusLabels(0)
                    fdbl_ROWHEIGHTexpense = .DefaultRowHeight
                Case gs_ExpenseLog_CusLabels(0)
                    fdbl_ROWHEIGHTexpenselog = .DefaultRowHeight
                Case "Service Fee Schedule"
                    fdbl_ROWHEIGHTfeeschedule = .DefaultRowHeight
                Case "Expense Fee Schedule"
                    fdbl_ROWHEIGHTExpfeeschedule = .DefaultRowHeight
                Case "Grouping"
                    fdbl_ROWHEIGHTgrouping = .DefaultRowHeight
                Case "Invoice Review"
                    fdbl_ROWHEIGHTinvrev = .DefaultRowHeight
                Case "Manual Invoice"
                    fdbl_ROWHEIGHTmaninv = .DefaultRowHeight
                Case "Payment"
                    fdbl_ROWHEIGHTpayment = .DefaultRowHeight
                Case gs_Project_CusLabels(0)
                    fdbl_ROWHEIGHTproject = .DefaultRowHeight
                Case "Reports"
                    fdbl_ROWHEIGHTreports = .DefaultRowHeight
                Case "Find"
                    fdbl_ROWHEIGHTsearch = .DefaultRowHeight
                Case gs_TimeEntry_CusLabels(0)
                    fdbl_ROWHEIGHTtimecard = .DefaultRowHeight
                Case gs_TimeEntry_CusLabels(0) & " Weekly"
                    fdbl_ROWHEIGHTCalView = .DefaultRowHeight
                Case gs_Vendor_CusLabels(0)
                    fdbl_ROWHEIGHTVendor = .DefaultRowHeight
                Case gs_Project_CusLabels(0) & " Control"
                    fdbl_ROWHEIGHTPctrl = .DefaultRowHeight
                Case "Timer"
                    fdbl_ROWHEIGHTTimer = .DefaultRowHeight
                Case "Document Management"
                    fdbl_ROWHEIGHTDoc = .DefaultRowHeight
                Case gs_Estimate_Cuslabels(0)
                    fdbl_ROWHEIGHTEstimate = .DefaultRowHeight
                Case "Log Viewer"
                    fdbl_ROWHEIGHTLogViewer = .DefaultRowHeight
                Case "Currency Manager"
                    fdbl_ROWHEIGHTCurMang = .DefaultRowHeight
                Case "Terms"
                    fdbl_ROWHEIGHTTerms = .DefaultRowHeight
                Case "Credit Memo"
                    fdbl_ROWHEIGHTCM = .DefaultRowHeight
            End Select
        End With
    End Sub
    Private Sub gridSample_AfterRowActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridSample.AfterRowActivate
        ' Any error raised while fp_SetGrids refreshes the sample is ignored, so a failed refresh
        ' leaves the grid as it was and shows no message.
        On Error Resume Next
        fp_SetGrids()
    End Sub
    Private Sub gridSample_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridSample.InitializeLayout

        'set the same color scheme of row selection as the sample grid (grid behind)
        gp_SetColorScheme(sender, True, True, True, True, 10, 0)
        e.Layout.Override.AllowAddNew = AllowAddNew.No
        e.Layout.Override.AllowDelete = DefaultableBoolean.False
        e.Layout.Override.AllowUpdate = DefaultableBoolean.False
        e.Layout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        ' The width of 180 is only a starting value, because ResizeAllColumns below stretches the
        ' columns to fill the grid's client width.
        e.Layout.Bands(0).Columns(0).Width = 180
        e.Layout.Bands(0).Columns(0).Header.Caption = "Sample Grid Colors"
        e.Layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns

    End Sub
    Private Sub gridSample_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridSample.Enter
        ' When a top-level node is active, the text of its first child is used, so selecting a
        ' group header edits that group's first screen. This needs an active node, and a top-level
        ' node must have at least one child, or the Nodes(0) lookup fails.
        If TreeUP.ActiveNode.Parent Is Nothing Then
            fs_FormGotFocus = TreeUP.ActiveNode.Nodes(0).Text
        Else
            fs_FormGotFocus = TreeUP.ActiveNode.Text
        End If


    End Sub
    Private Sub gridForms_AfterRowActivate(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sample is refreshed only while the custom theme is current. Any exception from the
        ' refresh is caught and discarded.
        Try
            If g_CurrentTheme = BillQuickTheme.CUSTOM Then
                fp_SetGrids()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub gridForms_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        ' Like the sample grid, the screen-names list cannot be edited or resized. It also hides
        ' row selectors and selects the whole row on a cell click, so a click always activates a
        ' row.
        gp_SetColorScheme(sender, True, True, False, True, 10, 0)


        With e.Layout.Override

            .AllowAddNew = AllowAddNew.No
            .AllowDelete = DefaultableBoolean.False
            .AllowUpdate = DefaultableBoolean.False
            .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
            .RowSelectors = DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        End With
        e.Layout.Bands(0).Columns(0).Width = 160
        e.Layout.Bands(0).Columns(0).Header.Caption = "BillQuick Screen Names"
    End Sub
    Private Sub cmdRptFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRptFiles.Click

        Dim sFolder As String
        On Error GoTo ERROR_cmdRptFiles_Click

        ' The chosen folder is trimmed and copied into txtLocRptFiles only when it is non-empty
        ' and the directory exists. A cancelled dialog leaves the current path unchanged.
        sFolder = fnBrowseForFolderNew("Select Report Folder")
        sFolder = MyTrim(sFolder)
        If sFolder <> "" Then
            If System.IO.Directory.Exists(sFolder) Then
                txtLocRptFiles.Text = MyTrim(sFolder)
            End If
        End If
        ' Focus goes back to the tree whether or not a folder was chosen.
        TreeUP.Select()
        Exit Sub


' Errors are reported through gp_ErrHandler with this handler's name, and the wait cursor is reset
' so it does not stay visible after the failure.
ERROR_cmdRptFiles_Click:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmPreferences_cmdRptFiles_Click", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    Private Sub cmdRptDesigner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRptDesigner.Click
        Dim sFolder As String
        On Error GoTo ERROR_cmdRptDesigner_Click

        sFolder = fnBrowseForFolderNew("Select Report Designer Folder")

        ' Unlike the report-files button, any non-empty trimmed path is accepted here without
        ' checking that the directory exists.
        If MyTrim(sFolder) <> "" Then txtLocRptDesign.Text = MyTrim(sFolder)
        TreeUP.Select()

        Exit Sub


ERROR_cmdRptDesigner_Click:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmPreferences_cmdRptDesigner_Click", False, True)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region "Registry functions (Delete,Save/SetKeys)"
    ''' <summary>
    ''' Removes the subkey named FormName, together with everything beneath it, from under the
    ''' application key. Both keys are opened writable. The subkey handle is closed before
    ''' DeleteSubKeyTree, which removes the key and all its descendants. When the subkey does not
    ''' exist, only the parent key is closed and nothing is deleted.
    ''' </summary>
    Private Sub fp_DeleteKeys(ByVal FormName As String)

        'this will delete all subkeys under ColorCodes key that were pertaining to the combined fog color codes

        Dim MyRegKeySub As RegistryKey
        Dim Key As RegistryKey
        'close this key before deleteing
        Key = Registry.CurrentUser.OpenSubKey("SOFTWARE\BQE\BQ90", True)
        MyRegKeySub = Registry.CurrentUser.OpenSubKey("SOFTWARE\BQE\BQ90\" & FormName, True)

        If Not MyRegKeySub Is Nothing Then
            MyRegKeySub.Close()

            Key.DeleteSubKeyTree((Trim(FormName)))
            Key.Close()
            Key = Nothing

        ElseIf Not Key Is Nothing Then
            Key.Close()
            Key = Nothing
        End If
        MyRegKeySub = Nothing
    End Sub

    ''' <summary>
    ''' Writes pref as a string value named valtype under the screen's subkey. CreateSubKey opens
    ''' the key or creates it, so the first save for a screen makes the subkey and later saves
    ''' overwrite a value of the same name. The form name is trimmed and uppercased, so " timer "
    ''' maps to TIMER. Registry key names are case-insensitive, so this reaches the same key that
    ''' fp_DeleteKeys removes.
    ''' </summary>
    Private Sub fp_SetRegistryPrefs(ByVal Form As String, ByVal valtype As String, ByVal pref As String)
        Dim regPath As String

        regPath = "SOFTWARE\BQE\BQ90" & "\" & UCase(Trim(Form))
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(regPath)
        key.SetValue(valtype, pref)
        key.Close()
        key = Nothing

    End Sub
#End Region
End Class
