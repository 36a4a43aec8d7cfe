Imports System.Data.OleDb
Imports System.IO
Imports MelneRel

''' <summary>Start and platform: single instance, security on, the navigators' art, the unasked exit question, the conversion wizard, compacting with screens open.</summary>
Public Class StartPlatformTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        gs_DBPwd = "admin"
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
    End Sub

    Public Overrides Sub Dispose()
        gb_SecurityOn = False
        gs_UserID = "SUPERVISOR"
        MyBase.Dispose()
    End Sub

    ''' <summary>Starts the program (mono MelneRel.exe) from the folder pDir, as the README says.</summary>
    Private Shared Function StartCopy(ByVal pDir As String) As Process
        Return Process.Start(New ProcessStartInfo("mono", "MelneRel.exe") With {.WorkingDirectory = pDir, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
    End Function

    <Fact>
    Public Sub SecondCopyEndsWhileTheFirstRuns()
        Dim first As Process = StartCopy(AppPath), second As Process = Nothing
        Try
            ' The first copy waits in its option dialog (no data file set up).
            Threading.Thread.Sleep(8000)
            second = StartCopy(AppPath)
            Assert.True(second.WaitForExit(30000))
            Assert.False(first.HasExited)
        Finally
            If second IsNot Nothing AndAlso Not second.HasExited Then second.Kill()
            If Not first.HasExited Then first.Kill()
        End Try
    End Sub

    ''' <summary>The Security screen opened from the File menu by SUPERVISOR, with pEmp chosen in its employee list.</summary>
    Private Function SecurityFor(ByVal pEmp As String) As frmSecurity
        Menu("mnuFile", "mnuSecurity")
        Dim s As frmSecurity = frmSecurity.DefInstance
        s.cmbEmpId.Text = pEmp
        s.GetType().GetMethod("cmbEmpId_AfterCloseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, {s.cmbEmpId, EventArgs.Empty})
        Return s
    End Function

    <Fact>
    Public Sub SupervisorTurnsSecurityOnAndTheNextStartAsksForThePassword()
        Dim s As frmSecurity = SecurityFor("SUPERVISOR")
        s.txtPwd.Text = "Secret" : s.txtPwd2.Text = "Secret"
        Answering("OK", Sub() s.cmdPwd.PerformClick())
        Assert.True(s.chkSecurityOn.Visible AndAlso s.chkSecurityOn.Enabled)
        s.chkSecurityOn.Checked = True
        Click(s.TB, "kSave")
        ' The next start reads the switch from the file and asks for the password.
        gb_SecurityOn = False
        Assert.True(isSecurityOn())
        Answering("OK", Sub() Assert.False(checkLogin("SUPERVISOR", "wrong")))
        Assert.True(checkLogin("SUPERVISOR", "Secret"))
    End Sub

    <Fact>
    Public Sub RightTickedInTheGridHoldsAtTheEmployeesNextLogin()
        Exec("INSERT INTO Employee (EmployeeID, EmpFName, Status, IsSub) VALUES ('JANE', 'Jane', 'Active', 0)")
        ' JANE may use every screen; of the Message screen's rights, neither read nor send mail.
        Assert.Equal(0, gf_setSecuritySettings(0, "JANE", "|" & String.Join("|", Enumerable.Repeat("1", 48)) & "|", ""))
        Assert.Equal(0, gf_setSecuritySettings(gi_module_Message, "JANE", "0|0|", ""))
        Dim s As frmSecurity = SecurityFor("JANE")
        ' SUPERVISOR picks the Message row in the module list (sorted by name), ticks its first right (read) and saves.
        s.gridMod.ActiveRow = s.gridMod.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Single(Function(r) CStr(r.Cells("ModuleName").Value) = "Message")
        Dim cell = s.gridDescription.Rows(0).Cells("AccessLevel")
        Assert.False(CBool(cell.Value))
        cell.Value = True
        Click(s.TB, "kSave")
        gs_UserID = "JANE"
        gp_fillSecurityArrays()
        Assert.Equal({"1", "0"}, gi_MessageSec.Take(2))
    End Sub

    <Fact>
    Public Sub HomeAndBillingNavigatorsLoadTheirArt()
        gs_CurrentTheme = "Blue"
        Dim m As frmMain = frmMain.DefInstance
        Answering("OK", Sub() m.Show())
        Assert.Empty(Answering("No", Sub() m.fp_LoadNavigator("frmNavCompany", "")))
        Assert.NotNull(frmNavCompany.DefInstance.ImgTutorial.BackgroundImage)
        Assert.Empty(Answering("No", Sub() m.fp_LoadNavigator("frmNavBilling", "")))
        Assert.NotNull(frmNavBilling.DefInstance.ImgEstimate.BackgroundImage)
        Assert.Empty(Answering("No", Sub() m.fp_LoadNavigator("frmNavBM", "")))
        Assert.NotNull(frmNavBM.DefInstance.ImgEstimate.BackgroundImage)
    End Sub

    <Fact>
    Public Sub Wind2ConversionStartsTheWizardFromTheProgramFolder()
        AppPath = Path.GetFullPath(Path.Combine(AppPath, "..", "..", "..", "..", "..", "001_MelneRel", "src", "bin", "Debug", "net48"))
        Dim before As Integer() = Process.GetProcessesByName("mono-sgen").Select(Function(p) p.Id).ToArray()
        Menu("mnuFile", "kBQWind2")
        Threading.Thread.Sleep(8000)
        ' The wizard runs on (a TypeLoadException would have ended it), from the program folder.
        Dim wizard As Process = Process.GetProcessesByName("mono-sgen").Where(Function(p) Not before.Contains(p.Id)).Single(Function(p) File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("SolleVel.exe") AndAlso File.ReadAllText("/proc/" & p.Id & "/environ").Contains("DISPLAY=" & Environment.GetEnvironmentVariable("DISPLAY") & Chr(0)))
        Try
            Assert.True(File.Exists("/proc/" & wizard.Id & "/cwd/SolleVel.exe"))
            Assert.False(wizard.HasExited)
        Finally
            wizard.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub RepairAndCompactWithAScreenOpenKeepsTheFileWhole()
        ' Clients and projects written in turn and some clients deleted: the compact moves their pages. A screen's
        ' connection stays open while the user repairs.
        For i As Integer = 1 To 150
            Exec("INSERT INTO Client (ClientID, ClientCompany, ClientMemo) VALUES (?, 'Old', ?)", "X" & i, New String("x"c, 2000))
            Exec("INSERT INTO Project (ProjectID, ProjectMemo) VALUES (?, ?)", "P" & i, New String("p"c, 2000))
        Next
        Exec("DELETE FROM Client WHERE ClientID LIKE 'X1%'")
        Using screen As New OleDbConnection(gs_ConnectString)
            screen.Open()
            Exec("INSERT INTO Client (ClientID, ClientCompany) VALUES ('C1', 'Acme')")
            Menu("MenuRepairDB", "mnuSettingsUtilsRepair", "Yes")
            Assert.Contains("Database Repair Successfully Completed", _shown)
        End Using
        Assert.Equal("ok", Scalar("PRAGMA integrity_check;"))
        Assert.Equal("Acme", Scalar("SELECT ClientCompany FROM Client WHERE ClientID = 'C1'"))
    End Sub

End Class
