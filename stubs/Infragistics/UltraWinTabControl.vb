' Stand-in for Infragistics Windows Forms tabs (Infragistics.Win.UltraWinTabControl, .UltraWinTabs):
' a tab control built on the Windows Forms TabControl. Tab pages are TabPages, UltraTab objects name them
' (key, text, visible, enabled, selected); shared controls move onto the selected page; the wizard style hides
' the tab headers. Written from the product's call sites only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTabs

    ''' <summary>
    ''' Keeps Windows Forms tab pages in step with a list of UltraTab objects. Adding, removing or
    ''' hiding a tab calls ShowPages, which rebuilds TabPages in Tabs order and reselects the
    ''' previously selected tab if its page is still there. It then moves SharedControls, along with
    ''' anything from the shared controls page, onto the selected page. While that rebuild runs, the
    ''' _showing flag lets PageCollection accept every page and keeps the resulting Selecting and
    ''' SelectedIndexChanged from raising SelectedTabChanging or SelectedTabChanged. UltraTabControl
    ''' here derives from the Windows Forms TabControl, so its look and layout are that control's,
    ''' whereas the library's UltraTabControl is a separate control that draws its own tabs.
    ''' </summary>
    Public Enum TabLayoutStyle
        [Default] = 0
        SingleRowFixed
        SingleRowCompressed
        MultiLine
    End Enum

    Public Enum TabOrientation
        [Default] = 0
        TopLeft
        BottomLeft
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        [Default] = 0
        VisualStudio2005
        Dotnet
        WindowsXPTaskbarToggleButton
        Office2007
        WindowsXPCommandArea
        Office2003
        InboxFolder
        Flat
        Wizard
    End Enum

    Public Enum ViewStyle
        [Default] = 0
        Office2007
    End Enum

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As UltraTab
        Public Sub New(tab As UltraTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class SelectedTabChangingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Tab As UltraTab
        Public Sub New(tab As UltraTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class TabEventManager
        Public Property AllEventsEnabled As Boolean = True
    End Class

    ''' <summary>The page of one tab.</summary>
    Public Class UltraTabPageControl
        Inherits TabPage

        Friend Owner As UltraTab

        Public ReadOnly Property Tab As UltraTab
            Get
                Return Owner
            End Get
        End Property
    End Class

    ''' <summary>Holds controls that every tab shows.</summary>
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    ''' <summary>One tab: its key, text and page.</summary>
    Public Class UltraTab
        Friend Control As UltraTabControl
        Private _page As UltraTabPageControl
        Private _text As String = ""
        Private _visible As Boolean = True
        Private _enabled As Boolean = True

        Public Property Key As String = ""
        Public Property Tag As Object
        Public Property FixedWidth As Integer

        Public Sub New()
        End Sub

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property TabPage As UltraTabPageControl
            Get
                Return _page
            End Get
            Set(value As UltraTabPageControl)
                _page = value
                If value IsNot Nothing Then
                    value.Owner = Me
                    value.Text = _text
                    value.Enabled = _enabled
                End If
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                If _page IsNot Nothing Then _page.Text = _text
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                If Control IsNot Nothing Then Control.ShowPages()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                If _page IsNot Nothing Then _page.Enabled = value
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Control Is Nothing, -1, Control.Tabs.IndexOf(Me))
            End Get
        End Property

        Public Property Selected As Boolean
            Get
                Return Control IsNot Nothing AndAlso Control.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Control IsNot Nothing Then Control.SelectedTab = Me
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of UltraTab)

        Private ReadOnly _control As UltraTabControl

        Friend Sub New(control As UltraTabControl)
            _control = control
        End Sub

        Default Public Overloads ReadOnly Property Item(key As String) As UltraTab
            Get
                For Each t As UltraTab In Me
                    If String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Throw New ArgumentException("No tab with the key " & key)
            End Get
        End Property

        Public Sub AddRange(tabs As UltraTab())
            For Each t As UltraTab In tabs
                Add(t)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As UltraTab)
            item.Control = _control
            MyBase.InsertItem(index, item)
            _control.ShowPages()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _control.ShowPages()
        End Sub
    End Class

    ''' <summary>The tab control: a TabControl whose pages follow the Tabs collection.</summary>
    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private _showing As Boolean
        Private _style As UltraTabControlStyle
        Private _sharedPage As UltraTabSharedControlsPage

        Public ReadOnly Property Tabs As UltraTabsCollection
        Public ReadOnly Property SharedControls As New List(Of Control)
        Public ReadOnly Property EventManager As New TabEventManager()
        ''' <summary>
        ''' Only stored: nothing here reads it, while the library draws the tab header area with
        ''' this appearance.
        ''' </summary>
        Public Property TabHeaderAreaAppearance As New Appearance()
        Private _layoutStyle As Infragistics.Win.UltraWinTabs.TabLayoutStyle
        Private _orientation As Infragistics.Win.UltraWinTabs.TabOrientation

        Public Property TabLayoutStyle As Infragistics.Win.UltraWinTabs.TabLayoutStyle
            Get
                Return _layoutStyle
            End Get
            Set(value As Infragistics.Win.UltraWinTabs.TabLayoutStyle)
                _layoutStyle = value
                Multiline = (value = Infragistics.Win.UltraWinTabs.TabLayoutStyle.MultiLine)
            End Set
        End Property

        Public Property TabOrientation As Infragistics.Win.UltraWinTabs.TabOrientation
            Get
                Return _orientation
            End Get
            Set(value As Infragistics.Win.UltraWinTabs.TabOrientation)
                _orientation = value
                Alignment = If(value = Infragistics.Win.UltraWinTabs.TabOrientation.BottomLeft, TabAlignment.Bottom, TabAlignment.Top)
            End Set
        End Property
        ''' <summary>
        ''' ShowTabListButton and ViewStyle are only stored here, while the library shows a tab list
        ''' button and restyles the tabs with them.
        ''' </summary>
        Public Property ShowTabListButton As DefaultableBoolean
        Public Property ViewStyle As ViewStyle
        Public Property BackColorInternal As Color

        Public Event SelectedTabChanged As EventHandler(Of SelectedTabChangedEventArgs)
        Public Event SelectedTabChanging As EventHandler(Of SelectedTabChangingEventArgs)

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
        End Sub

        ' The designer brackets its settings with BeginInit/EndInit; at the end the shared controls go onto the selected page.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            MoveSharedControls()
        End Sub

        ' Mono can leave the window of a control made before its form's other controls under them (the chart of accounts'
        ' empty fill panel covered its tabs): once the form is made, the window goes where the control's index puts it.
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            BeginInvoke(New MethodInvoker(AddressOf UpdateZOrder))
        End Sub

        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New PageCollection(Me)
        End Function

        ''' <summary>Takes tab pages as pages; any other control (the shared controls page) is kept aside.</summary>
        Private Class PageCollection
            Inherits TabControl.ControlCollection
            Private ReadOnly _owner As UltraTabControl
            Public Sub New(owner As UltraTabControl)
                MyBase.New(owner)
                _owner = owner
            End Sub
            Public Overrides Sub Add(value As Control)
                If TypeOf value Is TabPage Then
                    If TypeOf value Is UltraTabPageControl AndAlso Not _owner.WantsPage(DirectCast(value, UltraTabPageControl)) Then Return
                    MyBase.Add(value)
                ElseIf TypeOf value Is UltraTabSharedControlsPage Then
                    _owner.SharedControlsPage = DirectCast(value, UltraTabSharedControlsPage)
                End If
            End Sub
        End Class

        Public Property SharedControlsPage As UltraTabSharedControlsPage
            Get
                Return _sharedPage
            End Get
            Set(value As UltraTabSharedControlsPage)
                _sharedPage = value
            End Set
        End Property

        Public Property Style As UltraTabControlStyle
            Get
                Return _style
            End Get
            Set(value As UltraTabControlStyle)
                _style = value
                ' Only Wizard changes anything here; every other style keeps the plain TabControl
                ' look, whereas the library draws the tabs in the chosen style.
                If value = UltraTabControlStyle.Wizard Then
                    ' A wizard shows no tab headers: the code moves between pages itself.
                    Appearance = TabAppearance.FlatButtons
                    ItemSize = New Size(0, 1)
                    SizeMode = TabSizeMode.Fixed
                End If
            End Set
        End Property

        Private Function WantsPage(page As UltraTabPageControl) As Boolean
            If _showing Then Return True
            Dim t As UltraTab = page.Owner
            Return t Is Nothing OrElse (t.Control Is Me AndAlso t.Visible)
        End Function

        ''' <summary>Puts the pages of the visible tabs on the control, in the order of Tabs.</summary>
        Friend Sub ShowPages()
            If _showing Then Return
            _showing = True
            Try
                Dim current As UltraTab = SelectedTab
                Dim wanted As New List(Of TabPage)
                For Each t As UltraTab In Tabs
                    If t.Visible AndAlso t.TabPage IsNot Nothing Then wanted.Add(t.TabPage)
                Next
                Dim same As Boolean = (wanted.Count = TabPages.Count)
                If same Then
                    For i As Integer = 0 To wanted.Count - 1
                        If TabPages(i) IsNot wanted(i) Then same = False : Exit For
                    Next
                End If
                If Not same Then
                    SuspendLayout()
                    ' Focus in a page that goes would move on to the emptied tab control, which fails: it waits on the control.
                    If ContainsFocus Then Focus()
                    TabPages.Clear()
                    For Each p As TabPage In wanted
                        TabPages.Add(p)
                    Next
                    If current IsNot Nothing AndAlso current.TabPage IsNot Nothing AndAlso TabPages.Contains(current.TabPage) Then MyBase.SelectedTab = current.TabPage
                    ResumeLayout()
                End If
            Finally
                _showing = False
            End Try
            MoveSharedControls()
        End Sub

        Public Shadows Property SelectedTab As UltraTab
            Get
                Dim page As UltraTabPageControl = TryCast(MyBase.SelectedTab, UltraTabPageControl)
                Return If(page Is Nothing, Nothing, page.Owner)
            End Get
            Set(value As UltraTab)
                If value Is Nothing OrElse value.TabPage Is Nothing Then Return
                If Not value.Visible Then Return
                MyBase.SelectedTab = value.TabPage
            End Set
        End Property

        Public Property ActiveTab As UltraTab
            Get
                Return SelectedTab
            End Get
            Set(value As UltraTab)
                SelectedTab = value
            End Set
        End Property

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            MyBase.OnSelecting(e)
            If _showing OrElse Not EventManager.AllEventsEnabled Then Return
            Dim page As UltraTabPageControl = TryCast(e.TabPage, UltraTabPageControl)
            Dim args As New SelectedTabChangingEventArgs(If(page Is Nothing, Nothing, page.Owner))
            RaiseEvent SelectedTabChanging(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If IsHandleCreated AndAlso Not Created AndAlso MyBase.SelectedTab IsNot Nothing Then MakeWindows(MyBase.SelectedTab)
            MoveSharedControls()
            If Not _showing AndAlso EventManager.AllEventsEnabled Then RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(SelectedTab))
        End Sub

        ''' <summary>
        ''' Makes the windows of the page shown and of the controls on it. Mono makes them only while the tab control counts as
        ''' created; once the form's windows are made again (an MDI parent set after Show) it counts so only if the form is then
        ''' shown unmaximized (the chart of accounts opened maximized showed no boxes on its New page).
        ''' </summary>
        Private Shared Sub MakeWindows(c As Control)
            Dim h As IntPtr = c.Handle
            For Each child As Control In c.Controls
                If child.Visible Then MakeWindows(child)
            Next
        End Sub

        ''' <summary>Shows the shared controls on the selected page.</summary>
        Private Sub MoveSharedControls()
            Dim page As TabPage = MyBase.SelectedTab
            If page Is Nothing Then Return
            If _sharedPage IsNot Nothing Then
                For Each c As Control In _sharedPage.Controls.Cast(Of Control)().ToList()
                    SharedControls.Add(c)
                Next
            End If
            For Each c As Control In SharedControls
                If c.Parent IsNot page Then
                    page.Controls.Add(c)
                    c.BringToFront()
                End If
            Next
        End Sub
    End Class

End Namespace
