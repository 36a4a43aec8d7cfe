' Replacement of System.Data.OleDb over SQLite (see OleDbConnection.vb): the command. Its Jet SQL is translated to
' SQLite's (JetSql.vb) when it runs; its parameters bind by position, their values written in the storage forms.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Implements ICloneable

        Private _text As String = ""
        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private _timeout As Integer = 30
        Private _type As CommandType = CommandType.Text
        Private _updatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Private _designTimeVisible As Boolean = True
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            _transaction = transaction
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer
            Get
                Return _timeout
            End Get
            Set(ByVal value As Integer)
                ' Negative values are stored as given in this stub, unlike OleDbCommand, which
                ' throws ArgumentException; Build later sends any value at or below zero to SQLite
                ' as 0.
                _timeout = value
            End Set
        End Property

        Public Overrides Property CommandType As CommandType
            Get
                Return _type
            End Get
            Set(ByVal value As CommandType)
                ' Any value is accepted here, unlike OleDbCommand, which rejects values outside
                ' the CommandType enumeration; TableDirect gets no special handling in Build and
                ' its text is run as SQL, whereas OLE DB opens the named table.
                _type = value
            End Set
        End Property

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As OleDbTransaction)
                _transaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(ByVal value As DbTransaction)
                _transaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        <Browsable(False), DefaultValue(True), DesignOnly(True)>
        Public Overrides Property DesignTimeVisible As Boolean
            Get
                Return _designTimeVisible
            End Get
            Set(ByVal value As Boolean)
                _designTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return _updatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                _updatedRowSource = value
            End Set
        End Property

        ''' <summary>
        ''' Cancel does nothing in this stub, whereas OleDbCommand asks the provider to stop a
        ''' running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Prepare does nothing here and needs no connection, whereas OleDbCommand prepares the
        ''' statement on the provider and throws when the connection is not set or not open.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim c As New OleDbCommand(_text, _connection, _transaction)
            c._timeout = _timeout
            c._type = _type
            c._updatedRowSource = _updatedRowSource
            For Each p As OleDbParameter In _parameters
                c._parameters.Add(DirectCast(p.Clone(), OleDbParameter))
            Next
            Return c
        End Function

        ''' <summary>The SQLite command for this command's text and parameters, on the open connection.</summary>
        Private Function Build(ByVal method As String) As SqliteCommand
            If _connection Is Nothing Then Throw New InvalidOperationException(method & ": Connection property has not been initialized.")
            If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            If _text.Trim() = "" Then Throw New InvalidOperationException(method & ": CommandText property has not been initialized")
            Dim text As String = _text
            ' A stored procedure is called with its parameters in order, as OLE DB's {call ...} does.
            If _type = CommandType.StoredProcedure Then
                text = "EXEC " & _text
                For i As Integer = 0 To _parameters.Count - 1
                    text &= If(i = 0, " ?", ", ?")
                Next
            End If
            Dim t As JetSql.Translation = JetSql.Translate(text, _connection.Kind)
            Dim cmd As SqliteCommand = _connection.Inner.CreateCommand()
            cmd.CommandText = t.Sql
            cmd.CommandTimeout = If(_timeout <= 0, 0, _timeout)
            If _transaction IsNot Nothing Then cmd.Transaction = _transaction.Inner
            For Each index As Integer In t.ParameterOrder
                If index >= _parameters.Count Then
                    cmd.Dispose()
                    Throw New InvalidOperationException("No value given for one or more required parameters.")
                End If
                Dim sp As New SqliteParameter()
                sp.Value = StorageValue(_parameters(index))
                cmd.Parameters.Add(sp)
            Next
            JetSql.CurrentConnection = _connection.Inner
            Return cmd
        End Function

        ''' <summary>A parameter's value in the form the data file stores it (see OleDbConnection.vb).</summary>
        Friend Shared Function StorageValue(ByVal p As OleDbParameter) As Object
            Dim v As Object = p.Value
            If v Is Nothing OrElse IsDBNull(v) Then Return DBNull.Value
            Dim t As OleDbType = If(p.TypeGiven, p.OleDbType, OleDbParameter.InferType(v))
            Select Case t
                Case OleDbType.Guid
                    If TypeOf v Is Guid Then Return JetSql.GuidText(DirectCast(v, Guid))
                    Dim g As Guid
                    If Guid.TryParse(CStr(v).Trim(), g) Then Return JetSql.GuidText(g)
                    Return CStr(v)
                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp
                    Dim d As DateTime
                    If TypeOf v Is DateTime Then
                        d = DirectCast(v, DateTime)
                    ElseIf TypeOf v Is String Then
                        If Not JetSql.TryParseDate(CStr(v), d) Then Return v
                    ElseIf TypeOf v Is Double Then
                        d = DateTime.FromOADate(CDbl(v))
                    Else
                        Return v
                    End If
                    If t = OleDbType.DBDate Then d = d.Date
                    Return JetSql.DateText(d)
                Case OleDbType.Boolean
                    Return If(ToBool(v), -1, 0)
                Case OleDbType.SmallInt, OleDbType.Integer, OleDbType.BigInt, OleDbType.TinyInt, OleDbType.UnsignedTinyInt
                    If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
                    If TypeOf v Is String Then
                        Dim n As Double
                        If Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, n) Then Return CLng(n)
                        Return v
                    End If
                    If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
                    If TypeOf v Is IConvertible Then Return Convert.ToInt64(Math.Round(Convert.ToDouble(v, CultureInfo.InvariantCulture)))
                    Return v
                Case OleDbType.Single, OleDbType.Double, OleDbType.Currency, OleDbType.Decimal, OleDbType.Numeric
                    If TypeOf v Is Boolean Then Return If(CBool(v), -1.0, 0.0)
                    If TypeOf v Is Single Then Return Double.Parse(CSng(v).ToString("R", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
                    If TypeOf v Is String Then
                        Dim n As Double
                        If Double.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, n) Then Return n
                        Return v
                    End If
                    If TypeOf v Is IConvertible Then Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                    Return v
                Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary
                    Return v
                Case Else
                    If TypeOf v Is String Then Return JetSql.StoredText(CStr(v))
                    If TypeOf v Is Guid Then Return JetSql.GuidText(DirectCast(v, Guid))
                    If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
                    If TypeOf v Is DateTime Then Return JetSql.DateText(DirectCast(v, DateTime))
                    If TypeOf v Is Char Then Return CStr(v)
                    If Not p.TypeGiven Then
                        If TypeOf v Is Single Then Return Double.Parse(CSng(v).ToString("R", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture)
                        If TypeOf v Is Decimal Then Return CDbl(v)
                        If TypeOf v Is Byte() Then Return v
                        If TypeOf v Is [Enum] Then Return Convert.ToInt64(v)
                        If TypeOf v Is IConvertible Then Return v
                    End If
                    Return Convert.ToString(v, CultureInfo.CurrentCulture)
            End Select
        End Function

        Private Shared Function ToBool(ByVal v As Object) As Boolean
            If TypeOf v Is Boolean Then Return CBool(v)
            If TypeOf v Is String Then
                Dim s As String = CStr(v).Trim()
                Dim b As Boolean
                If Boolean.TryParse(s, b) Then Return b
                Dim n As Double
                If Double.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, n) Then Return n <> 0
                Return s <> ""
            End If
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = Build("ExecuteNonQuery")
                Try
                    Return cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw JetSql.JetError(ex, _text)
                End Try
            End Using
        End Function

        ''' <summary>The first column of the first row, as Jet gives it; Nothing when there is no row.</summary>
        Public Overrides Function ExecuteScalar() As Object
            Using r As OleDbDataReader = ExecuteReader(CommandBehavior.Default)
                If r.FieldCount = 0 OrElse Not r.Read() Then Return Nothing
                Return r.GetValue(0)
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim cmd As SqliteCommand = Build("ExecuteReader")
            Try
                ' KeyInfo makes the SQLite reader look up keys; SchemaOnly still needs the statement prepared.
                Dim inner As SqliteDataReader = cmd.ExecuteReader(behavior And (CommandBehavior.SchemaOnly Or CommandBehavior.KeyInfo Or CommandBehavior.SingleResult))
                Return New OleDbDataReader(inner, cmd, _connection, behavior)
            Catch ex As SqliteException
                cmd.Dispose()
                Throw JetSql.JetError(ex, _text)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
    End Class

End Namespace
