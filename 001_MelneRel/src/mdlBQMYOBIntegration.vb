Imports BQMYOBIntegration90

Module mdlBQMYOBIntegration
    ''' <summary>
    ''' Sends one record type to MYOB and returns True when the user cancelled during the send, or
    ''' after an error, which is shown. A failed connection or an unknown type returns False, so False
    ''' alone does not mean the data was sent.
    ''' </summary>
    Function SendDataToMYOB(ByVal pDataType As String) As Boolean

        Dim MakeConn As BQMYOBIntegration90.MakeConnections.clsConnection
        Dim l_MYOBFilePath As String
        Dim l_MYOBApppath As String

        ' The False default is what the caller gets on every early exit.
        Dim l_MYOBCancelPressed As Boolean = False

        Dim l_frmProgress As New BQMYOBIntegration90.frmProgess

        MakeConn = New BQMYOBIntegration90.MakeConnections.clsConnection

        Try

            'do the bq connections
            BQMYOBMain.bqDataProvider = gs_DataProvider
            BQMYOBMain.BQConnection = gs_ConnectString

            ' The type name is matched case-insensitively, so "sync" and "SYNC" behave the same. A
            ' Nothing type throws here; the error is shown and True comes back.
            If pDataType.ToUpper = "SYNC" Then
                If MakeConn.OpenBQConnection(True) = False Then
                    Exit Try
                End If
            Else
                If MakeConn.OpenBQConnection(False) = False Then
                    Exit Try
                End If
            End If

            l_MYOBFilePath = GetRegistrySettings.gf_GetSettings("MYOB", "DBPath")
            l_MYOBApppath = GetRegistrySettings.gf_GetSettings("MYOB", "AppPath")


            ' Only an invoice send passes True as the fourth argument to the MYOB connection.
            If pDataType.ToUpper = "INVOICE" Then
                If MakeConn.ConnectToMYOB(l_MYOBFilePath, l_MYOBApppath, "READ_WRITE", True, "", "", "") = False Then
                    Exit Try
                End If
            Else
                If MakeConn.ConnectToMYOB(l_MYOBFilePath, l_MYOBApppath, "READ_WRITE", False, "", "", "") = False Then
                    Exit Try
                End If
            End If

            ' DoEvents lets the progress form paint before the long-running send blocks the UI
            ' thread.
            l_frmProgress.Show()
            System.Windows.Forms.Application.DoEvents()

            ' A type that matches no branch still opens both connections, then returns False with
            ' nothing sent.
            If pDataType.ToUpper = "ACTIVITY" Then
                'create a new activity object and call the send method
                Dim myActivity As New BQMYOBIntegration90.BQActivity.clsBQActivity
                myActivity.SendActivity(l_frmProgress, "")
                ' The cancel flag is shared state on BQMYOBMain, so it is read right after each
                ' call before anything else can change it.
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myActivity = Nothing

            ElseIf pDataType.ToUpper = "EXPENSE" Then
                'create a new Expense object and call the send method
                Dim myExpenses As New BQMYOBIntegration90.BQExpenses.clsBQExpenses
                myExpenses.SendExpenses(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myExpenses = Nothing

            ElseIf pDataType.ToUpper = "CLIENT" Then
                'create a new Client object and call the send method
                Dim myClient As New BQMYOBIntegration90.BQClient.clsBQClient
                myClient.SendClients(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myClient = Nothing

            ElseIf pDataType.ToUpper = "EMPLOYEE" Then
                'create a new Employee object and call the send method
                Dim myEmployee As New BQMYOBIntegration90.BQEmployee.clsBQEmployee
                myEmployee.SendEmployees(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myEmployee = Nothing

            ElseIf pDataType.ToUpper = "VENDOR" Then
                'create a new Vendor object and call the send method
                Dim myVendor As New BQMYOBIntegration90.BQEmployee.clsBQEmployee
                myVendor.SendVendors(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myVendor = Nothing

            ElseIf pDataType.ToUpper = "PROJECT" Then
                'create a new Project object and call the send method
                Dim myProject As New BQMYOBIntegration90.BQProject.clsBQProject
                myProject.SendProjects(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myProject = Nothing

            ElseIf pDataType.ToUpper = "TIME" Then
                'create a new Time object and call the send method
                Dim myTime As New BQMYOBIntegration90.BQTime.clsBQTime
                myTime.SendTime(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myTime = Nothing

            ElseIf pDataType.ToUpper = "INVOICE" Then
                'create a new Invoice object and call the send method
                Dim myInvoice As New BQMYOBIntegration90.BQInvoices.clsBQInvoices
                myInvoice.SendInvoices(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myInvoice = Nothing

            ElseIf pDataType.ToUpper = "PAYMENT" Then
                'create a new Payment object and call the send method
                Dim myPayment As New BQMYOBIntegration90.BQPayment.clsBQPayment
                myPayment.SendPayments(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myPayment = Nothing
            End If

            ' Skipped by Exit Try, so that path falls through to End Function and returns False.
            Return l_MYOBCancelPressed

        Catch Ex As Exception
            MsgBox(Ex.Message)
            Return True


        Finally

            ' Runs on every path, including early exits before Show, so the form is always closed.
            l_frmProgress.Close()
            l_frmProgress = Nothing

            ' Only an open ODBC connection is closed and released. An already closed one keeps its
            ' reference.
            If Not IsNothing(BQMYOBMain.myODBCConn) Then
                If BQMYOBMain.myODBCConn.State <> ConnectionState.Closed Then
                    BQMYOBMain.myODBCConn.Close()
                    BQMYOBMain.myODBCConn = Nothing
                End If
            End If
            MakeConn = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Reads one record type from MYOB into the billing database and returns True only when the
    ''' user cancelled or an error was shown. Connection failures return False, as in SendDataToMYOB.
    ''' </summary>
    Function GetDataFromMYOB(ByVal pDataType As String) As Boolean

        Dim MakeConn As BQMYOBIntegration90.MakeConnections.clsConnection
        Dim l_MYOBFilePath As String
        Dim l_MYOBApppath As String

        Dim l_MYOBCancelPressed As Boolean = False

        Dim l_frmProgress As New BQMYOBIntegration90.frmProgess


        MakeConn = New BQMYOBIntegration90.MakeConnections.clsConnection

        Try

            'do the bq connections
            BQMYOBMain.bqDataProvider = gs_DataProvider
            BQMYOBMain.BQConnection = gs_ConnectString

            If pDataType.ToUpper = "SYNC" Then
                If MakeConn.OpenBQConnection(True) = False Then
                    Exit Try
                End If
            Else
                If MakeConn.OpenBQConnection(False) = False Then
                    Exit Try
                End If
            End If

            l_MYOBFilePath = GetRegistrySettings.gf_GetSettings("MYOB", "DBPath")
            l_MYOBApppath = GetRegistrySettings.gf_GetSettings("MYOB", "AppPath")

            ' Reads always use READ access and pass False as the fourth argument, whatever the
            ' type.
            If MakeConn.ConnectToMYOB(l_MYOBFilePath, l_MYOBApppath, "READ", False, "", "", "") = False Then
                Exit Try
            End If

            l_frmProgress.Show()
            System.Windows.Forms.Application.DoEvents()

            If pDataType.ToUpper = "ACTIVITY" Then
                'create a new activity object and call the get method
                Dim myActivity As New BQMYOBIntegration90.BQActivity.clsBQActivity
                myActivity.GetActivity(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myActivity = Nothing
                'Update the Group Tables for Activity since there is a possibility that data was saved in MYOB by using the Card File
                gp_UpdateGroupTables("", "Activity", "", True)

            ElseIf pDataType.ToUpper = "EXPENSE" Then
                'create a new Expense object and call the get method
                Dim myExpenses As New BQMYOBIntegration90.BQExpenses.clsBQExpenses
                myExpenses.GetExpenses(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myExpenses = Nothing
                'Update the Group Tables for Expense since there is a possibility that data was saved in MYOB by using the Card File
                gp_UpdateGroupTables("", "Expense", "", True)

            ElseIf pDataType.ToUpper = "CLIENT" Then
                'create a new Client object and call the get method
                Dim myClient As New BQMYOBIntegration90.BQClient.clsBQClient
                myClient.GetClients(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myClient = Nothing
                'Update the Group Tables for Client since there is a possibility that data was saved in MYOB by using the Card File
                gp_UpdateGroupTables("", "Client", "", True)

            ElseIf pDataType.ToUpper = "EMPLOYEE" Then
                'create a new Employee object and call the get method
                Dim myEmployee As New BQMYOBIntegration90.BQEmployee.clsBQEmployee
                myEmployee.GetEmployees(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myEmployee = Nothing
                'Update the Group Tables for Employee since there is a possibility that data was saved in MYOB by using the Card File
                gp_UpdateGroupTables("", "Employee", "", True)

            ElseIf pDataType.ToUpper = "VENDOR" Then
                'create a new Vendor object and call the get method
                Dim myVendor As New BQMYOBIntegration90.BQEmployee.clsBQEmployee
                myVendor.GetVendors(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myVendor = Nothing
                'Update the Group Tables for Vendor since there is a possibility that data was saved in MYOB by using the Card File
                gp_UpdateGroupTables("", "Vendor", "", True)

            ElseIf pDataType.ToUpper = "PROJECT" Then
                'create a new Project object and call the get method
                Dim myProject As New BQMYOBIntegration90.BQProject.clsBQProject
                myProject.GetProjects(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myProject = Nothing
                'Update the Group Tables for Project since there is a possibility that data was saved in MYOB by using the Card File
                gp_UpdateGroupTables("", "Project", "", True)

            ElseIf pDataType.ToUpper = "TIME" Then
                'create a new Time object and call the get method
                Dim myTime As New BQMYOBIntegration90.BQTime.clsBQTime
                ' Time, invoices and payments get no group table refresh after reading, unlike the
                ' types above.
                myTime.GetTime(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myTime = Nothing


            ElseIf pDataType.ToUpper = "INVOICE" Then
                'create a new Invoice object and call the get method
                Dim myInvoice As New BQMYOBIntegration90.BQInvoices.clsBQInvoices
                myInvoice.GetInvoices(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myInvoice = Nothing


            ElseIf pDataType.ToUpper = "PAYMENT" Then
                'create a new Payment object and call the get method
                Dim myPayment As New BQMYOBIntegration90.BQPayment.clsBQPayment
                myPayment.GetPayments(l_frmProgress, "")
                l_MYOBCancelPressed = BQMYOBMain.MYOBSyncCancelPressed
                myPayment = Nothing


            End If

            ' Assigning the function name sets the return value. Exit Try skips this, leaving
            ' False.
            GetDataFromMYOB = l_MYOBCancelPressed

        Catch Ex As Exception
            MsgBox(Ex.Message)
            GetDataFromMYOB = True


        Finally

            l_frmProgress.Close()
            l_frmProgress = Nothing

            If Not IsNothing(BQMYOBMain.myODBCConn) Then
                If BQMYOBMain.myODBCConn.State <> ConnectionState.Closed Then
                    BQMYOBMain.myODBCConn.Close()
                    BQMYOBMain.myODBCConn = Nothing
                End If
            End If
            MakeConn = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Opens the synchronization settings dialog against the current billing database. It always
    ''' opens the BQ connection with True, as a SYNC transfer does.
    ''' </summary>
    Public Sub ShowMYOBSyncSettings()

        Dim l_BQ As New BQMYOBIntegration90.BQMYOBMain


        'do the bq connections
        BQMYOBIntegration90.BQMYOBMain.bqDataProvider = gs_DataProvider
        BQMYOBIntegration90.BQMYOBMain.BQConnection = gs_ConnectString

        'create a new connection object
        Dim MakeConn As New BQMYOBIntegration90.MakeConnections.clsConnection

        ' Help settings are static on BQMYOBMain, so they must be set before the dialog is
        ' created.
        BQMYOBIntegration90.BQMYOBMain.HelpFilePath = gsHelpFilePath
        BQMYOBIntegration90.BQMYOBMain.HelpIndex = 28

        ' This stays Nothing if the connection fails, so Finally must not rely on it having been
        ' created.
        Dim mySyncSettings As BQMYOBIntegration90.BQSyncSettings.clsSyncSettings

        Try

            If MakeConn.OpenBQConnection(True) = False Then
                Exit Try
            End If

            'create a new sync settings form object
            mySyncSettings = New BQMYOBIntegration90.BQSyncSettings.clsSyncSettings(BQMYOBMain.cnGlobal)
            ' JET uses the database name as is. Other providers show server and catalog, for
            ' example "SQL01\Billing".
            If gs_DataProvider = "JET" Then
                mySyncSettings.BQDBName = gs_DBName
            Else
                mySyncSettings.BQDBName = gs_ServerName & "\" & gs_InitialCatalog
            End If

            'show the form
            mySyncSettings.ShowDialog()


        Catch Ex As Exception
            MsgBox(Ex.Message)
        Finally

            mySyncSettings = Nothing
            ' Called even when OpenBQConnection returned False or the dialog threw, since the
            ' Catch handles all errors.
            MakeConn.CloseBQConnection()
        End Try

    End Sub

End Module
