' Stand-in for Infragistics Windows Forms grids (Infragistics.Win.UltraWinGrid), part 2: the controls.
' UltraGrid is a DataGridView that shows band 0 of its data source (with the child rows of an expanded row under it,
' and the template add row that Override.AllowAddNew asks for) with the layout's settings and raises the
' grid events at their moments; UltraCombo is a ComboBox over the same row model (ValueMember/DisplayMember,
' Value/Text/SelectedRow agree; it can serve as a column's value list too); UltraDropDown is a hidden value list
' for grid columns. Print preview draws the rows plainly; the Excel exporter writes the visible rows as
' SpreadsheetML (or CSV for a .csv name). Written from the product's call sites only.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace Infragistics.Win.UltraWinGrid

    ' ---------------------------------------------------------------- event args

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout As UltraGridLayout
        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class InitializeRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow
        ''' <summary>
        ''' The reInitialize argument is dropped here, so handlers cannot tell a first InitializeRow
        ''' from a repeat (this file passes True after a cell update), unlike Infragistics, whose
        ''' args expose it as ReInitialize.
        ''' </summary>
        Public Sub New(row As UltraGridRow, reInitialize As Boolean)
            Me.Row = row
        End Sub
    End Class

    Public Class RowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow
        Public Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class CancelableRowEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Row As UltraGridRow
        Public Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class RowSelectedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow
        Public Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow
        Public Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Cell As UltraGridCell
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
    End Class

    Public Class DoubleClickCellEventArgs
        Inherits CellEventArgs
        Public Sub New(cell As UltraGridCell)
            MyBase.New(cell)
        End Sub
    End Class

    Public Class CancelableCellEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Cell As UltraGridCell
        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
    End Class

    Public Class BeforeCellUpdateEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Cell As UltraGridCell
        Public ReadOnly Property NewValue As Object
        Public Sub New(cell As UltraGridCell, newValue As Object)
            Me.Cell = cell
            Me.NewValue = newValue
        End Sub
    End Class

    Public Class BeforeRowsDeletedEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Rows As UltraGridRow()
        Public Property DisplayPromptMsg As Boolean
        Public Sub New(rows As UltraGridRow(), displayPromptMsg As Boolean)
            Me.Rows = rows
            Me.DisplayPromptMsg = displayPromptMsg
        End Sub
    End Class

    Public Class BandEventArgs
        Inherits EventArgs
        Public ReadOnly Property Band As UltraGridBand
        Public Sub New(band As UltraGridBand)
            Me.Band = band
        End Sub
    End Class

    ''' <summary>
    ''' The args carry nothing in this stub, unlike Infragistics, whose AfterSelectChangeEventArgs
    ''' gives the Type of what was selected (rows, cells or columns).
    ''' </summary>
    Public Class AfterSelectChangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Only Cancel is offered here; the Infragistics args also hold the new selections and their
    ''' type, which a handler cannot inspect in this stub.
    ''' </summary>
    Public Class BeforeSelectChangeEventArgs
        Inherits CancelEventArgs
    End Class

    ''' <summary>
    ''' Only Cancel is offered here; Infragistics passes the band and the sorted columns it is about
    ''' to apply, so a handler cannot see the new sort in this stub.
    ''' </summary>
    Public Class BeforeSortChangeEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class BeforeExitEditModeEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class BeforeColumnChooserDisplayedEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class BeforeCustomRowFilterDialogEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class BeforeMultiCellOperationEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class BeforeRowInsertEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class AfterColPosChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class BeforeRowFilterDropDownEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Column As UltraGridColumn
        Public Sub New(column As UltraGridColumn)
            Me.Column = column
        End Sub
    End Class

    Public Class DropDownEventArgs
        Inherits EventArgs
    End Class

    Public Class DataErrorInfo
        Public ReadOnly Property Exception As Exception
        Public Property ErrorText As String
        Public Sub New(ex As Exception)
            Exception = ex
            ErrorText = If(ex Is Nothing, "", ex.Message)
        End Sub
    End Class

    Public Class ErrorEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property DataErrorInfo As DataErrorInfo
        Public Sub New(info As DataErrorInfo)
            DataErrorInfo = info
        End Sub
    End Class

    Public Class PageHeaderFooter
        Public Property PageHeader As String
        Public Property PageFooter As String
        Public Property PageHeaderAppearance As New Appearance()
        Public Property PageHeaderBorderStyle As UIElementBorderStyle
        Public Property PageFooterBorderStyle As UIElementBorderStyle
        Public Property FitWidthToPages As Integer
    End Class

    Public Class PrintPreviewSettings
        Public Property Zoom As Double = 1
        Public Property DialogWidth As Integer
        Public Property DialogHeight As Integer
        Public Property DialogLeft As Integer
        Public Property DialogTop As Integer
    End Class

    Public Class CancelablePrintPreviewEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property DefaultLogicalPageLayoutInfo As New PageHeaderFooter()
        Public ReadOnly Property PrintPreviewSettings As New PrintPreviewSettings()
        Public ReadOnly Property PrintDocument As PrintDocument
        Public Sub New(document As PrintDocument)
            PrintDocument = document
        End Sub
    End Class

    ' ---------------------------------------------------------------- small helpers

    Public Class CellUIElement
        Inherits UIElement
    End Class

    Public Class RowScrollRegion
        Private ReadOnly _grid As UltraGrid
        Friend Sub New(grid As UltraGrid)
            _grid = grid
        End Sub

        Public Sub ScrollRowIntoView(row As UltraGridRow)
            If _grid IsNot Nothing Then _grid.ShowRow(row)
        End Sub

        Public Property ScrollPosition As Integer
            Get
                Return If(_grid Is Nothing, 0, Math.Max(0, _grid.FirstDisplayedScrollingRowIndex))
            End Get
            Set(value As Integer)
                If _grid IsNot Nothing Then _grid.ShowRow(_grid.Rows.GetRowAtVisibleIndex(value))
            End Set
        End Property

        ''' <summary>There is one scroll region, so it is always the last visible one.</summary>
        Public ReadOnly Property IsLastVisibleRegion As Boolean
            Get
                Return True
            End Get
        End Property

        Public Sub ScrollCellIntoView(cell As UltraGridCell, Optional colScrollRegion As ColScrollRegion = Nothing)
            If _grid IsNot Nothing AndAlso cell IsNot Nothing Then _grid.ShowRow(cell.Row)
        End Sub
    End Class

    Public Class ColScrollRegion
    End Class

    ' ---------------------------------------------------------------- the grid

    ''' <summary>The grid: a DataGridView showing band 0 of the data source, and the child rows of its expanded rows.</summary>
    Public Class UltraGrid
        Inherits DataGridView
        Implements IGridHost

        Private ReadOnly _layout As New UltraGridLayout()
        Private ReadOnly _data As GridData
        Private _source As Object
        Private _member As String = ""
        Private _applying As Integer
        Private _activeRow As UltraGridRow
        Private _noActiveRow As Boolean
        Private _lastRow As UltraGridRow
        Private _bound As Boolean
        Private _initRowDepth As Integer
        Private _refreshQueued As Boolean
        Private _shown As ShownList
        Private _childRows As ChildRowsList

        Public ReadOnly Property EventManager As New GridEventManager()
        Public ReadOnly Property Selected As Selected
        Public ReadOnly Property ActiveRowScrollRegion As RowScrollRegion
        Public ReadOnly Property ActiveColScrollRegion As New ColScrollRegion()
        Public Property UpdateMode As UpdateMode = UpdateMode.OnRowChangeOrLostFocus
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event InitializeRow As EventHandler(Of InitializeRowEventArgs)
        Public Event AfterSortChange As EventHandler(Of BandEventArgs)
        Public Event BeforeSortChange As EventHandler(Of BeforeSortChangeEventArgs)
        Public Event BeforeCellUpdate As EventHandler(Of BeforeCellUpdateEventArgs)
        Public Event AfterCellUpdate As EventHandler(Of CellEventArgs)
        Public Event AfterCellCancelUpdate As EventHandler(Of CellEventArgs)
        Public Event CellChange As EventHandler(Of CellEventArgs)
        Public Event ClickCellButton As EventHandler(Of CellEventArgs)
        Public Event AfterCellListCloseUp As EventHandler(Of CellEventArgs)
        Public Event BeforeRowsDeleted As EventHandler(Of BeforeRowsDeletedEventArgs)
        Public Event AfterRowsDeleted As EventHandler
        Public Event BeforeRowActivate As EventHandler(Of RowEventArgs)
        Public Event AfterRowActivate As EventHandler
        Public Event BeforeRowDeactivate As CancelEventHandler
        Public Event BeforeCellActivate As EventHandler(Of CancelableCellEventArgs)
        Public Event AfterCellActivate As EventHandler
        Public Event BeforeCellDeactivate As CancelEventHandler
        Public Event BeforeRowUpdate As EventHandler(Of CancelableRowEventArgs)
        Public Event AfterRowUpdate As EventHandler(Of RowEventArgs)
        Public Event AfterRowInsert As EventHandler(Of RowEventArgs)
        Public Event BeforeRowInsert As EventHandler(Of BeforeRowInsertEventArgs)
        Public Event BeforeSelectChange As EventHandler(Of BeforeSelectChangeEventArgs)
        Public Event AfterSelectChange As EventHandler(Of AfterSelectChangeEventArgs)
        Public Event DoubleClickRow As EventHandler(Of DoubleClickRowEventArgs)
        Public Event DoubleClickCell As EventHandler(Of DoubleClickCellEventArgs)
        Public Event BeforeExitEditMode As EventHandler(Of BeforeExitEditModeEventArgs)
        Public Event [Error] As EventHandler(Of ErrorEventArgs)
        Public Event BeforeColumnChooserDisplayed As EventHandler(Of BeforeColumnChooserDisplayedEventArgs)
        Public Event BeforeCustomRowFilterDialog As EventHandler(Of BeforeCustomRowFilterDialogEventArgs)
        Public Event BeforeRowFilterDropDown As EventHandler(Of BeforeRowFilterDropDownEventArgs)
        Public Event BeforeMultiCellOperation As EventHandler(Of BeforeMultiCellOperationEventArgs)
        Public Event InitializePrintPreview As EventHandler(Of CancelablePrintPreviewEventArgs)

        Public Sub New()
            _layout.Host = Me
            _data = New GridData(_layout)
            _data.DeleteHandler = AddressOf DeleteRowsAsked
            AddHandler _data.Changed, AddressOf DataChanged
            AddHandler _data.Expansion, AddressOf ShowChildRows
            _data.Bind(Nothing, "")
            Selected = New Selected(Function() _data)
            ActiveRowScrollRegion = New RowScrollRegion(Me)
            _layout.RowScrollRegions.Add(ActiveRowScrollRegion)
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            RowHeadersWidth = 24
            BackgroundColor = SystemColors.Window
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            AddHandler HorizontalScrollBar.ValueChanged, AddressOf ScrollHome
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return _data.Rows
            End Get
        End Property

        Private Function Fire(id As GridEventIds) As Boolean Implements IGridHost.EventEnabled
            Return EventManager.IsEnabled(id)
        End Function

        ' ---- binding

        Public Shadows Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                SetDataBinding(value, _member)
            End Set
        End Property

        Public Shadows Property DataMember As String
            Get
                Return _member
            End Get
            Set(value As String)
                SetDataBinding(_source, value)
            End Set
        End Property

        ''' <summary>Binds: builds the bands, raises InitializeLayout, shows band 0 and raises InitializeRow per row.</summary>
        Public Sub SetDataBinding(source As Object, member As String)
            Dim again As Boolean = _bound
            _bound = _bound OrElse source IsNot Nothing
            _source = source
            _member = If(member, "")
            _activeRow = Nothing
            _noActiveRow = False
            _lastRow = Nothing
            _applying += 1
            Try
                _data.Bind(source, _member)
                MyBase.DataSource = Nothing
                Columns.Clear()
                If source IsNot Nothing AndAlso Fire(GridEventIds.InitializeLayout) Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(_layout))
                _childRows = Nothing
                _shown = _data.Shown
                MyBase.DataSource = If(_shown, _data.List)
                ApplyLayout()
            Finally
                _applying -= 1
            End Try
            _data.Rows.Current()
            ShowHiddenRows()
            _lastRow = ActiveRow
            ShowChildRows(Nothing, EventArgs.Empty)
            ' A grid bound again once shown stands on its first row anew, as its first binding did when the grid was made.
            If again AndAlso _lastRow IsNot Nothing AndAlso IsHandleCreated AndAlso Fire(GridEventIds.AfterRowActivate) Then RaiseEvent AfterRowActivate(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' The child rows of each expanded band-0 row show under it (the grid then shows a list of both); a band-0 row with
        ''' child rows is marked + or - in its row selector, where a click expands or collapses it.
        ''' </summary>
        Private Sub ShowChildRows(sender As Object, e As EventArgs)
            If _data.Rows Is Nothing OrElse _applying > 0 OrElse _layout.Bands.Count < 2 Then Return
            Dim expanded As Boolean = _data.Rows.Current().Any(Function(r) r.IsExpanded AndAlso r.HasChild())
            If expanded OrElse _childRows IsNot Nothing Then
                _applying += 1
                Try
                    _childRows = If(expanded, New ChildRowsList(_data.Rows), Nothing)
                    MyBase.DataSource = If(CObj(_childRows), If(_shown, _data.List))
                    ApplyLayout()
                Finally
                    _applying -= 1
                End Try
                _lastRow = ActiveRow
                ShowHiddenRows()
                ' The rows selected stay so (binding again selects the first row).
                _data.Resetting = True
                Try
                    ClearSelection()
                    For Each r As UltraGridRow In _data.AllLoadedRows().Where(Function(x) x.SelectedFlag)
                        Dim gr As DataGridViewRow = ViewRow(r)
                        If gr IsNot Nothing Then gr.Selected = True
                    Next
                Finally
                    _data.Resetting = False
                End Try
            End If
            For Each r As UltraGridRow In _data.Rows.Current()
                Dim gr As DataGridViewRow = ViewRow(r)
                If gr IsNot Nothing AndAlso r.HasChild() Then gr.HeaderCell.Value = If(r.IsExpanded, "-", "+")
            Next
            If _childRows Is Nothing Then Return
            For Each c As DataGridViewRow In MyBase.Rows
                If c.Index < _childRows.Count AndAlso _data.Rows.RowOf(_childRows(c.Index)) Is Nothing Then c.DefaultCellStyle.Padding = New Padding(16, 0, 0, 0)
            Next
        End Sub

        Protected Overrides Sub OnRowHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnRowHeaderMouseClick(e)
            Dim row As UltraGridRow = ModelRow(e.RowIndex)
            If row IsNot Nothing AndAlso row.ParentRow Is Nothing AndAlso _layout.Bands.Count > 1 AndAlso row.HasChild() Then row.Expanded = Not row.IsExpanded
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            ' Mono's grid raises no click of a row selector: it is taken here.
            Dim hit As HitTestInfo = HitTest(e.X, e.Y)
            If hit.Type = DataGridViewHitTestType.RowHeader Then OnRowHeaderMouseClick(New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X, e.Y, e))
        End Sub

        Private Sub DataChanged(sender As Object, e As EventArgs)
            ' Child rows shown under their row follow their list at once.
            If _childRows IsNot Nothing AndAlso sender IsNot _data.Rows Then ShowChildRows(Nothing, EventArgs.Empty)
            If (sender Is _data.Rows OrElse _childRows IsNot Nothing) AndAlso Not _refreshQueued AndAlso IsHandleCreated Then
                _refreshQueued = True
                BeginInvoke(New MethodInvoker(Sub()
                                                  _refreshQueued = False
                                                  If _data.Rows IsNot Nothing Then _data.Rows.Current()
                                                  If _childRows IsNot Nothing Then ShowChildRows(Nothing, EventArgs.Empty)
                                                  ShowHiddenRows()
                                                  Invalidate()
                                              End Sub))
            End If
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            If _applying = 0 AndAlso e.ListChangedType = ListChangedType.Reset Then
                ApplyLayout()
                ShowHiddenRows()
            End If
        End Sub

        ' ---- layout onto the DataGridView

        Private ReadOnly Property Band0 As UltraGridBand
            Get
                Return If(_layout.Bands.Count > 0, _layout.Bands(0), Nothing)
            End Get
        End Property

        Friend Function GridColumn(col As UltraGridColumn) As DataGridViewColumn
            If col Is Nothing OrElse col.Band IsNot Band0 Then Return Nothing
            For Each c As DataGridViewColumn In Columns
                If String.Equals(c.Name, col.Key, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Private Function ModelColumn(c As DataGridViewColumn) As UltraGridColumn
            Dim b As UltraGridBand = Band0
            Return If(b Is Nothing OrElse c Is Nothing, Nothing, b.Columns.Find(c.Name))
        End Function

        Private Sub ApplyLayout()
            Dim band As UltraGridBand = Band0
            If band Is Nothing Then Return
            _applying += 1
            Try
                For Each col As UltraGridColumn In band.Columns
                    Dim gc As DataGridViewColumn = GridColumn(col)
                    Dim wantCheck As Boolean = col.Style = ColumnStyle.CheckBox OrElse col.DataType Is GetType(Boolean)
                    Dim wantButton As Boolean = col.Style = ColumnStyle.Button
                    If gc Is Nothing OrElse (wantCheck AndAlso Not TypeOf gc Is DataGridViewCheckBoxColumn) OrElse (wantButton AndAlso Not TypeOf gc Is DataGridViewButtonColumn) Then
                        Dim at As Integer = If(gc Is Nothing, Columns.Count, gc.Index)
                        If gc IsNot Nothing Then Columns.Remove(gc)
                        gc = If(wantCheck, New DataGridViewCheckBoxColumn(), If(wantButton, CType(New DataGridViewButtonColumn(), DataGridViewColumn), New DataGridViewTextBoxColumn()))
                        gc.Name = col.Key
                        If col.IsBound Then gc.DataPropertyName = col.Key
                        If wantCheck AndAlso col.DataType IsNot GetType(Boolean) Then
                            ' Yes/No kept in a number column (Jet's True is -1) or as text.
                            Dim cb As DataGridViewCheckBoxColumn = DirectCast(gc, DataGridViewCheckBoxColumn)
                            Try
                                Dim t As Type = If(col.IsBound, col.DataType, GetType(Boolean))
                                cb.TrueValue = If(t Is GetType(Byte), CObj(CByte(1)), Convert.ChangeType(If(t Is GetType(String), CObj("True"), -1), t))
                                cb.FalseValue = Convert.ChangeType(If(t Is GetType(String), CObj("False"), 0), t)
                            Catch ex As Exception
                                cb.TrueValue = True : cb.FalseValue = False
                            End Try
                        End If
                        Columns.Insert(Math.Min(at, Columns.Count), gc)
                    End If
                    ApplyColumn(col, gc)
                Next
                OrderColumns(band)
                ApplyGridSettings()
            Finally
                _applying -= 1
            End Try
        End Sub

        Private Sub ApplyGridSettings()
            Dim band As UltraGridBand = Band0
            Dim allowUpdate As DefaultableBoolean = _layout.Resolve(band, Function(o) o.AllowUpdate, DefaultableBoolean.Default)
            MyBase.ReadOnly = (allowUpdate = DefaultableBoolean.False)
            ' A template add row (TemplateOnBottom, TemplateOnTopWithTabRepeat, FixedAddRowOnTop) is the grid's last row.
            AllowUserToAddRows = Not MyBase.ReadOnly AndAlso _layout.Resolve(band, Function(o) o.AllowAddNew, AllowAddNew.Default) >= AllowAddNew.TemplateOnBottom
            Dim click As CellClickAction = _layout.Resolve(band, Function(o) o.CellClickAction, CellClickAction.Default)
            Dim selType As SelectType = _layout.Resolve(band, Function(o) o.SelectTypeRow, SelectType.Default)
            If click = CellClickAction.RowSelect OrElse selType = SelectType.None Then
                SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Else
                SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
            End If
            MultiSelect = Not (selType = SelectType.Single OrElse selType = SelectType.SingleAutoDrag OrElse selType = SelectType.None)
            RowHeadersVisible = _layout.Resolve(band, Function(o) o.RowSelectors, DefaultableBoolean.Default) <> DefaultableBoolean.False
            ColumnHeadersVisible = band Is Nothing OrElse band.ColHeadersVisible
            Dim h As Integer = _layout.Resolve(band, Function(o) o.DefaultRowHeight, 0)
            If h > 0 Then RowTemplate.Height = h
            Select Case _layout.AutoFitStyle
                Case AutoFitStyle.ResizeAllColumns : AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                Case Else : AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            End Select
            Dim sortable As Boolean = _layout.Resolve(band, Function(o) o.HeaderClickAction, HeaderClickAction.Default) <> HeaderClickAction.Select
            For Each gc As DataGridViewColumn In Columns
                gc.SortMode = If(sortable AndAlso Not TypeOf gc Is DataGridViewButtonColumn, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            Next
            If _layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn AndAlso band IsNot Nothing Then
                Dim last As DataGridViewColumn = GridColumn(band.Columns.FirstOrDefault(Function(c) Not c.Hidden AndAlso c Is band.Columns.Where(Function(x) Not x.Hidden).OrderBy(Function(x) x.Header.VisiblePosition).LastOrDefault()))
                If last IsNot Nothing Then last.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
            If _layout.Appearance IsNot Nothing AndAlso Not _layout.Appearance.BackColor.IsEmpty Then BackgroundColor = _layout.Appearance.BackColor
        End Sub

        Private Sub ApplyColumn(col As UltraGridColumn, gc As DataGridViewColumn)
            gc.HeaderText = If(col.Header.Caption, col.Key)
            gc.ToolTipText = If(col.Header.ToolTipText, "")
            gc.Visible = Not col.Hidden
            If col.Width > 0 Then
                Try
                    If _layout.AutoFitStyle = AutoFitStyle.ResizeAllColumns Then gc.FillWeight = Math.Min(col.Width, 500) Else gc.Width = col.Width
                Catch ex As InvalidOperationException
                End Try
            End If
            gc.ReadOnly = col.CellActivation <> Activation.AllowEdit
            If col.ValueList Is Nothing Then
                gc.DefaultCellStyle.Format = If(col.Format, "")
                gc.DefaultCellStyle.FormatProvider = col.FormatInfo
            End If
            If col.CellAppearance IsNot Nothing Then col.CellAppearance.ApplyTo(gc.DefaultCellStyle, Nothing)
            Dim tb As DataGridViewTextBoxColumn = TryCast(gc, DataGridViewTextBoxColumn)
            If tb IsNot Nothing AndAlso col.MaxLength > 0 Then tb.MaxInputLength = col.MaxLength
        End Sub

        ''' <summary>Shows the band's columns in the order of their VisiblePosition.</summary>
        Private Sub OrderColumns(band As UltraGridBand)
            ' Mono shifts no other column for a DisplayIndex; a tie keeps the earlier column first. Each goes last, in order.
            For Each col As UltraGridColumn In band.Columns.OrderBy(Function(c) c.Header.VisiblePosition).ThenBy(Function(c) c.Index).ToList()
                Dim gc As DataGridViewColumn = GridColumn(col)
                If gc IsNot Nothing Then gc.DisplayIndex = Columns.Count
            Next
        End Sub

        Private Sub OnColumnChanged(column As UltraGridColumn) Implements IGridHost.OnColumnChanged
            If _applying > 0 Then Return
            Dim gc As DataGridViewColumn = GridColumn(column)
            If gc Is Nothing Then
                If column.Band Is Band0 Then ApplyLayout()
                Return
            End If
            _applying += 1
            Try
                ApplyColumn(column, gc)
                OrderColumns(Band0)
            Finally
                _applying -= 1
            End Try
            InvalidateColumn(gc.Index)
        End Sub

        Private Sub OnLayoutChanged() Implements IGridHost.OnLayoutChanged
            If _applying > 0 Then Return
            ApplyLayout()
        End Sub

        ' ---- rows

        Friend Function ModelRow(index As Integer) As UltraGridRow
            If index < 0 OrElse index >= MyBase.Rows.Count OrElse _data.Rows Is Nothing Then Return Nothing
            Dim gr As DataGridViewRow = MyBase.Rows(index)
            If gr.IsNewRow AndAlso index >= ListCount Then Return Nothing
            Dim row As UltraGridRow = _data.Rows.RowOf(gr.DataBoundItem)
            If row IsNot Nothing OrElse _childRows Is Nothing Then Return row
            ' A child row shown under its expanded row.
            For Each r As UltraGridRow In _data.Rows.Current().Where(Function(x) x.IsExpanded)
                For Each cb As UltraGridChildBand In r.ChildBands
                    row = cb.Rows.RowOf(gr.DataBoundItem)
                    If row IsNot Nothing Then Return row
                Next
            Next
            Return Nothing
        End Function

        Friend Function ViewRow(row As UltraGridRow) As DataGridViewRow
            If row IsNot Nothing AndAlso _childRows IsNot Nothing Then
                Dim j As Integer = _childRows.IndexOf(row.Item)
                Return If(j >= 0 AndAlso j < MyBase.Rows.Count, MyBase.Rows(j), Nothing)
            End If
            If row Is Nothing OrElse row.Rows IsNot _data.Rows Then Return Nothing
            Dim i As Integer = row.ListIndex
            If i < 0 OrElse i >= MyBase.Rows.Count Then Return Nothing
            Return MyBase.Rows(i)
        End Function

        Private Sub OnRowInitialized(row As UltraGridRow) Implements IGridHost.OnRowInitialized
            RaiseInitializeRow(row, False)
        End Sub

        Private Sub RaiseInitializeRow(row As UltraGridRow, again As Boolean)
            If _initRowDepth > 0 OrElse Not Fire(GridEventIds.InitializeRow) Then Return
            _initRowDepth += 1
            Try
                RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, again))
            Finally
                _initRowDepth -= 1
            End Try
        End Sub

        Private Sub ShowHiddenRows()
            If _data.Rows Is Nothing Then Return
            For Each r As UltraGridRow In _data.Rows.Current()
                Dim gr As DataGridViewRow = ViewRow(r)
                If gr IsNot Nothing AndAlso gr.Visible = r.Hidden Then SetRowVisible(gr, Not r.Hidden)
                ' The grid's rows made anew (Mono binds again once shown) lose their + or - mark.
                If gr IsNot Nothing AndAlso _layout.Bands.Count > 1 AndAlso r.HasChild() Then gr.HeaderCell.Value = If(r.IsExpanded, "-", "+")
            Next
        End Sub

        Private Sub SetRowVisible(gr As DataGridViewRow, visible As Boolean)
            Try
                If Not visible AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = gr.Index Then
                    Dim cm As CurrencyManager = TryCast(BindingContext(MyBase.DataSource), CurrencyManager)
                    If cm IsNot Nothing Then cm.SuspendBinding()
                    gr.Visible = False
                    If cm IsNot Nothing Then cm.ResumeBinding()
                Else
                    gr.Visible = visible
                End If
            Catch ex As InvalidOperationException
            End Try
        End Sub

        Private Sub OnRowHiddenChanged(row As UltraGridRow) Implements IGridHost.OnRowHiddenChanged
            Dim gr As DataGridViewRow = ViewRow(row)
            If gr IsNot Nothing Then SetRowVisible(gr, Not row.Hidden)
        End Sub

        Private Function IsRowSelected(row As UltraGridRow) As Boolean? Implements IGridHost.IsRowSelected
            Dim gr As DataGridViewRow = ViewRow(row)
            If gr Is Nothing Then Return Nothing
            Return gr.Selected
        End Function

        Private Sub SetRowSelected(row As UltraGridRow, value As Boolean) Implements IGridHost.SetRowSelected
            Dim gr As DataGridViewRow = ViewRow(row)
            If gr IsNot Nothing AndAlso gr.Selected <> value Then gr.Selected = value
        End Sub

        Private Function IsActive(row As UltraGridRow) As Boolean Implements IGridHost.IsActive
            Return row IsNot Nothing AndAlso ActiveRow Is row
        End Function

        Private Sub Activate(row As UltraGridRow, cell As UltraGridCell) Implements IGridHost.Activate
            Dim gr As DataGridViewRow = ViewRow(row)
            _noActiveRow = False
            If gr Is Nothing Then
                _activeRow = row
                _data.ActiveRow = row
                Return
            End If
            _activeRow = Nothing
            Dim gc As DataGridViewColumn = If(cell Is Nothing, Nothing, GridColumn(cell.Column))
            If gc Is Nothing OrElse Not gc.Visible Then gc = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).FirstOrDefault()
            If gc Is Nothing OrElse Not gr.Visible Then Return
            If CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = gr.Index AndAlso (cell Is Nothing OrElse CurrentCell.ColumnIndex = gc.Index) Then _data.ActiveRow = ActiveRow : Return
            Dim resetting As Boolean = _data.Resetting
            Try
                ' Making a row active in code leaves the rows that are selected as they were (no selection change is raised).
                _data.Resetting = True
                Dim kept As List(Of DataGridViewRow) = If(MultiSelect, SelectedRows.Cast(Of DataGridViewRow)().ToList(), New List(Of DataGridViewRow))
                CurrentCell = gr.Cells(gc.Index)
                ' Mono's grid can land on another cell of a row that a commit re-sorted under it: the cell asked for is made current.
                If CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = gr.Index AndAlso CurrentCell.ColumnIndex <> gc.Index Then SetCurrentCellAddressCore(gc.Index, gr.Index, True, False, False)
                For Each k As DataGridViewRow In kept.Where(Function(x) Not x.Selected)
                    k.Selected = True
                Next
            Catch ex As InvalidOperationException
            Catch ex As ArgumentOutOfRangeException
                ' Mono's grid scrolls to the row index it was given after the rows were re-sorted or reloaded under it.
            Finally
                _data.Resetting = resetting
            End Try
            _data.ActiveRow = ActiveRow
        End Sub

        Friend Sub ShowRow(row As UltraGridRow)
            Dim gr As DataGridViewRow = ViewRow(row)
            If gr IsNot Nothing AndAlso gr.Visible Then
                Try
                    FirstDisplayedScrollingRowIndex = gr.Index
                Catch ex As InvalidOperationException
                End Try
            End If
        End Sub

        Public Property ActiveRow As UltraGridRow
            Get
                If _activeRow IsNot Nothing Then Return _activeRow
                If CurrentCell Is Nothing Then Return BoundRow()
                Return ModelRow(CurrentCell.RowIndex)
            End Get
            Set(value As UltraGridRow)
                If value Is Nothing Then
                    _activeRow = Nothing
                    _noActiveRow = True
                    CurrentCell = Nothing
                    _data.ActiveRow = Nothing
                Else
                    Activate(value, Nothing)
                End If
            End Set
        End Property

        ''' <summary>With no current cell the grid stands on the row its binding is at (it keeps in step with the currency manager), unless code cleared the active row.</summary>
        Private Function BoundRow() As UltraGridRow
            If _noActiveRow OrElse MyBase.DataSource Is Nothing OrElse _data.Rows Is Nothing OrElse BindingContext Is Nothing Then Return Nothing
            Dim cm As CurrencyManager = TryCast(BindingContext(MyBase.DataSource), CurrencyManager)
            If cm Is Nothing OrElse cm.Position < 0 OrElse cm.Position >= cm.Count Then Return Nothing
            Return _data.Rows.RowOf(cm.Current)
        End Function

        Public Property ActiveCell As UltraGridCell
            Get
                Dim row As UltraGridRow = ActiveRow
                If row Is Nothing OrElse _activeRow IsNot Nothing OrElse CurrentCell Is Nothing Then Return Nothing
                Dim col As UltraGridColumn = ModelColumn(Columns(CurrentCell.ColumnIndex))
                Return If(col Is Nothing OrElse col.Band IsNot row.Band, Nothing, row.Cells(col))
            End Get
            Set(value As UltraGridCell)
                If value Is Nothing Then CurrentCell = Nothing Else Activate(value.Row, value)
            End Set
        End Property

        Public ReadOnly Property CurrentState As UltraGridState
            Get
                Dim s As UltraGridState = UltraGridState.None
                If ActiveRow IsNot Nothing Then s = s Or UltraGridState.Row
                If CurrentCell IsNot Nothing Then s = s Or UltraGridState.Cell
                If IsCurrentCellInEditMode Then s = s Or UltraGridState.InEdit Or UltraGridState.EditModeActivated
                Return s
            End Get
        End Property

        Public Function GetRow(which As ChildRow) As UltraGridRow
            Dim shown As List(Of UltraGridRow) = _data.Rows.VisibleRows()
            If shown.Count = 0 Then Return Nothing
            Return If(which = ChildRow.First, shown(0), shown(shown.Count - 1))
        End Function

        Public Sub BeginUpdate()
            SuspendLayout()
            _IsUpdating = True
        End Sub

        Public Sub EndUpdate()
            _IsUpdating = False
            ResumeLayout()
            Invalidate()
        End Sub

        Public ReadOnly Property IsUpdating As Boolean

        ' ---- cell updates

        ' A BeforeCellUpdate is in progress: a value its handler sets raises none (as the real grid's event manager).
        Private _inBeforeCellUpdate As Boolean

        Private Function BeforeCellUpdateAsked(cell As UltraGridCell, newValue As Object) As Boolean Implements IGridHost.BeforeCellUpdate
            If Not Fire(GridEventIds.BeforeCellUpdate) OrElse _inBeforeCellUpdate Then Return True
            Dim e As New BeforeCellUpdateEventArgs(cell, newValue)
            _inBeforeCellUpdate = True
            Try
                RaiseEvent BeforeCellUpdate(Me, e)
            Finally
                _inBeforeCellUpdate = False
            End Try
            Return Not e.Cancel
        End Function

        Private Sub AfterCellUpdateDone(cell As UltraGridCell) Implements IGridHost.AfterCellUpdate
            If Fire(GridEventIds.AfterCellUpdate) Then RaiseEvent AfterCellUpdate(Me, New CellEventArgs(cell))
            Dim gr As DataGridViewRow = ViewRow(cell.Row)
            If gr IsNot Nothing Then InvalidateRow(gr.Index)
            RaiseInitializeRow(cell.Row, True)
        End Sub

        Private Function CellAt(rowIndex As Integer, columnIndex As Integer) As UltraGridCell
            Dim row As UltraGridRow = ModelRow(rowIndex)
            If row Is Nothing OrElse columnIndex < 0 Then Return Nothing
            Dim col As UltraGridColumn = ModelColumn(Columns(columnIndex))
            Return If(col Is Nothing OrElse col.Band IsNot row.Band, Nothing, row.Cells(col))
        End Function

        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            MyBase.OnCellValidating(e)
            If e.Cancel OrElse Not IsCurrentCellInEditMode Then Return
            Dim cell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            If Not IsCurrentCellDirty AndAlso Object.Equals(e.FormattedValue, MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue) Then Return
            If Fire(GridEventIds.BeforeExitEditMode) Then
                Dim x As New BeforeExitEditModeEventArgs()
                RaiseEvent BeforeExitEditMode(Me, x)
                If x.Cancel Then e.Cancel = True : Return
            End If
            Dim newValue As Object = If(TypeOf e.FormattedValue Is String, cell.Column.ParseText(CStr(e.FormattedValue)), e.FormattedValue)
            If Not BeforeCellUpdateAsked(cell, newValue) Then
                CancelEdit()
                If Fire(GridEventIds.AfterCellUpdate) Then RaiseEvent AfterCellCancelUpdate(Me, New CellEventArgs(cell))
            End If
        End Sub

        ''' <summary>A cell that went with its rows or columns (the data was cleared or rebound) has nothing to leave.</summary>
        Protected Overrides Sub OnCellLeave(e As DataGridViewCellEventArgs)
            Try
                MyBase.OnCellLeave(e)
            Catch ex As ArgumentOutOfRangeException
            End Try
        End Sub

        ''' <summary>A row that a commit re-sorted or reloaded under the current cell has no cells to enter yet: the move goes on.</summary>
        Protected Overrides Sub OnCellEnter(e As DataGridViewCellEventArgs)
            Try
                MyBase.OnCellEnter(e)
            Catch ex As ArgumentOutOfRangeException
            End Try
        End Sub

        Protected Overrides Sub OnCellParsing(e As DataGridViewCellParsingEventArgs)
            MyBase.OnCellParsing(e)
            Dim cell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing OrElse Not TypeOf e.Value Is String Then Return
            If cell.Column.ValueList IsNot Nothing OrElse Not String.IsNullOrEmpty(cell.Column.Format) Then
                e.Value = cell.Column.ParseText(CStr(e.Value))
                If e.Value Is Nothing Then e.Value = DBNull.Value
                e.ParsingApplied = True
            End If
        End Sub

        Private _changing As DataGridViewCell

        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            ' When the handlers move the current cell, Mono's grid ends the same edit again: that is no second change.
            If _changing IsNot Nothing AndAlso _changing.RowIndex = e.RowIndex AndAlso _changing.ColumnIndex = e.ColumnIndex Then Return
            Dim outer As DataGridViewCell = _changing
            _changing = If(e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex), Nothing)
            Try
                CellValueChanged(e)
            Finally
                _changing = outer
            End Try
        End Sub

        Private Sub CellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If _applying > 0 Then Return
            Dim cell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell Is Nothing Then Return
            If Not cell.Column.IsBound Then
                cell.Row.SetValue(cell.Column, MyBase.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            End If
            cell.Row.Pending = True
            ' A value the user picked from a drop-down list: the list closes up on its row before the cell updates.
            Dim dd As UltraDropDown = TryCast(cell.Column.ValueList, UltraDropDown)
            If dd IsNot Nothing AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = e.RowIndex AndAlso CurrentCell.ColumnIndex = e.ColumnIndex Then dd.CloseUpOn(cell.Value)
            AfterCellUpdateDone(cell)
            ' A row being added (not yet saved) is checked and saved as a whole when it is left, not after each of its cells.
            If IsRowBeingAdded(cell.Row) Then Return
            If UpdateMode = UpdateMode.OnCellChange OrElse UpdateMode = UpdateMode.OnCellChangeOrLostFocus Then CommitRow(cell.Row)
        End Sub

        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If Not IsCurrentCellDirty OrElse CurrentCell Is Nothing Then Return
            Dim cell As UltraGridCell = CellAt(CurrentCell.RowIndex, CurrentCell.ColumnIndex)
            If cell Is Nothing Then Return
            ' Check boxes commit at once, as a click on them does.
            If TypeOf CurrentCell Is DataGridViewCheckBoxCell Then CommitEdit(DataGridViewDataErrorContexts.Commit)
            If Fire(GridEventIds.CellChange) Then RaiseEvent CellChange(Me, New CellEventArgs(cell))
        End Sub

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim row As UltraGridRow = ModelRow(e.RowIndex)
            If row Is Nothing OrElse e.ColumnIndex < 0 Then Return
            Dim col As UltraGridColumn = ModelColumn(Columns(e.ColumnIndex))
            If col Is Nothing OrElse col.Band IsNot row.Band Then Return
            If Not col.IsBound Then
                Dim v As Object = row.GetValue(col)
                If TypeOf Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                    e.Value = v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso CBool(v)
                Else
                    e.Value = col.FormatValue(v)
                End If
                e.FormattingApplied = True
            ElseIf col.ValueList IsNot Nothing AndAlso Not TypeOf Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                e.Value = col.FormatValue(e.Value)
                e.FormattingApplied = True
            ElseIf TypeOf Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn AndAlso Not TypeOf e.Value Is Boolean Then
                e.Value = e.Value IsNot Nothing AndAlso Not TypeOf e.Value Is DBNull AndAlso IsNumeric(e.Value) AndAlso CDbl(e.Value) <> 0
                e.FormattingApplied = True
            End If
            For Each o As UltraGridOverride In {_layout.Override, row.Band.Override}
                If e.RowIndex Mod 2 = 1 Then o.RowAlternateAppearance.ApplyTo(e.CellStyle, Nothing) Else o.RowAppearance.ApplyTo(e.CellStyle, Nothing)
            Next
            If row.AppearanceIfSet IsNot Nothing Then row.AppearanceIfSet.ApplyTo(e.CellStyle, Font)
            Dim cell As UltraGridCell = row.Cells(col)
            If cell.HasAppearance Then cell.Appearance.ApplyTo(e.CellStyle, Font)
        End Sub

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim box As TextBox = TryCast(e.Control, TextBox)
            ' Each change the user types raises CellChange (Mono's grid raises no CurrentCellDirtyStateChanged for it).
            If box IsNot Nothing Then
                RemoveHandler box.TextChanged, AddressOf EditTextChanged
                BeginInvoke(New MethodInvoker(Sub()
                                                  RemoveHandler box.TextChanged, AddressOf EditTextChanged
                                                  AddHandler box.TextChanged, AddressOf EditTextChanged
                                              End Sub))
            End If
            Dim col As UltraGridColumn = If(CurrentCell Is Nothing, Nothing, ModelColumn(Columns(CurrentCell.ColumnIndex)))
            If box Is Nothing OrElse col Is Nothing Then Return
            ' A formatted number (currency, groups) is edited bare, as the grid edits it, so that the text reads back as
            ' the number when the edit ends (Mono parses it with the type's converter, not through CellParsing).
            Dim v As Object = ModelRow(CurrentCell.RowIndex).GetValue(col)
            If Not String.IsNullOrEmpty(col.Format) AndAlso col.ValueList Is Nothing AndAlso (TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single) Then box.Text = Convert.ToString(v)
            Dim vl As ValueList = TryCast(col.ValueList, ValueList)
            Dim dd As UltraDropDown = TryCast(col.ValueList, UltraDropDown)
            Dim uc As UltraCombo = TryCast(col.ValueList, UltraCombo)
            If vl IsNot Nothing OrElse dd IsNot Nothing OrElse uc IsNot Nothing Then
                ' The list's texts are offered as the user types.
                Dim src As New AutoCompleteStringCollection()
                src.AddRange(If(vl IsNot Nothing, vl.ValueListItems.Select(Function(i) i.DisplayText).ToArray(), If(dd IsNot Nothing, dd.DisplayTexts(), uc.DisplayTexts())))
                box.AutoCompleteCustomSource = src
                box.AutoCompleteSource = AutoCompleteSource.CustomSource
                box.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            Else
                box.AutoCompleteMode = AutoCompleteMode.None
            End If
            box.CharacterCasing = CharacterCasing.Normal
            Dim click As CellClickAction = If(col.CellClickAction <> CellClickAction.Default, col.CellClickAction, _layout.Resolve(col.Band, Function(x) x.CellClickAction, CellClickAction.Default))
            If click = CellClickAction.EditAndSelectText Then box.SelectAll()
        End Sub

        Private Sub EditTextChanged(sender As Object, e As EventArgs)
            If Not IsCurrentCellInEditMode OrElse EditingControl IsNot sender OrElse CurrentCell Is Nothing Then Return
            Dim cell As UltraGridCell = CellAt(CurrentCell.RowIndex, CurrentCell.ColumnIndex)
            Dim editing As DataGridViewCell = CurrentCell
            ' The box is still taking its key (its auto-complete list comes after): an edit that a handler ends meanwhile
            ' keeps the box (Mono's grid disposes it), for the cell's next edit or, with none begun, until the key is done.
            _typing = True
            Try
                If cell IsNot Nothing AndAlso Fire(GridEventIds.CellChange) Then RaiseEvent CellChange(Me, New CellEventArgs(cell))
            Finally
                _typing = False
            End Try
            If Not IsCurrentCellInEditMode Then BeginInvoke(New MethodInvoker(Sub() If Not IsCurrentCellInEditMode AndAlso editing.DataGridView Is Me Then editing.DetachEditingControl()))
        End Sub
        Private _typing As Boolean

        Private Class TextCell
            Inherits DataGridViewTextBoxCell
            Public Overrides Sub DetachEditingControl()
                If Not DirectCast(DataGridView, UltraGrid)._typing Then MyBase.DetachEditingControl()
            End Sub
            ' An edit ended with the value the cell holds changes nothing (Mono's grid writes it back all the same).
            Protected Overrides Function SetValue(rowIndex As Integer, value As Object) As Boolean
                Return (DataGridView IsNot Nothing AndAlso DataGridView.IsCurrentCellInEditMode AndAlso Object.Equals(value, GetValue(rowIndex))) OrElse MyBase.SetValue(rowIndex, value)
            End Function
        End Class

        Protected Overrides Sub OnColumnAdded(e As DataGridViewColumnEventArgs)
            If e.Column.CellTemplate IsNot Nothing AndAlso e.Column.CellTemplate.GetType() Is GetType(DataGridViewTextBoxCell) Then e.Column.CellTemplate = New TextCell()
            MyBase.OnColumnAdded(e)
        End Sub

        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            If TypeOf Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
                Dim cell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
                If cell IsNot Nothing AndAlso Fire(GridEventIds.ClickCellButton) Then RaiseEvent ClickCellButton(Me, New CellEventArgs(cell))
            End If
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
            ' Only a value the user typed and could not be stored is reported; drawing problems are not.
            If (e.Context And (DataGridViewDataErrorContexts.Commit Or DataGridViewDataErrorContexts.Parsing)) = 0 Then Return
            Dim args As New ErrorEventArgs(New DataErrorInfo(e.Exception))
            If Fire(GridEventIds.Error) Then RaiseEvent [Error](Me, args)
            If Not args.Cancel Then MessageBox.Show(args.DataErrorInfo.ErrorText, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End Sub

        ' ---- activation and selection

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If _applying > 0 Then Return
            Dim row As UltraGridRow = If(CurrentCell Is Nothing, Nothing, ModelRow(CurrentCell.RowIndex))
            If CurrentCell IsNot Nothing Then _activeRow = Nothing
            If row IsNot _lastRow Then
                Dim previous As UltraGridRow = _lastRow
                _lastRow = row
                _data.ActiveRow = row
                CommitLeft(previous)
                If row IsNot Nothing Then
                    SourcePosition(row)
                    If Fire(GridEventIds.BeforeRowActivate) Then RaiseEvent BeforeRowActivate(Me, New RowEventArgs(row))
                    If Fire(GridEventIds.AfterRowActivate) Then RaiseEvent AfterRowActivate(Me, EventArgs.Empty)
                End If
            End If
            If CurrentCell IsNot Nothing AndAlso Fire(GridEventIds.AfterCellActivate) Then RaiseEvent AfterCellActivate(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Updates a row being left, if changed: False when its BeforeRowUpdate keeps it out of its source.</summary>
        Private Function CommitLeft(previous As UltraGridRow) As Boolean
            ' A row left unchanged raises no update; only the edit the binding began on it ends.
            If previous IsNot Nothing AndAlso Not previous.DataChanged Then previous.Update()
            ' A row no longer in its list (reloaded under it) is not updated.
            If previous Is Nothing OrElse Not previous.DataChanged OrElse previous.BlankNew OrElse previous.Index < 0 OrElse UpdateMode = UpdateMode.OnUpdate Then Return True
            ' The row being left is still the active row while it is updated, before the next one is activated.
            Dim keep As UltraGridRow = _activeRow
            _activeRow = previous
            Try
                CommitRow(previous)
            Finally
                _activeRow = keep
            End Try
            Return Not previous.DataChanged
        End Function

        ''' <summary>The source's own currency manager (which the form's bound controls share) goes to the active row of band 0.</summary>
        Private Sub SourcePosition(row As UltraGridRow)
            If _source Is Nothing OrElse row.ParentRow IsNot Nothing OrElse BindingContext Is Nothing Then Return
            Dim cm As CurrencyManager = TryCast(BindingContext(_source, _member), CurrencyManager)
            If cm Is Nothing Then Return
            ' It stays on a blank entry row still being added (moving would end it into its table).
            Dim current As UltraGridRow = If(cm.Position >= 0 AndAlso cm.Position < cm.Count, _data.Rows.RowOf(cm.Current), Nothing)
            If current IsNot Nothing AndAlso current.BlankNew Then Return
            Dim at As Integer = If(cm.List Is _data.List, _data.List.IndexOf(row.Item), -1)
            If at >= 0 Then cm.Position = at
        End Sub

        Protected Overrides Sub OnRowValidating(e As DataGridViewCellCancelEventArgs)
            MyBase.OnRowValidating(e)
            If _applying > 0 Then Return
            Dim row As UltraGridRow = ModelRow(e.RowIndex)
            If row Is Nothing OrElse Not Fire(GridEventIds.BeforeRowActivate) Then Return
            Dim x As New CancelEventArgs()
            RaiseEvent BeforeRowDeactivate(Me, x)
            If x.Cancel Then e.Cancel = True
        End Sub

        ''' <summary>
        ''' Columns that all fit are shown from the first. Mono's grid keeps its sideways scroll when it grows to fit them (made at
        ''' its first small size, to show the current cell) and scrolls to a cell further right counting the hidden columns' widths.
        ''' </summary>
        Private Sub ScrollHome(sender As Object, e As EventArgs)
            If HorizontalScrollBar.Value > 0 AndAlso If(RowHeadersVisible, RowHeadersWidth, 0) + Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Sum(Function(c) c.Width) <= ClientSize.Width - If(VerticalScrollBar.Visible, VerticalScrollBar.Width, 0) Then HorizontalScrollBar.Value = 0
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            ScrollHome(Me, e)
            MyBase.OnResize(e)
        End Sub

        ''' <summary>
        ''' Making the window rebinds the rows and clears their selection: no selection change is raised for that. The rows are shown
        ''' from the first column (Mono's grid scrolls sideways to its current cell, counting the hidden columns' widths).
        ''' </summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            _data.Resetting = True
            Try
                MyBase.OnHandleCreated(e)
                HorizontalScrollBar.Value = 0
            Finally
                _data.Resetting = False
            End Try
        End Sub

        ''' <summary>Mono's grid clears its selection while it is disposed; no AfterSelectChange is raised then, as on Windows.</summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            _applying += 1
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            If _applying = 0 AndAlso Not _data.Resetting AndAlso Fire(GridEventIds.AfterSelectChange) Then RaiseEvent AfterSelectChange(Me, New AfterSelectChangeEventArgs())
        End Sub

        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            ' A click gives the grid the keyboard, as on Windows: after a message box Mono leaves the focus nowhere, and its click
            ' does not focus the grid that is still its form's active control (typing then reached no cell).
            If Not ContainsFocus Then Focus()
            If e.RowIndex >= 0 AndAlso Fire(GridEventIds.BeforeSelectChange) Then
                Dim x As New BeforeSelectChangeEventArgs()
                RaiseEvent BeforeSelectChange(Me, x)
                If x.Cancel Then Return
            End If
            MyBase.OnCellMouseDown(e)
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            Dim row As UltraGridRow = ModelRow(e.RowIndex)
            If row Is Nothing Then Return
            Dim cell As UltraGridCell = CellAt(e.RowIndex, e.ColumnIndex)
            If cell IsNot Nothing AndAlso Fire(GridEventIds.DoubleClickCell) Then RaiseEvent DoubleClickCell(Me, New DoubleClickCellEventArgs(cell))
            If Fire(GridEventIds.DoubleClickRow) Then RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(row))
        End Sub

        Protected Overrides Sub OnRowHeaderMouseDoubleClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnRowHeaderMouseDoubleClick(e)
            Dim row As UltraGridRow = ModelRow(e.RowIndex)
            If row IsNot Nothing AndAlso Fire(GridEventIds.DoubleClickRow) Then RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(row))
        End Sub

        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            Dim gc As DataGridViewColumn = If(e.ColumnIndex >= 0, Columns(e.ColumnIndex), Nothing)
            If gc IsNot Nothing AndAlso gc.SortMode = DataGridViewColumnSortMode.Automatic AndAlso Fire(GridEventIds.BeforeSortChange) Then
                Dim x As New BeforeSortChangeEventArgs()
                RaiseEvent BeforeSortChange(Me, x)
                If x.Cancel Then Return
            End If
            MyBase.OnColumnHeaderMouseClick(e)
        End Sub

        Protected Overrides Sub OnSorted(e As EventArgs)
            MyBase.OnSorted(e)
            Dim band As UltraGridBand = Band0
            If band IsNot Nothing Then
                _applying += 1
                Try
                    For Each col As UltraGridColumn In band.Columns
                        Dim gc As DataGridViewColumn = GridColumn(col)
                        If gc Is SortedColumn Then
                            col.SortIndicator = If(SortOrder = SortOrder.Descending, SortIndicator.Descending, SortIndicator.Ascending)
                        Else
                            col.SortIndicator = SortIndicator.None
                        End If
                    Next
                    band.SortedColumns.Clear()
                    Dim sc As UltraGridColumn = ModelColumn(SortedColumn)
                    If sc IsNot Nothing Then band.SortedColumns.Add(sc, SortOrder = SortOrder.Descending)
                Finally
                    _applying -= 1
                End Try
                _data.RowsChanged(_data.Rows)
                ShowHiddenRows()
                If Fire(GridEventIds.AfterSortChange) Then RaiseEvent AfterSortChange(Me, New BandEventArgs(band))
            End If
        End Sub

        ''' <summary>Asked by the model before it adds a row: False when a handler cancels the insert.</summary>
        Friend Function OnBeforeRowInsert() As Boolean
            Dim x As New BeforeRowInsertEventArgs()
            If EventManager.AllEventsEnabled Then RaiseEvent BeforeRowInsert(Me, x)
            Return Not x.Cancel
        End Function

        ''' <summary>Told by the model after it added a row in code (band AddNew): raises AfterRowInsert.</summary>
        Friend Sub OnAfterRowInsert(row As UltraGridRow)
            If Fire(GridEventIds.AfterRowInsert) Then RaiseEvent AfterRowInsert(Me, New RowEventArgs(row))
        End Sub

        ''' <summary>
        ''' Going to the template add row adds a row as the band's AddNew does (BeforeRowInsert, AfterRowInsert) and goes to
        ''' that row instead (Mono's grid would add it through the currency manager, twice, and lose its current cell).
        ''' </summary>
        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            ' The row being left gets its BeforeRowUpdate before the move ends it into its source; a cancel keeps it active.
            If _applying = 0 AndAlso Not _adding AndAlso rowIndex >= 0 AndAlso CurrentCell IsNot Nothing AndAlso rowIndex <> CurrentCell.RowIndex Then
                If (IsCurrentCellInEditMode AndAlso Not EndEdit()) OrElse Not CommitLeft(ModelRow(CurrentCell.RowIndex)) Then Return False
            End If
            If rowIndex < 0 OrElse rowIndex <> NewRowIndex OrElse rowIndex < ListCount OrElse Band0 Is Nothing OrElse _applying > 0 Then
                Dim wanted As DataRow = DataRowAt(rowIndex)
                ' A row being added that nobody typed in (a screen's blank entry row) stays one when it is left, as in the real grid.
                Dim cm As CurrencyManager = If(_shown Is Nothing OrElse MyBase.DataSource IsNot _shown OrElse BindingContext Is Nothing, Nothing, TryCast(BindingContext(_shown), CurrencyManager))
                Dim current As UltraGridRow = If(cm IsNot Nothing AndAlso cm.Position >= 0 AndAlso cm.Position < cm.Count AndAlso cm.Position <> rowIndex, _data.Rows.RowOf(cm.Current), Nothing)
                If current IsNot Nothing Then _shown.KeepNew = current.BlankNew
                Dim done As Boolean
                Try
                    done = MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                Finally
                    If _shown IsNot Nothing Then _shown.KeepNew = False
                End Try
                ' The commit of the row left can re-sort or reload the rows (and move the currency manager): the row asked for
                ' is made current where it went, and the caller's row index is not used further.
                If Not done OrElse rowIndex < 0 OrElse wanted Is Nothing OrElse CurrentCell Is Nothing OrElse DataRowAt(CurrentCell.RowIndex) Is wanted Then Return done AndAlso (rowIndex < 0 OrElse (CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = rowIndex))
                Dim moved As DataGridViewRow = MyBase.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) DataRowAt(r.Index) Is wanted)
                If moved IsNot Nothing AndAlso columnIndex >= 0 Then MyBase.SetCurrentCellAddressCore(columnIndex, moved.Index, setAnchorCellAddress, False, False)
                Return False
            End If
            If _adding OrElse (IsCurrentCellInEditMode AndAlso Not EndEdit()) Then Return False
            Dim gr As DataGridViewRow
            _adding = True
            Try
                ' A row still being added goes into its table first: the list holds one such row at a time.
                Dim cm As CurrencyManager = TryCast(BindingContext(MyBase.DataSource), CurrencyManager)
                If cm IsNot Nothing AndAlso cm.Count > 0 Then cm.EndCurrentEdit()
                gr = ViewRow(Band0.AddNew())
            Finally
                _adding = False
            End Try
            If gr Is Nothing OrElse gr.Index = NewRowIndex Then Return False
            Return MyBase.SetCurrentCellAddressCore(columnIndex, gr.Index, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
        End Function
        Private _adding As Boolean

        ''' <summary>The bound list's items (the template add row comes after them).</summary>
        Private ReadOnly Property ListCount As Integer
            Get
                Return If(_data.List Is Nothing, 0, _data.List.Count)
            End Get
        End Property

        Private Function DataRowAt(index As Integer) As DataRow
            If index < 0 OrElse index >= MyBase.Rows.Count OrElse index >= ListCount Then Return Nothing
            Dim drv As DataRowView = TryCast(MyBase.Rows.SharedRow(index).DataBoundItem, DataRowView)
            Return If(drv Is Nothing, Nothing, drv.Row)
        End Function

        Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
            If Band0 Is Nothing Then MyBase.OnUserAddedRow(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            ' + and - show and hide the child rows of the active row, as in the real grid (whose row selectors may be off).
            Dim row As UltraGridRow = If(IsCurrentCellInEditMode, Nothing, ActiveRow)
            If row IsNot Nothing AndAlso row.ParentRow Is Nothing AndAlso _layout.Bands.Count > 1 AndAlso row.HasChild() AndAlso {Keys.Add, Keys.Oemplus, Keys.Subtract, Keys.OemMinus}.Contains(e.KeyCode) Then
                row.Expanded = (e.KeyCode = Keys.Add OrElse e.KeyCode = Keys.Oemplus)
                e.SuppressKeyPress = True
                Return
            End If
            If e.KeyCode = Keys.Delete AndAlso Not IsCurrentCellInEditMode AndAlso Not MyBase.ReadOnly Then
                Dim allow As DefaultableBoolean = _layout.Resolve(Band0, Function(o) o.AllowDelete, DefaultableBoolean.Default)
                If allow <> DefaultableBoolean.False Then
                    DeleteSelectedRows(True)
                    e.Handled = True
                    Return
                End If
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            ' Tab and Shift+Tab go to the next or previous visible cell in the order shown, then on to the next or previous row
            ' (Mono's grid steps into hidden columns and out of that order).
            ' With TabNavigation NextControl, Tab goes to the next or previous control in the form's tab order (the edit ended
            ' first: the editing control is the grid's own child, the next control from the grid).
            If (e.KeyData And Not Keys.Shift) = Keys.Tab AndAlso _layout.TabNavigation = TabNavigation.NextControl Then EndEdit() : Return FindForm().SelectNextControl(Me, Not e.Shift, True, True, True)
            If (e.KeyData And Not Keys.Shift) = Keys.Tab AndAlso CurrentCell IsNot Nothing Then MoveCell(If(e.Shift, -1, 1), 0, True) : Return True
            ' An add row on top (FixedAddRowOnTop, TemplateOnTopWithTabRepeat) is not under the last row: Return there ends the edit
            ' and updates the row, staying on it.
            If e.KeyCode = Keys.Enter AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex + 1 = NewRowIndex AndAlso _layout.Resolve(Band0, Function(o) o.AllowAddNew, AllowAddNew.Default) >= AllowAddNew.TemplateOnTopWithTabRepeat Then Return EndEdit() AndAlso CommitLeft(ActiveRow) OrElse True
            Return MyBase.ProcessDataGridViewKey(e)
        End Function

        ' Mono gives the focus to the editing control and back to the grid at each edit, raising Enter (and, as the editing
        ' control goes, Leave) on the grid: the user neither enters nor leaves the grid then. Focus gone to another window
        ' (a message box shown while the row is updated) leaves no control of the grid's form: no Leave either.
        Private _editFocus As Boolean

        Protected Overrides Sub OnEnter(e As EventArgs)
            If EditingControl IsNot Nothing OrElse _editFocus Then Return
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            If e.Control.Focused AndAlso IsHandleCreated Then
                _editFocus = True
                BeginInvoke(New MethodInvoker(Sub()
                                                  _editFocus = False
                                                  If Not ContainsFocus AndAlso FindForm()?.ContainsFocus Then OnLeave(EventArgs.Empty)
                                              End Sub))
            End If
            MyBase.OnControlRemoved(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If _editFocus Then Return
            MyBase.OnLeave(e)
            If UpdateMode = UpdateMode.OnCellChangeOrLostFocus OrElse UpdateMode = UpdateMode.OnRowChangeOrLostFocus Then
                Try
                    UpdateData()
                Catch ex As Exception
                End Try
            End If
        End Sub

        ' ---- commits and deletes

        Private Shared Function IsRowBeingAdded(row As UltraGridRow) As Boolean
            Dim drv As DataRowView = TryCast(row.Item, DataRowView)
            Return drv IsNot Nothing AndAlso (drv.IsNew OrElse drv.Row.RowState = DataRowState.Added)
        End Function

        Private Sub CommitRow(row As UltraGridRow)
            If row Is Nothing OrElse Not row.DataChanged Then Return
            ' A blank entry row (still being added) is in its table while a handler checks a row, as in the real grid (the expense
            ' fee schedule's check deletes the row above it); then it is being added again.
            Dim blank As DataRowView = If(row.ParentRow Is Nothing AndAlso BeforeRowUpdateEvent IsNot Nothing AndAlso Fire(GridEventIds.BeforeRowUpdate), _data.Rows.Current().Where(Function(r) r IsNot row AndAlso r.BlankNew).Select(Function(r) CType(r.Item, DataRowView)).FirstOrDefault(), Nothing)
            Dim x As New CancelableRowEventArgs(row)
            If blank IsNot Nothing Then blank.EndEdit()
            If Fire(GridEventIds.BeforeRowUpdate) Then RaiseEvent BeforeRowUpdate(Me, x)
            If blank IsNot Nothing AndAlso blank.Row.RowState = DataRowState.Added Then
                Dim values() As Object = blank.Row.ItemArray
                blank.Row.Table.Rows.Remove(blank.Row)
                blank.DataView.AddNew().Row.ItemArray = values
            End If
            If x.Cancel Then Return
            Try
                If row Is ModelRow(If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex)) Then
                    Dim cm As CurrencyManager = TryCast(BindingContext(MyBase.DataSource), CurrencyManager)
                    If cm IsNot Nothing AndAlso MyBase.DataSource IsNot Nothing Then cm.EndCurrentEdit()
                End If
                row.Update()
            Catch ex As Exception
                ' A row its source refuses (a column that allows no nulls left empty) raises the Error event, as in the real grid,
                ' and stays being edited.
                OnDataError(False, New DataGridViewDataErrorEventArgs(ex, -1, -1, DataGridViewDataErrorContexts.Commit))
                Return
            End Try
            If Fire(GridEventIds.AfterRowUpdate) Then RaiseEvent AfterRowUpdate(Me, New RowEventArgs(row))
        End Sub

        ''' <summary>Commits the edit in progress and every changed row to the data source (an add row nobody typed in stays one).</summary>
        Public Sub UpdateData()
            If IsCurrentCellInEditMode Then EndEdit()
            If _data.Rows Is Nothing Then Return
            For Each r As UltraGridRow In _data.AllLoadedRows().Where(Function(x) x.DataChanged AndAlso Not x.BlankNew).ToList()
                CommitRow(r)
            Next
        End Sub

        Public Sub DeleteSelectedRows()
            DeleteSelectedRows(True)
        End Sub

        Public Sub DeleteSelectedRows(displayPrompt As Boolean)
            Dim rows As List(Of UltraGridRow) = _data.AllLoadedRows().Where(Function(r) r.Selected).ToList()
            If rows.Count = 0 Then Return
            DeleteRowsAsked(rows, displayPrompt)
        End Sub

        Private Function DeleteRowsAsked(rows As List(Of UltraGridRow), displayPrompt As Boolean) As Boolean
            Dim e As New BeforeRowsDeletedEventArgs(rows.ToArray(), displayPrompt)
            If Fire(GridEventIds.BeforeRowsDeleted) Then RaiseEvent BeforeRowsDeleted(Me, e)
            If e.Cancel Then Return False
            If e.DisplayPromptMsg Then
                If MessageBox.Show(String.Format("You have selected {0} row(s) for deletion." & vbCrLf & "Choose Yes to delete the row(s) or No to exit.", rows.Count), "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Return False
            End If
            _applying += 1
            Try
                For Each r As UltraGridRow In rows
                    _data.RemoveItem(r)
                Next
            Finally
                _applying -= 1
            End Try
            If Fire(GridEventIds.AfterRowsDeleted) Then RaiseEvent AfterRowsDeleted(Me, EventArgs.Empty)
            Return True
        End Function

        ''' <summary>Does what a key or menu would: edit mode, moving between cells and rows, deleting, adding.</summary>
        Public Function PerformAction(action As UltraGridAction, Optional shift As Boolean = False, Optional control As Boolean = False) As Boolean
            Try
                Select Case action
                    Case UltraGridAction.EnterEditMode : Return BeginEdit(True)
                    Case UltraGridAction.ExitEditMode : Return EndEdit()
                    Case UltraGridAction.CommitRow
                        EndEdit()
                        CommitRow(ActiveRow)
                    Case UltraGridAction.CancelRowEdit
                        CancelEdit()
                        If ActiveRow IsNot Nothing Then ActiveRow.CancelUpdate()
                    Case UltraGridAction.DeleteRows : DeleteSelectedRows(True)
                    Case UltraGridAction.AddNew, UltraGridAction.AddNewRow
                        If Band0 IsNot Nothing Then Band0.AddNew()
                    Case UltraGridAction.NextCell, UltraGridAction.NextCellByTab : MoveCell(1, 0)
                    Case UltraGridAction.PrevCell, UltraGridAction.PrevCellByTab : MoveCell(-1, 0)
                    Case UltraGridAction.AboveCell : MoveCell(0, -1)
                    Case UltraGridAction.BelowCell : MoveCell(0, 1)
                    Case UltraGridAction.LastCellInRow : MoveCell(Integer.MaxValue, 0)
                    Case UltraGridAction.LastRowInGrid : MoveCell(0, Integer.MaxValue)
                End Select
                ' Any action not listed above does nothing yet still returns True, unlike
                ' Infragistics, where the result tells whether the action was performed.
                Return True
            Catch ex As InvalidOperationException
                Return False
            End Try
        End Function

        ''' <summary>Moves dx cells along the row (on to the next or previous row) and dy rows; by Tab, past columns that are no tab stop, and off the grid's ends to the next or previous control.</summary>
        Private Sub MoveCell(dx As Integer, dy As Integer, Optional tab As Boolean = False)
            If CurrentCell Is Nothing Then Return
            Dim cols As List(Of DataGridViewColumn) = Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
            Dim ci As Integer = cols.IndexOf(Columns(CurrentCell.ColumnIndex))
            Dim ri As Integer = CurrentCell.RowIndex
            If dx = Integer.MaxValue Then
                ci = cols.Count - 1
            ElseIf dx <> 0 Then
                Do
                    ci += dx
                    If ci >= cols.Count Then ci = 0 : ri = MyBase.Rows.GetNextRow(ri, DataGridViewElementStates.Visible)
                    If ci < 0 Then ci = cols.Count - 1 : ri = MyBase.Rows.GetPreviousRow(ri, DataGridViewElementStates.Visible)
                Loop While tab AndAlso ri >= 0 AndAlso ModelColumn(cols(ci))?.TabStop = False
            End If
            If dy = Integer.MaxValue Then ri = MyBase.Rows.GetLastRow(DataGridViewElementStates.Visible) Else ri += dy
            ' The last row in the grid is its last data row, not the template add row.
            If dy = Integer.MaxValue AndAlso ri = NewRowIndex Then ri = MyBase.Rows.GetPreviousRow(ri, DataGridViewElementStates.Visible)
            If tab AndAlso ri < 0 AndAlso EndEdit() Then FindForm().SelectNextControl(Me, dx > 0, True, True, True)
            If ri < 0 OrElse ri >= MyBase.Rows.Count OrElse ci < 0 Then Return
            CurrentCell = MyBase.Rows(ri).Cells(cols(ci).Index)
        End Sub

        ' ---- printing

        ''' <summary>Shows a print preview of the visible rows; the layout given is the grid's own.</summary>
        Public Sub PrintPreview(ByVal layout As UltraGridLayout)
            PrintPreview()
        End Sub

        ''' <summary>Shows a print preview of the visible rows (InitializePrintPreview first).</summary>
        Public Sub PrintPreview()
            Using doc As New PrintDocument()
                Dim e As New CancelablePrintPreviewEventArgs(doc)
                If Fire(GridEventIds.InitializePrintPreview) Then RaiseEvent InitializePrintPreview(Me, e)
                If e.Cancel Then Return
                Dim rows As List(Of UltraGridRow) = _data.Rows.VisibleRows()
                Dim cols As List(Of UltraGridColumn) = If(Band0 Is Nothing, New List(Of UltraGridColumn), Band0.VisibleColumns())
                Dim nextRow As Integer = 0
                AddHandler doc.PrintPage, Sub(s, pe)
                                              Dim y As Single = pe.MarginBounds.Top
                                              Dim g As Graphics = pe.Graphics
                                              Dim w As Single = pe.MarginBounds.Width / Math.Max(1, cols.Count)
                                              ' Of the layout info and preview settings a handler
                                              ' may set, only PageHeader is used, drawn once on
                                              ' the first page; PageFooter, the border styles,
                                              ' FitWidthToPages and the zoom, size and place of
                                              ' the dialog are ignored, unlike Infragistics, which
                                              ' applies them.
                                              If nextRow = 0 AndAlso Not String.IsNullOrEmpty(e.DefaultLogicalPageLayoutInfo.PageHeader) Then
                                                  g.DrawString(e.DefaultLogicalPageLayoutInfo.PageHeader, Font, Brushes.Black, pe.MarginBounds.Left, y) : y += Font.Height * 2
                                              End If
                                              For i As Integer = 0 To cols.Count - 1
                                                  g.DrawString(If(cols(i).Header.Caption, cols(i).Key), Font, Brushes.Black, New RectangleF(pe.MarginBounds.Left + i * w, y, w, Font.Height))
                                              Next
                                              y += Font.Height + 4
                                              While nextRow < rows.Count AndAlso y + Font.Height < pe.MarginBounds.Bottom
                                                  For i As Integer = 0 To cols.Count - 1
                                                      g.DrawString(rows(nextRow).Cells(cols(i)).Text, Font, Brushes.Black, New RectangleF(pe.MarginBounds.Left + i * w, y, w, Font.Height))
                                                  Next
                                                  y += Font.Height + 2
                                                  nextRow += 1
                                              End While
                                              pe.HasMorePages = nextRow < rows.Count
                                          End Sub
                Using dlg As New PrintPreviewDialog()
                    dlg.Document = doc
                    dlg.ShowDialog(Me)
                End Using
            End Using
        End Sub
    End Class

    ' ---------------------------------------------------------------- combo and drop-down

    ''' <summary>What UltraCombo and UltraDropDown share: a row model over the data source and its display/value members.</summary>
    Public MustInherit Class UltraDropDownBase
        Inherits ComboBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public MustOverride Property SelectedRow As UltraGridRow
    End Class

    ''' <summary>A combo box listing the rows of its data source by DisplayMember; Value is the ValueMember of the selected row.</summary>
    Public Class UltraCombo
        Inherits UltraDropDownBase
        Implements IGridHost, IValueList

        Private ReadOnly _layout As New UltraGridLayout()
        Private ReadOnly _data As GridData
        Private _source As Object
        Private _valueMember As String = ""
        Private _displayMember As String = ""
        Private _filling As Boolean
        Private _lastValue As Object
        Private _style As UltraComboStyle = UltraComboStyle.DropDown
        Private _refreshQueued As Boolean

        Public ReadOnly Property EventManager As New GridEventManager()
        Public ReadOnly Property ActiveRowScrollRegion As New RowScrollRegion(Nothing)
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property UseOsThemes As DefaultableBoolean
        Public Property UseFlatMode As DefaultableBoolean
        Public Property Appearance As New Appearance()
        Public Property [ReadOnly] As Boolean
        Public Property LimitToList As Boolean
        Public Property CharacterCasing As CharacterCasing
        Public Property DrawFilter As IUIElementDrawFilter

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event InitializeRow As EventHandler(Of InitializeRowEventArgs)
        Public Event RowSelected As EventHandler(Of RowSelectedEventArgs)
        Public Event ValueChanged As EventHandler
        Public Event BeforeDropDown As CancelEventHandler
        Public Event AfterDropDown As EventHandler(Of DropDownEventArgs)
        Public Event AfterCloseUp As EventHandler(Of DropDownEventArgs)
        Public Event AfterSortChange As EventHandler(Of BandEventArgs)
        Public Event AfterColPosChanged As EventHandler(Of AfterColPosChangedEventArgs)

        ''' <summary>One line of the list: a row and the text it shows.</summary>
        Private Class Entry
            Public ReadOnly Row As UltraGridRow
            Public ReadOnly Text As String
            Public Sub New(row As UltraGridRow, text As String)
                Me.Row = row
                Me.Text = text
            End Sub
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        Public Sub New()
            _layout.Host = Me
            _data = New GridData(_layout)
            _data.Bind(Nothing, "")
            AddHandler _data.Changed, AddressOf DataChanged
            DropDownWidth = 300
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return _data.Rows
            End Get
        End Property

        Public ReadOnly Property Textbox As TextBox
            Get
                Return _textbox
            End Get
        End Property
        Private ReadOnly _textbox As New ComboTextBox(Me)

        ''' <summary>The text part of the combo, as a text box the callers can select in.</summary>
        Private Class ComboTextBox
            Inherits TextBox
            Private ReadOnly _combo As ComboBox
            Public Sub New(combo As ComboBox)
                _combo = combo
            End Sub
            Public Shadows Sub SelectAll()
                _combo.SelectAll()
            End Sub
            Public Shadows Property SelectionLength As Integer
                Get
                    Return _combo.SelectionLength
                End Get
                Set(value As Integer)
                    _combo.SelectionLength = value
                End Set
            End Property
            Public Shadows Function Focus() As Boolean
                Return _combo.Focus()
            End Function
        End Class

        Public Shadows Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                Dim keep As Object = _lastValue
                _data.Bind(value, "")
                If value IsNot Nothing AndAlso EventManager.IsEnabled(GridEventIds.InitializeLayout) Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(_layout))
                _data.Rows.Current()
                Fill()
                If keep IsNot Nothing Then SetValue(keep)
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "")
                Fill()
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = If(value, "")
                Fill()
            End Set
        End Property

        ''' <summary>The member shown: DisplayMember, or the value member, or the first column.</summary>
        Public ReadOnly Property DisplayMemberResolved As String
            Get
                If _displayMember <> "" Then Return _displayMember
                Return ValueMemberResolved
            End Get
        End Property

        Friend ReadOnly Property ValueMemberResolved As String
            Get
                If _valueMember <> "" Then Return _valueMember
                If _layout.Bands.Count > 0 AndAlso _layout.Bands(0).Columns.Count > 0 Then Return _layout.Bands(0).Columns(0).Key
                Return ""
            End Get
        End Property

        Private Function MemberColumn(name As String) As UltraGridColumn
            If name = "" OrElse _layout.Bands.Count = 0 Then Return Nothing
            Return _layout.Bands(0).Columns.Find(name)
        End Function

        ''' <summary>Lists the visible rows by their display member, keeping the selected row.</summary>
        Private Sub Fill()
            Dim keep As UltraGridRow = SelectedRow
            Dim keepText As String = MyBase.Text
            Dim dc As UltraGridColumn = MemberColumn(DisplayMemberResolved)
            _filling = True
            Try
                BeginUpdate()
                MyBase.Items.Clear()
                For Each r As UltraGridRow In _data.Rows.Current()
                    If r.Hidden Then Continue For
                    MyBase.Items.Add(New Entry(r, If(dc Is Nothing, "", dc.FormatValue(r.Cells(dc).Value))))
                Next
                EndUpdate()
                Dim i As Integer = IndexOfRow(keep)
                MyBase.SelectedIndex = i
                If i < 0 AndAlso MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then MyBase.Text = keepText
            Finally
                _filling = False
            End Try
        End Sub

        Private Sub DataChanged(sender As Object, e As EventArgs)
            If sender IsNot _data.Rows OrElse _refreshQueued Then Return
            _refreshQueued = True
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf EnsureFresh))
        End Sub

        ''' <summary>A change made before the combo had its window is listed once it has one.</summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If _refreshQueued Then BeginInvoke(New MethodInvoker(AddressOf EnsureFresh))
        End Sub

        ''' <summary>Lists the rows again if the data changed since they were listed.</summary>
        Private Sub EnsureFresh()
            If Not _refreshQueued Then Return
            _refreshQueued = False
            Fill()
            CheckValueChanged()
        End Sub

        Private Function IndexOfRow(row As UltraGridRow) As Integer
            If row Is Nothing Then Return -1
            For i As Integer = 0 To MyBase.Items.Count - 1
                If DirectCast(MyBase.Items(i), Entry).Row Is row Then Return i
            Next
            Return -1
        End Function

        Public Shadows Property DropDownStyle As UltraComboStyle
            Get
                Return _style
            End Get
            Set(value As UltraComboStyle)
                _style = value
                MyBase.DropDownStyle = If(value = UltraComboStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Overrides Property SelectedRow As UltraGridRow
            Get
                Dim e As Entry = TryCast(MyBase.SelectedItem, Entry)
                Return If(e Is Nothing, Nothing, e.Row)
            End Get
            Set(value As UltraGridRow)
                EnsureFresh()
                MyBase.SelectedIndex = IndexOfRow(value)
                If value Is Nothing AndAlso MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then MyBase.Text = ""
            End Set
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                Return SelectedRow
            End Get
            Set(value As UltraGridRow)
                ' With the list open the row is only marked there; the text part keeps what the user is typing.
                Dim typed As String = MyBase.Text, at As Integer = SelectionStart, n As Integer = SelectionLength
                SelectedRow = value
                If DroppedDown AndAlso MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then MyBase.Text = typed : [Select](at, n)
            End Set
        End Property

        ''' <summary>Text set by the code that is not the selected row's (e.g. cleared) leaves no row selected.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                If Not _filling AndAlso MyBase.DropDownStyle <> ComboBoxStyle.DropDownList AndAlso MyBase.SelectedIndex >= 0 AndAlso value <> MyBase.GetItemText(MyBase.SelectedItem) Then MyBase.SelectedIndex = -1
                MyBase.Text = value
            End Set
        End Property

        ''' <summary>The value member of the selected row; with no row, the typed text (or Nothing).</summary>
        Public Property Value As Object
            Get
                Dim row As UltraGridRow = SelectedRow
                Dim vc As UltraGridColumn = MemberColumn(ValueMemberResolved)
                If row IsNot Nothing AndAlso vc IsNot Nothing Then Return row.Cells(vc).Value
                If MyBase.Text = "" Then Return Nothing
                Return MyBase.Text
            End Get
            Set(value As Object)
                SetValue(value)
            End Set
        End Property

        Private Sub SetValue(value As Object)
            EnsureFresh()
            Dim row As UltraGridRow = RowOfValue(value)
            If row IsNot Nothing Then
                MyBase.SelectedIndex = IndexOfRow(row)
            Else
                MyBase.SelectedIndex = -1
                If MyBase.DropDownStyle <> ComboBoxStyle.DropDownList Then MyBase.Text = If(value Is Nothing OrElse TypeOf value Is DBNull, "", Convert.ToString(value))
            End If
            CheckValueChanged()
        End Sub

        Private Function RowOfValue(value As Object) As UltraGridRow
            Dim vc As UltraGridColumn = MemberColumn(ValueMemberResolved)
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse vc Is Nothing Then Return Nothing
            For Each r As UltraGridRow In _data.Rows.Current()
                Dim v As Object = r.Cells(vc).Value
                If Object.Equals(v, value) OrElse (v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso String.Equals(Convert.ToString(v), Convert.ToString(value), StringComparison.OrdinalIgnoreCase)) Then Return r
            Next
            Return Nothing
        End Function

        Private Sub CheckValueChanged()
            If _filling Then Return
            Dim v As Object = Value
            If Object.Equals(v, _lastValue) Then Return
            _lastValue = v
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property IsDroppedDown As Boolean
            Get
                Return DroppedDown
            End Get
        End Property

        ' ---- as a grid column's value list (column.ValueList = combo): maps values to display texts

        Public Property SelectedItemIndex As Integer Implements IValueList.SelectedItemIndex
            Get
                Return If(SelectedRow Is Nothing, -1, SelectedRow.Index)
            End Get
            Set(value As Integer)
                SelectedRow = If(value >= 0 AndAlso value < _data.Rows.Count, _data.Rows(value), Nothing)
            End Set
        End Property

        Public Function GetText(dataValue As Object) As String Implements IValueList.GetText
            Dim row As UltraGridRow = RowOfValue(dataValue), dc As UltraGridColumn = MemberColumn(DisplayMemberResolved)
            If row Is Nothing OrElse dc Is Nothing Then Return Nothing
            Return Convert.ToString(row.Cells(dc).Value)
        End Function

        Public Function GetValue(text As String, ByRef found As Boolean) As Object Implements IValueList.GetValue
            Dim vc As UltraGridColumn = MemberColumn(ValueMemberResolved), dc As UltraGridColumn = MemberColumn(DisplayMemberResolved)
            found = False
            If vc Is Nothing OrElse dc Is Nothing Then Return Nothing
            For Each r As UltraGridRow In _data.Rows.Current()
                If String.Equals(Convert.ToString(r.Cells(dc).Value), text, StringComparison.CurrentCultureIgnoreCase) Then
                    found = True
                    Return r.Cells(vc).Value
                End If
            Next
            Return Nothing
        End Function

        Friend Function DisplayTexts() As String()
            Dim dc As UltraGridColumn = MemberColumn(DisplayMemberResolved)
            If dc Is Nothing Then Return New String() {}
            Return _data.Rows.Current().Select(Function(r) Convert.ToString(r.Cells(dc).Value)).ToArray()
        End Function

        Public Function GetRow(which As ChildRow) As UltraGridRow
            Dim shown As List(Of UltraGridRow) = _data.Rows.VisibleRows()
            If shown.Count = 0 Then Return Nothing
            Return If(which = ChildRow.First, shown(0), shown(shown.Count - 1))
        End Function

        Public Sub ToggleDropdown()
            DroppedDown = Not DroppedDown
        End Sub

        Public Function PerformAction(action As UltraComboAction) As Boolean
            Select Case action
                Case UltraComboAction.CloseDropdown, UltraComboAction.CloseDropdownAndUndo : DroppedDown = False
                Case UltraComboAction.Dropdown : DroppedDown = True
                Case UltraComboAction.FirstRowActive : If MyBase.Items.Count > 0 Then MyBase.SelectedIndex = 0
            End Select
            ' Only the listed actions do anything, and the result is always True, unlike
            ' Infragistics, where it reports whether the action was performed;
            ' CloseDropdownAndUndo only closes the list.
            Return True
        End Function

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If _filling Then Return
            RaiseEvent RowSelected(Me, New RowSelectedEventArgs(SelectedRow))
            CheckValueChanged()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not _filling Then CheckValueChanged()
        End Sub

        Protected Overrides Sub OnDropDown(e As EventArgs)
            EnsureFresh()
            Dim x As New CancelEventArgs()
            RaiseEvent BeforeDropDown(Me, x)
            MyBase.OnDropDown(e)
            If x.Cancel Then
                BeginInvoke(New MethodInvoker(Sub() DroppedDown = False))
                Return
            End If
            RaiseEvent AfterDropDown(Me, New DropDownEventArgs())
        End Sub

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent AfterCloseUp(Me, New DropDownEventArgs())
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If [ReadOnly] Then e.Handled = True : Return
            If CharacterCasing = CharacterCasing.Upper Then e.KeyChar = Char.ToUpper(e.KeyChar)
            If CharacterCasing = CharacterCasing.Lower Then e.KeyChar = Char.ToLower(e.KeyChar)
            MyBase.OnKeyPress(e)
            ' Return types nothing; unhandled, Mono hands it to the text part, which drops the row picked by keys.
            If e.KeyChar = ChrW(13) Then e.Handled = True
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            If SelectedRow Is Nothing AndAlso MyBase.Text <> "" Then
                Dim i As Integer = FindStringExact(MyBase.Text)
                If i >= 0 Then
                    MyBase.SelectedIndex = i
                ElseIf LimitToList Then
                    e.Cancel = True
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

        ' the model's host: the combo shows only its list
        Private Function EventEnabled(id As GridEventIds) As Boolean Implements IGridHost.EventEnabled
            Return EventManager.IsEnabled(id)
        End Function
        Private Sub OnRowInitialized(row As UltraGridRow) Implements IGridHost.OnRowInitialized
            If EventManager.IsEnabled(GridEventIds.InitializeRow) Then RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(row, False))
        End Sub
        Private Sub OnColumnChanged(column As UltraGridColumn) Implements IGridHost.OnColumnChanged
        End Sub
        Private Sub OnLayoutChanged() Implements IGridHost.OnLayoutChanged
        End Sub
        Private Function BeforeCellUpdate(cell As UltraGridCell, newValue As Object) As Boolean Implements IGridHost.BeforeCellUpdate
            Return True
        End Function
        Private Sub AfterCellUpdate(cell As UltraGridCell) Implements IGridHost.AfterCellUpdate
        End Sub
        Private Function IsRowSelected(row As UltraGridRow) As Boolean? Implements IGridHost.IsRowSelected
            Return row Is SelectedRow
        End Function
        Private Sub SetRowSelected(row As UltraGridRow, value As Boolean) Implements IGridHost.SetRowSelected
            If value Then SelectedRow = row
        End Sub
        Private Sub OnRowHiddenChanged(row As UltraGridRow) Implements IGridHost.OnRowHiddenChanged
            Fill()
        End Sub
        Private Function IsActive(row As UltraGridRow) As Boolean Implements IGridHost.IsActive
            Return row Is SelectedRow
        End Function
        Private Sub Activate(row As UltraGridRow, cell As UltraGridCell) Implements IGridHost.Activate
            SelectedRow = row
        End Sub
    End Class

    ''' <summary>A drop-down list of rows for grid columns (column.ValueList = dropdown): maps values to display texts.</summary>
    Public Class UltraDropDown
        Inherits UltraDropDownBase
        Implements IGridHost, IValueList

        Private ReadOnly _layout As New UltraGridLayout()
        Private ReadOnly _data As GridData
        Private _source As Object
        Private _selected As UltraGridRow

        Public Shadows Property ValueMember As String = ""
        Public Shadows Property DisplayMember As String = ""
        Public ReadOnly Property ActiveRowScrollRegion As New RowScrollRegion(Nothing)
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property DrawFilter As IUIElementDrawFilter

        Public Event InitializeLayout As EventHandler(Of InitializeLayoutEventArgs)
        Public Event RowSelected As EventHandler(Of RowSelectedEventArgs)
        Public Event AfterDropDown As EventHandler(Of DropDownEventArgs)
        Public Event AfterCloseUp As EventHandler(Of DropDownEventArgs)
        Public Event AfterSortChange As EventHandler(Of BandEventArgs)

        Public Sub New()
            _layout.Host = Me
            _data = New GridData(_layout)
            _data.Bind(Nothing, "")
        End Sub

        Public ReadOnly Property DisplayLayout As UltraGridLayout
            Get
                Return _layout
            End Get
        End Property

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return _data.Rows
            End Get
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                _selected = Nothing
                _data.Bind(value, "")
                If value IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(_layout))
                _data.Rows.Current()
            End Set
        End Property

        Public Overrides Property SelectedRow As UltraGridRow
            Get
                Return _selected
            End Get
            Set(value As UltraGridRow)
                _selected = value
                RaiseEvent RowSelected(Me, New RowSelectedEventArgs(value))
            End Set
        End Property

        Public Property ActiveRow As UltraGridRow
            Get
                Return _selected
            End Get
            Set(value As UltraGridRow)
                SelectedRow = value
            End Set
        End Property

        Public ReadOnly Property IsDroppedDown As Boolean
            Get
                ' Always False in this stub, unlike Infragistics, where it reports whether the
                ' drop-down's list is open under a cell.
                Return False
            End Get
        End Property

        ''' <summary>A drop-down shows only from the grid cells that use it, never on its own.</summary>
        Protected Overrides Sub SetVisibleCore(value As Boolean)
            MyBase.SetVisibleCore(False)
        End Sub

        Private Function Member(name As String) As UltraGridColumn
            If _layout.Bands.Count = 0 OrElse _layout.Bands(0).Columns.Count = 0 Then Return Nothing
            If name <> "" Then Return _layout.Bands(0).Columns.Find(name)
            Return _layout.Bands(0).Columns(0)
        End Function

        ''' <summary>Index of the row last picked through the list (-1 for none).</summary>
        Public Property SelectedItemIndex As Integer Implements IValueList.SelectedItemIndex
            Get
                Return If(_selected Is Nothing, -1, _selected.Index)
            End Get
            Set(value As Integer)
                _selected = If(value >= 0 AndAlso value < _data.Rows.Count, _data.Rows(value), Nothing)
            End Set
        End Property

        Public Function GetText(dataValue As Object) As String Implements IValueList.GetText
            Dim vc As UltraGridColumn = Member(ValueMember), dc As UltraGridColumn = Member(If(DisplayMember <> "", DisplayMember, ValueMember))
            If vc Is Nothing OrElse dc Is Nothing OrElse dataValue Is Nothing OrElse TypeOf dataValue Is DBNull Then Return Nothing
            For Each r As UltraGridRow In _data.Rows.Current()
                Dim v As Object = r.Cells(vc).Value
                If Object.Equals(v, dataValue) OrElse Convert.ToString(v) = Convert.ToString(dataValue) Then Return Convert.ToString(r.Cells(dc).Value)
            Next
            Return Nothing
        End Function

        ''' <summary>A grid cell that uses the list took the value v from it: the list closes up on the row of v.</summary>
        Friend Sub CloseUpOn(v As Object)
            Dim vc As UltraGridColumn = Member(ValueMember)
            If vc Is Nothing OrElse v Is Nothing OrElse TypeOf v Is DBNull Then Return
            For Each r As UltraGridRow In _data.Rows.Current()
                If Object.Equals(r.Cells(vc).Value, v) OrElse Convert.ToString(r.Cells(vc).Value) = Convert.ToString(v) Then
                    _selected = r
                    Text = GetText(v)
                    RaiseEvent AfterCloseUp(Me, New DropDownEventArgs())
                    Return
                End If
            Next
        End Sub

        Friend Function DisplayTexts() As String()
            Dim dc As UltraGridColumn = Member(If(DisplayMember <> "", DisplayMember, ValueMember))
            If dc Is Nothing Then Return New String() {}
            Return _data.Rows.Current().Select(Function(r) Convert.ToString(r.Cells(dc).Value)).ToArray()
        End Function

        Public Function GetValue(text As String, ByRef found As Boolean) As Object Implements IValueList.GetValue
            Dim vc As UltraGridColumn = Member(ValueMember), dc As UltraGridColumn = Member(If(DisplayMember <> "", DisplayMember, ValueMember))
            found = False
            If vc Is Nothing OrElse dc Is Nothing Then Return Nothing
            For Each r As UltraGridRow In _data.Rows.Current()
                If String.Equals(Convert.ToString(r.Cells(dc).Value), text, StringComparison.CurrentCultureIgnoreCase) Then
                    found = True
                    _selected = r
                    Return r.Cells(vc).Value
                End If
            Next
            Return Nothing
        End Function

        Private Function EventEnabled(id As GridEventIds) As Boolean Implements IGridHost.EventEnabled
            Return True
        End Function
        Private Sub OnRowInitialized(row As UltraGridRow) Implements IGridHost.OnRowInitialized
        End Sub
        Private Sub OnColumnChanged(column As UltraGridColumn) Implements IGridHost.OnColumnChanged
        End Sub
        Private Sub OnLayoutChanged() Implements IGridHost.OnLayoutChanged
        End Sub
        Private Function BeforeCellUpdate(cell As UltraGridCell, newValue As Object) As Boolean Implements IGridHost.BeforeCellUpdate
            Return True
        End Function
        Private Sub AfterCellUpdate(cell As UltraGridCell) Implements IGridHost.AfterCellUpdate
        End Sub
        Private Function IsRowSelected(row As UltraGridRow) As Boolean? Implements IGridHost.IsRowSelected
            Return row Is _selected
        End Function
        Private Sub SetRowSelected(row As UltraGridRow, value As Boolean) Implements IGridHost.SetRowSelected
            If value Then _selected = row
        End Sub
        Private Sub OnRowHiddenChanged(row As UltraGridRow) Implements IGridHost.OnRowHiddenChanged
        End Sub
        Private Function IsActive(row As UltraGridRow) As Boolean Implements IGridHost.IsActive
            Return row Is _selected
        End Function
        Private Sub Activate(row As UltraGridRow, cell As UltraGridCell) Implements IGridHost.Activate
            SelectedRow = row
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    ''' <summary>Writes a grid's visible rows and columns to a file: SpreadsheetML for .xls/.xml, CSV for .csv.</summary>
    Public Class UltraGridExcelExporter
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' Only band 0 is written, and nothing is returned, unlike the Infragistics exporter, which
        ''' also writes the child bands' rows and returns the workbook it made.
        ''' </summary>
        Public Sub Export(grid As UltraGrid, fileName As String)
            Dim cols As List(Of UltraGridColumn) = If(grid.DisplayLayout.Bands.Count = 0, New List(Of UltraGridColumn), grid.DisplayLayout.Bands(0).VisibleColumns())
            Dim rows As List(Of UltraGridRow) = grid.Rows.VisibleRows()
            If IO.Path.GetExtension(fileName).Equals(".csv", StringComparison.OrdinalIgnoreCase) Then
                Using w As New IO.StreamWriter(fileName, False, Text.Encoding.UTF8)
                    w.WriteLine(String.Join(",", cols.Select(Function(c) Csv(If(c.Header.Caption, c.Key)))))
                    For Each r As UltraGridRow In rows
                        w.WriteLine(String.Join(",", cols.Select(Function(c) Csv(r.Cells(c).Text))))
                    Next
                End Using
                Return
            End If
            ' Any name other than .csv gets SpreadsheetML XML text here, even a .xls name, unlike
            ' the Infragistics exporter, which writes an actual Excel workbook file.
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim table As New XElement(ss + "Table")
            table.Add(New XElement(ss + "Row", cols.Select(Function(c) Cell(ss, If(c.Header.Caption, c.Key)))))
            For Each r As UltraGridRow In rows
                table.Add(New XElement(ss + "Row", cols.Select(Function(c) Cell(ss, r.Cells(c).Value, r.Cells(c).Text))))
            Next
            Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                                     New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                                     New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName),
                                                  New XElement(ss + "Worksheet", New XAttribute(ss + "Name", "Sheet1"), table)))
            doc.Save(fileName)
        End Sub

        Private Shared Function Cell(ss As XNamespace, value As Object, Optional text As String = Nothing) As XElement
            Dim isNumber As Boolean = value IsNot Nothing AndAlso (TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Long)
            Dim content As String = If(isNumber, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture), If(text, Convert.ToString(value)))
            Return New XElement(ss + "Cell", New XElement(ss + "Data", New XAttribute(ss + "Type", If(isNumber, "Number", "String")), content))
        End Function

        Private Shared Function Csv(s As String) As String
            s = If(s, "")
            If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return """" & s.Replace("""", """""") & """"
            Return s
        End Function
    End Class

End Namespace
