' Plain stand-in of the internet credit-card gateway that the card processing library charges cards
' through and downloads the merchant account's payments from. No gateway is reached from here: every
' charge is declined and the account has no payments to download.

Public Class PaymentReceived
    Public ClientID As String
    Public Amount As Decimal
    Public PaidOn As Date
    Public Reference As String
End Class

Public Class Gateway
    Private ReadOnly ms_Account As String

    Public Sub New(ByVal merchantAccount As String, ByVal password As String, ByVal email As String)
        ms_Account = merchantAccount
    End Sub

    ''' <summary>Charges the card; True and the transaction reference when approved. The stand-in declines.</summary>
    Public Function Charge(ByVal cardNumber As String, ByVal expires As String, ByVal securityCode As String, ByVal nameOnCard As String, ByVal amount As Decimal, ByRef reference As String, ByRef message As String) As Boolean
        reference = ""
        message = "Declined: the card was not authorised by the gateway."
        Return False
    End Function

    ''' <summary>The payments the merchant account received since the date. The stand-in has none.</summary>
    Public Function Payments(ByVal since As Date) As List(Of PaymentReceived)
        Return New List(Of PaymentReceived)
    End Function
End Class
