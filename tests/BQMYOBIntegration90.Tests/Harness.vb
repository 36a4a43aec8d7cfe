Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports BQMYOBIntegration90

' A new data file (001's Schema.sql and NewFile.sql) and a new MYOB stand-in company file
' (stubs/MYOB/MYOB.sql, served by the MYOB_ODBC_AU7 driver that stubs/MYOB/setup.sh registers), and
' 001's MYOB menu steps (mdlBQMYOBIntegration) run on them.
Public Class Harness
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID folder under the temp path for each Harness keeps the files of one test away
    ''' from every other test. Dispose deletes the folder with all it holds.
    ''' </summary>
    Public ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), "BQMYOBTests", Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Exec and Scalar open this file through SQLite, while the program under test reaches it
    ''' through ConnectString.
    ''' </summary>
    Public ReadOnly DataFile As String = Path.Combine(WorkDir, "BQ.mdb")
    Public ReadOnly CompanyFile As String = Path.Combine(WorkDir, "Company.myo")
    ''' <summary>
    ''' New writes this as an empty file. Only its path is used: SaveSettings stores it as
    ''' MYOB_AppPath and RunMYOB passes it to ConnectToMYOB.
    ''' </summary>
    Public ReadOnly AppFile As String = Path.Combine(WorkDir, "MYOBP.exe")
    ''' <summary>
    ''' Answering adds the text of each message box it meets, in the order they appear. The list is
    ''' never cleared, so it holds the messages of every call made on this Harness.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ' The button a question is answered with.
    Public Answer As String = "Yes"

    ''' <summary>
    ''' Schema.sql and NewFile.sql run as one command text, Schema.sql first. The company file gets
    ''' MYOB.sql.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(WorkDir)
        ' The scripts are read from a data folder beside the test assembly, so they must be copied
        ' to the build output.
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Exec(DataFile, File.ReadAllText(Path.Combine(data, "Schema.sql")) & File.ReadAllText(Path.Combine(data, "NewFile.sql")))
        Exec(CompanyFile, File.ReadAllText(Path.Combine(data, "MYOB.sql")))
        File.WriteAllText(AppFile, "")
        ' MYOBSyncCancelPressed is shared state that outlives a Harness. RunMYOB reports it as the
        ' cancel result, so without this reset a cancel in one test would make the next test's run
        ' look cancelled.
        BQMYOBMain.MYOBSyncCancelPressed = False
    End Sub

    Public ReadOnly Property ConnectString As String
        Get
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataFile
        End Get
    End Property

    ' Settings as the sync settings form leaves them (connection, and the invoices' account).
    Public Sub SaveSettings()
        ' Tests that need further settings add them with plain INSERTs after this call.
        ' SendInvoices_WithoutAnAccountNumber_SendsNone deletes the 41000 account number again to
        ' show that invoice sending needs it.
        For Each p As String() In {New String() {"MYOB_DBPath", CompanyFile}, New String() {"MYOB_AppPath", AppFile},
                                   New String() {"MYOB__SYNCSETTINGSUSED", "1"}, New String() {"MYOB_INV_SEND_ACCOUNT_NUMBER", "41000"}}
            Exec(DataFile, "INSERT OR REPLACE INTO BQSTable (ParamName, ParamValue) VALUES (@p0, @p1)", p(0), p(1))
        Next
    End Sub

    Public Shared Sub Exec(sFile As String, sSQL As String, ParamArray values() As Object)
        Using cn As New SqliteConnection("Data Source=" & sFile & ";Journal Mode=Default")
            cn.Open()
            Using cmd As New SqliteCommand(sSQL, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Shared Function Scalar(sFile As String, sSQL As String, ParamArray values() As Object) As String
        Using cn As New SqliteConnection("Data Source=" & sFile & ";Journal Mode=Default")
            cn.Open()
            Using cmd As New SqliteCommand(sSQL, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                ' Concatenating with "" turns both a missing row and a NULL into an empty string,
                ' and any other value into its text (COUNT(*) gives "2"). The tests compare
                ' against these strings.
                Return cmd.ExecuteScalar() & ""
            End Using
        End Using
    End Function

    ' Runs pAction; every message box it opens is answered (the Answer button when there is one) and
    ' its text kept in Messages.
    Public Sub Answering(pAction As Action)
        ' While a modal message box blocks the action on the UI thread, this Windows Forms timer
        ' still ticks inside the box's message loop, so every 50 ms the handler can find and
        ' answer the box.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' The forms are copied to a list first, because clicking or closing
                               ' a box changes OpenForms during the loop.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   ' A form counts as a message box only if its type has the
                                   ' private field msgbox_text. Other forms, such as the progress
                                   ' form, are skipped.
                                   Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If fi Is Nothing Then Continue For
                                   Messages.Add(CStr(fi.GetValue(f)))
                                   ' "&" is stripped so that a mnemonic such as "&Yes" matches
                                   ' Answer. A box with no button of that name is simply closed.
                                   Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = Answer)
                                   If b IsNot Nothing Then b.PerformClick() Else f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            pAction()
        Finally
            ' The timer is stopped even when pAction throws, so it does not go on answering boxes
            ' after the run.
            t.Stop()
        End Try
    End Sub

    ' 001's SendDataToMYOB / GetDataFromMYOB (mdlBQMYOBIntegration): both connections, the progress
    ' form, one record type sent or got; True only when the user cancelled. pBeforeRun acts on the
    ' progress form once it shows.
    Public Function RunMYOB(pSend As Boolean, pDataType As String, Optional pBeforeRun As Action(Of frmProgess) = Nothing) As Boolean
        Dim bCancelled As Boolean = False
        Answering(Sub()
                      Dim MakeConn As New MakeConnections.clsConnection
                      Dim l_frmProgress As New frmProgess
                      Try
                          ' The provider and connection string go into shared BQMYOBMain state,
                          ' which must be set before OpenBQConnection runs.
                          BQMYOBMain.bqDataProvider = "JET"
                          BQMYOBMain.BQConnection = ConnectString
                          ' None of the data types below is "SYNC", so this argument is False for
                          ' every job run here. Exit Try goes straight to Finally, and the run
                          ' reports not cancelled.
                          If Not MakeConn.OpenBQConnection(pDataType = "SYNC") Then Exit Try
                          Dim sFile As String = Scalar(DataFile, "SELECT ParamValue FROM BQSTable WHERE ParamName = 'MYOB_DBPath'")
                          Dim sApp As String = Scalar(DataFile, "SELECT ParamValue FROM BQSTable WHERE ParamName = 'MYOB_AppPath'")
                          ' A send opens MYOB as READ_WRITE and a get as READ. The fourth argument
                          ' is True only for an invoice send.
                          If Not MakeConn.ConnectToMYOB(sFile, sApp, If(pSend, "READ_WRITE", "READ"), pSend And pDataType = "INVOICE", "", "", "") Then Exit Try
                          l_frmProgress.Show()
                          ' DoEvents lets the shown progress form handle its pending messages
                          ' before pBeforeRun works its controls. pBeforeRun runs ahead of the
                          ' job, so a cancel clicked there is already set when the job starts.
                          Application.DoEvents()
                          If pBeforeRun IsNot Nothing Then pBeforeRun(l_frmProgress)
                          Select Case pDataType
                              Case "CLIENT"
                                  If pSend Then Call New BQClient.clsBQClient().SendClients(l_frmProgress, "") Else Call New BQClient.clsBQClient().GetClients(l_frmProgress, "")
                              Case "PROJECT"
                                  If pSend Then Call New BQProject.clsBQProject().SendProjects(l_frmProgress, "") Else Call New BQProject.clsBQProject().GetProjects(l_frmProgress, "")
                              Case "TIME"
                                  If pSend Then Call New BQTime.clsBQTime().SendTime(l_frmProgress, "") Else Call New BQTime.clsBQTime().GetTime(l_frmProgress, "")
                              Case "INVOICE"
                                  If pSend Then Call New BQInvoices.clsBQInvoices().SendInvoices(l_frmProgress, "") Else Call New BQInvoices.clsBQInvoices().GetInvoices(l_frmProgress, "")
                              Case "PAYMENT"
                                  If pSend Then Call New BQPayment.clsBQPayment().SendPayments(l_frmProgress, "") Else Call New BQPayment.clsBQPayment().GetPayments(l_frmProgress, "")
                              Case "ACCOUNTS"
                                  If pSend Then Call New BQAccounts.clsBQAccounts().SendAccounts(l_frmProgress, "") Else Call New BQAccounts.clsBQAccounts().GetAccounts(l_frmProgress, "")
                          End Select
                          bCancelled = BQMYOBMain.MYOBSyncCancelPressed
                      Finally
                          ' The progress form is closed and the shared ODBC connection is closed
                          ' and cleared, so the next RunMYOB connects afresh. The data file
                          ' connection stays open until Dispose.
                          l_frmProgress.Close()
                          If BQMYOBMain.myODBCConn IsNot Nothing AndAlso BQMYOBMain.myODBCConn.State <> ConnectionState.Closed Then
                              BQMYOBMain.myODBCConn.Close()
                              BQMYOBMain.myODBCConn = Nothing
                          End If
                      End Try
                  End Sub)
        Return bCancelled
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim MakeConn As New MakeConnections.clsConnection
        ' The data file connection is closed before the folder holding that file is deleted.
        MakeConn.CloseBQConnection()
        Directory.Delete(WorkDir, True)
    End Sub
End Class
