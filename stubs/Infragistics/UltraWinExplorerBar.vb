' Stand-in for Infragistics Windows Forms navigation parts (Infragistics.Win.UltraWinExplorerBar, .UltraWinDock,
' .UltraWinTabbedMdi): the explorer bar is a scrolling panel of group captions and item links that raises
' ItemClick; the dock manager and its docking area keep their pane shown (pin/unpin only remember the state);
' the tabbed MDI manager keeps Enabled and raises PropertyChanged. Written from the product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem
        Public Sub New(item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class CancelableItemEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem
        Public Sub New(item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class ItemSettings
        Friend Owner As UltraExplorerBarItem
        Private _enabled As DefaultableBoolean

        Public Property Enabled As DefaultableBoolean
            Get
                Return _enabled
            End Get
            Set(value As DefaultableBoolean)
                _enabled = value
                Owner.Changed()
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarItem
        Friend Bar As UltraExplorerBar
        Friend Link As LinkLabel
        Private _text As String = ""

        Public Property Key As String = ""
        Public Property Tag As Object
        Public ReadOnly Property Settings As New ItemSettings()

        Public Sub New()
            Settings.Owner = Me
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Link Is Nothing Then Return
            Link.Text = _text
            Link.Enabled = Settings.Enabled <> DefaultableBoolean.False
        End Sub
    End Class

    Public Class UltraExplorerBarItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraExplorerBarItem)
        Friend Group As UltraExplorerBarGroup

        Default Public Overloads ReadOnly Property Item(key As String) As UltraExplorerBarItem
            Get
                Return Me.First(Function(i) String.Equals(i.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub AddRange(items As UltraExplorerBarItem())
            For Each i As UltraExplorerBarItem In items
                Add(i)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraExplorerBarItem)
            MyBase.InsertItem(index, item)
            If Group.Bar IsNot Nothing Then Group.Bar.Build()
        End Sub
    End Class

    Public Class UltraExplorerBarGroup
        Friend Bar As UltraExplorerBar
        Public Property Key As String = ""
        Public Property Text As String = ""
        Public ReadOnly Property Items As New UltraExplorerBarItemsCollection()

        Public Sub New()
            Items.Group = Me
        End Sub
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraExplorerBarGroup)
        Private ReadOnly _bar As UltraExplorerBar

        Friend Sub New(bar As UltraExplorerBar)
            _bar = bar
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As UltraExplorerBarGroup
            Get
                Return Me.First(Function(g) String.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub AddRange(groups As UltraExplorerBarGroup())
            For Each g As UltraExplorerBarGroup In groups
                Add(g)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraExplorerBarGroup)
            item.Bar = _bar
            MyBase.InsertItem(index, item)
            _bar.Build()
        End Sub
    End Class

    ''' <summary>The explorer bar: group captions with their items as links, one under the other.</summary>
    Public Class UltraExplorerBar
        Inherits Panel
        Implements ISupportInitialize

        Private _updating As Integer
        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection

        Public Event ItemClick As EventHandler(Of ItemEventArgs)
        ''' <summary>
        ''' This is never raised in this stub, unlike Infragistics, which raises it before an item's
        ''' text is edited in place.
        ''' </summary>
        Public Event ItemEnteringEditMode As EventHandler(Of CancelableItemEventArgs)

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            AutoScroll = True
            BackColor = SystemColors.Window
        End Sub

        Public Function GetItemByKey(key As String) As UltraExplorerBarItem
            For Each g As UltraExplorerBarGroup In Groups
                For Each i As UltraExplorerBarItem In g.Items
                    If String.Equals(i.Key, key, StringComparison.OrdinalIgnoreCase) Then Return i
                Next
            Next
            Return Nothing
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _updating += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            Build()
        End Sub

        Friend Sub Build()
            If _updating > 0 Then Return
            SuspendLayout()
            Controls.Clear()
            Dim y As Integer = 4
            For Each g As UltraExplorerBarGroup In Groups
                Dim caption As New Label With {.Text = g.Text, .Font = New Font(Font, FontStyle.Bold), .AutoSize = False, .Location = New Point(4, y), .Width = Math.Max(20, ClientSize.Width - 8), .Height = Font.Height + 6, .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right}
                Controls.Add(caption)
                y += caption.Height + 2
                For Each item As UltraExplorerBarItem In g.Items
                    Dim link As New LinkLabel With {.AutoSize = True, .Location = New Point(16, y), .Tag = item}
                    item.Bar = Me
                    item.Link = link
                    item.Changed()
                    Dim current As UltraExplorerBarItem = item
                    AddHandler link.LinkClicked, Sub(s, e) RaiseEvent ItemClick(Me, New ItemEventArgs(current))
                    Controls.Add(link)
                    y += Font.Height + 6
                Next
                y += 6
            Next
            ResumeLayout()
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinDock

    Public Class DockablePane
        Friend Area As WindowDockingArea
        Public ReadOnly Property IsVisible As Boolean
            Get
                Return Area IsNot Nothing AndAlso Area.Visible
            End Get
        End Property
    End Class

    ''' <summary>Docks a pane of controls at an edge of its host.</summary>
    Public Class UltraDockManager
        Inherits Component
        Implements ISupportInitialize

        Friend ReadOnly Areas As New List(Of WindowDockingArea)
        Private _visible As Boolean = True

        ''' <summary>
        ''' The host is only stored and no docking area is created on it, unlike Infragistics, which
        ''' builds its docking areas on the host control.
        ''' </summary>
        Public Property HostControl As Control
        Public Property Pinned As Boolean = True

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                For Each a As WindowDockingArea In Areas
                    a.Visible = value
                Next
            End Set
        End Property

        ''' <summary>
        ''' This only records the flag and no pane moves, unlike Infragistics, where unpinning makes
        ''' docked panes slide out of view.
        ''' </summary>
        Public Sub PinAll()
            Pinned = True
        End Sub

        Public Sub UnpinAll()
            Pinned = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class WindowDockingArea
        Inherits Panel
        Private _owner As UltraDockManager

        Public ReadOnly Property Pane As New DockablePane()

        Public Sub New()
            Pane.Area = Me
        End Sub

        Public Property Owner As UltraDockManager
            Get
                Return _owner
            End Get
            Set(value As UltraDockManager)
                _owner = value
                If value IsNot Nothing AndAlso Not value.Areas.Contains(Me) Then value.Areas.Add(Me)
            End Set
        End Property
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinTabbedMdi

    ''' <summary>Shows an MDI parent's children as tabs; here the children stay ordinary MDI windows.</summary>
    Public Class UltraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _enabled As Boolean = True

        ''' <summary>
        ''' Setting the parent attaches nothing in this stub, so its children stay ordinary MDI
        ''' windows, unlike Infragistics, which shows them as tabs.
        ''' </summary>
        Public Property MdiParent As Form
        Public Event PropertyChanged As EventHandler(Of PropertyChangedEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                If _enabled = value Then Return
                _enabled = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs())
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
