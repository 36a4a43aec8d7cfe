' Gathers the module-level helpers that forms call for security-filtered ID lists, grid column
' visibility and filtering, text and number formatting for SQL, merchant-setting checks and error
' reporting. The five list builders share one pattern: build a SELECT, add an EmployeeControl join
' when security applies to the current user, run it on the global connection and fold the rows
' into a quoted, comma-separated string. Grid helpers work on band 0 of an UltraGrid and persist
' each column's Hidden flag in the registry under the form's name, so saving and restoring must
' use the same form name. The two error handlers show a message, write a line to the event log
' file and, unless told not to, send the error to a remote reporting form.
Option Strict Off
Option Explicit On
Partial Module mdlGProc

    ''' <summary>
    ''' Index range is 0 to 100, so each array holds 101 entries; the name and value arrays are
    ''' meant to be read in parallel by index.
    ''' </summary>
    Public gs_FormulaName(100) As String
    Public gs_FormulaValue(100) As String
    Public gi_PrintFormulasLoaded As Boolean = False

    Public gb_IsCrystalLibraryLoaded As Boolean

    'Font Variables
    Public gi_CurrentDpi As Short = 96
    Private Const colorOpenMode As Short = 2
    Public gb_CancelPressed As Boolean

    ''New integration variables
    Public g_objBQQB As BQQBClient90.CBQQBBridge
    Public gs_NewLinkID As String

    'Update file const. This file is used for incremental updates.
    'Make sure you change this to name of the current update text file.
    'The file should be located in the current ReleasePath directory.
    Public Const UPDATE_FILE_NAME As String = "BQ2008Updates_97.txt"

    ''' <summary>
    ''' Returns the active project IDs the current user may see, each wrapped in single quotes and
    ''' joined by commas, e.g. two rows P1 and O'Neil give 'P1','O''Neil', which fits inside a SQL
    ''' IN (...) list. No rows, or a Nothing table, gives an empty string.
    ''' </summary>
    Friend Function gp_GetAssignedProjectList(Optional ByVal pSkipEmployeeControl As Boolean = False) As String
        Dim ldt_GetAssignedProjectID As DataTable
        Dim ls_SQL As String
        Dim ls_AssignedProjList As String
        ls_AssignedProjList = ""
        ls_SQL = "SELECT ProjectID FROM Project "
        'If we have security on, then add the join stuff
        If Not pSkipEmployeeControl And mdlGDecl.gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
            ls_SQL = ls_SQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE " _
                    & " ControlType = 1 AND EmployeeControl.EmployeeID = '" & _
                    gf_CleanString(mdlSecurity.gs_UserID) & "') EC "
            ls_SQL = ls_SQL & "ON Project.ProjectID = EC.ControlID "
        End If
        ls_SQL = ls_SQL & "WHERE (Project.ProjectStatus='Active');"
        ldt_GetAssignedProjectID = gf_GetDataTable(ls_SQL, mdlGDatabase.cnGlobal)
        If Not ldt_GetAssignedProjectID Is Nothing Then
            Dim i As Integer
            For i = 0 To ldt_GetAssignedProjectID.Rows.Count - 1
                If ls_AssignedProjList = "" Then
                    ' The first row opens the list without a leading comma; later rows add one
                    ' before their quoted value.
                    ls_AssignedProjList = "'" & gf_CleanString(CStr(ldt_GetAssignedProjectID.Rows(i).Item("ProjectID"))) & "'"
                Else
                    ls_AssignedProjList = ls_AssignedProjList & ",'" & gf_CleanString(CStr(ldt_GetAssignedProjectID.Rows(i).Item("ProjectID"))) & "'"
                End If
            Next
        End If
        ldt_GetAssignedProjectID = Nothing
        gp_GetAssignedProjectList = ls_AssignedProjList
    End Function

    ''' <summary>
    ''' Same pattern as the project list, but for activities whose IsInActive is NULL or 0, filtered
    ''' through ControlType 2 grants.
    ''' </summary>
    Friend Function gp_GetAssignedActivityList(Optional ByVal pSkipEmployeeControl As Boolean = False) As String
        Dim ldt_GetAssignedActivityID As DataTable
        Dim ls_SQL As String
        Dim ls_AssignedActivityList As String
        ls_AssignedActivityList = ""
        ls_SQL = "SELECT ActivityID FROM Activity "
        'If we have security on, then add the join stuff
        If Not pSkipEmployeeControl And mdlGDecl.gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
            ls_SQL = ls_SQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE " _
                    & " ControlType = 2 AND EmployeeControl.EmployeeID = '" & _
                    gf_CleanString(mdlSecurity.gs_UserID) & "') EC "
            ls_SQL = ls_SQL & "ON Activity.ActivityID = EC.ControlID "
        End If
        ls_SQL = ls_SQL & "WHERE (Activity.IsInActive IS NULL OR Activity.IsInActive=0);"
        ldt_GetAssignedActivityID = gf_GetDataTable(ls_SQL, mdlGDatabase.cnGlobal)
        If Not ldt_GetAssignedActivityID Is Nothing Then
            Dim li_Index As Integer
            For li_Index = 0 To ldt_GetAssignedActivityID.Rows.Count - 1
                If ls_AssignedActivityList = "" Then
                    ls_AssignedActivityList = "'" & gf_CleanString(CStr(ldt_GetAssignedActivityID.Rows(li_Index).Item("ActivityID"))) & "'"
                Else
                    ls_AssignedActivityList = ls_AssignedActivityList & ",'" & gf_CleanString(CStr(ldt_GetAssignedActivityID.Rows(li_Index).Item("ActivityID"))) & "'"
                End If
            Next
        End If
        ldt_GetAssignedActivityID = Nothing
        gp_GetAssignedActivityList = ls_AssignedActivityList
    End Function

    ''' <summary>
    ''' Same pattern for expense items whose IsInActive is NULL or 0, filtered through ControlType 3
    ''' grants.
    ''' </summary>
    Friend Function gp_GetAssignedExpenseList(Optional ByVal pSkipEmployeeControl As Boolean = False) As String
        Dim ldt_GetAssignedExpenseID As DataTable
        Dim ls_SQL As String
        Dim ls_AssignedExpenseList As String
        ls_AssignedExpenseList = ""
        ls_SQL = "SELECT ExpID FROM Expense "
        'If we have security on, then add the join stuff
        If Not pSkipEmployeeControl And mdlGDecl.gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
            ls_SQL = ls_SQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE " _
                    & " ControlType = 3 AND EmployeeControl.EmployeeID = '" & _
                    gf_CleanString(mdlSecurity.gs_UserID) & "') EC "
            ls_SQL = ls_SQL & "ON Expense.ExpID = EC.ControlID "
        End If
        ls_SQL = ls_SQL & "WHERE (Expense.IsInActive IS NULL OR Expense.IsInActive=0);"
        ldt_GetAssignedExpenseID = gf_GetDataTable(ls_SQL, mdlGDatabase.cnGlobal)
        If Not ldt_GetAssignedExpenseID Is Nothing Then
            Dim i As Integer
            For i = 0 To ldt_GetAssignedExpenseID.Rows.Count - 1
                If ls_AssignedExpenseList = "" Then
                    ls_AssignedExpenseList = "'" & gf_CleanString(CStr(ldt_GetAssignedExpenseID.Rows(i).Item("ExpID"))) & "'"
                Else
                    ls_AssignedExpenseList = ls_AssignedExpenseList & ",'" & gf_CleanString(CStr(ldt_GetAssignedExpenseID.Rows(i).Item("ExpID"))) & "'"
                End If
            Next
        End If
        ldt_GetAssignedExpenseID = Nothing
        gp_GetAssignedExpenseList = ls_AssignedExpenseList
    End Function

    ''' <summary>
    ''' Lists active clients. Under security, a client qualifies only if it owns at least one
    ''' project granted to the user (ControlType 1); there is no client-level grant type here.
    ''' </summary>
    Friend Function gp_GetAssignedClientList(Optional ByVal pSkipEmployeeControl As Boolean = False) As String
        Dim ldt_GetAssignedClientID As DataTable
        Dim ls_SQL As String
        Dim ls_AssignedClientList As String
        ls_AssignedClientList = ""
        ls_SQL = "SELECT Client.ClientID FROM Client "
        'If we have security on, then add the join stuff
        If Not pSkipEmployeeControl And mdlGDecl.gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
            ' DISTINCT keeps a client with several granted projects from appearing more than once
            ' in the joined result.
            ls_SQL = ls_SQL & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
            ls_SQL = ls_SQL & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
            ls_SQL = ls_SQL & "EmployeeControl.EmployeeID = '" & gf_CleanString(mdlSecurity.gs_UserID) & "') EC2 "
            ls_SQL = ls_SQL & "ON Project.ProjectID = EC2.ControlID) EC "
            ls_SQL = ls_SQL & "ON Client.ClientID = EC.ClientID "
        End If
        ls_SQL = ls_SQL & "WHERE (Client.Status = 'Active') ;"
        ldt_GetAssignedClientID = gf_GetDataTable(ls_SQL, mdlGDatabase.cnGlobal)
        If Not ldt_GetAssignedClientID Is Nothing Then
            Dim i As Integer
            For i = 0 To ldt_GetAssignedClientID.Rows.Count - 1
                If ls_AssignedClientList = "" Then
                    ls_AssignedClientList = "'" & gf_CleanString(CStr(ldt_GetAssignedClientID.Rows(i).Item("ClientID"))) & "'"
                Else
                    ls_AssignedClientList = ls_AssignedClientList & ",'" & gf_CleanString(CStr(ldt_GetAssignedClientID.Rows(i).Item("ClientID"))) & "'"
                End If
            Next
        End If
        ldt_GetAssignedClientID = Nothing
        gp_GetAssignedClientList = ls_AssignedClientList
    End Function

    ''' <summary>
    ''' Lists active client contacts, restricted under security to contacts whose client owns a
    ''' project granted to the user, using the same nested join as the client list.
    ''' </summary>
    Friend Function gp_GetAssignedClientContactList(Optional ByVal pSkipEmployeeControl As Boolean = False) As String
        Dim ldt_GetAssignedCliContID As DataTable
        Dim ls_SQL As String
        Dim ls_AssignedCliContList As String
        ls_AssignedCliContList = ""
        ls_SQL = "SELECT ClientContact.CliContID FROM ClientContact "
        'If we have security on, then add the join stuff
        If Not pSkipEmployeeControl And mdlGDecl.gb_SecurityOn And Not (mdlSecurity.gs_UserID.ToUpper() = "SUPERVISOR") Then
            ls_SQL = ls_SQL & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
            ls_SQL = ls_SQL & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
            ls_SQL = ls_SQL & "EmployeeControl.EmployeeID = '" & gf_CleanString(mdlSecurity.gs_UserID) & "') EC2 "
            ls_SQL = ls_SQL & "ON Project.ProjectID = EC2.ControlID) EC "
            ls_SQL = ls_SQL & "ON ClientContact.ClientID = EC.ClientID "
        End If
        ls_SQL = ls_SQL & "WHERE (ClientContact.Status = 'Active') ;"
        ldt_GetAssignedCliContID = gf_GetDataTable(ls_SQL, mdlGDatabase.cnGlobal)
        If Not ldt_GetAssignedCliContID Is Nothing Then
            Dim i As Integer
            For i = 0 To ldt_GetAssignedCliContID.Rows.Count - 1
                If ls_AssignedCliContList = "" Then
                    ' Unlike the other list builders, the contact ID is concatenated directly
                    ' without passing through gf_CleanString.
                    ls_AssignedCliContList = "'" & ldt_GetAssignedCliContID.Rows(i).Item("CliContID") & "'"
                Else
                    ls_AssignedCliContList = ls_AssignedCliContList & ",'" & ldt_GetAssignedCliContID.Rows(i).Item("CliContID") & "'"
                End If
            Next
        End If
        ldt_GetAssignedCliContID = Nothing
        gp_GetAssignedClientContactList = ls_AssignedCliContList
    End Function
    ''' <summary>
    ''' Stores each chooser-visible band-0 column's Hidden flag as a registry value named after the
    ''' column key, under pFormName\ShowHideCols. Columns excluded from the column chooser are never
    ''' saved. Any exception ends the loop silently, keeping values already written.
    ''' </summary>
    Friend Sub gp_SaveShowHideColumns(ByRef pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pFormName As String)
        Try
            With pGrid.DisplayLayout.Bands(0)
                Dim i As Integer
                Dim ls_SettingName As String
                For i = 0 To .Columns.Count - 1
                    If .Columns(i).ExcludeFromColumnChooser <> Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True Then
                        ls_SettingName = .Columns(i).Key
                        GetRegistrySettings.gf_SaveRegSetting("BQ90", pFormName & "\ShowHideCols", ls_SettingName, .Columns(i).Hidden)
                    End If
                Next
            End With
        Catch ex As Exception
            'just catch and exit
        End Try
    End Sub

    ''' <summary>
    ''' Restores Hidden flags written by gp_SaveShowHideColumns; call it after the grid's columns
    ''' exist. When no value is stored, ProjectName defaults to hidden and every other
    ''' chooser-visible column to shown.
    ''' </summary>
    Friend Sub gp_GetShowHideColumns(ByRef pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal pFormName As String)
        Try
            With pGrid.DisplayLayout.Bands(0)
                Dim i As Integer
                Dim ls_SettingName As String
                For i = 0 To .Columns.Count - 1
                    If .Columns(i).ExcludeFromColumnChooser <> Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True Then
                        ls_SettingName = .Columns(i).Key
                        If ls_SettingName = "ProjectName" Then
                            ' The registry helper returns a string default such as "True"; with
                            ' Option Strict Off it is converted to Boolean on assignment.
                            .Columns(i).Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", pFormName & "\ShowHideCols", ls_SettingName, "True")
                        Else
                            .Columns(i).Hidden = GetRegistrySettings.gf_GetRegSetting("BQ90", pFormName & "\ShowHideCols", ls_SettingName, "False")
                        End If

                    End If
                Next
            End With
        Catch ex As Exception
            'just catch and exit
        End Try
    End Sub

    ''' <summary>
    ''' Hides every band-0 column and, when isEditable is False, also makes each one non-editable;
    ''' callers then unhide the columns they want. Child bands are untouched.
    ''' </summary>
    Friend Sub gp_HideAllGridColumns(ByRef pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, Optional ByVal isEditable As Boolean = True)
        Try
            Dim i As Integer
            For i = 0 To pGrid.DisplayLayout.Bands(0).Columns.Count - 1
                With pGrid.DisplayLayout.Bands(0)
                    .Columns(i).Hidden = True
                    If isEditable = False Then
                        .Columns(i).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    End If
                End With
            Next
        Catch ex As Exception
            'just catch and exit
        End Try
    End Sub

    ''' <summary>
    ''' With DoFilterBySelection True, adds a contains-style filter on the active cell's column in
    ''' that row's band and returns True; with False, clears filters and returns True. In filter
    ''' mode, no active row returns False silently, an active row with no active cell shows a prompt
    ''' and returns False, and any exception returns False.
    ''' </summary>
    Friend Function gp_FilterBySelection(ByRef pGrid As Infragistics.Win.UltraWinGrid.UltraGrid, Optional ByVal DoFilterBySelection As Boolean = True) As Boolean
        If DoFilterBySelection Then
            Try
                If Not pGrid.ActiveRow Is Nothing Then
                    If Not pGrid.ActiveCell Is Nothing Then
                        Dim l_GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow
                        l_GridRow = pGrid.ActiveRow
                        Dim l_GridCell As Infragistics.Win.UltraWinGrid.UltraGridCell
                        l_GridCell = pGrid.ActiveCell
                        Dim ls_FilterText As String
                        ' Selected text wins only while the cell is being edited and something is
                        ' selected; otherwise the whole cell value is used.
                        If l_GridCell.IsInEditMode AndAlso l_GridCell.SelText.Length > 0 Then
                            ls_FilterText = l_GridCell.SelText
                        Else
                            ls_FilterText = CStr(l_GridCell.Value)
                        End If
                        ' The text is wrapped in asterisks for a Like match, so a value of Smith
                        ' becomes *Smith* and matches any cell containing it. Conditions are
                        ' added, so repeated calls narrow the filter further.
                        pGrid.DisplayLayout.Bands(l_GridRow.Band.Index).ColumnFilters(l_GridCell.Column.Key).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Like, "*" & ls_FilterText & "*")
                        gp_FilterBySelection = True
                        Exit Function
                    Else
                        MsgBox("Please select a cell to filter by.", MsgBoxStyle.Information, "Message")
                    End If
                End If
                gp_FilterBySelection = False
            Catch E As Exception
                Return False
            End Try
        Else
            ' Without an active row there is no band to target, so filters in every band are
            ' cleared.
            If pGrid.ActiveRow Is Nothing Then
                For Each l_Band As Infragistics.Win.UltraWinGrid.UltraGridBand In pGrid.DisplayLayout.Bands
                    l_Band.ColumnFilters.ClearAllFilters()
                Next
            Else
                pGrid.DisplayLayout.Bands(pGrid.ActiveRow.Band.Index).ColumnFilters.ClearAllFilters()
            End If
            gp_FilterBySelection = True
        End If
    End Function
    ''' <summary>
    ''' Returns pText as RTF. Input that is already valid RTF is loaded and read back; if loading it
    ''' as RTF throws, it is treated as plain text and the control produces RTF for it. If both
    ''' attempts fail, the original text is returned unchanged.
    ''' </summary>
    Friend Function gf_ConvertToRTF(ByVal pText As String) As String
        Dim myRichboxTest As New System.Windows.Forms.RichTextBox
        Dim ls_retString As String
        ls_retString = pText
        Try
            myRichboxTest.Rtf = pText
            ls_retString = myRichboxTest.Rtf
        Catch ex As Exception
            Try
                myRichboxTest.Text = pText
                ls_retString = myRichboxTest.Rtf
            Catch ex1 As Exception

            End Try
        End Try

        ' The temporary control is disposed on every path, since both failures are caught above.
        myRichboxTest.Dispose()
        gf_ConvertToRTF = ls_retString
    End Function
    ''' <summary>
    ''' Returns True only when all five merchant settings are non-blank, checked in order; the first
    ''' blank one jumps to the prompt. The password is decrypted before its blank check. Every path
    ''' through the prompt returns False, even if the user opens the settings screen.
    ''' </summary>
    Function gf_HasMerchantAccount() As Boolean
        Dim ls_CCWebLink As String
        ls_CCWebLink = GetRegistrySettings.gf_GetSettings("", "CC_WEBSITE_LINK")
        If ls_CCWebLink.Trim = "" Then GoTo ExitWithDialogBox
        ls_CCWebLink = GetRegistrySettings.gf_GetSettings("", "CC_ACCOUNT_EMAIL")
        If ls_CCWebLink.Trim = "" Then GoTo ExitWithDialogBox
        ls_CCWebLink = GetRegistrySettings.gf_GetSettings("", "CC_ACCOUNT_ID")
        If ls_CCWebLink.Trim = "" Then GoTo ExitWithDialogBox
        ls_CCWebLink = GetRegistrySettings.gf_GetSettings("", "CC_CURRENCY_TYPE")
        If ls_CCWebLink.Trim = "" Then GoTo ExitWithDialogBox
        ls_CCWebLink = mdlGDatabase.DoDecrypt(GetRegistrySettings.gf_GetSettings("", "CC_ACCOUNT_PWD"))
        If ls_CCWebLink.Trim = "" Then GoTo ExitWithDialogBox
        gf_HasMerchantAccount = True
        Exit Function
ExitWithDialogBox:
        Dim ms As String
        ms = "You have not completed the Merchant account information. Would" & vbNewLine
        ms = ms & "you like to do that now?"
        If MsgBox(ms, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Merchant Account Settings") = MsgBoxResult.Yes Then
            With frmMain.DefInstance
                ' The settings screen is opened only if its menu tool is enabled for this user;
                ' otherwise a permission message is shown and False returned.
                If Not .MainMenu.Tools("mnuSettingsSystem").SharedProps.Enabled Then
                    MsgBox("You do not have permission to view Global Settings screen", MsgBoxStyle.Information, "BillQuick")
                    gf_HasMerchantAccount = False
                    Exit Function
                End If
                ' Invokes the menu click handler directly with synthetic event arguments, as
                ' though the user had clicked the tool.
                .mnuSettings(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(.MainMenu.Tools("mnuSettingsSystem"), Nothing))
            End With
            ' Only after the handler has loaded the settings form can its tab be switched; if the
            ' form did not load, the tab is left alone.
            If frmMain.DefInstance.IsLoaded("frmSettings", False) = True Then
                frmSettings.DefInstance.tabSettings.SelectedTab = frmSettings.DefInstance.tabSettings.Tabs("PayPalSettings")
            End If
        End If
        gf_HasMerchantAccount = False
    End Function
    ''' <summary>
    ''' Meant for the dropdown grid's MouseMove. While the left button drags with a resize cursor,
    ''' the edge follows the mouse within the limits; out-of-range positions clamp just inside them.
    ''' With MaxHeight 300 and e.Y 350, height becomes 299 and the sub exits before cursor handling.
    ''' </summary>
    Public Sub gp_DropDownResize(ByVal combo As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal MaxWidth As Integer, ByVal MaxHeight As Integer, ByVal MinWidth As Integer, ByVal MinHeight As Integer)
        'This code should be ran on combo's DropDown.MouseMove event first.
        If combo.Cursor Is Cursors.SizeNS And e.Button = MouseButtons.Left Then
            If e.Y > MaxHeight Then
                combo.Height = MaxHeight - 1
                Exit Sub
            End If
            If e.Y < MinHeight Then
                combo.Height = MinHeight + 1
                Exit Sub
            End If
            ' Within range, the new height is the mouse's Y offset from the control's top.
            combo.Height = e.Y
        ElseIf combo.Cursor Is Cursors.SizeWE And e.Button = MouseButtons.Left Then
            If e.X > MaxWidth Then
                combo.Width = MaxWidth - 1
                Exit Sub
            End If
            If e.X < MinWidth Then
                combo.Width = MinWidth + 1
                Exit Sub
            End If
            combo.Width = e.X
        End If
        ' Cursor selection: with width 200, e.X of 199 gives the horizontal-resize cursor; the
        ' bottom row gives the vertical one. Away from both edges and with the left button up, the
        ' default cursor returns; during a drag the resize cursor is kept.
        If e.X = combo.Width - 1 Then
            combo.Cursor = Cursors.SizeWE
            combo.Refresh()
        ElseIf e.Y = combo.Height - 1 Then
            combo.Cursor = Cursors.SizeNS
            combo.Refresh()
        ElseIf e.Button <> MouseButtons.Left Then
            combo.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when NewValue is non-null, non-blank and matches at least one row of dv
    ''' where fldName equals it. DBNull and blank or whitespace values return False without querying
    ''' the table.
    ''' </summary>
    Public Function gf_ddValidate(ByRef NewValue As Object, ByRef dv As DataTable, ByRef fldName As String) As Boolean
        gf_ddValidate = True
        If NewValue Is System.DBNull.Value Then
            gf_ddValidate = False
            Exit Function
        End If
        If Trim(CStr(NewValue)) <> "" Then
            ' DataTable.Select takes a filter expression, so quotes in the value are doubled to
            ' keep the literal intact.
            Dim drRows As DataRow() = dv.Select(fldName & " = '" & gf_CleanString(CStr(NewValue)) & "'")
            If drRows.Length = 0 Then
                gf_ddValidate = False
            End If
        Else
            gf_ddValidate = False
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Handles a numbered error. A network-loss message triggers a reconnect of the global
    ''' connection and nothing else: no log line and no report. Otherwise it optionally shows
    ''' details, stamps the status bar, logs the error and, unless disabled, sends it to the remote
    ''' reporting form.
    ''' </summary>
    Public Sub gp_ErrHandler(ByRef ErrorNumToHandle As Integer, ByRef ErrorToHandle As String, ByRef ProcedureName As String, Optional ByVal NoMessage As Boolean = False, Optional ByVal ReportToBQE As Boolean = True)
        'Displays the error information and then logs it to the Event Log
        Dim ErrString As String
        Dim ErrorMessage As String

        ErrorMessage = "BillQuick has detected an error in the application. Please contact BillQuick" & vbNewLine
        ErrorMessage = ErrorMessage & "technical support for assistance. You can do so by sending an email" & vbNewLine
        ErrorMessage = ErrorMessage & "to ""support@helpdesk.example"" or by calling 555-0100. The error details are:" & vbNewLine & vbNewLine

        ErrString = "Procedure Name = " & ProcedureName & vbNewLine
        ErrString = ErrString & "Error Number = " & ErrorNumToHandle & vbNewLine & vbNewLine
        ErrString = ErrString & "Error Message: " & ErrorToHandle & vbNewLine & vbNewLine
        ErrorMessage = ErrorMessage & ErrString & "Thank You." & vbNewLine

        If ErrorToHandle = "Disk or network error." Then
            MessageBox.Show("The connection to the server is lost. Application will attempt to reconnect.", "Network Error", MessageBoxButtons.OK)
            gp_cnGlobal(True)
        Else
            If Not NoMessage Then
                MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, "Warning")
            End If
            ' From here, failures in the status bar, log writing or reporting are ignored so the
            ' handler itself cannot raise; error trapping is reset at the end.
            On Error Resume Next
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Err: " & ErrorNumToHandle & " P: " & ProcedureName
            ' Log fields are user ID, application tag, severity and details, joined by the same
            ' separator sequence each time.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~BQ90~" & Chr(246) & "~Error~" & Chr(246) & "~" & ErrString)
            Application.DoEvents()
            ' Missing-table errors from the Jet engine are logged but never reported remotely,
            ' whatever the caller passed.
            If ErrorToHandle.StartsWith("The Microsoft Jet database engine cannot find the input table or query") Then
                ReportToBQE = False
            End If
            If ReportToBQE = True Then
                Dim BQE As New BQInstrument90.frmSendMessage
                BQE.SetBQEServerAddress = "http://errors.example/ExceptionData/SendExceptionData.asp"
                BQE.SendErrorsToBQE(ErrorNumToHandle, ErrorToHandle, ProcedureName, TimeLockRegLic.gs_ProdCode, Nothing)
                BQE = Nothing
            End If
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Exception-based counterpart of gp_ErrHandler. Here logging and remote reporting happen only
    ''' when noMessage is False, so a silent call neither logs nor reports. There is no status bar
    ''' update, and the report carries the exception object and the declaring type name of the
    ''' failing method rather than an error number.
    ''' </summary>
    Public Sub gp_ExceptionHandler(ByRef ex As Exception, Optional ByVal noMessage As Boolean = False, Optional ByVal ReportToBQE As Boolean = True)
        Dim ErrorString As String
        Dim ErrorMessage As String

        ErrorMessage = "BillQuick has detected an error in the application. Please contact BillQuick" & vbNewLine
        ErrorMessage = ErrorMessage & "technical support for assistance. You can do so by sending an email" & vbNewLine
        ErrorMessage = ErrorMessage & "to ""support@helpdesk.example"" or by calling 555-0100. The error details are:" & vbNewLine & vbNewLine

        ErrorString = "Error Source = " & ex.Source & vbNewLine
        ErrorString = ErrorString & "Error Message: " & ex.Message & vbNewLine
        ErrorString = ErrorString & ex.StackTrace & vbNewLine & vbNewLine
        ErrorMessage = ErrorMessage & ErrorString & "Thank You." & vbNewLine

        If ex.Message = "Disk or network error." Then
            MsgBox("The connection to the server is lost. Application will attempt to reconnect.")
            gp_cnGlobal(True)
        Else
            If Not noMessage Then
                MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, "Warning")

                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~BQ90~" & Chr(246) & "~Error~" & Chr(246) & "~" & ErrorString)
                Application.DoEvents()
                If ex.Message.StartsWith("The Microsoft Jet database engine cannot find the input table or query") Then
                    ReportToBQE = False
                End If
                If ReportToBQE = True Then
                    Dim BQE As New BQInstrument90.frmSendMessage
                    BQE.SetBQEServerAddress = "http://errors.example/ExceptionData/SendExceptionData.asp"
                    BQE.SendErrorsToBQE("", "", ex.TargetSite.DeclaringType.FullName, TimeLockRegLic.gs_ProdCode, ex)
                    BQE = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. An empty input skips the loop and returns Nothing, which VB string
    ''' comparisons treat as equal to "".
    ''' </summary>
    Public Function gf_CleanString(ByVal sInput As String) As String
        'DESC:This function will replace all ' (single quotes with '',
        ' You must use this on anything you use in a SQL WHERE clause.
        Dim sRet As String
        Dim intCount As Short

        For intCount = 1 To Len(sInput) Step 1
            If Mid(sInput, intCount, 1) = Chr(39) Then
                sRet = sRet & Chr(39) & Chr(39)
            Else
                sRet = sRet & Mid(sInput, intCount, 1)
            End If
        Next intCount

        gf_CleanString = sRet
    End Function

    ''' <summary>
    ''' Formats a number with a dot as the decimal point for SQL text. When the configured separator
    ''' is already a dot, the Double is converted to text implicitly; otherwise the separator is
    ''' replaced, so 1234,5 becomes 1234.5. On an exception the message is shown and the function
    ''' returns Nothing.
    ''' </summary>
    Public Function gf_CleanNumber(ByVal sInput As Double) As String
        Try


            If DecimalSeperator.Trim = "." Then
                Return sInput
            Else
                Return sInput.ToString.Replace(DecimalSeperator.Trim, ".")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function
End Module
