Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports SolleVel
Imports BQConnection90

' The wizard's jobs, run through 003's own frmMain on a new data file and the
' sample Wind2 source made from 003_SolleVel/sample/Wind2.sql.
Public Class WizardTests
    ''' <summary>
    ''' Each test gets a new folder, because each test runs on a new instance and so gets a new
    ''' GUID.
    ''' </summary>
    Private ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), "SolleVelTests", Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds the message box texts, or the captions, of the modal forms that Press closes.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Runs the whole Wind2.sql script as one command into a SQLite file named DataSet.dbc, copies
    ''' Sycont.dbf next to it, and returns the .dbc path.
    ''' </summary>
    Private Function SampleSource() As String
        Dim folder As String = Path.Combine(WorkDir, "Wind2")
        Directory.CreateDirectory(folder)
        Dim sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample")
        Using cn As New SqliteConnection("Data Source=" & Path.Combine(folder, "DataSet.dbc"))
            cn.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(sample, "Wind2.sql")), cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' FilledWizard later finds Sycont.dbf through the source's folder, so it must sit beside
        ' DataSet.dbc.
        File.Copy(Path.Combine(sample, "Sycont.dbf"), Path.Combine(folder, "Sycont.dbf"))
        Return Path.Combine(folder, "DataSet.dbc")
    End Function

    ''' <summary>
    ''' Creates the empty target the same way Harness does; zero is the only result accepted.
    ''' </summary>
    Private Function NewDataFile() As String
        Directory.CreateDirectory(WorkDir)
        Dim sFile As String = Path.Combine(WorkDir, "Target.mdb")
        Dim sErr As String = Space(255)
        Assert.Equal(0, mdlNewDB.gf_CreateAccessDatabase("9.00", sFile, sErr, AppDomain.CurrentDomain.BaseDirectory))
        Return sFile
    End Function

    ' Presses a toolbar button of the wizard; every message box it opens is answered and its text kept.
    Private Sub Press(w As frmMain, sKey As String)
        ' Every 50 ms, each modal form is closed. Its msgbox_text is recorded when the form has
        ' that field, and its caption otherwise. Unlike Drive, no step is run on a form.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal Then
                                       Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       Messages.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            ' PerformClick returns only after any modal form it opened is closed by the timer. A
            ' missing key makes ToolButton return Nothing, and this line throws.
            ToolButton(w, sKey).PerformClick()
        Finally
            t.Stop()
        End Try
    End Sub

    ' The button that the toolbars manager made for a tool of the wizard's toolbar.
    Private Function ToolButton(c As Control, sKey As String) As ToolStripItem
        ' Searches depth first and returns the first ToolStrip holding an item named sKey;
        ' ContainsKey matches on the item's Name.
        For Each child As Control In c.Controls
            Dim strip As ToolStrip = TryCast(child, ToolStrip)
            If strip IsNot Nothing AndAlso strip.Items.ContainsKey(sKey) Then Return strip.Items(sKey)
            Dim found As ToolStripItem = ToolButton(child, sKey)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function Wizard(sTab As String) As frmMain
        ' Each call shows a new frmMain and jumps straight to the page keyed by sTab.
        Dim w As New frmMain
        w.Show()
        w.tabBQWind2Wizard.SelectedTab = w.tabBQWind2Wizard.Tabs(sTab)
        Return w
    End Function

    ' From the data file page to the finish page, as a user fills it in.
    Private Function FilledWizard(sDataFile As String, sSource As String) As frmMain
        ' Walks through the pages in order: the data file page, then the Wind2 page with the
        ' non-SQL option and the .dbc path, then the card location. Each page's fields are set
        ' before Next is pressed.
        Dim w As frmMain = Wizard("kSQL")
        w.txtAccessDBName.Text = sDataFile
        Press(w, "kNext")
        w.optWind2NonSQL.Checked = True
        w.txtWindDatabase.Text = sSource
        Press(w, "kNext")
        w.txtCardLoc.Text = Path.Combine(Path.GetDirectoryName(sSource), "Sycont.dbf")
        Press(w, "kNext")
        Return w
    End Function

    ''' <summary>
    ''' CLng expects the query to return a single number.
    ''' </summary>
    Private Function Count(sDataFile As String, sSQL As String) As Long
        Using cn As New SqliteConnection("Data Source=" & sDataFile)
            cn.Open()
            Using cmd As New SqliteCommand(sSQL, cn)
                Return CLng(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    <Fact>
    Public Sub DataFilePage_OpensAnExistingDataFile()
        Dim sFile As String = NewDataFile()
        Dim w As frmMain = Wizard("kSQL")
        w.txtAccessDBName.Text = sFile
        ' Expects no message, the Wind2 page shown, and the shared connection string naming the
        ' chosen file.
        Press(w, "kNext")
        Assert.Empty(Messages)
        Assert.Same(w.tabBQWind2Wizard.Tabs("kWind2"), w.tabBQWind2Wizard.SelectedTab)
        Assert.Contains(sFile, GlbProc.sConnection)
        w.Close()
    End Sub

    <Fact>
    Public Sub DataFilePage_RefusesAMissingDataFile()
        Dim w As frmMain = Wizard("kSQL")
        ' The file is never created, so the test expects the message and the wizard staying on the
        ' data file page.
        w.txtAccessDBName.Text = Path.Combine(WorkDir, "Missing.mdb")
        Press(w, "kNext")
        Assert.Equal({"Unable to open BillQuick Datafile.Please Select one manually"}, Messages)
        Assert.Same(w.tabBQWind2Wizard.Tabs("kSQL"), w.tabBQWind2Wizard.SelectedTab)
        w.Close()
    End Sub

    <Fact>
    Public Sub Wind2Page_RefusesAFolderThatIsNotWind2()
        ' An empty folder, which the wizard must refuse as a Wind2 source.
        Dim sFolder As String = Path.Combine(WorkDir, "Other")
        Directory.CreateDirectory(sFolder)
        Dim w As frmMain = Wizard("kWind2")
        w.optWind2NonSQL.Checked = True
        w.txtWindDatabase.Text = sFolder
        Press(w, "kNext")
        Assert.Single(Messages)
        Assert.EndsWith("Not a Wind2 FMS Datafile", Messages(0))
        ' The refused path is expected to be cleared from the box.
        Assert.Equal("", w.txtWindDatabase.Text)
        Assert.Same(w.tabBQWind2Wizard.Tabs("kWind2"), w.tabBQWind2Wizard.SelectedTab)
        w.Close()
    End Sub

    <Fact>
    Public Sub Finish_ConvertsTheSampleIntoTheDataFile()
        Dim sFile As String = NewDataFile()
        Dim w As frmMain = FilledWizard(sFile, SampleSource())
        ' The three Next presses must end on the finish page.
        Assert.Same(w.tabBQWind2Wizard.Tabs("kFinish"), w.tabBQWind2Wizard.SelectedTab)
        Press(w, "kFinish")
        Assert.Empty(Messages)
        ' Closes the wizard's own connection before Count opens the same file separately.
        GlbProc.cnBQ.Close()
        Assert.Equal(3, Count(sFile, "SELECT COUNT(*) FROM Employee WHERE EmployeeID IN ('AA','BB','CD')"))
        Assert.Equal(1, Count(sFile, "SELECT COUNT(*) FROM Employee WHERE EmployeeID='Survey Partners' AND IsSub<>0 AND EmpEmail='office@survey.example.com'"))
        Assert.Equal(2, Count(sFile, "SELECT COUNT(*) FROM Client WHERE ClientID IN ('HARBOR','GREENLEAF') AND ClientCity IS NOT NULL"))
        ' Top-level projects are expected with an empty phase after the colon, like 'P100-01:'.
        Assert.Equal(5, Count(sFile, "SELECT COUNT(*) FROM Project WHERE ProjectID IN ('P100-01:','P100-01:SD','P100-01:CD','P200-01:','P200-01:DD')"))
        Assert.Equal(5, Count(sFile, "SELECT COUNT(*) FROM TimeEntry"))
        Assert.Equal(2, Count(sFile, "SELECT COUNT(*) FROM TransactionTable WHERE TransactionInvNum IN ('1001','1002') AND PayID IS NULL"))
        Assert.Equal(1, Count(sFile, "SELECT COUNT(*) FROM Payment WHERE ClientID='HARBOR'"))
    End Sub

    ' An invoice of two lines (1002 gets a second line) is one invoice, not joint, with its two lines.
    <Fact>
    Public Sub Finish_AnInvoiceOfTwoLinesBecomesOneInvoice()
        Dim sFile As String = NewDataFile(), sSource As String = SampleSource()
        Using cn As New SqliteConnection("Data Source=" & sSource)
            cn.Open()
            ' Adds a second line to the sample's invoice 1002, as the comment above states.
            Call New SqliteCommand("INSERT INTO arcttrxd VALUES (3, 2, 3, 22, 10, 2)", cn).ExecuteNonQuery()
        End Using
        Press(FilledWizard(sFile, sSource), "kFinish")
        GlbProc.cnBQ.Close()
        ' Still a single, non-joint invoice row for 1002, with no payment set.
        Assert.Equal(1, Count(sFile, "SELECT COUNT(*) FROM TransactionTable WHERE TransactionInvNum = '1002' AND PayID IS NULL AND TransactionJointInv = 0"))
        Assert.Equal(2, Count(sFile, "SELECT COUNT(*) FROM ManInvDetail"))
    End Sub

    ' The Wind2 SQL edition keeps an employee's home address, work email and phones as the FMS one does.
    <Fact>
    Public Sub Employees_FromTheWind2SQLEdition_AreConvertedWithTheirAddress()
        Dim sFile As String = NewDataFile(), sSource As String = SampleSource()
        Using cn As New SqliteConnection("Data Source=" & sSource)
            cn.Open()
            ' Adds the SQL-edition employee columns and a home-address table to the sample, with a
            ' home address and work email for BMEMP_ID 1.
            Call New SqliteCommand("ALTER TABLE bmemp ADD COLUMN cWorkEmail VARCHAR(100); ALTER TABLE bmemp ADD COLUMN cHmPhone VARCHAR(20); ALTER TABLE bmemp ADD COLUMN cFax VARCHAR(20); " &
                                   "UPDATE bmemp SET cWorkEmail = 'alice@example.com' WHERE BMEMP_ID = 1; " &
                                   "CREATE TABLE Syempad (BMEMP_ID INTEGER, CADDR1 VARCHAR(60), CADDR2 VARCHAR(60), CCITY VARCHAR(50), CSTATE VARCHAR(5), CZIP VARCHAR(12), CCOUNTRY VARCHAR(40), lHome INTEGER); " &
                                   "INSERT INTO Syempad VALUES (1, '2 Elm St', '', 'Bangor', 'ME', '04401', 'USA', 1)", cn).ExecuteNonQuery()
        End Using
        Dim w As frmMain = FilledWizard(sFile, sSource)
        ' thisDBType is shared global state. It is set to the SQL edition only around this call,
        ' and the Finally puts back the non-SQL value and closes the wizard even if the call
        ' throws.
        GlbProc.thisDBType = GlbProc.DBType.Wind2SQL
        Try
            ' GetEmployees is called directly on the two connections the wizard opened in
            ' FilledWizard.
            Call New BQEmployee.clsBQEmployee().GetEmployees(GlbProc.cnBQ, GlbProc.cnW2, New BQMYOBIntegration90.frmProgess)
        Finally
            GlbProc.thisDBType = GlbProc.DBType.Wind2NonSQL
            w.Close()
        End Try
        GlbProc.cnBQ.Close()
        Assert.Equal(3, Count(sFile, "SELECT COUNT(*) FROM Employee WHERE EmployeeID IN ('AA','BB','CD')"))
        ' The test expects sample employee AA to be the one given the added address and email.
        Assert.Equal(1, Count(sFile, "SELECT COUNT(*) FROM Employee WHERE EmployeeID = 'AA' AND EmpCity = 'Bangor' AND EmpEmail = 'alice@example.com'"))
    End Sub

    ' The Wind2 SQL edition keeps a client's firm as the FMS one does (bmclt.SyFirm_ID, its address in Syfrmad).
    <Fact>
    Public Sub Projects_FromTheWind2SQLEdition_AreConvertedWithTheirClient()
        Dim sFile As String = NewDataFile(), sSource As String = SampleSource()
        Using cn As New SqliteConnection("Data Source=" & sSource)
            cn.Open()
            ' Setting SyFirm_ID to BMCLT_ID gives each client a firm with its own ID, so client 1
            ' gets the address row for firm 1.
            Call New SqliteCommand("ALTER TABLE bmclt ADD COLUMN SyFirm_ID INTEGER; UPDATE bmclt SET SyFirm_ID = BMCLT_ID; " &
                                   "CREATE TABLE Syfrmad (SYFIRM_ID INTEGER, CADDR1 VARCHAR(60), CADDR2 VARCHAR(60), CCITY VARCHAR(50), CSTATE VARCHAR(5), CZIP VARCHAR(12), CCOUNTRY VARCHAR(40)); " &
                                   "INSERT INTO Syfrmad VALUES (1, '1 Quay St', '', 'Portland', 'ME', '04101', 'USA')", cn).ExecuteNonQuery()
        End Using
        Dim w As frmMain = FilledWizard(sFile, sSource)
        GlbProc.thisDBType = GlbProc.DBType.Wind2SQL
        Try
            Call New BQProject.clsProject().GetProjects(GlbProc.cnBQ, GlbProc.cnW2, New BQMYOBIntegration90.frmProgess)
        Finally
            GlbProc.thisDBType = GlbProc.DBType.Wind2NonSQL
            w.Close()
        End Try
        GlbProc.cnBQ.Close()
        Assert.Equal(5, Count(sFile, "SELECT COUNT(*) FROM Project"))
        ' The test expects phase SD of P100-01 to belong to HARBOR and to take its city from firm
        ' 1's address.
        Assert.Equal(1, Count(sFile, "SELECT COUNT(*) FROM Project WHERE ProjectID = 'P100-01:SD' AND ClientID = 'HARBOR' AND ProjectCity = 'Portland'"))
    End Sub

    <Fact>
    Public Sub LogFile_IsWrittenBesideTheProgram()
        ' The GUID makes the line unique, so Contains cannot match a line written by an earlier
        ' run into the same monthly file.
        Dim sLine As String = "log test " & Guid.NewGuid().ToString()
        GlbProc.WriteToLogFile(sLine)
        ' Month and year are joined without padding: month 3 gives "3" followed by the four-digit
        ' year. This gives one log file per month beside the executable.
        Dim sLog As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "BQWind2FMSLogFile_" & Month(Today()) & Year(Today()) & ".txt")
        Assert.Contains(sLine, File.ReadAllText(sLog))
    End Sub

    ' 001's start (mdlMain) goes straight to the option dialog, without a message, on 5002-5008.
    <Fact>
    Public Sub ConnectString_NothingConfigured_GivesACodeThatLeadsToTheOptionDialog()
        ' Space(255) buffers are passed for the outputs. A fresh product name ensures no settings
        ' exist for it.
        Dim sConn As String = Space(255), sFile As String = Space(255), sErr As String = Space(255), sKey As String = Space(255)
        Dim iRet As Integer = GetDBConnectString("NoSuchProduct" & Guid.NewGuid().ToString("N"), Application.StartupPath, sConn, sFile, sErr, sKey)
        ' Any code from 5002 to 5008 counts, because all of them lead to the option dialog without
        ' a message.
        Assert.InRange(iRet, 5002, 5008)
        ' The 255-space buffer is expected to come back as an empty string.
        Assert.Equal("", sConn)
    End Sub

    ' The SQL Server page stores the password with DoEncrypt; the connection string must carry it back.
    <Fact>
    Public Sub ConnectString_ServerSettings_GiveBackTheStoredPassword()
        ' A unique product name gives a unique registry key, so settings from other runs cannot
        ' interfere.
        Dim sProduct As String = "BQWind2Test" & Guid.NewGuid().ToString("N")
        Dim sKey As String = "software\BRINOMEX\" & sProduct
        GlbProc.gp_WritetoReg(sKey, "DataSource", "SERVER1")
        GlbProc.gp_WritetoReg(sKey, "InitialCatalog", "Office")
        GlbProc.gp_WritetoReg(sKey, "SQLsaID", "sa")
        ' The password is stored only in DoEncrypt form; GetDBConnectString must turn it back into
        ' plain text.
        GlbProc.gp_WritetoReg(sKey, "SQLsaPwd", GlbProc.DoEncrypt("Secret#42"))
        GlbProc.gp_WritetoReg(sKey, "DataProvider", "SQL")
        Try
            Dim sConn As String = "", sFile As String = "", sErr As String = "", sSearched As String = ""
            ' Unlike the test above, plain empty strings are passed here, not 255-character
            ' buffers.
            Assert.Equal(0, GetDBConnectString(sProduct, Application.StartupPath, sConn, sFile, sErr, sSearched))
            Assert.Equal("Provider=SQLOLEDB;Data Source=SERVER1;Initial Catalog=Office;User ID=sa;Password=Secret#42;", sConn)
        Finally
            ' The key tree is removed from the current user's hive even if an assertion fails.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(sKey)
        End Try
    End Sub
End Class
