Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports MelneRel
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' The employee, project, code, group, address, batch-change and import screens: what they save is
''' read back where it is used, a required field left empty is refused, and a delete asks first.
''' </summary>
Public Class ScreensPart1Tests
    Implements IDisposable

    ''' <summary>
    ''' Created for each test instance and disposed last in Dispose, after the forms, the connection
    ''' and the data folder are gone.
    ''' </summary>
    Private ReadOnly _watch As New MessageBoxWatch()

    ''' <summary>
    ''' A fresh GUID in "N" form (32 hex digits, no dashes) gives each test instance its own folder
    ''' under the temp path, so no two tests share a data file; Dispose deletes the folder and
    ''' everything in it.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Texts of every modal window that Answering met, in the order met; tests search them joined
    ''' with "|" and pass them as the failure message.
    ''' </summary>
    Private ReadOnly _shown As New List(Of String)

    ''' <summary>
    ''' Each test starts on a new Access file holding one client and one employee, with the
    ''' program's globals pointed at that file and security off.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(_dir)
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        ' The result must be 0 before any global is touched, so a failed creation stops the test
        ' at once.
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        gs_DBDir = file
        ' The program's shared connection may still be open on the previous test's file, so it is
        ' closed before the connect string changes.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=admin;"
        gs_DataProvider = "JET"
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        ' The screens build their captions and messages from label slot 0, and the refusals
        ' checked below, such as "Client ID is a required field", carry these words.
        gs_Employee_CusLabels(0) = "Employee" : gs_Project_CusLabels(0) = "Project" : gs_Client_CusLabels(0) = "Client" : gs_ActivityCode_CusLabels(0) = "Activity"
        ' C1 and E1 are the only rows the tests start from: the refused-employee test expects
        ' exactly this one employee afterwards, and the group test ticks E1 as the first member.
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The main window stays: closing it is the program's exit.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is frmMain Then f.Dispose()
        Next
        ' Forms go first, then the connection, because on Windows deleting the folder with its
        ' .mdb fails while the file is still held open.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ' The test's own connection: OleDb objects of the program's assembly do not pass to this one.
    Private Shared Function Scalar(ByVal sql As String) As Object
        ' A new connection is opened and closed on every call; ExecuteScalar gives the first
        ' column of the first row, or Nothing when there is none, as after an INSERT.
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            Return New OleDbCommand(sql, cn).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Statements without a result go through Scalar, and the returned value is dropped.
    ''' </summary>
    Private Shared Sub Exec(ByVal sql As String)
        Scalar(sql)
    End Sub

    ''' <summary>
    ''' COUNT(*) comes back as a number, which CInt turns into the count.
    ''' </summary>
    Private Shared Function Count(ByVal sql As String) As Integer
        Return CInt(Scalar(sql))
    End Function

    ''' <summary>Runs pAction; each message box it opens is kept and answered with the button pAnswer.</summary>
    Private Sub Answering(ByVal pAnswer As String, ByVal pAction As Action)
        ' A Windows Forms timer ticks only while a message loop runs on this thread, as it does
        ' inside a modal window opened by pAction, so every 100 ms the handler can answer whatever
        ' is blocking pAction.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       ' Non-modal screens shown by pAction stay open; only
                                       ' windows that block are answered.
                                       If Not f.Modal Then Continue For
                                       ' The program's message boxes keep their text in a private
                                       ' msgbox_text field; any other modal window is recorded by
                                       ' its title.
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       _shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                       ' The ampersand marks the access key, so "&Yes" matches
                                       ' "Yes"; the first button whose text then equals pAnswer is
                                       ' the one used.
                                       Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = pAnswer)
                                       ' When no button matches, the window is closed, which ends
                                       ' its modal loop as a cancel.
                                       If b Is Nothing Then f.Close() Else b.PerformClick()
                                   Next
                               End Sub
            t.Start()
            ' pAction runs only after the timer has started, so the windows it opens are met;
            ' leaving the Using stops the timer before the next step of the test.
            pAction()
        End Using
    End Sub

    ''' <summary>Clicks the toolbar button that the toolbars manager made for the tool pKey.</summary>
    Private Sub Press(ByVal pForm As Control, ByVal pKey As String, Optional ByVal pAnswer As String = "OK")
        ' ToolButton returns Nothing when no strip holds pKey, and the click then throws, so a
        ' missing tool fails the test.
        Answering(pAnswer, Sub() ToolButton(pForm, pKey).PerformClick())
    End Sub

    ''' <summary>
    ''' Depth-first search of the control tree: at each child, a ToolStrip holding the key returns
    ''' its item, otherwise the child's own children are searched; the first match in control order
    ''' wins.
    ''' </summary>
    Private Shared Function ToolButton(ByVal c As Control, ByVal sKey As String) As ToolStripItem
        For Each child As Control In c.Controls
            Dim strip As ToolStrip = TryCast(child, ToolStrip)
            If strip IsNot Nothing AndAlso strip.Items.ContainsKey(sKey) Then Return strip.Items(sKey)
            Dim found As ToolStripItem = ToolButton(child, sKey)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' pCombo is reached late-bound, and its DataSource must be a DataTable; only exactly one
    ''' matching row counts, so a duplicate listing fails just as a missing one does.
    ''' </summary>
    Private Shared Function Listed(ByVal pCombo As Object, ByVal pColumn As String, ByVal pID As String) As Boolean
        Return CType(pCombo.DataSource, DataTable).Select(pColumn & " = '" & pID & "'").Length = 1
    End Function

    <Theory>
    <InlineData("mnuViewEmployee", "frmEmp")>
    <InlineData("mnuVendors", "frmVendor")>
    <InlineData("mnuProjectsReview", "frmProject")>
    <InlineData("mnuViewActivity", "frmActivity")>
    <InlineData("mnuViewExpense", "frmExpense")>
    <InlineData("mnuImportAC", "frmACImport")>
    Public Sub MainMenuOpensTheScreen(ByVal toolKey As String, ByVal formName As String)
        gvi_NumOfPaidUsers = 5
        Dim m As frmMain = frmMain.DefInstance
        ' Showing the main window can bring up message boxes; each is answered OK so that Show
        ' returns.
        Answering("OK", Sub() m.Show())
        ' After the login the program lets tool clicks through (mdlMain).
        m.fb_IgnoreToolClick = False
        ' The menu's own instance of the tool: the main window routes a click by the menu that holds it.
        Dim tool As ToolBase = m.MainMenu.Tools.OfType(Of PopupMenuTool)().SelectMany(Function(pm) pm.Tools.Cast(Of ToolBase)()).First(Function(t) t.Key = toolKey)
        ' The handler is called directly with the found tool, as a click would call it, and any
        ' box it raises is answered OK.
        Answering("OK", Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(tool, Nothing)))
        ' On failure the message lists every text shown, which tells why the screen did not open.
        Assert.True(m.IsLoaded(formName), String.Join("|", _shown))
    End Sub

    <Fact>
    Public Sub NewEmployeeIsListedByTheTimeCardAndJoinsTheAllGroup()
        Dim e As frmEmp = frmEmp.DefInstance
        e.Show()
        ' A new record is begun before the fields are typed, so the save inserts a row rather than
        ' updating one.
        e.cmdNew_Click()
        e.txtEmpID.Text = "JDOE"
        e.txtLName.Text = "Doe"
        Press(e, "kSave")
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Employee WHERE EmployeeID = 'JDOE' AND EmpLName = 'Doe' AND Status = 'Active' AND IsSub = 0"))
        ' Besides the employee row, the save also puts the new employee in the group ALL.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM EmployeeGroupDetail WHERE EmployeeID = 'JDOE' AND EGID = 'ALL'"))
        ' The time card is built after the save, so its employee list is read from the table as it
        ' now stands.
        Using tc As New frmTimeCard
            Assert.True(Listed(tc.cmbEmp, "EmployeeID", "JDOE"))
        End Using
    End Sub

    <Fact>
    Public Sub EmployeeWithoutAnIDIsRefused()
        Dim e As frmEmp = frmEmp.DefInstance
        e.Show()
        e.cmdNew_Click()
        e.txtLName.Text = "Doe"
        Press(e, "kSave")
        Assert.Contains("ID is a required field", String.Join("|", _shown))
        ' Only the seeded E1 remains, so the refused save inserted nothing.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Employee"))
    End Sub

    <Fact>
    Public Sub DeletingAnEmployeeAsksFirst()
        Dim e As frmEmp = frmEmp.DefInstance
        e.Show()
        ' The ID goes into the toolbar's search box; fp_FindRow then makes that row current, and
        ' the delete acts on it.
        CType(e.TB.Tools("kSearch"), TextBoxTool).Text = "E1"
        Assert.True(e.fp_FindRow())
        ' No is answered first and Yes second: after No the row is still there, after Yes it is
        ' gone, so the question alone decides.
        Press(e, "kDelete", "No")
        Assert.Contains("Are you sure you want to delete", String.Join("|", _shown))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Employee WHERE EmployeeID = 'E1'"))
        Press(e, "kDelete", "Yes")
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Employee WHERE EmployeeID = 'E1'"))
    End Sub

    <Fact>
    Public Sub EmployeeScreenListsTheEmployeesTheFilterScreenChose()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E2', 'Jones', 'Active', 0)")
        ' As the filter screen saves them for the employee screen.
        gf_SaveRegSetting("BQ90", "frmFilter\frmEmp", "EmployeeEmployeeCheckBox", True)
        gf_SaveRegSetting("BQ90\frmFilter\frmEmp", "Filters", "EmployeeUltraGrid", "E2")
        Dim e As frmEmp = frmEmp.DefInstance
        e.Show()
        ' With the filter not yet applied, both E1 and E2 are listed.
        Assert.Equal(2, e.gridEmp.Rows.Count)
        e.fp_SetFilters(True)
        Assert.Equal(1, e.gridEmp.Rows.Count)
        Assert.Equal("E2", e.gridEmp.Rows(0).Cells("EmployeeID").Text)
        ' The check box is turned off again so that the filter does not carry over to other tests
        ' that open the employee screen.
        gf_SaveRegSetting("BQ90", "frmFilter\frmEmp", "EmployeeEmployeeCheckBox", False)
    End Sub

    <Fact>
    Public Sub NewProjectNeedsAClientAndIsListedByTheTimeCard()
        Dim p As frmProject = frmProject.DefInstance
        p.Show()
        p.cmdNew_Click()
        p.txtCode.Text = "P1"
        p.txtName.Text = "Bridge"
        Press(p, "kSave")
        ' The first save has no client, so it is refused and no project row is written.
        Assert.Contains("Client ID is a required field", String.Join("|", _shown))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Project"))
        p.cmbClient.SelectedValue = "C1"
        Press(p, "kSave")
        ' Project IDs are code:phase.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Project WHERE ProjectID = 'P1:' AND ClientID = 'C1' AND ProjectStatus = 'Active'"))
        Using tc As New frmTimeCard
            Assert.True(Listed(tc.cmbProj, "ProjectID", "P1:"))
        End Using
    End Sub

    <Fact>
    Public Sub NewActivityCodeTakesCodeAndSubAsItsID()
        Dim a As frmActivity = frmActivity.DefInstance
        a.Show()
        ' AddNew appends the new row at the end of the grid, so the last row is the one filled in.
        a.gridActivity.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AddNew, True, True)
        With a.gridActivity.Rows(a.gridActivity.Rows.Count - 1)
            .Cells("ActivityCode").Value = "DES"
            .Cells("ActivitySub").Value = "01"
        End With
        Press(a, "kSave")
        ' The ID joins code and sub with a colon, so "DES" and "01" give "DES:01"; a billable
        ' value of -1 is Access's True.
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Activity WHERE ActivityID = 'DES:01' AND ActivityBillable = -1"))
    End Sub

    <Fact>
    Public Sub SelectedActivityCodesAreChangedTogether()
        Exec("INSERT INTO Activity (ActivityID, ActivityCode, ActivityDescription, ActivityBillable, IsInActive) VALUES ('A1', 'A1', 'Old', -1, 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityCode, ActivityDescription, ActivityBillable, IsInActive) VALUES ('A2', 'A2', 'Old', -1, 0)")
        Dim a As frmActivity = frmActivity.DefInstance
        a.Show()
        ' Both rows are selected so that the one change reaches them together.
        a.gridActivity.Rows(0).Selected = True
        a.gridActivity.Rows(1).Selected = True
        ' The change dialog is modal: it is filled in and applied while it is up.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim d As frmChangeAE = Application.OpenForms.OfType(Of frmChangeAE)().FirstOrDefault()
                                   ' The dialog is filled only while its description is still
                                   ' empty, so a later tick before it closes does not apply the
                                   ' change twice.
                                   If d Is Nothing OrElse d.txtDesc.Text <> "" Then Exit Sub
                                   d.txtDesc.Text = "New"
                                   ToolButton(d, "kApply").PerformClick()
                               End Sub
            t.Start()
            ' The click opens the modal dialog and returns only after the tick has applied and
            ' closed it.
            ToolButton(a, "kChange").PerformClick()
        End Using
        Assert.Equal(2, Count("SELECT COUNT(*) FROM Activity WHERE ActivityDescription = 'New'"))
    End Sub

    <Fact>
    Public Sub GroupKeepsTheTickedMembers()
        ' The grouping screen takes its kind from this global, so it is set before the screen is
        ' shown.
        gs_GroupingType = "EMPLOYEE"
        Dim g As frmGrouping = frmGrouping.DefInstance
        g.Show()
        g.cmdNew_Click()
        g.txtGroupID.Text = "G1"
        ' E1 is the only employee, so it is the first entry in the member list.
        g.lstMembers.SetItemChecked(0, True)
        Press(g, "kSave")
        Assert.Equal(1, Count("SELECT COUNT(*) FROM EmployeeGroupDetail WHERE EGID = 'G1' AND EmployeeID = 'E1'"))
    End Sub

    <Fact>
    Public Sub ClientAddressChangeIsSaved()
        Dim c As frmchgClientaddress = frmchgClientaddress.DefInstance
        ' Client and caller are set before Show.
        c.ClientID = "C1"
        c.CalledFrom = frmchgClientaddress.FormName.MANUALINVOICE
        c.Show()
        c.txtCity.Text = "Springfield"
        c.cmdSave.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Client WHERE ClientID = 'C1' AND ClientCity = 'Springfield'"))
    End Sub

    <Fact>
    Public Sub BatchChangeSetsTheStatusOfTheTickedClients()
        ' This is a new instance rather than DefInstance; item 0 of its list is C1, the only
        ' client.
        Dim b As New frmClientBatchChange
        b.Show()
        b.lstClients.SetItemChecked(0, True)
        b.chkStatus.Checked = True
        b.cmbStatus.Text = "Inactive"
        b.cmdApply.PerformClick()
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Client WHERE ClientID = 'C1' AND Status = 'Inactive'"))
    End Sub

    <Fact>
    Public Sub ImportAddsTheTickedBankCodes()
        ' AppPath is set to the test's folder, without a trailing separator, before the import
        ' screen is shown.
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        Dim i As frmACImport = frmACImport.DefInstance
        i.Show()
        ' The item text begins with the code's ID, up to the first space; that ID is kept to find
        ' the imported row.
        Dim lsID As String = i.lstCodes.Items(0).ToString.Split(" "c)(0)
        i.lstCodes.SetItemChecked(0, True)
        ' Each box the import raises is answered OK.
        Answering("OK", Sub() i.cmdImport.PerformClick())
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Activity WHERE ActivityID = '" & lsID & "'"))
    End Sub

    <Fact>
    Public Sub NewFeeScheduleIsMadeThroughTheNewPanel()
        Exec("INSERT INTO Activity (ActivityID, ActivityCode, ActivityBillable, IsInActive) VALUES ('A1', 'A1', -1, 0)")
        ' The fee schedule screen reads its rights even with security off.
        For i As Integer = 0 To 6
            gi_FeeScheduleSec(i) = "1"
        Next
        Dim fs As frmFeeShed = Nothing
        ' The first box the screen raises on opening is answered No.
        Answering("No", Sub()
                            fs = frmFeeShed.DefInstance
                            fs.Show()
                        End Sub)
        ' The panel is modal: it is filled in and confirmed while it is up.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   ' The panel is filled only once it is shown and still empty, so
                                   ' one tick confirms it and later ticks do nothing.
                                   Dim pan As frmPanSEB = frmPanSEB.DefInstance
                                   If pan.Visible AndAlso pan.txtNewID.Text = "" Then
                                       pan.txtNewID.Text = "FS1"
                                       pan.txtNewDesc.Text = "Standard"
                                       pan.cmdOK.PerformClick()
                                   End If
                               End Sub
            t.Start()
            ' Opens the modal panel and returns after the tick has confirmed it.
            fs.cmdNewFS_Click()
        End Using
        Assert.Equal(1, Count("SELECT COUNT(*) FROM FeeSchedule WHERE FSID = 'FS1' AND FSName = 'Standard' AND Status = 'Active'"))
    End Sub

End Class
