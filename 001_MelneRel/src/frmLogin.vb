''' <summary>
''' The login asked for when security is on (gp_SecurityCheck) or from File, Login. checkLogin
''' compares the password with the user's Main security row; a wrong one is refused and asked for
''' again, Cancel leaves LoginSucess False.
''' </summary>
Public Class frmLogin

    Private fb_LoginSucess As Boolean = False

    Public ReadOnly Property LoginSucess() As Boolean
        Get
            Return fb_LoginSucess
        End Get
    End Property

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim ls_UserID As String = txtUserID.Text.Trim
        Dim ls_Settings As String = ""
        Dim ls_Err As String = ""

        ' checkLogin refuses a user without a Main security row silently, so that case is told here.
        If ls_UserID = "" OrElse gf_getSecuritySettings(gi_module_main, ls_UserID, ls_Settings, ls_Err) <> 0 Then
            MessageBox.Show("You have entered an invalid User ID or " & vbCrLf & "password. Please re-enter your information," & vbCrLf & "or contact your System Administrator.", "Login Failed!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtUserID.Focus()
            Exit Sub
        End If

        If Not checkLogin(ls_UserID, txtPassword.Text.Trim) Then
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If

        If ls_UserID.ToUpper = "SUPERVISOR" Then ls_UserID = "SUPERVISOR"
        gs_UserID = ls_UserID
        gf_UserLog(gs_UserID, "LOGON")
        fb_LoginSucess = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        fb_LoginSucess = False
        Me.Close()
    End Sub

End Class
