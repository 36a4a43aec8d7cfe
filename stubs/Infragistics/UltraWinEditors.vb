' Stand-in for Infragistics Windows Forms editors (Infragistics.Win.UltraWinEditors, .UltraWinMaskedEdit,
' .UltraWinSchedule, .UltraWinProgressBar, .Misc): each editor is the Windows Forms control nearest to it
' (DateTimePicker, ComboBox, TextBox, MaskedTextBox, ProgressBar, Button, Label, GroupBox) with the members
' the product's code uses: nullable date values, value-list items, masks, expandable group boxes.
' Written from the product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinEditors

    Public Enum NumericType
        [Integer] = 0
        [Double]
        [Decimal]
    End Enum

    ''' <summary>A date picker whose Value may be empty (Nothing) when Nullable.</summary>
    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _isNull As Boolean
        Private _format As String = ""
        Private _setting As Boolean
        Private _lastDate As Date

        ''' <summary>
        ''' The appearance is stored but never applied to the picker, unlike Infragistics, whose
        ''' Appearance sets the editor's colors and font.
        ''' </summary>
        Public Property Appearance As New Appearance()
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property UseOsThemes As DefaultableBoolean
        Public Property UseFlatMode As DefaultableBoolean
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Nullable As Boolean = True
        Public Property [ReadOnly] As Boolean

        Public Sub New()
            Format = DateTimePickerFormat.Short
            _lastDate = MyBase.Value
        End Sub

        Public Property FormatString As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = If(value, "")
                ShowValue()
            End Set
        End Property

        Private Sub ShowValue()
            If _isNull Then
                Format = DateTimePickerFormat.Custom
                CustomFormat = " "
            ElseIf _format <> "" Then
                Format = DateTimePickerFormat.Custom
                CustomFormat = _format
            Else
                Format = DateTimePickerFormat.Short
            End If
        End Sub

        ''' <summary>The date, or Nothing when empty.</summary>
        Public Shadows Property Value As Object
            Get
                If _isNull Then Return Nothing
                Return MyBase.Value
            End Get
            Set(value As Object)
                Dim wasNull As Boolean = _isNull
                Dim old As Date = MyBase.Value
                _setting = True
                Try
                    If value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso Not IsDate(value)) Then
                        If Nullable Then _isNull = True
                    Else
                        _isNull = False
                        Dim d As Date = CDate(value)
                        If d < MinDate Then d = MinDate
                        If d > MaxDate Then d = MaxDate
                        MyBase.Value = d
                        _lastDate = d
                    End If
                    ShowValue()
                    If wasNull <> _isNull AndAlso MyBase.Value = old Then MyBase.OnValueChanged(EventArgs.Empty)
                Finally
                    _setting = False
                End Try
            End Set
        End Property

        Public Property DateTime As Date
            Get
                Return MyBase.Value
            End Get
            Set(value As Date)
                Me.Value = value
            End Set
        End Property

        ''' <summary>Text that is a date sets the date (a bound date column's text carries its time, which the picker's own Text refuses).</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                If IsDate(value) Then Me.Value = CDate(value) Else MyBase.Text = value
            End Set
        End Property

        ''' <summary>A change made in the picker clears the empty state (or is undone when read-only).</summary>
        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            If _setting Then
                MyBase.OnValueChanged(eventargs)
                Return
            End If
            If [ReadOnly] AndAlso MyBase.Value <> _lastDate Then
                _setting = True
                MyBase.Value = _lastDate
                _setting = False
                Return
            End If
            If _isNull Then
                _isNull = False
                ShowValue()
            End If
            _lastDate = MyBase.Value
            MyBase.OnValueChanged(eventargs)
        End Sub

        ''' <summary>
        ''' This only gives the picker focus and selects no text, unlike Infragistics, where
        ''' SelectAll selects the editor's text.
        ''' </summary>
        Public Sub SelectAll()
            Focus()
        End Sub
    End Class

    ''' <summary>A combo box whose items are value-list items (data value + display text).</summary>
    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _filling As Boolean
        Private _lastValue As Object
        Private _style As DropDownStyle = DropDownStyle.DropDown

        Public ReadOnly Property Items As New ValueListItemsCollection()
        Public Property BorderStyle As UIElementBorderStyle
        Public Property UseOsThemes As DefaultableBoolean
        Public Property UseFlatMode As DefaultableBoolean
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property Appearance As New Appearance()
        Public Property ButtonAppearance As New Appearance()
        Public Property ItemAppearance As New Appearance()
        ''' <summary>
        ''' HasMRUList is kept but no list of recently used values is built, unlike Infragistics,
        ''' which shows such values at the top of the drop-down.
        ''' </summary>
        Public Property HasMRUList As Boolean

        Public Event ValueChanged As EventHandler

        Public Sub New()
            AddHandler Items.Changed, AddressOf ItemsChanged
        End Sub

        Private Sub ItemsChanged(sender As Object, e As EventArgs)
            _filling = True
            Try
                Dim keep As Object = SelectedItem
                MyBase.Items.Clear()
                For Each item As ValueListItem In Items
                    MyBase.Items.Add(item)
                Next
                If keep IsNot Nothing AndAlso MyBase.Items.Contains(keep) Then SelectedItem = keep
            Finally
                _filling = False
            End Try
        End Sub

        Public Shadows Property DropDownStyle As DropDownStyle
            Get
                Return _style
            End Get
            Set(value As DropDownStyle)
                _style = value
                MyBase.DropDownStyle = If(value = DropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        ''' <summary>The data value of the selected item; with none, the typed text.</summary>
        Public Property Value As Object
            Get
                Dim item As ValueListItem = TryCast(SelectedItem, ValueListItem)
                If item IsNot Nothing Then Return item.DataValue
                If Text = "" Then Return Nothing
                Return Text
            End Get
            Set(value As Object)
                Dim item As ValueListItem = Items.ValueToItem(value)
                If item IsNot Nothing Then
                    SelectedItem = item
                Else
                    SelectedIndex = -1
                    If MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then Text = If(value Is Nothing OrElse TypeOf value Is DBNull, "", Convert.ToString(value))
                End If
                CheckValueChanged()
            End Set
        End Property

        Private Sub CheckValueChanged()
            If _filling Then Return
            Dim v As Object = Value
            If Object.Equals(v, _lastValue) Then Return
            _lastValue = v
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            CheckValueChanged()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            CheckValueChanged()
        End Sub
    End Class

    ''' <summary>A text box holding a number.</summary>
    Public Class UltraNumericEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Appearance As New Appearance()
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property NumericType As NumericType
        Public Property PromptChar As Char = "_"c
        Public Property UseAppStyling As Boolean
        Public Property FormatString As String
        Public Property FormatProvider As IFormatProvider

        Public Event ValueChanged As EventHandler

        Public Property Value As Object
            Get
                Dim t As String = Text.Trim()
                If t = "" Then Return 0
                Dim d As Double
                If Not Double.TryParse(t, Globalization.NumberStyles.Any, If(FormatProvider, Globalization.CultureInfo.CurrentCulture), d) Then Return 0
                Select Case NumericType
                    Case NumericType.Integer : Return CInt(d)
                    Case NumericType.Decimal : Return CDec(d)
                    Case Else : Return d
                End Select
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    Text = ""
                ElseIf Not String.IsNullOrEmpty(FormatString) AndAlso TypeOf value Is IFormattable Then
                    Text = DirectCast(value, IFormattable).ToString(FormatString, FormatProvider)
                Else
                    Text = Convert.ToString(value, FormatProvider)
                End If
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinMaskedEdit

    Public Enum MaskMode
        Raw = 0
        IncludeLiterals
        IncludePromptChars
        IncludeBoth
        IncludeLiteralsWithPadding
    End Enum

    Public Enum EditAsType
        UseSpecifiedMask = 0
        [String]
    End Enum

    ''' <summary>A masked text box; DataMode decides what Text gives (raw, or with the literals).</summary>
    Public Class UltraMaskedEdit
        Inherits MaskedTextBox

        Private _dataMode As MaskMode

        Public Property ClipMode As MaskMode
        Public Property DisplayMode As MaskMode
        Public Property EditAs As EditAsType
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property Appearance As New Appearance()
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property ImageTransparentColor As Color

        Public Sub New()
            PromptChar = " "c
            TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        End Sub

        Public Property InputMask As String
            Get
                Return Mask
            End Get
            Set(value As String)
                Try
                    ' The mask is handed to MaskedTextBox.Mask as it is, so it is read with that
                    ' class's mask syntax, not Infragistics'. A mask that MaskedTextBox rejects
                    ' leaves the box with no mask at all.
                    Mask = If(value, "")
                Catch ex As ArgumentException
                    Mask = ""
                End Try
            End Set
        End Property

        ''' <summary>The text as DataMode gives it; a form binds its data column to it.</summary>
        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing OrElse IsDBNull(value), "", CStr(value))
            End Set
        End Property

        Public Property DataMode As MaskMode
            Get
                Return _dataMode
            End Get
            Set(value As MaskMode)
                _dataMode = value
                Select Case value
                    Case MaskMode.Raw : TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                    Case MaskMode.IncludeLiterals : TextMaskFormat = MaskFormat.IncludeLiterals
                    Case MaskMode.IncludePromptChars : TextMaskFormat = MaskFormat.IncludePrompt
                    Case Else : TextMaskFormat = MaskFormat.IncludePromptAndLiterals
                End Select
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return MyBase.SelectionLength
            End Get
            Set(value As Integer)
                MyBase.SelectionLength = value
            End Set
        End Property
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule.CalendarCombo

    Public Class DateButton
        Public Property Caption As String
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule

    ''' <summary>A date drop-down whose Value is an Object (a date, or Nothing when cleared).</summary>
    Public Class UltraCalendarCombo
        Inherits DateTimePicker
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _isNull As Boolean

        ''' <summary>
        ''' Buttons added here are kept but never shown, unlike Infragistics, which shows them in
        ''' the calendar drop-down.
        ''' </summary>
        Public ReadOnly Property DateButtons As New List(Of CalendarCombo.DateButton)
        Public Property NonAutoSizeHeight As Integer
        Public Property SpinButtonsVisible As Boolean

        Public Shadows Property Value As Object
            Get
                If _isNull Then Return Nothing
                Return MyBase.Value
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull OrElse Not IsDate(value) Then
                    _isNull = True
                    Format = DateTimePickerFormat.Custom
                    CustomFormat = " "
                Else
                    _isNull = False
                    Format = DateTimePickerFormat.Short
                    MyBase.Value = CDate(value)
                End If
                OnTextChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            If _isNull Then
                _isNull = False
                Format = DateTimePickerFormat.Short
            End If
            MyBase.OnValueChanged(eventargs)
            OnTextChanged(eventargs)
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar
        ''' <summary>
        ''' The fill appearance is stored but never applied, so the bar keeps the system look,
        ''' unlike Infragistics, which paints the fill with it.
        ''' </summary>
        Public Property FillAppearance As New Appearance()
    End Class

