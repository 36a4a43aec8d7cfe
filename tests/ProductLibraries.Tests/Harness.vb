Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

' Windows Forms work on one thread: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A new data file for each test, and a driver that works the modal forms the libraries open: each
''' step acts on the form on top; message boxes are answered and their texts kept.
''' </summary>
Public MustInherit Class Harness
    Implements IDisposable

    Protected ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), "ProductLibs", Guid.NewGuid().ToString("N"))
    Protected ReadOnly Messages As New List(Of String)
    Protected ReadOnly DataFile As String

    Protected Sub New()
        Directory.CreateDirectory(WorkDir)
        DataFile = Path.Combine(WorkDir, "Co.mdb")
        Dim msg As String = Space(255)
        Assert.Equal(0, mdlNewDB.gf_CreateAccessDatabase("9.00", DataFile, msg, AppDomain.CurrentDomain.BaseDirectory))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(WorkDir, True)
    End Sub

    Protected ReadOnly Property ConnectString As String
        Get
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DataFile & ";Jet OLEDB:Database Password=admin;"
        End Get
    End Property

    Protected Function Scalar(ByVal sql As String) As Object
        Using cn As New SqliteConnection("Data Source=" & DataFile)
            cn.Open()
            Return New SqliteCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    Protected Sub Execute(ByVal sql As String)
        Using cn As New SqliteConnection("Data Source=" & DataFile)
            cn.Open()
            Call New SqliteCommand(sql, cn).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Calls launch; while it runs, each step acts once on the top form, message boxes are closed.</summary>
    Protected Sub Drive(ByVal launch As Action, ByVal ParamArray steps() As Action(Of Form))
        Dim todo As New Queue(Of Action(Of Form))(steps)
        Dim idle As Integer = 0
        Dim pending As Boolean = False
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
                               Dim box As Form = open.FirstOrDefault(Function(f) f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing)
                               open = open.Where(Function(f) f.Visible).ToList()
                               If box IsNot Nothing Then
                                   Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                   box.Close()
                               ElseIf open.Count > 0 Then
                                   If pending Then
                                   ElseIf todo.Count > 0 Then
                                       ' Run from the form's message loop, not inside the tick: a step that opens a
                                       ' modal form leaves the timer free to work that form.
                                       Dim stepNow As Action(Of Form) = todo.Dequeue()
                                       Dim top As Form = open.Last()
                                       pending = True
                                       top.BeginInvoke(New Action(Sub()
                                                                      pending = False
                                                                      stepNow(top)
                                                                  End Sub))
                                   Else
                                       idle += 1
                                       If idle > 30 Then open.Last().Close()
                                   End If
                               End If
                           End Sub
        t.Start()
        Try
            launch()
        Finally
            t.Stop()
        End Try
    End Sub

    Protected Shared Function Child(ByVal f As Control, ByVal name As String) As Control
        Return f.Controls.Find(name, True).Single()
    End Function

    Protected Shared Function Grid(ByVal f As Control) As DataGridView
        For Each c As Control In f.Controls
            If TypeOf c Is DataGridView Then Return CType(c, DataGridView)
        Next
        Return Nothing
    End Function

    ' Presses the button with that text (True when found).
    Protected Shared Function Click(ByVal f As Control, ByVal text As String) As Boolean
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then
                CType(c, Button).PerformClick()
                Return True
            End If
            If c.HasChildren AndAlso Click(c, text) Then Return True
        Next
        Return False
    End Function
End Class
