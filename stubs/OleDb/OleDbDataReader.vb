' Replacement of System.Data.OleDb over SQLite (see OleDbConnection.vb): the data reader. The rows are read from
' SQLite when the command runs and kept here, so that a reader the code never closes holds no lock or old snapshot
' of the file. Values come back by the column's declared Jet type; a computed column (no declared type) takes its
' type from its values: text all in the date or GUID storage form reads as Date or Guid, whole numbers as Integer,
' other numbers as Double.
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private NotInheritable Class ResultSet
            Public Names As String()
            Public Declared As String()
            Public Types As JetSql.ColumnType()
            Public Rows As New List(Of Object())
            Public Schema As DataTable
        End Class

        Private ReadOnly _sets As New List(Of ResultSet)
        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _behavior As CommandBehavior
        Private ReadOnly _recordsAffected As Integer
        Private _set As Integer
        Private _row As Integer = -1
        Private _closed As Boolean

        Friend Sub New(ByVal inner As SqliteDataReader, ByVal command As SqliteCommand, ByVal connection As OleDbConnection, ByVal behavior As CommandBehavior)
            _connection = connection
            _behavior = behavior
            Try
                Do
                    _sets.Add(Load(inner, behavior, command.CommandText))
                Loop While (behavior And CommandBehavior.SchemaOnly) = 0 AndAlso inner.NextResult()
                _recordsAffected = inner.RecordsAffected
            Finally
                inner.Close()
                command.Dispose()
            End Try
        End Sub

        Private Shared Function Load(ByVal inner As SqliteDataReader, ByVal behavior As CommandBehavior, ByVal sql As String) As ResultSet
            Dim rs As New ResultSet()
            Dim n As Integer = inner.FieldCount
            ReDim rs.Names(n - 1)
            ReDim rs.Declared(n - 1)
            ReDim rs.Types(n - 1)
            For i As Integer = 0 To n - 1
                rs.Names(i) = inner.GetName(i)
                rs.Declared(i) = inner.GetDataTypeName(i)
            Next
            If n > 0 AndAlso (behavior And (CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)) <> 0 Then rs.Schema = inner.GetSchemaTable()
            If n > 0 AndAlso (behavior And CommandBehavior.SchemaOnly) = 0 Then
                While inner.Read()
                    Dim values(n - 1) As Object
                    For i As Integer = 0 To n - 1
                        values(i) = RawValue(inner, i)
                    Next
                    rs.Rows.Add(values)
                    If (behavior And CommandBehavior.SingleRow) <> 0 Then Exit While
                End While
            End If
            For i As Integer = 0 To n - 1
                rs.Types(i) = JetSql.ColumnTypeOf(rs.Declared(i))
                If rs.Types(i) Is Nothing Then
                    Dim values As New List(Of Object)
                    For Each r As Object() In rs.Rows
                        values.Add(r(i))
                    Next
                    rs.Types(i) = JetSql.ColumnTypeOfValues(values, sql, rs.Names(i))
                End If
            Next
            Return rs
        End Function

        ''' <summary>The value as SQLite holds it (the declared type read by Mono.Data.Sqlite where it can).</summary>
        Private Shared Function RawValue(ByVal inner As SqliteDataReader, ByVal i As Integer) As Object
            Try
                Return inner.GetValue(i)
            Catch ex As Exception
            End Try
            Try
                Return inner.GetString(i)
            Catch ex As Exception
            End Try
            Try
                ' A number where the declared type is a date (Jet takes one as a date).
                Return inner.GetDouble(i)
            Catch ex As Exception
            End Try
            Return DBNull.Value
        End Function

        Private ReadOnly Property Current As ResultSet
            Get
                Return _sets(_set)
            End Get
        End Property

        Private Function Raw(ByVal ordinal As Integer) As Object
            If _row < 0 OrElse _row >= Current.Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return Current.Rows(_row)(ordinal)
        End Function

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If _row < Current.Rows.Count Then _row += 1
            Return _row < Current.Rows.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            If _set + 1 >= _sets.Count Then
                _row = Current.Rows.Count
                Return False
            End If
            _set += 1
            _row = -1
            Return True
        End Function

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return Current.Rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return Current.Names.Length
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
                Return _recordsAffected
            End Get
        End Property

        Public Overrides Sub Close()
            If _closed Then Return
            _closed = True
            If (_behavior And CommandBehavior.CloseConnection) <> 0 Then _connection.Close()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return Current.Names(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            For i As Integer = 0 To FieldCount - 1
                If String.Equals(Current.Names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            ' Gives the OleDbType member name, such as VarWChar or Integer, where
            ' System.Data.OleDb gives the provider's DBTYPE_ name, such as DBTYPE_WVARCHAR or
            ' DBTYPE_I4.
            Return Current.Types(ordinal).OleDbType.ToString()
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return Current.Types(ordinal).DataType
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return JetSql.FromStorage(Raw(ordinal), Current.Types(ordinal))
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
            Return Convert.IsDBNull(GetValue(ordinal))
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return CBool(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return CByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Dim b As Byte() = DirectCast(GetValue(ordinal), Byte())
            If buffer Is Nothing Then Return b.Length
            Dim n As Integer = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
            Array.Copy(b, dataOffset, buffer, bufferOffset, n)
            Return n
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
            Dim rs As ResultSet = Current
            If rs.Names.Length = 0 Then Return Nothing
            Dim st As DataTable
            If rs.Schema IsNot Nothing Then
                st = rs.Schema.Copy()
            Else
                ' Without KeyInfo: the columns alone.
                st = New DataTable("SchemaTable")
                For Each c As String In New String() {"ColumnName", "ColumnOrdinal", "ColumnSize", "DataType", "ProviderType", "IsLong", "AllowDBNull", "IsReadOnly", "IsKey", "IsUnique", "IsAutoIncrement", "BaseColumnName", "BaseTableName", "IsHidden"}
                    st.Columns.Add(c, If(c = "DataType", GetType(Type), If(c = "ColumnOrdinal" OrElse c = "ColumnSize" OrElse c = "ProviderType", GetType(Integer), If(c.StartsWith("Is") OrElse c = "AllowDBNull", GetType(Boolean), GetType(String)))))
                Next
                For i As Integer = 0 To rs.Names.Length - 1
                    st.Rows.Add(rs.Names(i), i, 0, GetType(Object), 0, False, True, False, False, False, False, rs.Names(i), DBNull.Value, False)
                Next
            End If
            Dim hidden As New ArrayList
            For Each row As DataRow In st.Rows
                If st.Columns.Contains("IsHidden") AndAlso Not Convert.IsDBNull(row("IsHidden")) AndAlso CBool(row("IsHidden")) Then
                    hidden.Add(row)
                    Continue For
                End If
                Dim i As Integer = CInt(row("ColumnOrdinal"))
                If i >= rs.Types.Length Then Continue For
                Dim t As JetSql.ColumnType = rs.Types(i)
                row("DataType") = t.DataType
                row("ProviderType") = CInt(t.OleDbType)
                If t.DataType Is GetType(String) Then
                    Dim size As Integer = JetSql.DeclaredSize(rs.Declared(i))
                    row("ColumnSize") = If(t.IsLong, 536870910, If(size <= 0, 255, size))
                ElseIf t.Size > 0 Then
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
