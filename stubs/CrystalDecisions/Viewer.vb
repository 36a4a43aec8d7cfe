' Plain stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms); no renderer here:
' the viewer shows the report's name and the settings the program made on it, as plain text.
' A click on the text raises ClickPage, a double click DoubleClickPage with the clicked line.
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
                txtPage.Text = If(rpt Is Nothing, "", rpt.Describe().Replace(vbLf, vbCrLf).Replace(vbCr & vbCrLf, vbCrLf))
            End Set
        End Property

        Public Sub Zoom(ByVal percent As Integer)
            If percent > 0 Then txtPage.Font = New System.Drawing.Font(txtPage.Font.FontFamily, System.Windows.Forms.Control.DefaultFont.Size * percent / 100.0F)
        End Sub

        Private Function CurrentLine() As PageMouseEventArgs
            Dim e As New PageMouseEventArgs
            Dim n As Integer = txtPage.GetLineFromCharIndex(txtPage.SelectionStart)
            If n >= 0 AndAlso n < txtPage.Lines.Length Then e.ObjectInfo.Text = txtPage.Lines(n)
            Return e
        End Function
    End Class

End Namespace
