Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>The jobs of the screens that came with the first commit, each run on a new data file as the menus start it.</summary>
Public Class ExistingJobsTests
    Implements IDisposable

    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _shown As New List(Of String)

    Public Sub New()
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

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is frmMain Then f.Dispose()
        Next
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
    End Sub

    Private Shared Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cn As New OleDbConnection(gs_ConnectString), cmd As New OleDbCommand(sql, cn)
            cn.Open()
            For Each v As Object In values
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs pAction; each message box or modal window it opens is kept and answered with the button pAnswer (else closed).</summary>
    Private Function Answering(ByVal pAnswer As String, ByVal pAction As Action) As List(Of String)
        _shown.Clear()
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal Then Continue For
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       _shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                       Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = pAnswer)
                                       If b Is Nothing Then f.Close() Else b.PerformClick()
                                   Next
                               End Sub
            t.Start()
            pAction()
            Application.DoEvents()
        End Using
        Return _shown.ToList()
    End Function

    ''' <summary>Clicks the tool pKey of the toolbars manager pBar as the user does.</summary>
    Private Function Click(ByVal pBar As UltraToolbarsManager, ByVal pKey As String, Optional ByVal pAnswer As String = "OK") As List(Of String)
        Dim m As MethodInfo = pBar.GetType().GetMethod("OnToolClick", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Return Answering(pAnswer, Sub() m.Invoke(pBar, {New ToolClickEventArgs(pBar.Tools(pKey), Nothing)}))
    End Function

    ''' <summary>Clicks the main window's menu item pKey of the menu pMenu (the main window shown first, as after the login).</summary>
    Private Function Menu(ByVal pMenu As String, ByVal pKey As String, Optional ByVal pAnswer As String = "OK") As List(Of String)
        Dim m As frmMain = frmMain.DefInstance
        If Not m.Visible Then Answering("OK", Sub() m.Show())
        m.fb_IgnoreToolClick = False
        Return Answering(pAnswer, Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pKey), Nothing)))
    End Function

    ''' <summary>Types pText into pBox and leaves it, as the user does: the box validates, which writes the text to its binding.</summary>
    Private Shared Sub Type(ByVal pBox As Control, ByVal pText As String)
        pBox.Text = pText
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pBox, {New ComponentModel.CancelEventArgs()})
    End Sub

    <Fact>
    Public Sub ClientIsAddedChangedAndDeleted()
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Dim f As frmClient = frmClient.DefInstance
        Click(f.tbrClient, "New")
        Type(f.txtCliCo, "Acme")
        Assert.Equal({"Client ID is a required field and cannot be left blank."}, Click(f.tbrClient, "Save"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Client")))
        Type(f.txtCliID, "ACME")
        Assert.Empty(Click(f.tbrClient, "Save"))
        Assert.Equal("Acme", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'ACME'"))
        Type(f.txtCliCo, "Acme Corp")
        Assert.Empty(Click(f.tbrClient, "Save"))
        Assert.Equal("Acme Corp", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'ACME'"))
        Assert.Single(Click(f.tbrClient, "Delete", "Yes"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Client")))
    End Sub

    <Theory>
    <InlineData("mnuProjectsBudget", 0)>
    <InlineData("mnuProjectsEstimate", -1)>
    Public Sub BudgetOrEstimateOpensOnANewFileAndWithItsLines(ByVal pKey As String, ByVal pIsEstimate As Integer)
        ' A new file has none: the screen offers to make one (the tip, then the new-ID panel, cancelled here).
        Dim ll_Shown As List(Of String) = Menu("mnuProjects", pKey, "Cancel")
        Assert.Equal(2, ll_Shown.Count)
        Assert.StartsWith("Prior to adding new", ll_Shown(0))
        Answering("No", Sub() frmMain.DefInstance.ActiveMdiChild.Close())
        Scalar("INSERT INTO Activity (ActivityID, ActivityBillable) VALUES ('A1', -1)")
        Scalar("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Scalar("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', ?)", pIsEstimate)
        Scalar("INSERT INTO BudgetActivity (BAID, BudgetID, EmployeeID, ActivityID, BAHours, BARate) VALUES (?, 'B1', 'E1', 'A1', 2, 50)", Guid.NewGuid())
        Assert.Empty(Menu("mnuProjects", pKey))
        Dim g As Control = frmMain.DefInstance.ActiveMdiChild.Controls.Find("gridBudgetActivity", True).Single()
        Assert.Equal("A1", CType(g, Infragistics.Win.UltraWinGrid.UltraGrid).Rows(0).Cells("ActivityID").Text)
    End Sub

    <Fact>
    Public Sub CompanyShowsTheFiscalYearTheSetupWizardWrote()
        Scalar("UPDATE Company SET CoFYBeginDate = ?, CoFYEndDate = ?", New Date(2026, 4, 1), New Date(2027, 3, 31))
        Assert.Empty(Menu("mnuView", "mnuSettingsCompany"))
        Dim f As frmCompany = CType(frmMain.DefInstance.ActiveMdiChild, frmCompany)
        Assert.Equal(New Date(Today.Year, 4, 1), f.txtCoFYBeginDate.Value.Date)
        Assert.Equal("31 March", f.txtCoFYEndDate.Text)
    End Sub

End Class
