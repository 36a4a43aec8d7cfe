' BQNewDB90: makes new data files and archive files from the SQL scripts that ship with the program (the
' program's native BQNewDB90.dll did this and is not in the repository; its two Jet-file functions are here).
Option Strict Off
Option Explicit On
Imports System.IO
Imports Mono.Data.Sqlite

''' <summary>
''' Makes the program's data files. A data file is a SQLite file that keeps its .mdb name; its tables,
''' stored queries (views) and first rows come from the SQL scripts in the Database folder beside
''' the program (Schema.sql, NewFile.sql). New files and archive files get the password 'admin',
''' which the program then opens them with.
''' </summary>
Public Module mdlNewDB

    ''' <summary>
    ''' Makes a new data file sdataFile with the tables and the rows a new file holds. Returns 0, or
    ''' 1 with the reason in strErrMessage. strPath is the program's folder.
    ''' </summary>
    Public Function gf_CreateAccessDatabase(ByVal sVersion As String, ByVal sdataFile As String, ByRef strErrMessage As String, ByVal strPath As String) As Integer
        Return fp_CreateFile(sdataFile, strErrMessage, strPath, "Schema.sql", "NewFile.sql")
    End Function

    ''' <summary>
    ''' Makes an empty archive file sdataFile (the .ar9 beside the data file) with the data file's
    ''' tables. Returns 0, or 1 with the reason in strErrMessage.
    ''' </summary>
    Public Function gf_CreateAccessArchive(ByVal sVersion As String, ByVal sdataFile As String, ByRef strErrMessage As String, ByVal strPath As String) As Integer
        Return fp_CreateFile(sdataFile, strErrMessage, strPath, "Schema.sql")
    End Function

    Private Function fp_CreateFile(ByVal sdataFile As String, ByRef strErrMessage As String, ByVal strPath As String, ByVal ParamArray scripts() As String) As Integer
        Try
            ' The program may write the path Windows-style (backslashes).
            If Path.DirectorySeparatorChar = "/"c Then sdataFile = sdataFile.Replace("\"c, "/"c)
            If File.Exists(sdataFile) Then
                strErrMessage = "File " & sdataFile & " already exists."
                Return 1
            End If
            Using cn As New SqliteConnection("Data Source=" & sdataFile & ";Version=3;New=True;Journal Mode=Default;")
                cn.Open()
                Using cmd As SqliteCommand = cn.CreateCommand()
                    For Each script As String In scripts
                        cmd.CommandText = File.ReadAllText(fp_ScriptPath(strPath, script))
                        cmd.ExecuteNonQuery()
                    Next
                    cmd.CommandText = "INSERT INTO MSysPassword (Pwd) VALUES ('admin');"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            strErrMessage = ""
            Return 0
        Catch ex As Exception
            SqliteConnection.ClearAllPools()
            If File.Exists(sdataFile) Then File.Delete(sdataFile)
            strErrMessage = "Unable to create " & sdataFile & ": " & ex.Message
            Return 1
        End Try
    End Function

    ''' <summary>The script in the Database folder of strPath, else beside this library.</summary>
    Private Function fp_ScriptPath(ByVal strPath As String, ByVal script As String) As String
        Dim p As String = Path.Combine(If(strPath, ""), "Database", script)
        If File.Exists(p) Then Return p
        Return Path.Combine(Path.GetDirectoryName(GetType(mdlNewDB).Assembly.Location), "Database", script)
    End Function

End Module
