Imports BQQBClient90

' The QuickBooks jobs as 001 runs them (frmMain's mnuQB,
' mdlGProc.SendDataToQB, frmMain.GetDataFromQB), on a new data file and the QuickBooks stand-in.
Public Class QBSyncTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new data file and folder, which Dispose deletes.
    ''' </summary>
    Private ReadOnly H As New LinkHarness()

    Public Sub Dispose() Implements IDisposable.Dispose
        H.Dispose()
    End Sub

    ' mnuQBSettings: the sync settings open on the data file and save the company file.
    Private Sub SaveSettings()
        ' Runs under Answering so the settings window receives the company file and OK, and any
        ' message box is answered Yes.
        H.Answering(Sub()
                        Dim fclsClient As New BQQBClient90Net.clsMain
                        fclsClient.ConnectionString = H.ConnectString
                        fclsClient.HelpId = "212"
                        fclsClient.ShowSyncSetting()
                    End Sub, AddressOf H.ChooseCompanyFile)
    End Sub

    ' The bridge as 001 sets it up before a send or get.
    Private Function Run(pSend As Boolean, pTable As enTables, Optional pOn As LinkHarness = Nothing) As Boolean
        ' pOn points the bridge at another harness's data file, while message boxes are still
        ' collected in H.Messages.
        If pOn Is Nothing Then pOn = H
        ' Stays False when ConnectToQB(True) fails, because the lambda then leaves before the send
        ' or get.
        Dim bRet As Boolean
        H.Answering(Sub()
                        Dim objBQClient As New CBQQBBridge
                        objBQClient.UseBQSTable = True
                        objBQClient.ConnectString = pOn.ConnectString
                        objBQClient.UsePreferencesBQ = True
                        objBQClient.PassedID = ""
                        If Not objBQClient.ConnectToQB(True) Then Exit Sub
                        ' The send or get result is returned as is; these tests expect True for a
                        ' finished run, unlike the cancel flags returned in the other links'
                        ' tests.
                        bRet = If(pSend, objBQClient.SendDataToQB(pTable), objBQClient.GetDataFromQB(pTable))
                        ' The closing call is reached only after a successful open.
                        objBQClient.ConnectToQB(False)
                    End Sub)
        Return bRet
    End Function

    <Fact>
    Public Sub SyncSettings_SaveTheCompanyFile()
        SaveSettings()
        Assert.Equal(H.CompanyFile, H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'QB_COMPANYFILE'"))
        ' Saving the settings also stores the client-send flag, as the text False.
        Assert.Equal("False", H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'QB_CLIENT_SEND_DONOT'"))
    End Sub

    <Fact>
    Public Sub SendClients_AddsCustomersAndLinksThem_ASecondSendAddsNone()
        SaveSettings()
        H.AddClient("ACME", "Acme Ltd")
        H.AddClient("BRIGHT", "Bright Ideas")
        Assert.True(Run(True, enTables.tblClient))
        Dim customers As DataRow() = H.CompanyRecords("Customer")
        Assert.Equal(2, customers.Length)
        ' The customer's Name holds the client ID, and CompanyName holds the client company.
        Dim acme As DataRow = customers.Single(Function(r) CStr(r("Name")) = "ACME")
        Assert.Equal("Acme Ltd", acme("CompanyName"))
        ' The ListID is stored in QBLinkID without braces.
        Assert.Equal(CStr(acme("ListID")), H.Data("SELECT QBLinkID FROM Client WHERE ClientID = 'ACME'"))
        ' Only the phone changes, so the second send must update the linked customer: the count
        ' stays at two and the new phone shows.
        H.Exec("UPDATE Client SET ClientPhone = '555-0199' WHERE ClientID = 'ACME'")
        Assert.True(Run(True, enTables.tblClient))
        customers = H.CompanyRecords("Customer")
        Assert.Equal(2, customers.Length)
        Assert.Equal("555-0199", customers.Single(Function(r) CStr(r("Name")) = "ACME")("Phone"))
    End Sub

    <Fact>
    Public Sub GetCustomers_BringsARecordAddedInQuickBooks()
        SaveSettings()
        Dim qb As New QuickBooks.QBCompanyFile(H.CompanyFile)
        Dim customer As DataRow = qb.List("Customer").NewRow()
        customer("ListID") = qb.NewListID("Customer")
        customer("Name") = "NEWCO"
        qb.List("Customer").Rows.Add(customer)
        ' The list is expected to lack this column, since Columns.Add throws on a name already
        ' present; the row added above then takes the value.
        qb.List("Customer").Columns.Add("CompanyName")
        customer("CompanyName") = "New Co"
        qb.Save()
        Assert.True(Run(False, enTables.tblClient))
        ' The get must create the client with its company name, the ListID link and Active status.
        Assert.Equal("New Co", H.Data("SELECT ClientCompany FROM Client WHERE ClientID = 'NEWCO' AND QBLinkID = @p0 AND Status = 'Active'", customer("ListID")))
        ' A second get must not insert the linked customer again.
        Run(False, enTables.tblClient)
        Assert.Equal("1", H.Data("SELECT COUNT(*) FROM Client"))
    End Sub

    <Fact>
    Public Sub SendAllThenGetAllIntoAnotherDataFile_BringsEveryList()
        SaveSettings()
        H.AddClient("ACME", "Acme Ltd")
        ' Each list gets one row whose values are checked in the other data file later: a project
        ' under ACME, a staff employee and a subcontractor with IsSub -1, an activity, an expense,
        ' time and expense entries, an invoice, a payment and an account.
        H.Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID) VALUES ('P1', 'Fit-out', 'ACME')")
        H.Exec("INSERT INTO Employee (EmployeeID, EmpLName, IsSub) VALUES ('JD', 'Doe', 0)")
        H.Exec("INSERT INTO Employee (EmployeeID, EmpCompany, IsSub) VALUES ('SUB1', 'Subs Inc', -1)")
        H.Exec("INSERT INTO Activity (ActivityID, AC_BillRate) VALUES ('DESIGN', 120)")
        H.Exec("INSERT INTO Expense (ExpID, ExpCost) VALUES ('TRAVEL', 10.5)")
        H.Exec("INSERT INTO TimeEntry (TEID, TEDate, EmployeeID, ProjectID, ActivityID, TEHours) VALUES (@p0, '2026-02-01 00:00:00', 'JD', 'P1', 'DESIGN', 2.5)", "{" & Guid.NewGuid.ToString & "}")
        H.Exec("INSERT INTO ExpenseLog (ELID, ELDate, EmployeeID, ProjectID, ExpID, ELChgAmt) VALUES (@p0, '2026-02-02 00:00:00', 'JD', 'P1', 'TRAVEL', 31.5)", "{" & Guid.NewGuid.ToString & "}")
        H.Exec("INSERT INTO TransactionTable (TransactionID, ClientID, InvoiceDate, TransactionInvNum, ServiceAmt) VALUES (@p0, 'ACME', '2026-02-28 00:00:00', '1001', 300)", "{" & Guid.NewGuid.ToString & "}")
        H.Exec("INSERT INTO Payment (PayID, ClientID, PayDate, PayAmt) VALUES (@p0, 'ACME', '2026-03-05 00:00:00', 331.5)", "{" & Guid.NewGuid.ToString & "}")
        H.Exec("INSERT INTO AccountList (AccountID, AccountName) VALUES ('4000', 'Fees')")
        Assert.True(Run(True, enTables.tblAll))
        ' A second data file is given only the company file setting, so the checked rows there
        ' must come from the get; it is deleted at End Using.
        Using other As New LinkHarness()
            other.Exec("INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('QB_COMPANYFILE', @p0)", H.CompanyFile)
            Assert.True(Run(False, enTables.tblAll, other))
            ' One joined count checks that the time entry kept its hours, date, employee, project
            ' and activity and received a QBLinkID.
            Assert.Equal("1", other.Data("SELECT COUNT(*) FROM Client c JOIN Project p ON p.ClientID = c.ClientID JOIN TimeEntry t ON t.ProjectID = p.ProjectID " &
                "JOIN Employee e ON e.EmployeeID = t.EmployeeID AND e.IsSub = 0 JOIN Activity a ON a.ActivityID = t.ActivityID AND a.AC_BillRate = 120 " &
                "WHERE t.TEHours = 2.5 AND t.TEDate LIKE '2026-02-01%' AND t.QBLinkID IS NOT NULL"))
            ' The remaining lists are checked as six counts joined into one string, each expected
            ' to be 1.
            Assert.Equal("1|1|1|1|1|1", other.Data("SELECT (SELECT COUNT(*) FROM Employee WHERE IsSub = -1 AND EmpCompany = 'Subs Inc') || '|' || " &
                "(SELECT COUNT(*) FROM Expense WHERE ExpCost = 10.5) || '|' || (SELECT COUNT(*) FROM ExpenseLog WHERE ELChgAmt = 31.5) || '|' || " &
                "(SELECT COUNT(*) FROM TransactionTable WHERE TransactionInvNum = '1001' AND ServiceAmt = 300) || '|' || " &
                "(SELECT COUNT(*) FROM Payment WHERE PayAmt = 331.5 AND ClientID = 'ACME') || '|' || (SELECT COUNT(*) FROM AccountList WHERE AccountName = 'Fees')"))
        End Using
    End Sub
End Class
