Partial Class frmFeeShed
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar14 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tbrFilter")
        Dim StateButtonTool32 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim StateButtonTool31 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UtSFS")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtbSfs")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("PopUpCombo")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopUpCombo")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtbSfs")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New FS")
        Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Del FS")
        Dim ButtonTool160 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool161 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool162 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool163 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComponentResourceManager2 As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeeShed))
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New FS")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Del FS")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopUpCombo")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim StateButtonTool33 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteSFS")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteSFS")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool34 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool35 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool36 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool37 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool38 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cmbStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.dropdownEmpGroup = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.cmbFS = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label16 = New System.Windows.Forms.Label
        Me.gridFS = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkShowVendors = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GridActFilter = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.GridEmpGrpFilter = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.GridActGrpFilter = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.GridEmpFilter = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblFilters = New System.Windows.Forms.Label
        Me.lblActCount = New System.Windows.Forms.TextBox
        Me.chkEmp = New System.Windows.Forms.CheckBox
        Me.chkActivity = New System.Windows.Forms.CheckBox
        Me.chkEG = New System.Windows.Forms.CheckBox
        Me.cmdShowEmp = New System.Windows.Forms.Button
        Me.cmdShowEmpGrp = New System.Windows.Forms.Button
        Me.lblEmpCount = New System.Windows.Forms.TextBox
        Me.lblEmpGrpCount = New System.Windows.Forms.TextBox
        Me.chkAG = New System.Windows.Forms.CheckBox
        Me.cmdShowActGrp = New System.Windows.Forms.Button
        Me.lblActGrpCount = New System.Windows.Forms.TextBox
        Me.cmdShowAct = New System.Windows.Forms.Button
        Me.pnlFilterTB = New System.Windows.Forms.Panel
        Me.pnlFilterTB_Fill_Panel = New System.Windows.Forms.Panel
        Me.pnlFilterTB_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tbrFilter = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.f_daFeeSchedule = New System.Data.OleDb.OleDbDataAdapter
        Me.f_CmdFSDel = New System.Data.OleDb.OleDbCommand
        Me.f_CmdFSIns = New System.Data.OleDb.OleDbCommand
        Me.f_CmdFSSel = New System.Data.OleDb.OleDbCommand
        Me.f_CmdFSUpd = New System.Data.OleDb.OleDbCommand
        Me.f_daFeeSheDetails = New System.Data.OleDb.OleDbDataAdapter
        Me.f_CmdFSDetailDel = New System.Data.OleDb.OleDbCommand
        Me.f_CmdFSDetailIns = New System.Data.OleDb.OleDbCommand
        Me.f_CmdFSDetailSel = New System.Data.OleDb.OleDbCommand
        Me.f_CmdFSDetailUpd = New System.Data.OleDb.OleDbCommand
        Me.dropdownEmp = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownAC = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownAG = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkSearch = New System.Windows.Forms.LinkLabel
        Me.MnuSFS = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.tabFS = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmFeeShed_Fill_Panel = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.cmHowDoI = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me._frmFeeShed_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFeeShed_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFeeShed_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TabPage1.SuspendLayout()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownEmpGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridActFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEmpGrpFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridActGrpFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEmpFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilterTB.SuspendLayout()
        Me.pnlFilterTB_Fill_Panel.SuspendLayout()
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.SuspendLayout()
        CType(Me.tbrFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownAG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MnuSFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabFS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFS.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmFeeShed_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmbStatus)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtDesc)
        Me.TabPage1.Controls.Add(Me.dropdownEmpGroup)
        Me.TabPage1.Controls.Add(Me.cmbFS)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.gridFS)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(1, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(613, 304)
        '
        'cmbStatus
        '
        Me.cmbStatus.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmbStatus.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem3.DataValue = "ValueListItem0"
        ValueListItem3.DisplayText = "Active"
        ValueListItem4.DataValue = "ValueListItem1"
        ValueListItem4.DisplayText = "Inactive"
        Me.cmbStatus.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem3, ValueListItem4})
        Me.cmbStatus.Location = New System.Drawing.Point(516, 18)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(92, 19)
        Me.cmbStatus.TabIndex = 2
        Me.cmbStatus.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(224, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 21)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Desc:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Location = New System.Drawing.Point(276, 18)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(189, 20)
        Me.txtDesc.TabIndex = 1
        '
        'dropdownEmpGroup
        '
        Me.MnuSFS.SetContextMenuUltra(Me.dropdownEmpGroup, "PopUpCombo")
        Me.dropdownEmpGroup.Location = New System.Drawing.Point(521, 57)
        Me.dropdownEmpGroup.Name = "dropdownEmpGroup"
        Me.dropdownEmpGroup.Size = New System.Drawing.Size(75, 22)
        Me.dropdownEmpGroup.TabIndex = 2
        Me.dropdownEmpGroup.Text = "UltraDropDown2"
        Me.dropdownEmpGroup.Visible = False
        '
        'cmbFS
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.cmbFS.Appearance = Appearance1
        Me.cmbFS.BorderStyle = Infragistics.Win.UIElementBorderStyle.Inset
        Me.cmbFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbFS.Location = New System.Drawing.Point(76, 18)
        Me.cmbFS.Name = "cmbFS"
        Me.cmbFS.Size = New System.Drawing.Size(144, 22)
        Me.cmbFS.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(473, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 21)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Status:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gridFS
        '
        Me.gridFS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuSFS.SetContextMenuUltra(Me.gridFS, "UtbSfs")
        Me.gridFS.Location = New System.Drawing.Point(2, 52)
        Me.gridFS.Name = "gridFS"
        Me.gridFS.Size = New System.Drawing.Size(608, 252)
        Me.gridFS.TabIndex = 3
        Me.gridFS.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(4, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Schedule ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkShowVendors)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.lblFilters)
        Me.TabPage2.Controls.Add(Me.lblActCount)
        Me.TabPage2.Controls.Add(Me.chkEmp)
        Me.TabPage2.Controls.Add(Me.chkActivity)
        Me.TabPage2.Controls.Add(Me.chkEG)
        Me.TabPage2.Controls.Add(Me.cmdShowEmp)
        Me.TabPage2.Controls.Add(Me.cmdShowEmpGrp)
        Me.TabPage2.Controls.Add(Me.lblEmpCount)
        Me.TabPage2.Controls.Add(Me.lblEmpGrpCount)
        Me.TabPage2.Controls.Add(Me.chkAG)
        Me.TabPage2.Controls.Add(Me.cmdShowActGrp)
        Me.TabPage2.Controls.Add(Me.lblActGrpCount)
        Me.TabPage2.Controls.Add(Me.cmdShowAct)
        Me.TabPage2.Controls.Add(Me.pnlFilterTB)
        Me.TabPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(613, 304)
        '
        'chkShowVendors
        '
        Me.chkShowVendors.BackColor = System.Drawing.Color.Transparent
        Me.chkShowVendors.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkShowVendors.Location = New System.Drawing.Point(10, 193)
        Me.chkShowVendors.Name = "chkShowVendors"
        Me.chkShowVendors.Size = New System.Drawing.Size(152, 17)
        Me.chkShowVendors.TabIndex = 25
        Me.chkShowVendors.Text = "Show Vendors"
        Me.chkShowVendors.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.GridActFilter)
        Me.GroupBox1.Controls.Add(Me.GridEmpGrpFilter)
        Me.GroupBox1.Controls.Add(Me.GridActGrpFilter)
        Me.GroupBox1.Controls.Add(Me.GridEmpFilter)
        Me.GroupBox1.Location = New System.Drawing.Point(242, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 241)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        '
        'GridActFilter
        '
        Me.GridActFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridActFilter.Location = New System.Drawing.Point(4, 20)
        Me.GridActFilter.Name = "GridActFilter"
        Me.GridActFilter.Size = New System.Drawing.Size(359, 215)
        Me.GridActFilter.TabIndex = 18
        '
        'GridEmpGrpFilter
        '
        Me.GridEmpGrpFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEmpGrpFilter.Location = New System.Drawing.Point(4, 20)
        Me.GridEmpGrpFilter.Name = "GridEmpGrpFilter"
        Me.GridEmpGrpFilter.Size = New System.Drawing.Size(359, 215)
        Me.GridEmpGrpFilter.TabIndex = 18
        Me.GridEmpGrpFilter.Visible = False
        '
        'GridActGrpFilter
        '
        Me.GridActGrpFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridActGrpFilter.Location = New System.Drawing.Point(4, 20)
        Me.GridActGrpFilter.Name = "GridActGrpFilter"
        Me.GridActGrpFilter.Size = New System.Drawing.Size(359, 215)
        Me.GridActGrpFilter.TabIndex = 18
        Me.GridActGrpFilter.Visible = False
        '
        'GridEmpFilter
        '
        Me.GridEmpFilter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEmpFilter.Location = New System.Drawing.Point(4, 20)
        Me.GridEmpFilter.Name = "GridEmpFilter"
        Me.GridEmpFilter.Size = New System.Drawing.Size(359, 217)
        Me.GridEmpFilter.TabIndex = 18
        Me.GridEmpFilter.Visible = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(54, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(156, 2)
        Me.Label6.TabIndex = 23
        '
        'lblFilters
        '
        Me.lblFilters.BackColor = System.Drawing.Color.Transparent
        Me.lblFilters.Location = New System.Drawing.Point(10, 10)
        Me.lblFilters.Name = "lblFilters"
        Me.lblFilters.Size = New System.Drawing.Size(42, 18)
        Me.lblFilters.TabIndex = 22
        Me.lblFilters.Text = "Filters"
        '
        'lblActCount
        '
        Me.lblActCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActCount.Enabled = False
        Me.lblActCount.Location = New System.Drawing.Point(134, 38)
        Me.lblActCount.Name = "lblActCount"
        Me.lblActCount.Size = New System.Drawing.Size(96, 20)
        Me.lblActCount.TabIndex = 0
        '
        'chkEmp
        '
        Me.chkEmp.BackColor = System.Drawing.Color.Transparent
        Me.chkEmp.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEmp.Location = New System.Drawing.Point(10, 78)
        Me.chkEmp.Name = "chkEmp"
        Me.chkEmp.Size = New System.Drawing.Size(16, 17)
        Me.chkEmp.TabIndex = 2
        Me.chkEmp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkEmp.UseVisualStyleBackColor = False
        '
        'chkActivity
        '
        Me.chkActivity.BackColor = System.Drawing.Color.Transparent
        Me.chkActivity.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActivity.Location = New System.Drawing.Point(10, 40)
        Me.chkActivity.Name = "chkActivity"
        Me.chkActivity.Size = New System.Drawing.Size(16, 17)
        Me.chkActivity.TabIndex = 1
        Me.chkActivity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkActivity.UseVisualStyleBackColor = False
        '
        'chkEG
        '
        Me.chkEG.BackColor = System.Drawing.Color.Transparent
        Me.chkEG.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEG.Location = New System.Drawing.Point(10, 154)
        Me.chkEG.Name = "chkEG"
        Me.chkEG.Size = New System.Drawing.Size(16, 17)
        Me.chkEG.TabIndex = 4
        Me.chkEG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkEG.UseVisualStyleBackColor = False
        '
        'cmdShowEmp
        '
        Me.cmdShowEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowEmp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdShowEmp.Location = New System.Drawing.Point(28, 74)
        Me.cmdShowEmp.Name = "cmdShowEmp"
        Me.cmdShowEmp.Size = New System.Drawing.Size(98, 24)
        Me.cmdShowEmp.TabIndex = 2
        Me.cmdShowEmp.Tag = "Employee"
        Me.cmdShowEmp.Text = "&Employees..."
        '
        'cmdShowEmpGrp
        '
        Me.cmdShowEmpGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowEmpGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdShowEmpGrp.Location = New System.Drawing.Point(28, 150)
        Me.cmdShowEmpGrp.Name = "cmdShowEmpGrp"
        Me.cmdShowEmpGrp.Size = New System.Drawing.Size(98, 24)
        Me.cmdShowEmpGrp.TabIndex = 4
        Me.cmdShowEmpGrp.Tag = "EmpGroup"
        Me.cmdShowEmpGrp.Text = "E&mp Groups"
        Me.ToolTip1.SetToolTip(Me.cmdShowEmpGrp, "Employee Groups")
        '
        'lblEmpCount
        '
        Me.lblEmpCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmpCount.Enabled = False
        Me.lblEmpCount.Location = New System.Drawing.Point(134, 76)
        Me.lblEmpCount.Name = "lblEmpCount"
        Me.lblEmpCount.Size = New System.Drawing.Size(96, 20)
        Me.lblEmpCount.TabIndex = 4
        Me.lblEmpCount.Tag = ""
        '
        'lblEmpGrpCount
        '
        Me.lblEmpGrpCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmpGrpCount.Enabled = False
        Me.lblEmpGrpCount.Location = New System.Drawing.Point(134, 152)
        Me.lblEmpGrpCount.Name = "lblEmpGrpCount"
        Me.lblEmpGrpCount.Size = New System.Drawing.Size(96, 20)
        Me.lblEmpGrpCount.TabIndex = 6
        '
        'chkAG
        '
        Me.chkAG.BackColor = System.Drawing.Color.Transparent
        Me.chkAG.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkAG.Location = New System.Drawing.Point(10, 116)
        Me.chkAG.Name = "chkAG"
        Me.chkAG.Size = New System.Drawing.Size(16, 17)
        Me.chkAG.TabIndex = 3
        Me.chkAG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAG.UseVisualStyleBackColor = False
        '
        'cmdShowActGrp
        '
        Me.cmdShowActGrp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowActGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdShowActGrp.Location = New System.Drawing.Point(28, 112)
        Me.cmdShowActGrp.Name = "cmdShowActGrp"
        Me.cmdShowActGrp.Size = New System.Drawing.Size(98, 24)
        Me.cmdShowActGrp.TabIndex = 3
        Me.cmdShowActGrp.Tag = "ActGroup"
        Me.cmdShowActGrp.Text = "Ac&t Groups"
        Me.ToolTip1.SetToolTip(Me.cmdShowActGrp, "Activity Groups")
        '
        'lblActGrpCount
        '
        Me.lblActGrpCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActGrpCount.Enabled = False
        Me.lblActGrpCount.Location = New System.Drawing.Point(134, 114)
        Me.lblActGrpCount.Name = "lblActGrpCount"
        Me.lblActGrpCount.Size = New System.Drawing.Size(96, 20)
        Me.lblActGrpCount.TabIndex = 2
        '
        'cmdShowAct
        '
        Me.cmdShowAct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdShowAct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowAct.ForeColor = System.Drawing.Color.Blue
        Me.cmdShowAct.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdShowAct.Location = New System.Drawing.Point(28, 36)
        Me.cmdShowAct.Name = "cmdShowAct"
        Me.cmdShowAct.Size = New System.Drawing.Size(98, 24)
        Me.cmdShowAct.TabIndex = 1
        Me.cmdShowAct.Tag = "Activity"
        Me.cmdShowAct.Text = "&Activities..."
        '
        'pnlFilterTB
        '
        Me.pnlFilterTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFilterTB.Controls.Add(Me.pnlFilterTB_Fill_Panel)
        Me.pnlFilterTB.Location = New System.Drawing.Point(242, 267)
        Me.pnlFilterTB.Name = "pnlFilterTB"
        Me.pnlFilterTB.Size = New System.Drawing.Size(369, 38)
        Me.pnlFilterTB.TabIndex = 39
        '
        'pnlFilterTB_Fill_Panel
        '
        Me.pnlFilterTB_Fill_Panel.Controls.Add(Me.pnlFilterTB_Fill_Panel_Fill_Panel)
        Me.pnlFilterTB_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFilterTB_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilterTB_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilterTB_Fill_Panel.Name = "pnlFilterTB_Fill_Panel"
        Me.pnlFilterTB_Fill_Panel.Size = New System.Drawing.Size(369, 38)
        Me.pnlFilterTB_Fill_Panel.TabIndex = 0
        '
        'pnlFilterTB_Fill_Panel_Fill_Panel
        '
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Controls.Add(Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Controls.Add(Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Controls.Add(Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Controls.Add(Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Controls.Add(Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Name = "pnlFilterTB_Fill_Panel_Fill_Panel"
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(369, 38)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        'pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel
        '
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 34)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel.Name = "pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel"
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(369, 4)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        '_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 34)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 4)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbrFilter
        '
        'tbrFilter
        '
        Me.tbrFilter.DesignerFlags = 1
        Me.tbrFilter.DockWithinContainer = Me.pnlFilterTB_Fill_Panel_Fill_Panel
        Me.tbrFilter.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.tbrFilter.LockToolbars = True
        Me.tbrFilter.ShowFullMenusDelay = 500
        Me.tbrFilter.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar14.DockedColumn = 0
        UltraToolbar14.DockedRow = 0
        UltraToolbar14.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool32, ButtonTool28})
        UltraToolbar14.Text = "tbrFilter"
        Me.tbrFilter.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar14})
        Me.tbrFilter.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.tbrFilter.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance2.Image = ComponentResourceManager2.GetObject("Appearance10.Image")
        StateButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance2
        StateButtonTool31.SharedProps.Caption = "Auto &Fit Columns"
        StateButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        Appearance5.Image = ComponentResourceManager2.GetObject("Appearance11.Image")
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool27.SharedProps.Caption = "Clear &All"
        Me.tbrFilter.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool31, ButtonTool27})
        '
        '_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(369, 34)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 4)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbrFilter
        '
        '_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(369, 34)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbrFilter
        '
        '_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 38)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(369, 0)
        Me._pnlFilterTB_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbrFilter
        '
        'f_daFeeSchedule
        '
        Me.f_daFeeSchedule.DeleteCommand = Me.f_CmdFSDel
        Me.f_daFeeSchedule.InsertCommand = Me.f_CmdFSIns
        Me.f_daFeeSchedule.SelectCommand = Me.f_CmdFSSel
        Me.f_daFeeSchedule.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "FeeSchedule", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("FSID", "FSID"), New System.Data.Common.DataColumnMapping("FSName", "FSName")})})
        Me.f_daFeeSchedule.UpdateCommand = Me.f_CmdFSUpd
        '
        'f_CmdFSDel
        '
        Me.f_CmdFSDel.CommandText = "DELETE FROM FeeSchedule WHERE (FSID = ?)"
        Me.f_CmdFSDel.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_FSID", System.Data.OleDb.OleDbType.VarWChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FSID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_CmdFSIns
        '
        Me.f_CmdFSIns.CommandText = "INSERT INTO FeeSchedule(FSID, FSName, LastUpdated, QBLinkID, Status) VALUES (?, ?" & _
            ", ?, ?, ?)"
        Me.f_CmdFSIns.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 10, "FSID"), New System.Data.OleDb.OleDbParameter("FSName", System.Data.OleDb.OleDbType.VarWChar, 35, "FSName"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 15, "Status")})
        '
        'f_CmdFSSel
        '
        Me.f_CmdFSSel.CommandText = "SELECT FSID, FSName, Status, LastUpdated, QBLinkID FROM FeeSchedule"
        '
        'f_CmdFSUpd
        '
        Me.f_CmdFSUpd.CommandText = "UPDATE FeeSchedule SET FSID = ?, FSName = ?, LastUpdated = ?, QBLinkID = ?, Statu" & _
            "s = ? WHERE (FSID = ?)"
        Me.f_CmdFSUpd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 10, "FSID"), New System.Data.OleDb.OleDbParameter("FSName", System.Data.OleDb.OleDbType.VarWChar, 35, "FSName"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 15, "Status"), New System.Data.OleDb.OleDbParameter("Original_FSID", System.Data.OleDb.OleDbType.VarWChar, 10, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FSID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_daFeeSheDetails
        '
        Me.f_daFeeSheDetails.DeleteCommand = Me.f_CmdFSDetailDel
        Me.f_daFeeSheDetails.InsertCommand = Me.f_CmdFSDetailIns
        Me.f_daFeeSheDetails.SelectCommand = Me.f_CmdFSDetailSel
        Me.f_daFeeSheDetails.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "FeeScheduleDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("FSCounter", "FSCounter"), New System.Data.Common.DataColumnMapping("FSID", "FSID"), New System.Data.Common.DataColumnMapping("ActivityID", "ActivityID"), New System.Data.Common.DataColumnMapping("FSBillRate", "FSBillRate"), New System.Data.Common.DataColumnMapping("FSOTMulti", "FSOTMulti"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("FSDirectMulti", "FSDirectMulti"), New System.Data.Common.DataColumnMapping("EGID", "EGID"), New System.Data.Common.DataColumnMapping("AGID", "AGID"), New System.Data.Common.DataColumnMapping("FSBRMarkup", "FSBRMarkup"), New System.Data.Common.DataColumnMapping("FSCostRate", "FSCostRate"), New System.Data.Common.DataColumnMapping("FSMinHours", "FSMinHours"), New System.Data.Common.DataColumnMapping("FSMemo", "FSMemo")})})
        Me.f_daFeeSheDetails.UpdateCommand = Me.f_CmdFSDetailUpd
        '
        'f_CmdFSDetailDel
        '
        Me.f_CmdFSDetailDel.CommandText = "DELETE FROM FeeScheduleDetail WHERE (FSCounter = ?)"
        Me.f_CmdFSDetailDel.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_FSCounter", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FSCounter", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_CmdFSDetailIns
        '
        Me.f_CmdFSDetailIns.CommandText = ComponentResourceManager2.GetString("f_CmdFSDetailIns.CommandText")
        Me.f_CmdFSDetailIns.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("AGID", System.Data.OleDb.OleDbType.VarWChar, 15, "AGID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("FSBillRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "FSBillRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSBRMarkup", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSBRMarkup", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSCostRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "FSCostRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSCounter", System.Data.OleDb.OleDbType.[Guid], 0, "FSCounter"), New System.Data.OleDb.OleDbParameter("FSDirectMulti", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSDirectMulti", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 10, "FSID"), New System.Data.OleDb.OleDbParameter("FSMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "FSMemo"), New System.Data.OleDb.OleDbParameter("FSMinHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSMinHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSOTMulti", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSOTMulti", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID")})
        '
        'f_CmdFSDetailSel
        '
        Me.f_CmdFSDetailSel.CommandText = "SELECT FSCounter, FSID, ActivityID, FSBillRate, FSOTMulti, EmployeeID, FSDirectMu" & _
            "lti, EGID, AGID, FSBRMarkup, FSCostRate, FSMinHours, FSMemo, LastUpdated, QBLink" & _
            "ID FROM FeeScheduleDetail"
        '
        'f_CmdFSDetailUpd
        '
        Me.f_CmdFSDetailUpd.CommandText = ComponentResourceManager2.GetString("f_CmdFSDetailUpd.CommandText")
        Me.f_CmdFSDetailUpd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("AGID", System.Data.OleDb.OleDbType.VarWChar, 15, "AGID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("FSBillRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "FSBillRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSBRMarkup", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSBRMarkup", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSCostRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "FSCostRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSCounter", System.Data.OleDb.OleDbType.[Guid], 0, "FSCounter"), New System.Data.OleDb.OleDbParameter("FSDirectMulti", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSDirectMulti", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 10, "FSID"), New System.Data.OleDb.OleDbParameter("FSMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "FSMemo"), New System.Data.OleDb.OleDbParameter("FSMinHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSMinHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("FSOTMulti", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "FSOTMulti", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Original_FSCounter", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FSCounter", System.Data.DataRowVersion.Original, Nothing)})
        '
        'dropdownEmp
        '
        Me.MnuSFS.SetContextMenuUltra(Me.dropdownEmp, "PopUpCombo")
        Me.dropdownEmp.Location = New System.Drawing.Point(248, 344)
        Me.dropdownEmp.Name = "dropdownEmp"
        Me.dropdownEmp.Size = New System.Drawing.Size(75, 23)
        Me.dropdownEmp.TabIndex = 1
        Me.dropdownEmp.Text = "UltraDropDown1"
        Me.dropdownEmp.Visible = False
        '
        'dropdownAC
        '
        Me.MnuSFS.SetContextMenuUltra(Me.dropdownAC, "PopUpCombo")
        Me.dropdownAC.Location = New System.Drawing.Point(8, 344)
        Me.dropdownAC.Name = "dropdownAC"
        Me.dropdownAC.Size = New System.Drawing.Size(75, 23)
        Me.dropdownAC.TabIndex = 1
        Me.dropdownAC.Text = "UltraDropDown1"
        Me.dropdownAC.Visible = False
        '
        'dropdownAG
        '
        Me.MnuSFS.SetContextMenuUltra(Me.dropdownAG, "PopUpCombo")
        Me.dropdownAG.Location = New System.Drawing.Point(88, 344)
        Me.dropdownAG.Name = "dropdownAG"
        Me.dropdownAG.Size = New System.Drawing.Size(75, 23)
        Me.dropdownAG.TabIndex = 2
        Me.dropdownAG.Text = "UltraDropDown2"
        Me.dropdownAG.Visible = False
        '
        'lnkSearch
        '
        Me.lnkSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSearch.BackColor = System.Drawing.Color.Transparent
        Me.lnkSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSearch.Image = CType(ComponentResourceManager2.GetObject("lnkSearch.Image"), System.Drawing.Image)
        Me.lnkSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSearch.Location = New System.Drawing.Point(474, 4)
        Me.lnkSearch.Name = "lnkSearch"
        Me.lnkSearch.Size = New System.Drawing.Size(46, 18)
        Me.lnkSearch.TabIndex = 29
        Me.lnkSearch.TabStop = True
        Me.lnkSearch.Text = "Find"
        Me.lnkSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lnkSearch, "Search Service Fee Schedule")
        '
        'MnuSFS
        '
        Me.MnuSFS.DesignerFlags = 1
        Me.MnuSFS.ShowFullMenusDelay = 500
        Me.MnuSFS.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool7})
        UltraToolbar1.Text = "UtSFS"
        UltraToolbar1.Visible = False
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingLocation = New System.Drawing.Point(229, 298)
        UltraToolbar2.FloatingSize = New System.Drawing.Size(89, 22)
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool8})
        UltraToolbar2.Text = "PopUpCombo"
        UltraToolbar2.Visible = False
        Me.MnuSFS.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        PopupMenuTool9.SharedProps.Caption = "UtbSfs"
        ButtonTool102.InstanceProps.IsFirstInGroup = True
        ButtonTool114.InstanceProps.IsFirstInGroup = True
        ButtonTool156.InstanceProps.IsFirstInGroup = True
        ButtonTool158.InstanceProps.IsFirstInGroup = True
        ButtonTool160.InstanceProps.IsFirstInGroup = True
        ButtonTool161.InstanceProps.IsFirstInGroup = True
        ButtonTool162.InstanceProps.IsFirstInGroup = True
        PopupMenuTool9.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool85, ButtonTool102, ButtonTool114, ButtonTool156, ButtonTool158, ButtonTool160, ButtonTool161, ButtonTool162})
        Appearance23.Image = ComponentResourceManager2.GetObject("Appearance1.Image")
        ButtonTool163.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool163.SharedProps.Caption = "Help"
        ButtonTool163.SharedProps.Visible = False
        Appearance27.Image = ComponentResourceManager2.GetObject("Appearance2.Image")
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool4.SharedProps.Caption = "Print"
        Appearance33.Image = ComponentResourceManager2.GetObject("Appearance3.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool6.SharedProps.Caption = "New"
        Appearance34.Image = ComponentResourceManager2.GetObject("Appearance4.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool7.SharedProps.Caption = "Delete"
        Appearance35.Image = ComponentResourceManager2.GetObject("Appearance5.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance35
        ButtonTool8.SharedProps.Caption = "Delete SFS"
        Appearance36.Image = ComponentResourceManager2.GetObject("Appearance6.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool17.SharedProps.Caption = "Close"
        Appearance37.Image = ComponentResourceManager2.GetObject("Appearance7.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool18.SharedProps.Caption = "Find"
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance38.Image = ComponentResourceManager2.GetObject("Appearance8.Image")
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool19.SharedProps.Caption = "Export to Excel"
        PopupMenuTool10.SharedProps.Caption = "PopUpCombo"
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool86, ButtonTool87})
        ButtonTool88.SharedProps.Caption = "Sort by ID"
        ButtonTool89.SharedProps.Caption = "Sort by Name"
        Me.MnuSFS.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool9, ButtonTool163, ButtonTool4, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool17, ButtonTool18, ButtonTool19, PopupMenuTool10, ButtonTool88, ButtonTool89})
        '
        'tabFS
        '
        Me.tabFS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuSFS.SetContextMenuUltra(Me.tabFS, "UtbSfs")
        Me.tabFS.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabFS.Controls.Add(Me.TabPage1)
        Me.tabFS.Controls.Add(Me.TabPage2)
        Me.tabFS.Location = New System.Drawing.Point(2, 4)
        Me.tabFS.Name = "tabFS"
        Me.tabFS.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabFS.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabFS.Size = New System.Drawing.Size(615, 327)
        Me.tabFS.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2007
        Me.tabFS.TabIndex = 501
        Me.tabFS.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        Me.tabFS.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab3.Key = "Service Fee Schedule"
        UltraTab3.TabPage = Me.TabPage1
        UltraTab3.Text = "Service Fee Schedule"
        UltraTab4.Key = "Filters"
        UltraTab4.TabPage = Me.TabPage2
        UltraTab4.Text = "Filters"
        Me.tabFS.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(613, 304)
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        UltraToolbar4.FloatingLocation = New System.Drawing.Point(262, 316)
        UltraToolbar4.FloatingSize = New System.Drawing.Size(415, 50)
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool82.InstanceProps.IsFirstInGroup = True
        ButtonTool84.InstanceProps.IsFirstInGroup = True
        ButtonTool93.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, PopupMenuTool2, StateButtonTool33, ButtonTool82, ButtonTool83, ButtonTool84, ButtonTool90, ButtonTool92, ButtonTool93, ButtonTool94})
        UltraToolbar4.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar4.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar4.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar4})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance30.Image = ComponentResourceManager2.GetObject("Appearance12.Image")
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool20.SharedProps.Caption = "&Help"
        ButtonTool20.SharedProps.Category = "Buttons"
        ButtonTool20.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance31.Image = ComponentResourceManager2.GetObject("Appearance13.Image")
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance31
        ButtonTool21.SharedProps.Caption = "&Print"
        ButtonTool21.SharedProps.Category = "Buttons"
        Appearance32.Image = ComponentResourceManager2.GetObject("Appearance14.Image")
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool22.SharedProps.Caption = "&Delete"
        ButtonTool22.SharedProps.Category = "Buttons"
        Appearance42.Image = ComponentResourceManager2.GetObject("Appearance15.Image")
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance42
        ButtonTool23.SharedProps.Caption = "Del. &SFS"
        ButtonTool23.SharedProps.Category = "Buttons"
        Appearance43.Image = ComponentResourceManager2.GetObject("Appearance16.Image")
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance43
        ButtonTool24.SharedProps.Caption = "&New"
        ButtonTool24.SharedProps.Category = "Buttons"
        Appearance44.Image = ComponentResourceManager2.GetObject("Appearance17.Image")
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance44
        ButtonTool29.SharedProps.Caption = "&Close"
        ButtonTool29.SharedProps.Category = "Buttons"
        Appearance45.Image = ComponentResourceManager2.GetObject("Appearance18.Image")
        PopupMenuTool3.SharedProps.AppearancesSmall.Appearance = Appearance45
        PopupMenuTool3.SharedProps.ToolTipText = "Send Selected Record to . . ."
        PopupMenuTool3.SharedProps.Visible = False
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool45, ButtonTool46})
        Appearance46.Image = ComponentResourceManager2.GetObject("Appearance19.Image")
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance46
        ButtonTool47.SharedProps.Caption = "&QuickBooks"
        Appearance47.Image = ComponentResourceManager2.GetObject("Appearance20.Image")
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance47
        ButtonTool48.SharedProps.Caption = "&Microsoft OA"
        Appearance48.Image = ComponentResourceManager2.GetObject("Appearance21.Image")
        StateButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance48
        StateButtonTool34.SharedProps.Caption = "Auto Fit"
        StateButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool34.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance49.Image = ComponentResourceManager2.GetObject("Appearance22.Image")
        StateButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance49
        StateButtonTool35.SharedProps.Caption = "Filters"
        StateButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool35.SharedProps.ToolTipText = "Filters (On/Off)"
        Appearance50.Image = ComponentResourceManager2.GetObject("Appearance23.Image")
        ButtonTool91.SharedProps.AppearancesSmall.Appearance = Appearance50
        ButtonTool91.SharedProps.Caption = "&Assign"
        Appearance51.Image = ComponentResourceManager2.GetObject("Appearance24.Image")
        StateButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance51
        StateButtonTool36.SharedProps.Caption = "Best Fit"
        Appearance52.Image = ComponentResourceManager2.GetObject("Appearance25.Image")
        PopupMenuTool4.SharedProps.AppearancesSmall.Appearance = Appearance52
        PopupMenuTool4.SharedProps.Caption = "Layout"
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool37, StateButtonTool38})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool29, PopupMenuTool3, ButtonTool47, ButtonTool48, StateButtonTool34, StateButtonTool35, ButtonTool91, StateButtonTool36, PopupMenuTool4})
        Me.TB.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'frmFeeShed_Fill_Panel
        '
        Me.frmFeeShed_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmFeeShed_Fill_Panel.Controls.Add(Me.lnkSearch)
        Me.frmFeeShed_Fill_Panel.Controls.Add(Me.tabFS)
        Me.frmFeeShed_Fill_Panel.Controls.Add(Me.dropdownEmp)
        Me.frmFeeShed_Fill_Panel.Controls.Add(Me.dropdownAC)
        Me.frmFeeShed_Fill_Panel.Controls.Add(Me.dropdownAG)
        Me.frmFeeShed_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmFeeShed_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmFeeShed_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmFeeShed_Fill_Panel.Name = "frmFeeShed_Fill_Panel"
        Me.frmFeeShed_Fill_Panel.Size = New System.Drawing.Size(618, 332)
        Me.frmFeeShed_Fill_Panel.TabIndex = 0
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.ContextMenu = Me.cmHowDoI
        Me.lnkHelp.Image = CType(ComponentResourceManager2.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(536, 4)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(78, 18)
        Me.lnkHelp.TabIndex = 11
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmHowDoI
        '
        Me.cmHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Apply Filters"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Change ID"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Create a Budget"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "Create a SFS"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "Determine Rates"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "Select Multiple Items"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "Use Grids"
        '
        '_frmFeeShed_Toolbars_Dock_Area_Left
        '
        Me._frmFeeShed_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFeeShed_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmFeeShed_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmFeeShed_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmFeeShed_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmFeeShed_Toolbars_Dock_Area_Left.Name = "_frmFeeShed_Toolbars_Dock_Area_Left"
        Me._frmFeeShed_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 332)
        Me._frmFeeShed_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmFeeShed_Toolbars_Dock_Area_Right
        '
        Me._frmFeeShed_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFeeShed_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmFeeShed_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmFeeShed_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmFeeShed_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(618, 50)
        Me._frmFeeShed_Toolbars_Dock_Area_Right.Name = "_frmFeeShed_Toolbars_Dock_Area_Right"
        Me._frmFeeShed_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 332)
        Me._frmFeeShed_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmFeeShed_Toolbars_Dock_Area_Top
        '
        Me._frmFeeShed_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFeeShed_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmFeeShed_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmFeeShed_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmFeeShed_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmFeeShed_Toolbars_Dock_Area_Top.Name = "_frmFeeShed_Toolbars_Dock_Area_Top"
        Me._frmFeeShed_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(618, 50)
        Me._frmFeeShed_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmFeeShed_Toolbars_Dock_Area_Bottom
        '
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 382)
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.Name = "_frmFeeShed_Toolbars_Dock_Area_Bottom"
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(618, 0)
        Me._frmFeeShed_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmFeeShed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(618, 382)
        Me.Controls.Add(Me.frmFeeShed_Fill_Panel)
        Me.Controls.Add(Me._frmFeeShed_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmFeeShed_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmFeeShed_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmFeeShed_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(ComponentResourceManager2.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(626, 416)
        Me.Name = "frmFeeShed"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Service Fee Schedule"
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownEmpGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridActFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEmpGrpFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridActGrpFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEmpFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilterTB.ResumeLayout(False)
        Me.pnlFilterTB_Fill_Panel.ResumeLayout(False)
        Me.pnlFilterTB_Fill_Panel_Fill_Panel.ResumeLayout(False)
        CType(Me.tbrFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownAG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MnuSFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabFS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFS.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmFeeShed_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
