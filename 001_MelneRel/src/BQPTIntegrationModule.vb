Option Strict Off
Option Explicit On

''' <summary>
''' Entry points of the Peachtree menu: move one kind of data (Activity, ExpenseItems, Employee,
''' Vendor, Client, Project, TE, EL, Invoice, Payment) to or from Peachtree through the
''' BQPTIntegration90 library, or ("Sync") open its sync settings. Like the Office Accounting and
''' MYOB modules, each returns True only when the user cancelled, which stops a "Send/Get All".
''' </summary>
Module BQPTIntegrationModule

    Public Function SendDataToPT(ByVal pDataType As String) As Boolean
        Return fb_RunPT(pDataType, True)
    End Function

    Public Function GetDataFromPT(ByVal pDataType As String) As Boolean
        Return fb_RunPT(pDataType, False)
    End Function

    Private Function fb_RunPT(ByVal pDataType As String, ByVal pb_Send As Boolean) As Boolean
        Dim lo_PT As BQPTIntegration90.BQPTMain

        Try
            ' The library opens its own connection to the data file from these.
            BQPTIntegration90.BQPTMain.bqDataProvider = gs_DataProvider
            BQPTIntegration90.BQPTMain.BQConnection = gs_ConnectString
            BQPTIntegration90.BQPTMain.CancelPressed = False
            lo_PT = New BQPTIntegration90.BQPTMain

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            If pDataType.ToUpper = "SYNC" Then
                lo_PT.ShowSyncSettings()
            ElseIf pb_Send Then
                lo_PT.SendData(pDataType)
            Else
                lo_PT.GetData(pDataType)
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return BQPTIntegration90.BQPTMain.CancelPressed
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Cursors.Default
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

End Module
