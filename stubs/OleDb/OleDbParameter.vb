' Replacement of System.Data.OleDb over SQLite (see OleDbConnection.vb): parameters, their collection and OleDbType.
' Parameters bind by position to the ? marks of the command text, whatever their names (as OLE DB does).
Imports System.Collections
Imports System.Collections.Generic
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Holds only some members of System.Data.OleDb.OleDbType, keeping their numeric values;
    ''' UnsignedSmallInt, UnsignedInt, UnsignedBigInt, DBTime, Filetime and others are absent here.
    ''' </summary>
    Public Enum OleDbType
        Empty = 0
        SmallInt = 2
        [Integer] = 3
        [Single] = 4
        [Double] = 5
        Currency = 6
        [Date] = 7
        BSTR = 8
        [Boolean] = 11
        [Variant] = 12
        [Decimal] = 14
        TinyInt = 16
        UnsignedTinyInt = 17
        BigInt = 20
        Guid = 72
        Binary = 128
        [Char] = 129
        WChar = 130
        Numeric = 131
        DBDate = 133
        DBTimeStamp = 135
        VarChar = 200
        LongVarChar = 201
        VarWChar = 202
        LongVarWChar = 203
        VarBinary = 204
        LongVarBinary = 205
    End Enum

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Implements ICloneable

        Private _name As String = ""
        Private _type As OleDbType = OleDbType.VarWChar
        Private _typeSet As Boolean
        Private _direction As ParameterDirection = ParameterDirection.Input
        Private _nullable As Boolean
        Private _size As Integer
        Private _sourceColumn As String = ""
        Private _sourceVersion As DataRowVersion = DataRowVersion.Current
        Private _nullMapping As Boolean
        Private _value As Object
        Private _precision As Byte
        Private _scale As Byte

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            _name = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            _name = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer)
            Me.New(name, dataType)
            _size = size
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal srcColumn As String)
            Me.New(name, dataType, size)
            _sourceColumn = If(srcColumn, "")
        End Sub

        Public Sub New(ByVal parameterName As String, ByVal dbType As OleDbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal isNullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, ByVal srcColumn As String, ByVal srcVersion As DataRowVersion, ByVal value As Object)
            Me.New(parameterName, dbType, size, srcColumn)
            _direction = direction
            _nullable = isNullable
            _precision = precision
            _scale = scale
            _sourceVersion = srcVersion
            _value = value
        End Sub

        Public Overrides Property ParameterName As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = If(value, "")
            End Set
        End Property

        Public Property OleDbType As OleDbType
            Get
                If Not _typeSet Then Return InferType(_value)
                Return _type
            End Get
            Set(ByVal value As OleDbType)
                _type = value
                _typeSet = True
            End Set
        End Property

        ''' <summary>True when OleDbType was given; else the value's own type decides how it binds.</summary>
        Friend ReadOnly Property TypeGiven As Boolean
            Get
                Return _typeSet
            End Get
        End Property

        Public Overrides Property DbType As DbType
            Get
                Select Case OleDbType
                    Case OleDbType.SmallInt : Return DbType.Int16
                    Case OleDbType.Integer : Return DbType.Int32
                    Case OleDbType.BigInt : Return DbType.Int64
                    Case OleDbType.TinyInt, OleDbType.UnsignedTinyInt : Return DbType.Byte
                    Case OleDbType.Single : Return DbType.Single
                    Case OleDbType.Double : Return DbType.Double
                    Case OleDbType.Currency : Return DbType.Currency
                    Case OleDbType.Decimal, OleDbType.Numeric : Return DbType.Decimal
                    Case OleDbType.Date, OleDbType.DBTimeStamp : Return DbType.DateTime
                    Case OleDbType.DBDate : Return DbType.Date
                    Case OleDbType.Boolean : Return DbType.Boolean
                    Case OleDbType.Guid : Return DbType.Guid
                    Case OleDbType.Binary, OleDbType.VarBinary, OleDbType.LongVarBinary : Return DbType.Binary
                    Case OleDbType.Variant, OleDbType.Empty : Return DbType.Object
                    ' Char, VarChar and LongVarChar give String here, where System.Data.OleDb
                    ' gives AnsiStringFixedLength or AnsiString, and WChar gives String where it
                    ' gives StringFixedLength.
                    Case Else : Return DbType.String
                End Select
            End Get
            Set(ByVal value As DbType)
                Select Case value
                    Case DbType.Int16 : OleDbType = OleDbType.SmallInt
                    Case DbType.Int32 : OleDbType = OleDbType.Integer
                    Case DbType.Int64 : OleDbType = OleDbType.BigInt
                    Case DbType.Byte : OleDbType = OleDbType.UnsignedTinyInt
                    Case DbType.Single : OleDbType = OleDbType.Single
                    Case DbType.Double : OleDbType = OleDbType.Double
                    Case DbType.Currency : OleDbType = OleDbType.Currency
                    Case DbType.Decimal : OleDbType = OleDbType.Decimal
                    Case DbType.Date : OleDbType = OleDbType.DBDate
                    Case DbType.DateTime, DbType.DateTime2 : OleDbType = OleDbType.Date
                    Case DbType.Boolean : OleDbType = OleDbType.Boolean
                    Case DbType.Guid : OleDbType = OleDbType.Guid
                    Case DbType.Binary : OleDbType = OleDbType.VarBinary
                    Case DbType.Object : OleDbType = OleDbType.Variant
                    ' AnsiString, AnsiStringFixedLength, StringFixedLength, SByte, Time and the
                    ' unsigned kinds all become VarWChar here, where System.Data.OleDb maps them
                    ' to VarChar, Char, WChar, TinyInt, DBTime and the unsigned types.
                    Case Else : OleDbType = OleDbType.VarWChar
                End Select
            End Set
        End Property

        Friend Shared Function InferType(ByVal v As Object) As OleDbType
            If v Is Nothing OrElse IsDBNull(v) Then Return OleDbType.VarWChar
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Boolean : Return OleDbType.Boolean
                Case TypeCode.Byte : Return OleDbType.UnsignedTinyInt
                Case TypeCode.SByte : Return OleDbType.TinyInt
                Case TypeCode.Int16 : Return OleDbType.SmallInt
                ' With no unsigned members in this enum, UInt16 infers Integer and UInt32 and
                ' UInt64 infer BigInt, where System.Data.OleDb gives UnsignedSmallInt, UnsignedInt
                ' and UnsignedBigInt; a TimeSpan, which System.Data.OleDb infers as DBTime, falls
                ' through to Variant here.
                Case TypeCode.Int32, TypeCode.UInt16 : Return OleDbType.Integer
                Case TypeCode.Int64, TypeCode.UInt32, TypeCode.UInt64 : Return OleDbType.BigInt
                Case TypeCode.Single : Return OleDbType.Single
                Case TypeCode.Double : Return OleDbType.Double
                Case TypeCode.Decimal : Return OleDbType.Decimal
                Case TypeCode.DateTime : Return OleDbType.Date
                Case TypeCode.String, TypeCode.Char : Return OleDbType.VarWChar
            End Select
            If TypeOf v Is Guid Then Return OleDbType.Guid
            If TypeOf v Is Byte() Then Return OleDbType.VarBinary
            Return OleDbType.Variant
        End Function

        Public Overrides Property Direction As ParameterDirection
            Get
                Return _direction
            End Get
            Set(ByVal value As ParameterDirection)
                _direction = value
            End Set
        End Property

        Public Overrides Property IsNullable As Boolean
            Get
                Return _nullable
            End Get
            Set(ByVal value As Boolean)
                _nullable = value
            End Set
        End Property

        Public Shadows Property Precision As Byte
            Get
                Return _precision
            End Get
            Set(ByVal value As Byte)
                _precision = value
            End Set
        End Property

        Public Shadows Property Scale As Byte
            Get
                Return _scale
            End Get
            Set(ByVal value As Byte)
                _scale = value
            End Set
        End Property

        Public Overrides Property Size As Integer
            Get
                Return _size
            End Get
            Set(ByVal value As Integer)
                _size = value
            End Set
        End Property

        Public Overrides Property SourceColumn As String
            Get
                Return _sourceColumn
            End Get
            Set(ByVal value As String)
                _sourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping As Boolean
            Get
                Return _nullMapping
            End Get
            Set(ByVal value As Boolean)
                _nullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion As DataRowVersion
            Get
                Return _sourceVersion
            End Get
            Set(ByVal value As DataRowVersion)
                _sourceVersion = value
            End Set
        End Property

        Public Overrides Property Value As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                _value = value
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            _typeSet = False
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p As New OleDbParameter(_name, _type, _size, _direction, _nullable, _precision, _scale, _sourceColumn, _sourceVersion, _value)
            p._typeSet = _typeSet
            p._nullMapping = _nullMapping
            Return p
        End Function

        Public Overrides Function ToString() As String
            Return _name
        End Function
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly _items As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            If value Is Nothing Then Throw New ArgumentNullException("value")
            ' Nothing checks whether the parameter already sits in this or another collection, so
            ' one parameter can be added twice here; System.Data.OleDb rejects that with an
            ' ArgumentException.
            _items.Add(value)
            Return value
        End Function

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            Add(DirectCast(value, OleDbParameter))
            Return _items.Count - 1
        End Function

        <Obsolete("Add(String parameterName, Object value) has been deprecated. Use AddWithValue(String parameterName, Object value).")>
        Public Overloads Function Add(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType))
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size))
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(parameterName, value))
        End Function

        Public Overloads Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(DirectCast(v, OleDbParameter))
            Next
        End Sub

        Public Overloads Sub AddRange(ByVal values As OleDbParameter())
            For Each v As OleDbParameter In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            _items.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return _items.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(_items, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return _items.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return _items.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            For i As Integer = 0 To _items.Count - 1
                If String.Equals(_items(i).ParameterName, parameterName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            ' A null value is inserted as a null entry here, where System.Data.OleDb throws an
            ' ArgumentNullException.
            _items.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides ReadOnly Property IsFixedSize As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property IsSynchronized As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides Sub Remove(ByVal value As Object)
            ' A parameter that is not in the collection is ignored without error here, where
            ' System.Data.OleDb throws an ArgumentException.
            _items.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            _items.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            Dim i As Integer = IndexOf(parameterName)
            If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
            _items.RemoveAt(i)
        End Sub

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _items
            End Get
        End Property

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return _items(index)
            End Get
            Set(ByVal value As OleDbParameter)
                _items(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                Dim i As Integer = IndexOf(parameterName)
                If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
                Return _items(i)
            End Get
            Set(ByVal value As OleDbParameter)
                Dim i As Integer = IndexOf(parameterName)
                If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
                _items(i) = value
            End Set
        End Property

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return _items(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return Item(parameterName)
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            _items(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            Item(parameterName) = DirectCast(value, OleDbParameter)
        End Sub
    End Class

End Namespace
