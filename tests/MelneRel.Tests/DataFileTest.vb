Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' A test on a new Access data file in a folder of its own, opened as the program opens one (security off, the
''' supervisor logged in), with the helpers the screen tests share: SQL on a connection of the test's own, the answering
''' of message boxes, and clicks on toolbar tools and on the main window's menu.
''' </summary>
Public MustInherit Class DataFileTest
    Implements IDisposable

    Protected ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly _shown As New List(Of String)
    Private ReadOnly _watch As New MessageBoxWatch()

    Protected Sub New()
        Directory.CreateDirectory(_dir)
        gs_DBDir = Path.Combine(_dir, "Co.mdb")
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", gs_DBDir, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=admin;"
        gs_DataProvider = "JET"
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gvi_NumOfPaidUsers = 5
        gp_cnGlobal(True)
        gp_fillSecurityArrays()
        If Forms Is Nothing Then Forms = New FormsCollection()
    End Sub

    ''' <summary>Closes the windows (the main window stays: closing it is the program's exit) and the data file, and deletes the folder.</summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is frmMain Then f.Dispose()
        Next
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        _watch.Dispose()
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>Runs sql with the values as its parameters on a connection of the test's own (the program's OleDb objects do not pass to this assembly).</summary>
    Protected Shared Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Execute(sql, values, Function(cmd) cmd.ExecuteNonQuery())
    End Sub

    ''' <summary>Exec, returning the first value sql reads.</summary>
    Protected Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Return Execute(sql, values, Function(cmd) cmd.ExecuteScalar())
    End Function

    Private Shared Function Execute(ByVal sql As String, ByVal values() As Object, ByVal pRun As Func(Of OleDbCommand, Object)) As Object
        Using cn As New OleDbConnection(gs_ConnectString), cmd As New OleDbCommand(sql, cn)
            cn.Open()
            For Each v As Object In values
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
            Next
            Return pRun(cmd)
        End Using
    End Function

    ''' <summary>
    ''' Runs pAction; each message box it opens is kept and answered with the button pAnswer, another modal window is
    ''' left to pUser (the user's part, at each tick while it is open) or, without one, kept by its title and answered the same.
    ''' </summary>
    Protected Function Answering(ByVal pAnswer As String, ByVal pAction As Action, Optional ByVal pUser As Action(Of Form) = Nothing) As List(Of String)
        _shown.Clear()
        Ticking(Sub(f)
                    If Not f.Modal Then Return
                    Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If fi Is Nothing AndAlso pUser IsNot Nothing Then pUser(f) : Return
                    _shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                    Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = pAnswer)
                    If b Is Nothing Then f.Close() Else b.PerformClick()
                End Sub, Sub()
                             pAction()
                             Application.DoEvents()
                         End Sub)
        Return _shown.ToList()
    End Function

    ''' <summary>
    ''' Runs pAction; each message box or other modal window it opens is kept (its text, else its title; they add up in
    ''' _shown) and answered with the first of its buttons, within it too, that is one of pButtons, else closed.
    ''' </summary>
    Protected Sub Accepting(ByVal pAction As Action, ByVal ParamArray pButtons() As String)
        Ticking(Sub(f)
                    Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If fi Is Nothing AndAlso Not f.Modal Then Return
                    _shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                    Dim b As Button = Buttons(f).FirstOrDefault(Function(x) pButtons.Contains(x.Text.Replace("&", "")))
                    If b Is Nothing Then f.Close() Else b.PerformClick()
                End Sub, pAction)
    End Sub

    ''' <summary>Runs pAction while a timer hands each open window to pTick every 100 ms (from within the message loop of a modal window too).</summary>
    Protected Shared Sub Ticking(ByVal pTick As Action(Of Form), ByVal pAction As Action)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       pTick(f)
                                   Next
                               End Sub
            t.Start()
            pAction()
        End Using
    End Sub

    ''' <summary>The buttons of c and of the controls within it.</summary>
    Protected Shared Function Buttons(ByVal c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Buttons(x)))
    End Function

    ''' <summary>Clicks the tool pKey of the toolbars manager pBar as the user does.</summary>
    Protected Shared Sub ToolClick(ByVal pBar As UltraToolbarsManager, ByVal pKey As String)
        pBar.GetType().GetMethod("OnToolClick", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pBar, {New ToolClickEventArgs(pBar.Tools(pKey), Nothing)})
    End Sub

    ''' <summary>ToolClick, its message boxes answered with pAnswer.</summary>
    Protected Function Click(ByVal pBar As UltraToolbarsManager, ByVal pKey As String, Optional ByVal pAnswer As String = "OK", Optional ByVal pUser As Action(Of Form) = Nothing) As List(Of String)
        Return Answering(pAnswer, Sub() ToolClick(pBar, pKey), pUser)
    End Function

    ''' <summary>Clicks the main window's menu item pKey of the menu pMenu (the main window shown first, as after the login).</summary>
    Protected Function Menu(ByVal pMenu As String, ByVal pKey As String, Optional ByVal pAnswer As String = "OK", Optional ByVal pUser As Action(Of Form) = Nothing) As List(Of String)
        Dim m As frmMain = frmMain.DefInstance
        If Not m.Visible Then Answering("OK", Sub() m.Show())
        m.fb_IgnoreToolClick = False
        Return Answering(pAnswer, Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pKey), Nothing)), pUser)
    End Function

End Class

''' <summary>
''' Closes a message box still open after a whole second: one the program shows outside a test's answering (where the
''' message loop's timing puts it), so that the test fails on what it checks rather than waits for ever.
''' </summary>
Public NotInheritable Class MessageBoxWatch
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 1000}
    Private _seen As New List(Of Form)

    Public Sub New()
        AddHandler _timer.Tick, Sub()
                                    Dim ll_Open As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing).ToList()
                                    For Each f As Form In ll_Open.Intersect(_seen).ToList()
                                        f.Close()
                                    Next
                                    _seen = ll_Open
                                End Sub
        _timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class
