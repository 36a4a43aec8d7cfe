Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.Odbc

Namespace MakeConnections
''' <summary>
''' Opens and closes the two connections every sync routine shares: the data file
''' (cnGlobal, from the connection string the caller put in BQConnection) and the MYOB company file
''' over the MYOB ODBC driver (myODBCConn).
''' </summary>
Public Class clsConnection
    Inherits BQMYOBMain

    ''' <summary>
    ''' Opens cnGlobal on BQConnection. pSyncSettings is True when the caller is the sync settings
    ''' form or a full sync; otherwise the sync settings must have been set up once (the form
    ''' records that in _SYNCSETTINGSUSED). False, after telling the user, when either fails. A new
    ''' run starts uncancelled.
    ''' </summary>
    Public Function OpenBQConnection(ByVal pSyncSettings As Boolean) As Boolean
        MYOBSyncCancelPressed = False
        Try
            If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
            cnGlobal.ConnectionString = BQConnection
            cnGlobal.Open()
        Catch ex As Exception
            MessageBox.Show("Unable to open the data file." & vbCrLf & ex.Message, "WELLEZA-MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        If Not pSyncSettings AndAlso gf_GetSettings("MYOB", "_SYNCSETTINGSUSED", cnGlobal, "0") <> "1" Then
            MessageBox.Show("Please set up the MYOB Sync Settings before you send or get data.", "WELLEZA-MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            cnGlobal.Close()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Connects myODBCConn to the MYOB company file pFilePath through MYOB program pAppPath.
    ''' pAccess is READ or READ_WRITE; pSuppressWarnings lets an import go through with warnings
    ''' (invoices). An empty driver, user or password is taken from the saved sync settings. False,
    ''' after telling the user why, when the driver refuses.
    ''' </summary>
    Public Function ConnectToMYOB(ByVal pFilePath As String, ByVal pAppPath As String, ByVal pAccess As String, ByVal pSuppressWarnings As Boolean, ByVal pDriver As String, ByVal pUserID As String, ByVal pPassword As String) As Boolean
        If pDriver = "" Then pDriver = gf_GetSettings("MYOB", "ODBCVer", cnGlobal, "MYOB_ODBC_AU7")
        If pUserID = "" Then pUserID = gf_GetSettings("MYOB", "UserID", cnGlobal, "Administrator")
        If pPassword = "" Then pPassword = gf_GetSettings("MYOB", "UserPWD", cnGlobal, "")

        MYOBConnection = "DRIVER={" & pDriver & "};TYPE=MYOB;UID=" & pUserID & ";PWD=" & pPassword & _
            ";DATABASE=" & pFilePath & ";HOST_EXE_PATH=" & pAppPath & _
            ";NETWORK_PROTOCOL=NONET;DRIVER_COMPLETION=DRIVER_NOPROMPT;ACCESS_TYPE=" & pAccess & _
            ";SUPPRESS_WARNINGS=" & IIf(pSuppressWarnings, "TRUE", "FALSE")
        Try
            If myODBCConn IsNot Nothing AndAlso myODBCConn.State <> ConnectionState.Closed Then myODBCConn.Close()
            myODBCConn = New OdbcConnection(MYOBConnection)
            myODBCConn.Open()
            Return True
        Catch ex As Exception
            myODBCConn = Nothing
            MessageBox.Show("Unable to connect to MYOB." & vbCrLf & ex.Message, "WELLEZA-MYOB Sync", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes cnGlobal; nothing happens when it is already closed.
    ''' </summary>
    Public Sub CloseBQConnection()
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
    End Sub

End Class
End Namespace
