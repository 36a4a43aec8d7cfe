' Stand-in for Infragistics Windows Forms charts (Infragistics.Win.UltraWinChart, Infragistics.UltraChart.*):
' a control that draws its data source plainly as a column chart (first text column = labels, numeric columns
' = series) under its top title, in the colour model's colours. The axis, label, tooltip and effect settings
' the code makes are kept but not drawn. Written from the product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.UltraChart.Shared.Styles

    Public Enum TextOrientation
        Horizontal = 0
        VerticalLeftFacing
        VerticalRightFacing
        Custom
    End Enum

    Public Enum LineDrawStyle
        Solid = 0
        Dot
        Dash
    End Enum

    Public Enum AxisItemLabelFormat
        None = 0
        Custom = 4
    End Enum

    Public Enum AxisSeriesLabelFormat
        None = 0
        Custom
    End Enum

    Public Enum PaintElementType
        None = 0
        SolidFill
    End Enum

    Public Enum ColorModels
        [Default] = 0
        CustomLinear
    End Enum

    Public Enum TooltipStyle
        None = 0
        Custom = 4
    End Enum

End Namespace

Namespace Infragistics.UltraChart.Resources.Appearance

    Public Class PaintElement
        Public Property ElementType As Infragistics.UltraChart.Shared.Styles.PaintElementType
        Public Property Fill As Color
    End Class

    Public Class GradientEffect
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinChart

    Public Class LineAppearance
        Public Property Visible As Boolean
        Public Property DrawStyle As Infragistics.UltraChart.Shared.Styles.LineDrawStyle
        Public Property Color As Color
        Public Property AlphaLevel As Byte
    End Class

    Public Class LabelsAppearance
        Public Property Orientation As Infragistics.UltraChart.Shared.Styles.TextOrientation
        Public Property OrientationAngle As Integer
        Public Property VerticalAlign As StringAlignment
        Public Property HorizontalAlign As StringAlignment
        Public Property FormatString As String
        Public Property ItemFormatString As String
        Public Property ItemFormat As Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat
        Public Property Format As Infragistics.UltraChart.Shared.Styles.AxisSeriesLabelFormat
        Public Property Flip As Boolean
        Public Sub ResetVerticalAlign()
            VerticalAlign = StringAlignment.Near
        End Sub
        Public Sub ResetHorizontalAlign()
            HorizontalAlign = StringAlignment.Near
        End Sub
    End Class

    Public Class AxisLabels
        Inherits LabelsAppearance
        Public ReadOnly Property SeriesLabels As New LabelsAppearance()
    End Class

    Public Class AxisAppearance
        Public Property Visible As Boolean = True
        Public Property Extent As Integer
        Public ReadOnly Property Labels As New AxisLabels()
        Public ReadOnly Property MajorGridLines As New LineAppearance()
        Public ReadOnly Property MinorGridLines As New LineAppearance()
    End Class

    Public Class AxisCollection_
        Public ReadOnly Property X As New AxisAppearance()
        Public ReadOnly Property Y As New AxisAppearance()
        Public ReadOnly Property Z As New AxisAppearance()
        Public ReadOnly Property X2 As New AxisAppearance()
        Public ReadOnly Property Y2 As New AxisAppearance()
        Public ReadOnly Property Z2 As New AxisAppearance()
        Public Property BackColor As Color
        Public Property PE As Infragistics.UltraChart.Resources.Appearance.PaintElement
    End Class

    Public Class Margins_
        Public Property Top As Integer
        Public Property Bottom As Integer
        Public Property Left As Integer
        Public Property Right As Integer
    End Class

    Public Class TitleAppearance_
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property FontColor As Color
        Public Property Extent As Integer
        Public Property Visible As Boolean = True
        Public ReadOnly Property Margins As New Margins_()
    End Class

    Public Class WinTooltipAppearance_
        Public Property FormatString As String
        Public Property Font As Font
        Public Property HighlightFillColor As Color
        Public Property HighlightOutlineColor As Color
        Public Property Format As Infragistics.UltraChart.Shared.Styles.TooltipStyle
    End Class

    Public Class ColorAppearance_
        Public Property AlphaLevel As Byte = 255
        Public Property ColorBegin As Color = Color.SteelBlue
        Public Property ColorEnd As Color = Color.SteelBlue
        Public Property ModelStyle As Infragistics.UltraChart.Shared.Styles.ColorModels
    End Class

    Public Class BorderAppearance_
        Public Property Color As Color
        Public Property CornerRadius As Integer
    End Class

    Public Class LineStyle_
        Public Property DrawStyle As Infragistics.UltraChart.Shared.Styles.LineDrawStyle
    End Class

    Public Class EmptyStyle_
        Public ReadOnly Property LineStyle As New LineStyle_()
    End Class

    Public Class DataAppearance_
        Public Property ZeroAligned As Boolean
        Public ReadOnly Property EmptyStyle As New EmptyStyle_()
    End Class

    Public Class EffectsAppearance_
        Public ReadOnly Property Effects As New List(Of Object)
    End Class

    Public Class ColumnChartAppearance_
        Public Property ColumnSpacing As Integer
    End Class

    ''' <summary>A plain column chart of its data source.</summary>
    Public Class UltraChart
        Inherits Control
        Implements ISupportInitialize

        Private _source As Object
        Private _labels As New List(Of String)
        Private _series As New List(Of KeyValuePair(Of String, List(Of Double)))

        Public ReadOnly Property Axis As New AxisCollection_()
        Public ReadOnly Property TitleTop As New TitleAppearance_()
        Public ReadOnly Property TitleBottom As New TitleAppearance_()
        Public ReadOnly Property Tooltips As New WinTooltipAppearance_()
        Public ReadOnly Property ColorModel As New ColorAppearance_()
        Public ReadOnly Property Border As New BorderAppearance_()
        Public ReadOnly Property Data As New DataAppearance_()
        Public ReadOnly Property Effects As New EffectsAppearance_()
        Public ReadOnly Property ColumnChart As New ColumnChartAppearance_()

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.White
        End Sub

        Public Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
            End Set
        End Property

        ''' <summary>Reads the data source into labels and series and redraws.</summary>
        Public Sub DataBind()
            _labels.Clear()
            _series.Clear()
            Dim table As DataTable = Nothing
            If TypeOf _source Is DataSet AndAlso DirectCast(_source, DataSet).Tables.Count > 0 Then table = DirectCast(_source, DataSet).Tables(0)
            If TypeOf _source Is DataTable Then table = DirectCast(_source, DataTable)
            If TypeOf _source Is DataView Then table = DirectCast(_source, DataView).ToTable()
            If table IsNot Nothing Then
                Dim labelCol As DataColumn = table.Columns.Cast(Of DataColumn)().FirstOrDefault(Function(c) c.DataType Is GetType(String) OrElse c.DataType Is GetType(Date))
                Dim numeric As List(Of DataColumn) = table.Columns.Cast(Of DataColumn)().Where(Function(c) c IsNot labelCol AndAlso IsNumberType(c.DataType)).ToList()
                For Each c As DataColumn In numeric
                    _series.Add(New KeyValuePair(Of String, List(Of Double))(c.ColumnName, New List(Of Double)))
                Next
                For Each r As DataRow In table.Rows
                    If r.RowState = DataRowState.Deleted Then Continue For
                    _labels.Add(If(labelCol Is Nothing, CStr(_labels.Count + 1), Convert.ToString(r(labelCol))))
                    For i As Integer = 0 To numeric.Count - 1
                        Dim v As Object = r(numeric(i))
                        ' A null value is drawn as 0 here, while Infragistics treats it as an
                        ' empty point styled by Data.EmptyStyle, which this stub keeps but never
                        ' reads.
                        _series(i).Value.Add(If(TypeOf v Is DBNull, 0, Convert.ToDouble(v)))
                    Next
                Next
            End If
            Invalidate()
        End Sub

        Private Shared Function IsNumberType(t As Type) As Boolean
            Return t Is GetType(Integer) OrElse t Is GetType(Short) OrElse t Is GetType(Long) OrElse t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Byte)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = ClientRectangle
            area.Inflate(-8, -8)
            If TitleTop.Visible AndAlso TitleTop.Text <> "" Then
                Dim f As Font = If(TitleTop.Font, Font)
                g.DrawString(TitleTop.Text, f, Brushes.Black, area.Left, area.Top)
                area.Y += f.Height + 4 : area.Height -= f.Height + 4
            End If
            If _labels.Count = 0 OrElse _series.Count = 0 OrElse area.Height < 20 Then Return
            Dim max As Double = Math.Max(0.0001, _series.SelectMany(Function(s) s.Value).DefaultIfEmpty(0).Max())
            Dim min As Double = Math.Min(0, _series.SelectMany(Function(s) s.Value).DefaultIfEmpty(0).Min())
            Dim labelHeight As Integer = Font.Height + 2
            Dim plot As New Rectangle(area.Left, area.Top, area.Width, area.Height - labelHeight)
            Dim slot As Single = plot.Width / CSng(_labels.Count)
            Dim barWidth As Single = Math.Max(1, (slot - 4) / _series.Count)
            Dim zeroY As Single = plot.Bottom - CSng((0 - min) / (max - min) * plot.Height)
            g.DrawLine(Pens.Gray, plot.Left, zeroY, plot.Right, zeroY)
            For i As Integer = 0 To _labels.Count - 1
                For s As Integer = 0 To _series.Count - 1
                    Dim v As Double = _series(s).Value(i)
                    Dim y As Single = plot.Bottom - CSng((v - min) / (max - min) * plot.Height)
                    Dim t As Single = If(_series.Count = 1, 0, s / CSng(_series.Count - 1))
                    Dim c As Color = Color.FromArgb(ColorModel.AlphaLevel, CInt(ColorModel.ColorBegin.R + (CInt(ColorModel.ColorEnd.R) - ColorModel.ColorBegin.R) * t), CInt(ColorModel.ColorBegin.G + (CInt(ColorModel.ColorEnd.G) - ColorModel.ColorBegin.G) * t), CInt(ColorModel.ColorBegin.B + (CInt(ColorModel.ColorEnd.B) - ColorModel.ColorBegin.B) * t))
                    Using b As New SolidBrush(c)
                        g.FillRectangle(b, plot.Left + i * slot + 2 + s * barWidth, Math.Min(y, zeroY), barWidth, Math.Abs(zeroY - y))
                    End Using
                Next
                g.DrawString(_labels(i), Font, Brushes.Black, New RectangleF(plot.Left + i * slot, plot.Bottom + 2, slot, labelHeight))
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
