Imports System.Reflection
Imports MelneRel

''' <summary>Master data on a new data file in Pro: the client the explorer bar's wizard makes, contacts, estimates and employee control.</summary>
Public Class MasterDataTests
    Inherits DataFileTest

    ''' <summary>Types pText into pBox and leaves it: the box validates, which writes the text to its binding.</summary>
    Private Shared Sub Type(ByVal pBox As Control, ByVal pText As String)
        pBox.Text = pText
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pBox, {New ComponentModel.CancelEventArgs()})
    End Sub

    ''' <summary>Types pText into pBox, which keeps the focus (the user goes on to the toolbar).</summary>
    Private Shared Sub TypeLast(ByVal pBox As Control, ByVal pText As String)
        pBox.FindForm().ActiveControl = pBox
        pBox.Text = pText
    End Sub

    <Fact>
    Public Sub ClientMadeByTheWizardOpensInTheClientScreenAndIsSaved()
        Dim m As frmMain = frmMain.DefInstance
        If Not m.Visible Then Answering("OK", Sub() m.Show())
        Dim lo_Item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = m.MainExpBar.Groups.Cast(Of Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup).SelectMany(Function(g) g.Items.Cast(Of Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem)).First(Function(i) CStr(i.Tag) = "ClientW")
        ' The wizard: the user types the ID (its first box) and presses Finish.
        Answering("OK", Sub() GetType(frmMain).GetMethod("MainExpBar_ItemClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {m.MainExpBar, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(lo_Item)}),
                  Sub(w)
                      If w.Text <> "Client Wizard" Then Return
                      Controls(w).OfType(Of TextBox).First().Text = "WIZ1"
                      CType(w.GetType().GetField("_cmdFinish", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w), Button).PerformClick()
                  End Sub)
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Dim f As frmClient = frmClient.DefInstance
        Assert.Equal("WIZ1", f.txtCliID.Text)
        Assert.Equal(Today, CDate(f.ssDateCliSince.Value))
        TypeLast(f.txtCliCity, "Dayton")
        Assert.Empty(Click(f.TB, "kSave"))
        Assert.Equal("Dayton", Scalar("SELECT ClientCity FROM Client WHERE ClientID = 'WIZ1'"))
    End Sub

    <Fact>
    Public Sub ContactKeepsTheFieldTypedLastBeforeSave()
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('ACME', 'Acme Corp', 'Active')")
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Click(frmClient.DefInstance.TB, "kContacts")
        Dim c As frmCliCon = frmCliCon.DefInstance
        Type(c.txtCliConID, "JDOE")
        Type(c.txtLName, "Doe")
        TypeLast(c.txtEmail, "jd@acme.test")
        Click(c.TB, "kSave")
        Assert.Equal("jd@acme.test", Scalar("SELECT CliConEmail FROM ClientContact WHERE CliConID = 'JDOE'"))
    End Sub

    <Fact>
    Public Sub EstimateConvertedByItsBudgetToolBecomesABudgetWithItsLines()
        Exec("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('EST1', 'Active', -1)")
        Exec("INSERT INTO BudgetActivity (BAID, BudgetID, EmployeeID, ActivityID, BAHours, BARate) VALUES (?, 'EST1', 'E1', 'A1', 4, 60)", Guid.NewGuid())
        Assert.Empty(Menu("mnuProjects", "mnuProjectsEstimate"))
        Dim f As frmEstimate = frmEstimate.DefInstance
        Dim ls_Based As String = ""
        ' The convert panel: the user types the new ID and description and presses OK.
        Assert.Empty(Click(f.TB, "kConvertBudget", pUser:=Sub(d)
                                                              Dim p As frmPanSEB = TryCast(d, frmPanSEB)
                                                              If p Is Nothing Then _shown.Add(d.Text) : d.Close() : Return
                                                              If p.txtNewID.Text <> "" Then Return
                                                              ls_Based = p.cmbGenBasedOn.Text
                                                              p.txtNewID.Text = "BE1"
                                                              p.txtNewDesc.Text = "Lobby budget"
                                                              ' Pressed after this tick, so that what it opens is answered by the next ones.
                                                              p.BeginInvoke(Sub() p.cmdOK.PerformClick())
                                                          End Sub))
        Assert.Equal("EST1", ls_Based)
        Assert.Equal("Lobby budget|0", Scalar("SELECT BudgetGroupDesc & '|' & IsEstimate FROM Budget WHERE BudgetID = 'BE1'"))
        Assert.Equal(240.0, CDbl(Scalar("SELECT BAHours * BARate FROM BudgetActivity WHERE BudgetID = 'BE1' AND ActivityID = 'A1'")))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM FeeSchedule")))
    End Sub

    <Fact>
    Public Sub EmployeeControlClosesAfterAnAssignment()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ProjectStatus) VALUES ('P1:', 'Bridge', 'Active')")
        Assert.Empty(Menu("mnuSettings", "mnuEmpControl"))
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        ' In this view the first choice lists projects.
        f.radEmployee.Checked = True
        Assert.Empty(Answering("OK", Sub() f.cmdAddAll.PerformClick()))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM EmployeeControl WHERE EmployeeID = 'E1' AND ControlID = 'P1:'")))
        Assert.Empty(Click(f.TB, "kClose", "No"))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExpenseFeeScheduleMadeInTheNewIDPanelTakesALine()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Exec("INSERT INTO Expense (ExpID, ExpDescription, ExpBillable, ExpCost, ExpMarkup) VALUES ('X1', 'Travel', -1, 40, 10)")
        ' A file with none: the wizard declined, EX1 is made in the New ID panel.
        Menu("mnuView", "mnuViewFeeExp", "No", Sub(d)
                                                   Dim p As frmPanSEB = TryCast(d, frmPanSEB)
                                                   If p Is Nothing Then d.Close() : Return
                                                   If p.txtNewID.Text <> "" Then Return
                                                   p.txtNewID.Text = "EX1"
                                                   p.BeginInvoke(Sub() p.cmdOK.PerformClick())
                                               End Sub)
        Dim f As frmFeeSchedExp = Application.OpenForms.OfType(Of frmFeeSchedExp)().Single()
        Dim g As DataGridView = f.gridFSExp
        ' Delete (an entry) and Delete EFS are not greyed.
        Assert.True(f.TB.Tools("kDelete").SharedProps.Enabled)
        Assert.True(f.TB.Tools("kDeleteEFS").SharedProps.Enabled)
        ' E1 and X1 typed in the entry row; going to the next row leaves (saves) it.
        Assert.Empty(Answering("OK", Sub()
                                         g.Focus()
                                         For Each ls_Cell As String() In {({"EmployeeID", "E1"}), ({"ExpID", "X1"})}
                                             g.CurrentCell = g.Rows(0).Cells(ls_Cell(0))
                                             g.BeginEdit(True)
                                             Application.DoEvents()
                                             g.EditingControl.Text = ls_Cell(1)
                                             g.NotifyCurrentCellDirty(True)
                                             g.EndEdit()
                                         Next
                                         g.CurrentCell = g.Rows(g.Rows.Count - 1).Cells("ExpID")
                                     End Sub))
        Assert.Equal("EX1", Scalar("SELECT FSExpID FROM FeeScheduleDetailExp WHERE ExpID = 'X1'"))
        ' Delete EFS, Yes to "Are you sure": EX1 is deleted without reopening the screen.
        Assert.Equal({"Are you sure you want to Delete this Fee Schedule?"}, Click(CType(g.FindForm(), frmFeeSchedExp).TB, "kDeleteEFS", "Yes"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM FeeScheduleExp")))
    End Sub

    ''' <summary>The controls within c, at every depth.</summary>
    Private Shared Function Controls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

End Class
