' BQNewDB90: makes new data files and archive files from the SQL scripts that ship with the program (the
' program's native BQNewDB90.dll did this and is not in the repository; its functions are here). A server database
' is a SQLite file of the OleDb replacement's stand-in server (stubs/OleDb/OleDbConnection.vb).
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports System.Data.OleDb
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
        Return fp_CreateFile(sdataFile, strErrMessage, strPath, "admin", "Schema.sql", "NewFile.sql")
    End Function

    ''' <summary>
    ''' Makes an empty archive file sdataFile (the .ar9 beside the data file) with the data file's
    ''' tables. Returns 0, or 1 with the reason in strErrMessage.
    ''' </summary>
    Public Function gf_CreateAccessArchive(ByVal sVersion As String, ByVal sdataFile As String, ByRef strErrMessage As String, ByVal strPath As String) As Integer
        Return fp_CreateFile(sdataFile, strErrMessage, strPath, "admin", "Schema.sql")
    End Function

    ''' <summary>
    ''' Makes the database DataFile on the server ServerName with the tables and the rows a new file holds, and
    ''' beside it its archive database DataFile &amp; "ARK" with the tables. The server is asked with the login
    ''' UserName/Password, or with Windows authentication when strUseWinAuth is "1". Returns 0; 880013 when no
    ''' name is given, 880003 when the database exists, else 1; the reason is in ErrMessage.
    ''' </summary>
    Public Function gf_CreateSQLDatabase(ByVal Version As String, ByVal ServerName As String, ByVal UserName As String, ByVal Password As String, ByVal DataFile As String, ByRef ErrMessage As String, ByVal strDefPath As String, ByVal strUseWinAuth As String) As Integer
        Return fp_CreateServerDatabase(ServerName, UserName, Password, DataFile, ErrMessage, strDefPath, strUseWinAuth, Nothing)
    End Function

    ''' <summary>
    ''' As gf_CreateSQLDatabase, but the new database gets the records of the Access data file that the connection
    ''' string Provider opens, and its archive database those of the file's archive (.ar9) when there is one.
    ''' </summary>
    Public Function gf_upsizeSqlDatabase(ByVal Version As String, ByVal ServerName As String, ByVal UserName As String, ByVal Password As String, ByVal DataFile As String, ByVal Provider As String, ByRef ErrMessage As String, ByVal strUseWinAuth As String) As Integer
        Return fp_CreateServerDatabase(ServerName, UserName, Password, DataFile, ErrMessage, "", strUseWinAuth, Provider)
    End Function

    Private Function fp_CreateServerDatabase(ByVal ServerName As String, ByVal UserName As String, ByVal Password As String, ByVal DataFile As String, ByRef ErrMessage As String, ByVal strDefPath As String, ByVal strUseWinAuth As String, ByVal sAccessConnect As String) As Integer
        DataFile = (DataFile & "").Trim
        If DataFile = "" Then
            ErrMessage = "No name was given for the database."
            Return 880013
        End If
        Dim sFile As String = "", sArchive As String = "", lb_Made As Boolean = False
        Try
            Dim sLogin As String = If((strUseWinAuth & "").Trim = "1", "Integrated Security = SSPI;", "User ID=" & UserName & ";Password=" & Password & ";")
            Using cn As New OleDbConnection("Provider=SQLOLEDB;Data Source=" & ServerName & ";Initial Catalog=;" & sLogin)
                cn.Open()
                sFile = Path.Combine(OleDbConnection.ResolvePath(cn.ServerFolder()), DataFile & ".sqlite")
                sArchive = Path.Combine(OleDbConnection.ResolvePath(cn.ServerFolder()), DataFile & "ARK.sqlite")
            End Using
            If File.Exists(sFile) OrElse File.Exists(sArchive) Then
                ErrMessage = "Database '" & DataFile & "' already exists."
                Return 880003
            End If
            lb_Made = True
            If sAccessConnect Is Nothing Then
                If fp_CreateFile(sFile, ErrMessage, strDefPath, Nothing, "Schema.sql", "NewFile.sql") <> 0 Then Throw New IOException(ErrMessage)
                If fp_CreateFile(sArchive, ErrMessage, strDefPath, Nothing, "Schema.sql") <> 0 Then Throw New IOException(ErrMessage)
            Else
                ' The Access file opens as the program opens it (its password is checked).
                Dim sSource As String
                Using cn As New OleDbConnection(sAccessConnect)
                    cn.Open()
                    sSource = OleDbConnection.ResolvePath(cn.DataSource)
                End Using
                If fp_CreateFile(sFile, ErrMessage, strDefPath, Nothing, "Schema.sql") <> 0 Then Throw New IOException(ErrMessage)
                If fp_CreateFile(sArchive, ErrMessage, strDefPath, Nothing, "Schema.sql") <> 0 Then Throw New IOException(ErrMessage)
                fp_CopyRecords(sSource, sFile)
                Dim sSourceArchive As String = OleDbConnection.ResolvePath(sSource.Replace(".mdb", ".ar9"))
                If sSourceArchive <> sSource AndAlso File.Exists(sSourceArchive) Then fp_CopyRecords(sSourceArchive, sArchive)
            End If
            ErrMessage = ""
            Return 0
        Catch ex As Exception
            SqliteConnection.ClearAllPools()
            If lb_Made AndAlso File.Exists(sFile) Then File.Delete(sFile)
            If lb_Made AndAlso File.Exists(sArchive) Then File.Delete(sArchive)
            ErrMessage = ex.Message
            Return 1
        End Try
    End Function

    ''' <summary>Copies every record of the data file sFrom into the tables of the same name of sTo (the columns both have).</summary>
    Private Sub fp_CopyRecords(ByVal sFrom As String, ByVal sTo As String)
        Using cn As New SqliteConnection("Data Source=" & sTo & ";Version=3;Journal Mode=Default;")
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = "ATTACH DATABASE ? AS src;"
                cmd.Parameters.Add(New SqliteParameter() With {.Value = sFrom})
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                Dim tables As List(Of String) = fp_Names(cmd, "SELECT name FROM main.sqlite_master WHERE type = 'table' AND name <> 'MSysPassword' AND name IN (SELECT name FROM src.sqlite_master WHERE type = 'table');")
                cmd.CommandText = "BEGIN;"
                cmd.ExecuteNonQuery()
                For Each sTable As String In tables
                    Dim cols As List(Of String) = fp_Names(cmd, "SELECT '[' || m.name || ']' FROM pragma_table_info('" & sTable.Replace("'", "''") & "', 'main') m WHERE m.name IN (SELECT name FROM pragma_table_info('" & sTable.Replace("'", "''") & "', 'src'));")
                    cmd.CommandText = "INSERT INTO main.[" & sTable & "] (" & String.Join(", ", cols) & ") SELECT " & String.Join(", ", cols) & " FROM src.[" & sTable & "];"
                    cmd.ExecuteNonQuery()
                Next
                cmd.CommandText = "COMMIT;"
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function fp_Names(ByVal cmd As SqliteCommand, ByVal sql As String) As List(Of String)
        Dim names As New List(Of String)
        cmd.CommandText = sql
        Using rd As SqliteDataReader = cmd.ExecuteReader()
            While rd.Read()
                names.Add(rd.GetString(0))
            End While
        End Using
        Return names
    End Function

    Private Function fp_CreateFile(ByVal sdataFile As String, ByRef strErrMessage As String, ByVal strPath As String, ByVal sPassword As String, ByVal ParamArray scripts() As String) As Integer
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
                    If sPassword IsNot Nothing Then
                        cmd.CommandText = "INSERT INTO MSysPassword (Pwd) VALUES (?);"
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = sPassword})
                        cmd.ExecuteNonQuery()
                    End If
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

    ''' <summary>The script in the Database folder of strPath, else of the program's folder, else beside this library.</summary>
    Private Function fp_ScriptPath(ByVal strPath As String, ByVal script As String) As String
        Dim p As String = Path.Combine(If(strPath, ""), "Database", script)
        If File.Exists(p) Then Return p
        p = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database", script)
        If File.Exists(p) Then Return p
        Return Path.Combine(Path.GetDirectoryName(GetType(mdlNewDB).Assembly.Location), "Database", script)
    End Function

End Module
