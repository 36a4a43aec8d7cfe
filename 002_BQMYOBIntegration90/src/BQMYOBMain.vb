Imports System.Data.Odbc
''' <summary>
''' Process-wide state shared by the sync routines. The connections and the cancel flag are static
''' and shared by every caller.
''' </summary>
Public Class BQMYOBMain
    Public Shared cnGlobal As OleDb.OleDbConnection = New OleDb.OleDbConnection

    Public Shared myODBCConn As OdbcConnection
    Public Shared myODBCAdapter As OdbcDataAdapter
    Public Shared MYOBConnection As String = ""
    Public Shared BQConnection As String = ""
    ''' <summary>
    ''' Set when the user confirms a cancel; OpenBQConnection clears it when a run starts.
    ''' </summary>
    Public Shared MYOBSyncCancelPressed As Boolean = False
    Public Shared bqDataProvider As String = "JET"
    'provider variable is global so we can differentiate between JET and ACE
    'since we are now supporting both

    Public Shared HelpFilePath As String = ""
    Public Shared HelpIndex As Integer
End Class
