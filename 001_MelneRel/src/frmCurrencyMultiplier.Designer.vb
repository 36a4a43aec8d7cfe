Partial Class frmCurrencyMultiplier
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents _frmCurrencyMultiplier_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCurrencyMultiplier_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCurrencyMultiplier_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents frmCurrencyMultiplier_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents tblMain As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents grdCurrencyType As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblWebLink As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAdd")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAdd")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCal")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TBPopUp")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCal")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAdd")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurrencyMultiplier))
        Me.grdCurrencyType = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.tblMain = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmCurrencyMultiplier_Fill_Panel = New System.Windows.Forms.Panel
        Me.lblWebLink = New System.Windows.Forms.Label
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.grdCurrencyType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmCurrencyMultiplier_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdCurrencyType
        '
        Me.grdCurrencyType.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.grdCurrencyType.DisplayLayout.Appearance = Appearance5
        Me.grdCurrencyType.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.grdCurrencyType.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.grdCurrencyType.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdCurrencyType.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.grdCurrencyType.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance1.BackColor2 = System.Drawing.SystemColors.Control
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.grdCurrencyType.DisplayLayout.GroupByBox.PromptAppearance = Appearance1
        Me.grdCurrencyType.DisplayLayout.MaxColScrollRegions = 1
        Me.grdCurrencyType.DisplayLayout.MaxRowScrollRegions = 1
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCurrencyType.DisplayLayout.Override.ActiveCellAppearance = Appearance4
        Me.grdCurrencyType.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.grdCurrencyType.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Me.grdCurrencyType.DisplayLayout.Override.CardAreaAppearance = Appearance9
        Appearance10.BorderColor = System.Drawing.Color.Silver
        Appearance10.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.grdCurrencyType.DisplayLayout.Override.CellAppearance = Appearance10
        Me.grdCurrencyType.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.grdCurrencyType.DisplayLayout.Override.CellPadding = 0
        Appearance8.BackColor = System.Drawing.SystemColors.Control
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.grdCurrencyType.DisplayLayout.Override.GroupByRowAppearance = Appearance8
        Appearance6.TextHAlignAsString = "Left"
        Me.grdCurrencyType.DisplayLayout.Override.HeaderAppearance = Appearance6
        Me.grdCurrencyType.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.grdCurrencyType.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.grdCurrencyType.DisplayLayout.Override.RowAppearance = Appearance11
        Me.grdCurrencyType.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.grdCurrencyType.DisplayLayout.Override.TemplateAddRowAppearance = Appearance7
        Me.grdCurrencyType.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.grdCurrencyType.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.grdCurrencyType.Location = New System.Drawing.Point(0, 26)
        Me.grdCurrencyType.Name = "grdCurrencyType"
        Me.grdCurrencyType.Size = New System.Drawing.Size(576, 405)
        Me.grdCurrencyType.TabIndex = 0
        '
        'tblMain
        '
        Me.tblMain.DesignerFlags = 1
        Me.tblMain.DockWithinContainer = Me
        Me.tblMain.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tblMain.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.tblMain.MdiMergeable = False
        Me.tblMain.ShowFullMenusDelay = 500
        Me.tblMain.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        TextBoxTool1.InstanceProps.Width = 156
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool1, ButtonTool1, StateButtonTool1, ButtonTool3, ButtonTool4, ButtonTool6, ButtonTool16, ButtonTool15, ButtonTool7})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Outside
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.tblMain.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.tblMain.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool5.SharedProps.Caption = "&Help"
        ButtonTool5.SharedProps.Category = "Buttons"
        ButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool5.SharedProps.ToolTipText = "Display Help"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool2.SharedProps.Caption = "&Print"
        ButtonTool2.SharedProps.Category = "Buttons"
        ButtonTool2.SharedProps.ToolTipText = "Print"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool13.SharedProps.Caption = "&Delete"
        ButtonTool13.SharedProps.Category = "Buttons"
        ButtonTool13.SharedProps.ToolTipText = "Delete"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool12.SharedProps.Caption = "&Close"
        ButtonTool12.SharedProps.Category = "Buttons"
        ButtonTool12.SharedProps.ToolTipText = "Close"
        TextBoxTool2.SharedProps.Category = "Search"
        TextBoxTool2.Text = "Search"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance24
        StateButtonTool2.SharedProps.Caption = "Auto Fit"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool8.SharedProps.ToolTipText = "Find"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool9.SharedProps.Caption = "&New"
        ButtonTool9.SharedProps.Category = "Buttons"
        ButtonTool9.SharedProps.ToolTipText = "New"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool10.SharedProps.Caption = "Ca&lculator"
        ButtonTool10.SharedProps.Category = "Buttons"
        ButtonTool10.SharedProps.ToolTipText = "Calculator"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance28
        ButtonTool11.SharedProps.Caption = "Select &All"
        PopupMenuTool1.SharedProps.Caption = "TBPopUp"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool3, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23})
        Me.tblMain.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool2, ButtonTool13, ButtonTool12, TextBoxTool2, StateButtonTool2, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, PopupMenuTool1})
        '
        'frmCurrencyMultiplier_Fill_Panel
        '
        Me.frmCurrencyMultiplier_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmCurrencyMultiplier_Fill_Panel.Controls.Add(Me.lblWebLink)
        Me.frmCurrencyMultiplier_Fill_Panel.Controls.Add(Me.grdCurrencyType)
        Me.frmCurrencyMultiplier_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCurrencyMultiplier_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmCurrencyMultiplier_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmCurrencyMultiplier_Fill_Panel.Name = "frmCurrencyMultiplier_Fill_Panel"
        Me.frmCurrencyMultiplier_Fill_Panel.Size = New System.Drawing.Size(576, 434)
        Me.frmCurrencyMultiplier_Fill_Panel.TabIndex = 0
        '
        'lblWebLink
        '
        Me.lblWebLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWebLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWebLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebLink.ForeColor = System.Drawing.Color.Blue
        Me.lblWebLink.Location = New System.Drawing.Point(173, 6)
        Me.lblWebLink.Name = "lblWebLink"
        Me.lblWebLink.Size = New System.Drawing.Size(390, 13)
        Me.lblWebLink.TabIndex = 1
        Me.lblWebLink.Text = "Get latest currency exchange rates from the web."
        Me.lblWebLink.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_frmCurrencyMultiplier_Toolbars_Dock_Area_Left
        '
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.Name = "_frmCurrencyMultiplier_Toolbars_Dock_Area_Left"
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 434)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tblMain
        '
        '_frmCurrencyMultiplier_Toolbars_Dock_Area_Right
        '
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(576, 50)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.Name = "_frmCurrencyMultiplier_Toolbars_Dock_Area_Right"
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 434)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tblMain
        '
        '_frmCurrencyMultiplier_Toolbars_Dock_Area_Top
        '
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.Name = "_frmCurrencyMultiplier_Toolbars_Dock_Area_Top"
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(576, 50)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tblMain
        '
        '_frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom
        '
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 484)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.Name = "_frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom"
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(576, 0)
        Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tblMain
        '
        'frmCurrencyMultiplier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(576, 484)
        Me.tblMain.SetContextMenuUltra(Me, "TBPopUp")
        Me.Controls.Add(Me.frmCurrencyMultiplier_Fill_Panel)
        Me.Controls.Add(Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmCurrencyMultiplier_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(584, 518)
        Me.Name = "frmCurrencyMultiplier"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Currency Manager"
        CType(Me.grdCurrencyType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmCurrencyMultiplier_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
