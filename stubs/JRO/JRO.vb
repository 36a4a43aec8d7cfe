' Stand-in for Jet Replication Objects (JRO.JetEngine, COM interop), which does not exist off Windows. The data
' file is a SQLite file (see the README); compacting copies it to the destination through SQLite's VACUUM, and
' the database password (the one row of its table MSysPassword) becomes the destination's.
Option Strict On
Option Explicit On
Imports Mono.Data.Sqlite

Namespace JRO

    ''' <summary>The Jet engine's maintenance object.</summary>
    Public Class JetEngine

        ''' <summary>
        ''' Compacts the file of SourceConnection into the new file of Destconnection (OLE DB connection
        ''' strings: Data Source, Jet OLEDB:Database Password). The destination must not exist.
        ''' </summary>
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim source As String = fp_Key(SourceConnection, "Data Source")
            Dim dest As String = fp_Key(Destconnection, "Data Source")
            If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Could not find file '" & source & "'.", source)
            If IO.File.Exists(dest) Then Throw New InvalidOperationException("Database already exists.")
            Using cn As New SqliteConnection("Data Source=" & source & ";Version=3;Journal Mode=Default;")
                cn.Open()
                Using cmd As SqliteCommand = cn.CreateCommand()
                    cmd.CommandText = "SELECT count(*) FROM sqlite_master WHERE type = 'table' AND name = 'MSysPassword';"
                    If CLng(cmd.ExecuteScalar()) > 0 Then
                        cmd.CommandText = "SELECT [Pwd] FROM MSysPassword;"
                        Dim v As Object = cmd.ExecuteScalar()
                        Dim pwd As String = If(v Is Nothing OrElse IsDBNull(v), "", CStr(v))
                        If pwd <> "" AndAlso pwd <> fp_Key(SourceConnection, "Jet OLEDB:Database Password") Then Throw New InvalidOperationException("Not a valid password.")
                    End If
                    cmd.CommandText = "VACUUM INTO ?;"
                    cmd.Parameters.Add(New SqliteParameter With {.Value = dest})
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Using cn As New SqliteConnection("Data Source=" & dest & ";Version=3;Journal Mode=Default;")
                cn.Open()
                Using cmd As SqliteCommand = cn.CreateCommand()
                    cmd.CommandText = "CREATE TABLE IF NOT EXISTS MSysPassword ([Pwd] TEXT(20)); DELETE FROM MSysPassword;"
                    cmd.ExecuteNonQuery()
                    Dim pwd As String = fp_Key(Destconnection, "Jet OLEDB:Database Password")
                    If pwd <> "" Then
                        cmd.CommandText = "INSERT INTO MSysPassword ([Pwd]) VALUES (?);"
                        cmd.Parameters.Add(New SqliteParameter With {.Value = pwd})
                        cmd.ExecuteNonQuery()
                    End If
                End Using
            End Using
        End Sub

        ''' <summary>The value of key in an OLE DB connection string ("" when absent).</summary>
        Private Shared Function fp_Key(ByVal connection As String, ByVal key As String) As String
            For Each part As String In connection.Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                If i > 0 AndAlso String.Equals(part.Substring(0, i).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    ' A path the program writes Windows-style (backslashes) is mapped onto this file system.
                    If key = "Data Source" AndAlso IO.Path.DirectorySeparatorChar = "/"c Then Return part.Substring(i + 1).Trim().Replace("\"c, "/"c)
                    Return part.Substring(i + 1).Trim()
                End If
            Next
            Return ""
        End Function

    End Class

End Namespace
