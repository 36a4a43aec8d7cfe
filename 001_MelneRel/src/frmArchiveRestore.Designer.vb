Partial Class frmArchiveRestore
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpTC")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpAR")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpAR")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Begin")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sel All")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Begin")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchiveRestore))
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Sel All")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Unselect")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TextBoxTool9 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool29 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnSelect")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBegin")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBegin")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnSelect")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextBoxTool10 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim StateButtonTool30 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Chck_overwrite = New System.Windows.Forms.CheckBox
        Me.lblOption2 = New System.Windows.Forms.Label
        Me.lblOption1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optProject = New System.Windows.Forms.RadioButton
        Me.optClient = New System.Windows.Forms.RadioButton
        Me.GroupArchiceRestore = New System.Windows.Forms.GroupBox
        Me.optRestore = New System.Windows.Forms.RadioButton
        Me.optArchive = New System.Windows.Forms.RadioButton
        Me.lblArchiveRestore = New System.Windows.Forms.Label
        Me.GridProjCli = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ArchiveRestoreToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbrAR = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmArchiveRestore_Fill_Panel = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.Panel1.SuspendLayout()
        Me.GroupArchiceRestore.SuspendLayout()
        CType(Me.GridProjCli, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbrAR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmArchiveRestore_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Chck_overwrite)
        Me.Panel1.Controls.Add(Me.lblOption2)
        Me.Panel1.Controls.Add(Me.lblOption1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.optProject)
        Me.Panel1.Controls.Add(Me.optClient)
        Me.Panel1.Controls.Add(Me.GroupArchiceRestore)
        Me.Panel1.Controls.Add(Me.lblArchiveRestore)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 484)
        Me.Panel1.TabIndex = 0
        '
        'Chck_overwrite
        '
        Me.Chck_overwrite.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Chck_overwrite.AutoSize = True
        Me.Chck_overwrite.Location = New System.Drawing.Point(10, 464)
        Me.Chck_overwrite.Name = "Chck_overwrite"
        Me.Chck_overwrite.Size = New System.Drawing.Size(133, 17)
        Me.Chck_overwrite.TabIndex = 13
        Me.Chck_overwrite.Text = "Overwrite existing data"
        Me.Chck_overwrite.UseVisualStyleBackColor = True
        '
        'lblOption2
        '
        Me.lblOption2.ForeColor = System.Drawing.Color.Red
        Me.lblOption2.Location = New System.Drawing.Point(4, 200)
        Me.lblOption2.Name = "lblOption2"
        Me.lblOption2.Size = New System.Drawing.Size(69, 17)
        Me.lblOption2.TabIndex = 12
        Me.lblOption2.Text = "OPTION 2:"
        '
        'lblOption1
        '
        Me.lblOption1.Location = New System.Drawing.Point(4, 104)
        Me.lblOption1.Name = "lblOption1"
        Me.lblOption1.Size = New System.Drawing.Size(69, 17)
        Me.lblOption1.TabIndex = 11
        Me.lblOption1.Text = "OPTION 1:"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(72, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 2)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(64, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 2)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Label1"
        '
        'optProject
        '
        Me.optProject.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optProject.Checked = True
        Me.optProject.Location = New System.Drawing.Point(10, 216)
        Me.optProject.Name = "optProject"
        Me.optProject.Size = New System.Drawing.Size(178, 75)
        Me.optProject.TabIndex = 8
        Me.optProject.TabStop = True
        Me.optProject.Text = "Projects and related Time entries, Expense entries, Invoices, and Billing schedul" & _
            "e."
        Me.optProject.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'optClient
        '
        Me.optClient.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optClient.Location = New System.Drawing.Point(10, 122)
        Me.optClient.Name = "optClient"
        Me.optClient.Size = New System.Drawing.Size(176, 68)
        Me.optClient.TabIndex = 6
        Me.optClient.Text = "Client and all their Projects, Expense entries, Invoices, Time entries, Payments," & _
            " and Billing schedule."
        Me.optClient.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'GroupArchiceRestore
        '
        Me.GroupArchiceRestore.Controls.Add(Me.optRestore)
        Me.GroupArchiceRestore.Controls.Add(Me.optArchive)
        Me.GroupArchiceRestore.Location = New System.Drawing.Point(8, 32)
        Me.GroupArchiceRestore.Name = "GroupArchiceRestore"
        Me.GroupArchiceRestore.Size = New System.Drawing.Size(184, 63)
        Me.GroupArchiceRestore.TabIndex = 1
        Me.GroupArchiceRestore.TabStop = False
        Me.GroupArchiceRestore.Text = "Mode:"
        '
        'optRestore
        '
        Me.optRestore.Location = New System.Drawing.Point(88, 28)
        Me.optRestore.Name = "optRestore"
        Me.optRestore.Size = New System.Drawing.Size(88, 16)
        Me.optRestore.TabIndex = 1
        Me.optRestore.Text = "Restore"
        '
        'optArchive
        '
        Me.optArchive.Checked = True
        Me.optArchive.Location = New System.Drawing.Point(16, 28)
        Me.optArchive.Name = "optArchive"
        Me.optArchive.Size = New System.Drawing.Size(64, 16)
        Me.optArchive.TabIndex = 0
        Me.optArchive.TabStop = True
        Me.optArchive.Text = "Archive"
        '
        'lblArchiveRestore
        '
        Me.lblArchiveRestore.BackColor = System.Drawing.Color.AliceBlue
        Me.lblArchiveRestore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArchiveRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchiveRestore.ForeColor = System.Drawing.Color.Black
        Me.lblArchiveRestore.Location = New System.Drawing.Point(0, 0)
        Me.lblArchiveRestore.Name = "lblArchiveRestore"
        Me.lblArchiveRestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArchiveRestore.Size = New System.Drawing.Size(200, 24)
        Me.lblArchiveRestore.TabIndex = 0
        Me.lblArchiveRestore.Text = "Archive Options"
        Me.lblArchiveRestore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridProjCli
        '
        Me.GridProjCli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridProjCli.Cursor = System.Windows.Forms.Cursors.Default
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GridProjCli.DisplayLayout.Override.HeaderAppearance = Appearance1
        Me.GridProjCli.Location = New System.Drawing.Point(208, 27)
        Me.GridProjCli.Name = "GridProjCli"
        Me.GridProjCli.Size = New System.Drawing.Size(684, 458)
        Me.GridProjCli.TabIndex = 2
        Me.GridProjCli.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'tbrAR
        '
        Me.tbrAR.DesignerFlags = 1
        Me.tbrAR.ShowFullMenusDelay = 500
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        UltraToolbar4.Text = "popUpAR"
        UltraToolbar4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool3})
        UltraToolbar4.Visible = False
        Me.tbrAR.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar4})
        PopupMenuTool4.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool4.SharedProps.Caption = "popUpAR"
        ButtonTool43.InstanceProps.IsFirstInGroup = True
        ButtonTool46.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46})
        Appearance13.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool47.SharedProps.Caption = "&Begin"
        Appearance14.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool48.SharedProps.Caption = "&Sel All"
        Appearance15.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool49.SharedProps.Caption = "&Unselect"
        Appearance16.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool50.SharedProps.Caption = "Send to E&xcel"
        Me.tbrAR.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool4, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50})
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedRow = 0
        UltraToolbar5.FloatingSize = New System.Drawing.Size(948, 32)
        UltraToolbar5.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar5.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar5.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar5.Text = "TB"
        TextBoxTool9.InstanceProps.Width = 140
        StateButtonTool29.InstanceProps.IsFirstInGroup = True
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        UltraToolbar5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool9, ButtonTool51, StateButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34})
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar5})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool35.SharedProps.Caption = "&Help"
        ButtonTool35.SharedProps.Category = "Buttons"
        ButtonTool35.SharedProps.ToolTipText = "Help for Archive Restore"
        Appearance18.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool36.SharedProps.Caption = "&Begin"
        ButtonTool36.SharedProps.Category = "Buttons"
        ButtonTool36.SharedProps.ToolTipText = "Begin Archive/Restore"
        Appearance19.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool37.SharedProps.Caption = "&Select All"
        ButtonTool37.SharedProps.Category = "Buttons"
        ButtonTool37.SharedProps.ToolTipText = "Select All Clients/Projects"
        Appearance20.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool38.SharedProps.Caption = "&UnSelect"
        ButtonTool38.SharedProps.Category = "Buttons"
        ButtonTool38.SharedProps.ToolTipText = "Un-Select All"
        Appearance21.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool39.SharedProps.Caption = "&Close"
        ButtonTool39.SharedProps.Category = "Buttons"
        ButtonTool39.SharedProps.ToolTipText = "Close Archive Restore"
        TextBoxTool10.SharedProps.Category = "Search"
        TextBoxTool10.Text = "Search"
        Appearance22.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        StateButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance22
        StateButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        StateButtonTool30.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance23.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance23
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, TextBoxTool10, StateButtonTool30, ButtonTool40})
        '
        'frmArchiveRestore_Fill_Panel
        '
        Me.frmArchiveRestore_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmArchiveRestore_Fill_Panel.Controls.Add(Me.GridProjCli)
        Me.frmArchiveRestore_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmArchiveRestore_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmArchiveRestore_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmArchiveRestore_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmArchiveRestore_Fill_Panel.Name = "frmArchiveRestore_Fill_Panel"
        Me.frmArchiveRestore_Fill_Panel.Size = New System.Drawing.Size(896, 486)
        Me.frmArchiveRestore_Fill_Panel.TabIndex = 0
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(823, 4)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(67, 18)
        Me.lnkHelp.TabIndex = 11
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_frmArchiveRestore_Toolbars_Dock_Area_Left
        '
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.Name = "_frmArchiveRestore_Toolbars_Dock_Area_Left"
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 486)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmArchiveRestore_Toolbars_Dock_Area_Right
        '
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(896, 50)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.Name = "_frmArchiveRestore_Toolbars_Dock_Area_Right"
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 486)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmArchiveRestore_Toolbars_Dock_Area_Top
        '
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.Name = "_frmArchiveRestore_Toolbars_Dock_Area_Top"
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(896, 50)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmArchiveRestore_Toolbars_Dock_Area_Bottom
        '
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 536)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.Name = "_frmArchiveRestore_Toolbars_Dock_Area_Bottom"
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(896, 0)
        Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Use Grids"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Archive Clients"
        '
        'frmArchiveRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(896, 536)
        Me.tbrAR.SetContextMenuUltra(Me, "popUpAR")
        Me.Controls.Add(Me.frmArchiveRestore_Fill_Panel)
        Me.Controls.Add(Me._frmArchiveRestore_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmArchiveRestore_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmArchiveRestore_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmArchiveRestore_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(696, 392)
        Me.Name = "frmArchiveRestore"
        Me.ShowInTaskbar = False
        Me.Text = "Archive <===> Restore"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupArchiceRestore.ResumeLayout(False)
        CType(Me.GridProjCli, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbrAR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmArchiveRestore_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
