Imports System.IO
Imports MelneRel

''' <summary>
''' The other programs 001 starts from its folder (their plain stand-ins beside the program): each job starts its program
''' by name and the program goes on as its code says. The started program is ended by the test.
''' </summary>
Public Class ProgramStandInTests
    Inherits DataFileTest

    Public Sub New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
    End Sub

    ''' <summary>Ends the program pName started from the program folder once it runs and pReady holds; False when none ran within 20 s.</summary>
    Private Shared Function Ended(ByVal pName As String, Optional ByVal pReady As Func(Of Boolean) = Nothing) As Boolean
        For i As Integer = 1 To 100
            For Each p As Process In Process.GetProcesses()
                If CommandLine(p).Contains(Path.Combine(AppPath, pName)) AndAlso (pReady Is Nothing OrElse pReady()) Then p.Kill() : Return True
            Next
            Threading.Thread.Sleep(200)
        Next
        Return False
    End Function

    Private Shared Function CommandLine(ByVal p As Process) As String
        Try
            Return File.ReadAllText("/proc/" & p.Id & "/cmdline")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    <Fact>
    Public Sub QuickUpdateStartsItsProgramWithTheConnectionString()
        Assert.Empty(Menu("mnuSettingsUtils", "mnuQuickUpdate"))
        Assert.True(Ended("QuickUpdate2008.exe"))
        Assert.Equal(gs_ConnectString, gf_GetRegSetting("BQ90", "QU08", "ConnectionString", ""))
    End Sub

    <Fact>
    Public Sub ImportExportStartsItsProgram()
        Assert.Empty(Menu("mnuSettingsUtils", "mnuImportExport"))
        Assert.True(Ended("Import2008.exe"))
    End Sub

    <Fact>
    Public Sub OlderDataFileGoesToTheConverterWhoseFailureIsShown()
        Exec("UPDATE Miscellaneous SET VersionNum = '8.00'")
        gp_WritetoReg("software\BQE\BQ90", "ConversionResult", "")
        Dim lo_Converter As Task(Of Boolean) = Task.Run(Function() Ended("BQConvert90.exe", Function() gf_GetfromReg("software\BQE\BQ90", "ConversionResult") = "Failed"))
        Dim ll_Shown As List(Of String) = Answering("Yes", Sub() Assert.Equal(5, fp_checkValidDB("", gs_ConnectString, gs_DBDir)))
        Assert.True(lo_Converter.Result)
        Assert.Equal(gs_DBDir, gf_GetfromReg("software\BQE\BQ90", "FiletoConvert"))
        Assert.Equal("Database Conversion Failed Please contact your Software vendor", ll_Shown.Last())
    End Sub

    <Fact>
    Public Sub TimeslipsConversionStartsItsWizard()
        Assert.Empty(Menu("mnuFile", "kBQTS"))
        Assert.True(Ended("BQTSWiz90.exe"))
    End Sub

    <Fact>
    Public Sub DesignReportsStartsTheDesignerFromTheProgramFolder()
        gs_ReportDesigner = ""
        Assert.Empty(Menu("mnuReports", "mnuReportsDesign"))
        Assert.True(Ended("crw32.exe"))
    End Sub

End Class
