''' <summary>
''' Tells of an available update (txtMessage, the text gp_GetUpdates composes) with a link to the
''' log of changes (lblLink.Tag) and offers to download it.
''' The maker's update server can't be had here. gf_StandInURL is a plain stand-in for it: every
''' address on that server is answered from a folder on this machine, the one the setting
''' BQ90\GENERAL\UpdateFolder names (by default "Updates" beside the program), so nothing leaves
''' the machine. The folder's BQ2008Updates_97.txt says which version is the latest.
''' </summary>
Partial Public Class frmUpdate
    Inherits System.Windows.Forms.Form

    Private Const cs_UpdateServer As String = "http://updates.example/"

    ''' <summary>
    ''' The address to ask instead of pURL: a file of the update folder for an address on the
    ''' update server, e.g. ".../UserService/BQ2008Updates_97.txt" gives "file:///.../BQ2008Updates_97.txt".
    ''' Any other address is returned unchanged.
    ''' </summary>
    Public Shared Function gf_StandInURL(ByVal pURL As String) As String
        If pURL Is Nothing OrElse Not pURL.StartsWith(cs_UpdateServer, StringComparison.OrdinalIgnoreCase) Then Return pURL
        Dim lsFolder As String = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "UpdateFolder", "").Trim
        If lsFolder = "" Then lsFolder = System.IO.Path.Combine(AppPath & "", "Updates")
        lsFolder = lsFolder.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        Dim lsFile As String = pURL.Substring(pURL.LastIndexOf("/") + 1)
        Return New Uri(System.IO.Path.GetFullPath(System.IO.Path.Combine(lsFolder, lsFile))).AbsoluteUri
    End Function

    Private Sub lblLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        Try
            If CStr(lblLink.Tag & "") <> "" Then System.Diagnostics.Process.Start(gf_StandInURL(CStr(lblLink.Tag)))
        Catch ex As Exception
            MessageBox.Show("The log of changes could not be opened.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Me.Close()
        gp_GetUpdates(False)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
