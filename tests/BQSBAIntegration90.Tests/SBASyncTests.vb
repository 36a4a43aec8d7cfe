Imports BQSBAIntegration90

' The Office Accounting jobs as 001's BQSBAIntegrationModule runs them
' (SendData / GetData), on a new data file and the Office Accounting stand-in.
Public Class SBASyncTests
    Implements IDisposable

    ''' <summary>
    ''' A new data file and folder for each test, removed again in Dispose.
    ''' </summary>
    Private ReadOnly H As New LinkHarness()

    Public Sub Dispose() Implements IDisposable.Dispose
        H.Dispose()
    End Sub

    ' GetData("Sync"): the data file open, the company (none yet), the settings shown.
    Private Sub SaveSettings()
        H.Answering(Sub()
                        ' The connection string is a shared member, set before each connection
                        ' opens.
                        BQSBAMain.gs_ConnectString = H.ConnectString
                        Dim lo_Connection As New MakeConnections.clsConnection
                        ' The data file connection must open, or the test fails inside the run.
                        Assert.True(lo_Connection.OpenBQConnection(True))
                        ' The company file name comes from the setting that the settings window
                        ' saves; when that file cannot be opened, cnSBA is cleared so the settings
                        ' get no company connection.
                        If Not lo_Connection.OpenSBAConnection(H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'SBA_SBA_FILENAME'"), BQSBAMain.cnGlobal) Then BQSBAMain.cnSBA = Nothing
                        Dim lo_SyncSettings As New BQSyncSettings.clsSyncSettings
                        lo_SyncSettings.BQConn = BQSBAMain.cnGlobal
                        lo_SyncSettings.SBAConn = BQSBAMain.cnSBA
                        ' Modal: ChooseCompanyFile fills in the company file and presses OK, which
                        ' lets the call return so both connections close.
                        lo_SyncSettings.ShowDialog()
                        lo_Connection.CloseBQConnection()
                        lo_Connection.CloseSBAConnection()
                    End Sub, AddressOf H.ChooseCompanyFile)
    End Sub

    ' SendData("Client") / GetData("Client"); True only when the user cancelled.
    Private Function RunClients(pSend As Boolean, Optional pLinkID As String = Nothing) As Boolean
        ' Stays False when either connection fails to open, because the lambda then leaves early.
        Dim lb_CancelPressed As Boolean
        H.Answering(Sub()
                        BQSBAMain.gs_ConnectString = H.ConnectString
                        Dim lo_Connection As New MakeConnections.clsConnection
                        If Not lo_Connection.OpenBQConnection(False) Then Exit Sub
                        If Not lo_Connection.OpenSBAConnection(H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'SBA_SBA_FILENAME'"), BQSBAMain.cnGlobal) Then
                            ' The data file connection opened above is closed before leaving.
                            lo_Connection.CloseBQConnection()
                            Exit Sub
                        End If
                        ' SendClients and GetClients both take a progress window, which is shown
                        ' here and closed after the job.
                        Dim lo_Progress As New frmProgess
                        lo_Progress.Show()
                        If pSend Then
                            ' pLinkID is passed through: with ACME the test below expects one
                            ' customer sent, and with Nothing both clients.
                            Call New BQClient.clsBQClient().SendClients(BQSBAMain.cnGlobal, BQSBAMain.cnSBA, lo_Progress, "", pLinkID)
                        Else
                            Call New BQClient.clsBQClient().GetClients(BQSBAMain.cnGlobal, BQSBAMain.cnSBA, lo_Progress, "", Nothing)
                        End If
                        ' Read inside the lambda, straight after the job and before the windows
                        ' close.
                        lb_CancelPressed = BQSBAMain.CancelPressed
                        lo_Progress.Close()
                        lo_Connection.CloseBQConnection()
                        lo_Connection.CloseSBAConnection()
                    End Sub)
        Return lb_CancelPressed
    End Function

    <Fact>
    Public Sub SyncSettings_SaveTheCompanyFileWhereTheProgramReadsIt()
        SaveSettings()
        Assert.Equal(H.CompanyFile, H.Data("SELECT ParamValue FROM BQSTable WHERE ParamName = 'SBA_SBA_FILENAME'"))
    End Sub

    <Fact>
    Public Sub SendClients_AddsCustomersAndLinksThem_ASecondSendAddsNone()
        SaveSettings()
        H.AddClient("ACME", "Acme Ltd")
        H.AddClient("BRIGHT", "Bright Ideas")
        ' Limited to ACME, the first send adds one customer; the unlimited send that follows adds
        ' BRIGHT as well.
        Assert.False(RunClients(True, "ACME"))
        Assert.Equal(1, H.CompanyRecords("Customer").Length)
        Assert.False(RunClients(True))
        Dim customers As DataRow() = H.CompanyRecords("Customer")
        Assert.Equal(2, customers.Length)
        Dim acme As DataRow = customers.Single(Function(r) CStr(r("Name")) = "ACME")
        ' SBALinkID holds the ID as the company file keeps it, while the get test finds its client
        ' by that ID inside braces.
        Assert.Equal(CStr(acme("ID")), H.Data("SELECT SBALinkID FROM Client WHERE ClientID = 'ACME'"))
        ' A third send over clients that are already linked must leave two customers.
        RunClients(True)
        Assert.Equal(2, H.CompanyRecords("Customer").Length)
    End Sub

    <Fact>
    Public Sub GetClients_BringsARecordAddedInOfficeAccounting()
        SaveSettings()
        ' The customer is written straight into the company file before the get.
        Dim sba As New OfficeAccounting.SBACompany(H.CompanyFile)
        Dim customer As DataRow = sba.List("Customer").NewRow()
        customer("ID") = sba.NewID("Customer")
        customer("Name") = "NEWCO"
        sba.List("Customer").Rows.Add(customer)
        sba.Save()
        Assert.False(RunClients(False))
        ' The get must create an Active client, linked by the ID wrapped in braces.
        Assert.Equal("NEWCO", H.Data("SELECT ClientID FROM Client WHERE SBALinkID = @p0 AND Status = 'Active'", "{" & CStr(customer("ID")) & "}"))
        ' A second get must not add the linked customer again.
        RunClients(False)
        Assert.Equal("1", H.Data("SELECT COUNT(*) FROM Client"))
    End Sub
End Class
