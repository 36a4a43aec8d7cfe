Imports System.Collections.Generic
Imports System.IO

''' <summary>
''' Tracks which screens are used and for how long: each screen's StartUsageTrack and EndUsageTrack
''' add one line to the usage log beside the program (UsageLog.txt: start, end, seconds, application,
''' screen). FTPUsageLogToBQE uploads the log to the maker's FTP server and starts a new one.
''' </summary>
Public Class clsInstrument
    Public Const LogName As String = "UsageLog.txt"

    Private ms_AppPath As String = ""
    Private ms_ProductCode As String = ""
    Private ms_CompanyName As String = ""
    Private ms_AppName As String = ""
    Private ms_FTPHost As String = ""
    Private ms_UserName As String = ""
    Private ms_Password As String = ""
    Private ReadOnly mo_Started As New Dictionary(Of String, Date)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>The program's folder, where the log is kept; set it before any other call.</summary>
    Public WriteOnly Property SetAppPath() As String
        Set(ByVal value As String)
            ms_AppPath = value
        End Set
    End Property
    Public WriteOnly Property SetProductCode() As String
        Set(ByVal value As String)
            ms_ProductCode = value
        End Set
    End Property
    Public WriteOnly Property SetCompanyName() As String
        Set(ByVal value As String)
            ms_CompanyName = value
        End Set
    End Property
    Public WriteOnly Property SetAppName() As String
        Set(ByVal value As String)
            ms_AppName = value
        End Set
    End Property
    Public WriteOnly Property SetFTPHost() As String
        Set(ByVal value As String)
            ms_FTPHost = value
        End Set
    End Property
    Public WriteOnly Property SetUserName() As String
        Set(ByVal value As String)
            ms_UserName = value
        End Set
    End Property
    Public WriteOnly Property SetPassword() As String
        Set(ByVal value As String)
            ms_Password = value
        End Set
    End Property

    Private ReadOnly Property LogFile() As String
        Get
            Return Path.Combine(ms_AppPath, LogName)
        End Get
    End Property

    ''' <summary>A screen opens.</summary>
    Public Sub StartUsageTrack(ByVal screenName As String)
        mo_Started(screenName) = Now
    End Sub

    ''' <summary>A screen closes: its use goes into the log (a close without an open is not counted).</summary>
    Public Sub EndUsageTrack(ByVal screenName As String)
        Dim started As Date
        If Not mo_Started.TryGetValue(screenName, started) Then Exit Sub
        mo_Started.Remove(screenName)
        If ms_AppPath = "" Then Exit Sub
        Dim ended As Date = Now
        File.AppendAllText(LogFile, String.Join(vbTab, New String() {started.ToString("yyyy-MM-dd HH:mm:ss"), ended.ToString("yyyy-MM-dd HH:mm:ss"), CLng((ended - started).TotalSeconds).ToString, ms_AppName, screenName}) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Uploads the usage log to the FTP host as &lt;product&gt;_&lt;company&gt;_&lt;time&gt;.txt and, once it is
    ''' there, empties the log. No log, nothing sent.
    ''' </summary>
    Public Sub FTPUsageLogToBQE()
        If ms_AppPath = "" OrElse Not File.Exists(LogFile) Then Exit Sub
        Dim ls_Company As String = ms_CompanyName
        For Each c As Char In Path.GetInvalidFileNameChars
            ls_Company = ls_Company.Replace(c, "_"c)
        Next
        Dim ls_Name As String = ms_ProductCode & "_" & ls_Company.Replace(" ", "_") & "_" & Now.ToString("yyyyMMddHHmmss") & ".txt"
        VendorServer.ServerFolder.Upload(ms_FTPHost, ms_UserName, ms_Password, ls_Name, File.ReadAllBytes(LogFile))
        File.Delete(LogFile)
    End Sub
End Class
