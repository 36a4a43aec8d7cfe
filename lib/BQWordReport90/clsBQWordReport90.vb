Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' A Word letter report: runs its SQL on the data file and merges each row into the letter
''' template (a text whose merge fields are written «FieldName»), one letter a page, in a new
''' Word document that is saved beside the other temporary files and shown.
''' </summary>
Public Class clsBQWordReport90
    Private ms_ConnectionString As String = ""
    Private ms_ReportPath As String = ""
    Private ms_ReportName As String = ""
    Private ms_DataProvider As String = ""
    Private ms_AppPath As String = ""
    Private ms_SQL As String = ""

    Public WriteOnly Property SetConnectionString() As String
        Set(ByVal value As String)
            ms_ConnectionString = value
        End Set
    End Property
    Public WriteOnly Property SetWordReportPath() As String
        Set(ByVal value As String)
            ms_ReportPath = value
        End Set
    End Property
    Public WriteOnly Property SetWordReportName() As String
        Set(ByVal value As String)
            ms_ReportName = value
        End Set
    End Property
    Public WriteOnly Property SetDataProvider() As String
        Set(ByVal value As String)
            ms_DataProvider = value
        End Set
    End Property
    Public WriteOnly Property SetAppPath() As String
        Set(ByVal value As String)
            ms_AppPath = value
        End Set
    End Property
    Public WriteOnly Property SetSQLString() As String
        Set(ByVal value As String)
            ms_SQL = value
        End Set
    End Property

    ''' <summary>Merges the rows into the template; returns the merged document's file.</summary>
    Public Function RunReport() As String
        Dim ls_Template As String = File.ReadAllText(Path.Combine(ms_ReportPath, ms_ReportName))
        Dim lo_Rows As New DataTable
        Using cn As New OleDbConnection(ms_ConnectionString)
            Call New OleDbDataAdapter(ms_SQL, cn).Fill(lo_Rows)
        End Using

        Dim lo_Letters As New List(Of String)
        For Each lo_Row As DataRow In lo_Rows.Rows
            lo_Letters.Add(Regex.Replace(ls_Template, "«([^»]+)»", Function(m) If(lo_Rows.Columns.Contains(m.Groups(1).Value), lo_Row(m.Groups(1).Value).ToString(), m.Value)))
        Next

        Dim lo_Word As New Microsoft.Office.Interop.Word.Application
        Dim lo_Doc As Microsoft.Office.Interop.Word.Document = lo_Word.Documents.Add()
        lo_Doc.Content.Text = String.Join(vbFormFeed, lo_Letters)
        Dim ls_File As String = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(ms_ReportName) & " (merged).doc")
        lo_Doc.SaveAs(ls_File)
        lo_Word.Visible = True
        Return ls_File
    End Function
End Class
