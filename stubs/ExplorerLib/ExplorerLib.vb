' Small replacement for the shell-namespace explorer tree control (ExplorerLib), over the file
' system: CShItem is a folder or file with its display name, size, type and date; Explorer
' announces the folder it is set to; OpenApp opens a file with the desktop's opener (xdg-open);
' SystemImageListManager gives a list view a folder and a file icon.
Imports System.IO

Public Class CShItem
    Implements IComparable

    Public Shared ReadOnly strMyComputer As String = "My Computer"
    Private ReadOnly m_Path As String

    Public Sub New(ByVal path As String)
        path = Resolve(IO.Path.GetFullPath(path))
        If Not (Directory.Exists(path) OrElse File.Exists(path)) Then Throw New Exception("CShItem -- Invalid Path specified")
        m_Path = path
    End Sub

    ''' <summary>The shell's names ignore case, as Windows' do: each part of the path is matched to the entry of that name in any case.</summary>
    Private Shared Function Resolve(ByVal path As String) As String
        Dim parent As String = IO.Path.GetDirectoryName(path)
        If Directory.Exists(path) OrElse File.Exists(path) OrElse parent Is Nothing Then Return path
        parent = Resolve(parent)
        If Not Directory.Exists(parent) Then Return path
        For Each entry As String In Directory.GetFileSystemEntries(parent)
            If String.Equals(IO.Path.GetFileName(entry), IO.Path.GetFileName(path), StringComparison.OrdinalIgnoreCase) Then Return entry
        Next
        Return path
    End Function

    Public ReadOnly Property Path As String
        Get
            Return m_Path
        End Get
    End Property

    Public ReadOnly Property IsFolder As Boolean
        Get
            Return Directory.Exists(m_Path)
        End Get
    End Property

    Public ReadOnly Property IsFileSystem As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>A disk is the root of a file system.</summary>
    Public ReadOnly Property IsDisk As Boolean
        Get
            Return IsFolder AndAlso Directory.GetParent(m_Path) Is Nothing
        End Get
    End Property

    Public ReadOnly Property Parent As CShItem
        Get
            Dim p As DirectoryInfo = Directory.GetParent(m_Path)
            Return If(p Is Nothing, Nothing, New CShItem(p.FullName))
        End Get
    End Property

    Public ReadOnly Property DisplayName As String
        Get
            Dim n As String = IO.Path.GetFileName(m_Path.TrimEnd(IO.Path.DirectorySeparatorChar))
            Return If(n = "", m_Path, n)
        End Get
    End Property

    Public ReadOnly Property Length As Long
        Get
            Return If(IsFolder, 0L, New FileInfo(m_Path).Length)
        End Get
    End Property

    Public ReadOnly Property TypeName As String
        Get
            If IsFolder Then Return "File Folder"
            Dim ext As String = IO.Path.GetExtension(m_Path).TrimStart("."c).ToUpperInvariant()
            Return If(ext = "", "File", ext & " File")
        End Get
    End Property

    Public ReadOnly Property LastWriteTime As DateTime
        Get
            Return If(IsFolder, Directory.GetLastWriteTime(m_Path), File.GetLastWriteTime(m_Path))
        End Get
    End Property

    Public Function GetDirectories() As ArrayList
        Return Items(Directory.GetDirectories(m_Path))
    End Function

    Public Function GetFiles() As ArrayList
        Return Items(Directory.GetFiles(m_Path))
    End Function

    Private Shared Function Items(ByVal paths As String()) As ArrayList
        Dim list As New ArrayList
        For Each p As String In paths
            list.Add(New CShItem(p))
        Next
        Return list
    End Function

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Return String.Compare(DisplayName, CType(obj, CShItem).DisplayName, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class

''' <summary>The explorer tree: setting RootItem selects that folder and raises ExplorerNodeSelected.</summary>
Public Class Explorer
    Inherits UserControl

    Public Enum StartDir
        Desktop
        MyComputer
        Personal
    End Enum

    Private m_RootItem As CShItem

    Public Event ExplorerNodeSelected(ByVal pathName As String, ByVal CSI As CShItem)

    Public Property StartUpDirectory As StartDir = StartDir.Desktop

    Public Property RootItem As CShItem
        Get
            Return m_RootItem
        End Get
        Set(ByVal value As CShItem)
            m_RootItem = value
            If value IsNot Nothing Then RaiseEvent ExplorerNodeSelected(value.Path, value)
        End Set
    End Property
End Class

Public Class OpenApp
    Public Enum EShellShowConstants
        SW_HIDE = 0
        SW_SHOWNORMAL = 1
        SW_SHOWDEFAULT = 10
    End Enum

    Private Const Opener As String = "/usr/bin/xdg-open"

    ''' <summary>Opens (or, for the "print" verb, prints through the opener) a file; False where there is no opener.</summary>
    Public Shared Function ShellEx(ByVal file As String, ByVal show As EShellShowConstants, ByVal owner As Object, ByVal parameters As String, ByVal verb As String, ByVal directory As Object) As Boolean
        If Not IO.File.Exists(Opener) Then Return False
        Process.Start(Opener, """" & file & """")
        Return True
    End Function
End Class

''' <summary>Gives list views an image list with a folder icon (0) and a file icon (1).</summary>
Public Class SystemImageListManager
    Private Shared ReadOnly Icons As New Dictionary(Of Boolean, ImageList)

    Public Shared Sub SetListViewImageList(ByVal listView As ListView, ByVal large As Boolean, ByVal forceLoad As Boolean)
        If Not Icons.ContainsKey(large) Then
            Dim side As Integer = If(large, 32, 16)
            Dim list As New ImageList With {.ImageSize = New Drawing.Size(side, side)}
            list.Images.Add(Drawing.SystemIcons.Application.ToBitmap())
            list.Images.Add(Drawing.SystemIcons.WinLogo.ToBitmap())
            Icons(large) = list
        End If
        If large Then listView.LargeImageList = Icons(large) Else listView.SmallImageList = Icons(large)
    End Sub

    Public Shared Function GetIconIndex(ByVal item As CShItem, ByVal open As Boolean) As Integer
        Return If(item.IsFolder, 0, 1)
    End Function
End Class
