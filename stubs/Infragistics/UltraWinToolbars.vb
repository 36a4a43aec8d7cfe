' Stand-in for Infragistics Windows Forms toolbars (Infragistics.Win.UltraWinToolbars): the toolbars manager
' keeps the tools and toolbars the designer code adds and builds real MenuStrip/ToolStrip/ContextMenuStrip
' controls from them on its container (inside the dock areas where there are some). SharedProps (caption,
' enabled, visible, tooltip, image, shortcut) stay in step with the built items; clicks, drop-downs, value
' changes and key presses raise ToolClick, BeforeToolDropdown, ToolValueChanged and ToolKeyPress with the tool.
' Written from the product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinToolbars

    ''' <summary>
    ''' Builds real MenuStrip, ToolStrip and ContextMenuStrip items from Infragistics-style tools.
    ''' Tools in the manager's Tools (a RootToolsCollection indexed by key) hold the shared state,
    ''' and copies placed on toolbars or menus reach it through Root by matching key and type. Any
    ''' change to a tool collection or toolbar list calls Invalidate, which rebuilds every strip in
    ''' Build: at once before the container's window exists, and afterwards once per batch through
    ''' BeginInvoke. A property change calls RefreshTool instead, which reapplies state to the items
    ''' recorded for that key in _items. A message filter shared by all live managers passes key
    ''' presses to TryShortcut, trying the active MDI child's managers first.
    ''' </summary>
    Public Enum DockedPosition
        Top = 0
        Bottom
        Left
        Right
        Floating
    End Enum

    Public Enum ToolDisplayStyle
        DefaultForToolType = 0
        ImageAndText
        TextOnlyAlways
        ImageOnlyOnToolbars
        TextOnlyInMenus
    End Enum

    Public Enum ToolbarStyle
        [Default] = 0
        Office2000
        Office2003
        Office2007
    End Enum

    <Flags()> Public Enum RuntimeCustomizationOptions
        None = 0
        All = -1
    End Enum

    Public Enum StateButtonMenuDisplayStyle
        [Default] = 0
        DisplayToolImage
        Text
    End Enum

    Public Enum StateButtonToolbarDisplayStyle
        [Default] = 0
        Never
    End Enum

    ' ---------------------------------------------------------------- event args

    Public Class ToolEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As ToolBase
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    Public Class ToolClickEventArgs
        Inherits ToolEventArgs
        ''' <summary>
        ''' The list item argument is dropped, so these args carry only the tool, while the
        ''' library's ToolClickEventArgs also exposes it as ListToolItem.
        ''' </summary>
        Public Sub New(tool As ToolBase, listToolItem As Object)
            MyBase.New(tool)
        End Sub
    End Class

    Public Class BeforeToolDropdownEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Tool As ToolBase
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    Public Class ToolKeyPressEventArgs
        Inherits KeyPressEventArgs
        Public ReadOnly Property Tool As ToolBase
        Public Sub New(tool As ToolBase, keyChar As Char)
            MyBase.New(keyChar)
            Me.Tool = tool
        End Sub
    End Class

    ' ---------------------------------------------------------------- properties of tools

    Public Class AppearancesSmall
        Public Property Appearance As New Appearance()
        ''' <summary>
        ''' Only Appearance.Image is read here (through ImageOf in the manager); the menu and
        ''' toolbar appearances are kept but never applied, unlike the library, which uses them for
        ''' the tool on menus and on toolbars.
        ''' </summary>
        Public Property AppearanceOnMenu As New Appearance()
        Public Property AppearanceOnToolbar As New Appearance()
    End Class

    Public Class ToolPropsBase
        Friend Owner As ToolBase
        Private _caption As String = ""

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing AndAlso Owner.Manager IsNot Nothing Then Owner.Manager.RefreshTool(Owner.Key)
        End Sub
    End Class

    ''' <summary>The properties that every instance of a tool (same key) shares.</summary>
    Public Class SharedProps
        Inherits ToolPropsBase
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _tip As String = ""
        Private _shortcut As Shortcut = Shortcut.None
        Private _display As ToolDisplayStyle

        Public Property Category As String
        Public Property CustomizerCaption As String
        Public Property Tag As Object
        Public Property Spring As Boolean
        Public ReadOnly Property AppearancesSmall As New AppearancesSmall()
        Public ReadOnly Property AppearancesLarge As New AppearancesSmall()

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Changed()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return _tip
            End Get
            Set(value As String)
                _tip = If(value, "") : Changed()
            End Set
        End Property

        Public Property Shortcut As Shortcut
            Get
                Return _shortcut
            End Get
            Set(value As Shortcut)
                _shortcut = value : Changed()
            End Set
        End Property

        Public Property DisplayStyle As ToolDisplayStyle
            Get
                Return _display
            End Get
            Set(value As ToolDisplayStyle)
                _display = value : Changed()
            End Set
        End Property
    End Class

    ''' <summary>The properties of one placement of a tool.</summary>
    Public Class InstanceProps
        Friend Owner As ToolBase
        Private _visible As DefaultableBoolean

        Public Property IsFirstInGroup As Boolean
        Public Property Width As Integer
        Public Property RecentlyUsed As Boolean

        Public Property Visible As DefaultableBoolean
            Get
                Return _visible
            End Get
            Set(value As DefaultableBoolean)
                _visible = value
                If Owner IsNot Nothing AndAlso Owner.Manager IsNot Nothing Then Owner.Manager.RefreshTool(Owner.Key)
            End Set
        End Property
    End Class

    Public Class ToolbarSettings
        ''' <summary>
        ''' Of these settings, only the manager's ToolDisplayStyle and CaptionPlacement are read (in
        ''' ApplyProps). The docking, floating, hiding, customizing and tooltip switches, and the
        ''' Settings of single toolbars and menus, are only stored, whereas the library acts on
        ''' them.
        ''' </summary>
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property AllowCustomize As DefaultableBoolean
        Public Property FillEntireRow As DefaultableBoolean
        Public Property CaptionPlacement As TextPlacement
        Public Property ToolDisplayStyle As ToolDisplayStyle
        Public Property SideStripText As String
        Public Property ShowToolTips As DefaultableBoolean
    End Class

    ' ---------------------------------------------------------------- tools

    ''' <summary>A tool. Instances placed on toolbars and menus share the SharedProps of the manager's tool of the same key.</summary>
    Public MustInherit Class ToolBase
        Private ReadOnly _shared As New SharedProps()
        Friend OwnManager As UltraToolbarsManager
        Friend OwnerToolbar As UltraToolbar
        Friend OwnerMenu As PopupMenuTool

        Public ReadOnly Property Key As String
        Public ReadOnly Property InstanceProps As New InstanceProps()
        Public Property Tag As Object
        Private _customizedVisible As DefaultableBoolean

        Protected Sub New(key As String)
            Me.Key = If(key, "")
            _shared.Owner = Me
            InstanceProps.Owner = Me
        End Sub

        Public Property CustomizedVisible As DefaultableBoolean
            Get
                Return _customizedVisible
            End Get
            Set(value As DefaultableBoolean)
                _customizedVisible = value
                If Manager IsNot Nothing Then Manager.RefreshTool(Key)
            End Set
        End Property

        Friend ReadOnly Property Manager As UltraToolbarsManager
            Get
                If OwnManager IsNot Nothing Then Return OwnManager
                If OwnerMenu IsNot Nothing Then Return OwnerMenu.Manager
                If OwnerToolbar IsNot Nothing Then Return OwnerToolbar.Manager
                Return Nothing
            End Get
        End Property

        ''' <summary>The manager's tool with this key (the one holding the shared state), or this tool.</summary>
        Friend ReadOnly Property Root As ToolBase
            Get
                Dim m As UltraToolbarsManager = Manager
                If m IsNot Nothing AndAlso OwnManager Is Nothing Then
                    Dim r As ToolBase = m.Tools.Find(Key)
                    If r IsNot Nothing AndAlso r.GetType() Is Me.GetType() Then Return r
                End If
                Return Me
            End Get
        End Property

        Public ReadOnly Property SharedProps As SharedProps
            Get
                Dim r As ToolBase = Root
                Return If(r Is Me, _shared, r.SharedProps)
            End Get
        End Property

        Public ReadOnly Property SharedPropsInternal As SharedProps
            Get
                Return SharedProps
            End Get
        End Property

        Public Overridable Property Checked As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
            End Set
        End Property

        Public ReadOnly Property OwningMenu As PopupMenuTool
            Get
                Return OwnerMenu
            End Get
        End Property
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class LabelTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    ''' <summary>A button that stays pressed; tools of one option set are checked one at a time.</summary>
    Public Class StateButtonTool
        Inherits ToolBase
        Private _checked As Boolean

        Friend ReadOnly OptionSetKey As String
        Public Property MenuDisplayStyle As StateButtonMenuDisplayStyle
        Public Property ToolbarDisplayStyle As StateButtonToolbarDisplayStyle

        Public Sub New(key As String, Optional optionSetKey As String = "")
            MyBase.New(key)
            Me.OptionSetKey = If(optionSetKey, "")
        End Sub

        ''' <summary>Setting it raises ToolClick when it changes, as clicking does.</summary>
        Public Overrides Property Checked As Boolean
            Get
                Return DirectCast(Root, StateButtonTool)._checked
            End Get
            Set(value As Boolean)
                Dim r As StateButtonTool = DirectCast(Root, StateButtonTool)
                If r._checked = value Then Return
                r._checked = value
                Dim m As UltraToolbarsManager = Manager
                If m IsNot Nothing Then
                    If value AndAlso r.OptionSetKey <> "" Then
                        For Each t As ToolBase In m.Tools
                            Dim other As StateButtonTool = TryCast(t, StateButtonTool)
                            If other IsNot Nothing AndAlso other IsNot r AndAlso other.OptionSetKey = r.OptionSetKey Then other.Checked = False
                        Next
                    End If
                    m.RefreshTool(Key)
                    m.OnToolClick(New ToolClickEventArgs(Me, Nothing))
                End If
            End Set
        End Property
    End Class

    ''' <summary>A text box on a toolbar.</summary>
    Public Class TextBoxTool
        Inherits ToolBase
        Private _text As String = ""

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Overridable Property Text As String
            Get
                Return DirectCast(Root, TextBoxTool)._text
            End Get
            Set(value As String)
                Dim r As TextBoxTool = DirectCast(Root, TextBoxTool)
                If r._text = If(value, "") Then Return
                r._text = If(value, "")
                If Manager IsNot Nothing Then Manager.RefreshTool(Key)
            End Set
        End Property

        ''' <summary>Set True, the tool becomes the manager's active tool.</summary>
        Public Property IsActiveTool As Boolean
            Get
                Return Manager IsNot Nothing AndAlso Manager.ActiveTool IsNot Nothing AndAlso Manager.ActiveTool.Key = Key
            End Get
            Set(value As Boolean)
                If Manager IsNot Nothing AndAlso value Then Manager.ActiveTool = Me
            End Set
        End Property

        Public Property IsInEditMode As Boolean
            Get
                Return IsActiveTool
            End Get
            Set(value As Boolean)
                IsActiveTool = value
            End Set
        End Property
    End Class

    ''' <summary>A drop-down list on a toolbar; its items are its ValueList; its text is the picked item's.</summary>
    Public Class ComboBoxTool
        Inherits TextBoxTool
        Private _value As Object
        Private _list As New ValueList()

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub

        Public Property ValueList As ValueList
            Get
                Return DirectCast(Root, ComboBoxTool)._list
            End Get
            Set(value As ValueList)
                DirectCast(Root, ComboBoxTool)._list = value
                If Manager IsNot Nothing Then Manager.RefreshTool(Key)
            End Set
        End Property

        Public Property Value As Object
            Get
                Return DirectCast(Root, ComboBoxTool)._value
            End Get
            Set(value As Object)
                Dim r As ComboBoxTool = DirectCast(Root, ComboBoxTool)
                If Object.Equals(r._value, value) Then Return
                r._value = value
                If Manager IsNot Nothing Then
                    Manager.RefreshTool(Key)
                    Manager.OnToolValueChanged(New ToolEventArgs(Me))
                End If
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return If(ValueList.GetText(Value), Convert.ToString(Value))
            End Get
            Set(value As String)
                Dim found As Boolean
                Dim v As Object = ValueList.GetValue(value, found)
                Me.Value = If(found, v, value)
            End Set
        End Property
    End Class

    ''' <summary>A drop-down of the installed font names; its value is the font name.</summary>
    Public Class FontListTool
        Inherits ComboBoxTool

        Public Property EditAppearance As New Appearance()

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    ''' <summary>A menu: its tools drop down under it.</summary>
    Public Class PopupMenuTool
        Inherits ToolBase

        Public ReadOnly Property Tools As ToolsCollection
        Public ReadOnly Property Settings As New ToolbarSettings()

        Public Sub New(key As String)
            MyBase.New(key)
            Tools = New ToolsCollection(Nothing, Me)
        End Sub

        ''' <summary>The tools of the manager's menu of this key (menus placed on toolbars are empty instances).</summary>
        Friend ReadOnly Property MenuTools As ToolsCollection
            Get
                Dim r As PopupMenuTool = DirectCast(Root, PopupMenuTool)
                Return If(r.Tools.Count = 0, Tools, r.Tools)
            End Get
        End Property
    End Class

    ' ---------------------------------------------------------------- collections

    ''' <summary>The tools placed on one toolbar or menu.</summary>
    Public Class ToolsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ToolBase)

        Private ReadOnly _toolbar As UltraToolbar
        Private ReadOnly _menu As PopupMenuTool

        Friend Sub New(toolbar As UltraToolbar, menu As PopupMenuTool)
            _toolbar = toolbar
            _menu = menu
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As ToolBase
            Get
                Dim t As ToolBase = Find(key)
                If t Is Nothing Then Throw New KeyNotFoundException("No tool with the key " & key)
                Return t
            End Get
        End Property

        Friend Overridable Function Find(key As String) As ToolBase
            For Each t As ToolBase In Me
                If String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase) Then Return t
            Next
            Return Nothing
        End Function

        Public Sub AddRange(tools As ToolBase())
            For Each t As ToolBase In tools
                Add(t)
            Next
        End Sub

        Protected Overridable ReadOnly Property Manager As UltraToolbarsManager
            Get
                If _toolbar IsNot Nothing Then Return _toolbar.Manager
                If _menu IsNot Nothing Then Return _menu.Manager
                Return Nothing
            End Get
        End Property

        Protected Overridable Sub Attach(t As ToolBase)
            t.OwnerToolbar = _toolbar
            t.OwnerMenu = _menu
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As ToolBase)
            Attach(item)
            MyBase.InsertItem(index, item)
            If Manager IsNot Nothing Then Manager.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Manager IsNot Nothing Then Manager.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Manager IsNot Nothing Then Manager.Invalidate()
        End Sub
    End Class

    ''' <summary>The manager's own tools: one per key, holding the shared state.</summary>
    Public Class RootToolsCollection
        Inherits ToolsCollection

        Public ReadOnly Property ToolbarsManager As UltraToolbarsManager

        Friend Sub New(manager As UltraToolbarsManager)
            MyBase.New(Nothing, Nothing)
            ToolbarsManager = manager
        End Sub

        Protected Overrides ReadOnly Property Manager As UltraToolbarsManager
            Get
                Return ToolbarsManager
            End Get
        End Property

        Private ReadOnly _byKey As New Dictionary(Of String, ToolBase)(StringComparer.OrdinalIgnoreCase)

        Protected Overrides Sub Attach(t As ToolBase)
            t.OwnManager = ToolbarsManager
            _byKey(t.Key) = t
        End Sub

        Friend Overrides Function Find(key As String) As ToolBase
            Dim t As ToolBase = Nothing
            If key IsNot Nothing Then _byKey.TryGetValue(key, t)
            Return t
        End Function

        Protected Overrides Sub RemoveItem(index As Integer)
            _byKey.Remove(Me(index).Key)
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            _byKey.Clear()
            MyBase.ClearItems()
        End Sub

        ''' <summary>Removes the manager's tool of this key, and its instances from every menu and toolbar that holds them.</summary>
        Public Overloads Sub Remove(tool As ToolBase)
            Dim r As ToolBase = Find(tool.Key)
            If r IsNot Nothing Then MyBase.Remove(r)
            Dim holders As New List(Of ToolsCollection)
            For Each m As PopupMenuTool In Me.OfType(Of PopupMenuTool)()
                holders.Add(m.Tools)
            Next
            For Each tb As UltraToolbar In ToolbarsManager.Toolbars
                holders.Add(tb.Tools)
            Next
            For Each c As ToolsCollection In holders
                For i As Integer = c.Count - 1 To 0 Step -1
                    If String.Equals(c(i).Key, tool.Key, StringComparison.OrdinalIgnoreCase) Then c.RemoveAt(i)
                Next
            Next
        End Sub
    End Class

    Public Class UltraToolbarBase
        Public ReadOnly Property Tools As ToolsCollection
        Friend Manager As UltraToolbarsManager

        Protected Sub New()
            Tools = New ToolsCollection(TryCast(Me, UltraToolbar), Nothing)
        End Sub
    End Class

    ''' <summary>A toolbar: the tools placed on it, where it is docked, its text.</summary>
    Public Class UltraToolbar
        Inherits UltraToolbarBase
        Private _visible As Boolean = True

        Public ReadOnly Property Key As String
        Public Property Text As String = ""
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property DockedPosition As DockedPosition = DockedPosition.Top
        Public Property FloatingSize As Size
        Public Property FloatingLocation As Point
        ''' <summary>
        ''' Only stored here, while the library leaves toolbars set False out of its list of
        ''' toolbars.
        ''' </summary>
        Public Property ShowInToolbarList As Boolean = True
        Public ReadOnly Property Settings As New ToolbarSettings()

        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(key As String)
            MyBase.New()
            Me.Key = If(key, "")
        End Sub

        Public ReadOnly Property NonInheritedTools As ToolsCollection
            Get
                Return Tools
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Manager IsNot Nothing Then Manager.ShowToolbar(Me)
            End Set
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Dim strip As ToolStrip = If(Manager Is Nothing, Nothing, Manager.StripOf(Me))
                Return If(strip Is Nothing, 0, strip.Height)
            End Get
        End Property
    End Class

    Public Class ToolbarsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraToolbar)
        Private ReadOnly _manager As UltraToolbarsManager

        Friend Sub New(manager As UltraToolbarsManager)
            _manager = manager
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As UltraToolbar
            Get
                For Each t As UltraToolbar In Me
                    If String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Throw New KeyNotFoundException("No toolbar with the key " & key)
            End Get
        End Property

        Public Sub AddRange(toolbars As UltraToolbar())
            For Each t As UltraToolbar In toolbars
                Add(t)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraToolbar)
            item.Manager = _manager
            MyBase.InsertItem(index, item)
            _manager.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _manager.Invalidate()
        End Sub
    End Class

    Public Class ToolbarsEventManager
        Public Property AllEventsEnabled As Boolean = True
    End Class

    ' ---------------------------------------------------------------- dock area and manager

    ''' <summary>The strip of a form's edge where the manager puts its toolbars of that position.</summary>
    Public Class UltraToolbarsDockArea
        Inherits Panel
        Private _manager As UltraToolbarsManager
        Private _position As DockedPosition

        ''' <summary>The edge the area docks to; it is as big as the toolbars in it (none: nothing, so an empty area covers no tools).</summary>
        Public Property DockedPosition As DockedPosition
            Get
                Return _position
            End Get
            Set(value As DockedPosition)
                _position = value
                Dock = If(value = DockedPosition.Bottom, DockStyle.Bottom, If(value = DockedPosition.Left, DockStyle.Left, If(value = DockedPosition.Right, DockStyle.Right, DockStyle.Top)))
                AutoSize = True
                AutoSizeMode = AutoSizeMode.GrowAndShrink
            End Set
        End Property
        Public Property AlphaBlendMode As AlphaBlendMode

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return _manager
            End Get
            Set(value As UltraToolbarsManager)
                _manager = value
                If value IsNot Nothing Then value.AddDockArea(Me)
            End Set
        End Property
    End Class

    ''' <summary>Builds real menus and toolbars on its container from its tools and raises their events.</summary>
    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Private _initializing As Boolean
        Private _updating As Integer
        Private _dirty As Boolean
        Private _container As Control
        Private ReadOnly _areas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly _strips As New Dictionary(Of UltraToolbar, ToolStrip)
        Private ReadOnly _items As New Dictionary(Of String, List(Of KeyValuePair(Of ToolBase, ToolStripItem)))(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _contextMenus As New Dictionary(Of Control, String)

        Public ReadOnly Property Tools As RootToolsCollection
        Public ReadOnly Property Toolbars As ToolbarsCollection
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings()
        Public ReadOnly Property EventManager As New ToolbarsEventManager()
        Public Property Appearance As New Appearance()
        ''' <summary>
        ''' From DesignerFlags through UseOsThemes, everything except ImageListSmall is only stored,
        ''' as is Appearance above. Nothing here reads them, whereas the library uses them for its
        ''' look, image sizes, customizing, floating toolbars, saved settings and MDI merging.
        ''' </summary>
        Public Property DesignerFlags As Integer
        Public Property ShowFullMenusDelay As Integer
        Public Property Style As ToolbarStyle
        Public Property DockWithinContainerBaseType As Type
        Public Property ImageSizeSmall As Size
        Public Property ImageSizeLarge As Size
        Public Property ImageListSmall As ImageList
        Public Property MdiMergeable As Boolean
        Public Property LockToolbars As Boolean
        Public Property RuntimeCustomizationOptions As RuntimeCustomizationOptions
        Public Property ShowMenuShadows As DefaultableBoolean
        Public Property ShowQuickCustomizeButton As Boolean
        Public Property SaveSettingsFormat As SaveSettingsFormat
        Public Property FloatingToolbarFadeDelay As Integer
        Public Property AlphaBlendMode As AlphaBlendMode
        Public Property UseOsThemes As DefaultableBoolean
        Public Property Enabled As Boolean = True
        Public Property ActiveTool As ToolBase

        Public Event ToolClick As EventHandler(Of ToolClickEventArgs)
        Public Event BeforeToolDropdown As EventHandler(Of BeforeToolDropdownEventArgs)
        Public Event ToolValueChanged As EventHandler(Of ToolEventArgs)
        Public Event ToolKeyPress As EventHandler(Of ToolKeyPressEventArgs)

        Public Sub New()
            Tools = New RootToolsCollection(Me)
            Toolbars = New ToolbarsCollection(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property DockWithinContainer As Control
            Get
                Return _container
            End Get
            Set(value As Control)
                _container = value
                Invalidate()
            End Set
        End Property

        Private _visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                For Each strip As ToolStrip In _strips.Values
                    strip.Visible = value
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Invalidate()
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            Invalidate()
        End Sub

        ' ---- events

        Friend Sub OnToolClick(e As ToolClickEventArgs)
            If EventManager.AllEventsEnabled Then RaiseEvent ToolClick(Me, e)
        End Sub

        Friend Sub OnToolValueChanged(e As ToolEventArgs)
            If EventManager.AllEventsEnabled Then RaiseEvent ToolValueChanged(Me, e)
        End Sub

        Private Function OnBeforeToolDropdown(tool As ToolBase) As Boolean
            Dim e As New BeforeToolDropdownEventArgs(tool)
            If EventManager.AllEventsEnabled Then RaiseEvent BeforeToolDropdown(Me, e)
            Return Not e.Cancel
        End Function

        ' ---- building the strips

        ''' <summary>Marks the strips out of date and rebuilds them (at once, or when the container's window exists, on its message loop).</summary>
        Friend Sub Invalidate()
            If _initializing OrElse _updating > 0 OrElse _container Is Nothing Then Return
            If _container.IsHandleCreated Then
                If _dirty Then Return
                _dirty = True
                _container.BeginInvoke(New MethodInvoker(AddressOf Build))
            Else
                _dirty = True
                Build()
            End If
        End Sub

        Friend Sub AddDockArea(area As UltraToolbarsDockArea)
            If Not _areas.Contains(area) Then _areas.Add(area)
        End Sub

        Friend Function StripOf(toolbar As UltraToolbar) As ToolStrip
            Dim strip As ToolStrip = Nothing
            _strips.TryGetValue(toolbar, strip)
            Return strip
        End Function

        Friend Sub ShowToolbar(toolbar As UltraToolbar)
            Dim strip As ToolStrip = StripOf(toolbar)
            If strip IsNot Nothing Then strip.Visible = toolbar.Visible AndAlso _visible
        End Sub

        Private Sub Build()
            If Not _dirty OrElse _container Is Nothing OrElse IsDisposed() Then Return
            _dirty = False
            For Each strip As ToolStrip In _strips.Values
                If strip.Parent IsNot Nothing Then strip.Parent.Controls.Remove(strip)
                strip.Dispose()
            Next
            _strips.Clear()
            _items.Clear()
            Dim ordered As List(Of UltraToolbar) = Toolbars.OrderBy(Function(t) t.DockedRow).ThenBy(Function(t) t.DockedColumn).ToList()
            ' Docked controls stack in reverse order of adding, so add the last row first.
            ordered.Reverse()
            For Each tb As UltraToolbar In ordered
                Dim isMenu As Boolean = tb.Tools.OfType(Of PopupMenuTool)().Any()
                Dim strip As ToolStrip = If(isMenu, New MenuStrip(), New ToolStrip())
                strip.Name = tb.Key
                strip.Text = tb.Text
                strip.GripStyle = ToolStripGripStyle.Hidden
                strip.Visible = tb.Visible AndAlso _visible
                ' A floating toolbar is docked at the top here, and FloatingSize and
                ' FloatingLocation go unused, whereas the library shows it in a floating window of
                ' its own.
                Dim pos As DockedPosition = If(tb.DockedPosition = DockedPosition.Floating, DockedPosition.Top, tb.DockedPosition)
                Select Case pos
                    Case DockedPosition.Bottom : strip.Dock = DockStyle.Bottom
                    Case DockedPosition.Left : strip.Dock = DockStyle.Left
                    Case DockedPosition.Right : strip.Dock = DockStyle.Right
                    Case Else : strip.Dock = DockStyle.Top
                End Select
                ' A strip along the top or bottom wraps its tools into more rows where the window is narrower than the strip.
                strip.LayoutStyle = If(pos = DockedPosition.Left OrElse pos = DockedPosition.Right, ToolStripLayoutStyle.VerticalStackWithOverflow, ToolStripLayoutStyle.Flow)
                AddItems(strip.Items, tb.Tools, isMenu)
                _strips(tb) = strip
                Dim area As UltraToolbarsDockArea = _areas.FirstOrDefault(Function(a) a.DockedPosition = pos)
                If area IsNot Nothing Then
                    area.Dock = strip.Dock
                    area.AutoSize = True
                    area.AutoSizeMode = AutoSizeMode.GrowAndShrink
                    area.Controls.Add(strip)
                Else
                    _container.Controls.Add(strip)
                End If
                If isMenu AndAlso TypeOf _container Is Form AndAlso DirectCast(_container, Form).MainMenuStrip Is Nothing Then DirectCast(_container, Form).MainMenuStrip = DirectCast(strip, MenuStrip)
            Next
            For Each pair As KeyValuePair(Of Control, String) In _contextMenus.ToList()
                SetContextMenuUltra(pair.Key, pair.Value)
            Next
            If Not _live.Contains(Me) Then _live.Add(Me)
            If _filter Is Nothing Then
                _filter = New ShortcutFilter()
                Application.AddMessageFilter(_filter)
            End If
        End Sub

        Private Function IsDisposed() As Boolean
            Return _container.IsDisposed
        End Function

        Private ReadOnly _openMenus As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Private Sub AddItems(items As ToolStripItemCollection, tools As ToolsCollection, inMenu As Boolean)
            For Each tool As ToolBase In tools
                If tool.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator())
                items.Add(MakeItem(tool, inMenu))
            Next
        End Sub

        Private Function MakeItem(tool As ToolBase, inMenu As Boolean) As ToolStripItem
            Dim root As ToolBase = tool.Root
            Dim item As ToolStripItem
            If TypeOf root Is PopupMenuTool Then
                Dim menu As PopupMenuTool = DirectCast(tool, PopupMenuTool)
                Dim dd As ToolStripDropDownItem = If(inMenu, CType(New ToolStripMenuItem(), ToolStripDropDownItem), New ToolStripDropDownButton())
                ' A menu that (through its submenus) holds itself is shown once.
                If _openMenus.Add(menu.Key) Then
                    AddItems(dd.DropDownItems, menu.MenuTools, True)
                    _openMenus.Remove(menu.Key)
                End If
                AddHandler dd.DropDownOpening, Sub(s, e) OnBeforeToolDropdown(tool)
                item = dd
            ElseIf TypeOf root Is ComboBoxTool Then
                Dim combo As New ToolStripComboBox()
                combo.DropDownStyle = ComboBoxStyle.DropDownList
                If tool.InstanceProps.Width > 0 Then combo.Width = tool.InstanceProps.Width
                AddHandler combo.SelectedIndexChanged, Sub(s, e) ComboPicked(tool, combo)
                item = combo
            ElseIf TypeOf root Is TextBoxTool Then
                Dim box As New ToolStripTextBox()
                If tool.InstanceProps.Width > 0 Then box.Width = tool.InstanceProps.Width
                AddHandler box.TextChanged, Sub(s, e) DirectCast(tool, TextBoxTool).Text = box.Text
                AddHandler box.Enter, Sub(s, e) ActiveTool = tool
                AddHandler box.Leave, Sub(s, e) If ActiveTool Is tool Then ActiveTool = Nothing
                AddHandler box.KeyPress, Sub(s, e)
                                             Dim args As New ToolKeyPressEventArgs(tool, e.KeyChar)
                                             If EventManager.AllEventsEnabled Then RaiseEvent ToolKeyPress(Me, args)
                                             e.Handled = args.Handled
                                         End Sub
                item = box
            ElseIf TypeOf root Is LabelTool Then
                item = New ToolStripLabel()
            Else
                item = If(inMenu, CType(New ToolStripMenuItem(), ToolStripItem), New ToolStripButton())
                AddHandler item.Click, Sub(s, e) Clicked(tool)
            End If
            item.Name = tool.Key
            item.Tag = tool
            Dim list As List(Of KeyValuePair(Of ToolBase, ToolStripItem)) = Nothing
            If Not _items.TryGetValue(tool.Key, list) Then
                list = New List(Of KeyValuePair(Of ToolBase, ToolStripItem))
                _items(tool.Key) = list
            End If
            list.Add(New KeyValuePair(Of ToolBase, ToolStripItem)(tool, item))
            ApplyProps(tool, item)
            Return item
        End Function

        Private Sub Clicked(tool As ToolBase)
            If Not Enabled OrElse Not tool.SharedProps.Enabled Then Return
            Dim state As StateButtonTool = TryCast(tool, StateButtonTool)
            If state IsNot Nothing Then
                ' Clicking a checked button of an option set leaves it checked.
                If state.Checked AndAlso DirectCast(state.Root, StateButtonTool).OptionSetKey <> "" Then
                    OnToolClick(New ToolClickEventArgs(tool, Nothing))
                Else
                    state.Checked = Not state.Checked
                End If
            Else
                OnToolClick(New ToolClickEventArgs(tool, Nothing))
            End If
        End Sub

        Private _filling As Boolean

        Private Sub ComboPicked(tool As ToolBase, combo As ToolStripComboBox)
            If _filling Then Return
            Dim picked As Object = combo.SelectedItem
            Dim item As ValueListItem = TryCast(picked, ValueListItem)
            DirectCast(tool, ComboBoxTool).Value = If(item Is Nothing, picked, item.DataValue)
        End Sub

        ''' <summary>Copies the shared properties (and the value of value tools) onto one built item.</summary>
        Private Sub ApplyProps(tool As ToolBase, item As ToolStripItem)
            Dim sp As SharedProps = tool.SharedProps
            Dim inMenu As Boolean = TypeOf item Is ToolStripMenuItem
            ' A text box shows the tool's text (set below), not its caption.
            If Not TypeOf item Is ToolStripTextBox Then item.Text = sp.Caption
            item.ToolTipText = sp.ToolTipText
            item.Enabled = sp.Enabled AndAlso Enabled
            item.Visible = sp.Visible AndAlso tool.InstanceProps.Visible <> DefaultableBoolean.False AndAlso tool.CustomizedVisible <> DefaultableBoolean.False AndAlso tool.Root.CustomizedVisible <> DefaultableBoolean.False
            Dim img As Image = ImageOf(sp.AppearancesSmall.Appearance.Image)
            If img IsNot Nothing AndAlso Not TypeOf item Is ToolStripControlHost Then item.Image = img
            Dim display As ToolDisplayStyle = If(sp.DisplayStyle <> ToolDisplayStyle.DefaultForToolType, sp.DisplayStyle, ToolbarSettings.ToolDisplayStyle)
            If Not inMenu AndAlso (TypeOf item Is ToolStripButton OrElse TypeOf item Is ToolStripDropDownButton) Then
                Select Case display
                    Case ToolDisplayStyle.TextOnlyAlways : item.DisplayStyle = ToolStripItemDisplayStyle.Text
                    Case ToolDisplayStyle.ImageOnlyOnToolbars : item.DisplayStyle = If(img Is Nothing OrElse IsBlank(img), ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.Image)
                    Case Else : item.DisplayStyle = If(img Is Nothing, ToolStripItemDisplayStyle.Text, ToolStripItemDisplayStyle.ImageAndText)
                End Select
                If ToolbarSettings.CaptionPlacement = TextPlacement.BelowImage Then item.TextImageRelation = TextImageRelation.ImageAboveText
            End If
            Dim mi As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
            If mi IsNot Nothing Then
                Try
                    mi.ShortcutKeys = If(mi.DropDownItems.Count = 0, CType(sp.Shortcut, Keys), Keys.None)
                Catch ex As ComponentModel.InvalidEnumArgumentException
                    mi.ShortcutKeyDisplayString = New KeysConverter().ConvertToString(CType(sp.Shortcut, Keys))
                End Try
                If TypeOf tool Is StateButtonTool Then mi.Checked = tool.Checked
            End If
            Dim btn As ToolStripButton = TryCast(item, ToolStripButton)
            If btn IsNot Nothing AndAlso TypeOf tool Is StateButtonTool Then btn.Checked = tool.Checked
            Dim box As ToolStripTextBox = If(TypeOf tool Is ComboBoxTool, Nothing, TryCast(item, ToolStripTextBox))
            If box IsNot Nothing AndAlso box.Text <> DirectCast(tool, TextBoxTool).Text Then box.Text = DirectCast(tool, TextBoxTool).Text
            Dim combo As ToolStripComboBox = TryCast(item, ToolStripComboBox)
            If combo IsNot Nothing Then
                _filling = True
                Try
                    combo.Items.Clear()
                    If Not TypeOf tool.Root Is FontListTool Then
                        Dim ct As ComboBoxTool = DirectCast(tool, ComboBoxTool)
                        For Each vi As ValueListItem In ct.ValueList.ValueListItems
                            combo.Items.Add(vi)
                        Next
                        combo.SelectedItem = ct.ValueList.ValueListItems.ValueToItem(ct.Value)
                    Else
                        For Each f As FontFamily In FontFamily.Families
                            combo.Items.Add(f.Name)
                        Next
                        combo.SelectedItem = Convert.ToString(DirectCast(tool, FontListTool).Value)
                    End If
                Finally
                    _filling = False
                End Try
            End If
        End Sub

        Private Function ImageOf(value As Object) As Image
            If TypeOf value Is Image Then Return DirectCast(value, Image)
            If value IsNot Nothing AndAlso ImageListSmall IsNot Nothing Then
                If TypeOf value Is Integer AndAlso CInt(value) >= 0 AndAlso CInt(value) < ImageListSmall.Images.Count Then Return ImageListSmall.Images(CInt(value))
                If TypeOf value Is String AndAlso ImageListSmall.Images.ContainsKey(CStr(value)) Then Return ImageListSmall.Images(CStr(value))
            End If
            Return Nothing
        End Function

        ''' <summary>True for an image of one colour only (missing art is a blank placeholder): a tool showing it alone shows nothing.</summary>
        Private Shared Function IsBlank(img As Image) As Boolean
            Dim bmp As Bitmap = TryCast(img, Bitmap)
            If bmp Is Nothing Then Return False
            Dim first As Color = bmp.GetPixel(0, 0)
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If bmp.GetPixel(x, y) <> first Then Return False
                Next
            Next
            Return True
        End Function

        ''' <summary>Brings the built items of a key in step with the tool's state.</summary>
        Friend Sub RefreshTool(key As String)
            Dim list As List(Of KeyValuePair(Of ToolBase, ToolStripItem)) = Nothing
            If key Is Nothing OrElse Not _items.TryGetValue(key, list) Then Return
            For Each pair As KeyValuePair(Of ToolBase, ToolStripItem) In list
                ApplyProps(pair.Key, pair.Value)
            Next
        End Sub

        ''' <summary>Gives a control a context menu built from the popup menu tool of the key.</summary>
        Public Sub SetContextMenuUltra(control As Control, popupMenuKey As String)
            If control Is Nothing Then Return
            If String.IsNullOrEmpty(popupMenuKey) Then
                _contextMenus.Remove(control)
                control.ContextMenuStrip = Nothing
                Return
            End If
            _contextMenus(control) = popupMenuKey
            Dim menu As PopupMenuTool = TryCast(Tools.Find(popupMenuKey), PopupMenuTool)
            If menu Is Nothing Then Return
            Dim strip As New ContextMenuStrip()
            AddItems(strip.Items, menu.MenuTools, True)
            AddHandler strip.Opening, Sub(s, e) e.Cancel = Not OnBeforeToolDropdown(menu)
            control.ContextMenuStrip = strip
        End Sub

        ''' <summary>Runs the tool whose shortcut is the key, if this manager has one that can run.</summary>
        Private Function TryShortcut(keyData As Keys) As Boolean
            If Not Enabled Then Return False
            For Each tool As ToolBase In Tools
                If tool.SharedProps.Shortcut <> Shortcut.None AndAlso CType(tool.SharedProps.Shortcut, Keys) = keyData AndAlso tool.SharedProps.Enabled AndAlso tool.SharedProps.Visible Then
                    Clicked(tool)
                    Return True
                End If
            Next
            Return False
        End Function

        Private Shared ReadOnly _live As New List(Of UltraToolbarsManager)
        Private Shared _filter As ShortcutFilter

        ''' <summary>Gives a pressed key to the managers of the active form: the active MDI child's first, then the parent's.</summary>
        Private Class ShortcutFilter
            Implements IMessageFilter

            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                Const WM_KEYDOWN As Integer = &H100, WM_SYSKEYDOWN As Integer = &H104
                If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
                Dim active As Form = Form.ActiveForm
                Dim forms As New List(Of Form)
                If active IsNot Nothing Then
                    If active.ActiveMdiChild IsNot Nothing Then forms.Add(active.ActiveMdiChild)
                    forms.Add(active)
                Else
                    ' No window manager tells which form is active: take the forms holding the focus, inner ones first.
                    forms = _live.Where(Function(x) x._container IsNot Nothing).Select(Function(x) x._container.FindForm()).Where(Function(x) x IsNot Nothing AndAlso x.ContainsFocus).Distinct().OrderByDescending(Function(x) x.IsMdiChild).ToList()
                End If
                Dim keyData As Keys = CType(CInt(m.WParam.ToInt64() And &HFFFF), Keys) Or Control.ModifierKeys
                For Each f As Form In forms
                    For Each mgr As UltraToolbarsManager In _live.ToList()
                        If mgr._container IsNot Nothing AndAlso mgr._container.FindForm() Is f AndAlso mgr.TryShortcut(keyData) Then Return True
                    Next
                Next
                Return False
            End Function
        End Class

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _live.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
