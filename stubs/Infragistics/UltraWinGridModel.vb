' Stand-in for Infragistics Windows Forms grids (Infragistics.Win.UltraWinGrid), part 1: the data model shared by
' the grid, the combo and the drop-down. A data source (DataTable, DataView, DataSet with relations, or a list)
' gives bands, columns and rows; cells read and write the bound data; layout settings (captions, hidden columns,
' widths, formats, value lists, appearances, filters) are kept here and shown by the controls. Written from the
' product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinGrid

    ' ---------------------------------------------------------------- enums

    Public Enum Activation
        AllowEdit = 0
        ActivateOnly
        NoEdit
        Disabled
    End Enum

    Public Enum AllowAddNew
        [Default] = 0
        No
        Yes
        TemplateOnBottom
        TemplateOnTopWithTabRepeat
        FixedAddRowOnTop
    End Enum

    Public Enum AllowColMoving
        [Default] = 0
        NotAllowed
        WithinGroup
        WithinBand
    End Enum

    Public Enum AllowColSizing
        [Default] = 0
        None
        Free
        Synchronized
    End Enum

    Public Enum AllowColSwapping
        [Default] = 0
        NotAllowed
        WithinBand
    End Enum

    Public Enum AllowRowSummaries
        [Default] = 0
        [False]
        [True]
    End Enum

    Public Enum AutoFitStyle
        None = 0
        ResizeAllColumns
        ExtendLastColumn
    End Enum

    Public Enum ButtonDisplayStyle
        [Default] = 0
        Always
        OnMouseEnter
    End Enum

    Public Enum CellClickAction
        [Default] = 0
        Edit
        RowSelect
        EditAndSelectText
        CellSelect
    End Enum

    Public Enum CellDisplayStyle
        [Default] = 0
        FullEditorDisplay
        PlainText
    End Enum

    Public Enum ChildRow
        First = 0
        Last = 1
    End Enum

    Public Enum ColumnAutoSizeMode
        [Default] = 0
        None
        VisibleRows
        AllRowsInBand
    End Enum

    Public Enum ColumnStyle
        [Default] = 0
        Edit
        CheckBox
        Button
        EditButton
        DropDownCalendar
        Image
        DropDown
        DropDownList
    End Enum

    Public Enum EmptyRowStyle
        AlignWithDataRows = 0
        ExtendFirstCell
    End Enum

    Public Enum ExcludeFromColumnChooser
        [Default] = 0
        [True]
        [False]
    End Enum

    Public Enum FilterComparisionOperator
        Equals = 0
        NotEquals
        [Like]
        StartsWith
        Contains
    End Enum

    Public Enum FilterLogicalOperator
        [And] = 0
        [Or]
    End Enum

    Public Enum GridEventIds
        AfterCellUpdate = 0
        AfterRowUpdate
        BeforeCellUpdate
        ClickCellButton
        CellDataError
        InitializeRow
        CellChange
        AfterSelectChange
        [Error]
        BeforeRowUpdate
        BeforeSortChange
        RowActivated
        AfterExitEditMode
        ColSwapEnded
        AfterColPosChanged
        InitializePrintPreview
        AfterRowActivate
        BeforeRowActivate
        AfterCellActivate
        BeforeRowsDeleted
        AfterRowsDeleted
        BeforeSelectChange
        DoubleClickRow
        DoubleClickCell
        AfterSortChange
        AfterRowInsert
        InitializeLayout
        BeforeExitEditMode
    End Enum

    Public Enum HeaderClickAction
        [Default] = 0
        [Select]
        SortSingle
        SortMulti
    End Enum

    Public Enum LoadStyle
        PreloadRows = 0
        LoadOnDemand
    End Enum

    Public Enum RowConnectorStyle
        [Default] = 0
        None
    End Enum

    Public Enum RowFilterMode
        [Default] = 0
        AllRowsInBand
        SiblingRowsOnly
    End Enum

    Public Enum RowSizing
        [Default] = 0
        Fixed
        Free
        AutoFixed
        AutoFree
    End Enum

    Public Enum ScrollBounds
        ScrollToLastItem = 0
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        [Default] = 0
        Immediate
        Deferred
    End Enum

    Public Enum SelectType
        [Default] = 0
        None
        [Single]
        Extended
        SingleAutoDrag
        ExtendedAutoDrag
    End Enum

    Public Enum ShowExpansionIndicator
        [Default] = 0
        Always
        Never
        CheckOnExpand
    End Enum

    Public Enum SiblingRow
        First = 0
        Last
        [Next]
        Previous
    End Enum

    Public Enum SortIndicator
        None = 0
        Ascending
        Descending
        Disabled
    End Enum

    Public Enum SummaryType
        Sum = 0
        Count
        Average
    End Enum

    Public Enum TabNavigation
        NextCell = 0
        NextControl
        NextControlOnLastCell
    End Enum

    Public Enum TipStyle
        [Default] = 0
        Show
        Hide
    End Enum

    Public Enum UltraComboAction
        CloseDropdown = 0
        Dropdown
        FirstRowActive
        CloseDropdownAndUndo
    End Enum

    Public Enum UltraComboStyle
        DropDown = 0
        DropDownList
    End Enum

    Public Enum UltraGridAction
        ExitEditMode = 0
        EnterEditMode
        DeleteRows
        AboveCell
        BelowCell
        NextCell
        PrevCell
        NextCellByTab
        PrevCellByTab
        CancelRowEdit
        AddNewRow
        AddNew
        LastRowInGrid
        CommitRow
        LastCellInRow
    End Enum

    <Flags()> Public Enum UltraGridState
        None = 0
        InEdit = 1
        EditModeActivated = 2
        Row = 4
        Cell = 8
    End Enum

    Public Enum UpdateMode
        OnRowChangeOrLostFocus = 0
        OnCellChange
        OnCellChangeOrLostFocus
        OnUpdate
        OnRowChange
    End Enum

    Public Enum ViewStyle
        MultiBand = 0
        SingleBand
    End Enum

    Public Enum ViewStyleBand
        Vertical = 0
        Horizontal
        OutlookGroupBy
    End Enum

    Public Enum VisibleRelation
        First = 0
        Last
        [Next]
        Previous
    End Enum

    ' ---------------------------------------------------------------- the owner of a layout

    ''' <summary>What the model tells the control that shows it.</summary>
    Friend Interface IGridHost
        Function EventEnabled(id As GridEventIds) As Boolean
        Sub OnRowInitialized(row As UltraGridRow)
        Sub OnColumnChanged(column As UltraGridColumn)
        Sub OnLayoutChanged()
        Function BeforeCellUpdate(cell As UltraGridCell, newValue As Object) As Boolean
        Sub AfterCellUpdate(cell As UltraGridCell)
        Function IsRowSelected(row As UltraGridRow) As Boolean?
        Sub SetRowSelected(row As UltraGridRow, value As Boolean)
        Sub OnRowHiddenChanged(row As UltraGridRow)
        Function IsActive(row As UltraGridRow) As Boolean
        Sub Activate(row As UltraGridRow, cell As UltraGridCell)
    End Interface

    ' ---------------------------------------------------------------- settings objects

    Public Class UltraGridOverride
        Friend Layout As UltraGridLayout
        Private _allowUpdate As DefaultableBoolean
        Private _allowDelete As DefaultableBoolean
        Private _allowAddNew As AllowAddNew
        Private _cellClickAction As CellClickAction
        Private _selectTypeRow As SelectType
        Private _rowSelectors As DefaultableBoolean
        Private _headerClickAction As HeaderClickAction
        Private _defaultRowHeight As Integer

        Public Property HeaderAppearance As New Appearance()
        Public Property RowAlternateAppearance As New Appearance()
        Public Property RowAppearance As New Appearance()
        Public Property EditCellAppearance As New Appearance()
        Public Property MinRowHeight As Integer
        Public Property ActiveRowAppearance As New Appearance()
        Public Property CardAreaAppearance As New Appearance()
        Public Property ActiveCellAppearance As New Appearance()
        Public Property CellAppearance As New Appearance()
        Public Property GroupByRowAppearance As New Appearance()
        Public Property TemplateAddRowAppearance As New Appearance()
        Public Property RowSelectorAppearance As New Appearance()
        Public Property ActiveCardCaptionAppearance As New Appearance()
        Public Property CardCaptionAppearance As New Appearance()
        Public Property SummaryValueAppearance As New Appearance()
        Public Property SelectedRowAppearance As New Appearance()
        Public Property TipStyleScroll As TipStyle
        Public Property AllowColSizing As AllowColSizing
        Public Property CellPadding As Integer
        Public Property HeaderStyle As HeaderStyle
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property NullText As String
        Public Property ExpansionIndicator As ShowExpansionIndicator
        Public Property RowSizing As RowSizing
        Public Property SelectTypeCell As SelectType
        Public Property SelectTypeCol As SelectType
        Public Property SelectTypeGroupByRow As SelectType
        Public Property AllowColMoving As AllowColMoving
        Public Property AllowColSwapping As AllowColSwapping
        Public Property ColumnAutoSizeMode As ColumnAutoSizeMode
        Public Property AllowRowFiltering As DefaultableBoolean
        Public Property RowFilterMode As RowFilterMode
        Public Property AllowGroupBy As DefaultableBoolean
        Public Property SummaryFooterCaptionVisible As DefaultableBoolean

        Private Sub Changed()
            If Layout IsNot Nothing Then Layout.Changed()
        End Sub

        Public Property AllowUpdate As DefaultableBoolean
            Get
                Return _allowUpdate
            End Get
            Set(value As DefaultableBoolean)
                _allowUpdate = value : Changed()
            End Set
        End Property

        Public Property AllowDelete As DefaultableBoolean
            Get
                Return _allowDelete
            End Get
            Set(value As DefaultableBoolean)
                _allowDelete = value : Changed()
            End Set
        End Property

        Public Property AllowAddNew As AllowAddNew
            Get
                Return _allowAddNew
            End Get
            Set(value As AllowAddNew)
                _allowAddNew = value : Changed()
            End Set
        End Property

        Public Property CellClickAction As CellClickAction
            Get
                Return _cellClickAction
            End Get
            Set(value As CellClickAction)
                _cellClickAction = value : Changed()
            End Set
        End Property

        Public Property SelectTypeRow As SelectType
            Get
                Return _selectTypeRow
            End Get
            Set(value As SelectType)
                _selectTypeRow = value : Changed()
            End Set
        End Property

        Public Property RowSelectors As DefaultableBoolean
            Get
                Return _rowSelectors
            End Get
            Set(value As DefaultableBoolean)
                _rowSelectors = value : Changed()
            End Set
        End Property

        Public Property HeaderClickAction As HeaderClickAction
            Get
                Return _headerClickAction
            End Get
            Set(value As HeaderClickAction)
                _headerClickAction = value : Changed()
            End Set
        End Property

        Public Property DefaultRowHeight As Integer
            Get
                Return _defaultRowHeight
            End Get
            Set(value As Integer)
                _defaultRowHeight = value : Changed()
            End Set
        End Property

        ''' <summary>
        ''' The body is empty in this stub, so EditCellAppearance keeps whatever it holds. In
        ''' Infragistics, a Reset method puts the property back to its default.
        ''' </summary>
        Public Sub ResetEditCellAppearance()
        End Sub
    End Class

    Public Class GroupByBox
        Public Property BandLabelAppearance As New Appearance()
        Public Property BorderStyle As UIElementBorderStyle
        Public Property Appearance As New Appearance()
        Public Property PromptAppearance As New Appearance()
        Public Property Prompt As String
        ''' <summary>
        ''' In this stub the group-by box starts hidden. In Infragistics it is shown by default,
        ''' with its drag prompt above the grid.
        ''' </summary>
        Public Property Hidden As Boolean = True
    End Class

    Public Class AddNewBox
        Public Property Prompt As String
        Public Property Appearance As New Appearance()
        Public Property Hidden As Boolean = True
    End Class

    Public Class EmptyRowSettings
        Public Property ShowEmptyRows As Boolean
        Public Property Style As EmptyRowStyle
    End Class

    Public Class HeaderBase
        Friend Owner As Object
        Private _caption As String

        Public Property Appearance As New Appearance()
        Public Property ToolTipText As String

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Dim col As UltraGridColumn = TryCast(Owner, UltraGridColumn)
                If col IsNot Nothing Then col.Changed()
            End Set
        End Property
    End Class

    Public Class ColumnHeader
        Inherits HeaderBase
        Private _pos As Integer = -1

        Public Property VisiblePosition As Integer
            Get
                Return _pos
            End Get
            Set(value As Integer)
                Dim col As UltraGridColumn = TryCast(Owner, UltraGridColumn)
                ' The header moves to that place: the band's other headers keep their order around it.
                If col IsNot Nothing AndAlso col.Band IsNot Nothing Then
                    Dim i As Integer = 0
                    For Each c As UltraGridColumn In col.Band.Columns.Where(Function(x) x IsNot col).OrderBy(Function(x) x.Header.VisiblePosition).ThenBy(Function(x) x.Index).ToList()
                        c.Header._pos = If(i >= value, i + 1, i) : i += 1
                    Next
                End If
                _pos = value
                If col IsNot Nothing Then col.Changed()
            End Set
        End Property
    End Class

    ' ---------------------------------------------------------------- columns

    ''' <summary>A column of a band: bound to a property of the rows' items, or unbound (values kept on the rows).</summary>
    Public Class UltraGridColumn
        Friend Band As UltraGridBand
        Friend Descriptor As PropertyDescriptor
        Private _hidden As Boolean
        Private _width As Integer = 100
        Private _format As String
        Private _formatInfo As IFormatProvider
        Private _activation As Activation
        Private _valueList As IValueList
        Private _style As ColumnStyle
        Private _dataType As Type
        Private _sort As SortIndicator

        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader()
        Public Property CellAppearance As New Appearance()
        Public Property CellButtonAppearance As New Appearance()
        Public Property ColumnChooserCaption As String
        Public Property ExcludeFromColumnChooser As ExcludeFromColumnChooser
        Public Property MaxLength As Integer
        Public Property DefaultCellValue As Object
        Public Property CellClickAction As CellClickAction
        Public Property AllowRowFiltering As DefaultableBoolean
        Public Property ButtonDisplayStyle As ButtonDisplayStyle
        Public Property TabStop As Boolean = True
        Public Property CellMultiLine As DefaultableBoolean
        Public Property VertScrollBar As Boolean
        Public Property MaskInput As String
        Public Property MaskDataMode As Infragistics.Win.UltraWinMaskedEdit.MaskMode
        Public Property MaskClipMode As Infragistics.Win.UltraWinMaskedEdit.MaskMode
        Public Property MaskDisplayMode As Infragistics.Win.UltraWinMaskedEdit.MaskMode
        Public Property CellDisplayStyle As CellDisplayStyle
        Public Property AllowRowSummaries As AllowRowSummaries

        Public Sub New(key As String)
            Me.Key = If(key, "")
            Header.Owner = Me
        End Sub

        Public Sub New(key As String, visiblePosition As Integer)
            Me.New(key)
            Header.VisiblePosition = visiblePosition
        End Sub

        Friend Sub Changed()
            If Band IsNot Nothing AndAlso Band.Layout IsNot Nothing AndAlso Band.Layout.Host IsNot Nothing Then Band.Layout.Host.OnColumnChanged(Me)
        End Sub

        Public ReadOnly Property IsBound As Boolean
            Get
                Return Descriptor IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Band Is Nothing, -1, Band.Columns.IndexOf(Me))
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return _hidden
            End Get
            Set(value As Boolean)
                _hidden = value : Changed()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value : Changed()
            End Set
        End Property

        Public Property Format As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = value : Changed()
            End Set
        End Property

        Public Property FormatInfo As IFormatProvider
            Get
                Return _formatInfo
            End Get
            Set(value As IFormatProvider)
                _formatInfo = value : Changed()
            End Set
        End Property

        Public Property CellActivation As Activation
            Get
                Return _activation
            End Get
            Set(value As Activation)
                _activation = value : Changed()
            End Set
        End Property

        Public Property ValueList As IValueList
            Get
                Return _valueList
            End Get
            Set(value As IValueList)
                _valueList = value : Changed()
            End Set
        End Property

        Public Property Style As ColumnStyle
            Get
                Return _style
            End Get
            Set(value As ColumnStyle)
                _style = value : Changed()
            End Set
        End Property

        Public Property SortIndicator As SortIndicator
            Get
                Return _sort
            End Get
            Set(value As SortIndicator)
                _sort = value
                If Band IsNot Nothing Then Band.ApplySort()
            End Set
        End Property

        Public Property DataType As Type
            Get
                If _dataType IsNot Nothing Then Return _dataType
                If Descriptor IsNot Nothing Then Return Descriptor.PropertyType
                Return GetType(String)
            End Get
            Set(value As Type)
                _dataType = value
            End Set
        End Property

        ''' <summary>The first or last (or next/previous) visible column of the band in shown order.</summary>
        Public Function GetRelatedVisibleColumn(relation As VisibleRelation) As UltraGridColumn
            If Band Is Nothing Then Return Nothing
            Dim shown As List(Of UltraGridColumn) = Band.VisibleColumns()
            If shown.Count = 0 Then Return Nothing
            Select Case relation
                Case VisibleRelation.First : Return shown(0)
                Case VisibleRelation.Last : Return shown(shown.Count - 1)
                Case VisibleRelation.Next
                    Dim i As Integer = shown.IndexOf(Me)
                    Return If(i >= 0 AndAlso i + 1 < shown.Count, shown(i + 1), Nothing)
                Case Else
                    Dim i As Integer = shown.IndexOf(Me)
                    Return If(i > 0, shown(i - 1), Nothing)
            End Select
        End Function

        ''' <summary>Turns a stored value into the text shown, through the value list and format.</summary>
        Friend Function FormatValue(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If _valueList IsNot Nothing Then
                Dim t As String = _valueList.GetText(value)
                If t IsNot Nothing Then Return t
            End If
            If Not String.IsNullOrEmpty(_format) AndAlso TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(_format, _formatInfo)
            Return Convert.ToString(value)
        End Function

        ''' <summary>Turns typed text into a value of the column's type (through the value list first).</summary>
        Friend Function ParseText(text As String) As Object
            If _valueList IsNot Nothing Then
                Dim found As Boolean
                Dim v As Object = _valueList.GetValue(text, found)
                If found Then Return v
            End If
            Dim t As Type = DataType
            If t Is Nothing OrElse t Is GetType(String) OrElse t Is GetType(Object) Then Return text
            If String.IsNullOrEmpty(text) Then Return DBNull.Value
            Try
                Dim u As Type = If(Nullable.GetUnderlyingType(t), t)
                If u Is GetType(Boolean) Then Return CBool(text)
                If u Is GetType(Guid) Then Return New Guid(text)
                Return Convert.ChangeType(text, u, If(_formatInfo, Globalization.CultureInfo.CurrentCulture))
            Catch ex As Exception
                Return text
            End Try
        End Function
    End Class

    Public Class ColumnsCollection
        Implements IEnumerable(Of UltraGridColumn)
        Private ReadOnly _band As UltraGridBand
        Private ReadOnly _list As New List(Of UltraGridColumn)

        Friend Sub New(band As UltraGridBand)
            _band = band
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridColumn
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                Dim c As UltraGridColumn = Find(key)
                If c Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return c
            End Get
        End Property

        Public Function Exists(key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        Friend Function Find(key As String) As UltraGridColumn
            For Each c As UltraGridColumn In _list
                If String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Function IndexOf(column As UltraGridColumn) As Integer
            Return _list.IndexOf(column)
        End Function

        ''' <summary>Adds an unbound column.</summary>
        Public Function Add(key As String, Optional caption As String = Nothing) As UltraGridColumn
            ' An unbound column kept from an earlier binding is handed back rather than added twice.
            Dim c As UltraGridColumn = Find(key)
            If c IsNot Nothing AndAlso Not c.IsBound Then
                If caption IsNot Nothing Then c.Header.Caption = caption
                Return c
            End If
            c = New UltraGridColumn(key)
            If caption IsNot Nothing Then c.Header.Caption = caption
            Insert(c)
            Return c
        End Function

        ''' <summary>Adds columns made beforehand (designer layouts).</summary>
        Public Sub AddRange(columns As Object())
            For Each o As Object In columns
                Dim c As UltraGridColumn = TryCast(o, UltraGridColumn)
                If c IsNot Nothing Then Insert(c)
            Next
        End Sub

        Friend Sub Insert(c As UltraGridColumn)
            c.Band = _band
            If c.Header.VisiblePosition < 0 Then c.Header.VisiblePosition = _list.Count
            _list.Add(c)
            If _band IsNot Nothing AndAlso _band.Layout IsNot Nothing AndAlso _band.Layout.Host IsNot Nothing Then _band.Layout.Host.OnLayoutChanged()
        End Sub

        Friend Sub Clear()
            _list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of UltraGridColumn) Implements IEnumerable(Of UltraGridColumn).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ' ---------------------------------------------------------------- filters, sorting, summaries

    Public Class FilterCondition
        Private ReadOnly ComparisionOperator As FilterComparisionOperator
        Private ReadOnly CompareValue As Object
        Public Sub New(op As FilterComparisionOperator, value As Object)
            ComparisionOperator = op
            CompareValue = value
        End Sub

        Friend Function Matches(value As Object) As Boolean
            Dim a As String = If(value Is Nothing OrElse TypeOf value Is DBNull, "", Convert.ToString(value))
            Dim b As String = If(CompareValue Is Nothing OrElse TypeOf CompareValue Is DBNull, "", Convert.ToString(CompareValue))
            Select Case ComparisionOperator
                Case FilterComparisionOperator.Equals : Return String.Equals(a, b, StringComparison.CurrentCultureIgnoreCase)
                Case FilterComparisionOperator.NotEquals : Return Not String.Equals(a, b, StringComparison.CurrentCultureIgnoreCase)
                Case FilterComparisionOperator.StartsWith : Return a.StartsWith(b, StringComparison.CurrentCultureIgnoreCase)
                Case FilterComparisionOperator.Contains : Return a.IndexOf(b, StringComparison.CurrentCultureIgnoreCase) >= 0
                Case Else : Return a.ToUpperInvariant() Like b.ToUpperInvariant()
            End Select
        End Function
    End Class

    Public Class FilterConditionsCollection
        Inherits System.Collections.ObjectModel.Collection(Of FilterCondition)
        Friend Filter As ColumnFilter

        Public Overloads Function Add(op As FilterComparisionOperator, compareValue As Object) As FilterCondition
            Dim c As New FilterCondition(op, compareValue)
            MyBase.Add(c)
            Return c
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As FilterCondition)
            MyBase.InsertItem(index, item)
            Filter.Owner.Apply()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Filter.Owner.Apply()
        End Sub
    End Class

    Public Class ColumnFilter
        Friend Owner As ColumnFiltersCollection
        Private _op As FilterLogicalOperator

        Public ReadOnly Property Column As UltraGridColumn
        Public ReadOnly Property FilterConditions As New FilterConditionsCollection()

        Friend Sub New(owner As ColumnFiltersCollection, column As UltraGridColumn)
            Me.Owner = owner
            Me.Column = column
            FilterConditions.Filter = Me
        End Sub

        Public Property LogicalOperator As FilterLogicalOperator
            Get
                Return _op
            End Get
            Set(value As FilterLogicalOperator)
                _op = value
                Owner.Apply()
            End Set
        End Property

        Public Sub ClearFilterConditions()
            FilterConditions.Clear()
        End Sub

        Friend Function Passes(row As UltraGridRow) As Boolean
            If FilterConditions.Count = 0 Then Return True
            Dim v As Object = row.Cells(Column).Value
            If _op = FilterLogicalOperator.Or Then Return FilterConditions.Any(Function(c) c.Matches(v))
            Return FilterConditions.All(Function(c) c.Matches(v))
        End Function
    End Class

    ''' <summary>The filters of a band's rows: rows that fail them are filtered out (hidden).</summary>
    Public Class ColumnFiltersCollection
        Private ReadOnly _band As UltraGridBand
        Private ReadOnly _filters As New Dictionary(Of UltraGridColumn, ColumnFilter)

        Friend Sub New(band As UltraGridBand)
            _band = band
        End Sub

        Default Public ReadOnly Property Item(key As String) As ColumnFilter
            Get
                Return Item(_band.Columns(key))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ColumnFilter
            Get
                Return Item(_band.Columns(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(column As UltraGridColumn) As ColumnFilter
            Get
                Dim f As ColumnFilter = Nothing
                If Not _filters.TryGetValue(column, f) Then
                    f = New ColumnFilter(Me, column)
                    _filters(column) = f
                End If
                Return f
            End Get
        End Property

        Public Sub ClearAllFilters()
            For Each f As ColumnFilter In _filters.Values.ToList()
                f.FilterConditions.Clear()
            Next
        End Sub

        Friend Function Passes(row As UltraGridRow) As Boolean
            For Each f As ColumnFilter In _filters.Values
                If Not f.Passes(row) Then Return False
            Next
            Return True
        End Function

        Friend Sub Apply()
            _band.ApplyFilters()
        End Sub
    End Class

    Public Class SortedColumnsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridColumn)
        Friend Band As UltraGridBand

        Public Overloads Sub Add(column As UltraGridColumn, descending As Boolean)
            If Not Contains(column) Then MyBase.Add(column)
            column.SortIndicator = If(descending, SortIndicator.Descending, SortIndicator.Ascending)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c As UltraGridColumn In Me.ToList()
                c.SortIndicator = SortIndicator.None
            Next
            MyBase.ClearItems()
        End Sub
    End Class

    Public Class SummarySettings
        Private ReadOnly _type As SummaryType
        Private ReadOnly _column As UltraGridColumn
        Public Property DisplayFormat As String
        Public Sub New(type As SummaryType, column As UltraGridColumn)
            _type = type
            _column = column
        End Sub
    End Class

    Public Class SummarySettingsCollection
        Inherits System.Collections.ObjectModel.Collection(Of SummarySettings)

        ''' <summary>
        ''' In this stub the summary is only recorded, and no value is ever computed or drawn. In
        ''' Infragistics it is calculated over the band's rows and shown in the summary footer.
        ''' </summary>
        Public Overloads Function Add(type As SummaryType, column As UltraGridColumn) As SummarySettings
            Dim s As New SummarySettings(type, column)
            MyBase.Add(s)
            Return s
        End Function
    End Class

    ' ---------------------------------------------------------------- bands

    ''' <summary>One level of the data: its columns, and (through a relation) the child bands under it.</summary>
    Public Class UltraGridBand
        Private _layout As UltraGridLayout

        Public Property Layout As UltraGridLayout
            Get
                Return _layout
            End Get
            Friend Set(value As UltraGridLayout)
                _layout = value
            End Set
        End Property
        Friend ParentBand As UltraGridBand
        Friend Relation As DataRelation
        Friend ChildRelationName As String
        Private _colHeadersVisible As Boolean = True

        Public ReadOnly Property Key As String
        Public ReadOnly Property Columns As ColumnsCollection
        Public Property Override As New UltraGridOverride()
        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
        Public ReadOnly Property SortedColumns As New SortedColumnsCollection()
        Public ReadOnly Property Summaries As New SummarySettingsCollection()
        Public Property ScrollTipField As String
        Public ReadOnly Property Header As New HeaderBase()
        Public Property HeaderVisible As Boolean
        Public Property SummaryFooterCaption As String

        Public Sub New(key As String, parentIndex As Integer)
            Me.Key = If(key, "")
            Columns = New ColumnsCollection(Me)
            ColumnFilters = New ColumnFiltersCollection(Me)
            SortedColumns.Band = Me
            Header.Owner = Me
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return If(Layout Is Nothing, -1, Layout.Bands.IndexOf(Me))
            End Get
        End Property

        Public Property ColHeadersVisible As Boolean
            Get
                Return _colHeadersVisible
            End Get
            Set(value As Boolean)
                _colHeadersVisible = value
                If Layout IsNot Nothing Then Layout.Changed()
            End Set
        End Property

        ''' <summary>Visible columns in shown order.</summary>
        Friend Function VisibleColumns() As List(Of UltraGridColumn)
            Return Columns.Where(Function(c) Not c.Hidden).OrderBy(Function(c) c.Header.VisiblePosition).ThenBy(Function(c) c.Index).ToList()
        End Function

        ''' <summary>Adds a new row to the band's data (the band-0 list) and makes it the active row.</summary>
        Public Function AddNew() As UltraGridRow
            If Layout Is Nothing OrElse Layout.Data Is Nothing Then Return Nothing
            Return Layout.Data.AddNewRow(Me)
        End Function

        Friend Sub ApplyFilters()
            If Layout IsNot Nothing AndAlso Layout.Data IsNot Nothing Then Layout.Data.ApplyFilters(Me)
        End Sub

        Friend Sub ApplySort()
            If Layout IsNot Nothing AndAlso Layout.Data IsNot Nothing Then Layout.Data.ApplySort(Me)
        End Sub
    End Class

    Public Class BandsCollection
        Implements IEnumerable(Of UltraGridBand)
        Private ReadOnly _list As New List(Of UltraGridBand)

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridBand
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridBand
            Get
                For Each b As UltraGridBand In _list
                    If String.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase) Then Return b
                Next
                Throw New ArgumentException("Key not found: " & key, "key")
            End Get
        End Property

        Public Function IndexOf(band As UltraGridBand) As Integer
            Return _list.IndexOf(band)
        End Function

        Friend Sub Add(band As UltraGridBand)
            _list.Add(band)
        End Sub

        Friend Sub Clear()
            _list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of UltraGridBand) Implements IEnumerable(Of UltraGridBand).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>Bands a designer laid out beforehand; their column settings apply to the bound band of the same place.</summary>
    Public Class BandsSerializer
        Inherits System.Collections.ObjectModel.Collection(Of UltraGridBand)
    End Class

    ' ---------------------------------------------------------------- layout

    Public Class UltraGridLayout
        Friend Host As IGridHost
        Friend Data As GridData
        Private _autoFit As AutoFitStyle
        Private _override As UltraGridOverride

        Public ReadOnly Property Bands As New BandsCollection()
        Public ReadOnly Property BandsSerializer As New BandsSerializer()
        Public Property ScrollBounds As ScrollBounds
        Public ReadOnly Property GroupByBox As New GroupByBox()
        Public Property Appearance As New Appearance()
        Public Property MaxRowScrollRegions As Integer
        Public Property MaxColScrollRegions As Integer
        Public ReadOnly Property RowScrollRegions As New List(Of RowScrollRegion)
        Public Property ViewStyle As ViewStyle
        Public Property ViewStyleBand As ViewStyleBand
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property ScrollStyle As ScrollStyle
        Public ReadOnly Property AddNewBox As New AddNewBox()
        Public Property TabNavigation As TabNavigation
        Public ReadOnly Property EmptyRowSettings As New EmptyRowSettings()
        Public Property LoadStyle As LoadStyle
        Public Property Tag As Object
        Public Property RowConnectorStyle As RowConnectorStyle
        Public Property ColumnChooserEnabled As DefaultableBoolean
        Public ReadOnly Property ValueLists As New ValueListsCollection()
        Public Property MaxBandDepth As Integer = 100
        Public Property UseFixedHeaders As Boolean

        Public Sub New()
            Override = New UltraGridOverride()
        End Sub

        Friend Sub Changed()
            If Host IsNot Nothing Then Host.OnLayoutChanged()
        End Sub

        Public Property Override As UltraGridOverride
            Get
                Return _override
            End Get
            Set(value As UltraGridOverride)
                _override = value
                If value IsNot Nothing Then value.Layout = Me
                Changed()
            End Set
        End Property

        Public Property AutoFitStyle As AutoFitStyle
            Get
                Return _autoFit
            End Get
            Set(value As AutoFitStyle)
                _autoFit = value : Changed()
            End Set
        End Property

        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                Return If(Data Is Nothing, Nothing, Data.ActiveRow)
            End Get
        End Property

        ''' <summary>The effective value of an override setting: the band's when set, else the layout's.</summary>
        Friend Function Resolve(Of T)(band As UltraGridBand, getter As Func(Of UltraGridOverride, T), unset As T) As T
            If band IsNot Nothing Then
                Dim v As T = getter(band.Override)
                If Not Object.Equals(v, unset) Then Return v
            End If
            Return getter(Override)
        End Function

        ''' <summary>Saves the column settings (caption, hidden, width, position) of every band.</summary>
        Public Sub Save(stream As IO.Stream, Optional format As Object = Nothing)
            ' The format argument is ignored in this stub. Only each band's key and each column's
            ' key, caption, hidden flag, width and visible position are written, in a plain binary
            ' layout. Infragistics saves far more of the layout in its own format, and the two
            ' formats cannot be read by each other.
            Dim w As New IO.BinaryWriter(stream, Text.Encoding.UTF8, True)
            w.Write(Bands.Count)
            For Each b As UltraGridBand In Bands
                w.Write(b.Key)
                w.Write(b.Columns.Count)
                For Each c As UltraGridColumn In b.Columns
                    w.Write(c.Key)
                    w.Write(If(c.Header.Caption, ""))
                    w.Write(c.Hidden)
                    w.Write(c.Width)
                    w.Write(c.Header.VisiblePosition)
                Next
            Next
            w.Flush()
        End Sub

        Public Sub Save(fileName As String, Optional format As Object = Nothing)
            Using fs As IO.FileStream = IO.File.Create(fileName)
                Save(fs)
            End Using
        End Sub

        ''' <summary>Loads settings written by Save onto the bands and columns of the same keys.</summary>
        Public Sub Load(stream As IO.Stream, Optional flags As Object = Nothing)
            ' The flags argument is ignored in this stub. Only data written by this stub's Save
            ' can be read, and entries whose band or column key is not found are skipped.
            ' Infragistics reads its own layout format and restores far more settings.
            Dim r As New IO.BinaryReader(stream, Text.Encoding.UTF8, True)
            Dim nb As Integer = r.ReadInt32()
            For i As Integer = 1 To nb
                Dim bkey As String = r.ReadString()
                Dim band As UltraGridBand = Bands.FirstOrDefault(Function(b) b.Key = bkey)
                Dim nc As Integer = r.ReadInt32()
                For j As Integer = 1 To nc
                    Dim ckey As String = r.ReadString(), caption As String = r.ReadString()
                    Dim hidden As Boolean = r.ReadBoolean(), width As Integer = r.ReadInt32(), pos As Integer = r.ReadInt32()
                    Dim col As UltraGridColumn = If(band Is Nothing, Nothing, band.Columns.Find(ckey))
                    If col IsNot Nothing Then
                        col.Header.Caption = caption
                        col.Hidden = hidden
                        col.Width = width
                        col.Header.VisiblePosition = pos
                    End If
                Next
            Next
        End Sub

        Public Sub Load(fileName As String, Optional flags As Object = Nothing)
            Using fs As IO.FileStream = IO.File.OpenRead(fileName)
                Load(fs)
            End Using
        End Sub
    End Class

    ' ---------------------------------------------------------------- rows and cells

    Public Class UltraGridCell
        Private ReadOnly _row As UltraGridRow
        Private ReadOnly _column As UltraGridColumn
        Private _appearance As Appearance

        Friend Sub New(row As UltraGridRow, column As UltraGridColumn)
            _row = row
            _column = column
        End Sub

        Public ReadOnly Property Row As UltraGridRow
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Column As UltraGridColumn
            Get
                Return _column
            End Get
        End Property

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then _appearance = New Appearance()
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
            End Set
        End Property

        Friend ReadOnly Property HasAppearance As Boolean
            Get
                Return _appearance IsNot Nothing
            End Get
        End Property

        ''' <summary>The cell's value; setting it writes the bound data (raising BeforeCellUpdate/AfterCellUpdate).</summary>
        Public Property Value As Object
            Get
                Return _row.GetValue(_column)
            End Get
            Set(value As Object)
                Dim host As IGridHost = _row.Host
                If host IsNot Nothing AndAlso Not host.BeforeCellUpdate(Me, value) Then Return
                _row.SetValue(_column, value)
                If host IsNot Nothing Then host.AfterCellUpdate(Me)
            End Set
        End Property

        ''' <summary>The text shown: the value through the column's value list and format.</summary>
        Public ReadOnly Property Text As String
            Get
                Return _column.FormatValue(Value)
            End Get
        End Property

        Public Property DroppedDown As Boolean
        Public Property SelStart As Integer
        Public Property SelLength As Integer
        Public Property SelText As String = ""

        Public ReadOnly Property Width As Integer
            Get
                Return _column.Width
            End Get
        End Property

        Public ReadOnly Property IsInEditMode As Boolean
            Get
                Dim g As UltraGrid = TryCast(_row.Host, UltraGrid)
                Return g IsNot Nothing AndAlso g.IsCurrentCellInEditMode AndAlso g.ActiveCell Is Me
            End Get
        End Property

        ''' <summary>Set True, the cell becomes the active cell.</summary>
        Public Property Activated As Boolean
            Get
                Dim g As UltraGrid = TryCast(_row.Host, UltraGrid)
                Return g IsNot Nothing AndAlso g.ActiveCell Is Me
            End Get
            Set(value As Boolean)
                If value Then Activate()
            End Set
        End Property

        Public Sub Activate()
            If _row.Host IsNot Nothing Then _row.Host.Activate(_row, Me)
        End Sub

        Public Sub CancelUpdate()
            _row.CancelCell(_column)
        End Sub
    End Class

    Public Class CellsCollection
        Implements IEnumerable(Of UltraGridCell)
        Private ReadOnly _row As UltraGridRow
        Private ReadOnly _cells As New Dictionary(Of UltraGridColumn, UltraGridCell)

        Friend Sub New(row As UltraGridRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(column As UltraGridColumn) As UltraGridCell
            Get
                Dim c As UltraGridCell = Nothing
                If Not _cells.TryGetValue(column, c) Then
                    c = New UltraGridCell(_row, column)
                    _cells(column) = c
                End If
                Return c
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return Item(_row.Band.Columns(key))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return Item(_row.Band.Columns(index))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _row.Band.Columns.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridCell) Implements IEnumerable(Of UltraGridCell).GetEnumerator
            Return _row.Band.Columns.Select(Function(c) Item(c)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The rows of one band under one parent row (or band 0): one row per item of the bound list.</summary>
    Public Class UltraGridChildBand
        Public ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property Rows As RowsCollection
        Friend Sub New(band As UltraGridBand, rows As RowsCollection)
            Me.Band = band
            Me.Rows = rows
        End Sub
        Public ReadOnly Property Key As String
            Get
                Return Band.Key
            End Get
        End Property
    End Class

    Public Class ChildBandsCollection
        Implements IEnumerable(Of UltraGridChildBand)
        Private ReadOnly _list As List(Of UltraGridChildBand)

        Friend Sub New(list As List(Of UltraGridChildBand))
            _list = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridChildBand
            Get
                Return _list(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridChildBand
            Get
                Return _list.First(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of UltraGridChildBand) Implements IEnumerable(Of UltraGridChildBand).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>One row: a bound item (usually a DataRowView) of a band.</summary>
    Public Class UltraGridRow
        Friend ReadOnly Data As GridData
        Friend Item As Object
        Friend ReadOnly Rows As RowsCollection
        Private ReadOnly _unbound As New Dictionary(Of UltraGridColumn, Object)
        Private ReadOnly _original As New Dictionary(Of UltraGridColumn, Object)
        Private _cells As CellsCollection
        Private _childBands As ChildBandsCollection
        Private _appearance As Appearance
        Private _cellAppearance As Appearance
        Private _hidden As Boolean
        Friend FilteredOut As Boolean
        Friend SelectedFlag As Boolean
        Friend Pending As Boolean
        Private _expanded As Boolean

        Public ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property ParentRow As UltraGridRow

        Friend Sub New(data As GridData, rows As RowsCollection, band As UltraGridBand, parent As UltraGridRow, item As Object)
            Me.Data = data
            Me.Rows = rows
            Me.Band = band
            Me.ParentRow = parent
            Me.Item = item
        End Sub

        Friend ReadOnly Property Host As IGridHost
            Get
                Return If(Band.Layout Is Nothing, Nothing, Band.Layout.Host)
            End Get
        End Property

        Public ReadOnly Property Cells As CellsCollection
            Get
                If _cells Is Nothing Then _cells = New CellsCollection(Me)
                Return _cells
            End Get
        End Property

        Public Property Appearance As Appearance
            Get
                If _appearance Is Nothing Then _appearance = New Appearance()
                Return _appearance
            End Get
            Set(value As Appearance)
                _appearance = value
            End Set
        End Property

        Public Property CellAppearance As Appearance
            Get
                If _cellAppearance Is Nothing Then _cellAppearance = New Appearance()
                Return _cellAppearance
            End Get
            Set(value As Appearance)
                _cellAppearance = value
            End Set
        End Property

        Friend ReadOnly Property AppearanceIfSet As Appearance
            Get
                Return If(_appearance, _cellAppearance)
            End Get
        End Property

        ''' <summary>Position in its rows collection.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return Rows.IndexOf(Me)
            End Get
        End Property

        ''' <summary>The bound item (a DataRowView for a table).</summary>
        Public ReadOnly Property ListObject As Object
            Get
                Return Item
            End Get
        End Property

        ''' <summary>Position in the bound list.</summary>
        Public ReadOnly Property ListIndex As Integer
            Get
                Return Rows.ListIndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property VisibleIndex As Integer
            Get
                Return Rows.VisibleRows().IndexOf(Me)
            End Get
        End Property

        Public ReadOnly Property IsAlternate As Boolean
            Get
                Return VisibleIndex Mod 2 = 1
            End Get
        End Property

        Public ReadOnly Property IsAddRow As Boolean
            Get
                Dim drv As DataRowView = TryCast(Item, DataRowView)
                Return drv IsNot Nothing AndAlso drv.IsNew
            End Get
        End Property

        Public ReadOnly Property HasParent As Boolean
            Get
                Return ParentRow IsNot Nothing
            End Get
        End Property

        Public Function HasChild() As Boolean
            Return ChildBands.Any(Function(cb) cb.Rows.Count > 0)
        End Function

        Public ReadOnly Property ChildBands As ChildBandsCollection
            Get
                If _childBands Is Nothing Then _childBands = New ChildBandsCollection(Data.MakeChildBands(Me))
                Return _childBands
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return _hidden OrElse FilteredOut
            End Get
            Set(value As Boolean)
                _hidden = value
                If Host IsNot Nothing Then Host.OnRowHiddenChanged(Me)
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Dim shown As Boolean? = If(Host Is Nothing, Nothing, Host.IsRowSelected(Me))
                Return If(shown.HasValue, shown.Value, SelectedFlag)
            End Get
            Set(value As Boolean)
                SelectedFlag = value
                If Host IsNot Nothing Then Host.SetRowSelected(Me, value)
            End Set
        End Property

        Public Property Activated As Boolean
            Get
                Return Host IsNot Nothing AndAlso Host.IsActive(Me)
            End Get
            Set(value As Boolean)
                If value Then Activate()
            End Set
        End Property

        Public Sub Activate()
            If Host IsNot Nothing Then Host.Activate(Me, Nothing)
        End Sub

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value
                If Data IsNot Nothing Then Data.ExpansionChanged()
            End Set
        End Property

        Public ReadOnly Property IsExpanded As Boolean
            Get
                Return _expanded
            End Get
        End Property

        Public Sub ExpandAll()
            _expanded = True
            For Each cb As UltraGridChildBand In ChildBands
                cb.Rows.ExpandAll()
            Next
            If Data IsNot Nothing Then Data.ExpansionChanged()
        End Sub

        Public Sub CollapseAll()
            _expanded = False
            If _childBands IsNot Nothing Then
                For Each cb As UltraGridChildBand In _childBands
                    cb.Rows.CollapseAll()
                Next
            End If
            If Data IsNot Nothing Then Data.ExpansionChanged()
        End Sub

        ''' <summary>A row being added that nobody has typed in or set a cell of (a screen's blank entry row).</summary>
        Friend ReadOnly Property BlankNew As Boolean
            Get
                Return _original.Count = 0 AndAlso Not Pending AndAlso TypeOf Item Is DataRowView AndAlso CType(Item, DataRowView).IsNew
            End Get
        End Property

        Public ReadOnly Property DataChanged As Boolean
            Get
                If _original.Count > 0 OrElse Pending Then Return True
                Dim drv As DataRowView = TryCast(Item, DataRowView)
                ' A row only begun for edit (the binding does so on the current row) holds no change until a value is written.
                Return drv IsNot Nothing AndAlso ((drv.IsEdit AndAlso drv.Row.HasVersion(DataRowVersion.Proposed)) OrElse drv.IsNew)
            End Get
        End Property

        Public Function GetSibling(relation As SiblingRow) As UltraGridRow
            Dim shown As List(Of UltraGridRow) = Rows.VisibleRows()
            Dim i As Integer = shown.IndexOf(Me)
            Select Case relation
                Case SiblingRow.First : Return shown.FirstOrDefault()
                Case SiblingRow.Last : Return shown.LastOrDefault()
                Case SiblingRow.Next : Return If(i >= 0 AndAlso i + 1 < shown.Count, shown(i + 1), Nothing)
                Case Else : Return If(i > 0, shown(i - 1), Nothing)
            End Select
        End Function

        ''' <summary>Commits the row's pending changes to its data row.</summary>
        Public Function Update() As Boolean
            Dim drv As DataRowView = TryCast(Item, DataRowView)
            If drv IsNot Nothing AndAlso (drv.IsEdit OrElse drv.IsNew) Then drv.EndEdit()
            _original.Clear()
            Pending = False
            Return True
        End Function

        ''' <summary>Puts back the values the row had before its pending changes.</summary>
        Public Sub CancelUpdate()
            For Each pair As KeyValuePair(Of UltraGridColumn, Object) In _original.ToList()
                WriteValue(pair.Key, pair.Value)
            Next
            _original.Clear()
            Pending = False
            Dim drv As DataRowView = TryCast(Item, DataRowView)
            If drv IsNot Nothing AndAlso (drv.IsEdit OrElse drv.IsNew) Then drv.CancelEdit()
            If Data IsNot Nothing Then Data.RowsChanged(Rows)
        End Sub

        Friend Sub CancelCell(column As UltraGridColumn)
            Dim v As Object = Nothing
            If _original.TryGetValue(column, v) Then
                WriteValue(column, v)
                _original.Remove(column)
            End If
        End Sub

        Public Sub Delete()
            Delete(True)
        End Sub

        Public Function Delete(displayPrompt As Boolean) As Boolean
            If Data Is Nothing Then Return False
            Return Data.DeleteRows(New List(Of UltraGridRow) From {Me}, displayPrompt)
        End Function

        Public Sub RefreshSortPosition()
            If Data IsNot Nothing Then Data.RowsChanged(Rows)
        End Sub

        Friend Function GetValue(column As UltraGridColumn) As Object
            ' A row being added that holds no values yet (Mono's view can hand one out) reads as empty.
            Dim drv As DataRowView = TryCast(Item, DataRowView)
            If drv IsNot Nothing AndAlso drv.Row.RowState = DataRowState.Detached AndAlso Not drv.Row.HasVersion(DataRowVersion.Proposed) AndAlso column.Descriptor IsNot Nothing AndAlso column.Band Is Band Then Return DBNull.Value
            If column.Descriptor IsNot Nothing AndAlso column.Band Is Band Then
                Return If(column.Descriptor.GetValue(Item), DBNull.Value)
            End If
            Dim u As Object = Nothing
            If _unbound.TryGetValue(column, u) Then Return u
            Return column.DefaultCellValue
        End Function

        Friend Sub SetValue(column As UltraGridColumn, value As Object)
            If Not _original.ContainsKey(column) Then _original(column) = GetValue(column)
            WriteValue(column, value)
        End Sub

        Private Sub WriteValue(column As UltraGridColumn, value As Object)
            If column.Descriptor IsNot Nothing AndAlso column.Band Is Band Then
                Dim drv As DataRowView = TryCast(Item, DataRowView)
                If drv IsNot Nothing Then
                    Dim dc As DataColumn = drv.Row.Table.Columns(column.Key)
                    If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso dc.DataType IsNot GetType(String)) Then value = DBNull.Value
                    If drv.IsNew OrElse drv.IsEdit Then
                        drv(column.Key) = value
                    ElseIf drv.Row.RowState <> DataRowState.Deleted AndAlso drv.Row.RowState <> DataRowState.Detached Then
                        drv.Row(dc) = value
                    End If
                Else
                    column.Descriptor.SetValue(Item, If(TypeOf value Is DBNull, Nothing, value))
                End If
            Else
                _unbound(column) = value
            End If
        End Sub
    End Class

    Public Class RowEnumerator
        Implements IEnumerator
        Private ReadOnly _rows As List(Of UltraGridRow)
        Private _i As Integer = -1

        Friend Sub New(rows As List(Of UltraGridRow))
            _rows = rows
        End Sub

        Public ReadOnly Property Current As UltraGridRow
            Get
                Return _rows(_i)
            End Get
        End Property

        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _i += 1
            Return _i < _rows.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            _i = -1
        End Sub
    End Class

    ''' <summary>The rows of a band (under a parent row for child bands), in the order of the bound list.</summary>
    Public Class RowsCollection
        Implements IEnumerable
        Private ReadOnly _data As GridData
        Private ReadOnly _parent As UltraGridRow
        Private _list As IList
        Private _rows As New List(Of UltraGridRow)
        Private ReadOnly _byItem As New Dictionary(Of Object, UltraGridRow)
        Friend Dirty As Boolean = True

        Public ReadOnly Property Band As UltraGridBand

        Friend Sub New(data As GridData, band As UltraGridBand, parent As UltraGridRow, list As IList)
            _data = data
            Me.Band = band
            _parent = parent
            _list = list
            Dim bl As IBindingList = TryCast(list, IBindingList)
            If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf ListChanged
        End Sub

        Friend ReadOnly Property List As IList
            Get
                Return _list
            End Get
        End Property

        Friend Sub Detach()
            Dim bl As IBindingList = TryCast(_list, IBindingList)
            If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf ListChanged
        End Sub

        Private Sub ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged Then Dirty = True
            _data.RowsChanged(Me)
        End Sub

        Private Shared Function KeyOf(item As Object) As Object
            Dim drv As DataRowView = TryCast(item, DataRowView)
            Return If(drv IsNot Nothing, CObj(drv.Row), item)
        End Function

        ''' <summary>Brings the rows in step with the list: rows keep their identity, new items get new rows (InitializeRow).</summary>
        Friend Function Current() As List(Of UltraGridRow)
            If Not Dirty Then Return _rows
            Dirty = False
            Dim fresh As New List(Of UltraGridRow)(_list.Count)
            Dim made As New List(Of UltraGridRow)
            Dim seen As New HashSet(Of Object)
            For i As Integer = 0 To _list.Count - 1
                Dim item As Object = _list(i)
                Dim k As Object = KeyOf(item)
                seen.Add(k)
                Dim row As UltraGridRow = Nothing
                If Not _byItem.TryGetValue(k, row) OrElse Not Object.ReferenceEquals(row.Item, item) AndAlso Not TypeOf item Is DataRowView Then
                    row = New UltraGridRow(_data, Me, Band, _parent, item)
                    _byItem(k) = row
                    made.Add(row)
                ElseIf TypeOf item Is DataRowView AndAlso row.Item IsNot item Then
                    ' The view handed out a new DataRowView for the same row (a row being added was ended): the row, with
                    ' its changes still to commit, follows the view.
                    row.Item = item
                End If
                fresh.Add(row)
            Next
            For Each k As Object In _byItem.Keys.Where(Function(x) Not seen.Contains(x)).ToList()
                _byItem.Remove(k)
            Next
            _rows = fresh
            For Each r As UltraGridRow In made
                r.FilteredOut = Not Band.ColumnFilters.Passes(r)
            Next
            For Each r As UltraGridRow In made
                _data.RowInitialized(r)
            Next
            Return _rows
        End Function

        Friend Function RowOf(item As Object) As UltraGridRow
            Current()
            Dim row As UltraGridRow = Nothing
            If item IsNot Nothing Then _byItem.TryGetValue(KeyOf(item), row)
            Return row
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Current().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return Current()(index)
            End Get
        End Property

        Public Function IndexOf(row As UltraGridRow) As Integer
            Return Current().IndexOf(row)
        End Function

        Friend Function ListIndexOf(row As UltraGridRow) As Integer
            Return Current().IndexOf(row)
        End Function

        Friend Function VisibleRows() As List(Of UltraGridRow)
            Return Current().Where(Function(r) Not r.Hidden).ToList()
        End Function

        Public Function GetRowAtVisibleIndex(index As Integer) As UltraGridRow
            Dim shown As List(Of UltraGridRow) = VisibleRows()
            Return If(index >= 0 AndAlso index < shown.Count, shown(index), Nothing)
        End Function

        Public ReadOnly Property FilteredInRowCount As Integer
            Get
                Return Current().Where(Function(r) Not r.FilteredOut).Count()
            End Get
        End Property

        Public ReadOnly Property ColumnFilters As ColumnFiltersCollection
            Get
                Return Band.ColumnFilters
            End Get
        End Property

        Public ReadOnly Property All As UltraGridRow()
            Get
                Return Current().ToArray()
            End Get
        End Property

        ''' <summary>
        ''' In this stub the recursive argument is ignored: each row's ExpandAll always walks down
        ''' through every child band. In Infragistics, False expands only the rows of this
        ''' collection.
        ''' </summary>
        Public Sub ExpandAll(Optional recursive As Boolean = True)
            For Each r As UltraGridRow In Current()
                r.ExpandAll()
            Next
        End Sub

        ''' <summary>
        ''' In this stub the recursive argument is ignored, and each row collapses the child rows it
        ''' has already loaded. In Infragistics, False collapses only the rows of this collection.
        ''' </summary>
        Public Sub CollapseAll(Optional recursive As Boolean = True)
            For Each r As UltraGridRow In Current()
                r.CollapseAll()
            Next
        End Sub

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(Current().ToList())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class SelectedRowsCollection
        Implements IEnumerable
        Private ReadOnly _data As Func(Of GridData)

        Friend Sub New(data As Func(Of GridData))
            _data = data
        End Sub

        Private Function Rows() As List(Of UltraGridRow)
            Dim d As GridData = _data()
            If d Is Nothing OrElse d.Rows Is Nothing Then Return New List(Of UltraGridRow)
            Return d.AllLoadedRows().Where(Function(r) r.Selected).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Rows().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return Rows()(index)
            End Get
        End Property

        Public Sub Add(row As UltraGridRow)
            row.Selected = True
        End Sub

        Public Sub AddRange(rows As UltraGridRow())
            For Each r As UltraGridRow In rows
                r.Selected = True
            Next
        End Sub

        Public Sub Remove(row As UltraGridRow)
            row.Selected = False
        End Sub

        Public Sub Clear()
            For Each r As UltraGridRow In Rows()
                r.Selected = False
            Next
        End Sub

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(Rows())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class Selected
        Public ReadOnly Property Rows As SelectedRowsCollection
        Friend Sub New(data As Func(Of GridData))
            Rows = New SelectedRowsCollection(data)
        End Sub
    End Class

    Public Class GridEventManager
        Private ReadOnly _off As New HashSet(Of GridEventIds)
        Private _all As Boolean = True

        ''' <summary>Set True, it turns on every event again, those turned off one by one too (as the real grid does).</summary>
        Public Property AllEventsEnabled As Boolean
            Get
                Return _all
            End Get
            Set(value As Boolean)
                _all = value
                If value Then _off.Clear()
            End Set
        End Property

        Public Sub SetEnabled(id As GridEventIds, enabled As Boolean)
            If enabled Then _off.Remove(id) Else _off.Add(id)
        End Sub

        Public Function IsEnabled(id As GridEventIds) As Boolean
            Return AllEventsEnabled AndAlso Not _off.Contains(id)
        End Function
    End Class

    ' ---------------------------------------------------------------- binding

    ''' <summary>
    ''' What the grid's DataGridView shows while rows of band 0 are expanded: each band-0 item, followed by the items of
    ''' its child rows when it is expanded. A child item shows its band's visible columns under the band-0 columns in
    ''' the same visible order.
    ''' </summary>
    Friend Class ChildRowsList
        Inherits List(Of Object)
        Implements ITypedList
        Private ReadOnly _props As PropertyDescriptorCollection

        Public Sub New(rows As RowsCollection)
            Dim band0 As UltraGridBand = rows.Band
            For Each r As UltraGridRow In rows.Current()
                Add(r.Item)
                If Not r.IsExpanded Then Continue For
                For Each cb As UltraGridChildBand In r.ChildBands
                    For Each c As UltraGridRow In cb.Rows.Current()
                        Add(c.Item)
                    Next
                Next
            Next
            Dim children As New Dictionary(Of DataTable, List(Of String))
            For Each b As UltraGridBand In band0.Layout.Bands.Where(Function(x) x.ParentBand Is band0 AndAlso x.Relation IsNot Nothing)
                children(b.Relation.ChildTable) = b.VisibleColumns().Select(Function(c) c.Key).ToList()
            Next
            Dim dv As DataView = TryCast(band0.Layout.Data.List, DataView)
            Dim shown As List(Of UltraGridColumn) = band0.VisibleColumns()
            Dim list As New List(Of PropertyDescriptor)
            For Each col As UltraGridColumn In band0.Columns
                If col.Descriptor IsNot Nothing Then list.Add(New ChildColumn(col.Descriptor, shown.IndexOf(col), If(dv Is Nothing, Nothing, dv.Table), children))
            Next
            _props = New PropertyDescriptorCollection(list.ToArray())
        End Sub

        Public Function GetItemProperties(listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Return _props
        End Function

        Public Function GetListName(listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
            Return ""
        End Function

        ''' <summary>A band-0 column: its own value for a band-0 item, the child band's column at the same visible place for a child item.</summary>
        Private Class ChildColumn
            Inherits PropertyDescriptor
            Private ReadOnly _inner As PropertyDescriptor
            Private ReadOnly _place As Integer
            Private ReadOnly _table As DataTable
            Private ReadOnly _children As Dictionary(Of DataTable, List(Of String))

            Public Sub New(inner As PropertyDescriptor, place As Integer, table As DataTable, children As Dictionary(Of DataTable, List(Of String)))
                MyBase.New(inner.Name, Nothing)
                _inner = inner
                _place = place
                _table = table
                _children = children
            End Sub

            Public Overrides Function GetValue(component As Object) As Object
                Dim drv As DataRowView = TryCast(component, DataRowView)
                If drv Is Nothing OrElse drv.Row.Table Is _table Then Return _inner.GetValue(component)
                Dim keys As List(Of String) = Nothing
                If drv.Row.RowState = DataRowState.Deleted OrElse drv.Row.RowState = DataRowState.Detached Then Return Nothing
                If _place < 0 OrElse Not _children.TryGetValue(drv.Row.Table, keys) OrElse _place >= keys.Count Then Return Nothing
                Return drv(keys(_place))
            End Function

            Public Overrides ReadOnly Property ComponentType As Type
                Get
                    Return _inner.ComponentType
                End Get
            End Property
            Public Overrides ReadOnly Property IsReadOnly As Boolean
                Get
                    Return True
                End Get
            End Property
            Public Overrides ReadOnly Property PropertyType As Type
                Get
                    Return GetType(Object)
                End Get
            End Property
            Public Overrides Function CanResetValue(component As Object) As Boolean
                Return False
            End Function
            Public Overrides Sub ResetValue(component As Object)
            End Sub
            Public Overrides Sub SetValue(component As Object, value As Object)
            End Sub
            Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
                Return False
            End Function
        End Class
    End Class

    ''' <summary>
    ''' What the grid's DataGridView and band 0's rows are bound to for a DataView: the view's rows in the grid's own order.
    ''' As in the real grid, a row stays where it is while it is edited or committed (Mono's sorted DataView moves it at once);
    ''' a new row comes last and a row gone is dropped; the view's order is taken again only when the view is reset (sorted).
    ''' </summary>
    Friend Class ShownList
        Implements IBindingList, ITypedList
        Private ReadOnly _view As IBindingList
        Private _order As List(Of DataRowView)
        ''' <summary>While set, a row being added is not handed out (the currency manager then does not end it into its table).</summary>
        Friend KeepNew As Boolean

        Public Event ListChanged As ListChangedEventHandler Implements IBindingList.ListChanged

        Public Sub New(view As DataView)
            _view = view
            _order = view.Cast(Of DataRowView)().ToList()
            AddHandler _view.ListChanged, AddressOf ViewChanged
        End Sub

        Public Sub Detach()
            RemoveHandler _view.ListChanged, AddressOf ViewChanged
        End Sub

        Private Sub ViewChanged(sender As Object, e As ListChangedEventArgs)
            Dim now As List(Of DataRowView) = _view.Cast(Of DataRowView)().ToList()
            If e.ListChangedType = ListChangedType.Reset OrElse e.ListChangedType >= ListChangedType.PropertyDescriptorAdded Then
                _order = now
                RaiseEvent ListChanged(Me, e)
                Return
            End If
            Dim byRow As Dictionary(Of DataRow, DataRowView) = now.ToDictionary(Function(r) r.Row)
            For i As Integer = _order.Count - 1 To 0 Step -1
                Dim v As DataRowView = Nothing
                If byRow.TryGetValue(_order(i).Row, v) Then
                    _order(i) = v
                Else
                    _order.RemoveAt(i)
                    RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemDeleted, i))
                End If
            Next
            Dim known As New HashSet(Of DataRow)(_order.Select(Function(r) r.Row))
            Dim added As Boolean = False
            For Each v As DataRowView In now.Where(Function(r) Not known.Contains(r.Row))
                ' A row added in the grid comes last; one the code puts into the table goes where the view shows it.
                Dim place As Integer = If(v.IsNew, _order.Count, Math.Min(now.IndexOf(v), _order.Count))
                _order.Insert(place, v)
                added = True
                RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemAdded, place))
            Next
            If added OrElse e.ListChangedType = ListChangedType.ItemDeleted OrElse e.NewIndex < 0 OrElse e.NewIndex >= now.Count Then Return
            Dim at As Integer = _order.IndexOf(now(e.NewIndex))
            If at >= 0 Then RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, at))
        End Sub

        Default Public Property Item(index As Integer) As Object Implements IList.Item
            Get
                Return If(KeepNew AndAlso _order(index).IsNew, Nothing, _order(index))
            End Get
            Set(value As Object)
                Throw New NotSupportedException()
            End Set
        End Property
        Public ReadOnly Property IsReadOnly As Boolean Implements IList.IsReadOnly
            Get
                Return _view.IsReadOnly
            End Get
        End Property
        Public ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
            Get
                Return _view.IsFixedSize
            End Get
        End Property
        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return _order.Count
            End Get
        End Property
        Public ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return _view.SyncRoot
            End Get
        End Property
        Public ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return _view.IsSynchronized
            End Get
        End Property
        Public ReadOnly Property AllowNew As Boolean Implements IBindingList.AllowNew
            Get
                Return _view.AllowNew
            End Get
        End Property
        Public ReadOnly Property AllowEdit As Boolean Implements IBindingList.AllowEdit
            Get
                Return _view.AllowEdit
            End Get
        End Property
        Public ReadOnly Property AllowRemove As Boolean Implements IBindingList.AllowRemove
            Get
                Return _view.AllowRemove
            End Get
        End Property
        Public ReadOnly Property SupportsChangeNotification As Boolean Implements IBindingList.SupportsChangeNotification
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property SupportsSearching As Boolean Implements IBindingList.SupportsSearching
            Get
                Return _view.SupportsSearching
            End Get
        End Property
        Public ReadOnly Property SupportsSorting As Boolean Implements IBindingList.SupportsSorting
            Get
                Return _view.SupportsSorting
            End Get
        End Property
        Public ReadOnly Property IsSorted As Boolean Implements IBindingList.IsSorted
            Get
                Return _view.IsSorted
            End Get
        End Property
        Public ReadOnly Property SortProperty As PropertyDescriptor Implements IBindingList.SortProperty
            Get
                Return _view.SortProperty
            End Get
        End Property
        Public ReadOnly Property SortDirection As ListSortDirection Implements IBindingList.SortDirection
            Get
                Return _view.SortDirection
            End Get
        End Property
        Public Function Add(value As Object) As Integer Implements IList.Add
            Return _view.Add(value)
        End Function
        Public Function Contains(value As Object) As Boolean Implements IList.Contains
            Return IndexOf(value) >= 0
        End Function
        Public Function IndexOf(value As Object) As Integer Implements IList.IndexOf
            Dim drv As DataRowView = TryCast(value, DataRowView)
            Return If(drv Is Nothing, -1, _order.FindIndex(Function(r) r.Row Is drv.Row))
        End Function
        Public Sub Clear() Implements IList.Clear
            _view.Clear()
        End Sub
        Public Sub Insert(index As Integer, value As Object) Implements IList.Insert
            _view.Insert(index, value)
        End Sub
        Public Sub Remove(value As Object) Implements IList.Remove
            _view.Remove(value)
        End Sub
        Public Sub RemoveAt(index As Integer) Implements IList.RemoveAt
            _order(index).Delete()
        End Sub
        Public Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
            CType(_order, ICollection).CopyTo(array, index)
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _order.GetEnumerator()
        End Function
        Public Function AddNew() As Object Implements IBindingList.AddNew
            Return _view.AddNew()
        End Function
        Public Sub AddIndex([property] As PropertyDescriptor) Implements IBindingList.AddIndex
            _view.AddIndex([property])
        End Sub
        Public Sub ApplySort([property] As PropertyDescriptor, direction As ListSortDirection) Implements IBindingList.ApplySort
            _view.ApplySort([property], direction)
        End Sub
        Public Function Find([property] As PropertyDescriptor, key As Object) As Integer Implements IBindingList.Find
            Dim i As Integer = _view.Find([property], key)
            Return If(i < 0, i, IndexOf(_view(i)))
        End Function
        Public Sub RemoveIndex([property] As PropertyDescriptor) Implements IBindingList.RemoveIndex
            _view.RemoveIndex([property])
        End Sub
        Public Sub RemoveSort() Implements IBindingList.RemoveSort
            _view.RemoveSort()
        End Sub
        Public Function GetItemProperties(listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Return CType(_view, ITypedList).GetItemProperties(listAccessors)
        End Function
        Public Function GetListName(listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName
            Return CType(_view, ITypedList).GetListName(listAccessors)
        End Function
    End Class

    ''' <summary>Turns a data source into bands and rows and keeps them in step with it.</summary>
    Friend Class GridData
        Public ReadOnly Layout As UltraGridLayout
        Public Rows As RowsCollection
        Public ActiveRow As UltraGridRow
        Public Source As Object
        Public List As IList
        ''' <summary>Band 0's rows in the grid's own order, for a DataView.</summary>
        Public Shown As ShownList
        ''' <summary>True while the rows are re-sorted or rebound: selection changes then are not the user's.</summary>
        Public Resetting As Boolean
        Private ReadOnly _childRows As New List(Of RowsCollection)

        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
            layout.Data = Me
        End Sub

        ''' <summary>An item of a list of texts or numbers.</summary>
        Friend Class ListValue
            Public Property Value As Object
        End Class

        ''' <summary>The list a data source stands for: a DataView for tables and sets (the first table, or the named member).</summary>
        Public Shared Function ResolveList(source As Object, member As String) As IList
            If source Is Nothing Then Return Nothing
            Dim ds As DataSet = TryCast(source, DataSet)
            If ds IsNot Nothing Then
                If ds.Tables.Count = 0 Then Return Nothing
                Dim t As DataTable = If(String.IsNullOrEmpty(member), ds.Tables(0), ds.Tables(member))
                Return t.DefaultView
            End If
            Dim dt As DataTable = TryCast(source, DataTable)
            If dt IsNot Nothing Then Return dt.DefaultView
            Dim dv As DataView = TryCast(source, DataView)
            If dv IsNot Nothing Then Return dv
            Dim src As IListSource = TryCast(source, IListSource)
            If src IsNot Nothing Then Return src.GetList()
            Dim l As IList = TryCast(source, IList)
            Dim it As Type = If(l Is Nothing, Nothing, ListBindingHelper.GetListItemType(l))
            ' A list of texts or numbers shows each item itself, in its one column.
            If it Is GetType(String) OrElse (it IsNot Nothing AndAlso it.IsPrimitive) Then Return l.Cast(Of Object)().Select(Function(x) New ListValue With {.Value = x}).ToList()
            If l IsNot Nothing Then Return l
            Dim e As IEnumerable = TryCast(source, IEnumerable)
            If e IsNot Nothing Then Return e.Cast(Of Object)().ToList()
            Return Nothing
        End Function

        ''' <summary>Binds: builds band 0 (and the child bands of the table's relations), keeping the settings of columns of the same key.</summary>
        Public Sub Bind(source As Object, member As String)
            Source = source
            For Each r As RowsCollection In _childRows
                r.Detach()
            Next
            _childRows.Clear()
            If Rows IsNot Nothing Then Rows.Detach()
            If Shown IsNot Nothing Then Shown.Detach()
            Shown = Nothing
            Rows = Nothing
            ActiveRow = Nothing
            List = ResolveList(source, member)
            Dim old As List(Of UltraGridBand) = Layout.Bands.ToList()
            Layout.Bands.Clear()
            If List Is Nothing Then
                ' No data: the bands (or one empty band) stay, with no rows.
                If old.Count = 0 Then old.Add(New UltraGridBand("", -1) With {.Layout = Layout})
                For Each band As UltraGridBand In old
                    Layout.Bands.Add(band)
                Next
                Rows = New RowsCollection(Me, old(0), Nothing, New List(Of Object))
                Return
            End If
            Dim dv As DataView = TryCast(List, DataView)
            Dim band0 As UltraGridBand = MakeBand(If(dv IsNot Nothing, dv.Table.TableName, ""), ListBindingHelper.GetListItemProperties(List), old, 0)
            If dv IsNot Nothing Then AddChildBands(band0, dv.Table, old, New HashSet(Of DataTable) From {dv.Table})
            If dv IsNot Nothing Then Shown = New ShownList(dv)
            Rows = New RowsCollection(Me, band0, Nothing, If(CType(Shown, IList), List))
        End Sub

        Private Function MakeBand(key As String, props As PropertyDescriptorCollection, old As List(Of UltraGridBand), index As Integer) As UltraGridBand
            Dim prev As UltraGridBand = old.FirstOrDefault(Function(b) String.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase))
            If prev Is Nothing AndAlso index < old.Count AndAlso index = 0 Then prev = old(0)
            Dim preset As UltraGridBand = If(index < Layout.BandsSerializer.Count, Layout.BandsSerializer(index), Nothing)
            Dim band As New UltraGridBand(key, -1)
            band.Layout = Layout
            If prev IsNot Nothing Then
                band.Override = prev.Override
                band.ColHeadersVisible = prev.ColHeadersVisible
            ElseIf preset IsNot Nothing Then
                band.Override = preset.Override
                band.ColHeadersVisible = preset.ColHeadersVisible
            End If
            Layout.Bands.Add(band)
            For Each pd As PropertyDescriptor In props
                If GetType(IList).IsAssignableFrom(pd.PropertyType) Then Continue For
                Dim col As UltraGridColumn = Nothing
                If prev IsNot Nothing Then col = prev.Columns.Find(pd.Name)
                If col Is Nothing AndAlso preset IsNot Nothing Then col = preset.Columns.Find(pd.Name)
                If col Is Nothing Then col = New UltraGridColumn(pd.Name)
                col.Descriptor = pd
                band.Columns.Insert(col)
            Next
            If prev IsNot Nothing Then
                For Each col As UltraGridColumn In prev.Columns.Where(Function(c) Not c.IsBound).ToList()
                    band.Columns.Insert(col)
                Next
            End If
            Return band
        End Function

        Private Sub AddChildBands(parent As UltraGridBand, table As DataTable, old As List(Of UltraGridBand), seen As HashSet(Of DataTable))
            For Each rel As DataRelation In table.ChildRelations
                If seen.Contains(rel.ChildTable) OrElse Layout.Bands.Count >= Layout.MaxBandDepth Then Continue For
                Dim band As UltraGridBand = MakeBand(rel.RelationName, ListBindingHelper.GetListItemProperties(rel.ChildTable.DefaultView), old, Layout.Bands.Count)
                band.ParentBand = parent
                band.Relation = rel
                seen.Add(rel.ChildTable)
                AddChildBands(band, rel.ChildTable, old, seen)
                seen.Remove(rel.ChildTable)
            Next
        End Sub

        Public Function MakeChildBands(row As UltraGridRow) As List(Of UltraGridChildBand)
            Dim result As New List(Of UltraGridChildBand)
            Dim drv As DataRowView = TryCast(row.Item, DataRowView)
            For Each band As UltraGridBand In Layout.Bands.Where(Function(b) b.ParentBand Is row.Band)
                Dim list As IList = If(drv Is Nothing, New List(Of Object), CType(drv.CreateChildView(band.Relation), IList))
                Dim rows As New RowsCollection(Me, band, row, list)
                _childRows.Add(rows)
                result.Add(New UltraGridChildBand(band, rows))
            Next
            Return result
        End Function

        ''' <summary>Every row made so far (band 0 and loaded child rows).</summary>
        Public Function AllLoadedRows() As IEnumerable(Of UltraGridRow)
            Dim result As New List(Of UltraGridRow)
            If Rows IsNot Nothing Then result.AddRange(Rows.Current())
            For Each r As RowsCollection In _childRows
                If Not r.Dirty Then result.AddRange(r.Current())
            Next
            Return result
        End Function

        Public Sub RowInitialized(row As UltraGridRow)
            If Layout.Host IsNot Nothing Then Layout.Host.OnRowInitialized(row)
        End Sub

        Public Event Changed As EventHandler
        ''' <summary>A row was expanded or collapsed: the grid shows or hides the child rows under it.</summary>
        Public Event Expansion As EventHandler

        Public Sub ExpansionChanged()
            RaiseEvent Expansion(Me, EventArgs.Empty)
        End Sub

        Public Sub RowsChanged(rows As RowsCollection)
            rows.Dirty = True
            RaiseEvent Changed(rows, EventArgs.Empty)
        End Sub

        Public Sub ApplyFilters(band As UltraGridBand)
            For Each r As UltraGridRow In AllLoadedRows().Where(Function(x) x.Band Is band).ToList()
                Dim out As Boolean = Not band.ColumnFilters.Passes(r)
                If r.FilteredOut <> out Then
                    r.FilteredOut = out
                    If Layout.Host IsNot Nothing Then Layout.Host.OnRowHiddenChanged(r)
                End If
            Next
        End Sub

        ''' <summary>Sorts a band's list by its columns' sort indicators (DataViews only).</summary>
        Public Sub ApplySort(band As UltraGridBand)
            Dim dv As DataView = If(band.ParentBand Is Nothing, TryCast(List, DataView), Nothing)
            If dv Is Nothing Then Return
            Dim parts As New List(Of String)
            For Each c As UltraGridColumn In band.Columns
                If c.IsBound AndAlso c.SortIndicator = SortIndicator.Ascending Then parts.Add("[" & c.Key & "] ASC")
                If c.IsBound AndAlso c.SortIndicator = SortIndicator.Descending Then parts.Add("[" & c.Key & "] DESC")
            Next
            Dim s As String = String.Join(", ", parts)
            ' A sort moves rows, not the selection: the grid raises no selection change meanwhile.
            Resetting = True
            Try
                If dv.Sort <> s Then dv.Sort = s
            Finally
                Resetting = False
            End Try
        End Sub

        Public Function AddNewRow(band As UltraGridBand) As UltraGridRow
            If band.ParentBand IsNot Nothing Then
                Dim parent As UltraGridRow = ActiveRow
                While parent IsNot Nothing AndAlso parent.Band IsNot band.ParentBand
                    parent = parent.ParentRow
                End While
                If parent Is Nothing Then Return Nothing
                Dim cb As UltraGridChildBand = parent.ChildBands.FirstOrDefault(Function(x) x.Band Is band)
                Return AddTo(cb.Rows, band)
            End If
            Return AddTo(Rows, band)
        End Function

        Private Function AddTo(rows As RowsCollection, band As UltraGridBand) As UltraGridRow
            Dim bl As IBindingList = TryCast(rows.List, IBindingList)
            If bl Is Nothing Then Return Nothing
            Dim grid As UltraGrid = TryCast(Layout.Host, UltraGrid)
            If grid IsNot Nothing AndAlso Not grid.OnBeforeRowInsert() Then Return Nothing
            Dim item As Object = bl.AddNew()
            Dim drv As DataRowView = TryCast(item, DataRowView)
            For Each c As UltraGridColumn In band.Columns
                If c.IsBound AndAlso c.DefaultCellValue IsNot Nothing AndAlso drv IsNot Nothing Then drv(c.Key) = c.DefaultCellValue
            Next
            RowsChanged(rows)
            Dim row As UltraGridRow = rows.RowOf(item)
            ' The filters judge the row on its default values (an empty list's grid made the row, still blank, while it was added).
            If row IsNot Nothing Then row.FilteredOut = Not band.ColumnFilters.Passes(row)
            If row IsNot Nothing AndAlso Layout.Host IsNot Nothing Then Layout.Host.Activate(row, Nothing)
            If row IsNot Nothing AndAlso grid IsNot Nothing Then grid.OnAfterRowInsert(row)
            Return row
        End Function

        Public DeleteHandler As Func(Of List(Of UltraGridRow), Boolean, Boolean)

        Public Function DeleteRows(rows As List(Of UltraGridRow), displayPrompt As Boolean) As Boolean
            If DeleteHandler IsNot Nothing Then Return DeleteHandler(rows, displayPrompt)
            For Each r As UltraGridRow In rows
                RemoveItem(r)
            Next
            Return True
        End Function

        Public Sub RemoveItem(r As UltraGridRow)
            Dim drv As DataRowView = TryCast(r.Item, DataRowView)
            If drv IsNot Nothing Then
                drv.Delete()
            ElseIf r.Rows.List IsNot Nothing AndAlso Not r.Rows.List.IsReadOnly Then
                r.Rows.List.Remove(r.Item)
            End If
            RowsChanged(r.Rows)
        End Sub
    End Class

End Namespace
