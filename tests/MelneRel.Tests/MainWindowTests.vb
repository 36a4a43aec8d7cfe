Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

' 001 keeps its state in module variables and shows modal windows on the test's thread: its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window: a menu item or toolbar button reaches its handler, which gives the edition message the code gives.</summary>
Public Class MainWindowTests

    ''' <summary>Clicks a tool of a menu (or of the Standard toolbar) as the toolbars manager does; returns the texts of the message boxes shown, each answered with OK.</summary>
    Private Shared Function Click(ByVal ownerKey As String, ByVal toolKey As String) As List(Of String)
        Dim lo_Main As frmMain = frmMain.DefInstance
        Dim lo_Tool As ToolBase
        If ownerKey = "Standard" Then
            lo_Tool = lo_Main.MainMenu.Toolbars(ownerKey).Tools(toolKey)
        Else
            lo_Tool = CType(lo_Main.MainMenu.Tools(ownerKey), PopupMenuTool).Tools(toolKey)
        End If
        Dim ll_Shown As New List(Of String)
        Using lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              ' Mono keeps a message box's text in this field of its form.
                                              Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                              If fi IsNot Nothing Then
                                                  ll_Shown.Add(CStr(fi.GetValue(f)))
                                                  f.Close()
                                              End If
                                          Next
                                      End Sub
            lo_Timer.Start()
            lo_Main.MainMenu_ToolClick(lo_Main.MainMenu, New ToolClickEventArgs(lo_Tool, Nothing))
        End Using
        Return ll_Shown
    End Function

    <Theory>
    <InlineData("mnuEdit", "mnuEditFind", 1, "This feature is not available in BillQuick Lite")>
    <InlineData("mnuView", "mnuViewReminders", 1, "This feature is not available in BillQuick Lite")>
    <InlineData("mnuProjects", "mnuProjectControl", 3, "This feature is not available in BillQuick Basic")>
    <InlineData("Wizards", "menuProject", 1, "This feature is not available in BillQuick Lite")>
    <InlineData("Standard", "kTimer", 1, "This feature is not available in BillQuick Lite")>
    Public Sub ToolGivesTheEditionMessage(ByVal ownerKey As String, ByVal toolKey As String, ByVal paidUsers As Integer, ByVal expected As String)
        gvi_NumOfPaidUsers = paidUsers
        Assert.Equal(New List(Of String) From {expected}, Click(ownerKey, toolKey))
    End Sub

End Class
