Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>The credit memo, change password and project change screens, each started where the program now reaches it.</summary>
Public Class UnstartedScreensTests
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
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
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

    ''' <summary>Runs pAction; a message box it opens is kept and answered with pAnswer, another modal window is left to pUser.</summary>
    Private Function Answering(ByVal pAnswer As String, ByVal pAction As Action, Optional ByVal pUser As Action(Of Form) = Nothing) As List(Of String)
        _shown.Clear()
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Modal Then Continue For
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If fi Is Nothing AndAlso pUser IsNot Nothing Then pUser(f) : Continue For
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
        Return Answering(pAnswer, Sub() ToolClick(pBar, pKey))
    End Function

    Private Shared Sub ToolClick(ByVal pBar As UltraToolbarsManager, ByVal pKey As String)
        pBar.GetType().GetMethod("OnToolClick", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pBar, {New ToolClickEventArgs(pBar.Tools(pKey), Nothing)})
    End Sub

    ''' <summary>Clicks the main window's menu item pKey of the menu pMenu (the main window shown first, as after the login).</summary>
    Private Function Menu(ByVal pMenu As String, ByVal pKey As String, Optional ByVal pUser As Action(Of Form) = Nothing) As List(Of String)
        Dim m As frmMain = frmMain.DefInstance
        If Not m.Visible Then Answering("OK", Sub() m.Show())
        m.fb_IgnoreToolClick = False
        Return Answering("OK", Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools(pMenu), PopupMenuTool).Tools(pKey), Nothing)), pUser)
    End Function

    <Fact>
    Public Sub CreditMemoIsSavedAndAppliedToTheOpenInvoice()
        Scalar("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1', 'Job', 'C1', 'Active')")
        Scalar("INSERT INTO TransactionTable (TransactionID, ProjectID, ClientID, TransactionInvNum, InvoiceDate, TransactionInvBillAmt, IsDraft) VALUES (?, 'P1', 'C1', '1001', ?, 500, 0)", Guid.NewGuid(), New Date(2026, 11, 1))
        Assert.Empty(Menu("mnuBilling", "kCreditMemo"))
        Dim f As frmCreditMemo = frmCreditMemo.DefInstance
        Click(f.TB, "kNew")
        ' The client's open invoice is listed; Auto Apply spreads the amount over it.
        Assert.Equal("1001", f.gridP.Rows(0).Cells("Inv #").Text)
        f.mskAmount.Text = "100"
        f.chkAutoApply.Checked = True
        Assert.Equal({"Would you like to print a credit memo?"}, Click(f.TB, "kSave", "No"))
        Assert.Equal(100.0, CDbl(Scalar("SELECT PayAmt FROM Payment WHERE ClientID = 'C1' AND PayMethod = '3'")))
        Assert.Equal(400.0, CDbl(Scalar("SELECT SUM(TransactionInvBillAmt) - SUM(TransactionPayAmtApplied) FROM TransactionTable WHERE TransactionInvNum = '1001'")))
        ' Out of new mode the client's memo is listed with the invoice it paid.
        Click(f.TB, "kCancel")
        Assert.Equal("1001", f.grdAppliedTo.Rows(0).Cells("InvNum").Text)
    End Sub

    <Fact>
    Public Sub ChangedPasswordLogsInAndTheOldOneNoLonger()
        gs_UserID = "E1"
        Assert.Equal(0, gf_setSecuritySettings(0, "E1", DoEncrypt("OLD") & "|1|1|", ""))
        Menu("mnuEdit", "kChangePassword", Sub(f)
                                                Dim d As frmChangeUserPassword = CType(f, frmChangeUserPassword)
                                                d.txtOldPassword.Text = "old"
                                                d.txtNewPassword.Text = "New"
                                                d.txtReType.Text = "new"
                                                ToolClick(d.TB, "kChangePassword")
                                            End Sub)
        Assert.True(checkLogin("E1", "new"))
        Dim lb_Old As Boolean = True
        Assert.Single(Answering("OK", Sub() lb_Old = checkLogin("E1", "old")))
        Assert.False(lb_Old)
    End Sub

    <Fact>
    Public Sub ProjectsChangedTogetherGetTheNewManager()
        Scalar("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E2', 'Jones', 'Active', 0)")
        For Each ls_ID As String In {"P1", "P2", "P3"}
            Scalar("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus, EmployeeID) VALUES (?, 'Job', 'C1', 'Active', 'E0')", ls_ID)
        Next
        Assert.Empty(Menu("mnuProjects", "mnuProjectsReview"))
        Click(frmProject.DefInstance.TB, "kBatchChange")
        Dim c As frmProjectChg = frmProjectChg.DefInstance
        c.optProjects.PerformClick()
        c.grdProjDrpDown.Rows(0).Selected = True
        c.grdProjDrpDown.Rows(1).Selected = True
        c.cmbEmpID.Text = "E2"
        Assert.Empty(Click(c.TB, "kApply"))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Project WHERE EmployeeID = 'E2' AND ProjectID IN ('P1', 'P2')")))
        Assert.Equal("E0", Scalar("SELECT EmployeeID FROM Project WHERE ProjectID = 'P3'"))
    End Sub

End Class
