Imports System.Data.OleDb
''' <summary>
''' Changes the status and the manager of the ticked clients at once.
''' </summary>
Partial Public Class frmClientBatchChange
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds each client's ID at the same index as its entry in lstClients, so a ticked index finds
    ''' its ID; both lists must be filled together.
    ''' </summary>
    Private fs_ClientIDs As New List(Of String)

    Private Sub frmClientBatchChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The custom client label is used in the title only when one is set.
        If gs_Client_CusLabels(0) IsNot Nothing AndAlso gs_Client_CusLabels(0).Trim <> "" Then Me.Text = gs_Client_CusLabels(0) & " Batch Change"
        Try
            gp_cnGlobal(True)
            lstClients.Items.Clear()
            fs_ClientIDs.Clear()
            For Each lRow As DataRow In gf_GetDataTable("SELECT ClientID, ClientCompany FROM Client ORDER BY ClientID", cnGlobal).Rows
                ' Appending "" turns a DBNull ID into an empty string.
                fs_ClientIDs.Add(lRow(0) & "")
                lstClients.Items.Add(lRow(0) & "  " & lRow(1))
            Next
            ' Only active employees whose IsSub is 0 or NULL can be chosen as manager.
            cmbManager.DataSource = gf_GetDataTable("SELECT EmployeeID FROM Employee WHERE Status = 'Active' AND (IsSub = 0 OR IsSub IS NULL) ORDER BY EmployeeID", cnGlobal)
            cmbManager.DisplayMember = "EmployeeID"
            cmbManager.ValueMember = "EmployeeID"
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Writes the ticked fields onto every ticked client.</summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        If lstClients.CheckedIndices.Count = 0 Then
            MessageBox.Show("Please select the " & gs_Client_CusLabels(0) & "s to change.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Stops when a ticked field has no value, or when neither field is ticked.
        If (chkStatus.Checked And cmbStatus.Text = "") Or (chkManager.Checked And cmbManager.Text = "") Or Not (chkStatus.Checked Or chkManager.Checked) Then
            MessageBox.Show("Please select the values to change.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' OleDb parameters are positional, so the SET parts are added in the same order as the
        ' parameters below. With only Status ticked the text is "Status = ?, LastUpdated = ?",
        ' then ClientID fills the WHERE.
        Dim lsSet As New List(Of String)
        If chkStatus.Checked Then lsSet.Add("Status = ?")
        If chkManager.Checked Then lsSet.Add("EmployeeID = ?")
        lsSet.Add("LastUpdated = ?")
        Try
            gp_cnGlobal(True)
            ' Each ticked client gets its own UPDATE. An exception stops the loop, and clients
            ' already updated keep their changes.
            For Each liIndex As Integer In lstClients.CheckedIndices
                Using cmd As New OleDbCommand("UPDATE Client SET " & String.Join(", ", lsSet.ToArray) & " WHERE ClientID = ?", cnGlobal)
                    If chkStatus.Checked Then cmd.Parameters.AddWithValue("@Status", cmbStatus.Text)
                    If chkManager.Checked Then cmd.Parameters.AddWithValue("@EmployeeID", cmbManager.Text)
                    ' LastUpdated is stored in UTC.
                    cmd.Parameters.AddWithValue("@LastUpdated", TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                    cmd.Parameters.AddWithValue("@ClientID", fs_ClientIDs(liIndex))
                    cmd.ExecuteNonQuery()
                End Using
                ' One audit line per client joins user, table, action and ID, with "~", Chr(246)
                ' and "~" between the fields.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client~" & Chr(246) & "~Modify~" & Chr(246) & "~" & fs_ClientIDs(liIndex))
            Next
            gp_ShowConfirmMessage("Changes applied successfully", True)
            ' The client screen shows the changes at once.
            If frmMain.DefInstance.IsLoaded("frmClient") Then frmClient.DefInstance.fp_PopulateGrid()
            ' The form closes only after every update succeeded; on an error it stays open.
            Me.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
