' Moves data between the application's database and an SBA data source: it opens two connections,
' runs one transfer object chosen by a mode string, then closes everything. SendData pushes
' records out through the Send methods and passes on a filter and link ID. GetData pulls records
' in through the Get methods, and also drives the sync-settings dialog and the subscribe and
' unsubscribe calls. Both first copy the data provider and connect string into shared fields on
' BQSBAMain and reload the SBA settings from the registry, so those values are in place before any
' connection opens. Every transfer object gets the shared connections cnGlobal and cnSBA plus a
' progress form, and reports cancellation through the shared CancelPressed flag, which each
' function returns.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Module BQSBAIntegrationModule
    ''Declare Configuration registry variables
    Public gs_SBACompany As String
    Public gs_SBAServer As String
    Public gs_SBAFileName As String


    ''' <summary>
    ''' Returns the shared CancelPressed flag, not success: True also when a Send call failed (its
    ''' error is shown). False covers a failed connection, an unknown pDataType and a run that
    ''' finished without cancel. pDataType must not be Nothing, since ToUpper is called on it.
    ''' pFilterString and pLinkID are passed through to every Send call unchanged.
    ''' </summary>
    Public Function SendData(ByVal pDataType As String, Optional ByVal pFilterString As String = "", Optional ByVal pLinkID As String = Nothing) As Boolean
        Dim lo_BQSBAIntegration As New BQSBAIntegration90.BQSBAMain
        Dim lb_CancelPressed As Boolean
        Dim lo_Progress As BQSBAIntegration90.frmProgess
        Dim lo_Connection As BQSBAIntegration90.MakeConnections.clsConnection
        Const cs_Database As String = "SBA_DATABASE"
        Const cs_ServerLocation As String = "SBA_SERVERLOCATION"
        Const cs_FileName As String = "SBA_FILENAME"
        Const cs_SBASection As String = "SBA"
        SendData = False
        lb_CancelPressed = False
        ' These shared fields are set before clsConnection is created, so anything that reads them
        ' while the connections open sees this module's current values.
        BQSBAIntegration90.BQSBAMain.bqDataProvider = gs_DataProvider
        BQSBAIntegration90.BQSBAMain.gs_ConnectString = gs_ConnectString
        gs_SBACompany = GetRegistrySettings.gf_GetSettings(cs_SBASection, cs_Database)
        gs_SBAServer = GetRegistrySettings.gf_GetSettings(cs_SBASection, cs_ServerLocation)
        gs_SBAFileName = GetRegistrySettings.gf_GetSettings(cs_SBASection, cs_FileName)

        lo_Connection = New BQSBAIntegration90.MakeConnections.clsConnection

        ' Here SYNC only changes the argument to OpenBQConnection; the Select below has no SYNC
        ' case, so a SYNC call opens both connections, shows the progress form, runs nothing and
        ' returns False.
        If pDataType.ToUpper = "SYNC" Then
            If lo_Connection.OpenBQConnection(True) = False Then
                Exit Function
            End If
        Else
            If lo_Connection.OpenBQConnection(False) = False Then
                Exit Function
            End If
        End If
        ' The SBA connection is opened after the BQ connection and is given cnGlobal, so the BQ
        ' open must come first. On failure the BQ connection is closed before leaving, so it is
        ' not left open.
        If lo_Connection.OpenSBAConnection(gs_SBAFileName, BQSBAIntegration90.BQSBAMain.cnGlobal) = False Then
            lo_Connection.CloseBQConnection()
            Exit Function
        End If


        ' The form is shown before any transfer starts, and DoEvents lets it paint before the Send
        ' call takes over the UI thread; it is created and shown even for a mode that matches no
        ' case.
        lo_Progress = New BQSBAIntegration90.frmProgess
        lo_Progress.Show()
        System.Windows.Forms.Application.DoEvents()

        ' Each case follows the same pattern: create the class, call its Send method with both
        ' shared connections, the progress form and the caller's filter and link ID, then read
        ' CancelPressed. EMPLOYEE and VENDOR share clsBQEmployee, and ACTIVITY and EXPENSEITEMS
        ' share clsBQItems. A mode that matches no case goes straight to cleanup with
        ' lb_CancelPressed still False.
        Select Case pDataType.ToUpper
            Case "CLIENT"
                Dim lo_Client As New BQSBAIntegration90.BQClient.clsBQClient
                Try
                    ' An exception from a Send call is shown and ends the run as a cancel does, so
                    ' a Send All stops there; cleanup always runs.
                    lo_Client.SendClients(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try


                ' CancelPressed is not reset anywhere in this function, so the value read here is
                ' whatever it holds after the Send call or after the Catch above sets it.
                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Client = Nothing

            Case "ACTIVITY"

                Dim lo_items As New BQSBAIntegration90.BQItems.clsBQItems
                Try
                    lo_items.SendActivities(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_items = Nothing
            Case "EXPENSEITEMS"

                Dim lo_ExpenseItems As New BQSBAIntegration90.BQItems.clsBQItems
                Try
                    lo_ExpenseItems.SendExpenseItems(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_ExpenseItems = Nothing

            Case "EMPLOYEE"

                Dim lo_Employee As New BQSBAIntegration90.BQEmployee.clsBQEmployee
                Try
                    lo_Employee.SendEmployees(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Employee = Nothing

            Case "VENDOR"

                Dim lo_Vendor As New BQSBAIntegration90.BQEmployee.clsBQEmployee
                Try
                    lo_Vendor.SendVendors(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Vendor = Nothing

            Case "PROJECT"

                Dim lo_Project As New BQSBAIntegration90.BQProject.clsProject

                Try
                    lo_Project.SendProjects(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Project = Nothing
            Case "TE"

                Dim lo_Time As New BQSBAIntegration90.BQTime.clsBQTime

                Try
                    lo_Time.SendTime(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Time = Nothing

            Case "INVOICE"

                Dim lo_Invoice As New BQSBAIntegration90.BQInvoice.clsBQInvoice

                Try
                    lo_Invoice.SendInvoices(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Invoice = Nothing

            Case "PAYMENT"

                Dim lo_Payment As New BQSBAIntegration90.BQPayment.clsBQPayment
                Try
                    lo_Payment.SendPayments(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Payment = Nothing

            ' Here the expense log mode is EXPENSELOG, while GetData uses EL for the same class.
            Case "EXPENSELOG"

                Dim lo_Expenses As New BQSBAIntegration90.BQExpenses.clsBQExpenses
                Try
                    lo_Expenses.SendExpenses(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, pFilterString, pLinkID)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    BQSBAIntegration90.BQSBAMain.CancelPressed = True
                End Try

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Expenses = Nothing

        End Select
        ' The progress form is closed before the connections, in every mode that got this far.
        lo_Progress.Close()
        lo_Progress = Nothing

        ' Errors from closing are swallowed, so the SBA close and the return value below are still
        ' reached.
        Try
            lo_Connection.CloseBQConnection()
        Catch ex As Exception

        End Try

        Try
            lo_Connection.CloseSBAConnection()
        Catch ex As Exception

        End Try

        lo_BQSBAIntegration = Nothing
        lo_Connection = Nothing
        ' Returns the flag read inside the matched case. For example, a CLIENT run in which
        ' SendClients throws shows its message and then returns True.
        SendData = lb_CancelPressed
Exit_Line:
    End Function

    ''' <summary>
    ''' Pulls data for one mode or runs a sync-settings action. It returns CancelPressed for the
    ''' data modes, and False for SYNC, SUBSCRIBE and UNSUBSCRIBE, for a failed connection and for
    ''' an unknown mode. Unlike SendData it takes no filter or link ID, and it passes an empty
    ''' string and Nothing to every Get call. pDataType must not be Nothing, since ToUpper is called
    ''' on it.
    ''' </summary>
    Public Function GetData(ByVal pDataType As String) As Boolean
        Dim lb_CancelPressed As Boolean
        Dim lo_Progress As BQSBAIntegration90.frmProgess
        Dim lo_BQSBAIntegration As New BQSBAIntegration90.BQSBAMain
        Dim lo_Connection As BQSBAIntegration90.MakeConnections.clsConnection
        Const cs_Database As String = "SBA_DATABASE"
        Const cs_ServerLocation As String = "SBA_SERVERLOCATION"
        Const cs_FileName As String = "SBA_FILENAME"
        Const cs_SBASection As String = "SBA"

        lb_CancelPressed = False

        BQSBAIntegration90.BQSBAMain.bqDataProvider = gs_DataProvider
        BQSBAIntegration90.BQSBAMain.gs_ConnectString = gs_ConnectString
        gs_SBACompany = GetRegistrySettings.gf_GetSettings(cs_SBASection, cs_Database)
        gs_SBAServer = GetRegistrySettings.gf_GetSettings(cs_SBASection, cs_ServerLocation)
        gs_SBAFileName = GetRegistrySettings.gf_GetSettings(cs_SBASection, cs_FileName)

        lo_Connection = New BQSBAIntegration90.MakeConnections.clsConnection

        ' The three settings modes open the BQ connection with True, as SYNC does in SendData;
        ' every other mode, unknown ones included, uses False.
        If pDataType.ToUpper = "SYNC" Or pDataType.ToUpper = "SUBSCRIBE" Or pDataType.ToUpper = "UNSUBSCRIBE" Then
            If lo_Connection.OpenBQConnection(True) = False Then
                Exit Function
            End If
        Else
            If lo_Connection.OpenBQConnection(False) = False Then
                Exit Function
            End If
        End If
        ' In the settings modes a failed SBA connection is tolerated: cnSBA is cleared and the run
        ' goes on with the BQ connection alone, so the dialog or subscribe call gets an SBAConn of
        ' Nothing. Data modes close the BQ connection and return False instead.
        If lo_Connection.OpenSBAConnection(gs_SBAFileName, BQSBAIntegration90.BQSBAMain.cnGlobal) = False Then

            If pDataType.ToUpper = "SYNC" Or pDataType.ToUpper = "SUBSCRIBE" Or pDataType.ToUpper = "UNSUBSCRIBE" Then
                BQSBAIntegration90.BQSBAMain.cnSBA = Nothing
            Else
                lo_Connection.CloseBQConnection()
                Return False
            End If


        End If

        ' The progress form is created in every mode, but only the data modes show it and, in the
        ' Finally, close it.
        lo_Progress = New BQSBAIntegration90.frmProgess

        If pDataType.ToUpper = "SYNC" Or pDataType.ToUpper = "SUBSCRIBE" Or pDataType.ToUpper = "UNSUBSCRIBE" Then
        Else
            lo_Progress.Show()
            lo_Progress.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If

        ' The Get calls have no Catch. An exception propagates to the caller after the progress
        ' form and the connections below are closed.
        Try
        Select Case pDataType.ToUpper
            Case "ACTIVITY"

                Dim lo_items As New BQSBAIntegration90.BQItems.clsBQItems


                lo_items.GetActivities(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_items = Nothing

                ' The group tables are refreshed after the Get whether or not it was cancelled.
                ' The ACTIVITY, EXPENSEITEMS, CLIENT, EMPLOYEE, VENDOR and PROJECT cases do this,
                ' each with its own type name; the TE, EL, INVOICE and PAYMENT cases do not.
                gp_UpdateGroupTables("", "Activity", "", True)

            Case "EXPENSEITEMS"

                Dim lo_ExpenseItems As New BQSBAIntegration90.BQItems.clsBQItems


                lo_ExpenseItems.GetExpenseItems(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_ExpenseItems = Nothing

                gp_UpdateGroupTables("", "Expense", "", True)

            Case "CLIENT"

                Dim lo_Client As New BQSBAIntegration90.BQClient.clsBQClient

                lo_Client.GetClients(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Client = Nothing

                gp_UpdateGroupTables("", "Client", "", True)

            Case "EMPLOYEE"

                Dim lo_Employee As New BQSBAIntegration90.BQEmployee.clsBQEmployee

                lo_Employee.GetEmployees(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Employee = Nothing

                gp_UpdateGroupTables("", "Employee", "", True)

            Case "VENDOR"

                Dim lo_Vendor As New BQSBAIntegration90.BQEmployee.clsBQEmployee

                lo_Vendor.GetVendors(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Vendor = Nothing

                gp_UpdateGroupTables("", "Vendor", "", True)

            Case "PROJECT"
                Dim lo_Project As New BQSBAIntegration90.BQProject.clsProject

                lo_Project.GetProjects(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)


                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Project = Nothing

                gp_UpdateGroupTables("", "Project", "", True)
            Case "TE"

                Dim lo_Time As New BQSBAIntegration90.BQTime.clsBQTime

                lo_Time.GetTime(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Time = Nothing

            ' Matches EL only; passing EXPENSELOG to this function matches no case, so it returns
            ' False without pulling anything.
            Case "EL"

                Dim lo_Expenses As New BQSBAIntegration90.BQExpenses.clsBQExpenses


                lo_Expenses.GetExpenses(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed

                lo_Expenses = Nothing

            Case "INVOICE"

                Dim lo_Invoice As New BQSBAIntegration90.BQInvoice.clsBQInvoice

                lo_Invoice.GetInvoices(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed


                lo_Invoice = Nothing
            Case "PAYMENT"

                Dim lo_Payment As New BQSBAIntegration90.BQPayment.clsBQPayment

                lo_Payment.GetPayments(BQSBAIntegration90.BQSBAMain.cnGlobal, BQSBAIntegration90.BQSBAMain.cnSBA, lo_Progress, "", Nothing)

                lb_CancelPressed = BQSBAIntegration90.BQSBAMain.CancelPressed


                lo_Payment = Nothing

            Case "SYNC"

                Dim lo_SyncSettings As BQSBAIntegration90.BQSyncSettings.clsSyncSettings
                Dim lo_AppPath As Object

                ' The three settings cases share this setup. AppPath is passed through an Object
                ' local and read back after the call, so any value the call writes into its
                ' argument reaches AppPath. Then a clsSyncSettings is given both connections.
                lo_AppPath = AppPath

                GetRegistrySettings.gf_SaveRegSetting("BQ90", "", "InstallPath", lo_AppPath)
                AppPath = lo_AppPath

                lo_SyncSettings = New BQSBAIntegration90.BQSyncSettings.clsSyncSettings

                lo_SyncSettings.BQConn = BQSBAIntegration90.BQSBAMain.cnGlobal

                ' cnSBA is Nothing here when the SBA connection failed above, and SBAConn then
                ' gets Nothing as well.
                If BQSBAIntegration90.BQSBAMain.cnSBA Is Nothing Then
                    lo_SyncSettings.SBAConn = Nothing
                Else
                    lo_SyncSettings.SBAConn = BQSBAIntegration90.BQSBAMain.cnSBA

                End If

                ' The dialog is modal, so GetData waits until it closes; the result is then set to
                ' False whatever happened in the dialog.
                lo_SyncSettings.ShowDialog()

                lb_CancelPressed = False

                lo_SyncSettings = Nothing
            Case "SUBSCRIBE"
                Dim lo_SyncSettings As BQSBAIntegration90.BQSyncSettings.clsSyncSettings

                Dim lo_AppPath As Object

                lo_AppPath = AppPath

                GetRegistrySettings.gf_SaveRegSetting("BQ90", "", "InstallPath", lo_AppPath)
                AppPath = lo_AppPath

                lo_SyncSettings = New BQSBAIntegration90.BQSyncSettings.clsSyncSettings

                lo_SyncSettings.BQConn = BQSBAIntegration90.BQSBAMain.cnGlobal

                If BQSBAIntegration90.BQSBAMain.cnSBA Is Nothing Then
                    lo_SyncSettings.SBAConn = Nothing
                Else
                    lo_SyncSettings.SBAConn = BQSBAIntegration90.BQSBAMain.cnSBA

                End If

                ' SUBSCRIBE and UNSUBSCRIBE call the same method and differ only in the flag,
                ' False here and True for UNSUBSCRIBE. Neither shows the progress form, and both
                ' set the result to False.
                lo_SyncSettings.subscribeBillQuick(False)

                lb_CancelPressed = False

                lo_SyncSettings = Nothing
            Case "UNSUBSCRIBE"
                Dim lo_SyncSettings As BQSBAIntegration90.BQSyncSettings.clsSyncSettings

                Dim lo_AppPath As Object

                lo_AppPath = AppPath

                GetRegistrySettings.gf_SaveRegSetting("BQ90", "", "InstallPath", lo_AppPath)
                AppPath = lo_AppPath

                lo_SyncSettings = New BQSBAIntegration90.BQSyncSettings.clsSyncSettings

                lo_SyncSettings.BQConn = BQSBAIntegration90.BQSBAMain.cnGlobal

                If BQSBAIntegration90.BQSBAMain.cnSBA Is Nothing Then
                    lo_SyncSettings.SBAConn = Nothing
                Else
                    lo_SyncSettings.SBAConn = BQSBAIntegration90.BQSBAMain.cnSBA

                End If

                lo_SyncSettings.subscribeBillQuick(True)

                lb_CancelPressed = False

                lo_SyncSettings = Nothing

        End Select
        Finally

        ' pDataType is tested again because only the data modes showed lo_Progress; in the
        ' settings modes the form created above is not closed here.
        If pDataType.ToUpper = "SYNC" Or pDataType.ToUpper = "SUBSCRIBE" Or pDataType.ToUpper = "UNSUBSCRIBE" Then
        Else
            lo_Progress.Close()
            lo_Progress = Nothing
        End If

        ' Runs in every mode, including when cnSBA was set to Nothing. Unlike in SendData, these
        ' closes have no Try of their own, so an exception from the first skips the second.
        lo_Connection.CloseBQConnection()
        lo_Connection.CloseSBAConnection()
        End Try

        ' Returns the flag captured in the matched case. For example, a CLIENT pull cancelled
        ' partway through returns True, while SUBSCRIBE returns False whatever its outcome.
        lo_BQSBAIntegration = Nothing
        lo_Connection = Nothing
        GetData = lb_CancelPressed

Exit_Line:
    End Function


End Module
