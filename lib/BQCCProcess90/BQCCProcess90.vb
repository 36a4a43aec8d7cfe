Imports System.Data.OleDb

''' <summary>
''' Credit card processing with the merchant account set in the program's settings: ProcessCreditCard
''' opens the card form, DownloadPayments records the payments the account received.
''' </summary>
Public Class BQCCProcess90
    ''' <summary>Payment method code of a card payment (the payment screen's "Credit Card").</summary>
    Friend Const CardPayMethod As String = "7"

    Public Property ConnectionString As String = ""
    Public Property DataProvider As String = ""
    Public Property MerchantAccountNo As String = ""
    Public Property MerchantAccountPwd As String = ""
    Public Property MerchantAccountEmail As String = ""
    Public Property HelpFilePath As String = ""
    Public Property UserID As String = ""

    Friend Function Gateway() As CardGateway.Gateway
        Return New CardGateway.Gateway(MerchantAccountNo, MerchantAccountPwd, MerchantAccountEmail)
    End Function

    ''' <summary>Opens the card form, filled with what the caller knows (each may be empty).</summary>
    Public Sub ProcessCreditCard(ByVal clientID As String, ByVal invoiceNumber As String, ByVal amount As String, ByVal nameOnCard As String, ByVal memo As String)
        Using f As New frmCCProcess(Me)
            f.cmbClient.Text = clientID
            f.txtInvoice.Text = invoiceNumber
            f.txtAmount.Text = amount
            f.txtName.Text = nameOnCard
            f.txtMemo.Text = memo
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>Records a payment received for a client (PayRef: the gateway's reference).</summary>
    Friend Sub RecordPayment(ByVal clientID As String, ByVal amount As Decimal, ByVal paidOn As Date, ByVal reference As String, ByVal memo As String)
        Using cn As New OleDbConnection(ConnectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("INSERT INTO Payment (PayID, ClientID, PayDate, PayAmt, PayMethod, PayRef, PayMemo, PayRetainer, PayEnteredBy, LastUpdated) VALUES (?, ?, ?, ?, ?, ?, ?, 0, ?, ?)", cn)
            cmd.Parameters.AddWithValue("@PayID", Guid.NewGuid)
            cmd.Parameters.AddWithValue("@ClientID", clientID)
            cmd.Parameters.AddWithValue("@PayDate", paidOn.Date)
            cmd.Parameters.AddWithValue("@PayAmt", amount)
            cmd.Parameters.AddWithValue("@PayMethod", CardPayMethod)
            cmd.Parameters.AddWithValue("@PayRef", Left(reference, 60))
            cmd.Parameters.AddWithValue("@PayMemo", Left(memo, 60))
            cmd.Parameters.AddWithValue("@PayEnteredBy", UserID)
            cmd.Parameters.AddWithValue("@LastUpdated", Now)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Records the account's payments that are not recorded yet (by their reference) and says how many.</summary>
    Public Sub DownloadPayments()
        Dim li_Count As Integer = 0
        For Each p As CardGateway.PaymentReceived In Gateway().Payments(Today.AddYears(-1))
            Using cn As New OleDbConnection(ConnectionString)
                cn.Open()
                Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM Payment WHERE PayRef = ? AND PayMethod = ?", cn)
                cmd.Parameters.AddWithValue("@PayRef", p.Reference)
                cmd.Parameters.AddWithValue("@PayMethod", CardPayMethod)
                If CInt(cmd.ExecuteScalar()) > 0 Then Continue For
            End Using
            RecordPayment(p.ClientID, p.Amount, p.PaidOn, p.Reference, "Card payment")
            li_Count += 1
        Next
        MessageBox.Show(If(li_Count = 0, "There are no new card payments to download.", li_Count & " card payment(s) downloaded."), "Download Card Payments", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
