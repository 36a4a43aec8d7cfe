Imports BQMYOBIntegration90

' 002's jobs as 001's MYOB menu runs them, on a new data file and a new MYOB
' stand-in company file.
Public Class MYOBSyncTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact and disposes it afterwards, so each
    ''' test gets its own Harness, data file and company file.
    ''' </summary>
    Private ReadOnly H As New Harness()

    Public Sub Dispose() Implements IDisposable.Dispose
        H.Dispose()
    End Sub

    Private Sub AddClient(sID As String, sCompany As String, Optional sLast As String = "", Optional sFirst As String = "")
        ' An empty company is stored as NULL, not as an empty string, so the client is known only
        ' by its last and first names. LastUpdated is fixed, so the date filters the jobs apply
        ' see the same value in every run.
        Harness.Exec(H.DataFile, "INSERT INTO Client (ClientID, ClientCompany, ClientLName, ClientFName, LastUpdated) VALUES (@p0, @p1, @p2, @p3, '2026-01-01 00:00:00')",
                     sID, If(sCompany = "", DBNull.Value, CObj(sCompany)), sLast, sFirst)
    End Sub

    Private Function Company(sSQL As String) As String
        Return Harness.Scalar(H.CompanyFile, sSQL)
    End Function

    Private Function Data(sSQL As String) As String
        Return Harness.Scalar(H.DataFile, sSQL)
    End Function

    Private Shared Function Ctl(Of T As Control)(f As Form, sName As String) As T
        ' Find searches nested controls too. Index 0 throws when no control has the name, which
        ' fails the test.
        Return CType(f.Controls.Find(sName, True)(0), T)
    End Function

    <Fact>
    Public Sub SyncSettings_ConnectToTheCompanyFileAndSave()
        ' This works the sync settings form as a user would. It opens the data file connection the
        ' form is given, types both paths, presses Load to connect, then Save on the toolbar, with
        ' every message box answered Yes.
        H.Answering(Sub()
                        BQMYOBMain.BQConnection = H.ConnectString
                        Dim MakeConn As New MakeConnections.clsConnection
                        Assert.True(MakeConn.OpenBQConnection(True))
                        Dim f As New BQSyncSettings.clsSyncSettings(BQMYOBMain.cnGlobal)
                        f.Show()
                        Ctl(Of TextBox)(f, "txtMYOBDB").Text = H.CompanyFile
                        Ctl(Of TextBox)(f, "txtMYOBApp").Text = H.AppFile
                        Ctl(Of Button)(f, "cmdLoad").PerformClick()
                        ' The Save button is the item keyed "Save" on the first ToolStrip found
                        ' under the name UltraToolbar1.
                        f.Controls.Find("UltraToolbar1", True).OfType(Of ToolStrip)().First().Items("Save").PerformClick()
                        f.Close()
                    End Sub)
        Assert.DoesNotContain(H.Messages, Function(m) m.Contains("Error"))
        Assert.Contains("Connection To MYOB Successful!", H.Messages)
        Assert.Contains("Sync Settings Saved Successfully!", H.Messages)
        Assert.Equal(H.CompanyFile, Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'MYOB_DBPath'"))
        ' The test expects the ODBC driver version found on connecting to be saved as well, not
        ' only the paths typed in.
        Assert.Equal("MYOB_ODBC_AU7", Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'MYOB_ODBCVer'"))
    End Sub

    <Fact>
    Public Sub SendClients_AddsCardsAndLinksThem_ASecondSendAddsNone()
        H.SaveSettings()
        AddClient("ACME", "Acme Pty")
        ' SMITH has no company, so the test expects a card for an individual, with LastName Smith,
        ' FirstName Jo and IsIndividual 'Y'. ACME should become a card named by its company, with
        ' CardIdentification equal to its ClientID.
        AddClient("SMITH", "", "Smith", "Jo")
        Assert.False(H.RunMYOB(True, "CLIENT"))
        Assert.Equal("2", Company("SELECT COUNT(*) FROM Customers"))
        ' The client's MYOBLinkID must hold the CustomerID MYOB gave the card.
        Assert.Equal(Company("SELECT CustomerID FROM Customers WHERE Name = 'Acme Pty' AND CardIdentification = 'ACME'"),
                     Data("SELECT MYOBLinkID FROM Client WHERE ClientID = 'ACME'"))
        Assert.Equal(Company("SELECT CustomerID FROM Customers WHERE LastName = 'Smith' AND FirstName = 'Jo' AND IsIndividual = 'Y'"),
                     Data("SELECT MYOBLinkID FROM Client WHERE ClientID = 'SMITH'"))
        H.RunMYOB(True, "CLIENT")
        ' Deleting MYOB_CLIENT_LASTSEND lets the third send consider every client again, not only
        ' those changed since the last send. A count still at 2 shows that linked clients are not
        ' added twice.
        Harness.Exec(H.DataFile, "DELETE FROM BQSTable WHERE ParamName = 'MYOB_CLIENT_LASTSEND'")
        H.RunMYOB(True, "CLIENT")
        Assert.Equal("2", Company("SELECT COUNT(*) FROM Customers"))
    End Sub

    <Fact>
    Public Sub SendInvoices_AddsTheSaleWithItsCustomerAndJob_ASecondSendAddsNone()
        H.SaveSettings()
        AddClient("ACME", "Acme Pty")
        Harness.Exec(H.DataFile, "INSERT INTO Project (ProjectID, ProjectName, ClientID) VALUES ('ACME-1', 'Fit-out', 'ACME')")
        ' The expected outstanding balance of 130 is ServiceAmt 100 + ServiceTaxAmt 10 + ExpAmt 20
        ' + ExpTaxAmt 0.
        Harness.Exec(H.DataFile, "INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, InvoiceDate, TransactionDate, TransactionInvNum, isDraft, " &
                     "ServiceAmt, ServiceTaxAmt, ExpAmt, ExpTaxAmt, MainServiceTaxAmt, MainExpenseTaxAmt, TransactionManInv, LastUpdated) " &
                     "VALUES (@p0, 'ACME', 'ACME-1', '2026-03-02 00:00:00', '2026-03-02 00:00:00', '1001', 0, 100, 10, 20, 0, 0, 0, 0, '2026-03-02 00:00:00')",
                     "{" & Guid.NewGuid().ToString() & "}")
        Assert.False(H.RunMYOB(True, "INVOICE"))
        Assert.Equal("1", Company("SELECT COUNT(*) FROM Sales"))
        Assert.Equal("130", Company("SELECT OutstandingBalance FROM Sales WHERE InvoiceNumber = '1001' AND InvoiceDate = '2026-03-02'"))
        ' The job must reach the sale through a sale line's JobID and belong to the customer card
        ' made for ACME.
        Assert.Equal("Fit-out", Company("SELECT j.JobName FROM Jobs j JOIN MiscSaleLines l ON l.JobID = j.JobID JOIN Customers c ON c.CustomerID = j.CustomerID WHERE c.Name = 'Acme Pty' LIMIT 1"))
        Assert.Equal(Company("SELECT SaleID FROM Sales"), Data("SELECT MYOBLinkID FROM TransactionTable WHERE TransactionInvNum = '1001'"))
        ' Sending the invoice should also link its client.
        Assert.NotEqual("", Data("SELECT MYOBLinkID FROM Client WHERE ClientID = 'ACME'"))
        ' With MYOB_INV_LASTSEND gone, the next send looks at the invoice again. Sales and
        ' Customers must both stay at 1.
        Harness.Exec(H.DataFile, "DELETE FROM BQSTable WHERE ParamName = 'MYOB_INV_LASTSEND'")
        H.RunMYOB(True, "INVOICE")
        Assert.Equal("1", Company("SELECT COUNT(*) FROM Sales"))
        Assert.Equal("1", Company("SELECT COUNT(*) FROM Customers"))
    End Sub

    <Fact>
    Public Sub GetCustomerJobAndPayment_BringsThemIntoTheDataFile()
        H.SaveSettings()
        ' The company file starts with no cards, so the test takes this card's record ID to be 1.
        ' The job, the payment and the expected MYOBLinkID values below all refer to 1.
        Harness.Exec(H.CompanyFile, "INSERT INTO Cards (CardTypeID, CardIdentification, Name, LastName) VALUES ('C', 'BRIGHT', 'Bright Ideas', 'Bright Ideas')")
        Harness.Exec(H.CompanyFile, "INSERT INTO Jobs (JobNumber, JobName, CustomerID) VALUES ('BI-1', 'Rebrand', 1)")
        Harness.Exec(H.CompanyFile, "INSERT INTO CustomerPayments (CardRecordID, TransactionDate, Memo, MethodOfPaymentID, TotalCustomerPayment) VALUES (1, '2026-04-05', 'Deposit', 2, 250)")
        ' A payment line with a NULL SaleID applies the payment to no sale.
        Harness.Exec(H.CompanyFile, "INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied) VALUES (1, NULL, 250)")
        H.RunMYOB(False, "CLIENT")
        H.RunMYOB(False, "PROJECT")
        H.RunMYOB(False, "PAYMENT")
        Assert.Equal("Bright Ideas", Data("SELECT ClientCompany FROM Client WHERE ClientID = 'BRIGHT' AND MYOBLinkID = 1"))
        Assert.Equal("BRIGHT", Data("SELECT ClientID FROM Project WHERE ProjectID = 'BI-1' AND ProjectName = 'Rebrand' AND MYOBLinkID = 1"))
        ' The test expects MethodOfPaymentID 2 in MYOB to arrive as PayMethod '1', and the date to
        ' be stored with a time part, hence LIKE.
        Assert.Equal("250", Data("SELECT PayAmt FROM Payment WHERE ClientID = 'BRIGHT' AND PayMethod = '1' AND PayDate LIKE '2026-04-05%' AND MYOBLinkID = 1"))
        ' Getting the payments a second time must not add a second Payment row.
        H.RunMYOB(False, "PAYMENT")
        Assert.Equal("1", Data("SELECT COUNT(*) FROM Payment"))
    End Sub

    <Fact>
    Public Sub GetPayments_APaymentOverpayingTwoSales_KeepsBothCredits()
        H.SaveSettings()
        Harness.Exec(H.CompanyFile, "INSERT INTO Cards (CardTypeID, CardIdentification, Name, LastName) VALUES ('C', 'BRIGHT', 'Bright Ideas', 'Bright Ideas')")
        Harness.Exec(H.CompanyFile, "INSERT INTO Sales (CardRecordID, InvoiceNumber, InvoiceDate) VALUES (1, '2001', '2026-04-01'), (1, '2002', '2026-04-01')")
        Harness.Exec(H.CompanyFile, "INSERT INTO MiscSaleLines (SaleID, LineNumber, TaxExclusiveAmount, TaxInclusiveAmount) VALUES (1, 1, 100, 100), (2, 1, 50, 50)")
        ' The payment of 200 applies 120 to a sale of 100 and 80 to a sale of 50. The excess is 20
        ' + 30 = 50.
        Harness.Exec(H.CompanyFile, "INSERT INTO CustomerPayments (CardRecordID, TransactionDate, MethodOfPaymentID, TotalCustomerPayment) VALUES (1, '2026-04-05', 2, 200)")
        Harness.Exec(H.CompanyFile, "INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied) VALUES (1, 1, 120), (1, 2, 80)")
        H.RunMYOB(False, "PAYMENT")
        ' The test expects the 50 to be kept once as the payment's amount and once as a '{CLIENT
        ' RETAINER}' transaction with 50 applied.
        Assert.Equal("50", Data("SELECT PayAmt FROM Payment WHERE MYOBLinkID = 1"))
        Assert.Equal("50", Data("SELECT TransactionPayAmtApplied FROM TransactionTable WHERE ProjectID = '{CLIENT RETAINER}'"))
    End Sub

    <Fact>
    Public Sub GetInvoices_OneReceiptPayingTwoSales_IsAppliedToEach()
        H.SaveSettings()
        Harness.Exec(H.CompanyFile, "INSERT INTO Cards (CardTypeID, CardIdentification, Name, LastName) VALUES ('C', 'BRIGHT', 'Bright Ideas', 'Bright Ideas')")
        Harness.Exec(H.CompanyFile, "INSERT INTO Sales (CardRecordID, InvoiceNumber, InvoiceDate) VALUES (1, '2001', '2026-04-01'), (1, '2002', '2026-04-01')")
        Harness.Exec(H.CompanyFile, "INSERT INTO MiscSaleLines (SaleID, LineNumber, TaxExclusiveAmount, TaxInclusiveAmount) VALUES (1, 1, 100, 100), (2, 1, 50, 50)")
        ' A payment of 150 pays sale 2001 (100) and sale 2002 (50) exactly, and getting invoices
        ' must apply 100 and 50 to each of them.
        Harness.Exec(H.CompanyFile, "INSERT INTO CustomerPayments (CardRecordID, TransactionDate, MethodOfPaymentID, TotalCustomerPayment) VALUES (1, '2026-04-05', 2, 150)")
        Harness.Exec(H.CompanyFile, "INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied) VALUES (1, 1, 100), (1, 2, 50)")
        H.RunMYOB(False, "INVOICE")
        Assert.Equal("100", Data("SELECT SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum = '2001'"))
        Assert.Equal("50", Data("SELECT SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum = '2002'"))
    End Sub

    <Fact>
    Public Sub CancelOnTheProgressForm_StopsTheRun()
        H.SaveSettings()
        AddClient("A1", "First Co")
        AddClient("A2", "Second Co")
        ' Cancel is clicked before the job starts, and Answer is still "Yes", so the program's
        ' confirmation box is answered Yes. Then no card may be made and MYOB_CLIENT_LASTSEND may
        ' not be written: Scalar's "" means no row.
        Dim bCancelled As Boolean = H.RunMYOB(True, "CLIENT", Sub(f) Ctl(Of Button)(f, "cmdCancel").PerformClick())
        Assert.True(bCancelled)
        Assert.Contains("Are you sure that you want to cancel?", H.Messages)
        Assert.Equal("0", Company("SELECT COUNT(*) FROM Customers"))
        Assert.Equal("", Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'MYOB_CLIENT_LASTSEND'"))
    End Sub

    <Fact>
    Public Sub CancelAnsweredNo_TheRunGoesOn()
        H.SaveSettings()
        AddClient("A1", "First Co")
        AddClient("A2", "Second Co")
        ' Answering No to the confirmation must leave the cancel unset, so both clients are sent
        ' and RunMYOB returns False.
        H.Answer = "No"
        Assert.False(H.RunMYOB(True, "CLIENT", Sub(f) Ctl(Of Button)(f, "cmdCancel").PerformClick()))
        Assert.Equal("2", Company("SELECT COUNT(*) FROM Customers"))
    End Sub

    <Fact>
    Public Sub BeforeTheSyncSettingsAreSetUp_NoJobRuns()
        ' Without SaveSettings no MYOB_DBPath or MYOB_AppPath exists. RunMYOB returns False
        ' because nothing was cancelled, not because the run succeeded, so the message and the
        ' empty Cards table are what show that the job was refused.
        AddClient("ACME", "Acme Pty")
        Assert.False(H.RunMYOB(True, "CLIENT"))
        Assert.Contains("Please set up the MYOB Sync Settings before you send or get data.", H.Messages)
        Assert.Equal("0", Company("SELECT COUNT(*) FROM Cards"))
    End Sub

    <Fact>
    Public Sub AnUnknownODBCDriver_EndsTheJobWithItsReason()
        H.SaveSettings()
        ' SaveSettings writes no MYOB_ODBCVer, so this plain INSERT adds the only row, naming a
        ' driver the program must refuse.
        Harness.Exec(H.DataFile, "INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('MYOB_ODBCVer', 'MYOB_ODBC_XX')")
        AddClient("ACME", "Acme Pty")
        Assert.False(H.RunMYOB(True, "CLIENT"))
        Assert.Contains(H.Messages, Function(m) m.StartsWith("Unable to connect to MYOB."))
        Assert.Equal("0", Company("SELECT COUNT(*) FROM Cards"))
    End Sub

    <Fact>
    Public Sub SendInvoices_WithoutAnAccountNumber_SendsNone()
        H.SaveSettings()
        ' Removing the account number saved by SaveSettings must make the invoice send stop with
        ' its message and add no sale.
        Harness.Exec(H.DataFile, "DELETE FROM BQSTable WHERE ParamName = 'MYOB_INV_SEND_ACCOUNT_NUMBER'")
        AddClient("ACME", "Acme Pty")
        Harness.Exec(H.DataFile, "INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, InvoiceDate, TransactionInvNum, isDraft, ServiceAmt) " &
                     "VALUES (@p0, 'ACME', 'ACME', '2026-03-02 00:00:00', '1001', 0, 100)", "{" & Guid.NewGuid().ToString() & "}")
        H.RunMYOB(True, "INVOICE")
        Assert.Contains("You need to specify an AccountNumber For Transferring Invoices in the Sync Settings Form!", H.Messages)
        Assert.Equal("0", Company("SELECT COUNT(*) FROM Sales"))
    End Sub

    <Fact>
    Public Sub SendTime_SendsTheEntryWithItsEmployeeActivityAndJob()
        H.SaveSettings()
        ' The income account is added for activities, since SaveSettings sets none.
        Harness.Exec(H.DataFile, "INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('MYOB_ACTIVITY_SEND_INCOME_ACCOUNT', '41000')")
        AddClient("ACME", "Acme Pty")
        Harness.Exec(H.DataFile, "INSERT INTO Project (ProjectID, ProjectName, ClientID) VALUES ('ACME-1', 'Fit-out', 'ACME')")
        Harness.Exec(H.DataFile, "INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, IsSub) VALUES ('JD', 'Doe', 'Jane', 0)")
        Harness.Exec(H.DataFile, "INSERT INTO Activity (ActivityID, ActivityDescription, AC_BillRate, ActivityBillable) VALUES ('DESIGN', 'Design work', 120, -1)")
        Harness.Exec(H.DataFile, "INSERT INTO TimeEntry (TEID, TEDate, EmployeeID, ProjectID, ActivityID, TEHours, TEBillRate, TEDescription) " &
                     "VALUES (@p0, '2026-05-06 00:00:00', 'JD', 'ACME-1', 'DESIGN', 2.5, 120, 'Concepts')", "{" & Guid.NewGuid().ToString() & "}")
        H.RunMYOB(True, "TIME")
        ' Each value in the expected string is taken in turn from the slip's date, units, rate,
        ' notes, the employee card's last name, the activity number, the job number and the
        ' customer card's name. The rate reads "120.0" because the company file holds it as a real
        ' number.
        Assert.Equal("2026-05-06|2.5|120.0|Concepts|Doe|DESIGN|ACME-1|Acme Pty",
                     Company("SELECT s.SlipDate || '|' || s.Units || '|' || s.Rate || '|' || s.Notes || '|' || e.LastName || '|' || a.ActivityNumber || '|' || j.JobNumber || '|' || c.Name " &
                             "FROM ActivitySlips s JOIN Cards e ON e.CardRecordID = s.EmployeeCardID JOIN Activities a ON a.ActivityID = s.ActivityID " &
                             "JOIN Jobs j ON j.JobID = s.JobID JOIN Cards c ON c.CardRecordID = s.CustomerID"))
        ' The time entry is linked to the slip's ActivitySlipID, and a second send must not add
        ' another slip.
        Assert.Equal(Company("SELECT ActivitySlipID FROM ActivitySlips"), Data("SELECT MYOBLinkID FROM TimeEntry"))
        H.RunMYOB(True, "TIME")
        Assert.Equal("1", Company("SELECT COUNT(*) FROM ActivitySlips"))
    End Sub
    <Fact>
    Public Sub SendClients_KeepsToTheIDRangeOfTheSendSettings()
        H.SaveSettings()
        ' These settings turn on the first ID range of the client send, from "B" to "C". ALPHA
        ' sorts before B and DELTA after C, so only BRAVO is expected in Customers.
        For Each p As String() In {New String() {"MYOB_CLIENT_SEND_F1ON", "True"}, New String() {"MYOB_CLIENT_SEND_F1FROM", "B"}, New String() {"MYOB_CLIENT_SEND_F1TO", "C"}}
            Harness.Exec(H.DataFile, "INSERT INTO BQSTable (ParamName, ParamValue) VALUES (@p0, @p1)", p(0), p(1))
        Next
        AddClient("ALPHA", "Alpha Co")
        AddClient("BRAVO", "Bravo Co")
        AddClient("DELTA", "Delta Co")
        H.RunMYOB(True, "CLIENT")
        Assert.Equal("Bravo Co", Company("SELECT group_concat(Name) FROM Customers"))
    End Sub

    <Fact>
    Public Sub AnInvoiceMYOBRefuses_StaysUnlinked()
        H.SaveSettings()
        ' The invoice account becomes 49999, and a sale numbered 0999 for card 9 is put in first.
        ' The test expects MYOB to refuse the new sale, so only that one sale remains and the
        ' invoice's MYOBLinkID stays NULL (read as "").
        Harness.Exec(H.DataFile, "UPDATE BQSTable SET ParamValue = '49999' WHERE ParamName = 'MYOB_INV_SEND_ACCOUNT_NUMBER'")
        AddClient("ACME", "Acme Pty")
        Harness.Exec(H.DataFile, "INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, InvoiceDate, TransactionInvNum, isDraft, ServiceAmt) " &
                     "VALUES (@p0, 'ACME', 'ACME', '2026-03-02 00:00:00', '1001', 0, 100)", "{" & Guid.NewGuid().ToString() & "}")
        Harness.Exec(H.CompanyFile, "INSERT INTO Sales (CardRecordID, InvoiceNumber) VALUES (9, '0999')")
        H.RunMYOB(True, "INVOICE")
        Assert.Equal("1", Company("SELECT COUNT(*) FROM Sales"))
        Assert.Equal("", Data("SELECT MYOBLinkID FROM TransactionTable"))
    End Sub
    <Fact>
    Public Sub SendProjects_LongIDsCutToTheSameJobNumber_GetJobsOfTheirOwn()
        H.SaveSettings()
        AddClient("ACME", "Acme Pty")
        ' Both IDs share their first 15 characters, "ACME-FITOUT-202". The expected job numbers
        ' show the first project keeping that cut, and the second getting "ACME-FITOUT-201" so the
        ' two jobs differ.
        Harness.Exec(H.DataFile, "INSERT INTO Project (ProjectID, ProjectName, ClientID) VALUES ('ACME-FITOUT-2026:01', 'Stage 1', 'ACME'), ('ACME-FITOUT-2026:02', 'Stage 2', 'ACME')")
        H.RunMYOB(True, "PROJECT")
        Assert.Equal("ACME-FITOUT-202|Stage 1,ACME-FITOUT-201|Stage 2", Company("SELECT group_concat(JobNumber || '|' || JobName) FROM (SELECT * FROM Jobs ORDER BY JobID)"))
        ' Each project must be linked to its own job, 1 and 2 in ProjectID order.
        Assert.Equal("1,2", Data("SELECT group_concat(MYOBLinkID) FROM (SELECT MYOBLinkID FROM Project ORDER BY ProjectID)"))
    End Sub
    <Fact>
    Public Sub SendAccounts_WithOnlyTheGetTurnedOff_SendsTheAccount()
        H.SaveSettings()
        ' Turning off only the get must not stop the send. The Income account 3000 is expected in
        ' MYOB as account number 4-3000.
        Harness.Exec(H.DataFile, "INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('MYOB_ACCOUNTS_GET_DONOT', 'True')")
        Harness.Exec(H.DataFile, "INSERT INTO AccountTypeList (AccountTypeID, AccountTypeName) VALUES (1, 'Income')")
        Harness.Exec(H.DataFile, "INSERT INTO AccountList (AccountID, AccountName, AccountTypeID, OpenBalance) VALUES ('3000', 'Consulting', 1, 0)")
        H.RunMYOB(True, "ACCOUNTS")
        Assert.Equal("Consulting", Company("SELECT AccountName FROM Accounts WHERE AccountNumber = '4-3000'"))
    End Sub
    <Fact>
    Public Sub GetAccounts_SetNeverToOverwrite_KeepsTheLinkedAccount()
        H.SaveSettings()
        ' The linked ID is read from the company file's account 4-1000, so MYOB.sql must already
        ' hold that account. With overwrite set to '1', getting accounts must keep the local name
        ' "Our Fees".
        Harness.Exec(H.DataFile, "INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('MYOB_ACCOUNTS_GET_OVERWRITE', '1')")
        Harness.Exec(H.DataFile, "INSERT INTO AccountList (AccountID, AccountName, MYOBLinkID) VALUES ('10004', 'Our Fees', @p0)", Company("SELECT AccountID FROM Accounts WHERE AccountNumber = '4-1000'"))
        H.RunMYOB(False, "ACCOUNTS")
        Assert.Equal("Our Fees", Data("SELECT AccountName FROM AccountList WHERE AccountID = '10004'"))
    End Sub
End Class
