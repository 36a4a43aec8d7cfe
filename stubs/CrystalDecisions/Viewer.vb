' Plain stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms); no renderer here:
' the viewer shows the report's name and the settings the program made on it, as plain text.
' After them come the report's groups, a line "Table.Field[value]" for each value in the data file.
' A click on the text raises ClickPage, a double click DoubleClickPage with the clicked line (on a
' group's line, its group path and value).
Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None
        GroupTree
    End Enum

    Public Enum ObjectType
        Text
        Field
    End Enum

    Public Class ObjectInfo
        Public Property Text As String
        Public Property ObjectType As ObjectType = ObjectType.Text
        Public Property GroupNamePath As String
        Public Property DataContext As String
    End Class

    Public Class PageMouseEventArgs
        Inherits System.EventArgs
        Public Property ObjectInfo As New ObjectInfo
    End Class

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly txtPage As New System.Windows.Forms.TextBox With {.Multiline = True, .ReadOnly = True, .Dock = System.Windows.Forms.DockStyle.Fill, .ScrollBars = System.Windows.Forms.ScrollBars.Both}
        Private m_ReportSource As Object

        Public Event ClickPage(ByVal sender As Object, ByVal e As PageMouseEventArgs)
        Public Event DoubleClickPage(ByVal sender As Object, ByVal e As PageMouseEventArgs)

        Public Property EnableDrillDown As Boolean = True
        Public Property ActiveViewIndex As Integer = -1
        Public Property ShowParameterPanelButton As Boolean = True
        Public Property ShowLogo As Boolean = True
        Public Property ToolPanelView As ToolPanelViewType = ToolPanelViewType.GroupTree
        Public Property ToolPanelWidth As Integer = 200

        Public Sub New()
            Controls.Add(txtPage)
            AddHandler txtPage.Click, Sub() RaiseEvent ClickPage(Me, CurrentLine())
            AddHandler txtPage.DoubleClick, Sub() RaiseEvent DoubleClickPage(Me, CurrentLine())
        End Sub

        Public Property ReportSource As Object
            Get
                Return m_ReportSource
            End Get
            Set(ByVal value As Object)
                m_ReportSource = value
                Dim rpt As CrystalReports.Engine.ReportDocument = TryCast(value, CrystalReports.Engine.ReportDocument)
                txtPage.Text = If(rpt Is Nothing, "", rpt.Describe().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf) & GroupLines(rpt))
            End Set
        End Property

        Public Sub Zoom(ByVal percent As Integer)
            If percent > 0 Then txtPage.Font = New System.Drawing.Font(txtPage.Font.FontFamily, System.Windows.Forms.Control.DefaultFont.Size * percent / 100.0F)
        End Sub

        Private Function CurrentLine() As PageMouseEventArgs
            Dim e As New PageMouseEventArgs
            Dim n As Integer = txtPage.Text.Substring(0, Math.Min(txtPage.SelectionStart, txtPage.Text.Length)).Split(ChrW(10)).Length - 1
            If n >= 0 AndAlso n < txtPage.Lines.Length Then e.ObjectInfo.Text = txtPage.Lines(n)
            ' A group's line "Table.Field[value]" is its group path; the value is the clicked field's.
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(e.ObjectInfo.Text & "", "^\w+\.\w+\[(.*)\]$")
            If m.Success Then
                e.ObjectInfo.GroupNamePath = e.ObjectInfo.Text
                e.ObjectInfo.DataContext = m.Groups(1).Value
                e.ObjectInfo.ObjectType = ObjectType.Field
            End If
            Return e
        End Function

        ''' <summary>
        ''' A line "Table.Field[value]" for each value of each group of the report, read from the data file (SQLite) its
        ''' table logs on to; the record selection is shown above, not applied.
        ''' </summary>
        Private Shared Function GroupLines(ByVal rpt As CrystalReports.Engine.ReportDocument) As String
            Dim sb As New System.Text.StringBuilder
            For Each ls_Group As String In rpt.GroupFields
                Dim ls_Field() As String = ls_Group.Trim("{"c, "}"c).Split("."c)
                Dim ls_File As String = rpt.Database.Tables.First(Function(t) t.Name = ls_Field(0)).LogOnInfo.ConnectionInfo.ServerName.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
                If Not System.IO.File.Exists(ls_File) Then Continue For
                Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & ls_File & ";Version=3;Read Only=True;Journal Mode=Default;"),
                      cmd As New Mono.Data.Sqlite.SqliteCommand("SELECT DISTINCT [" & ls_Field(1) & "] FROM [" & ls_Field(0) & "] WHERE [" & ls_Field(1) & "] IS NOT NULL ORDER BY 1;", cn)
                    cn.Open()
                    Using rd As Mono.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            sb.Append(ls_Field(0) & "." & ls_Field(1) & "[" & rd.GetValue(0).ToString() & "]" & vbCrLf)
                        End While
                    End Using
                End Using
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
