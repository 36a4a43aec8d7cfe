Imports BQMYOBIntegration90

' 002 keeps its connections in shared variables and shows modal windows on the test's thread: its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' A payment send refused for the missing deposit account, sent once the account is set.
Public Class PaymentRetryTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own harness, which Dispose
    ''' releases.
    ''' </summary>
    Private ReadOnly H As New Harness()

    Public Sub Dispose() Implements IDisposable.Dispose
        H.Dispose()
    End Sub

    <Fact>
    Public Sub SendPayments_RefusedForTheMissingDepositAccount_IsSentOnceItIsSet()
        H.SaveSettings()
        ' Kept in a variable because the payment row and the row applying it to the invoice both
        ' carry this ID.
        Dim sPayID As String = "{" & Guid.NewGuid().ToString() & "}"
        Harness.Exec(H.DataFile, "INSERT INTO Client (ClientID, ClientCompany, LastUpdated) VALUES ('ACME', 'Acme Pty', '2026-01-01 00:00:00')")
        Harness.Exec(H.DataFile, "INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, InvoiceDate, TransactionDate, TransactionInvNum, isDraft, ServiceAmt, LastUpdated) " &
                     "VALUES (@p0, 'ACME', 'ACME', '2026-03-02 00:00:00', '2026-03-02 00:00:00', '1001', 0, 100, '2026-03-02 00:00:00')", "{" & Guid.NewGuid().ToString() & "}")
        Harness.Exec(H.DataFile, "INSERT INTO Payment (PayID, ClientID, PayDate, PayAmt, PayMethod, PayMemo, PayRetainer, LastUpdated) " &
                     "VALUES (@p0, 'ACME', '2026-03-09 00:00:00', 40, '1', 'Part', 0, '2026-03-09 00:00:00')", sPayID)
        ' Applies the whole 40 paid to invoice 1001 through a TransactionTable row carrying the
        ' PayID; the final query expects one payment line with that amount and invoice number.
        Harness.Exec(H.DataFile, "INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, PayID, TransactionDate, TransactionInvNum, TransactionPayAmtApplied) " &
                     "VALUES (@p0, 'ACME', 'ACME', @p1, '2026-03-09 00:00:00', '1001', 40)", "{" & Guid.NewGuid().ToString() & "}", sPayID)
        ' No deposit account setting is stored yet, so this send must report the missing account
        ' and leave CustomerPayments empty.
        H.RunMYOB(True, "PAYMENT")
        Assert.Contains("You need to specify a Deposit Account For Transferring Payments in the Sync Settings Form!", H.Messages)
        Assert.Equal("0", Harness.Scalar(H.CompanyFile, "SELECT COUNT(*) FROM CustomerPayments"))

        ' Storing this setting is the only change before the second send, so the payment going
        ' through ties the refusal to that setting.
        Harness.Exec(H.DataFile, "INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('MYOB_PAYMENT_SEND_DEPOSIT_ACCOUNT', '11110')")
        H.RunMYOB(True, "PAYMENT")
        Assert.Equal("40.0|1001|1-1110", Harness.Scalar(H.CompanyFile, "SELECT l.AmountApplied || '|' || s.InvoiceNumber || '|' || a.AccountNumber FROM CustomerPaymentLines l " &
                                                       "JOIN Sales s ON s.SaleID = l.SaleID JOIN CustomerPayments p ON p.CustomerPaymentID = l.CustomerPaymentID JOIN Accounts a ON a.AccountID = p.DepositAccountID"))
        ' The data file holds one payment and the company file one customer payment, so both
        ' unfiltered queries return that pair; the company file's ID must be written back as
        ' MYOBLinkID.
        Assert.Equal(Harness.Scalar(H.CompanyFile, "SELECT CustomerPaymentID FROM CustomerPayments"), Harness.Scalar(H.DataFile, "SELECT MYOBLinkID FROM Payment"))
    End Sub
End Class
