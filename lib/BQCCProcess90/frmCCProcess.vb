Imports System.Data.OleDb

''' <summary>The card form: client, amount and card; Process charges the card and records the payment when it is approved.</summary>
Public Class frmCCProcess
    Inherits Form

    Private ReadOnly mo_Process As BQCCProcess90
    ''' <summary>
    ''' The caller fills these before ShowDialog. cmbClient's text must still match one of the
    ''' loaded clients exactly for Process to go on.
    ''' </summary>
    Friend cmbClient As New ComboBox With {.Width = 220}
    Friend txtInvoice As New TextBox With {.Width = 220}
    Friend txtAmount As New TextBox With {.Width = 120}
    Friend txtName As New TextBox With {.Width = 220}
    ''' <summary>
    ''' MaxLength counts spaces and dashes too; Process strips them before checking for at least 12
    ''' digits.
    ''' </summary>
    Friend txtCardNumber As New TextBox With {.Name = "txtCardNumber", .Width = 220, .MaxLength = 19}
    Friend txtExpires As New TextBox With {.Name = "txtExpires", .Width = 70, .MaxLength = 5}
    Friend txtCode As New TextBox With {.Width = 50, .MaxLength = 4, .UseSystemPasswordChar = True}
    Friend txtMemo As New TextBox With {.Width = 220}
    Friend WithEvents cmdProcess As New Button With {.Text = "&Process"}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}

    Friend Sub New(ByVal process As BQCCProcess90)
        mo_Process = process
        Text = "Process Credit Card"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(400, 320)
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
        ' Labels and controls alternate, and the loop takes them in pairs into the two grid
        ' columns. Each pair becomes one row (i = 0 gives "Client" and cmbClient), so the array
        ' must keep an even length.
        Dim rows() As Object = {"Client", cmbClient, "Invoice", txtInvoice, "Amount", txtAmount, "Name on card", txtName, "Card number", txtCardNumber, "Expires (MM/YY)", txtExpires, "Security code", txtCode, "Memo", txtMemo}
        For i As Integer = 0 To rows.Length - 1 Step 2
            grid.Controls.Add(New Label With {.Text = CStr(rows(i)), .AutoSize = True, .Anchor = AnchorStyles.Left})
            grid.Controls.Add(CType(rows(i + 1), Control))
        Next
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 38}
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdProcess})
        Controls.Add(grid)
        Controls.Add(buttons)
        CancelButton = cmdCancel
        ' The client list is read once, when the form is built: only active clients, by their
        ' ClientID.
        Using cn As New OleDbConnection(process.ConnectionString)
            cn.Open()
            Using rd As OleDbDataReader = New OleDbCommand("SELECT ClientID FROM Client WHERE Status = 'Active' ORDER BY ClientID", cn).ExecuteReader()
                While rd.Read()
                    cmbClient.Items.Add(rd.GetString(0))
                End While
            End Using
        End Using
    End Sub

    Private Sub cmdProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProcess.Click
        Dim ls_Card As String = txtCardNumber.Text.Replace(" ", "").Replace("-", "")
        Dim ls_Problem As String = ""
        ' The checks run in order and only the first failure is reported. Items.Contains compares
        ' the typed text exactly, case included.
        If Not cmbClient.Items.Contains(cmbClient.Text) Then
            ls_Problem = "Please choose the client."
        ElseIf Not IsNumeric(txtAmount.Text) OrElse CDec(txtAmount.Text) <= 0 Then
            ls_Problem = "Please enter the amount to charge."
        ElseIf ls_Card.Length < 12 OrElse Not IsNumeric(ls_Card) Then
            ls_Problem = "Please enter the card number."
        ElseIf Not System.Text.RegularExpressions.Regex.IsMatch(txtExpires.Text, "^(0[1-9]|1[0-2])/\d\d$") Then
            ls_Problem = "Please enter the card's expiry date as MM/YY."
        End If
        If ls_Problem <> "" Then
            MessageBox.Show(ls_Problem, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim ls_Ref As String = "", ls_Message As String = ""
        ' ls_Ref becomes the payment's PayRef, which DownloadPayments checks, so a charge the
        ' gateway lists again under that reference is not recorded twice. ls_Message is shown only
        ' when Charge returns False.
        If mo_Process.Gateway().Charge(ls_Card, txtExpires.Text, txtCode.Text, txtName.Text, CDec(txtAmount.Text), ls_Ref, ls_Message) Then
            ' The payment is recorded with today's date. An empty memo becomes "Card payment" plus
            ' the invoice number.
            mo_Process.RecordPayment(cmbClient.Text, CDec(txtAmount.Text), Today, ls_Ref, If(txtMemo.Text = "", "Card payment " & txtInvoice.Text, txtMemo.Text))
            MessageBox.Show("The card was charged and the payment recorded.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' ShowDialog returns OK. After a decline the form stays open so the user can correct
            ' the card.
            DialogResult = DialogResult.OK
            Close()
        Else
            MessageBox.Show(ls_Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
End Class
