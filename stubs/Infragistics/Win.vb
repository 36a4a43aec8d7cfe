' Stand-in for Infragistics Windows Forms (namespace Infragistics.Win): the shared enums, appearances,
' value lists, draw-filter types and the style manager that the product's code uses. Written from the
' product's call sites only; appearances are applied plainly by the controls that read them.
Imports System.ComponentModel

Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum HAlign
        [Default] = 0
        Left
        Center
        Right
    End Enum

    Public Enum VAlign
        [Default] = 0
        Top
        Middle
        Bottom
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        [Default] = 0
        Standard
        Office2007
        VisualStudio2005
    End Enum

    Public Enum UIElementBorderStyle
        [Default] = 0
        None
        Solid
        Inset
        Raised
        InsetSoft
        Dotted
    End Enum

    Public Enum TextPlacement
        None = 0
        BelowImage
        RightOfImage
        Hidden
        Right
        LeftOfImage
        LeftOfInput
        SideLeft
        NextToImage
        Far
        Outside
        RightOfGripper
        Inset
        OverlapClientArea
        AlignLeft
        InsideImageLeft
    End Enum

    Public Enum GradientStyle
        [Default] = 0
        None
        Vertical
        Horizontal
        BackwardDiagonal
        ForwardDiagonal
        Elliptical
    End Enum

    Public Enum GradientAlignment
        [Default] = 0
        Element
    End Enum

    Public Enum DropDownStyle
        [Default] = 0
        DropDown
        DropDownList
    End Enum

    <Flags()> Public Enum DrawPhase
        None = 0
        BeforeDrawElement = 1
        BeforeDrawBorders = 2
        BeforeDrawFocus = 4
    End Enum

    Public Enum HeaderStyle
        [Default] = 0
        WindowsXPCommand
        XPThemed
    End Enum

    Public Enum Alpha
        [Default] = 0
        Opaque
        Transparent
        UseAlphaLevel
    End Enum

    Public Enum TextTrimming
        [Default] = 0
        EllipsisCharacter
    End Enum

    Public Enum AlphaBlendMode
        [Default] = 0
        Optimized
    End Enum

    Public Enum BackHatchStyle
        [Default] = 0
        None
        NarrowHorizontal
    End Enum

    Public Enum SaveSettingsFormat
        Xml = 0
        BinaryFormat
    End Enum

    Public Enum ValueListDisplayStyle
        [Default] = 0
        DisplayText
        Picture
    End Enum

    ''' <summary>Font settings of an appearance.</summary>
    Public Class FontData
        Public Property Bold As DefaultableBoolean
        Public Property Italic As DefaultableBoolean
        Public Property Name As String
        Public Property SizeInPoints As Single

        Public Property BoldAsString As String
            Get
                Return Bold.ToString()
            End Get
            Set(value As String)
                Bold = CType([Enum].Parse(GetType(DefaultableBoolean), value, True), DefaultableBoolean)
            End Set
        End Property

        ''' <summary>The font these settings make from a base font.</summary>
        Public Function Apply(baseFont As Font) As Font
            If Bold = DefaultableBoolean.Default AndAlso Italic = DefaultableBoolean.Default AndAlso String.IsNullOrEmpty(Name) AndAlso SizeInPoints = 0 Then Return baseFont
            Dim style As FontStyle = baseFont.Style
            If Bold = DefaultableBoolean.True Then style = style Or FontStyle.Bold
            If Bold = DefaultableBoolean.False Then style = style And Not FontStyle.Bold
            If Italic = DefaultableBoolean.True Then style = style Or FontStyle.Italic
            If Italic = DefaultableBoolean.False Then style = style And Not FontStyle.Italic
            Dim family As String = If(String.IsNullOrEmpty(Name), baseFont.FontFamily.Name, Name)
            Dim size As Single = If(SizeInPoints > 0, SizeInPoints, baseFont.SizeInPoints)
            If _made Is Nothing OrElse _madeFamily <> family OrElse _made.SizeInPoints <> size OrElse _made.Style <> style Then
                _made = New Font(family, size, style)
                _madeFamily = family
            End If
            Return _made
        End Function

        ' The font last made, given again while the settings and base font ask for the same one: a grid formats its
        ' cells at each paint, and fonts left to the finalizer are deleted by libgdiplus on another thread, which
        ' can corrupt the heap (a "double free" abort).
        Private _made As Font
        Private _madeFamily As String
    End Class

    ''' <summary>Colours, font, alignment and image of an element.</summary>
    Public Class Appearance
        Public Property Image As Object
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BackColorDisabled As Color = Color.Empty
        Public Property ForeColorDisabled As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property BackGradientAlignment As GradientAlignment
        Public Property BackHatchStyle As BackHatchStyle
        Public Property TextHAlign As HAlign
        Public Property TextVAlign As VAlign
        Public Property ImageVAlign As VAlign
        Public Property ImageHAlign As HAlign
        Public Property TextTrimming As TextTrimming
        Public Property ImageAlpha As Alpha
        Public Property ThemedElementAlpha As Alpha
        Public ReadOnly Property FontData As New FontData()

        Public Property TextHAlignAsString As String
            Get
                Return TextHAlign.ToString()
            End Get
            Set(value As String)
                TextHAlign = CType([Enum].Parse(GetType(HAlign), value, True), HAlign)
            End Set
        End Property

        Public Property TextVAlignAsString As String
            Get
                Return TextVAlign.ToString()
            End Get
            Set(value As String)
                TextVAlign = CType([Enum].Parse(GetType(VAlign), value, True), VAlign)
            End Set
        End Property

        ''' <summary>The image as a drawing image, when it is one.</summary>
        Public Function GetImage() As Image
            Return TryCast(Image, Image)
        End Function

        ''' <summary>Copies the set colours, font and alignment onto a grid cell style.</summary>
        Public Sub ApplyTo(style As DataGridViewCellStyle, baseFont As Font)
            ' Only BackColor, ForeColor, TextHAlign and the font reach the cell; BackColor2,
            ' gradients, borders, TextVAlign and the image are not drawn, as Infragistics would
            ' draw them.
            If Not BackColor.IsEmpty Then style.BackColor = BackColor
            If Not ForeColor.IsEmpty Then style.ForeColor = ForeColor
            Select Case TextHAlign
                Case HAlign.Left : style.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case HAlign.Center : style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case HAlign.Right : style.Alignment = DataGridViewContentAlignment.MiddleRight
            End Select
            If baseFont IsNot Nothing Then
                Dim f As Font = FontData.Apply(baseFont)
                If f IsNot baseFont Then style.Font = f
            End If
        End Sub

        ''' <summary>Copies the set colours and font onto a control.</summary>
        Public Sub ApplyTo(ctl As Control)
            If Not BackColor.IsEmpty Then ctl.BackColor = BackColor
            If Not ForeColor.IsEmpty Then ctl.ForeColor = ForeColor
            Dim f As Font = FontData.Apply(ctl.Font)
            If f IsNot ctl.Font Then ctl.Font = f
        End Sub
    End Class

    ''' <summary>Anything that turns stored values into shown text and back (value lists, drop-downs).</summary>
    Public Interface IValueList
        Function GetText(dataValue As Object) As String
        Function GetValue(text As String, ByRef found As Boolean) As Object
        Property SelectedItemIndex As Integer
    End Interface

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property Appearance As New Appearance()

        Public Sub New()
        End Sub

        Public Sub New(dataValue As Object, Optional displayText As String = Nothing)
            Me.DataValue = dataValue
            Me.DisplayText = If(displayText, Convert.ToString(dataValue))
        End Sub

        Public Overrides Function ToString() As String
            Return If(DisplayText, Convert.ToString(DataValue))
        End Function
    End Class

    Public Class ValueListItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ValueListItem)

        ''' <summary>Raised after any change, so an owning control can show the new items.</summary>
        Public Event Changed As EventHandler

        Public Overloads Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            Add(item)
            Return item
        End Function

        Public Overloads Function Add(dataValue As Object) As ValueListItem
            Dim item As ValueListItem = TryCast(dataValue, ValueListItem)
            If item Is Nothing Then item = New ValueListItem(dataValue)
            MyBase.Add(item)
            Return item
        End Function

        Public Sub AddRange(items As ValueListItem())
            For Each item As ValueListItem In items
                MyBase.Add(item)
            Next
        End Sub

        Public Function ValueToItem(dataValue As Object) As ValueListItem
            For Each item As ValueListItem In Me
                If Object.Equals(item.DataValue, dataValue) OrElse (item.DataValue IsNot Nothing AndAlso dataValue IsNot Nothing AndAlso Not TypeOf dataValue Is DBNull AndAlso Convert.ToString(item.DataValue) = Convert.ToString(dataValue)) Then Return item
            Next
            Return Nothing
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ValueListItem)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As ValueListItem)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A list of values with their display texts, used by grid columns and combo editors.</summary>
    Public Class ValueList
        Implements IValueList

        Public ReadOnly Property ValueListItems As New ValueListItemsCollection()
        Public Property DisplayStyle As ValueListDisplayStyle
        Public Property Key As String

        Public Sub New()
        End Sub

        Public Sub New(key As Object)
            Me.Key = Convert.ToString(key)
        End Sub

        Public Property SelectedItemIndex As Integer = -1 Implements IValueList.SelectedItemIndex

        Public Function GetText(dataValue As Object) As String Implements IValueList.GetText
            Dim item As ValueListItem = ValueListItems.ValueToItem(dataValue)
            Return If(item Is Nothing, Nothing, item.DisplayText)
        End Function

        Public Function GetValue(text As String, ByRef found As Boolean) As Object Implements IValueList.GetValue
            For Each item As ValueListItem In ValueListItems
                If String.Equals(item.DisplayText, text, StringComparison.CurrentCultureIgnoreCase) Then
                    found = True
                    SelectedItemIndex = ValueListItems.IndexOf(item)
                    Return item.DataValue
                End If
            Next
            found = False
            Return Nothing
        End Function
    End Class

    Public Class ValueListsCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, ValueList)

        Public Overloads Function Add(key As String) As ValueList
            Dim list As New ValueList(key)
            MyBase.Add(list)
            Return list
        End Function

        Protected Overrides Function GetKeyForItem(item As ValueList) As String
            Return item.Key
        End Function
    End Class

    ''' <summary>Base of the pieces a control is drawn from.</summary>
    Public Class UIElement
        Public Property Rect As Rectangle
    End Class

    Public Class ControlUIElementBase
        Inherits UIElement
        Public Property LastElementEntered As UIElement
    End Class

    ''' <summary>What a draw filter is handed: the element and the graphics it is drawn on.</summary>
    Public Structure UIElementDrawParams
        Public Property Element As UIElement
        Public Property Graphics As Graphics

        Public Sub DrawBorders(style As UIElementBorderStyle, sides As Border3DSide, rect As Rectangle)
            If Graphics Is Nothing OrElse style = UIElementBorderStyle.None Then Return
            ' Every style other than Raised, Default included, is drawn as a flat border, so
            ' Solid, Inset, InsetSoft and Dotted look alike here, unlike Infragistics, which draws
            ' each style.
            ControlPaint.DrawBorder3D(Graphics, rect, If(style = UIElementBorderStyle.Raised, Border3DStyle.Raised, Border3DStyle.Flat), sides)
        End Sub
    End Structure

    Public Interface IUIElementDrawFilter
        Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase
        Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean
    End Interface

    Public Class PropertyChangedEventArgs
        Inherits EventArgs
    End Class

End Namespace

Namespace Infragistics.Win.AppStyling

    ''' <summary>Themes are not drawn by this stand-in: the controls keep their plain look whatever style file is loaded.</summary>
    Public NotInheritable Class StyleManager
        Private Sub New()
        End Sub

        Public Shared Sub Load(fileName As String)
        End Sub
    End Class

End Namespace
