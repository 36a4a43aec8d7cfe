Imports System.IO
Imports System.Reflection
Imports System.Data.OleDb
Imports Mono.Data.Sqlite
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>The main window's MYOB menu, on a new data file and a new MYOB stand-in company file (stubs/MYOB); and its Office Accounting Send All.</summary>
Public Class MYOBMenuTests

    ''' <summary>Clicks a tool of the MYOB menu; message boxes are answered Yes (or closed) and their texts kept, and pForm acts on the other modal window and closes it.</summary>
    Private Shared Sub Click(ByVal menuKey As String, ByVal toolKey As String, ByVal ll_Shown As List(Of String), Optional ByVal pForm As Action(Of Form) = Nothing)
        ' Each message box gets its text recorded and is then answered; the first modal window
        ' that is not a message box goes to pForm. The timer is what does this, because the menu
        ' call below does not return while a modal window is open.
        Dim lo_Main As frmMain = frmMain.DefInstance
        ' This flag is set once a modal window has been handed to pForm and is never reset. So
        ' within one Click only the first such window is acted on; any later modal window is
        ' neither acted on nor closed by the timer.
        Dim lb_Busy As Boolean = False
        ' The ticks run inside the message loop of whatever modal window is open. The Using block
        ' disposes the timer once the menu call returns, so no tick outlives this Click.
        Using lo_Timer As New Timer With {.Interval = 100}
            AddHandler lo_Timer.Tick, Sub()
                                          ' The open forms are copied to a list first, because
                                          ' closing a form inside the loop changes
                                          ' Application.OpenForms.
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              ' Mono keeps a message box's text in this field of its form.
                                              Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                              ' Only a message box's form has the msgbox_text
                                              ' field; for every other form the lookup gives
                                              ' Nothing.
                                              If fi IsNot Nothing Then
                                                  ' The texts go to the caller's list, so one list can
                                                  ' gather the messages of several Clicks, as the sync
                                                  ' test does.
                                                  ll_Shown.Add(CStr(fi.GetValue(f)))
                                                  ' Yes is matched with its mnemonic ampersand
                                                  ' removed; a box with no Yes button, such as an
                                                  ' OK-only one, is closed instead.
                                                  Dim lo_Yes As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
                                                  If lo_Yes IsNot Nothing Then lo_Yes.PerformClick() Else f.Close()
                                              ElseIf f.Modal And Not lb_Busy And Not CBool(If(f.GetType().GetField("Loading", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), False)) Then
                                                  ' (the sync settings form is acted on once its own load, which connects with the saved settings, is over)
                                                  lb_Busy = True
                                                  ' Acts outside the tick: Mono fires no tick while a handler of the same timer runs.
                                                  f.BeginInvoke(Sub()
                                                                    ' pForm runs after the tick has returned, with the
                                                                    ' window still shown and its load finished.
                                                                    If pForm IsNot Nothing Then pForm(f)
                                                                    ' The window is closed even if pForm already closed
                                                                    ' it, so the modal call inside the menu handler
                                                                    ' ends.
                                                                    f.Close()
                                                                End Sub)
                                              End If
                                          Next
                                      End Sub
            ' The timer must be running before the menu call, since that call blocks in the first
            ' modal window it opens.
            lo_Timer.Start()
            ' The popup menu's child tool is passed to the main window's handler with the same
            ' arguments the toolbars manager gives on a click.
            lo_Main.MainMenu_ToolClick(lo_Main.MainMenu, New ToolClickEventArgs(CType(lo_Main.MainMenu.Tools(menuKey), PopupMenuTool).Tools(toolKey), Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub SyncSettingsConnectAndSave_SendClientsLinksThem_ASecondSendAddsNone()
        ' Each run gets a fresh folder of its own, so runs never share the company or data file.
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        Dim ls_Company As String = Path.Combine(ls_Dir, "Company.myo")
        Dim ls_App As String = Path.Combine(ls_Dir, "MYOBP.exe")
        File.WriteAllText(ls_App, "")
        Using cn As New SqliteConnection("Data Source=" & ls_Company)
            cn.Open()
            ' The connection creates the SQLite company file on open; the schema script copied
            ' beside the test assembly then fills it with its tables.
            Call New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MYOB.sql")), cn).ExecuteNonQuery()
        End Using
        gs_DBDir = Path.Combine(ls_Dir, "Co.mdb")
        ' A return of 0 is asserted before any global is pointed at the new file, so a failed
        ' creation stops the test here.
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", gs_DBDir, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        ' A connection left open on an earlier test's file is closed before the connect string
        ' changes.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=admin;"
        gs_DataProvider = "JET"
        ' These module variables are shared by every test; MainWindowTests turns off parallel runs
        ' so that no two tests set them at once.
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gvi_NumOfPaidUsers = 5
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            ' This one client is the only record the sends below can take from the new data file.
            Call New OleDbCommand("INSERT INTO Client (ClientID, ClientCompany, LastUpdated) VALUES ('ACME', 'Acme Pty', #1/1/2026#)", cn).ExecuteNonQuery()
        End Using
        ' DoEvents lets the main window finish loading before tool clicks are let through.
        frmMain.DefInstance.Show()
        Application.DoEvents()
        frmMain.DefInstance.fb_IgnoreToolClick = False

        Dim ll_Shown As New List(Of String)
        ' Controls.Find searches all child controls, since the boxes and the toolbar's strip may
        ' sit in nested containers. Load's success box and Save's box are both answered by the
        ' timer.
        Click("mnuMYOB", "mnuMYOBSyncSettings", ll_Shown, Sub(f)
                                                   CType(f.Controls.Find("txtMYOBDB", True)(0), TextBox).Text = ls_Company
                                                   CType(f.Controls.Find("txtMYOBApp", True)(0), TextBox).Text = ls_App
                                                   CType(f.Controls.Find("cmdLoad", True)(0), Button).PerformClick()
                                                   ' The Save item is taken from the ToolStrip built
                                                   ' for UltraToolbar1.
                                                   f.Controls.Find("UltraToolbar1", True).OfType(Of ToolStrip)().First().Items("Save").PerformClick()
                                               End Sub)
        ' Both texts reach the list only because the timer read them from the message boxes.
        Assert.Contains("Connection To MYOB Successful!", ll_Shown)
        Assert.Contains("Sync Settings Saved Successfully!", ll_Shown)
        Click("mnuSendToMYOB", "mnuSendToMYOBClients", ll_Shown)
        ' Sending the same client a second time must add no customer; the count below proves it
        ' stays at one.
        Click("mnuSendToMYOB", "mnuSendToMYOBClients", ll_Shown)
        Using cn As New SqliteConnection("Data Source=" & ls_Company)
            cn.Open()
            Assert.Equal(1L, CLng(New SqliteCommand("SELECT COUNT(*) FROM Customers", cn).ExecuteScalar()))
            ' The customer is found by its card identification, which equals the client ID.
            Dim ll_ID As Long = CLng(New SqliteCommand("SELECT CustomerID FROM Customers WHERE CardIdentification = 'ACME'", cn).ExecuteScalar())
            Using cnBQ As New OleDbConnection(gs_ConnectString)
                cnBQ.Open()
                ' The customer's ID must have been written back to the client row in the data
                ' file, linking the two records.
                Assert.Equal(ll_ID, CLng(New OleDbCommand("SELECT MYOBLinkID FROM Client WHERE ClientID = 'ACME'", cnBQ).ExecuteScalar()))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SendAllToOfficeAccounting_ACompanyThatCannotBeSaved_ShowsTheErrorAndStops()
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        gs_DBDir = Path.Combine(ls_Dir, "Co.mdb")
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", gs_DBDir, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gs_DBDir & ";Jet OLEDB:Database Password=admin;"
        gs_DataProvider = "JET"
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        gvi_NumOfPaidUsers = 5
        ' The company file set in the sync settings is in a folder that is no longer there.
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            ' The company file path saved here lies in a folder named Gone, which is never
            ' created.
            Call New OleDbCommand("INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('SBA_SBA_FILENAME', '" & Path.Combine(ls_Dir, "Gone", "Co.sbc") & "')", cn).ExecuteNonQuery()
        End Using
        frmMain.DefInstance.Show()
        Application.DoEvents()
        frmMain.DefInstance.fb_IgnoreToolClick = False

        Dim ll_Shown As New List(Of String)
        ' Send All runs with no sync settings form to act on, so pForm is left as Nothing.
        Click("mnuSendToSBA", "mnuSendToSBAAll", ll_Shown)
        ' Exactly one message is shown: the error naming the missing path. Nothing after it raises
        ' a further box.
        Assert.Single(ll_Shown)
        Assert.Contains("Gone", ll_Shown(0))
    End Sub

End Class
