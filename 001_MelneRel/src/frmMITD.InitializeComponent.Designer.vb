Partial Class frmMITD
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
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
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpMITD")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpMIED")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpMIED")
        Dim btnFilterBySelection1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterBySelection", "")
        Dim EditButton3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim btnExcludeAll3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exclude All")
        Dim btnMarkBilled3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Mark Billed")
        Dim btnCMPrint3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim btnSendToExcel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim EditButton2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMITD))
        Dim btnExcludeAll2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exclude All")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnMarkBilled2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Mark Billed")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnCMPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnSendToExcel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnFilterBySelection2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterBySelection", "")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim btnGridFit1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
        Dim btnHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim btnPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim btnMarkBilled1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMP")
        Dim btnExcludeAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kXAll")
        Dim btnEdit1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim btnEditMemo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim btnCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim btnOK1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim btnClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim btnOK As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnEdit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnExcludeAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kXAll")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnMarkBilled As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMP")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnEditMemo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnAutoFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit2", "")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnLayout As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnLayoutAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim btnLayoutAutoFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit2", "")
        Dim btnLayoutBestFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit2", "")
        Dim btnLayoutBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim btnBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim btnBestFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit2", "")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.gridTD = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlChgTE = New System.Windows.Forms.Panel()
        Me.lblTEEdit = New System.Windows.Forms.Label()
        Me.gridChgTD = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.dropdownProj = New Infragistics.Win.UltraWinGrid.UltraDropDown()
        Me.tbrMITD = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.MITDToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmMITD_Fill_Panel = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.lblCurrentNetServiceAmt = New System.Windows.Forms.Label()
        Me.lblOrgNetServiceAmt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCurrentHrs = New System.Windows.Forms.Label()
        Me.lblOrgHrs = New System.Windows.Forms.Label()
        Me.label11 = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMITD_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMITD_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMITD_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMITD_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.gridTD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChgTE.SuspendLayout()
        CType(Me.gridChgTD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbrMITD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmMITD_Fill_Panel.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridTD
        '
        Me.tbrMITD.SetContextMenuUltra(Me.gridTD, "popUpMIED")
        Me.gridTD.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridTD.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.gridTD.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.gridTD.DisplayLayout.MaxColScrollRegions = 1
        Me.gridTD.DisplayLayout.MaxRowScrollRegions = 1
        Appearance6.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.ActiveCardCaptionAppearance = Appearance6
        Me.gridTD.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance7.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.CardCaptionAppearance = Appearance8
        Appearance9.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.HeaderAppearance = Appearance9
        Me.gridTD.DisplayLayout.Override.NullText = ""
        Appearance10.BackColor = System.Drawing.Color.White
        Appearance10.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.gridTD.DisplayLayout.Override.RowAlternateAppearance = Appearance10
        Appearance11.ImageAlpha = Infragistics.Win.Alpha.Opaque
        Me.gridTD.DisplayLayout.Override.RowSelectorAppearance = Appearance11
        Me.gridTD.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.gridTD.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Me.gridTD.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.None
        Me.gridTD.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.gridTD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridTD.Location = New System.Drawing.Point(0, 25)
        Me.gridTD.Name = "gridTD"
        Me.gridTD.Size = New System.Drawing.Size(640, 220)
        Me.gridTD.TabIndex = 0
        Me.gridTD.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'pnlChgTE
        '
        Me.pnlChgTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChgTE.Controls.Add(Me.lblTEEdit)
        Me.pnlChgTE.Controls.Add(Me.gridChgTD)
        Me.pnlChgTE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChgTE.Location = New System.Drawing.Point(0, 25)
        Me.pnlChgTE.Name = "pnlChgTE"
        Me.pnlChgTE.Size = New System.Drawing.Size(640, 220)
        Me.pnlChgTE.TabIndex = 13
        Me.pnlChgTE.Visible = False
        '
        'lblTEEdit
        '
        Me.lblTEEdit.BackColor = System.Drawing.Color.Transparent
        Me.lblTEEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTEEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTEEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTEEdit.Location = New System.Drawing.Point(0, 0)
        Me.lblTEEdit.Name = "lblTEEdit"
        Me.lblTEEdit.Size = New System.Drawing.Size(638, 20)
        Me.lblTEEdit.TabIndex = 17
        Me.lblTEEdit.Text = "Time Entries - [Edit Mode]"
        Me.lblTEEdit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridChgTD
        '
        Me.gridChgTD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridChgTD.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridChgTD.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.gridChgTD.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.gridChgTD.DisplayLayout.MaxRowScrollRegions = 100
        Appearance12.TextHAlignAsString = "Left"
        Me.gridChgTD.DisplayLayout.Override.ActiveCardCaptionAppearance = Appearance12
        Me.gridChgTD.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance13.TextHAlignAsString = "Left"
        Me.gridChgTD.DisplayLayout.Override.CardAreaAppearance = Appearance13
        Appearance14.TextHAlignAsString = "Left"
        Me.gridChgTD.DisplayLayout.Override.CardCaptionAppearance = Appearance14
        Appearance15.TextHAlignAsString = "Left"
        Me.gridChgTD.DisplayLayout.Override.HeaderAppearance = Appearance15
        Me.gridChgTD.DisplayLayout.Override.NullText = ""
        Appearance16.BackColor = System.Drawing.Color.White
        Appearance16.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.gridChgTD.DisplayLayout.Override.RowAlternateAppearance = Appearance16
        Me.gridChgTD.Location = New System.Drawing.Point(-1, 23)
        Me.gridChgTD.Name = "gridChgTD"
        Me.gridChgTD.Size = New System.Drawing.Size(640, 196)
        Me.gridChgTD.TabIndex = 13
        '
        'dropdownProj
        '
        Appearance17.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Me.dropdownProj.DisplayLayout.Override.RowAlternateAppearance = Appearance17
        Me.dropdownProj.Location = New System.Drawing.Point(6, 404)
        Me.dropdownProj.Name = "dropdownProj"
        Me.dropdownProj.Size = New System.Drawing.Size(75, 23)
        Me.dropdownProj.TabIndex = 14
        Me.dropdownProj.Visible = False
        '
        'tbrMITD
        '
        Me.tbrMITD.DesignerFlags = 1
        Me.tbrMITD.DockWithinContainer = Me.frmMITD_Fill_Panel
        Me.tbrMITD.ShowFullMenusDelay = 500
        Me.tbrMITD.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar2.Text = "popUpMITD"
        UltraToolbar2.Visible = False
        Me.tbrMITD.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        PopupMenuTool2.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool2.SharedProps.Caption = "popUpMIED"
        btnFilterBySelection1.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        btnExcludeAll3.InstanceProps.IsFirstInGroup = True
        btnCMPrint3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnFilterBySelection1, EditButton3, btnExcludeAll3, btnMarkBilled3, btnCMPrint3, btnSendToExcel})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        EditButton2.SharedProps.AppearancesSmall.Appearance = Appearance1
        EditButton2.SharedProps.Caption = "&Edit"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        btnExcludeAll2.SharedProps.AppearancesSmall.Appearance = Appearance2
        btnExcludeAll2.SharedProps.Caption = "E&xclude All"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        btnMarkBilled2.SharedProps.AppearancesSmall.Appearance = Appearance3
        btnMarkBilled2.SharedProps.Caption = "&Mark Billed"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        btnCMPrint2.SharedProps.AppearancesSmall.Appearance = Appearance4
        btnCMPrint2.SharedProps.Caption = "&Print   "
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        btnSendToExcel2.SharedProps.AppearancesSmall.Appearance = Appearance5
        btnSendToExcel2.SharedProps.Caption = "Send to Excel"
        btnFilterBySelection2.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        btnFilterBySelection2.SharedProps.Caption = "Filter by Selection"
        Me.tbrMITD.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, EditButton2, btnExcludeAll2, btnMarkBilled2, btnCMPrint2, btnSendToExcel2, btnFilterBySelection2})
        '
        'frmMITD_Fill_Panel
        '
        Me.frmMITD_Fill_Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.frmMITD_Fill_Panel.Controls.Add(Me.gridTD)
        Me.frmMITD_Fill_Panel.Controls.Add(Me.pnlChgTE)
        Me.frmMITD_Fill_Panel.Controls.Add(Me.dropdownProj)
        Me.frmMITD_Fill_Panel.Controls.Add(Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmMITD_Fill_Panel.Controls.Add(Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmMITD_Fill_Panel.Controls.Add(Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmMITD_Fill_Panel.Controls.Add(Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmMITD_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMITD_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmMITD_Fill_Panel.Name = "frmMITD_Fill_Panel"
        Me.frmMITD_Fill_Panel.Size = New System.Drawing.Size(640, 245)
        Me.frmMITD_Fill_Panel.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.pnlBottom.Controls.Add(Me.lblCurrentNetServiceAmt)
        Me.pnlBottom.Controls.Add(Me.lblOrgNetServiceAmt)
        Me.pnlBottom.Controls.Add(Me.Label1)
        Me.pnlBottom.Controls.Add(Me.Label2)
        Me.pnlBottom.Controls.Add(Me.lblCurrentHrs)
        Me.pnlBottom.Controls.Add(Me.lblOrgHrs)
        Me.pnlBottom.Controls.Add(Me.label11)
        Me.pnlBottom.Controls.Add(Me.label12)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 297)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(640, 54)
        Me.pnlBottom.TabIndex = 10
        '
        'lblCurrentNetServiceAmt
        '
        Me.lblCurrentNetServiceAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrentNetServiceAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentNetServiceAmt.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentNetServiceAmt.Location = New System.Drawing.Point(402, 6)
        Me.lblCurrentNetServiceAmt.Name = "lblCurrentNetServiceAmt"
        Me.lblCurrentNetServiceAmt.Size = New System.Drawing.Size(87, 18)
        Me.lblCurrentNetServiceAmt.TabIndex = 60
        Me.lblCurrentNetServiceAmt.Text = "$0.00"
        Me.lblCurrentNetServiceAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgNetServiceAmt
        '
        Me.lblOrgNetServiceAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblOrgNetServiceAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgNetServiceAmt.ForeColor = System.Drawing.Color.Black
        Me.lblOrgNetServiceAmt.Location = New System.Drawing.Point(402, 30)
        Me.lblOrgNetServiceAmt.Name = "lblOrgNetServiceAmt"
        Me.lblOrgNetServiceAmt.Size = New System.Drawing.Size(87, 18)
        Me.lblOrgNetServiceAmt.TabIndex = 59
        Me.lblOrgNetServiceAmt.Text = "$0.00"
        Me.lblOrgNetServiceAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(202, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(194, 14)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Net Service Amount Before Changes: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(202, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 14)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Net Service Amount  After Changes: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentHrs
        '
        Me.lblCurrentHrs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrentHrs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentHrs.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentHrs.Location = New System.Drawing.Point(109, 6)
        Me.lblCurrentHrs.Name = "lblCurrentHrs"
        Me.lblCurrentHrs.Size = New System.Drawing.Size(87, 18)
        Me.lblCurrentHrs.TabIndex = 56
        Me.lblCurrentHrs.Text = "$0.00"
        Me.lblCurrentHrs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgHrs
        '
        Me.lblOrgHrs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblOrgHrs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgHrs.ForeColor = System.Drawing.Color.Black
        Me.lblOrgHrs.Location = New System.Drawing.Point(109, 30)
        Me.lblOrgHrs.Name = "lblOrgHrs"
        Me.lblOrgHrs.Size = New System.Drawing.Size(87, 18)
        Me.lblOrgHrs.TabIndex = 55
        Me.lblOrgHrs.Text = "$0.00"
        Me.lblOrgHrs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label11
        '
        Me.label11.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.label11.BackColor = System.Drawing.Color.Transparent
        Me.label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label11.Location = New System.Drawing.Point(3, 30)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(102, 14)
        Me.label11.TabIndex = 53
        Me.label11.Text = "Hrs Before Change:"
        Me.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label12
        '
        Me.label12.BackColor = System.Drawing.Color.Transparent
        Me.label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label12.Location = New System.Drawing.Point(12, 8)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(93, 14)
        Me.label12.TabIndex = 54
        Me.label12.Text = "Hrs After Change:"
        Me.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_frmMITD_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmMITD_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 220)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbrMITD
        '
        '_frmMITD_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(640, 25)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmMITD_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 220)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbrMITD
        '
        '_frmMITD_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmMITD_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(640, 25)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbrMITD
        '
        '_frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 245)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(640, 0)
        Me._frmMITD_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbrMITD
        '
        '_frmMITD_Toolbars_Dock_Area_Left
        '
        Me._frmMITD_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMITD_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmMITD_Toolbars_Dock_Area_Left.Name = "_frmMITD_Toolbars_Dock_Area_Left"
        Me._frmMITD_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 301)
        Me._frmMITD_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        btnMarkBilled1.InstanceProps.IsFirstInGroup = True
        btnCancel1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnGridFit1, btnHelp1, btnPrint1, btnMarkBilled1, btnExcludeAll1, btnEdit1, btnEditMemo1, btnCancel1, btnOK1, btnClose1})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        btnOK.SharedProps.AppearancesSmall.Appearance = Appearance18
        btnOK.SharedProps.Caption = "&OK"
        btnOK.SharedProps.Category = "Buttons"
        btnOK.SharedProps.Enabled = False
        btnOK.SharedProps.ToolTipText = "Save Changes"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        btnCancel.SharedProps.AppearancesSmall.Appearance = Appearance19
        btnCancel.SharedProps.Caption = "C&ancel"
        btnCancel.SharedProps.Enabled = False
        btnCancel.SharedProps.ToolTipText = "Cancel Changes"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        btnEdit.SharedProps.AppearancesSmall.Appearance = Appearance20
        btnEdit.SharedProps.Caption = "&Edit"
        btnEdit.SharedProps.ToolTipText = "Edit Selected Record"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        btnExcludeAll.SharedProps.AppearancesSmall.Appearance = Appearance21
        btnExcludeAll.SharedProps.Caption = "E&xclude All"
        btnExcludeAll.SharedProps.ToolTipText = "Exclude All Records"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        btnMarkBilled.SharedProps.AppearancesSmall.Appearance = Appearance22
        btnMarkBilled.SharedProps.Caption = "Mark &Billed"
        btnMarkBilled.SharedProps.ToolTipText = "mark Selected Records as Billed"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        btnPrint.SharedProps.AppearancesSmall.Appearance = Appearance23
        btnPrint.SharedProps.Caption = "&Print"
        btnPrint.SharedProps.ToolTipText = "View/Print the Time Details Report"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        btnHelp.SharedProps.AppearancesSmall.Appearance = Appearance24
        btnHelp.SharedProps.Caption = "&Help"
        btnHelp.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        btnHelp.SharedProps.ToolTipText = "Help for Time Details"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        btnEditMemo.SharedProps.AppearancesSmall.Appearance = Appearance25
        btnEditMemo.SharedProps.Caption = "Edit &Memo"
        btnEditMemo.SharedProps.Enabled = False
        btnEditMemo.SharedProps.ToolTipText = "Edit Memo"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        btnClose.SharedProps.AppearancesSmall.Appearance = Appearance26
        btnClose.SharedProps.Caption = "&Close"
        btnClose.SharedProps.ToolTipText = "Close Time Details"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        btnAutoFit.SharedProps.AppearancesSmall.Appearance = Appearance27
        btnAutoFit.SharedProps.Caption = "Auto Fit"
        btnAutoFit.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        btnAutoFit2.SharedProps.AppearancesSmall.Appearance = Appearance28
        btnAutoFit2.SharedProps.Caption = "Auto Fit"
        btnAutoFit2.SharedProps.ToolTipText = "Auto Fit Columns"
        btnAutoFit2.SharedProps.Visible = False
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        btnLayout.SharedProps.AppearancesSmall.Appearance = Appearance29
        btnLayout.SharedProps.Caption = "Layout"
        btnLayout.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnLayoutAutoFit, btnLayoutAutoFit2, btnLayoutBestFit2, btnLayoutBestFit})
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        btnBestFit.SharedProps.AppearancesSmall.Appearance = Appearance30
        btnBestFit.SharedProps.Caption = "Best Fit"
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        btnBestFit2.SharedProps.AppearancesSmall.Appearance = Appearance31
        btnBestFit2.SharedProps.Caption = "Best Fit"
        btnBestFit2.SharedProps.Visible = False
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btnOK, btnCancel, btnEdit, btnExcludeAll, btnMarkBilled, btnPrint, btnHelp, btnEditMemo, btnClose, btnAutoFit, btnAutoFit2, btnLayout, btnBestFit, btnBestFit2})
        '
        '_frmMITD_Toolbars_Dock_Area_Right
        '
        Me._frmMITD_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMITD_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(640, 50)
        Me._frmMITD_Toolbars_Dock_Area_Right.Name = "_frmMITD_Toolbars_Dock_Area_Right"
        Me._frmMITD_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 301)
        Me._frmMITD_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmMITD_Toolbars_Dock_Area_Top
        '
        Me._frmMITD_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMITD_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMITD_Toolbars_Dock_Area_Top.Name = "_frmMITD_Toolbars_Dock_Area_Top"
        Me._frmMITD_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(640, 50)
        Me._frmMITD_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmMITD_Toolbars_Dock_Area_Bottom
        '
        Me._frmMITD_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMITD_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMITD_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMITD_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMITD_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 351)
        Me._frmMITD_Toolbars_Dock_Area_Bottom.Name = "_frmMITD_Toolbars_Dock_Area_Bottom"
        Me._frmMITD_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(640, 0)
        Me._frmMITD_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmMITD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 351)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.frmMITD_Fill_Panel)
        Me.Controls.Add(Me._frmMITD_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMITD_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMITD_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMITD_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(648, 378)
        Me.Name = "frmMITD"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Time Details"
        CType(Me.gridTD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChgTE.ResumeLayout(False)
        CType(Me.gridChgTD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbrMITD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmMITD_Fill_Panel.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
