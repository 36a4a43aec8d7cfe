Imports BQPTIntegration90

' The Peachtree jobs as 001's BQPTIntegrationModule runs them
' (SendDataToPT / GetDataFromPT), on a new data file and the Peachtree stand-in.
Public Class PTSyncTests
    Implements IDisposable

    Private ReadOnly H As New LinkHarness()

    Public Sub Dispose() Implements IDisposable.Dispose
        H.Dispose()
    End Sub

    ' fb_RunPT: the library's connection set, then the settings, a send or a get; True only when the user cancelled.
    Private Function Run(pDataType As String, pSend As Boolean) As Boolean
        ' The library's settings are shared members, so each run sets them first; CancelPressed is
        ' reset so that the value returned after the run comes from this run.
        H.Answering(Sub()
                        BQPTMain.bqDataProvider = "JET"
                        BQPTMain.BQConnection = H.ConnectString
                        BQPTMain.CancelPressed = False
                        Dim lo_PT As New BQPTMain
                        ' "Sync" in any letter case opens the settings instead of a send or get,
                        ' and pSend is then ignored.
                        If pDataType.ToUpper = "SYNC" Then
                            lo_PT.ShowSyncSettings()
                        ElseIf pSend Then
                            lo_PT.SendData(pDataType)
                        Else
                            lo_PT.GetData(pDataType)
                        End If
                    End Sub, AddressOf H.ChooseCompanyFile)
        Return BQPTMain.CancelPressed
    End Function

    <Fact>
    Public Sub SyncSettings_SaveTheCompanyFile()
        Run("Sync", False)
        Assert.Equal(H.CompanyFile, H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'PT_COMPANYFILE'"))
    End Sub

    <Fact>
    Public Sub SendClients_AddsCustomersAndLinksThem_ASecondSendAddsNone()
        Run("Sync", False)
        H.AddClient("ACME", "Acme Ltd")
        H.AddClient("BRIGHT", "Bright Ideas")
        Assert.False(Run("Client", True))
        Dim customers As DataRow() = H.CompanyRecords("Customer")
        Assert.Equal(2, customers.Length)
        ' A send stores the customer's ID in PTLinkID as the company file holds it, while the get
        ' test below finds its client by that ID inside braces.
        Assert.Equal(CStr(customers.Single(Function(r) CStr(r("Name")) = "BRIGHT")("ID")), H.Data("SELECT PTLinkID FROM Client WHERE ClientID = 'BRIGHT'"))
        ' A second send over clients that are already linked must leave the customer count at two.
        Run("Client", True)
        Assert.Equal(2, H.CompanyRecords("Customer").Length)
    End Sub

    <Fact>
    Public Sub GetClients_BringsARecordAddedInPeachtree()
        Run("Sync", False)
        ' The customer is written straight into the company file, so before the get it exists on
        ' that side only.
        Dim pt As New Peachtree.PTCompany(H.CompanyFile)
        Dim customer As DataRow = pt.List("Customer").NewRow()
        customer("ID") = pt.NewID("Customer")
        customer("Name") = "NEWCO"
        pt.List("Customer").Rows.Add(customer)
        pt.Save()
        Assert.False(Run("Client", False))
        Assert.Equal("NEWCO", H.Data("SELECT ClientID FROM Client WHERE PTLinkID = @p0", "{" & CStr(customer("ID")) & "}"))
        ' A second get must treat the record as linked and not insert it again.
        Run("Client", False)
        Assert.Equal("1", H.Data("SELECT COUNT(*) FROM Client"))
    End Sub
End Class
