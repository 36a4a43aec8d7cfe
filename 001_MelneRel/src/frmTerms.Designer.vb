Partial Class frmTerms
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PopUpTerms As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmTerms_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmTerms_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerms_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerms_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerms_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents frmTerms_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents gridTerms As Infragistics.Win.UltraWinGrid.UltraGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTerms))
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kPopupMenuTerms")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAddNew")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmTerms_Fill_Panel = New System.Windows.Forms.Panel()
        Me.frmTerms_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel()
        Me.gridTerms = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.PopUpTerms = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmTerms_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerms_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerms_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerms_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmTerms_Fill_Panel.SuspendLayout()
        Me.frmTerms_Fill_Panel_Fill_Panel.SuspendLayout()
        CType(Me.gridTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopUpTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        TextBoxTool1.InstanceProps.Width = 156
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool1, ButtonTool1, StateButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool7.SharedProps.Caption = "&Help"
        ButtonTool7.SharedProps.Category = "Buttons"
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool7.SharedProps.ToolTipText = "Display Help"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool8.SharedProps.Caption = "&Print"
        ButtonTool8.SharedProps.Category = "Buttons"
        ButtonTool8.SharedProps.ToolTipText = "Print"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool9.SharedProps.Caption = "&Delete"
        ButtonTool9.SharedProps.Category = "Buttons"
        ButtonTool9.SharedProps.ToolTipText = "Delete Term"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool10.SharedProps.Caption = "&Close"
        ButtonTool10.SharedProps.Category = "Buttons"
        ButtonTool10.SharedProps.ToolTipText = "Close"
        TextBoxTool2.SharedProps.Category = "Search"
        TextBoxTool2.Text = "Search"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance22
        StateButtonTool2.SharedProps.Caption = "Auto Fit"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool11.SharedProps.ToolTipText = "Find"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool12.SharedProps.Caption = "&Add New"
        ButtonTool12.SharedProps.Category = "Buttons"
        ButtonTool12.SharedProps.ToolTipText = "Add new Term"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, TextBoxTool2, StateButtonTool2, ButtonTool11, ButtonTool12})
        '
        'frmTerms_Fill_Panel
        '
        Me.frmTerms_Fill_Panel.Controls.Add(Me.frmTerms_Fill_Panel_Fill_Panel)
        Me.frmTerms_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmTerms_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmTerms_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmTerms_Fill_Panel.Name = "frmTerms_Fill_Panel"
        Me.frmTerms_Fill_Panel.Size = New System.Drawing.Size(481, 216)
        Me.frmTerms_Fill_Panel.TabIndex = 0
        '
        'frmTerms_Fill_Panel_Fill_Panel
        '
        Me.frmTerms_Fill_Panel_Fill_Panel.Controls.Add(Me.gridTerms)
        Me.frmTerms_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmTerms_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmTerms_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmTerms_Fill_Panel_Fill_Panel.Name = "frmTerms_Fill_Panel_Fill_Panel"
        Me.frmTerms_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(481, 216)
        Me.frmTerms_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        'gridTerms
        '
        Me.gridTerms.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PopUpTerms.SetContextMenuUltra(Me.gridTerms, "kPopupMenuTerms")
        Appearance7.BackColor = System.Drawing.SystemColors.ControlLight
        Appearance7.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.gridTerms.DisplayLayout.Appearance = Appearance7
        Me.gridTerms.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridTerms.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.gridTerms.DisplayLayout.GroupByBox.Appearance = Appearance8
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridTerms.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance9
        Me.gridTerms.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance10.BackColor2 = System.Drawing.SystemColors.Control
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance10.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridTerms.DisplayLayout.GroupByBox.PromptAppearance = Appearance10
        Me.gridTerms.DisplayLayout.MaxColScrollRegions = 1
        Me.gridTerms.DisplayLayout.MaxRowScrollRegions = 1
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridTerms.DisplayLayout.Override.ActiveCellAppearance = Appearance11
        Me.gridTerms.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.gridTerms.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Me.gridTerms.DisplayLayout.Override.CardAreaAppearance = Appearance12
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Appearance13.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.gridTerms.DisplayLayout.Override.CellAppearance = Appearance13
        Me.gridTerms.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.gridTerms.DisplayLayout.Override.CellPadding = 0
        Appearance14.BackColor = System.Drawing.SystemColors.Control
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.gridTerms.DisplayLayout.Override.GroupByRowAppearance = Appearance14
        Appearance15.TextHAlignAsString = "Left"
        Me.gridTerms.DisplayLayout.Override.HeaderAppearance = Appearance15
        Me.gridTerms.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.gridTerms.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Me.gridTerms.DisplayLayout.Override.RowAppearance = Appearance16
        Me.gridTerms.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance17.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gridTerms.DisplayLayout.Override.TemplateAddRowAppearance = Appearance17
        Me.gridTerms.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridTerms.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.gridTerms.Location = New System.Drawing.Point(0, 0)
        Me.gridTerms.Name = "gridTerms"
        Me.gridTerms.Size = New System.Drawing.Size(481, 213)
        Me.gridTerms.TabIndex = 0
        Me.gridTerms.Text = "UltraGrid1"
        '
        'PopUpTerms
        '
        Me.PopUpTerms.DesignerFlags = 1
        Me.PopUpTerms.MdiMergeable = False
        Me.PopUpTerms.ShowFullMenusDelay = 500
        Me.PopUpTerms.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        StateButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool3, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17})
        Me.PopUpTerms.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.PopUpTerms.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool18.SharedProps.Caption = "&Help"
        ButtonTool18.SharedProps.Category = "Buttons"
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool18.SharedProps.ToolTipText = "Display Help"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool19.SharedProps.Caption = "&Print"
        ButtonTool19.SharedProps.Category = "Buttons"
        ButtonTool19.SharedProps.ToolTipText = "Print"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool20.SharedProps.Caption = "&Delete"
        ButtonTool20.SharedProps.Category = "Buttons"
        ButtonTool20.SharedProps.ToolTipText = "Delete Term"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool21.SharedProps.Caption = "&Close"
        ButtonTool21.SharedProps.Category = "Buttons"
        ButtonTool21.SharedProps.ToolTipText = "Close"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance5
        StateButtonTool4.SharedProps.Caption = "Autofit Columns"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        StateButtonTool4.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool22.SharedProps.Caption = "&Add New"
        ButtonTool22.SharedProps.Category = "Buttons"
        ButtonTool22.SharedProps.ToolTipText = "Add new Term"
        PopupMenuTool1.SharedProps.Caption = "PopupMenuTerms"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool24, StateButtonTool5, ButtonTool25, ButtonTool26, ButtonTool27})
        Me.PopUpTerms.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, StateButtonTool4, ButtonTool22, PopupMenuTool1})
        '
        '_frmTerms_Toolbars_Dock_Area_Left
        '
        Me._frmTerms_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerms_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTerms_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmTerms_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerms_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmTerms_Toolbars_Dock_Area_Left.Name = "_frmTerms_Toolbars_Dock_Area_Left"
        Me._frmTerms_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 216)
        Me._frmTerms_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmTerms_Toolbars_Dock_Area_Right
        '
        Me._frmTerms_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerms_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTerms_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmTerms_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerms_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(481, 50)
        Me._frmTerms_Toolbars_Dock_Area_Right.Name = "_frmTerms_Toolbars_Dock_Area_Right"
        Me._frmTerms_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 216)
        Me._frmTerms_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmTerms_Toolbars_Dock_Area_Top
        '
        Me._frmTerms_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerms_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTerms_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmTerms_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerms_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmTerms_Toolbars_Dock_Area_Top.Name = "_frmTerms_Toolbars_Dock_Area_Top"
        Me._frmTerms_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(481, 50)
        Me._frmTerms_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmTerms_Toolbars_Dock_Area_Bottom
        '
        Me._frmTerms_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerms_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTerms_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmTerms_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerms_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 266)
        Me._frmTerms_Toolbars_Dock_Area_Bottom.Name = "_frmTerms_Toolbars_Dock_Area_Bottom"
        Me._frmTerms_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(481, 0)
        Me._frmTerms_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmTerms
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 266)
        Me.Controls.Add(Me.frmTerms_Fill_Panel)
        Me.Controls.Add(Me._frmTerms_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmTerms_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmTerms_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmTerms_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(489, 300)
        Me.Name = "frmTerms"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Terms"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmTerms_Fill_Panel.ResumeLayout(False)
        Me.frmTerms_Fill_Panel_Fill_Panel.ResumeLayout(False)
        CType(Me.gridTerms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopUpTerms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
