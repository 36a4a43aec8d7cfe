Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

' 001 keeps its state in module variables and shows modal windows on the test's thread: its tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window: a menu item or toolbar button reaches its handler, which opens its screen or gives the edition message the code gives.</summary>
Public Class MainWindowTests

    ''' <summary>Runs pAction; returns the texts of the message boxes (and the titles of the other modal windows) it shows, each closed.</summary>
    Private Shared Function Shown(ByVal pAction As Action) As List(Of String)
        Dim ll_Shown As New List(Of String)
        Using lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              ' Mono keeps a message box's text in this field of its form.
                                              Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                              If fi IsNot Nothing Then
                                                  ll_Shown.Add(CStr(fi.GetValue(f)))
                                                  f.Close()
                                              ElseIf f.Modal Then
                                                  ll_Shown.Add(f.Text)
                                                  f.Close()
                                              End If
                                          Next
                                      End Sub
            lo_Timer.Start()
            pAction()
        End Using
        Return ll_Shown
    End Function

    ''' <summary>Clicks a tool of a menu (or of the Standard toolbar) as the toolbars manager does.</summary>
    Private Shared Function Click(ByVal ownerKey As String, ByVal toolKey As String) As List(Of String)
        Dim lo_Main As frmMain = frmMain.DefInstance
        Dim lo_Tool As ToolBase
        If ownerKey = "Standard" Then
            lo_Tool = lo_Main.MainMenu.Toolbars(ownerKey).Tools(toolKey)
        Else
            lo_Tool = CType(lo_Main.MainMenu.Tools(ownerKey), PopupMenuTool).Tools(toolKey)
        End If
        Return Shown(Sub() lo_Main.MainMenu_ToolClick(lo_Main.MainMenu, New ToolClickEventArgs(lo_Tool, Nothing)))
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

    <Fact>
    Public Sub ViewCompanyOpensTheCompanyScreen()
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        Try
            gs_DBDir = Path.Combine(ls_Dir, "Co.mdb")
            Assert.Equal(0, gf_CreateAccessDatabase("BQ90", gs_DBDir, Space(255), AppDomain.CurrentDomain.BaseDirectory))
            If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
            gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=admin;"
            gb_SecurityOn = False
            gs_UserID = "SUPERVISOR"
            gvi_NumOfPaidUsers = 5
            Shown(Sub() frmMain.DefInstance.Show())
            ' After the login the program lets tool clicks through (mdlMain).
            frmMain.DefInstance.fb_IgnoreToolClick = False
            Assert.Empty(Click("mnuView", "mnuSettingsCompany"))
            Assert.True(frmMain.DefInstance.IsLoaded("frmCompany"))
        Finally
            ' The main window stays: closing it is the program's exit.
            For Each f As Form In frmMain.DefInstance.MdiChildren
                f.Dispose()
            Next
            If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

End Class
