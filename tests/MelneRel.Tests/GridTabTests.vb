Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>
''' Lines typed into grids with Tab between the cells, as the keyboard hands Tab to the grid, on a data file with an
''' employee, an activity and a project.
''' </summary>
Public Class GridTabTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetActivityCodeCustomLabel()
        gp_GetExpenseCodeCustomLabel() : gp_GetBudgetCustomLabel()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('HARBOR', 'Harbor', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, EmpFName, Status, IsSub, EmpBillRate) VALUES ('JDOE', 'Doe', 'John', 'Active', 0, 80)")
        Exec("INSERT INTO Activity (ActivityID, ActivityDescription, ActivityBillable) VALUES ('DES:PLAN', 'Planning', -1)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('HARBOR:001', 'Dock', 'HARBOR', 'Active')")
    End Sub

    ''' <summary>From the cell pColumn of row pRow, types each of pKeys into the current cell, or, for "{TAB}", presses Tab in it (the key as the message loop hands it on).</summary>
    Friend Shared Sub Typing(ByVal g As UltraGrid, ByVal pRow As Integer, ByVal pColumn As String, ByVal ParamArray pKeys() As String)
        Dim v As DataGridView = g
        v.FindForm().Activate()
        v.Focus()
        v.CurrentCell = v.Rows(pRow).Cells(pColumn)
        For Each ls_Key As String In pKeys
            If ls_Key = "{TAB}" Then
                Dim c As Control = If(v.EditingControl, v)
                c.PreProcessMessage(Message.Create(c.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero))
            Else
                v.BeginEdit(True)
                v.EditingControl.Text = ls_Key
                v.NotifyCurrentCellDirty(True)
            End If
            Application.DoEvents()
        Next
    End Sub

    <Fact>
    Public Sub TabFromTheActivityGroupGoesOnToTheBillRate()
        ' A file with none: the wizard declined, schedule STD is made in the New ID panel.
        Menu("mnuView", "mnuViewFee", "No", Sub(p)
                                                 Dim panel As frmPanSEB = TryCast(p, frmPanSEB)
                                                 If panel Is Nothing Then p.Close() : Return
                                                 If Not panel.Visible OrElse panel.Tag IsNot Nothing Then Return
                                                 panel.txtNewID.Text = "STD"
                                                 panel.Tag = "confirmed"
                                                 panel.BeginInvoke(Sub()
                                                                       panel.cmdOK.PerformClick()
                                                                       panel.Tag = Nothing
                                                                   End Sub)
                                             End Sub)
        Dim f As frmFeeShed = Application.OpenForms.OfType(Of frmFeeShed)().Single()
        f.WindowState = FormWindowState.Maximized
        ' Employee, Tab past E Group, Activity, Tab to A Group, Tab past the hidden multipliers to Bill Rate; Tab on to the next line.
        Assert.Empty(Answering("OK", Sub() Typing(f.gridFS, 0, "EmployeeID", "JDOE", "{TAB}", "{TAB}", "DES:PLAN", "{TAB}", "{TAB}", "130", "{TAB}", "{TAB}")))
        Assert.Equal("JDOE DES:PLAN 130 ", Scalar("SELECT group_concat(EmployeeID || ' ' || ActivityID || ' ' || FSBillRate || ' ' || IfNull(EGID, ''), '|') FROM FeeScheduleDetail").ToString())
    End Sub

    <Fact>
    Public Sub TabInTheAllocateAddRowReachesTheItem()
        Menu("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        ' On the Allocate tab (the screen not maximized), the add row: employee, Tab past the hidden project to Item, Units, Tab on.
        f.TBProjCtrl.Tabs(1).Selected = True
        Dim g As UltraGrid = CType(f.Controls.Find("grdEmployeeProjectData", True).Single(), UltraGrid)
        Assert.Empty(Answering("OK", Sub() Typing(g, CType(g, DataGridView).NewRowIndex, "EmployeeID", "JDOE", "{TAB}", "DES:PLAN", "{TAB}", "40", "{TAB}")).Where(Function(m) Not m.Contains("Successfully")))
        Assert.Equal("JDOE|HARBOR:001|DES:PLAN|40.0", CStr(Scalar("SELECT EmployeeID || '|' || ProjectID || '|' || ID || '|' || Units FROM EmployeeProjectData")))
        ' The first allocation of the empty grid stays shown above the new add row.
        Assert.True(CType(g, DataGridView).Rows.Cast(Of DataGridViewRow)().Single(Function(r) Convert.ToString(r.Cells("EmployeeID").Value) = "JDOE").Visible)
    End Sub

    <Fact>
    Public Sub TabInTheManualInvoiceTimeDetailPassesTheMemoCell()
        Dim ls_TE As String = "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDescription, TEDate, TEHours, TEBillRate, TEBill, WUD, TETax1, TETax2, TETax3, TEPosted, TEBillStatus) VALUES (?, 'JDOE', 'HARBOR:001', 'DES:PLAN', ?, ?, 2, 50, -1, 1, 0, 0, 0, -1, 'N')"
        Exec(ls_TE, Guid.NewGuid(), "Drawing", Today)
        Exec(ls_TE, Guid.NewGuid(), "Meeting", Today)
        Menu("mnuBilling", "mnuBillingManInv")
        Dim f As frmManInv = Application.OpenForms.OfType(Of frmManInv)().Single()
        f.cmbProj.Value = "HARBOR:001"
        Answering("Yes", Sub() GetType(UltraCombo).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.cmbProj, {EventArgs.Empty}))
        Click(f.TB, "kTD")
        Dim td As frmMITD = Application.OpenForms.OfType(Of frmMITD)().Single()
        td.gridTD.Rows(0).Selected = True : td.gridTD.Rows(1).Selected = True
        Click(td.TB, "kEdit")
        ' The bill rate typed, Tab passes the memo cell M (no tab stop) on to the next entry.
        Typing(td.gridChgTD, 0, "TEBillRate", "60", "{TAB}")
        Dim c As DataGridViewCell = CType(td.gridChgTD, DataGridView).CurrentCell
        Assert.Equal("1 TEDate", c.RowIndex & " " & c.OwningColumn.Name)
    End Sub

    <Fact>
    Public Sub TabInTheClientListGoesOnToTheNextControl()
        Assert.Empty(Menu("mnuView", "mnuViewClient"))
        Dim f As frmClient = frmClient.DefInstance
        ' The list's TabNavigation is NextControl: Tab leaves the list for the next control in the tab order.
        Typing(f.gridClient, 0, "ClientID", "{TAB}")
        Assert.False(f.gridClient.ContainsFocus)
    End Sub

    <Fact>
    Public Sub AllocationLeftWithoutItemShowsTheScreensMessageAndIsCompletedByAClick()
        Menu("mnuProjects", "mnuProjectControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        f.TBProjCtrl.Tabs(1).Selected = True
        Dim g As UltraGrid = CType(f.Controls.Find("grdEmployeeProjectData", True).Single(), UltraGrid)
        Dim v As DataGridView = g
        Dim bf As BindingFlags = BindingFlags.Static Or BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim x As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Assert.Equal({"Activity ID  or Expense ID are required field"}, Answering("OK", Sub()
                                          ' The add row: employee, Tab past Item, Units, Tab past the last cell: the row has no Item, the screen's message.
                                          Typing(g, v.NewRowIndex, "EmployeeID", "JDOE", "{TAB}", "{TAB}", "40", "{TAB}")
                                          ' After the screen's message: one click on Item as the mouse gives it (down, up), keys to the focus, Tab, Tab.
                                          Dim r As Drawing.Rectangle = v.GetCellDisplayRectangle(v.Columns("ID").Index, 0, False)
                                          For Each li_Msg As Integer In {&H201, &H202}
                                              GetType(Control).GetMethod("WndProc", bf).Invoke(v, {Message.Create(v.Handle, li_Msg, New IntPtr(If(li_Msg = &H201, 1, 0)), New IntPtr(((r.Y + 5) << 16) Or (r.X + 5)))})
                                          Next
                                          For Each ls_Key As String In {"D", "E", "S", "+;", "P", "L", "A", "N", "{TAB}", "{TAB}"}
                                              Dim c As Control = If(v.EditingControl, v)
                                              If ls_Key = "{TAB}" Then c.PreProcessMessage(Message.Create(c.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero)) : Application.DoEvents() : Continue For
                                              GetType(SendKeys).GetMethod("Parse", bf).Invoke(Nothing, {ls_Key})
                                              x.GetMethod("SendInput", bf).Invoke(Nothing, {x.GetMethod("GetFocus", bf).Invoke(Nothing, Nothing), GetType(SendKeys).GetField("keys", bf).GetValue(Nothing)})
                                              Application.DoEvents()
                                          Next
                                      End Sub))
        Assert.Equal("JDOE|DES:PLAN|40.0", CStr(Scalar("SELECT EmployeeID || '|' || ID || '|' || Units FROM EmployeeProjectData")))
    End Sub

End Class
