Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

' A new data file (001's Schema.sql and NewFile.sql) and a place for an accounting stand-in's
' company file; message boxes and dialogs that a run opens are handled as a user would. Shared by
' the tests of the three accounting links.
Public Class LinkHarness
    Implements IDisposable

    Public ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), "BQLinkTests", Guid.NewGuid().ToString("N"))
    Public ReadOnly DataFile As String = Path.Combine(WorkDir, "BQ.mdb")
    Public ReadOnly CompanyFile As String = Path.Combine(WorkDir, "Company.xml")
    Public ReadOnly Messages As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(WorkDir)
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Exec(File.ReadAllText(Path.Combine(data, "Schema.sql")) & File.ReadAllText(Path.Combine(data, "NewFile.sql")))
    End Sub

    Public ReadOnly Property ConnectString As String
        Get
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataFile
        End Get
    End Property

    Public Sub Exec(sSQL As String, ParamArray values() As Object)
        Using cn As New SqliteConnection("Data Source=" & DataFile & ";Journal Mode=Default")
            cn.Open()
            Using cmd As New SqliteCommand(sSQL, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Function Data(sSQL As String, ParamArray values() As Object) As String
        Using cn As New SqliteConnection("Data Source=" & DataFile & ";Journal Mode=Default")
            cn.Open()
            Using cmd As New SqliteCommand(sSQL, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return Convert.ToString(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    Public Sub AddClient(sID As String, sCompany As String)
        Exec("INSERT INTO Client (ClientID, ClientCompany, ClientPhone, Status) VALUES (@p0, @p1, '555-0100', 'Active')", sID, sCompany)
    End Sub

    ' The company file's records of list sList, as the stand-in keeps them.
    Public Function CompanyRecords(sList As String) As DataRow()
        Dim ds As New DataSet
        ds.ReadXml(CompanyFile, XmlReadMode.ReadSchema)
        Return ds.Tables(sList).Select()
    End Function

    ' Runs pAction; every message box it opens is answered Yes (or closed) and its text kept in
    ' Messages, and pOnForm acts on each other new form that shows.
    Public Sub Answering(pAction As Action, Optional pOnForm As Action(Of Form) = Nothing)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   If fi IsNot Nothing Then
                                       Messages.Add(CStr(fi.GetValue(f)))
                                       Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text.Replace("&", "") = "Yes")
                                       If b IsNot Nothing Then b.PerformClick() Else f.Close()
                                   ElseIf pOnForm IsNot Nothing AndAlso f.Visible AndAlso seen.Add(f) Then
                                       pOnForm(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            pAction()
        Finally
            t.Stop()
        End Try
    End Sub

    ' On a sync settings window: chooses the company file and presses OK.
    Public Sub ChooseCompanyFile(f As Form)
        If f.Controls.OfType(Of DataGridView).Count = 0 Then Exit Sub
        f.Controls.OfType(Of TextBox).First().Text = CompanyFile
        f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(WorkDir, True)
    End Sub
End Class
