' Replacement of System.Data.OleDb over SQLite (see OleDbConnection.vb): the data reader. Values come back by the
' column's declared Jet type; a computed column (no declared type) takes its type from the first row: text in the
' date or GUID storage form reads as Date or Guid, whole numbers as Integer, numbers as Double.
Imports System.Collections
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _inner As SqliteDataReader
        Private ReadOnly _command As SqliteCommand
        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _behavior As CommandBehavior
        Private _types As JetSql.ColumnType()
        Private _firstPending As Boolean
        Private _hasFirst As Boolean
        Private _closed As Boolean

        Friend Sub New(ByVal inner As SqliteDataReader, ByVal command As SqliteCommand, ByVal connection As OleDbConnection, ByVal behavior As CommandBehavior)
            _inner = inner
            _command = command
            _connection = connection
            _behavior = behavior
            Prepare()
        End Sub

        ''' <summary>Reads the first row ahead, so that computed columns have their type before Read.</summary>
        Private Sub Prepare()
            Dim n As Integer = _inner.FieldCount
            ReDim _types(n - 1)
            _firstPending = False
            _hasFirst = False
            If n > 0 AndAlso (_behavior And CommandBehavior.SchemaOnly) = 0 Then
                _hasFirst = _inner.Read()
                _firstPending = True
            End If
            For i As Integer = 0 To n - 1
                _types(i) = JetSql.ColumnTypeOf(_inner.GetDataTypeName(i))
                If _types(i) Is Nothing Then
                    Dim first As Object = If(_hasFirst, RawValue(i), DBNull.Value)
                    _types(i) = JetSql.ColumnTypeOfValue(first, _inner.GetFieldType(i))
                End If
            Next
        End Sub

        ''' <summary>The value as SQLite holds it, whatever the declared type says.</summary>
        Private Function RawValue(ByVal i As Integer) As Object
            Try
                Return _inner.GetValue(i)
            Catch ex As Exception
            End Try
            Try
                Return _inner.GetString(i)
            Catch ex As Exception
            End Try
            Return DBNull.Value
        End Function

        Public Overrides Function Read() As Boolean
            If _firstPending Then
                _firstPending = False
                Return _hasFirst
            End If
            Return _inner.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            If Not _inner.NextResult() Then Return False
            Prepare()
            Return True
        End Function

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _hasFirst OrElse _inner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _inner.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _inner.RecordsAffected
            End Get
        End Property

        Public Overrides Sub Close()
            If _closed Then Return
            _closed = True
            _inner.Close()
            _command.Dispose()
            If (_behavior And CommandBehavior.CloseConnection) <> 0 Then _connection.Close()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return _inner.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            For i As Integer = 0 To FieldCount - 1
                If String.Equals(_inner.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return _types(ordinal).OleDbType.ToString()
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return _types(ordinal).DataType
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return JetSql.FromStorage(RawValue(ordinal), _types(ordinal))
        End Function

        Public Overrides Function GetValues(ByVal values As Object()) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return _inner.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return CBool(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return CChar(GetString(ordinal))
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim s As String = GetString(ordinal)
            If buffer Is Nothing Then Return s.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, s.Length - dataOffset)))
            s.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
            Return n
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return CDate(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return CDec(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return CDbl(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return CSng(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return DirectCast(GetValue(ordinal), Guid)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return CShort(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return CInt(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return CLng(GetValue(ordinal))
        End Function

        ''' <summary>Like OLE DB, only a text column gives a String.</summary>
        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Dim v As Object = GetValue(ordinal)
            If TypeOf v Is String Then Return DirectCast(v, String)
            Throw New InvalidCastException("Specified cast is not valid.")
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me, (_behavior And CommandBehavior.CloseConnection) <> 0)
        End Function

        ''' <summary>The columns with their Jet types, sizes and keys (FillSchema and the command builder read it).</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Dim st As DataTable = _inner.GetSchemaTable()
            If st Is Nothing Then Return Nothing
            st = st.Copy()
            Dim hidden As New ArrayList
            For Each row As DataRow In st.Rows
                If st.Columns.Contains("IsHidden") AndAlso Not Convert.IsDBNull(row("IsHidden")) AndAlso CBool(row("IsHidden")) Then
                    hidden.Add(row)
                    Continue For
                End If
                Dim i As Integer = CInt(row("ColumnOrdinal"))
                If i >= _types.Length Then Continue For
                Dim t As JetSql.ColumnType = _types(i)
                row("DataType") = t.DataType
                row("ProviderType") = CInt(t.OleDbType)
                If t.DataType Is GetType(String) Then
                    Dim size As Integer = JetSql.DeclaredSize(_inner.GetDataTypeName(i))
                    row("ColumnSize") = If(t.IsLong OrElse size <= 0, If(t.IsLong, 536870910, 255), size)
                ElseIf Not Convert.IsDBNull(row("ColumnSize")) AndAlso t.Size > 0 Then
                    row("ColumnSize") = t.Size
                End If
                If st.Columns.Contains("IsLong") Then row("IsLong") = t.IsLong
                If st.Columns.Contains("DataTypeName") Then row("DataTypeName") = t.OleDbType.ToString()
                ' The table alone names a base table here (no catalog "main" in the command builder's SQL).
                If st.Columns.Contains("BaseCatalogName") Then row("BaseCatalogName") = DBNull.Value
                If st.Columns.Contains("BaseSchemaName") Then row("BaseSchemaName") = DBNull.Value
                If st.Columns.Contains("BaseServerName") Then row("BaseServerName") = DBNull.Value
            Next
            For Each row As DataRow In hidden
                st.Rows.Remove(row)
            Next
            st.AcceptChanges()
            Return st
        End Function
    End Class

End Namespace
