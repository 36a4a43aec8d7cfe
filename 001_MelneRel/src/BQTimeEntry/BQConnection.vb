' Stores a database type and connection string given at construction, in protected fields that
' only this class and derived classes can read.
Namespace BQTimeEntry
    Public Class BQConnection
        Protected _DatabaseType As DataBaseType = DataBaseType.MSAccess
        Protected _ConnectionString As String = String.Empty

        ''' <summary>
        ''' The connection string stays empty with this constructor.
        ''' </summary>
        Public Sub New(ByVal DatabaseType As DataBaseType)
            _DatabaseType = DatabaseType
        End Sub

        Public Sub New(ByVal DatabaseType As DataBaseType, ByVal ConnectionString As String)
            _DatabaseType = DatabaseType
            _ConnectionString = ConnectionString
        End Sub
    End Class
End Namespace
