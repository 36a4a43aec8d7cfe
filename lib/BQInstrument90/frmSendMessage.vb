''' <summary>
''' Asks the user whether to send an error's details to the maker, and posts them to the maker's
''' error page (SetBQEServerAddress) when the user agrees.
''' </summary>
Public Class frmSendMessage
    Inherits Form

    Private ms_ServerAddress As String = ""
    Friend txtDetails As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
    ''' <summary>
    ''' DialogResult OK closes the dialog and makes ShowDialog return OK, the only case in which the
    ''' report is posted.
    ''' </summary>
    Friend WithEvents cmdSend As New Button With {.Text = "&Send", .DialogResult = DialogResult.OK}
    Friend WithEvents cmdDontSend As New Button With {.Text = "&Don't Send", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Set this before SendErrorsToBQE, which shows the dialog.
    ''' </summary>
    Public WriteOnly Property SetBQEServerAddress() As String
        Set(ByVal value As String)
            ms_ServerAddress = value
        End Set
    End Property

    Public Sub New()
        Text = "Send Error Report"
        ClientSize = New Size(460, 260)
        StartPosition = FormStartPosition.CenterScreen
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 38}
        buttons.Controls.AddRange(New Control() {cmdDontSend, cmdSend})
        ' The Fill box is added first, so the label and the button panel dock to their edges and
        ' the box takes the space between them.
        Controls.Add(txtDetails)
        Controls.Add(New Label With {.Text = "An error occurred. Send these details to technical support?", .Dock = DockStyle.Top, .Height = 24})
        Controls.Add(buttons)
        AcceptButton = cmdSend
        CancelButton = cmdDontSend
    End Sub

    ''' <summary>The error (its number, text and place, or the exception) and the product code.</summary>
    Public Sub SendErrorsToBQE(ByVal errorNumber As String, ByVal errorText As String, ByVal procedureName As String, ByVal productCode As String, ByVal ex As Exception)
        ' One dictionary feeds both the text the user reads and the post, so what is shown is what
        ' is sent. An exception's message and full text replace errorText.
        Dim fields As New Dictionary(Of String, String) From {
            {"Product", productCode}, {"Procedure", procedureName},
            {"ErrorNumber", errorNumber}, {"ErrorText", If(ex Is Nothing, errorText, ex.Message)},
            {"Details", If(ex Is Nothing, "", ex.ToString)}, {"OS", Environment.OSVersion.ToString}}
        Dim lines As New List(Of String)
        For Each kv As KeyValuePair(Of String, String) In fields
            lines.Add(kv.Key & ": " & kv.Value)
        Next
        txtDetails.Text = String.Join(vbCrLf, lines.ToArray)
        ' Nothing is posted unless SetBQEServerAddress got a non-empty address, even when the user
        ' chose Send.
        If ShowDialog() = DialogResult.OK AndAlso ms_ServerAddress <> "" Then
            VendorServer.ServerFolder.Post(ms_ServerAddress, fields)
        End If
    End Sub
End Class
