' Stand-in for Infragistics Windows Forms trees (Infragistics.Win.UltraWinTree): a TreeView whose nodes are
' TreeNodes with a key, a check state, visibility and node appearances; the selection, expand, collapse and
' check events are raised with the node; hidden nodes stay out of the view but are found by key. Written from
' the product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTree

    Public Enum SelectType
        [Default] = 0
        None
        [Single]
        Extended
    End Enum

    Public Enum NodeConnectorStyle
        [Default] = 0
        None
        Solid
        Dotted
    End Enum

    Public Enum NodeStyle
        [Default] = 0
        Standard
        CheckBox
    End Enum

    Public Enum UltraTreeAction
        ActivateNode = 0
    End Enum

    Public Class NodeEventArgs
        Inherits EventArgs
        Public ReadOnly Property TreeNode As UltraTreeNode
        Public Sub New(node As UltraTreeNode)
            TreeNode = node
        End Sub
    End Class

    Public Class SelectEventArgs
        Inherits EventArgs
    End Class

    Public Class BeforeSelectEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class NodeTextUIElement
        Inherits UIElement
    End Class

    Public Class NodeSelectableAreaUIElement
        Inherits UIElement
    End Class

    ''' <summary>Appearances of nodes (of a tree or of one node).</summary>
    Public Class Override
        Public Property NodeAppearance As New Appearance()
        Public Property ExpandedNodeAppearance As New Appearance()
        Public Property ActiveNodeAppearance As New Appearance()
        Public Property SelectedNodeAppearance As New Appearance()
        Public Property SelectionType As SelectType
        Public Property NodeStyle As NodeStyle
    End Class

    Public Class NodeEnumerator
        Implements IEnumerator
        Private ReadOnly _nodes As List(Of UltraTreeNode)
        Private _i As Integer = -1
        Friend Sub New(nodes As List(Of UltraTreeNode))
            _nodes = nodes
        End Sub
        Public ReadOnly Property Current As UltraTreeNode
            Get
                Return _nodes(_i)
            End Get
        End Property
        Private ReadOnly Property Current1 As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property
        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            _i += 1
            Return _i < _nodes.Count
        End Function
        Public Sub Reset() Implements IEnumerator.Reset
            _i = -1
        End Sub
    End Class

    ''' <summary>The child nodes of a node or of the tree.</summary>
    Public Class TreeNodesCollection
        Implements IEnumerable
        Private ReadOnly _nodes As TreeNodeCollection
        Private ReadOnly _tree As UltraTree

        Friend Sub New(nodes As TreeNodeCollection, tree As UltraTree)
            _nodes = nodes
            _tree = tree
        End Sub

        ''' <summary>
        ''' Hidden nodes are moved out to a side list, so Count, the index, the key lookup and
        ''' enumeration here all skip them, whereas in Infragistics a hidden node stays in its Nodes
        ''' collection and is only not drawn.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return _nodes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraTreeNode
            Get
                Return DirectCast(_nodes(index), UltraTreeNode)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraTreeNode
            Get
                Return TryCast(_nodes(key), UltraTreeNode)
            End Get
        End Property

        Public Function Add(key As String, text As String) As UltraTreeNode
            Dim node As New UltraTreeNode(key, text)
            Add(node)
            Return node
        End Function

        Public Function Add(key As String) As UltraTreeNode
            Return Add(key, key)
        End Function

        Public Sub Add(node As UltraTreeNode)
            node.Home = _nodes
            If node.Visible Then _nodes.Add(node) Else UltraTreeNode.Hidden(_nodes).Add(node)
            node.Attached()
        End Sub

        Public Sub AddRange(nodes As UltraTreeNode())
            For Each n As UltraTreeNode In nodes
                Add(n)
            Next
        End Sub

        Public Sub Clear()
            _nodes.Clear()
            UltraTreeNode.Hidden(_nodes).Clear()
        End Sub

        Public Sub Remove(node As UltraTreeNode)
            _nodes.Remove(node)
            UltraTreeNode.Hidden(_nodes).Remove(node)
        End Sub

        Public Function GetEnumerator() As NodeEnumerator
            Return New NodeEnumerator(_nodes.Cast(Of UltraTreeNode)().ToList())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A node: a TreeNode with a key (its Name), a check state and a visibility.</summary>
    Public Class UltraTreeNode
        Inherits TreeNode

        Friend Home As TreeNodeCollection
        Private Shared ReadOnly _hidden As New Runtime.CompilerServices.ConditionalWeakTable(Of TreeNodeCollection, List(Of UltraTreeNode))
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Private _checkUsed As Boolean
        Private _expand As Boolean

        Public Property Override As New Override()

        Public Sub New()
        End Sub

        Public Sub New(key As String, text As String)
            Name = If(key, "")
            Me.Text = text
        End Sub

        Public Property Key As String
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return New TreeNodesCollection(MyBase.Nodes, TryCast(TreeView, UltraTree))
            End Get
        End Property

        Public Shadows ReadOnly Property Parent As UltraTreeNode
            Get
                Return TryCast(MyBase.Parent, UltraTreeNode)
            End Get
        End Property

        Public ReadOnly Property RootNode As UltraTreeNode
            Get
                Dim n As UltraTreeNode = Me
                While n.Parent IsNot Nothing
                    n = n.Parent
                End While
                Return n
            End Get
        End Property

        Public ReadOnly Property HasNodes As Boolean
            Get
                Return MyBase.Nodes.Count > 0
            End Get
        End Property

        Public Property CheckedState As CheckState
            Get
                ' Only Checked and Unchecked exist here: setting Indeterminate unchecks the node
                ' and it reads back as Unchecked, whereas an Infragistics node keeps the
                ' Indeterminate state.
                Return If(Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                _checkUsed = True
                Checked = (value = CheckState.Checked)
                Attached()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded OrElse (TreeView Is Nothing AndAlso _expand)
            End Get
            Set(value As Boolean)
                _expand = value
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return IsSelected
            End Get
            Set(value As Boolean)
                ' Setting False does nothing here, whereas Infragistics deselects the node.
                If value AndAlso TreeView IsNot Nothing Then TreeView.SelectedNode = Me
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                ' Only the text is greyed here; the node can still be selected, unlike a disabled
                ' Infragistics node.
                _enabled = value
                ForeColor = If(value, Color.Empty, SystemColors.GrayText)
            End Set
        End Property

        ''' <summary>A hidden node leaves its parent's list and comes back at its place when shown.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                If Home Is Nothing Then Return
                If value Then
                    Hidden(Home).Remove(Me)
                    Home.Add(Me)
                Else
                    Home.Remove(Me)
                    Hidden(Home).Add(Me)
                End If
            End Set
        End Property

        ''' <summary>The hidden nodes of a node list: out of the TreeView, still found by key.</summary>
        Friend Shared Function Hidden(nodes As TreeNodeCollection) As List(Of UltraTreeNode)
            Return _hidden.GetOrCreateValue(nodes)
        End Function

        ''' <summary>The node of this key among the nodes and their children, shown or hidden.</summary>
        Friend Shared Function FindKey(nodes As TreeNodeCollection, key As String) As UltraTreeNode
            For Each n As TreeNode In nodes.Cast(Of TreeNode)().Concat(Hidden(nodes))
                If String.Equals(n.Name, key, StringComparison.OrdinalIgnoreCase) AndAlso TypeOf n Is UltraTreeNode Then Return DirectCast(n, UltraTreeNode)
                Dim c As UltraTreeNode = FindKey(n.Nodes, key)
                If c IsNot Nothing Then Return c
            Next
            Return Nothing
        End Function

        Public Shadows Sub CollapseAll()
            Collapse(False)
        End Sub

        ''' <summary>Called once the node sits in a tree: check boxes show when check states are used.</summary>
        Friend Sub Attached()
            If TreeView IsNot Nothing AndAlso _checkUsed AndAlso Not TreeView.CheckBoxes Then TreeView.CheckBoxes = True
            If TreeView IsNot Nothing AndAlso _expand Then Expand()
            For Each child As TreeNode In MyBase.Nodes
                Dim u As UltraTreeNode = TryCast(child, UltraTreeNode)
                If u IsNot Nothing Then u.Attached()
            Next
        End Sub
    End Class

    Public Class SelectedNodesCollection
        Implements IEnumerable
        Private ReadOnly _tree As UltraTree
        Friend Sub New(tree As UltraTree)
            _tree = tree
        End Sub

        Private Function List() As List(Of UltraTreeNode)
            ' The list holds at most one node, the TreeView's single selected node, whatever
            ' SelectionType says, while Infragistics lists every selected node under Extended
            ' selection.
            Dim n As UltraTreeNode = TryCast(_tree.SelectedNode, UltraTreeNode)
            Return If(n Is Nothing, New List(Of UltraTreeNode), New List(Of UltraTreeNode) From {n})
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraTreeNode
            Get
                Return List()(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class

    ''' <summary>The tree: a TreeView of UltraTreeNodes.</summary>
    Public Class UltraTree
        Inherits TreeView
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private ReadOnly _ui As New ControlUIElementBase()

        Public Property Override As New Override()
        Public Property Appearance As New Appearance()
        Public Property ImageTransparentColor As Color
        Public Property NodeConnectorStyle As NodeConnectorStyle
        Public Property UseFlatMode As DefaultableBoolean
        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public ReadOnly Property SelectedNodes As SelectedNodesCollection

        Public Shadows Event AfterSelect As EventHandler(Of SelectEventArgs)
        Public Shadows Event BeforeSelect As EventHandler(Of BeforeSelectEventArgs)
        Public Shadows Event AfterExpand As EventHandler(Of NodeEventArgs)
        Public Shadows Event AfterCollapse As EventHandler(Of NodeEventArgs)
        Public Shadows Event AfterCheck As EventHandler(Of NodeEventArgs)

        Public Sub New()
            SelectedNodes = New SelectedNodesCollection(Me)
            HideSelection = False
        End Sub

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return New TreeNodesCollection(MyBase.Nodes, Me)
            End Get
        End Property

        Public ReadOnly Property UIElement As ControlUIElementBase
            Get
                Return _ui
            End Get
        End Property

        Public Property NodeConnectorColor As Color
            Get
                Return LineColor
            End Get
            Set(value As Color)
                LineColor = value
            End Set
        End Property

        Public Shadows Property TopNode As UltraTreeNode
            Get
                Return TryCast(If(MyBase.TopNode, If(MyBase.Nodes.Count > 0, MyBase.Nodes(0), Nothing)), UltraTreeNode)
            End Get
            Set(value As UltraTreeNode)
                MyBase.TopNode = value
            End Set
        End Property

        Public Property ActiveNode As UltraTreeNode
            Get
                Return TryCast(SelectedNode, UltraTreeNode)
            End Get
            Set(value As UltraTreeNode)
                SelectedNode = value
            End Set
        End Property

        Public Function GetNodeByKey(key As String) As UltraTreeNode
            Return UltraTreeNode.FindKey(MyBase.Nodes, key)
        End Function

        Public Function PerformAction(action As UltraTreeAction, shift As Boolean, control As Boolean) As Boolean
            ' Only ActivateNode is acted on, and only by selecting the first root node when none
            ' is selected; True is returned whatever happened, unlike Infragistics, which carries
            ' out each action.
            If action = UltraTreeAction.ActivateNode AndAlso SelectedNode Is Nothing AndAlso MyBase.Nodes.Count > 0 Then SelectedNode = MyBase.Nodes(0)
            Return True
        End Function

        Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
            MyBase.OnBeforeSelect(e)
            ' These args carry no node, unlike Infragistics, whose BeforeSelect and AfterSelect
            ' args hold the new selections.
            Dim x As New BeforeSelectEventArgs()
            RaiseEvent BeforeSelect(Me, x)
            If x.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent AfterSelect(Me, New SelectEventArgs())
        End Sub

        Protected Overrides Sub OnAfterExpand(e As TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            RaiseEvent AfterExpand(Me, New NodeEventArgs(TryCast(e.Node, UltraTreeNode)))
        End Sub

        Protected Overrides Sub OnAfterCollapse(e As TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            RaiseEvent AfterCollapse(Me, New NodeEventArgs(TryCast(e.Node, UltraTreeNode)))
        End Sub

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            RaiseEvent AfterCheck(Me, New NodeEventArgs(TryCast(e.Node, UltraTreeNode)))
        End Sub

        ''' <summary>Keeps what the mouse is over, as the element last entered (node text, or nothing).</summary>
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit As TreeViewHitTestInfo = HitTest(e.Location)
            If hit.Location = TreeViewHitTestLocations.Label Then
                ' The element is made fresh with an empty Rect and no link to its node, so callers
                ' can only test its type, whereas Infragistics hands back the drawn element with
                ' its bounds.
                _ui.LastElementEntered = New NodeTextUIElement()
            ElseIf hit.Location = TreeViewHitTestLocations.Image OrElse hit.Location = TreeViewHitTestLocations.RightOfLabel Then
                _ui.LastElementEntered = New NodeSelectableAreaUIElement()
            Else
                _ui.LastElementEntered = Nothing
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            OnMouseMove(e)
            MyBase.OnMouseDown(e)
        End Sub
    End Class

End Namespace
