' Plain stand-in for Microsoft Office Accounting, which is not rebuilt here: a company holding the
' lists its link reads and writes (customers, jobs, employees, vendors, items, time, expenses,
' invoices, payments). The company file is XML (DataSet.WriteXml with its schema); every field is
' text; each record is known by a GUID, as Office Accounting keys its records.
Namespace OfficeAccounting

    Public Class SBACompany
        Private ReadOnly ms_Path As String
        Private ReadOnly mo_Lists As New DataSet("OfficeAccounting")

        ''' <summary>Opens the company file pPath; a file that does not exist yet starts empty.</summary>
        Public Sub New(ByVal pPath As String)
            ms_Path = pPath
            If IO.File.Exists(pPath) Then mo_Lists.ReadXml(pPath, XmlReadMode.ReadSchema)
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return ms_Path
            End Get
        End Property

        ''' <summary>The list pName (made on first use), keyed by ID, with a Name column.</summary>
        Public Function List(ByVal pName As String) As DataTable
            If Not mo_Lists.Tables.Contains(pName) Then
                Dim t As DataTable = mo_Lists.Tables.Add(pName)
                t.PrimaryKey = New DataColumn() {t.Columns.Add("ID")}
                t.Columns.Add("Name")
            End If
            Return mo_Lists.Tables(pName)
        End Function

        Public Function NewID(ByVal pList As String) As String
            Return Guid.NewGuid.ToString
        End Function

        Public Sub Save()
            mo_Lists.WriteXml(ms_Path, XmlWriteMode.WriteSchema)
        End Sub
    End Class

End Namespace
