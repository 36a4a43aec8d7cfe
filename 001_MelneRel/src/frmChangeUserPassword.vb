' Lets the signed-in user change their password. On load it reads the user's stored security
' setting and splits it at the first "|" into the encrypted password and the remaining settings,
' keeping both in fields. The change tool checks the typed current password against the decrypted
' stored one and checks that the new entry matches its retype. It then writes the newly encrypted
' password, rejoined with the kept remainder, to SecurityTable. The toolbar's docked position and
' usage tracking are restored or started on load and saved or ended on close.
Imports System.Data.OleDb
Public Class frmChangeUserPassword

#Region " Declarations "

    ''' <summary>
    ''' Encrypted current password, the part before the first "|". It is set to empty when the
    ''' security lookup returns nonzero.
    ''' </summary>
    Private strOldPassword As String
    ''' <summary>
    ''' Everything after the first "|", written back unchanged after the new password. It stays
    ''' Nothing when there is no "|" or nothing follows it.
    ''' </summary>
    Private RestSettings As String

#End Region

#Region " Ultratoolbar "
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kHelp" 'Help
                Try
                    Call gp_ShowHelp(ModuleEnum.alMenuChangePassword, Me)
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False, True)
                End Try
            Case "kClose" 'Close
                Me.Close()
            Case "kChangePassword" 'Change
                Call lp_ChangePassword()
        End Select

    End Sub
#End Region

#Region " Form events "

    Private Sub frmChangeUserPassword_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' save the docked position
        gf_SaveRegSetting("BQ90", Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        gp_ResetStatusbar()

        ' Ends the tracking started at the end of the load handler.
        If Not (objBQInstrumentGlobal Is Nothing) Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)

    End Sub

    Private Sub frmChangeUserPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strTemp As String
        Dim lngResult As Integer
        Dim intPos As Integer
        Dim intEmployee As Integer
        Dim strPassword As String

        Try

            ' set toolbar docked position
            If gf_GetRegSetting("BQ90", Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
            End If

            Me.txtUserID.Text = gs_UserID

            intEmployee = 0
            ' A nonzero result means no stored setting was read.
            lngResult = gf_getSecuritySettings(intEmployee, gs_UserID, strPassword, strTemp)

            If lngResult <> 0 Then
                strOldPassword = ""
            Else
                intPos = strPassword.IndexOf("|")

                ' Example: "ABC|X1" gives intPos 3 and a trimmed length of 6, which is greater
                ' than 4, so RestSettings becomes "X1". With "ABC|", the length 4 is not greater
                ' than 4, so RestSettings is left unset.
                If intPos <> -1 AndAlso strPassword.Trim.Length > (intPos + 1) Then
                    RestSettings = strPassword.Substring(intPos + 1)
                End If

                If intPos <> -1 Then
                    strOldPassword = strPassword.Substring(0, intPos)
                Else
                    strOldPassword = strPassword
                End If
            End If

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

        If Not (objBQInstrumentGlobal Is Nothing) Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)

    End Sub

#End Region

#Region " Subroutines "

    Private Sub lp_ChangePassword()

        'change the password
        Dim cmCommand As OleDbCommand
        Dim sSavePassword As String
        Dim sSql As String

        Try

            ' Both sides are trimmed and upper-cased, so case and surrounding spaces are ignored.
            If DoDecrypt(strOldPassword).Trim.ToUpper <> Me.txtOldPassword.Text.Trim.ToUpper Then
                MessageBox.Show("You did not enter the correct current password.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.txtOldPassword.Text = ""
                Me.txtOldPassword.Focus()
                Exit Sub
            End If

            If Me.txtNewPassword.Text.Trim.ToUpper <> Me.txtReType.Text.Trim.ToUpper Then
                MessageBox.Show("Retype password does not match the new password. Please enter the password again.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtNewPassword.Text = ""
                Me.txtReType.Text = ""
                Me.txtReType.Focus()
                Exit Sub
            End If

            ' The previous check already made both values equal after trimming, so they are blank
            ' together or not at all.
            If (Me.txtNewPassword.Text.Trim = "") And (Me.txtReType.Text.Trim = "") Then
                MessageBox.Show("Password can not be blank.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtNewPassword.Focus()
                Exit Sub
            Else
                ' The password is stored upper-cased, matching the upper-case comparison made on
                ' the next change.
                sSavePassword = DoEncrypt(Me.txtNewPassword.Text.Trim.ToUpper) & "|" & RestSettings
            End If

            gp_cnGlobal(True)
            ' OleDb parameters bind by position, so the AddWithValue calls must follow the order
            ' of the "?" markers.
            sSql = "UPDATE SecurityTable SET Settings=?" & _
                    " WHERE ModuleID=0 AND EmployeeID=?;"

            cmCommand = New OleDbCommand(sSql, cnGlobal)
            cmCommand.Parameters.AddWithValue("@Settings", sSavePassword)
            cmCommand.Parameters.AddWithValue("@EmployeeID", If(gs_UserID, String.Empty))
            cmCommand.ExecuteNonQuery()

            gp_ShowConfirmMessage("Password changed successfully!", True)
            WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Security~" & Chr(246) & "~Modify~" & Chr(246) & "~ Password Changed for" & gs_UserID)
            Me.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

#End Region

End Class
