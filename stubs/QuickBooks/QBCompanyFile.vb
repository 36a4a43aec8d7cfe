' Plain stand-in for the QuickBooks program, which is not rebuilt here: a company file holding the
' lists the QuickBooks link reads and writes (customers, jobs, employees, vendors, items, time,
' invoices, payments, accounts). The file is XML (DataSet.WriteXml with its schema); every field is
' text; each record is known by its ListID, given out as QuickBooks does: a hexadecimal sequence
' number and the time it was made.
Namespace QuickBooks

    Public Class QBCompanyFile
        Private ReadOnly ms_Path As String
        Private ReadOnly mo_Lists As New DataSet("QuickBooks")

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

        ''' <summary>The list pName (made on first use), keyed by ListID, with a Name column.</summary>
        Public Function List(ByVal pName As String) As DataTable
            If Not mo_Lists.Tables.Contains(pName) Then
                Dim t As DataTable = mo_Lists.Tables.Add(pName)
                t.PrimaryKey = New DataColumn() {t.Columns.Add("ListID")}
                t.Columns.Add("Name")
            End If
            Return mo_Lists.Tables(pName)
        End Function

        ''' <summary>A ListID no record of this file has yet.</summary>
        Public Function NewListID(ByVal pList As String) As String
            Dim li_Max As Long = 0
            For Each t As DataTable In mo_Lists.Tables
                For Each r As DataRow In t.Rows
                    li_Max = Math.Max(li_Max, Convert.ToInt64(CStr(r("ListID")).Split("-"c)(0), 16))
                Next
            Next
            Return (li_Max + 1).ToString("X8") & "-" & CLng((Date.UtcNow - #1/1/1970#).TotalSeconds).ToString
        End Function

        Public Sub Save()
            mo_Lists.WriteXml(ms_Path, XmlWriteMode.WriteSchema)
        End Sub
    End Class

End Namespace
