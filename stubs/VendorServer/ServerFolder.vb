' Plain stand-in of the program maker's servers: the FTP server that receives the usage logs and the
' web page that receives error reports. Nothing is sent off this machine: each address is a folder,
' <root>/<host>/<path>, where <root> is the environment variable VENDOR_SERVER_DIR (default
' ~/.local/share/VendorServer). The stand-in takes any user name and password.
Imports System.IO

Public NotInheritable Class ServerFolder

    Private Sub New()
    End Sub

    ''' <summary>The folder that stands for the server.</summary>
    Public Shared Function Root() As String
        Dim s As String = Environment.GetEnvironmentVariable("VENDOR_SERVER_DIR")
        If String.IsNullOrEmpty(s) Then s = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "VendorServer")
        Return s
    End Function

    ''' <summary>The folder of an address such as ftp://host/path/ or http://host/page.asp.</summary>
    Public Shared Function FolderOf(ByVal address As String) As String
        Dim u As New Uri(address)
        Dim parts As New List(Of String) From {Root(), u.Host}
        For Each p As String In u.AbsolutePath.Split("/"c)
            If p <> "" Then parts.Add(p)
        Next
        Return Path.Combine(parts.ToArray)
    End Function

    ''' <summary>Stores a file on the server at the address (an FTP upload).</summary>
    Public Shared Sub Upload(ByVal address As String, ByVal userName As String, ByVal password As String, ByVal fileName As String, ByVal content() As Byte)
        Dim dir As String = FolderOf(address)
        Directory.CreateDirectory(dir)
        File.WriteAllBytes(Path.Combine(dir, fileName), content)
    End Sub

    ''' <summary>Posts form fields to the page at the address; the server keeps each post as a file.</summary>
    Public Shared Sub Post(ByVal address As String, ByVal fields As IDictionary(Of String, String))
        Dim dir As String = FolderOf(address)
        Directory.CreateDirectory(dir)
        Dim lines As New List(Of String)
        For Each kv As KeyValuePair(Of String, String) In fields
            lines.Add(kv.Key & "=" & Uri.EscapeDataString(If(kv.Value, "")))
        Next
        File.WriteAllLines(Path.Combine(dir, DateTime.Now.ToString("yyyyMMddHHmmssfff") & "_" & Guid.NewGuid.ToString("N").Substring(0, 6) & ".txt"), lines.ToArray)
    End Sub
End Class
