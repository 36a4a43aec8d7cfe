Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmSecurity
    Inherits System.Windows.Forms.Form

    ''' <summary>The employee whose SecurityTable rows are loaded in f_dsSecurity.</summary>
    Private fs_LoadedEmp As String = ""

#Region "Loading"
    ''' <summary>
    ''' Sets the screen up: the permission check, the tables behind the module and rights grids,
    ''' the employee, view, group, title and department lists, and the custom labels. The
    ''' employee's rights are loaded by frmSecurity_Load through cmbEmpId_AfterCloseUp.
    ''' </summary>
    Private Sub fp_FormLoad()
        fbAllowRead = True
        ' Read access starts allowed and is withdrawn only here: security on, a user other than
        ' SUPERVISOR, and a first gi_SecuritySec entry of 0. That exit comes before the Try, so
        ' none of the setup below runs and the Finally that clears fb_formLoading is not reached.
        If gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso CDbl(gi_SecuritySec(0)) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Exit Sub
        End If
        Try
            ' The four security commands are bound to cnGlobal right after gp_cnGlobal(True), so
            ' they all share that one connection.
            gp_cnGlobal(True)
            f_cmdSecuritySel.Connection = cnGlobal
            f_cmdSecurityIns.Connection = cnGlobal
            f_cmdSecurityUpd.Connection = cnGlobal
            f_cmdSecurityDel.Connection = cnGlobal
            ' The single ? placeholder is filled by position in cmbEmpId_AfterCloseUp through
            ' Parameters(0). Rows come back ordered by ModuleID.
            f_cmdSecuritySel.CommandText = "SELECT EmployeeID, ModuleID, Settings FROM SecurityTable WHERE EmployeeID = ? ORDER BY ModuleID"
            ' Clearing before adding leaves exactly one parameter, which is the index-0 slot that
            ' cmbEmpId_AfterCloseUp sets.
            f_cmdSecuritySel.Parameters.Clear()
            f_cmdSecuritySel.Parameters.Add(New OleDbParameter("EmployeeID", OleDbType.VarWChar, 65))

            gp_SetTabs(TabControl1)

            ' Column order must match the positional Rows.Add in fp_PopulateParentNode: ModuleID,
            ' ModuleName, EmployeeID, AccessLevel.
            ModuleTable.Columns.Add("ModuleID", GetType(Short))
            ModuleTable.Columns.Add("ModuleName", GetType(String))
            ModuleTable.Columns.Add("EmployeeID", GetType(String))
            ModuleTable.Columns.Add("AccessLevel", GetType(Boolean))
            ' Column order must match the positional Rows.Add in fp_FloodGridDescription: ID,
            ' AccessName, AccessLevel.
            RightsTable.Columns.Add("ID", GetType(Short))
            RightsTable.Columns.Add("AccessName", GetType(String))
            RightsTable.Columns.Add("AccessLevel", GetType(Boolean))
            f_dsCommon.Tables.Add(ModuleTable)
            f_dsCommon.Tables.Add(RightsTable)
            gridMod.DataSource = ModuleTable
            gridDescription.DataSource = RightsTable

            ' The fourth view is the custom employee label plus "s", e.g. "Employee" gives
            ' "Employees". The saved view, or "All" by default, is set before the employee list is
            ' filled.
            cmbView.DataSource = New String() {"All", "BillQuick Users", "Vendors", gs_Employee_CusLabels(0) & "s"}
            cmbView.Text = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "cmbView", "All")
            fp_FillEmployeeCombo()
            fp_FloodEmpGroupCombo()
            ' Title and department lists hold distinct non-empty values, which fp_CopySettings
            ' later matches against EmpTitle and EmpDepartment.
            cmbApplyTitle.DataSource = gf_GetDataTable("SELECT DISTINCT EmpTitle FROM Employee WHERE EmpTitle IS NOT NULL AND EmpTitle <> '' ORDER BY EmpTitle;", cnGlobal)
            CmbApplyDept.DataSource = gf_GetDataTable("SELECT DISTINCT EmpDepartment FROM Employee WHERE EmpDepartment IS NOT NULL AND EmpDepartment <> '' ORDER BY EmpDepartment;", cnGlobal)
            fp_ApplyCustomLabels()

            ' Only SUPERVISOR turns security on or off.
            chkSecurityOn.Checked = gb_SecurityOn
            chkSecurityOn.Enabled = (gs_UserID.ToUpper = "SUPERVISOR")
            ' Update is allowed when security is off, when the user is SUPERVISOR, or when the
            ' second gi_SecuritySec entry is 1. For example, with security on and that entry 0, a
            ' non-SUPERVISOR user gets no save tools, and cmdUpdate_Click, fp_SetAllRights and
            ' both save prompts refuse as well.
            fb_AllowUpdate = Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" OrElse CDbl(gi_SecuritySec(1)) = 1
            TB.Tools("kSave").SharedProps.Enabled = fb_AllowUpdate
            cmdSave.Enabled = fb_AllowUpdate
            fp_HideCopyControls("")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' Cleared even when setup throws, so the cmbView handlers stop ignoring events once
            ' loading ends.
            fb_formLoading = False
        End Try
    End Sub

    Private Function fp_PopulateEmpCombo() As Boolean
        fp_FillEmployeeCombo()
        ' Always returns True, whatever the fill does.
        Return True
    End Function

    Private Function fp_FloodEmpGroupCombo() As Boolean
        ' A NULL IsInActive counts as active; only -1 hides a group. The list displays EGID, which
        ' fp_CopySettings uses as the group key.
        cmbApplyEmpGrp.DataSource = gf_GetDataTable("SELECT EGID, EGName FROM EmployeeGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY EGID;", cnGlobal)
        Return True
    End Function

    ''' <summary>
    ''' Loads the chosen employee's SecurityTable rows. A module with no row gets its hidden
    ''' defaults, as the program applies at login, so saving stores a full set.
    ''' </summary>
    Private Sub cmbEmpId_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpId.AfterCloseUp
        Dim ls_Emp As String = cmbEmpId.Text.Trim
        ' Empty text leaves the previously loaded employee and grids as they were.
        If ls_Emp = "" Then Exit Sub
        Try
            ' The prompt appears only when switching away from a different loaded employee with
            ' unsaved changes and update rights. Yes writes the old employee's rows before they
            ' are cleared; No lets the Clear below drop them.
            If fs_LoadedEmp <> "" AndAlso fs_LoadedEmp <> ls_Emp AndAlso f_dsSecurity.HasChanges() AndAlso fb_AllowUpdate Then
                If MessageBox.Show("Do you want to Save Changes", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    setSettings()
                End If
            End If
            Cursor.Current = Cursors.WaitCursor
            f_cmdSecuritySel.Parameters(0).Value = ls_Emp
            ' Fill adds to an existing table, so the old employee's rows are removed first. On the
            ' first call the table does not exist yet, and Fill creates it.
            If f_dsSecurity.Tables("Security") IsNot Nothing Then f_dsSecurity.Tables("Security").Clear()
            f_daSecurity.Fill(f_dsSecurity, "Security")
            With f_dsSecurity.Tables("Security")
                For li_Module As Integer = 0 To BQ_NUM_MODULES - 1
                    ' A default row is added for each module from 0 to BQ_NUM_MODULES - 1 that has
                    ' no stored row. For example, with modules 0 to 3 and stored rows for 0 and 2,
                    ' modules 1 and 3 get defaults, using profile "S" for SUPERVISOR and "H" for
                    ' everyone else.
                    If .Select("ModuleID=" & li_Module).Length = 0 Then
                        ' Values are positional in SELECT order: EmployeeID, ModuleID, Settings.
                        .Rows.Add(ls_Emp, li_Module, gf_getDefaultSecuritySettings(ls_Emp, IIf(ls_Emp.ToUpper = "SUPERVISOR", "S", "H"), li_Module))
                    End If
                Next
                ' Defaults are no change of the user's: the save writes every row, stored or not.
                .AcceptChanges()
            End With
            ' Set only after a successful load. The switch prompt compares against it, and
            ' setSettings and fp_CopySettings use it as the source employee.
            fs_LoadedEmp = ls_Emp

            ' The password is the first field of module 0.
            Dim lo_Main() As DataRow = f_dsSecurity.Tables("Security").Select("ModuleID=0")
            ' The default-row loop guarantees a module-0 row, so lo_Main(0) exists. Appending ""
            ' turns a null Settings into "". For example, "abc|1|0" yields the stored password
            ' text "abc".
            Dim ls_Pwd As String = CStr(lo_Main(0).Item("Settings") & "").Split("|"c)(0)
            ' An empty field is shown as empty instead of being passed to DoDecrypt.
            txtPwd.Text = If(ls_Pwd = "", "", DoDecrypt(ls_Pwd))
            ' Both password boxes start equal, so the loaded password counts as confirmed.
            txtPwd2.Text = txtPwd.Text

            ' Painting is suspended while ModuleTable is rebuilt. pKeepRow is False, so the first
            ' module row is activated next.
            gridMod.BeginUpdate()
            fp_PopulateParentNode(ls_Emp, False)
            gridMod.EndUpdate()
            If gridMod.Rows.Count > 0 Then
                gridMod.Rows(0).Selected = True
                gridMod.ActiveRow = gridMod.Rows(0)
            End If
            ' Only module nodes that are currently expanded under the root are refilled with the
            ' new employee's settings.
            For li_Node As Integer = 0 To trvSecurity.Nodes(0).Nodes.Count - 1
                If trvSecurity.Nodes(0).Nodes(li_Node).Expanded Then fp_FillNode(trvSecurity.Nodes(0).Nodes(li_Node))
            Next
            ' A fresh load has no tree edits, so cmdUpdate_Click skips copying the tree back until
            ' this flag is set again.
            fb_CheckChange = False
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Module and rights grids"
    ''' <summary>
    ''' The field of module 0's Settings that holds module pModule's access: after the password,
    ''' and for SUPERVISOR after the security-on flag.
    ''' </summary>
    Private Function fp_MainOffset() As Integer
        ' The result comes from the combo text, not fs_LoadedEmp. For example, module 3's access
        ' is field 5 for SUPERVISOR and field 4 for everyone else.
        Return If(cmbEmpId.Text.Trim.ToUpper = "SUPERVISOR", 2, 1)
    End Function

    Private Function fp_Flag(ByVal pFields() As String, ByVal pIndex As Integer) As Boolean
        ' A missing or empty field counts as granted; only "0" denies. With fields {"pw","1","0"},
        ' index 2 gives False and index 5 gives True.
        If pIndex >= pFields.Length OrElse pFields(pIndex) = "" Then Return True
        Return pFields(pIndex) <> "0"
    End Function

    Private Function fp_Fields(ByVal pModuleID As Integer) As String()
        Dim lo_Row() As DataRow = f_dsSecurity.Tables("Security").Select("ModuleID=" & pModuleID)
        ' With no row the result is empty, so fp_Flag reports every right as granted.
        If lo_Row.Length = 0 Then Return New String() {}
        Return CStr(lo_Row(0).Item("Settings") & "").Split("|"c)
    End Function

    ''' <summary>
    ''' Lists every module of the security tree with the employee's access to it, read from module
    ''' 0's Settings. pKeepRow keeps the module row that is active.
    ''' </summary>
    Private Sub fp_PopulateParentNode(ByVal pEmployeeID As String, ByVal pKeepRow As Boolean)
        Dim li_Active As Integer = -1
        ' The active ListIndex is remembered only when pKeepRow is set, and it is restored below
        ' only if it is still in range.
        If pKeepRow AndAlso gridMod.ActiveRow IsNot Nothing Then li_Active = gridMod.ActiveRow.ListIndex
        Dim ls_Main() As String = fp_Fields(gi_module_main)
        Dim li_Off As Integer = fp_MainOffset()
        ModuleTable.Rows.Clear()
        With trvSecurity.Nodes(0)
            ' One row is added per child of the root node, so tree order defines the module IDs.
            ' Each row's access is read from field li_Module + offset of the main module's
            ' Settings.
            For li_Module As Integer = 0 To .Nodes.Count - 1
                ModuleTable.Rows.Add(CShort(li_Module), .Nodes(li_Module).Text, pEmployeeID, fp_Flag(ls_Main, li_Module + li_Off))
            Next
        End With
        ' The rebuilt rows are marked Unchanged, so the rebuild itself never counts as an edit.
        ModuleTable.AcceptChanges()
        If li_Active >= 0 AndAlso li_Active < gridMod.Rows.Count Then gridMod.ActiveRow = gridMod.Rows(li_Active)
    End Sub

    ''' <summary>
    ''' Lists the rights of one module with the employee's setting of each. Module 0's first right
    ''' is the module list itself, so its list starts at the second.
    ''' </summary>
    Private Sub fp_FloodGridDescription(ByVal pModuleID As Integer)
        Dim ls_Fields() As String = fp_Fields(pModuleID)
        ' For the main module the first right node is skipped and IDs restart at 0. For a
        ' non-SUPERVISOR, node 1 gets ID 0 and reads field 2.
        Dim li_First As Integer = If(pModuleID = gi_module_main, 1, 0)
        Dim li_Off As Integer = If(pModuleID = gi_module_main, fp_MainOffset(), 0)
        RightsTable.Rows.Clear()
        ' The clear runs before this range check, so an out-of-range module leaves the rights grid
        ' empty.
        If pModuleID < 0 OrElse pModuleID >= trvSecurity.Nodes(0).Nodes.Count Then Exit Sub
        With trvSecurity.Nodes(0).Nodes(pModuleID)
            For li_Right As Integer = li_First To .Nodes.Count - 1
                RightsTable.Rows.Add(CShort(li_Right - li_First), .Nodes(li_Right).Text, fp_Flag(ls_Fields, li_Right + li_Off))
            Next
        End With
        RightsTable.AcceptChanges()
    End Sub

    ''' <summary>Sets every right of the active module to pValue.</summary>
    Private Sub fp_SetAllRights(ByVal pValue As Short)
        If gridMod.ActiveRow Is Nothing OrElse Not fb_AllowUpdate Then Exit Sub
        ' The grid value is converted to Short implicitly under Option Strict Off.
        Dim li_Module As Short = gridMod.ActiveRow.Cells("ModuleID").Value
        ' For the main module, row + offset + 1 is the same field fp_FloodGridDescription read for
        ' that row; for a non-SUPERVISOR, row 0 maps to field 2. For other modules the row index
        ' is used as it is.
        Dim li_Off As Integer = If(li_Module = gi_module_main, fp_MainOffset() + 1, 0)
        ' fi_AllClicked is raised only for the duration of this loop.
        fi_AllClicked = True
        For li_Row As Integer = 0 To RightsTable.Rows.Count - 1
            fp_SetSpecificSecurity(li_Module, li_Row + li_Off, pValue)
        Next
        fi_AllClicked = False
        ' The rights grid is rebuilt from the updated settings. Main-module fields also hold
        ' module access, so the module list is rebuilt too, keeping its active row.
        fp_FloodGridDescription(li_Module)
        If li_Module = gi_module_main Then fp_PopulateParentNode(cmbEmpId.Text, True)
    End Sub

    Private Sub cmdCheckAll_Click()
        ' fp_Flag reads any stored value other than "0" as granted, so 1 grants and 0 denies.
        fp_SetAllRights(1)
    End Sub

    Private Sub cmdUnCheck_Click()
        fp_SetAllRights(0)
    End Sub

    Private Sub gridDescription_InitializeRow(ByVal sender As Object, ByVal e As InitializeRowEventArgs) Handles gridDescription.InitializeRow
        ' A right that is not granted is shown in red, as in the module grid.
        If CBool(e.Row.Cells("AccessLevel").Value) Then
            e.Row.CellAppearance.ForeColor = Color.Black
        Else
            e.Row.CellAppearance.ForeColor = Color.Red
        End If
    End Sub

    Private Sub gridDescription_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridDescription.Error
        ' The grid's own error box is suppressed; a bad entry is simply not taken.
        e.Cancel = True
    End Sub
#End Region

#Region "Saving"
    ''' <summary>
    ''' Writes the loaded employee's Settings rows to SecurityTable. When that employee is the
    ''' user signed in, the new rights take effect at once.
    ''' </summary>
    Private Sub setSettings()
        Dim ls_Err As String = ""
        If f_dsSecurity.Tables("Security") Is Nothing Then Exit Sub
        For Each lo_Row As DataRow In f_dsSecurity.Tables("Security").Rows
            ' Fields of a Deleted row cannot be read, so such rows are passed over.
            If lo_Row.RowState = DataRowState.Deleted Then Continue For
            ' Every row is written, changed or not, including defaults added at load, so the
            ' employee ends with a full set.
            gf_setSecuritySettings(CInt(lo_Row("ModuleID")), CStr(lo_Row("EmployeeID")), CStr(lo_Row("Settings") & ""), ls_Err)
        Next
        ' Marking rows Unchanged makes HasChanges false, so the switch and close prompts stop
        ' asking.
        f_dsSecurity.Tables("Security").AcceptChanges()
        If fs_LoadedEmp.ToUpper = gs_UserID.ToUpper Then
            gp_fillSecurityArrays()
            gp_ModifyMainMenu()
        End If
    End Sub

    ''' <summary>
    ''' Saves the rights shown (tree edits included), the security-on switch, and, with Copy To
    ''' checked, copies them to the chosen employee, group, title or department.
    ''' </summary>
    Private Sub cmdUpdate_Click()
        If Not fb_AllowUpdate Then
            MessageBox.Show("You do not have permission to change security settings.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' With no employee chosen there is nothing to save.
        If cmbEmpId.Text.Trim = "" Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Leaving edit mode commits any cell still being edited into the grids' tables before
            ' the settings are written.
            gridMod.PerformAction(UltraGridAction.ExitEditMode)
            gridDescription.PerformAction(UltraGridAction.ExitEditMode)
            ' Tree edits are copied back only after a change was flagged, and only for expanded
            ' nodes, matching what a load refills.
            If fb_CheckChange Then
                For li_Node As Integer = 0 To trvSecurity.Nodes(0).Nodes.Count - 1
                    If trvSecurity.Nodes(0).Nodes(li_Node).Expanded Then fp_SaveTreeData(trvSecurity.Nodes(0).Nodes(li_Node))
                Next
            End If
            ' The loaded employee's rows are written before copying; fp_CopySettings copies from
            ' the same in-memory rows.
            setSettings()
            fp_SaveSecurityOn()
            If CType(TB.Tools("kCopyTo"), StateButtonTool).Checked Then fp_CopySettings()
            ' The log entry joins user, screen, action and message, with the same marker between
            ' each.
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Security~" & Chr(246) & "~Modify~" & Chr(246) & "~ Security Modified for user " & cmbEmpId.Text.Trim)
            gp_ShowConfirmMessage("Security settings saved.", True)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>The security-on switch is the second field of SUPERVISOR's module 0.</summary>
    Private Sub fp_SaveSecurityOn()
        ' Nothing happens unless SUPERVISOR is signed in and the checkbox differs from the current
        ' global flag.
        If gs_UserID.ToUpper <> "SUPERVISOR" OrElse chkSecurityOn.Checked = gb_SecurityOn Then Exit Sub
        Dim ls_Settings As String = ""
        Dim ls_Err As String = ""
        ' A non-zero return means the stored settings were not read, so SUPERVISOR's default main
        ' settings are used.
        If gf_getSecuritySettings(gi_module_main, "SUPERVISOR", ls_Settings, ls_Err) <> 0 Then ls_Settings = gf_getDefaultSecuritySettings("SUPERVISOR", "S", gi_module_main)
        Dim ls_Fields() As String = ls_Settings.Split("|"c)
        ' Short settings are padded so that index 1 exists; "pw" becomes {"pw", ""} and is then
        ' written as "pw|1".
        If ls_Fields.Length < 2 Then ReDim Preserve ls_Fields(1)
        ls_Fields(1) = If(chkSecurityOn.Checked, "1", "0")
        gf_setSecuritySettings(gi_module_main, "SUPERVISOR", String.Join("|", ls_Fields), ls_Err)
        ' The global flag follows the checkbox only after the write call.
        gb_SecurityOn = chkSecurityOn.Checked
    End Sub

    ''' <summary>
    ''' Copies the loaded employee's rights (and report security) to the employees chosen in the
    ''' copy panel; each keeps his own password.
    ''' </summary>
    Private Sub fp_CopySettings()
        Dim ls_SQL As String = ""
        Dim ls_Value As String = ""
        ' Only the first checked option is used. The group query matches the EGID shown in
        ' cmbApplyEmpGrp.
        If optApplyToEmp.Checked Then
            ls_SQL = "SELECT EmployeeID FROM Employee WHERE EmployeeID = ?" : ls_Value = cmbApplyEmp.Text.Trim
        ElseIf optApplyToGrp.Checked Then
            ls_SQL = "SELECT EmployeeID FROM EmployeeGroupDetail WHERE EGID = ?" : ls_Value = cmbApplyEmpGrp.Text.Trim
        ElseIf optApplyToTitle.Checked Then
            ls_SQL = "SELECT EmployeeID FROM Employee WHERE EmpTitle = ?" : ls_Value = cmbApplyTitle.Text.Trim
        ElseIf optApplyToDept.Checked Then
            ls_SQL = "SELECT EmployeeID FROM Employee WHERE EmpDepartment = ?" : ls_Value = CmbApplyDept.Text.Trim
        End If
        ' With no option checked or no value chosen, nothing is copied.
        If ls_SQL = "" OrElse ls_Value = "" Then Exit Sub

        Dim lo_Cmd As New OleDbCommand(ls_SQL, cnGlobal)
        ' OleDb fills ? placeholders by position, so the name "Value" plays no part in matching.
        lo_Cmd.Parameters.AddWithValue("Value", ls_Value)
        Dim lo_Targets As New DataTable
        Dim lo_Da As New OleDbDataAdapter(lo_Cmd)
        lo_Da.Fill(lo_Targets)
        Dim ls_Err As String = ""
        For Each lo_Target As DataRow In lo_Targets.Rows
            Dim ls_To As String = CStr(lo_Target(0))
            ' The source employee and SUPERVISOR are never overwritten; IDs are compared
            ' case-insensitively.
            If ls_To.ToUpper = fs_LoadedEmp.ToUpper OrElse ls_To.ToUpper = "SUPERVISOR" Then Continue For
            For Each lo_Row As DataRow In f_dsSecurity.Tables("Security").Rows
                Dim ls_Settings As String = CStr(lo_Row("Settings") & "")
                If CInt(lo_Row("ModuleID")) = gi_module_main Then
                    Dim ls_Own As String = ""
                    gf_getSecuritySettings(gi_module_main, ls_To, ls_Own, ls_Err)
                    ' The target keeps its own password and takes everything from the source's
                    ' first "|" onward. Source "abc|1|0|1" and target "xyz|1|1" give "xyz|1|0|1";
                    ' a target with nothing stored gives "|1|0|1".
                    ls_Settings = ls_Own.Split("|"c)(0) & ls_Settings.Substring(ls_Settings.IndexOf("|"c))
                End If
                gf_setSecuritySettings(CInt(lo_Row("ModuleID")), ls_To, ls_Settings, ls_Err)
            Next
            ' Report security is copied once per target, after all of its module rows.
            gf_CopyReportSecurity(fs_LoadedEmp, ls_To)
        Next
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The Save button and the toolbar both go through cmdUpdate_Click.
        cmdUpdate_Click()
    End Sub

    ''' <summary>Discards unsaved changes and reloads the employee's rights.</summary>
    Private Sub cmdReset_Click()
        ' Only edits are undone. Default rows added at load were already accepted, so they stay.
        If f_dsSecurity.Tables("Security") IsNot Nothing Then f_dsSecurity.Tables("Security").RejectChanges()
        ' Clearing the loaded ID makes the reload skip its save prompt, which needs a non-empty
        ' fs_LoadedEmp.
        fs_LoadedEmp = ""
        cmbEmpId_AfterCloseUp(cmbEmpId, EventArgs.Empty)
    End Sub

    Private Sub chkSecurityOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSecurityOn.Click
        If gs_UserID.ToUpper <> "SUPERVISOR" Then
            MessageBox.Show("Only the SUPERVISOR can turn security on or off.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The checkbox is put back to the current global flag.
            chkSecurityOn.Checked = gb_SecurityOn
            Exit Sub
        End If
        ' Only the toolbar save is enabled here; the flag is written by fp_SaveSecurityOn during a
        ' save.
        TB.Tools("kSave").SharedProps.Enabled = True
    End Sub
#End Region

#Region "Other commands"
    Private Sub cmdHelp_Click()
        gp_ShowHelp(143, Me)
    End Sub

    Private Sub cmdPrint_Click()
        Dim ls_Names(0) As String
        Dim ls_Values(0) As String
        Dim ls_Filter As String = ""
        ' Quotes are doubled, so O'Neil becomes 'O''Neil'. With no employee the filter stays
        ' empty.
        If cmbEmpId.Text.Trim <> "" Then ls_Filter = "{SecurityTable.EmployeeID} = '" & cmbEmpId.Text.Trim.Replace("'", "''") & "'"
        gp_PrintReport("PV", gs_ReportDir & "Security\Security(Details).rpt", ls_Filter, 0, ls_Names, ls_Values, "", False)
    End Sub

    Private Sub lnkReportSecurity_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReportSecurity.LinkClicked
        fp_ReportSecurity()
    End Sub

    ''' <summary>Opens the employee control screen, as the Settings menu does.</summary>
    Private Sub lnkEmployeeControl_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmployeeControl.LinkClicked
        With frmMain.DefInstance
            ' The Settings menu handler is called directly with a click built for this tool; if
            ' the tool is not found, nothing happens.
            Dim lt_Tool As ToolBase = .MainMenu.Tools.Item("mnuEmpControl")
            If Not lt_Tool Is Nothing Then .mnuSettings(.MainMenu, New ToolClickEventArgs(lt_Tool, Nothing))
        End With
    End Sub

    ''' <summary>
    ''' Turns employee control on for the loaded employee in one step: every "... for all ...
    ''' data" and "view all" right is cleared, so he sees only what he is linked to.
    ''' </summary>
    Private Sub lnkEmpControlOn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmpControlOn.LinkClicked
        ' Nothing is changed for an empty selection, for SUPERVISOR, or without update rights.
        If cmbEmpId.Text.Trim = "" OrElse cmbEmpId.Text.Trim.ToUpper = "SUPERVISOR" OrElse Not fb_AllowUpdate Then Exit Sub
        With trvSecurity.Nodes(0)
            ' Starting at 1 leaves the main module untouched. For other modules the node index
            ' equals the right's ID, as fp_FloodGridDescription numbers them.
            For li_Module As Integer = 1 To .Nodes.Count - 1
                For li_Right As Integer = 0 To .Nodes(li_Module).Nodes.Count - 1
                    Dim ls_Key As String = .Nodes(li_Module).Nodes(li_Right).Key & ""
                    ' Matching is case-sensitive on the node Key, e.g. a key containing "for all"
                    ' that ends in "data".
                    If (ls_Key.Contains("for all") AndAlso ls_Key.EndsWith("data")) OrElse ls_Key.StartsWith("Allow to view all") Then
                        fp_SetSpecificSecurity(li_Module, li_Right, 0)
                    End If
                Next
            Next
        End With
        ' Only the rights grid is refreshed, since module access lives in the main module, which
        ' this loop skips.
        If gridMod.ActiveRow IsNot Nothing Then fp_FloodGridDescription(gridMod.ActiveRow.Cells("ModuleID").Value)
        TB.Tools("kSave").SharedProps.Enabled = True
    End Sub

    Private Sub lnkHelpHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelpHowDoI.MouseDown
        ' The menu opens at a fixed offset of (3, 15) from the link's corner, and only on a right
        ' click.
        If e.Button = MouseButtons.Right Then cmHowDoI.Show(lnkHelpHowDoI, New Point(3, 15))
    End Sub
#End Region

#Region "Lists"
    Private Sub cmbView_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbView.AfterCloseUp
        ' Ignored during load, so setting the text in fp_FormLoad neither refills the list nor
        ' saves the view.
        If fb_formLoading Then Exit Sub
        fp_FillEmployeeCombo()
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "cmbView", cmbView.Text)
    End Sub

    Private Sub cmbView_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbView.TextChanged
        ' Typing refills the list only while the list is closed and a row matches; choosing from
        ' the open list is handled by AfterCloseUp.
        If fb_formLoading OrElse cmbView.IsDroppedDown Then Exit Sub
        If cmbView.SelectedRow IsNot Nothing Then fp_FillEmployeeCombo()
    End Sub

    Private Sub cmbEmpId_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpId.Enter
        ' Selecting all on entry lets typing replace the current ID.
        cmbEmpId.Textbox.SelectAll()
    End Sub

    Private Sub cmbEmpId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbEmpId.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter loads the typed employee as if the list had been closed.
            cmbEmpId_AfterCloseUp(cmbEmpId, EventArgs.Empty)
        Else
            gp_ddkeyup(e, sender, True)
        End If
    End Sub

    ''' <summary>The employee lists show ID and name; group, title and department lists their first column.</summary>
    Private Sub cmbLists_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles cmbEmpId.InitializeLayout, cmbApplyEmp.InitializeLayout, cmbApplyEmpGrp.InitializeLayout, cmbApplyTitle.InitializeLayout, CmbApplyDept.InitializeLayout, cmbView.InitializeLayout
        Dim lo_Combo As UltraCombo = CType(sender, UltraCombo)
        e.Layout.ScrollBounds = ScrollBounds.ScrollToLastItem
        With e.Layout.Bands(0)
            ' Employee lists are recognized by EMPLOYEEID as the first column with at least three
            ' columns; EmpFName and EmpLName are then expected to exist.
            If .Columns.Count >= 3 AndAlso .Columns(0).Key.ToUpper = "EMPLOYEEID" Then
                .Columns(0).Header.Caption = gs_Employee_CusLabels(0) & " ID"
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpLName").Header.Caption = "Last Name"
            End If
            If .Columns.Count > 0 Then
                ' The first column is both shown and returned, so the group combo's text is the
                ' EGID.
                lo_Combo.DisplayMember = .Columns(0).Key
                lo_Combo.ValueMember = .Columns(0).Key
            End If
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub
#End Region

#Region "Form events"
    Private Sub frmSecurity_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fp_AutoRefreshData()
    End Sub

    ''' <summary>Closing the window asks to save unsaved rights, as Close on the toolbar does.</summary>
    Private Sub frmSecurity_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The prompt appears only with update rights and pending changes. Yes saves, No closes
            ' without saving, and Cancel keeps the form open; after an error the close goes ahead.
            If fb_AllowUpdate AndAlso f_dsSecurity.HasChanges() Then
                Select Case MessageBox.Show("Do you want to Save Changes", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Case System.Windows.Forms.DialogResult.Yes
                        setSettings()
                    Case System.Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub frmSecurity_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The view is saved again on close, besides each change made through AfterCloseUp.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "cmbView", cmbView.Text)
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        m_vb6FormDefInstance = Nothing
    End Sub
#End Region

End Class
