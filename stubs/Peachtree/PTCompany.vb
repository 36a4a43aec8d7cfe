' Plain stand-in for the Peachtree program, which is not rebuilt here: a company holding the lists
' its link reads and writes (customers, jobs, employees, vendors, items, time and expense tickets,
' invoices, receipts). The company file is XML (DataSet.WriteXml with its schema); every field is
' text. Records of the lists are known by a GUID; tickets and receipts by a record number.
Namespace Peachtree

    Public Class PTCompany
        Private ReadOnly ms_Path As String
        Private ReadOnly mo_Lists As New DataSet("Peachtree")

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

        ''' <summary>A new record's ID: the next record number of a ticket or receipt list, else a GUID.</summary>
        Public Function NewID(ByVal pList As String) As String
            Select Case pList
                Case "TimeEntry", "ExpenseEntry", "Payment"
                    Dim li_Max As Long = 0
                    For Each r As DataRow In List(pList).Rows
                        li_Max = Math.Max(li_Max, CLng(r("ID")))
                    Next
                    Return (li_Max + 1).ToString
                Case Else
                    Return Guid.NewGuid.ToString
            End Select
        End Function

        Public Sub Save()
            mo_Lists.WriteXml(ms_Path, XmlWriteMode.WriteSchema)
        End Sub
    End Class

End Namespace
