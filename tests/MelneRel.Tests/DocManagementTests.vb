Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>Document management as the main window's Projects menu opens it, on a data file with a client and its project.</summary>
Public Class DocManagementTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gs_Client_CusLabels(0) = "Client"
        Accepting(Sub() frmMain.DefInstance.Show(), "Yes")
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    Private Sub Run(ByVal pForm As frmDocManagement, ByVal pMethod As String, ParamArray pArgs() As Object)
        Accepting(Sub() GetType(frmDocManagement).GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pForm, pArgs), "Yes")
    End Sub

    Private Shared Function Listed(ByVal d As frmDocManagement) As String()
        Return d.ExplorerView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub DocManagementCreatesTheClientsFoldersShowsTheirFilesAndOpensTheMailView()
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            For Each ls_Sql As String In {"INSERT INTO Client (ClientID, ClientCompany, ClientEmail, Status) VALUES ('C1', 'Acme', 'acme@example.com', 'Active')",
                                          "INSERT INTO Project (ProjectID, ProjectName, ClientID, EmployeeID) VALUES ('P1:Design', 'Design', 'C1', 'E1')"}
                Using cmd As New OleDbCommand(ls_Sql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        ' The folder settings, as the screen's folder boxes save them: one folder per line.
        ff_WriteSettings("frmDocManagement", "ClientAutoFolder", _dir & "\Client Files\{CLIENTCOMPANY}\Correspondence," & vbCrLf & _dir & "\Client Files\{CLIENTCOMPANY}\Contracts")
        ff_WriteSettings("frmDocManagement", "ProjectAutoFolder", _dir & "\Client Files\{CLIENTCOMPANY}\{PROJECTCODE} {PROJECTNAME}\Drawings")
        Dim m As frmMain = frmMain.DefInstance
        Accepting(Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools("mnuProjects"), PopupMenuTool).Tools("mnuDocManagement"), Nothing)), "Yes")
        Assert.Empty(_shown)
        Dim d As frmDocManagement = Application.OpenForms.OfType(Of frmDocManagement)().Single()
        Assert.Equal("C1", d.gridDoc.ActiveRow.Cells("ClientID").Text)

        ' Yes: the client's project gets its folders too (its code is the ID's part before the colon).
        Run(d, "TB_ToolClick", d.TB, New ToolClickEventArgs(d.TB.Tools("kCreate"), Nothing))
        Assert.Equal("Folder(s) created successfully!", _shown.Last)
        Dim ls_Client As String = Path.Combine(_dir, "Client Files", "Acme")
        Assert.Equal({"Contracts", "Correspondence", "P1 Design"}, Listed(d))
        Assert.True(Directory.Exists(Path.Combine(ls_Client, "P1 Design", "Drawings")))

        ' A file put in a folder is listed when the folder is opened from the Documents tab.
        File.WriteAllText(Path.Combine(ls_Client, "Correspondence", "Letter.txt"), "Dear Acme")
        d.TabControl1.SelectedTab = d.TabControl1.Tabs(1)
        d.ExplorerView.Items(1).Selected = True
        Run(d, "ExplorerView_DoubleClick", d.ExplorerView, EventArgs.Empty)
        Assert.Equal(Path.Combine(ls_Client, "Correspondence"), d.Explorer1.RootItem.Path)
        Assert.Equal({"Letter.txt"}, Listed(d))

        ' Outlook's folders hold no mail.
        _shown.Clear()
        Run(d, "TB_ToolClick", d.TB, New ToolClickEventArgs(d.TB.Tools("kViewEmail"), Nothing))
        Assert.Equal({"There are no e-mails messages avaliable for the selected Client"}, _shown)
        Assert.Equal(0, d.MailGrid.Rows.Count)

        ' Closing keeps the screen's settings without an error.
        _shown.Clear()
        Accepting(Sub() d.Close(), "Yes")
        Assert.Empty(_shown)
    End Sub

End Class
