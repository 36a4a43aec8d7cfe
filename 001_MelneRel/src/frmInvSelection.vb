''' <summary>
''' Picks an invoice template: the report files of the invoice folders of the report folder,
''' given as "folder\file" as the invoice settings keep them. The one named in
''' gs_DefaultSelectedReport starts selected. OK leaves the choice in SelectedReport; on closing,
''' the calling screen (strCallingForm) is enabled again and reads it.
''' </summary>
Partial Public Class frmInvSelection
    Inherits System.Windows.Forms.Form

    Public SelectedReport As Object
    Public strCallingForm As String = ""

    Private Sub frmInvSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If System.IO.Directory.Exists(gs_ReportDir) Then
                For Each lsFolder As String In System.IO.Directory.GetDirectories(gs_ReportDir)
                    Dim lsFolderName As String = System.IO.Path.GetFileName(lsFolder)
                    If lsFolderName.IndexOf("Invoice", StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
                    For Each lsFile As String In System.IO.Directory.GetFiles(lsFolder)
                        Dim lsExt As String = System.IO.Path.GetExtension(lsFile).ToLower
                        If lsExt = ".rpt" Or lsExt = ".rpc" Then lstReports.Items.Add(lsFolderName & "\" & System.IO.Path.GetFileName(lsFile))
                    Next
                Next
            End If
            For i As Integer = 0 To lstReports.Items.Count - 1
                If String.Compare(CStr(lstReports.Items(i)).Substring(CStr(lstReports.Items(i)).IndexOf("\") + 1), gs_DefaultSelectedReport & "", True) = 0 Then
                    lstReports.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lstReports.DoubleClick
        If lstReports.SelectedItem Is Nothing Then Exit Sub
        SelectedReport = lstReports.SelectedItem
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        SelectedReport = Nothing
        Me.Close()
    End Sub

    Private Sub frmInvSelection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If strCallingForm = "SETTINGS" Then frmSettings.DefInstance.Enabled = True
    End Sub

End Class
