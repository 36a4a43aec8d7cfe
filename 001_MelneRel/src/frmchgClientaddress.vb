Imports System.Data.OleDb
''' <summary>
''' Changes the address of one client (ClientID), for the screen that opened it (CalledFrom).
''' </summary>
Partial Public Class frmchgClientaddress
    Inherits System.Windows.Forms.Form

    ''' <summary>The screens that open the address change.</summary>
    Public Enum FormName
        MANUALINVOICE
    End Enum

    Private Shared m_vb6FormDefInstance As frmchgClientaddress
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Must be set by the opener before the form loads; Load reads the client with this value as
    ''' its only query parameter.
    ''' </summary>
    Public ClientID As String = ""
    Public CalledFrom As FormName
    Private dsClient As New DataSet()
    Private fo_CmdBuilder As OleDbCommandBuilder

    ''' <summary>
    ''' Gives one shared form. A new one is created when none exists or the last one was disposed.
    ''' </summary>
    Public Shared Property DefInstance() As frmchgClientaddress
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmchgClientaddress()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmchgClientaddress)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>Reads the client's address into the boxes.</summary>
    Private Sub frmchgClientaddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If gs_Client_CusLabels(0) IsNot Nothing AndAlso gs_Client_CusLabels(0).Trim <> "" Then Me.Text = "Change " & gs_Client_CusLabels(0) & " Address"
            gp_cnGlobal(True)
            OleDbSelectCommand1.Connection = cnGlobal
            OleDbSelectCommand1.Parameters.Clear()
            ' The parameter list is cleared first, so the one "?" of the select gets only this
            ' form's ClientID.
            OleDbSelectCommand1.Parameters.AddWithValue("@ClientID", ClientID)
            ' The command builder writes the UPDATE used by OleDbDataAdapter1.Update in
            ' cmdSave_Click from the adapter's select.
            fo_CmdBuilder = New OleDbCommandBuilder(OleDbDataAdapter1)
            OleDbDataAdapter1.Fill(dsClient, "Client")
            ' With no client found, the boxes stay unbound and Save is disabled, so only Cancel
            ' closes the form.
            If dsClient.Tables("Client").Rows.Count = 0 Then
                cmdSave.Enabled = False
                Exit Sub
            End If
            Dim dt As DataTable = dsClient.Tables("Client")
            ' Each box is bound to the table, so they all show and edit the first row.
            mdlScreenTools.gp_Bind(txtCompany, "Text", dt, "ClientCompany")
            mdlScreenTools.gp_Bind(txtStreet, "Text", dt, "ClientStreet")
            mdlScreenTools.gp_Bind(txtStreet2, "Text", dt, "ClientStreet2")
            mdlScreenTools.gp_Bind(txtCity, "Text", dt, "ClientCity")
            mdlScreenTools.gp_Bind(txtState, "Text", dt, "ClientState")
            mdlScreenTools.gp_Bind(txtZip, "Text", dt, "ClientZip")
            mdlScreenTools.gp_Bind(txtCountry, "Text", dt, "ClientCountry")
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Ending the edit pushes the value still being typed into the row. Without it,
            ' HasChanges could miss the last edit and it would not be saved.
            Me.BindingContext(dsClient.Tables("Client")).EndCurrentEdit()
            If dsClient.HasChanges Then
                ' LastUpdated is stamped in UTC only when something changed, and it becomes part
                ' of the same update.
                dsClient.Tables("Client").Rows(0)("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                OleDbDataAdapter1.Update(dsClient.Tables("Client"))
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client~" & Chr(246) & "~Modify~" & Chr(246) & "~" & ClientID)
                gp_ShowConfirmMessage("Data Updated Successfully!", True)
            End If
            ' The form closes after a save or when nothing changed; if the update throws, the
            ' handler reports it and the form stays open.
            Me.Close()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
