Imports System.IO
Imports System.Reflection
Imports MelneRel

''' <summary>
''' Every screen of 001 that Screens lists is built, shown and closed as its menu item does it
''' (DefInstance, or New where it has none), on a data file with one client, employee, activity, expense and project.
''' </summary>
Public Class ExistingScreensTests
    Implements IDisposable

    ''' <summary>
    ''' Disposed last in Dispose, after the forms are closed and the globals are restored.
    ''' </summary>
    Private ReadOnly _watch As New MessageBoxWatch()

    ''' <summary>
    ''' A fresh folder for each test instance, so no two runs share a data file; Dispose deletes it
    ''' recursively.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), "melnerel-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Field initializers run before the constructor body, so these hold the values from before the
    ''' constructor overwrites Forms, gs_DataProvider and gs_DBDir; Dispose puts them back.
    ''' </summary>
    Private ReadOnly _forms As FormsCollection = Forms
    Private ReadOnly _provider As String = gs_DataProvider
    Private ReadOnly _dbDir As String = gs_DBDir

    Public Sub New()
        Directory.CreateDirectory(_dir)
        Dim file As String = Path.Combine(_dir, "Co.mdb")
        ' The test stops here unless creating the Access file returns 0.
        Assert.Equal(0, gf_CreateAccessDatabase("BQ90", file, Space(255), AppDomain.CurrentDomain.BaseDirectory))
        ' The shared connection is closed before the connect string is switched to the new file.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        gs_ConnectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file & ";Jet OLEDB:Database Password=admin;"
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        ' The project's ID ends in a colon, with nothing after it.
        For Each sql As String In {"INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')",
                                   "INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)",
                                   "INSERT INTO Activity (ActivityID, ActivityBillable) VALUES ('A1', -1)",
                                   "INSERT INTO Expense (ExpID, ExpDescription, ExpBillable) VALUES ('X1', 'Mileage', -1)",
                                   "INSERT INTO Project (ProjectID, ProjectName, ClientID, ProjectStatus) VALUES ('P1:', 'Bridge', 'C1', 'Active')"}
            Using cn As New OleDb.OleDbConnection(gs_ConnectString)
                cn.Open()
                ' Each statement gets its own connection, which is opened and then closed by
                ' Using; the command itself is not disposed.
                Call New OleDb.OleDbCommand(sql, cn).ExecuteNonQuery()
            End Using
        Next
        ' What the program reads at log-in: the custom labels and the rights of the user.
        gp_GetProjectCustomLabel() : gp_GetEmployeeCustomLabel() : gp_GetClientCustomLabel() : gp_GetTimeEntryCustomLabel()
        gp_GetEstimateCustomLabel() : gp_GetBudgetCustomLabel() : gp_GetExpenseLogCustomLabel() : gp_GetVendorCustomLabel()
        gp_GetActivityCodeCustomLabel() : gp_GetExpenseCodeCustomLabel() : gp_GetCompanyCustomLabel()
        gp_fillSecurityArrays()
        gs_DataProvider = "JET" : gs_DBDir = file
        ' A collection is made only when none exists; Dispose restores the one captured before.
        If Forms Is Nothing Then Forms = New FormsCollection()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the list first, because disposing a form removes it from
        ' Application.OpenForms while the loop is running.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Forms = _forms : gs_DataProvider = _provider : gs_DBDir = _dbDir
        ' The data file is closed before its folder is deleted.
        If cnGlobal.State <> ConnectionState.Closed Then cnGlobal.Close()
        Directory.Delete(_dir, True)
        _watch.Dispose()
    End Sub

    ''' <summary>
    ''' Each name becomes a one-element argument array, as MemberData expects, so the theory runs
    ''' once per name.
    ''' </summary>
    Public Shared ReadOnly Property Screens As IEnumerable(Of Object())
        Get
            Return ("frmArchiveRestore frmAssign frmBillRev frmBillSched frmBudg frmChange frmChangeAE frmChangeUserPassword frmChartOfAccounts " &
                    "frmCliCon frmClient frmClone frmCompany frmCreditMemo frmCurrencyMultiplier frmCustomLabel frmDocManagement frmEditWUD frmEmail " &
                    "frmEstimate frmExpLogDialog frmFeeSchedExp frmFeeShed frmFilter frmIRTD frmLogViewer frmMIED frmMITD frmManInv frmMessage " &
                    "frmNavBM frmNavBilling frmNavCompany frmOptionDlg frmPOOther frmPayment frmPrefrences frmProjDialog frmProjectChg frmReminder " &
                    "frmReportList frmReportPanel frmReportSecurity frmReports frmRetainerHistory frmRptFilter frmRptView frmSSDB frmSearch " &
                    "frmSecurity frmSelectReport frmSettings frmTerms frmTimeEntryDialog frmTimer frmTimerControl frmprojectCtrl").Split(" "c).Select(Function(s) New Object() {s})
        End Get
    End Property

    <Theory>
    <MemberData(NameOf(Screens))>
    Public Sub ScreenIsBuiltShownAndClosed(ByVal name As String)
        ' With True, a name that has no type in the program's assembly throws, which fails that
        ' case.
        Dim t As Type = GetType(frmMain).Assembly.GetType("MelneRel." & name, True)
        Dim f As Form = Nothing
        ' A Windows Forms timer ticks only while messages are pumped, such as in a modal loop or
        ' DoEvents, so it can close dialogs that are opened during Show.
        Using lo_Timer As New Timer With {.Interval = 150}
            ' Message boxes and dialogs the screen opens while loading are closed as they come.
            AddHandler lo_Timer.Tick, Sub()
                                          For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              ' Forms that are modal, or that have a private
                                              ' msgbox_text field, are closed; the screen under
                                              ' test is skipped.
                                              If o IsNot f AndAlso (o.Modal OrElse o.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing) Then o.Close()
                                          Next
                                      End Sub
            lo_Timer.Start()
            Dim p As PropertyInfo = t.GetProperty("DefInstance", BindingFlags.Public Or BindingFlags.Static)
            ' DefInstance is static, so it is read with no target; without it, the type needs a
            ' parameterless constructor.
            f = CType(If(p IsNot Nothing, p.GetValue(Nothing), Activator.CreateInstance(t)), Form)
            Assert.NotNull(f)
            f.Show()
            Application.DoEvents()
            ' A shown screen has its controls: the designer part ran.
            If f.Visible Then Assert.NotEqual(0, f.Controls.Count)
            f.Close()
            ' Lets the close finish before the timer is disposed.
            Application.DoEvents()
        End Using
    End Sub

    <Fact>
    Public Sub SecurityScreenNamesTheRightsWithTheCustomLabels()
        Using lo_Timer As New Timer With {.Interval = 150}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If o.Modal Then o.Close()
                                          Next
                                      End Sub
            lo_Timer.Start()
            Dim ls_Label As String = gs_Estimate_Cuslabels(0)
            gs_Estimate_Cuslabels(0) = "Quote"
            Dim f As frmSecurity = frmSecurity.DefInstance
            f.Show()
            Application.DoEvents()
            ' The label is restored before the assertion, yet "Quote" is expected, so the screen
            ' took its wording during Show and DoEvents.
            gs_Estimate_Cuslabels(0) = ls_Label
            ' The last right the screen names, under the tree's hidden "Main" node.
            Assert.Equal("Allow Update Approved Quotes", f.trvSecurity.GetNodeByKey("Allow Update Approved Estimates").Text)
            f.Close()
        End Using
    End Sub

End Class
