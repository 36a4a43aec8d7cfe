' Replacement of System.Data.OleDb (stand-in for the Jet 4.0, Visual FoxPro and SQL Server OLE DB providers) over
' SQLite through Mono.Data.Sqlite. Mono's own System.Data.OleDb throws NotImplementedException, and no Jet engine
' exists here, so this source is compiled into each part that uses OleDb (stubs/OleDb/OleDb.props).
'
' Providers (the connection string's Provider):
'   Microsoft.Jet.OLEDB.4.0  Data Source=<file.mdb> opens that file as a SQLite database (the .mdb name stays).
'                            Jet OLEDB:Database Password must match the file's password (the one row of its table
'                            MSysPassword; none or empty: no password); Persist Security Info, User ID, Mode ... are accepted.
'   VFPOLEDB.1               Data Source=<x.dbc> opens that file; Data Source=<folder> opens <folder>/DataSet.dbc.
'   SQLOLEDB, MySQLProv      a folder of SQLite files stands in for the server: Initial Catalog=<db> (MySQL: Database or
'                            Data Source) opens <root>/<server>/<db>.sqlite, where <root> is the environment variable
'                            OLEDB_SERVER_DIR (default ~/.local/share/OleDbServers) and <server> the Data Source (Server),
'                            its \ and / written as _ ((local) when empty); no catalog opens an empty in-memory database.
'                            A server is its folder: a missing one fails with the message of a server that doesn't
'                            answer. Its logins are the table syslogins (name, password) of the server's master.sqlite:
'                            User ID and Password must be one of them (Integrated Security: none asked), else "Login
'                            failed for user '<name>'.". master is attached to each connection as master (CREATE LOGIN
'                            and sp_password write there; temp.suser holds the connection's login).
'
' Storage forms (the schema script and every writer of these files use the same):
'   DATETIME   text 'yyyy-MM-dd HH:mm:ss' (Jet #date# literals and Date parameters are written so; compares as text)
'   GUID       text '{xxxxxxxx-xxxx-xxxx-xxxx-xxxxxxxxxxxx}' in lower case ({guid {...}} literals, Guid parameters)
'   YESNO      integer -1 (True) / 0 (False), read back as Boolean
'   CURRENCY   number, read back as Decimal
' Columns are read by their declared (Jet) type: TEXT(n)/VARCHAR(n)/MEMO -> String, BYTE -> Byte, SHORT/SMALLINT ->
' Int16, LONG/INTEGER/COUNTER -> Int32, SINGLE -> Single, DOUBLE -> Double, CURRENCY -> Decimal, DATETIME -> Date,
' YESNO -> Boolean, GUID -> Guid. Jet SQL is translated to SQLite's by JetSql (JetSql.vb).
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Implements ICloneable

        Private _connectionString As String = ""
        Private _inner As SqliteConnection
        Private _provider As String = ""
        Private _dataSource As String = ""
        Private _database As String = ""
        Private _kind As String = "JET"
        Private _login As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                If State = ConnectionState.Open Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                _connectionString = If(value, "")
                Dim keys As Dictionary(Of String, String) = ParseConnectionString(_connectionString)
                _provider = GetKey(keys, "Provider")
                Dim p As String = _provider.ToUpperInvariant()
                If p.StartsWith("VFPOLEDB") Then
                    _kind = "VFP"
                ElseIf p.StartsWith("SQLOLEDB") OrElse p.StartsWith("SQLNCLI") OrElse p.StartsWith("MSDASQL") Then
                    _kind = "SQL"
                ElseIf p.StartsWith("MYSQL") Then
                    _kind = "MYSQL"
                Else
                    _kind = "JET"
                End If
                _dataSource = GetKey(keys, "Data Source")
                _database = GetKey(keys, "Initial Catalog")
                If _kind = "MYSQL" Then
                    If _database = "" Then _database = GetKey(keys, "Database")
                    If _database = "" Then _database = _dataSource
                    If GetKey(keys, "Server") <> "" Then _dataSource = GetKey(keys, "Server")
                    If GetKey(keys, "Location") <> "" Then _dataSource = GetKey(keys, "Location")
                End If
            End Set
        End Property

        Public ReadOnly Property Provider As String
            Get
                Return _provider
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return _dataSource
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return _database
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                If State <> ConnectionState.Open Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
                If _kind = "JET" Then Return "04.00.0000"
                Return "09.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If _inner Is Nothing Then Return ConnectionState.Closed
                Return _inner.State
            End Get
        End Property

        ''' <summary>The SQLite connection underneath (for the replacement's own classes).</summary>
        Friend ReadOnly Property Inner As SqliteConnection
            Get
                If State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
                Return _inner
            End Get
        End Property

        ''' <summary>JET, VFP, SQL or MYSQL: which dialect the translation takes.</summary>
        Friend ReadOnly Property Kind As String
            Get
                Return _kind
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            If _connectionString.Trim() = "" Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Dim master As String = Nothing
            If _kind = "SQL" OrElse _kind = "MYSQL" Then master = ServerLogin()
            Dim file As String = FilePath()
            JetSql.RegisterFunctions()
            ' Journal Mode=Default: the file keeps its journal mode (Mono.Data.Sqlite would set "delete" on each open).
            Dim cn As New SqliteConnection("Data Source=" & file & ";Version=3;Default Timeout=30;Journal Mode=Default;")
            Try
                cn.Open()
                Using cmd As SqliteCommand = cn.CreateCommand()
                    cmd.CommandText = "PRAGMA busy_timeout = 30000;"
                    cmd.ExecuteNonQuery()
                    If file <> ":memory:" Then
                        ' Rollback journal, as Jet keeps the whole database in its file: a copy of the file taken
                        ' while other connections are open (Repair & Compact) is the whole database (the readers
                        ' keep no lock: they read their rows at once). A file left in write-ahead-log mode goes
                        ' back to it once no other connection has it open.
                        cmd.CommandText = "PRAGMA journal_mode;"
                        If Not String.Equals(Convert.ToString(cmd.ExecuteScalar()), "delete", StringComparison.OrdinalIgnoreCase) Then
                            Try
                                cmd.CommandTimeout = 1
                                cmd.CommandText = "PRAGMA journal_mode = DELETE;"
                                cmd.ExecuteNonQuery()
                            Catch ex As SqliteException
                            End Try
                            cmd.CommandTimeout = 30
                        End If
                    End If
                    If master IsNot Nothing Then
                        cmd.CommandText = "ATTACH DATABASE ? AS master; CREATE TEMP TABLE suser AS SELECT ? AS name;"
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = master})
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = _login})
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End If
                    ' A file that is no SQLite database fails here, as Jet fails on a file it doesn't know.
                    cmd.CommandText = "SELECT count(*) FROM sqlite_master WHERE type = 'table' AND name = 'MSysPassword';"
                    If _kind = "JET" AndAlso CLng(cmd.ExecuteScalar()) > 0 Then
                        ' The database password, as Jet keeps it in the file (table MSysPassword, one row; none when empty).
                        cmd.CommandText = "SELECT Pwd FROM MSysPassword;"
                        Dim pwd As Object = cmd.ExecuteScalar()
                        Dim given As String = GetKey(ParseConnectionString(_connectionString), "Jet OLEDB:Database Password")
                        If pwd IsNot Nothing AndAlso Not IsDBNull(pwd) AndAlso CStr(pwd) <> "" AndAlso CStr(pwd) <> given Then
                            cn.Dispose()
                            Throw New InvalidOperationException("Not a valid password.")
                        End If
                    End If
                End Using
            Catch ex As SqliteException
                cn.Dispose()
                If ex.Message.Contains("locked") OrElse ex.Message.Contains("busy") Then Throw New InvalidOperationException("Could not use ''; file already in use.", ex)
                Throw New InvalidOperationException("Unrecognized database format '" & file & "'.", ex)
            End Try
            _inner = cn
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        ''' <summary>The SQLite file that the connection string names, checked to exist.</summary>
        Private Function FilePath() As String
            Select Case _kind
                Case "VFP"
                    Dim p As String = ResolvePath(_dataSource)
                    If Directory.Exists(p) Then p = ResolvePath(Path.Combine(p, "DataSet.dbc"))
                    If Not IO.File.Exists(p) Then Throw New InvalidOperationException("File '" & _dataSource & "' does not exist.")
                    Return p
                Case "SQL", "MYSQL"
                    If _database = "" Then Return ":memory:"
                    Dim p As String = ResolvePath(Path.Combine(ServerFolder(), _database & ".sqlite"))
                    If Not IO.File.Exists(p) Then Throw New InvalidOperationException("Cannot open database """ & _database & """ requested by the login. The login failed.")
                    Return p
                Case Else
                    If _dataSource.Trim() = "" Then Throw New InvalidOperationException("The 'Data Source' property of the connection string is empty.")
                    Dim p As String = ResolvePath(_dataSource)
                    If Not IO.File.Exists(p) Then Throw New InvalidOperationException("Could not find file '" & _dataSource & "'.")
                    Return p
            End Select
        End Function

        ''' <summary>The stand-in server's check of the connection's login (see the header); returns its master file or Nothing.</summary>
        Private Function ServerLogin() As String
            Dim folder As String = ResolvePath(ServerFolder())
            If Not Directory.Exists(folder) Then Throw New InvalidOperationException("[DBNETLIB][ConnectionOpen (Connect()).]SQL Server does not exist or access denied.")
            Dim master As String = Path.Combine(folder, "master.sqlite")
            If Not IO.File.Exists(master) Then master = Nothing
            Dim keys As Dictionary(Of String, String) = ParseConnectionString(_connectionString)
            Dim sspi As String = GetKey(keys, "Integrated Security").ToUpperInvariant()
            If sspi = "SSPI" OrElse sspi = "TRUE" OrElse sspi = "YES" Then
                _login = Environment.UserName
                Return master
            End If
            _login = GetKey(keys, "User ID")
            Dim pwd As Object = Nothing
            If master IsNot Nothing Then
                Using m As New SqliteConnection("Data Source=" & master & ";Version=3;Read Only=True;Journal Mode=Default;")
                    m.Open()
                    Using cmd As SqliteCommand = m.CreateCommand()
                        cmd.CommandText = "SELECT password FROM syslogins WHERE name = ? COLLATE NOCASE;"
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = _login})
                        pwd = cmd.ExecuteScalar()
                    End Using
                End Using
            End If
            If pwd Is Nothing OrElse Not String.Equals(Convert.ToString(pwd), GetKey(keys, "Password"), StringComparison.Ordinal) Then Throw New InvalidOperationException("Login failed for user '" & _login & "'.")
            Return master
        End Function

        ''' <summary>The folder whose *.sqlite files stand in for the databases of the server the connection names.</summary>
        Friend Function ServerFolder() As String
            Dim root As String = Environment.GetEnvironmentVariable("OLEDB_SERVER_DIR")
            If String.IsNullOrEmpty(root) Then root = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share/OleDbServers")
            Dim server As String = _dataSource.Trim()
            If server = "" OrElse server = "." Then server = "(local)"
            Return Path.Combine(root, server.Replace("\", "_").Replace("/", "_"))
        End Function

        ''' <summary>A Windows-style path as the code writes it, mapped onto this file system (separators, letter case).</summary>
        Friend Shared Function ResolvePath(ByVal p As String) As String
            p = p.Trim()
            If Path.DirectorySeparatorChar = "\"c Then Return p
            p = p.Replace("\"c, "/"c)
            If IO.File.Exists(p) OrElse Directory.Exists(p) Then Return p
            ' Look each part up without regard to case, as Windows does.
            Dim parts As String() = p.Split("/"c)
            Dim cur As String = If(p.StartsWith("/"), "/", "")
            For i As Integer = 0 To parts.Length - 1
                If parts(i) = "" Then Continue For
                Dim nextPath As String = If(cur = "", parts(i), Path.Combine(cur, parts(i)))
                If Not (IO.File.Exists(nextPath) OrElse Directory.Exists(nextPath)) AndAlso Directory.Exists(If(cur = "", ".", cur)) Then
                    For Each entry As String In Directory.GetFileSystemEntries(If(cur = "", ".", cur))
                        If String.Equals(Path.GetFileName(entry), parts(i), StringComparison.OrdinalIgnoreCase) Then
                            nextPath = If(cur = "", Path.GetFileName(entry), Path.Combine(cur, Path.GetFileName(entry)))
                            Exit For
                        End If
                    Next
                End If
                cur = nextPath
            Next
            Return cur
        End Function

        Friend Shared Function ParseConnectionString(ByVal s As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part As String In s.Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                If i <= 0 Then Continue For
                Dim v As String = part.Substring(i + 1).Trim()
                If v.Length >= 2 AndAlso (v(0) = """"c OrElse v(0) = "'"c) AndAlso v(v.Length - 1) = v(0) Then v = v.Substring(1, v.Length - 2)
                d(part.Substring(0, i).Trim()) = v
            Next
            Return d
        End Function

        Private Shared Function GetKey(ByVal d As Dictionary(Of String, String), ByVal key As String) As String
            Dim v As String = Nothing
            If d.TryGetValue(key, v) Then Return v
            Return ""
        End Function

        Public Overrides Sub Close()
            If _inner Is Nothing Then Return
            Dim was As ConnectionState = _inner.State
            _inner.Dispose()
            _inner = Nothing
            If was = ConnectionState.Open Then OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function

        Public Shadows Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As OleDbTransaction
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return BeginTransaction()
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New OleDbConnection(_connectionString)
        End Function

        ''' <summary>GetSchema("Tables"): TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE, as the OLE DB providers give it.</summary>
        Public Overrides Function GetSchema(ByVal collectionName As String) As DataTable
            Return GetSchema(collectionName, Nothing)
        End Function

        Public Overrides Function GetSchema(ByVal collectionName As String, ByVal restrictionValues As String()) As DataTable
            If Not String.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("The requested collection (" & collectionName & ") is not defined.")
            Dim r(3) As Object
            If restrictionValues IsNot Nothing Then
                For i As Integer = 0 To Math.Min(3, restrictionValues.Length - 1)
                    r(i) = restrictionValues(i)
                Next
            End If
            Return GetOleDbSchemaTable(OleDbSchemaGuid.Tables, r)
        End Function

        ''' <summary>Catalogs (CATALOG_NAME: the databases of the server folder, or this file) and Tables.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim r(3) As String
            If restrictions IsNot Nothing Then
                For i As Integer = 0 To Math.Min(3, restrictions.Length - 1)
                    If restrictions(i) IsNot Nothing AndAlso Not IsDBNull(restrictions(i)) Then r(i) = CStr(restrictions(i))
                Next
            End If
            Dim dt As New DataTable(If(schema = OleDbSchemaGuid.Catalogs, "Catalogs", "Tables"))
            If schema = OleDbSchemaGuid.Catalogs Then
                dt.Columns.Add("CATALOG_NAME", GetType(String))
                dt.Columns.Add("DESCRIPTION", GetType(String))
                For Each name As String In CatalogNames()
                    If r(0) Is Nothing OrElse String.Equals(r(0), name, StringComparison.OrdinalIgnoreCase) Then dt.Rows.Add(name, DBNull.Value)
                Next
                Return dt
            End If
            If schema <> OleDbSchemaGuid.Tables Then Throw New ArgumentException("The schema guid is not supported by the replacement of System.Data.OleDb.")
            For Each c As String In New String() {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE", "TABLE_GUID", "DESCRIPTION", "TABLE_PROPID", "DATE_CREATED", "DATE_MODIFIED"}
                dt.Columns.Add(c, If(c.StartsWith("DATE"), GetType(DateTime), If(c = "TABLE_GUID", GetType(Guid), If(c = "TABLE_PROPID", GetType(Long), GetType(String)))))
            Next
            Dim cn As SqliteConnection = Inner
            Dim other As SqliteConnection = Nothing
            Dim catalog As Object = DBNull.Value
            If r(0) IsNot Nothing AndAlso (_kind = "SQL" OrElse _kind = "MYSQL") AndAlso Not String.Equals(r(0), _database, StringComparison.OrdinalIgnoreCase) Then
                ' Another database of the same server: its own file.
                Dim f As String = ResolvePath(Path.Combine(ServerFolder(), r(0) & ".sqlite"))
                If Not IO.File.Exists(f) Then Return dt
                other = New SqliteConnection("Data Source=" & f & ";Version=3;Read Only=True;")
                other.Open()
                cn = other
                catalog = r(0)
            ElseIf _kind = "SQL" OrElse _kind = "MYSQL" Then
                catalog = _database
            End If
            Try
                Using cmd As SqliteCommand = cn.CreateCommand()
                    cmd.CommandText = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%' ORDER BY name;"
                    Using rd As SqliteDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            Dim name As String = rd.GetString(0)
                            Dim type As String = If(rd.GetString(1) = "view", "VIEW", If(name.StartsWith("MSys", StringComparison.OrdinalIgnoreCase), "SYSTEM TABLE", "TABLE"))
                            If r(2) IsNot Nothing AndAlso Not String.Equals(r(2), name, StringComparison.OrdinalIgnoreCase) Then Continue While
                            If r(3) IsNot Nothing AndAlso Not String.Equals(r(3), type, StringComparison.OrdinalIgnoreCase) Then Continue While
                            dt.Rows.Add(catalog, DBNull.Value, name, type)
                        End While
                    End Using
                End Using
            Finally
                If other IsNot Nothing Then other.Dispose()
            End Try
            Return dt
        End Function

        Private Function CatalogNames() As List(Of String)
            Dim names As New List(Of String)
            If _kind = "SQL" OrElse _kind = "MYSQL" Then
                Dim folder As String = ServerFolder()
                If Directory.Exists(folder) Then
                    For Each f As String In Directory.GetFiles(folder, "*.sqlite")
                        names.Add(Path.GetFileNameWithoutExtension(f))
                    Next
                End If
                names.Sort(StringComparer.OrdinalIgnoreCase)
            Else
                names.Add(_dataSource)
            End If
            Return names
        End Function
    End Class

    ''' <summary>The schema rowsets that GetOleDbSchemaTable serves.</summary>
    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("5a3b2a40-8c1e-4f57-9d2b-7e0c1f6a0001")
        Public Shared ReadOnly Catalogs As New Guid("5a3b2a40-8c1e-4f57-9d2b-7e0c1f6a0002")
    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As OleDbConnection
        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(ByVal connection As OleDbConnection, ByVal inner As SqliteTransaction)
            _connection = connection
            Me.Inner = inner
        End Sub

        Public Shadows ReadOnly Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return IsolationLevel.ReadCommitted
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

End Namespace
