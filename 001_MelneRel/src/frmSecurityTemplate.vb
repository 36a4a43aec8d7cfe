Imports System.Data.OleDb
''' <summary>
''' Security templates: named sets of module rights (EmpSecurityTemplate rows) that the security
''' screen applies to its user (SelectedUser), or makes from that user's rights. SelectedAction
''' tells the security screen what was done: 1 = a template was applied (it then reloads the
''' user's rights), 2 = the user's rights were kept as a template, 0 = nothing.
''' </summary>
Partial Public Class frmSecurityTemplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown in txtUser on load. Apply and Save As need its trimmed value to be non-empty, but the
    ''' SQL receives the value untrimmed.
    ''' </summary>
    Public SelectedUser As String = ""
    Public SelectedAction As Integer

    Private Sub frmSecurityTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtUser.Text = SelectedUser
            fp_FillTemplates()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub fp_FillTemplates()
        gp_cnGlobal(True)
        cmbTemplate.Items.Clear()
        ' A template is stored as one row per module, so DISTINCT reduces it to one entry per
        ' name. The name checks in fp_Apply and fp_SaveAs compare against this list, so it is
        ' refilled after every change.
        For Each dr As DataRow In gf_GetDataTable("SELECT DISTINCT SettingName FROM EmpSecurityTemplate ORDER BY SettingName", cnGlobal).Rows
            cmbTemplate.Items.Add(CStr(dr("SettingName")))
        Next
    End Sub

    Private Function ff_Execute(ByVal pSQL As String, ByVal ParamArray pValues() As Object) As Integer
        Using cmd As New OleDbCommand(pSQL, cnGlobal)
            For Each loValue As Object In pValues
                cmd.Parameters.AddWithValue("@P" & cmd.Parameters.Count, loValue)
            Next
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>Gives the user the rights of the chosen template, module by module.</summary>
    Friend Function fp_Apply() As Boolean
        Dim lsTemplate As String = cmbTemplate.Text.Trim
        If SelectedUser.Trim = "" Or lsTemplate = "" Then
            MessageBox.Show("Please select a user and a template.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' Items holds strings, so this is an exact, case-sensitive match against the loaded names.
        If Not cmbTemplate.Items.Contains(lsTemplate) Then
            MessageBox.Show("There is no template named " & lsTemplate & ".", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Try
            gp_cnGlobal(True)
            ' Only modules the template covers are cleared first, so the insert below leaves one
            ' row per module. For example, a user with modules A, B, C given a template with B, D
            ' ends with A and C untouched, plus the template's B and D.
            ff_Execute("DELETE FROM SecurityTable WHERE EmployeeID = ? AND ModuleID IN (SELECT ModuleID FROM EmpSecurityTemplate WHERE SettingName = ?)", SelectedUser, lsTemplate)
            ff_Execute("INSERT INTO SecurityTable (EmployeeID, ModuleID, Settings) SELECT ?, ModuleID, Settings FROM EmpSecurityTemplate WHERE SettingName = ?", SelectedUser, lsTemplate)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Security~" & Chr(246) & "~Template~" & Chr(246) & "~" & SelectedUser & " " & lsTemplate)
            SelectedAction = 1
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    ''' <summary>Keeps the user's present rights as the template of the typed name.</summary>
    Friend Function fp_SaveAs() As Boolean
        Dim lsTemplate As String = cmbTemplate.Text.Trim
        If SelectedUser.Trim = "" Or lsTemplate = "" Then
            MessageBox.Show("Please enter a name for the template.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' The prompt appears only when the name is already listed. Answering No leaves everything
        ' unchanged.
        If cmbTemplate.Items.Contains(lsTemplate) AndAlso MessageBox.Show("Replace the template " & lsTemplate & "?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Return False
        Try
            gp_cnGlobal(True)
            ' Delete-then-insert replaces the whole template. If the user has no SecurityTable
            ' rows, nothing is inserted, and the name drops out of the list on refill.
            ff_Execute("DELETE FROM EmpSecurityTemplate WHERE SettingName = ?", lsTemplate)
            ff_Execute("INSERT INTO EmpSecurityTemplate (ModuleID, SettingName, Settings) SELECT ModuleID, ?, Settings FROM SecurityTable WHERE EmployeeID = ?", lsTemplate, SelectedUser)
            ' Keeps 1 if a template was already applied in this session, so the security screen
            ' still reloads the user's rights.
            If SelectedAction = 0 Then SelectedAction = 2
            fp_FillTemplates()
            ' Refilling clears the list, so the saved name is put back in the box.
            cmbTemplate.Text = lsTemplate
            Return True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kApply"
                ' The form closes only when Apply succeeds. A failed check or error leaves it open
                ' for another try.
                If fp_Apply() Then Me.Close()
            Case "kSaveAs"
                If fp_SaveAs() Then gp_ShowConfirmMessage("Template saved.", True)
            Case "kDelete"
                If cmbTemplate.Text.Trim = "" Then Exit Sub
                If MessageBox.Show("Delete the template " & cmbTemplate.Text.Trim & "?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
                gp_cnGlobal(True)
                ' Removes every row with that name. A name with no rows deletes nothing, and the
                ' list is refilled and the box cleared either way.
                ff_Execute("DELETE FROM EmpSecurityTemplate WHERE SettingName = ?", cmbTemplate.Text.Trim)
                fp_FillTemplates()
                cmbTemplate.Text = ""
            Case "kClose"
                Me.Close()
        End Select
    End Sub

End Class
