Imports BQQBClient90

' The QuickBooks jobs (analysis/jobs.md §3.9 Q1, Q3, Q4) as 001 runs them (frmMain's mnuQB,
' mdlGProc.SendDataToQB, frmMain.GetDataFromQB), on a new data file and the QuickBooks stand-in.
Public Class QBSyncTests
    Implements IDisposable

    Private ReadOnly H As New LinkHarness()

    Public Sub Dispose() Implements IDisposable.Dispose
        H.Dispose()
    End Sub

    ' mnuQBSettings: the sync settings open on the data file and save the company file.
    Private Sub SaveSettings()
        H.Answering(Sub()
                        Dim fclsClient As New BQQBClient90Net.clsMain
                        fclsClient.ConnectionString = H.ConnectString
                        fclsClient.HelpId = "212"
                        fclsClient.ShowSyncSetting()
                    End Sub, AddressOf H.ChooseCompanyFile)
    End Sub

    ' The bridge as 001 sets it up before a send or get.
    Private Function Run(pSend As Boolean, pTable As enTables) As Boolean
        Dim bRet As Boolean
        H.Answering(Sub()
                        Dim objBQClient As New CBQQBBridge
                        objBQClient.UseBQSTable = True
                        objBQClient.ConnectString = H.ConnectString
                        objBQClient.UsePreferencesBQ = True
                        objBQClient.PassedID = ""
                        If Not objBQClient.ConnectToQB(True) Then Exit Sub
                        bRet = If(pSend, objBQClient.SendDataToQB(pTable), objBQClient.GetDataFromQB(pTable))
                        objBQClient.ConnectToQB(False)
                    End Sub)
        Return bRet
    End Function

    <Fact>
    Public Sub SyncSettings_SaveTheCompanyFile()
        SaveSettings()
        Assert.Equal(H.CompanyFile, H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'QB_COMPANYFILE'"))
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
        Dim acme As DataRow = customers.Single(Function(r) CStr(r("Name")) = "ACME")
        Assert.Equal("Acme Ltd", acme("CompanyName"))
        Assert.Equal(CStr(acme("ListID")), H.Data("SELECT QBLinkID FROM Client WHERE ClientID = 'ACME'"))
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
        qb.List("Customer").Columns.Add("CompanyName")
        customer("CompanyName") = "New Co"
        qb.Save()
        Assert.True(Run(False, enTables.tblClient))
        Assert.Equal("New Co", H.Data("SELECT ClientCompany FROM Client WHERE ClientID = 'NEWCO' AND QBLinkID = @p0 AND Status = 'Active'", customer("ListID")))
        Run(False, enTables.tblClient)
        Assert.Equal("1", H.Data("SELECT COUNT(*) FROM Client"))
    End Sub
End Class
