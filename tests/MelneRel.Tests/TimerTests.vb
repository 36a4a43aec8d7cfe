Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports MelneRel

''' <summary>The timer: started, stopped and logged for an employee, project and activity, its entry shows in the time card.</summary>
Public Class TimerTests
    Implements IDisposable

    Private ReadOnly _watch As New MessageBoxWatch()

    ''' <summary>
    ''' Each instance gets its own folder under the temp path, named with a fresh GUID, so no two
    ''' runs share a data file. Dispose deletes it again.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Keeps the global Forms collection as it was before the constructor replaces it, so Dispose
    ''' can put it back.
    ''' </summary>
    Private ReadOnly _forms As FormsCollection = Forms

    Public Sub New()
        Directory.CreateDirectory(_dir)
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        ' 0 is the only result accepted from creating the data file. Any other value fails the
        ' constructor before a row is written.
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        ' Closes the shared connection before the connect string is changed, so no later call goes
        ' on with a connection opened on an earlier instance's file.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=admin;"
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gb_SecurityOn = False
        gs_UserID = "E1"
        gs_Employee_CusLabels(0) = "Employee" : gs_Project_CusLabels(0) = "Project" : gs_ActivityCode_CusLabels(0) = "Activity"
        ' The seeded rows are linked by ID: client C1, employee E1, activity A1, project P1 under
        ' client C1 with fee schedule F1, and one F1 line for A1 and E1. The numbers here
        ' (employee bill 100, cost 40, overhead 1.5, fee schedule bill 120) are the ones the rate
        ' assertions below are worked from.
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpBillRate, EmpCostRate, OverheadFactor, Status, IsSub) VALUES ('E1', 100, 40, 1.5, 'Active', 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityBillable, Tax1_Rate, IsInActive) VALUES ('A1', -1, 5, 0)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ClientID, FSID, ProjectStatus, ProjectConType, ACRateSwitch, Use_ACfromBudgetOnly, Use_EmpfromBudgetOnly, StopatLimit, PreventTEEL, AutoApproveTE) VALUES ('P1', 'Bridge', 'C1', 'F1', 'Active', 'Hourly', 0, 0, 0, 0, 0, 0)")
        ' FSCounter is passed as a GUID parameter. Exec binds it to the one ? by position.
        Exec("INSERT INTO FeeScheduleDetail (FSCounter, FSID, ActivityID, EmployeeID, FSBillRate) VALUES (?, 'F1', 'A1', 'E1', 120)", Guid.NewGuid())
        ' What the start sets up after the log-in.
        gp_fillSecurityArrays()
        ' Built only after the connect string, the user and the seed rows are in place.
        g_objAutoComp = New BQAutoComplete90.clsAutoComplete(gs_ConnectString, gs_UserID)
        ' A new, empty collection, so forms registered by earlier tests are not seen here.
        Forms = New FormsCollection()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the open forms first, because disposing a form takes it out of
        ' Application.OpenForms while the loop is still running.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Forms = _forms
        ' Clears the global panel reference that TimerPanelStartsAndStopsTheTimer reads, so the
        ' next test does not start with a panel from this one.
        gi_TimerControlObject = Nothing
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        ' The delete comes after the shared connection is closed. An open Jet connection keeps the
        ' .mdb locked, and the recursive delete would then fail.
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ''' <summary>
    ''' Opens its own OleDb connection for each statement, apart from cnGlobal. OleDb parameters are
    ''' positional, so values must come in the order of the ?s in sql, and the "?" name plays no
    ''' part.
    ''' </summary>
    Private Shared Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            Using cmd As New OleDbCommand(sql, cn)
                For Each v As Object In values
                    cmd.Parameters.AddWithValue("?", v)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Runs pAction, closing each message box it shows; returns their texts.</summary>
    Private Shared Function Shown(ByVal pAction As Action) As List(Of String)
        Dim ll_Shown As New List(Of String)
        ' The WinForms timer ticks on the UI thread every 200 ms. A modal window opened by pAction
        ' runs its own message loop, so the ticks still arrive and can close it; without them,
        ' pAction would never return. The Using block stops the timer once pAction is done.
        Using lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              ' A form with a private msgbox_text field is taken
                                              ' as a message box and recorded by that text. Any
                                              ' other modal form is recorded by its caption, and
                                              ' non-modal forms are left open.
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

    ''' <summary>Chooses pValue in the combo's list as the user does: the list drops down, the row is picked, the list closes.</summary>
    Private Shared Sub Choose(ByVal pCombo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal pValue As String)
        ' Focus comes first so that the later OnLeave acts on a combo that really had the focus.
        pCombo.Focus()
        pCombo.Value = pValue
        ' After the value is set, the protected OnDropDownClosed and then OnLeave are called by
        ' reflection. This lets whatever the combo does on closing its list and on losing focus
        ' run as it would after a real pick.
        pCombo.GetType().GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pCombo, New Object() {EventArgs.Empty})
        pCombo.GetType().GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pCombo, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub LoggedTimeShowsInTheTimeCardWithTheFeeScheduleRate()
        ' The time card is opened before the entry is logged, so the test can check that logging
        ' leaves it open and that a refresh picks up the new row.
        Dim tc As frmTimeCard = frmTimeCard.DefInstance
        tc.Show()
        Dim tm As frmTimer = Nothing
        Dim msgs As List(Of String) = Shown(Sub()
                                                tm = New frmTimer
                                                tm.Show()
                                                ' Lets the timer form finish loading and fill its
                                                ' combos before they are chosen.
                                                Application.DoEvents()
                                                Choose(tm.cmbEmp, "E1")
                                                Choose(tm.cmbProj, "P1")
                                                Choose(tm.cmbAC, "A1")
                                                ' Start must enable the timer and Stop disable it.
                                                ' The time is then overwritten with 2 before
                                                ' logging, so the logged hours do not depend on how
                                                ' long the timer ran.
                                                tm.cmdStart_Click()
                                                Assert.True(tm.Timer1.Enabled)
                                                tm.cmdStop_Click()
                                                Assert.False(tm.Timer1.Enabled)
                                                tm.txtTime.Text = "2"
                                                tm.cmdLog_Click()
                                            End Sub)
        ' Every message box raised while logging lands in msgs, so this also proves no error box
        ' appeared.
        Assert.Equal({"Time Entry recorded successfully!"}, msgs)
        Assert.False(tc.IsDisposed)
        tc.cmdRefresh_Click()
        ' Single fails unless the refreshed schedule holds exactly one entry.
        Dim te As DataRow = tc.dsTC.Tables("dataTESch").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"E1", "P1", "A1"}, {te("EmployeeID"), te("ProjectID"), te("ActivityID")})
        Assert.Equal(2D, CDec(te("TEHours")))
        ' The fee schedule's bill rate; the cost rate is the employee's times his overhead factor.
        Assert.Equal(120D, CDec(te("TEBillRate")))
        ' 60 = employee cost rate 40 × overhead factor 1.5, while the bill rate is the fee
        ' schedule's 120, not the employee's 100.
        Assert.Equal(60D, CDec(te("TECostRate")))
    End Sub

    <Fact>
    Public Sub NavigatorLoadsItsArtAndShowsTheCustomLabels()
        ' Set before Show, so the values are already in place when the navigator loads.
        gs_Client_CusLabels(0) = "Customer"
        gs_CurrentTheme = "Blue"
        Dim nav As frmNavBM = frmNavBM.DefInstance
        Shown(Sub() nav.Show())
        ' The labels are set after the panels' pictures are read from the Misc folder.
        Assert.NotNull(nav.pnlBM.BackgroundImage)
        Assert.Equal("Customer", nav.lblClient.Text)
    End Sub

    <Fact>
    Public Sub TimerPanelStartsAndStopsTheTimer()
        Dim tm As frmTimer = Nothing
        Shown(Sub()
                  ' The main window is shown first so the timer can be its MDI child. Once the
                  ' timer is shown, gi_TimerControlObject is expected to hold the panel read
                  ' below.
                  frmMain.DefInstance.Show()
                  tm = New frmTimer With {.MdiParent = frmMain.DefInstance}
                  tm.Show()
              End Sub)
        Dim panel As frmTimerControl = gi_TimerControlObject
        ' The first row is made active because the toolbar acts on the active row and the Status
        ' checks read it.
        panel.gridTimer.ActiveRow = panel.gridTimer.Rows(0)
        ' Raises the toolbar's protected OnToolClick by reflection, with the tool of the given
        ' key, as a click on that tool would.
        Dim press As Action(Of String) = Sub(key) panel.TB.GetType().GetMethod("OnToolClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(panel.TB, {New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(panel.TB.Tools(key), Nothing)})
        press("kStart")
        Assert.True(tm.Timer1.Enabled)
        Assert.Equal("ON", panel.gridTimer.ActiveRow.Cells("Status").Value)
        press("kStop")
        Assert.False(tm.Timer1.Enabled)
        Assert.Equal("OFF", panel.gridTimer.ActiveRow.Cells("Status").Value)
    End Sub

    <Fact>
    Public Sub FeeScheduleMarkupOnTheEmployeesBillRateSetsTheRate()
        ' A line for the employee himself, no bill rate of its own: his 100 times the markup.
        Exec("UPDATE FeeScheduleDetail SET FSBillRate = NULL, FSBRMarkup = 1.5")
        Dim tm As frmTimer = Nothing
        Dim msgs As List(Of String) = Shown(Sub()
                                                tm = New frmTimer
                                                tm.Show()
                                                Application.DoEvents()
                                                Choose(tm.cmbEmp, "E1")
                                                Choose(tm.cmbProj, "P1")
                                                Choose(tm.cmbAC, "A1")
                                            End Sub)
        ' Choosing the three values must raise no message box at all.
        Assert.Empty(msgs)
        ' Compared through Format with "Currency", so the expected text follows the current
        ' culture's currency format.
        Assert.Equal(Format(150, "Currency"), tm.mskBR.Text)
    End Sub

End Class