End Namespace

Namespace Infragistics.Win.Misc

    Public Class UltraButton
        Inherits Button
        Private _appearance As New Appearance()

        Public Shadows Property Appearance As Appearance
            Get
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = If(value, New Appearance())
                _appearance.ApplyTo(Me)
                Image = _appearance.GetImage()
            End Set
        End Property
    End Class

    Public Class UltraLabel
        Inherits Label
        Private _appearance As New Appearance()

        Public Property BorderStyleOuter As UIElementBorderStyle

        Public Property Appearance As Appearance
            Get
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = If(value, New Appearance())
                _appearance.ApplyTo(Me)
                Image = _appearance.GetImage()
                Select Case _appearance.TextHAlign
                    Case HAlign.Center : TextAlign = ContentAlignment.MiddleCenter
                    Case HAlign.Right : TextAlign = ContentAlignment.MiddleRight
                    Case HAlign.Left : TextAlign = ContentAlignment.MiddleLeft
                End Select
            End Set
        End Property
    End Class

    Public Class UltraExpandableGroupBoxPanel
        Inherits Panel
    End Class

    ''' <summary>A group box that collapses to its caption when its caption is clicked (or Expanded is set).</summary>
    Public Class UltraExpandableGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _expanded As Boolean = True
        Private _expandedSize As Size

        Public Property UseAppStyling As Boolean
        Public Event ExpandedStateChanged As EventHandler

        Public Property ExpandedSize As Size
            Get
                Return If(_expandedSize.IsEmpty, Size, _expandedSize)
            End Get
            Set(value As Size)
                _expandedSize = value
                If _expanded Then Size = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                If Not value Then _expandedSize = Size
                _expanded = value
                Height = If(value, ExpandedSize.Height, Font.Height + 6)
                For Each c As Control In Controls
                    c.Visible = value
                Next
                RaiseEvent ExpandedStateChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Y <= Font.Height + 4 Then Expanded = Not Expanded
        End Sub
    End Class

End Namespace
