' Edits one employee's security rights. They are stored as a pipe-delimited Settings string in
' each row of the Security table in f_dsSecurity, keyed by ModuleID. Three editors write these
' strings: gridMod and gridDescription each rewrite one field when a cell is updated, and
' trvSecurity loads a module's fields into child check states on expand and writes them back on
' collapse. The ModuleID 0 row is special: field 0 holds the encrypted password and, for
' SUPERVISOR, field 1 holds the security-on flag, so the rights come after them. The password path
' rewrites field 0 and, given permission, sends the table to the database through f_daSecurity.
Imports Microsoft.Win32.Registry
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmSecurity
    Inherits System.Windows.Forms.Form


#Region "Delegates"


#End Region


#Region "Events"


    ''' <summary>
    ''' Writes a module's on/off right into the ModuleID 0 row, whichever grid row was edited, so
    ''' gridMod works as the per-module switch list held in that row's Settings.
    ''' </summary>
    Private Sub gridMod_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridMod.AfterCellUpdate

        Dim RowModuleGrid() As DataRow
        Dim liS_Temp() As String, liS_ModuleID As Short, liI_SettingsColumnCount As Integer, liI_SecuritySett As Integer
        Dim liS_SaveStr As String, liI_SettValue As Integer, liP_NonCustomAccess As Short
        Try


            ' Module n (the row's ModuleID; the list is sorted) maps to field n+2 for SUPERVISOR and n+1 for others, which
            ' skips the password field and, for SUPERVISOR, the flag field. Example: the first row
            ' (ModuleID 0) is field 2 for SUPERVISOR.
            liS_ModuleID = e.Cell.Row.Cells("ModuleID").Value - 1
            ' The rebuilt string always has exactly 46 plus liP_NonCustomAccess fields: 48 for
            ' ordinary users and 49 for SUPERVISOR. Any stored fields beyond that count are not
            ' written back.
            liI_SecuritySett = 46

            If cmbEmpId.Text.ToUpper = "SUPERVISOR" Then

                liP_NonCustomAccess = 3
                liS_ModuleID = liS_ModuleID + 3
            Else

                liP_NonCustomAccess = 2
                liS_ModuleID = liS_ModuleID + 2
            End If


            RowModuleGrid = f_dsSecurity.Tables(0).Select("ModuleID=0")
            If RowModuleGrid.Length > 0 Then
                liS_Temp = Split(RowModuleGrid(0).Item("Settings"), "|")
                liI_SettingsColumnCount = liS_Temp.Length

                ' Short strings are padded with "1". Index liI_SettingsColumnCount - 1 is the
                ' empty element after the trailing pipe, so it is overwritten too. Example: an
                ' ordinary user with 10 stored fields splits to 11 elements; since 10 < 48, the
                ' array grows to indices 0..48 and 10..47 become "1".
                If liI_SettingsColumnCount - 1 < liI_SecuritySett + liP_NonCustomAccess Then
                    ReDim Preserve liS_Temp(liI_SecuritySett + liP_NonCustomAccess)
                    For liI_J As Integer = liI_SettingsColumnCount - 1 To liI_SecuritySett + liP_NonCustomAccess - 1
                        liS_Temp(liI_J) = "1"
                    Next
                End If
                ' If the cell holds a Boolean, VB treats True as -1 in arithmetic, so a ticked
                ' cell stores 1 and an unticked one stores 0.
                liI_SettValue = e.Cell.Value * -1


                liS_Temp(liS_ModuleID) = liI_SettValue

                ' Every field, the last included, is followed by a pipe. The readers in this class
                ' depend on this format, because their Split leaves an empty final element.
                For liI_J As Integer = 0 To liI_SecuritySett + liP_NonCustomAccess - 1
                    liS_SaveStr = liS_SaveStr & liS_Temp(liI_J) & "|"
                Next

                ' BeginEdit and EndEdit commit the value as a row change, so
                ' f_dsSecurity.HasChanges reports it when the form is closed.
                RowModuleGrid(0).BeginEdit()
                RowModuleGrid(0).Item("Settings") = liS_SaveStr
                RowModuleGrid(0).EndEdit()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            RowModuleGrid = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Sets field pSecurityItem of module pModuleID's Settings to pValue. Returns True only when
    ''' the row exists and was written; a missing row or any exception gives False. Missing fields
    ''' are padded with "1", empty inner fields become "1", and the final empty element is dropped.
    ''' Example: "x|0|" with item 4 and value 0 splits to x,0,"", grows to x,0,"",1,0 and is saved
    ''' as "x|0|1|1|0|".
    ''' </summary>
    Private Function fp_SetSpecificSecurity(ByVal pModuleID As Short, ByVal pSecurityItem As Short, ByVal pValue As Short) As Boolean

        fp_SetSpecificSecurity = False
        Dim lI_SecuritySett As Integer = 46
        Dim RowModule() As DataRow
        Dim lS_SaveStr As String
        Try
            RowModule = f_dsSecurity.Tables("Security").Select("ModuleID=" & pModuleID)
            If RowModule.Length > 0 Then
                Dim arr() As String = Split(RowModule(0).Item("Settings"), "|")
                Dim liI_Count As Integer = arr.Length
                If pSecurityItem > liI_Count - 1 Then
                    ReDim Preserve arr(pSecurityItem)
                    For j As Integer = liI_Count To pSecurityItem
                        arr(j) = "1"
                    Next
                End If
                arr(pSecurityItem) = pValue
                For i As Integer = 0 To arr.Length - 1
                    ' The last element is the empty tail left by the trailing pipe. Skipping it
                    ' keeps each call from adding an extra "1" field.
                    If i = arr.Length - 1 And arr(i) = "" Then
                        Continue For
                    ElseIf arr(i) = "" Then
                        arr(i) = "1"
                    End If
                    lS_SaveStr = lS_SaveStr & arr(i) & "|"
                Next
                RowModule(0).BeginEdit()
                RowModule(0).Item("Settings") = lS_SaveStr
                RowModule(0).EndEdit()
                fp_SetSpecificSecurity = True
            End If

        Catch ex As Exception
            fp_SetSpecificSecurity = False
            Exit Function
        Finally

        End Try


    End Function
    ''' <summary>
    ''' Sets up the module grid. SUPERVISOR gets a different color-scheme flag and a Rights column
    ''' that only selects the row, while other employees can tick Rights directly.
    ''' </summary>
    Private Sub gridMod_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridMod.InitializeLayout
        Dim lo_NoncustomBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        If cmbEmpId.Text.ToUpper.Trim = "SUPERVISOR" Then
            gp_SetColorScheme(sender, True, False, False, False, 10, 0)
        Else
            gp_SetColorScheme(sender, True, False, False, True, 10, 0)
        End If



        lo_NoncustomBand = e.Layout.Bands(0)

        lo_NoncustomBand.Columns("ModuleID").Hidden = True
        lo_NoncustomBand.Columns("EmployeeID").Hidden = True

        lo_NoncustomBand.Columns("ModuleName").Width = 200
        lo_NoncustomBand.Columns("ModuleName").Header.Caption = "Module Name"
        lo_NoncustomBand.Columns("ModuleName").CellClickAction = CellClickAction.RowSelect

        lo_NoncustomBand.Columns("AccessLevel").Width = 50
        lo_NoncustomBand.Columns("AccessLevel").Header.Caption = "Rights"
        If cmbEmpId.Text.ToUpper.Trim = "SUPERVISOR" Then
            lo_NoncustomBand.Columns("AccessLevel").CellClickAction = CellClickAction.RowSelect
        Else
            lo_NoncustomBand.Columns("AccessLevel").CellClickAction = CellClickAction.Edit
        End If
        lo_NoncustomBand.Override.AllowDelete = DefaultableBoolean.False
        lo_NoncustomBand = Nothing

        ' Commits a cell as soon as its value changes or the grid loses focus, so AfterCellUpdate
        ' rewrites Settings right after each tick.
        gridMod.UpdateMode = UpdateMode.OnCellChangeOrLostFocus
        gridMod.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortSingle
    End Sub

    ''' <summary>
    ''' Sets up the description grid so that Rights is the only column the user changes: the first
    ''' column is hidden and Access Name can be activated but not edited.
    ''' </summary>
    Private Sub gridDescription_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridDescription.InitializeLayout
        Dim lo_Band As Infragistics.Win.UltraWinGrid.UltraGridBand
        lo_Band = e.Layout.Bands(0)
        lo_Band.Columns(0).Hidden = True

        lo_Band.Columns("AccessName").CellActivation = Activation.ActivateOnly
        lo_Band.Columns("AccessName").Width = 200
        lo_Band.Columns("AccessName").Header.Caption = "Access Name"

        lo_Band.Columns("AccessLevel").Header.Caption = "Rights"

        lo_Band.Override.AllowDelete = DefaultableBoolean.False
        lo_Band.Override.HeaderClickAction = HeaderClickAction.Select
        lo_Band = Nothing
        gp_SetColorScheme(sender, True, False, False, True, 10, 0)
        e.Layout.Bands(0).Override.HeaderClickAction = HeaderClickAction.Select
    End Sub

    ''' <summary>
    ''' Writes one description-row right into the Settings of the module that is active in gridMod.
    ''' The field index is the description row's index, moved past the leading fields only when
    ''' ModuleID 0 is selected (fi_SelectedRowIndex). Example: for an ordinary user with module 0
    ''' selected, row 4 goes to field 6; with module 5 selected, row 4 goes to field 4.
    ''' </summary>
    Private Sub gridDescription_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridDescription.AfterCellUpdate

        Dim lda_RowModule() As DataRow, liS_Temp() As String, liS_SaveStr As String
        Dim liI_TotalRows As Integer, liI_SettingsColumnCount As Integer, liI_NoncustomVariableCount As Integer
        Dim liI_SettValue As Integer, liI_J As Integer
        Dim liS_ModuleID As Short

        Try

            liS_ModuleID = e.Cell.Row.Index
            liI_TotalRows = gridDescription.Rows.Count
            If fi_SelectedRowIndex = 0 Then

                If cmbEmpId.Text.ToUpper = "SUPERVISOR" Then

                    liI_NoncustomVariableCount = 3
                    liS_ModuleID = liS_ModuleID + 3
                Else

                    liI_NoncustomVariableCount = 2
                    liS_ModuleID = liS_ModuleID + 2

                End If
            Else

                liI_NoncustomVariableCount = 0

            End If


            ' ModuleID is taken from the active gridMod row. A null ActiveRow throws
            ' and is passed to the exception handler.
            lda_RowModule = f_dsSecurity.Tables(0).Select("ModuleID=" & gridMod.ActiveRow.Cells("ModuleID").Value)
            If lda_RowModule.Length > 0 Then
                liS_Temp = Split(lda_RowModule(0).Item("Settings"), "|")
                liI_SettingsColumnCount = liS_Temp.Length

                ' Sizes the string to the description row count plus the shift, giving one field
                ' per description row (plus the leading fields for ModuleID 0). Shorter strings
                ' are padded with "1", as in gridMod_AfterCellUpdate.
                If liI_SettingsColumnCount - 1 < liI_TotalRows + liI_NoncustomVariableCount Then
                    ReDim Preserve liS_Temp(liI_TotalRows + liI_NoncustomVariableCount)
                    For liI_J = liI_SettingsColumnCount - 1 To liI_TotalRows + liI_NoncustomVariableCount - 1
                        liS_Temp(liI_J) = "1"
                    Next
                End If
                ' Same Boolean-to-number step as in gridMod: a ticked cell stores 1 and an
                ' unticked one stores 0.
                liI_SettValue = e.Cell.Value * -1


                liS_Temp(liS_ModuleID) = liI_SettValue

                For liI_J = 0 To liI_TotalRows + liI_NoncustomVariableCount - 1
                    liS_SaveStr = liS_SaveStr & liS_Temp(liI_J) & "|"
                Next

                lda_RowModule(0).BeginEdit()
                lda_RowModule(0).Item("Settings") = liS_SaveStr
                lda_RowModule(0).EndEdit()

                ' After an edit to ModuleID 0, and only while fi_AllClicked is False, the parent
                ' node is rebuilt with gridMod painting suspended between BeginUpdate and
                ' EndUpdate.
                If f_dsSecurity.HasChanges() Then
                    If gridMod.ActiveRow.Cells("ModuleID").Value = 0 And fi_AllClicked = False Then
                        gridMod.BeginUpdate()
                        fp_PopulateParentNode(cmbEmpId.Text, True)
                        gridMod.EndUpdate()
                    End If
                End If

            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            lda_RowModule = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Runs when a module row becomes active. It locks or unlocks editing from that row's Rights
    ''' value, records its ModuleID for gridDescription_AfterCellUpdate, and reloads the description
    ''' grid.
    ''' </summary>
    Private Sub gridMod_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridMod.AfterRowActivate
        Dim lb_DescriptionVisible As Boolean
        Dim lStr_EmployeeID As String
        Try


            If cmbEmpId.SelectedRow Is Nothing Then
                lStr_EmployeeID = cmbEmpId.Text.Trim
            Else
                lStr_EmployeeID = cmbEmpId.SelectedRow.Cells("EmployeeID").Text.Trim
            End If
            ' Converts the Rights cell text to Boolean. Text that cannot convert throws, and the
            ' catch below only shows the stack trace.
            lb_DescriptionVisible = gridMod.ActiveRow.Cells("AccessLevel").Text.Trim

            Me.Label5.Text = "Description (" & gridMod.ActiveRow.Cells("ModuleName").Text.Trim & ")"


            ' A module whose Rights value is False locks both grids, so its description rights
            ' stay fixed until the module itself is granted.
            If lb_DescriptionVisible = False Then
                gridDescription.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
                gridMod.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
            Else
                gridDescription.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True
                gridMod.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True

                If cmbEmpId.Text <> "SUPERVISOR" Then
                    TB.Tools.Item("kSelectAll").SharedProps.Enabled = True
                    TB.Tools.Item("kUnSelect").SharedProps.Enabled = True

                End If
            End If

            ' Must be set before any description edit, because that handler chooses the field
            ' offset from this value.
            fi_SelectedRowIndex = gridMod.ActiveRow.Cells("ModuleID").Value

            fp_FloodGridDescription(fi_SelectedRowIndex)


        Catch ex As Exception
            MessageBox.Show(ex.StackTrace)
        End Try
        ' Sits outside the Try block, so the description grid is rebound to RightsTable even when
        ' the steps above failed.
        gridDescription.DataSource = f_dsCommon.Tables("RightsTable")
    End Sub


    ''' <summary>
    ''' Loads the expanded module's check states. If loading throws, fb_CheckChange goes back to its
    ''' value from before the expand, so a failed load does not count as a user change.
    ''' </summary>
    Private Sub trvSecurity_AfterExpand(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles trvSecurity.AfterExpand
        Dim lb_Chk As Boolean = fb_CheckChange
        Try
            fp_FillNode(e.TreeNode)
        Catch ex As Exception
            fb_CheckChange = lb_Chk
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Collapsing a module node saves its check states into Settings, which makes expand and
    ''' collapse the load and save cycle of the tree. Nothing is saved when no employee is chosen.
    ''' </summary>
    Private Sub trvSecurity_AfterCollapse(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles trvSecurity.AfterCollapse
        If cmbEmpId.Text = "" Then Return
        Try
            fp_SaveTreeData(e.TreeNode)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Ticking or clearing a module-level node cascades to its children, while an indeterminate
    ''' state leaves them as they are. Any check change sets fb_CheckChange and selects the node.
    ''' </summary>
    Private Sub trvSecurity_AfterCheck(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles trvSecurity.AfterCheck
        If e.TreeNode.Level = 1 Then
            Dim g_count As Integer
            If e.TreeNode.CheckedState = System.Windows.Forms.CheckState.Checked Then
                For g_count = 0 To e.TreeNode.Nodes.Count - 1
                    e.TreeNode.Nodes(g_count).CheckedState = System.Windows.Forms.CheckState.Checked
                Next
            ElseIf e.TreeNode.CheckedState = System.Windows.Forms.CheckState.Unchecked Then
                For g_count = 0 To e.TreeNode.Nodes.Count - 1
                    e.TreeNode.Nodes(g_count).CheckedState = System.Windows.Forms.CheckState.Unchecked
                Next
            End If
        End If
        fb_CheckChange = True
        e.TreeNode.Selected = True
    End Sub

    ''' <summary>
    ''' Copies a module's Settings fields into the check states of a level 1 node's children. The
    ''' row is found by the node's index, so tree order must match ModuleID. The loops stop at
    ''' Length - 2 because the last split element is the empty tail after the final pipe.
    ''' </summary>
    Private Sub fp_FillNode(ByVal trvNode As UltraTreeNode)

        Dim lb_Chk As Boolean
        Dim lda_RowModule() As DataRow
        Dim RowCount As Integer
        Dim lisS_Settings As String
        Dim lisS_Temp() As String

        ' Setting CheckedState below can raise AfterCheck, which sets fb_CheckChange to True. The
        ' saved value is restored at the end so that loading is not taken as an edit.
        lb_Chk = fb_CheckChange

        With trvNode

            If .Level = 1 Then
                lda_RowModule = f_dsSecurity.Tables("Security").Select("ModuleID = " & trvNode.Index)
                If lda_RowModule.Length = 0 Then Exit Sub
                lisS_Settings = lda_RowModule(0).Item("Settings")

                lisS_Temp = Split(lisS_Settings, "|")

                If trvNode.Index > 0 Then
                    For RowCount = 0 To lisS_Temp.Length - 2
                        trvNode.Nodes(RowCount).CheckedState = lisS_Temp(RowCount)
                    Next
                Else
                    ' In the ModuleID 0 row the children start after the password field, and for
                    ' SUPERVISOR also after the security-on flag. Example: ordinary user "pw|1|0|"
                    ' splits to four elements, and fields 1 and 2 fill children 0 and 1.
                    If cmbEmpId.Text.ToUpper = "SUPERVISOR" Then
                        For RowCount = 2 To lisS_Temp.Length - 2
                            trvNode.Nodes(RowCount - 2).CheckedState = lisS_Temp(RowCount)
                        Next
                    Else
                        For RowCount = 1 To lisS_Temp.Length - 2
                            trvNode.Nodes(RowCount - 1).CheckedState = lisS_Temp(RowCount)
                        Next
                    End If
                End If
            End If

        End With

        If lb_Chk Then
            fb_CheckChange = True
        Else
            fb_CheckChange = False
        End If
    End Sub

    ''' <summary>
    ''' Works as the inverse of fp_FillNode. It builds one pipe-ended field per child of a level 1
    ''' node and stores the result in the row whose ModuleID equals the node index. For ModuleID 0
    ''' it first writes the encrypted txtPwd text and, for SUPERVISOR, the chkSecurityOn state,
    ''' matching the offsets fp_FillNode reads.
    ''' </summary>
    Private Sub fp_SaveTreeData(ByVal trvNode As UltraTreeNode)
        Dim lda_Row() As DataRow
        Dim liI_Cnt As Integer
        Dim lisS_SaveStr As String
        If cmbEmpId.Text = "" Then
            MessageBox.Show("Please Select an Employee")
            Exit Sub
        End If

        Try

            With trvNode
                If .Level = 1 Then

                    If .Index = 0 Then
                        ' all branch
                        lisS_SaveStr = DoEncrypt(txtPwd.Text.Trim) & "|"

                        If cmbEmpId.Text.ToUpper = "SUPERVISOR" Then
                            lisS_SaveStr = lisS_SaveStr & Me.chkSecurityOn.CheckState & "|"

                            For liI_Cnt = 0 To .Nodes.Count - 1
                                lisS_SaveStr = lisS_SaveStr & .Nodes(liI_Cnt).CheckedState & "|"
                            Next
                        Else
                            For liI_Cnt = 0 To .Nodes.Count - 1
                                lisS_SaveStr = lisS_SaveStr & .Nodes(liI_Cnt).CheckedState & "|"
                            Next
                        End If
                    Else
                        For liI_Cnt = 0 To .Nodes.Count - 1
                            lisS_SaveStr = lisS_SaveStr & .Nodes(liI_Cnt).CheckedState & "|"
                        Next
                    End If


                    lda_Row = f_dsSecurity.Tables("Security").Select("ModuleID = " & .Index)
                    ' If no row matches, lda_Row(0) throws, the shared handler reports it and the
                    ' row is left unchanged.
                    lda_Row(0).BeginEdit()
                    lda_Row(0).Item("Settings") = lisS_SaveStr
                    lda_Row(0).EndEdit()
                    ' The dirty flag is cleared only once the node's states are stored.
                    fb_CheckChange = False

                End If
            End With

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            lda_Row = Nothing
        End Try


    End Sub
    ''' <summary>
    ''' Closes the form. When the gi_SecuritySec(1) permission is set and changes are pending, it
    ''' asks first; on Yes it accepts the changes, logs them and calls setSettings. The form closes
    ''' whatever the answer.
    ''' </summary>
    Private Sub cmdClose_Click()
        Try
            If gi_SecuritySec(1) = 1 Then
                If f_dsSecurity.HasChanges() Then

                    If MessageBox.Show("Do you want to Save Changes", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        f_dsSecurity.Tables("Security").AcceptChanges()
                        ' The log line is a series of ~ separated fields with a Chr(246) marker
                        ' between them: user, section, action, then the message.
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Security~" & Chr(246) & "~Modify~" & Chr(246) & "~ Security Modified for user " & cmbEmpId.Text.Trim)
                        setSettings()
                    End If
                End If
            End If


            Me.Close()

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    Private Sub cmdPwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPwd.Click
        If cmbEmpId.Text.Trim.ToUpper = "SUPERVISOR" Then fp_changePassword(True) Else fp_changePassword(False)

    End Sub
    ''' <summary>
    ''' Changes the selected employee's password once both entries match. For SUPERVISOR the whole
    ''' ModuleID 0 string is rebuilt; for others only field 0 is replaced. The table goes to the
    ''' database only with the gi_SecuritySec(2) permission; otherwise the edited row stays changed
    ''' in memory.
    ''' </summary>
    Private Sub fp_changePassword(ByVal isSup As Boolean)
        Dim lS_UserPwd As String = ""
        Dim lS_UserPwd2 As String = ""
        Dim lS_Modstr As String = ""
        Dim lRow() As DataRow
        Try


            lS_UserPwd = txtPwd.Text.Trim
            lS_UserPwd2 = txtPwd2.Text.Trim

            ' On a mismatch the retype box is cleared and the first box's text is selected for
            ' re-entry. No row is changed.
            If lS_UserPwd <> lS_UserPwd2 Then
                lS_Modstr = "ReType password does not match the actual password. Please enter the password again."
                MessageBox.Show(lS_Modstr, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPwd2.Text = ""
                txtPwd.Focus()
                txtPwd.SelectionStart = 0
                txtPwd.SelectionLength = txtPwd.Text.Length
                Return
            End If

            If isSup = True Then
                lRow = f_dsSecurity.Tables("Security").Select("EmployeeID='" & "SUPERVISOR" & "' and " & "ModuleID=0")
                If (lRow.Length > 0) Then
                    Dim lSts As String = DoEncrypt(lS_UserPwd) & "|"
                    If (chkSecurityOn.Checked = True) Then
                        lSts = lSts & "1|"
                    Else
                        lSts = lSts & "0|"
                    End If
                    ' The loop appends before it tests and exits once the counter passes 46, so it
                    ' appends 47 "1" fields. With the password and the flag that makes 49 fields,
                    ' the length gridMod pads SUPERVISOR to.
                    Dim liT_cnt As Int16 = 0
                    While (True)
                        lSts = lSts & "1|" 'Default
                        liT_cnt += 1
                        If (liT_cnt > 46) Then Exit While
                    End While
                    lRow(0).BeginEdit()
                    lRow(0).Item("Settings") = lSts
                    lRow(0).EndEdit()
                End If
            Else
                Dim lstrPwdMain As String = cmbEmpId.Text.Trim.ToUpper

                ' Matches the employee ID upper-cased and trimmed. Single quotes are doubled so
                ' that the Select filter expression stays valid.
                lRow = f_dsSecurity.Tables("Security").Select("EmployeeID='" & lstrPwdMain.Replace("'", "''") & "' and " & "ModuleID=0")
                If (lRow.Length > 0) Then
                    Dim j As String = lRow(0).Item("Settings")
                    Dim paid() As String = j.Split("|")
                    If paid.Length > 0 Then
                        paid(0) = DoEncrypt(lS_UserPwd)
                        j = String.Empty
                        For p As Integer = 0 To paid.Length - 1
                            ' Stops at the first empty field. This drops the empty tail after the
                            ' trailing pipe, and an empty inner field also drops every field after
                            ' it.
                            If paid(p) = "" Then Exit For
                            j = j + paid(p) & "|"
                        Next
                        lRow(0).BeginEdit()
                        lRow(0).Item("Settings") = j
                        lRow(0).EndEdit()
                    End If
                End If
            End If
            lS_Modstr = "Password changed successfully!"
            If gi_SecuritySec(2) = 1 Then
                ' The data adapter sends the pending row changes of the Security table to the
                ' database.
                f_daSecurity.Update(f_dsSecurity.Tables("Security"))

                gp_ShowConfirmMessage(lS_Modstr, True)
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Security~" & Chr(246) & "~Modify~" & Chr(246) & "~ Password Changed for" & cmbEmpId.Text.Trim)
            Else
                lS_Modstr = "You do not have permission to change the password!"
                MessageBox.Show(lS_Modstr, "Failure!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Shows modules whose Rights value equals 0 (which includes False) in red and all others in
    ''' black.
    ''' </summary>
    Private Sub gridMod_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridMod.InitializeRow
        If e.Row.Cells("AccessLevel").Value = 0 Then
            e.Row.CellAppearance.ForeColor = Color.Red
        Else
            e.Row.CellAppearance.ForeColor = Color.Black
        End If
    End Sub

#End Region
End Class
