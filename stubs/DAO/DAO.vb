' Stand-in for Microsoft DAO 3.6 (COM interop, DBEngine/Database), which does not exist off Windows. The data
' file is a SQLite file (see the README): the database password is the one row of its table MSysPassword, and a
' stored query definition is a view. Only the members the program calls are here.
Option Strict On
Option Explicit On
Imports Mono.Data.Sqlite

Namespace DAO

    ''' <summary>The database engine: opens a data file.</summary>
    Public Class DBEngine

        ''' <summary>
        ''' Opens the data file Name; Connect may carry the password as ";pwd=...", which must be the
        ''' file's password when it has one.
        ''' </summary>
        Public Function OpenDatabase(ByVal Name As String, Optional ByVal Options As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Connect As Object = Nothing) As Database
            If IO.Path.DirectorySeparatorChar = "/"c Then Name = Name.Replace("\"c, "/"c)
            If Not IO.File.Exists(Name) Then Throw New IO.FileNotFoundException("Could not find file '" & Name & "'.", Name)
            Dim pwd As String = ""
            For Each part As String In CStr(If(Connect, "")).Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                If i > 0 AndAlso part.Substring(0, i).Trim().ToLowerInvariant() = "pwd" Then pwd = part.Substring(i + 1)
            Next
            Dim db As New Database(Name)
            If db.Password() <> "" AndAlso db.Password() <> pwd Then
                db.Close()
                Throw New InvalidOperationException("Not a valid password.")
            End If
            Return db
        End Function

    End Class

    ''' <summary>The engine's creatable class (the interop's coclass).</summary>
    Public Class DBEngineClass
        Inherits DBEngine
    End Class

    ''' <summary>An open data file.</summary>
    Public Class Database

        Private ReadOnly _cn As SqliteConnection
        Private ReadOnly _queryDefs As QueryDefs

        Friend Sub New(ByVal file As String)
            _cn = New SqliteConnection("Data Source=" & file & ";Version=3;Journal Mode=Default;")
            _cn.Open()
            Execute("CREATE TABLE IF NOT EXISTS MSysPassword ([Pwd] TEXT(20));")
            _queryDefs = New QueryDefs(Me)
        End Sub

        ''' <summary>The stored query definitions.</summary>
        Public ReadOnly Property QueryDefs As QueryDefs
            Get
                Return _queryDefs
            End Get
        End Property

        ''' <summary>Stores the query definition Name with the text SQLText (as a view).</summary>
        Public Sub CreateQueryDef(ByVal Name As String, ByVal SQLText As String)
            Execute("CREATE VIEW [" & Name & "] AS " & SQLText.Trim().TrimEnd(";"c))
        End Sub

        ''' <summary>Changes the file's password from bstrOld (the current one) to bstrNew ("" for none).</summary>
        Public Sub NewPassword(ByVal bstrOld As String, ByVal bstrNew As String)
            If Password() <> If(bstrOld, "") Then Throw New InvalidOperationException("Not a valid password.")
            Execute("DELETE FROM MSysPassword;")
            If If(bstrNew, "") <> "" Then
                Using cmd As SqliteCommand = _cn.CreateCommand()
                    cmd.CommandText = "INSERT INTO MSysPassword ([Pwd]) VALUES (?);"
                    cmd.Parameters.Add(New SqliteParameter With {.Value = bstrNew})
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            _cn.Close()
        End Sub

        Friend Function Password() As String
            Using cmd As SqliteCommand = _cn.CreateCommand()
                cmd.CommandText = "SELECT [Pwd] FROM MSysPassword;"
                Dim v As Object = cmd.ExecuteScalar()
                If v Is Nothing OrElse IsDBNull(v) Then Return ""
                Return CStr(v)
            End Using
        End Function

        Friend Sub Execute(ByVal sql As String)
            Using cmd As SqliteCommand = _cn.CreateCommand()
                cmd.CommandText = sql
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

    ''' <summary>The stored query definitions of a data file.</summary>
    Public Class QueryDefs

        Private ReadOnly _db As Database

        Friend Sub New(ByVal db As Database)
            _db = db
        End Sub

        ''' <summary>Deletes the stored query Name; fails when there is none, as DAO does.</summary>
        Public Sub Delete(ByVal Name As String)
            _db.Execute("DROP VIEW [" & Name & "];")
        End Sub

    End Class

End Namespace
