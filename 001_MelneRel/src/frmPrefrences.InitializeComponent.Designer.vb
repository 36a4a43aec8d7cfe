Partial Class frmPrefrences
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrefrences))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MnuPref")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnupPref")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnupPref")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Restore")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Restore")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Node1 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node2 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node3 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node4 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node5 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node6 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node7 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node8 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node9 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node10 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node11 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node12 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node13 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node14 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node15 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node16 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node17 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node18 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node19 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node20 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node21 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node22 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node23 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node24 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node25 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node26 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node27 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node28 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node29 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node30 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node31 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node32 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node33 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node34 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node35 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node36 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node37 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node38 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node39 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node40 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node41 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node42 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node43 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node44 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node45 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node46 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node47 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node48 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node49 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node50 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node51 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node52 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node53 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node54 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node55 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Node56 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override2 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar19 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRestore")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRestore")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbTheme = New System.Windows.Forms.ComboBox
        Me.lblFontStyle = New System.Windows.Forms.Label
        Me.lblFG = New System.Windows.Forms.Label
        Me.lblBG = New System.Windows.Forms.Label
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.lblFontName = New System.Windows.Forms.Label
        Me.cmdFont = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.gridSample = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdBG = New System.Windows.Forms.Button
        Me.cmdFG = New System.Windows.Forms.Button
        Me.lblBGColor = New System.Windows.Forms.Label
        Me.lblFGColor = New System.Windows.Forms.Label
        Me.TabPage4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.lblFontStyle1 = New System.Windows.Forms.Label
        Me.lblFG1 = New System.Windows.Forms.Label
        Me.lblBG1 = New System.Windows.Forms.Label
        Me.lblFontSize1 = New System.Windows.Forms.Label
        Me.lblFontName1 = New System.Windows.Forms.Label
        Me.cmdFont1 = New System.Windows.Forms.Button
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.gridSample1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.cmdBG1 = New System.Windows.Forms.Button
        Me.cmdFG1 = New System.Windows.Forms.Button
        Me.lblBGColor1 = New System.Windows.Forms.Label
        Me.lblFGColor1 = New System.Windows.Forms.Label
        Me.TabPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.cmdNonBillableEL = New System.Windows.Forms.Button
        Me.cmdBilledEL = New System.Windows.Forms.Button
        Me.cmdBillableEL = New System.Windows.Forms.Button
        Me.cmdNonBillable = New System.Windows.Forms.Button
        Me.cmdBilled = New System.Windows.Forms.Button
        Me.cmdBillable = New System.Windows.Forms.Button
        Me.lblNonBillableEL = New System.Windows.Forms.Label
        Me.lblBillableEL = New System.Windows.Forms.Label
        Me.lblBilledEL = New System.Windows.Forms.Label
        Me.lblBilled = New System.Windows.Forms.Label
        Me.lblNonBillable = New System.Windows.Forms.Label
        Me.lblBillable = New System.Windows.Forms.Label
        Me.chkTEDescHide = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.chkTEMFHide = New System.Windows.Forms.CheckBox
        Me.chkTEPNHide = New System.Windows.Forms.CheckBox
        Me.chkTEPFHide = New System.Windows.Forms.CheckBox
        Me.lblBillableColor = New System.Windows.Forms.Label
        Me.lblBilledColor = New System.Windows.Forms.Label
        Me.lblNonBillableColor = New System.Windows.Forms.Label
        Me.lblBilledColorEL = New System.Windows.Forms.Label
        Me.lblBillableColorEL = New System.Windows.Forms.Label
        Me.lblNonBillableColorEL = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtECPrefix = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtACPrefix = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.TabPage3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblProject = New System.Windows.Forms.Label
        Me.cmbAutoFillProj = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.chkTabbedMdi = New System.Windows.Forms.CheckBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.NONMDICheckBox = New System.Windows.Forms.CheckBox
        Me.TurnOFFTEELCheckBox = New System.Windows.Forms.CheckBox
        Me.chkTurnOffUsageTracking = New System.Windows.Forms.CheckBox
        Me.TurnOFFCheckBox = New System.Windows.Forms.CheckBox
        Me.chkAutoStartTimer = New System.Windows.Forms.CheckBox
        Me.chkLanchTC = New System.Windows.Forms.CheckBox
        Me.ChkHideExpBar = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkAutoMatch = New System.Windows.Forms.CheckBox
        Me.chkQBDelete = New System.Windows.Forms.CheckBox
        Me.CheckNavOnOff = New System.Windows.Forms.CheckBox
        Me.CheckAutoUpd = New System.Windows.Forms.CheckBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.chkSkipExitWarn = New System.Windows.Forms.CheckBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.chkStartReminder = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabPageControl1_Fill_Panel = New System.Windows.Forms.Panel
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbCodeList2 = New System.Windows.Forms.ComboBox
        Me.btnCreate = New System.Windows.Forms.Button
        Me.txtCustInvLoc = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.btnCILFiles = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmdAutoUpdate = New System.Windows.Forms.Button
        Me.txtAutoUpdate = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtLocRptFiles = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmdRptDesigner = New System.Windows.Forms.Button
        Me.cmdPDFFolder = New System.Windows.Forms.Button
        Me.cmdRptFiles = New System.Windows.Forms.Button
        Me.txtLocRptDesign = New System.Windows.Forms.TextBox
        Me.txtAutoFolder = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MnuPref = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTipPref = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.frmPrefrences_Fill_Panel = New System.Windows.Forms.Panel
        Me.TreeUP = New Infragistics.Win.UltraWinTree.UltraTree
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me._frmPrefrences_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmPrefrences_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPrefrences_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TabPage1.SuspendLayout()
        CType(Me.gridSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.gridSample1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl1_Fill_Panel.SuspendLayout()
        CType(Me.MnuPref, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.frmPrefrences_Fill_Panel.SuspendLayout()
        CType(Me.TreeUP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cmbTheme)
        Me.TabPage1.Controls.Add(Me.lblFontStyle)
        Me.TabPage1.Controls.Add(Me.lblFG)
        Me.TabPage1.Controls.Add(Me.lblBG)
        Me.TabPage1.Controls.Add(Me.lblFontSize)
        Me.TabPage1.Controls.Add(Me.lblFontName)
        Me.TabPage1.Controls.Add(Me.cmdFont)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.gridSample)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.cmdBG)
        Me.TabPage1.Controls.Add(Me.cmdFG)
        Me.TabPage1.Controls.Add(Me.lblBGColor)
        Me.TabPage1.Controls.Add(Me.lblFGColor)
        Me.TabPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(485, 327)
        '
        'Label47
        '
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.Location = New System.Drawing.Point(94, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(270, 2)
        Me.Label47.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(39, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Theme:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbTheme
        '
        Me.cmbTheme.CausesValidation = False
        Me.cmbTheme.Items.AddRange(New Object() {"Blue", "Black", "Silver"})
        Me.cmbTheme.Location = New System.Drawing.Point(139, 40)
        Me.cmbTheme.Name = "cmbTheme"
        Me.cmbTheme.Size = New System.Drawing.Size(198, 21)
        Me.cmbTheme.TabIndex = 13
        Me.cmbTheme.Text = "Blue"
        '
        'lblFontStyle
        '
        Me.lblFontStyle.BackColor = System.Drawing.Color.White
        Me.lblFontStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontStyle.Location = New System.Drawing.Point(272, 120)
        Me.lblFontStyle.Name = "lblFontStyle"
        Me.lblFontStyle.Size = New System.Drawing.Size(68, 20)
        Me.lblFontStyle.TabIndex = 3
        Me.lblFontStyle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFG
        '
        Me.lblFG.BackColor = System.Drawing.Color.White
        Me.lblFG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFG.Location = New System.Drawing.Point(140, 191)
        Me.lblFG.Name = "lblFG"
        Me.lblFG.Size = New System.Drawing.Size(160, 20)
        Me.lblFG.TabIndex = 7
        Me.lblFG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBG
        '
        Me.lblBG.BackColor = System.Drawing.Color.White
        Me.lblBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBG.Location = New System.Drawing.Point(140, 166)
        Me.lblBG.Name = "lblBG"
        Me.lblBG.Size = New System.Drawing.Size(160, 20)
        Me.lblBG.TabIndex = 4
        Me.lblBG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontSize
        '
        Me.lblFontSize.BackColor = System.Drawing.Color.White
        Me.lblFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontSize.Location = New System.Drawing.Point(166, 120)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(50, 20)
        Me.lblFontSize.TabIndex = 2
        Me.lblFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontName
        '
        Me.lblFontName.BackColor = System.Drawing.Color.White
        Me.lblFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName.Location = New System.Drawing.Point(139, 94)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(198, 20)
        Me.lblFontName.TabIndex = 0
        Me.lblFontName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFont
        '
        Me.cmdFont.BackColor = System.Drawing.Color.Transparent
        Me.cmdFont.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont.Image = CType(resources.GetObject("cmdFont.Image"), System.Drawing.Image)
        Me.cmdFont.Location = New System.Drawing.Point(343, 94)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(28, 20)
        Me.cmdFont.TabIndex = 1
        Me.cmdFont.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(98, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(316, 2)
        Me.Label5.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(60, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Font:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(100, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(270, 2)
        Me.Label6.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label3.Location = New System.Drawing.Point(62, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Colors:"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(100, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(272, 2)
        Me.Label7.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label4.Location = New System.Drawing.Point(18, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Display Sample:"
        '
        'gridSample
        '
        Me.gridSample.Location = New System.Drawing.Point(92, 236)
        Me.gridSample.Name = "gridSample"
        Me.gridSample.Size = New System.Drawing.Size(278, 77)
        Me.gridSample.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(99, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Name:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(122, 122)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Size:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(229, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Style:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(69, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Background:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(69, 193)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Foreground:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdBG
        '
        Me.cmdBG.BackColor = System.Drawing.Color.Transparent
        Me.cmdBG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBG.Image = CType(resources.GetObject("cmdBG.Image"), System.Drawing.Image)
        Me.cmdBG.Location = New System.Drawing.Point(342, 166)
        Me.cmdBG.Name = "cmdBG"
        Me.cmdBG.Size = New System.Drawing.Size(28, 20)
        Me.cmdBG.TabIndex = 6
        Me.cmdBG.UseVisualStyleBackColor = False
        '
        'cmdFG
        '
        Me.cmdFG.BackColor = System.Drawing.Color.Transparent
        Me.cmdFG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFG.Image = CType(resources.GetObject("cmdFG.Image"), System.Drawing.Image)
        Me.cmdFG.Location = New System.Drawing.Point(342, 191)
        Me.cmdFG.Name = "cmdFG"
        Me.cmdFG.Size = New System.Drawing.Size(28, 20)
        Me.cmdFG.TabIndex = 9
        Me.cmdFG.UseVisualStyleBackColor = False
        '
        'lblBGColor
        '
        Me.lblBGColor.BackColor = System.Drawing.Color.White
        Me.lblBGColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGColor.Location = New System.Drawing.Point(306, 166)
        Me.lblBGColor.Name = "lblBGColor"
        Me.lblBGColor.Size = New System.Drawing.Size(30, 20)
        Me.lblBGColor.TabIndex = 5
        Me.lblBGColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFGColor
        '
        Me.lblFGColor.BackColor = System.Drawing.Color.White
        Me.lblFGColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFGColor.Location = New System.Drawing.Point(306, 191)
        Me.lblFGColor.Name = "lblFGColor"
        Me.lblFGColor.Size = New System.Drawing.Size(30, 20)
        Me.lblFGColor.TabIndex = 8
        Me.lblFGColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label50)
        Me.TabPage4.Controls.Add(Me.Label51)
        Me.TabPage4.Controls.Add(Me.lblFontStyle1)
        Me.TabPage4.Controls.Add(Me.lblFG1)
        Me.TabPage4.Controls.Add(Me.lblBG1)
        Me.TabPage4.Controls.Add(Me.lblFontSize1)
        Me.TabPage4.Controls.Add(Me.lblFontName1)
        Me.TabPage4.Controls.Add(Me.cmdFont1)
        Me.TabPage4.Controls.Add(Me.Label49)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me.Label53)
        Me.TabPage4.Controls.Add(Me.Label54)
        Me.TabPage4.Controls.Add(Me.Label55)
        Me.TabPage4.Controls.Add(Me.gridSample1)
        Me.TabPage4.Controls.Add(Me.Label56)
        Me.TabPage4.Controls.Add(Me.Label57)
        Me.TabPage4.Controls.Add(Me.Label58)
        Me.TabPage4.Controls.Add(Me.Label59)
        Me.TabPage4.Controls.Add(Me.Label60)
        Me.TabPage4.Controls.Add(Me.cmdBG1)
        Me.TabPage4.Controls.Add(Me.cmdFG1)
        Me.TabPage4.Controls.Add(Me.lblBGColor1)
        Me.TabPage4.Controls.Add(Me.lblFGColor1)
        Me.TabPage4.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(485, 327)
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label50.Location = New System.Drawing.Point(60, 72)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(32, 16)
        Me.Label50.TabIndex = 23
        Me.Label50.Text = "Font:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Location = New System.Drawing.Point(28, 14)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(343, 66)
        Me.Label51.TabIndex = 15
        Me.Label51.Text = "Select the Screen Name in the Grid. Then select the appropriate Color and Font fo" & _
            "r the selected screen. You can have different color settings for odd and even ro" & _
            "ws of each dropdown."
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontStyle1
        '
        Me.lblFontStyle1.BackColor = System.Drawing.Color.White
        Me.lblFontStyle1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontStyle1.Location = New System.Drawing.Point(272, 120)
        Me.lblFontStyle1.Name = "lblFontStyle1"
        Me.lblFontStyle1.Size = New System.Drawing.Size(68, 20)
        Me.lblFontStyle1.TabIndex = 4
        Me.lblFontStyle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFG1
        '
        Me.lblFG1.BackColor = System.Drawing.Color.White
        Me.lblFG1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFG1.Location = New System.Drawing.Point(140, 189)
        Me.lblFG1.Name = "lblFG1"
        Me.lblFG1.Size = New System.Drawing.Size(160, 20)
        Me.lblFG1.TabIndex = 8
        Me.lblFG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBG1
        '
        Me.lblBG1.BackColor = System.Drawing.Color.White
        Me.lblBG1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBG1.Location = New System.Drawing.Point(140, 164)
        Me.lblBG1.Name = "lblBG1"
        Me.lblBG1.Size = New System.Drawing.Size(160, 20)
        Me.lblBG1.TabIndex = 5
        Me.lblBG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontSize1
        '
        Me.lblFontSize1.BackColor = System.Drawing.Color.White
        Me.lblFontSize1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontSize1.Location = New System.Drawing.Point(164, 120)
        Me.lblFontSize1.Name = "lblFontSize1"
        Me.lblFontSize1.Size = New System.Drawing.Size(50, 20)
        Me.lblFontSize1.TabIndex = 3
        Me.lblFontSize1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontName1
        '
        Me.lblFontName1.BackColor = System.Drawing.Color.White
        Me.lblFontName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName1.Location = New System.Drawing.Point(140, 94)
        Me.lblFontName1.Name = "lblFontName1"
        Me.lblFontName1.Size = New System.Drawing.Size(198, 20)
        Me.lblFontName1.TabIndex = 1
        Me.lblFontName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFont1
        '
        Me.cmdFont1.BackColor = System.Drawing.Color.Transparent
        Me.cmdFont1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFont1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont1.Image = CType(resources.GetObject("cmdFont1.Image"), System.Drawing.Image)
        Me.cmdFont1.Location = New System.Drawing.Point(343, 94)
        Me.cmdFont1.Name = "cmdFont1"
        Me.cmdFont1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFont1.TabIndex = 2
        Me.cmdFont1.UseVisualStyleBackColor = False
        '
        'Label49
        '
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label49.Location = New System.Drawing.Point(92, 83)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(280, 2)
        Me.Label49.TabIndex = 27
        '
        'Label52
        '
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label52.Location = New System.Drawing.Point(98, 152)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(270, 2)
        Me.Label52.TabIndex = 26
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label53.Location = New System.Drawing.Point(62, 146)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(40, 16)
        Me.Label53.TabIndex = 16
        Me.Label53.Text = "Colors:"
        '
        'Label54
        '
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label54.Location = New System.Drawing.Point(98, 222)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(272, 2)
        Me.Label54.TabIndex = 25
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label55.Location = New System.Drawing.Point(18, 214)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(88, 16)
        Me.Label55.TabIndex = 21
        Me.Label55.Text = "Display Sample:"
        '
        'gridSample1
        '
        Me.gridSample1.Location = New System.Drawing.Point(92, 233)
        Me.gridSample1.Name = "gridSample1"
        Me.gridSample1.Size = New System.Drawing.Size(278, 70)
        Me.gridSample1.TabIndex = 11
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(99, 97)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(40, 16)
        Me.Label56.TabIndex = 19
        Me.Label56.Text = "Name:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Location = New System.Drawing.Point(123, 122)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(40, 16)
        Me.Label57.TabIndex = 20
        Me.Label57.Text = "Size:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(229, 122)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(40, 16)
        Me.Label58.TabIndex = 36
        Me.Label58.Text = "Style:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(69, 166)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(70, 16)
        Me.Label59.TabIndex = 17
        Me.Label59.Text = "Background:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(69, 191)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(70, 16)
        Me.Label60.TabIndex = 18
        Me.Label60.Text = "Foreground:"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdBG1
        '
        Me.cmdBG1.BackColor = System.Drawing.Color.Transparent
        Me.cmdBG1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBG1.Image = CType(resources.GetObject("cmdBG1.Image"), System.Drawing.Image)
        Me.cmdBG1.Location = New System.Drawing.Point(343, 164)
        Me.cmdBG1.Name = "cmdBG1"
        Me.cmdBG1.Size = New System.Drawing.Size(28, 20)
        Me.cmdBG1.TabIndex = 7
        Me.cmdBG1.UseVisualStyleBackColor = False
        '
        'cmdFG1
        '
        Me.cmdFG1.BackColor = System.Drawing.Color.Transparent
        Me.cmdFG1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFG1.Image = CType(resources.GetObject("cmdFG1.Image"), System.Drawing.Image)
        Me.cmdFG1.Location = New System.Drawing.Point(343, 189)
        Me.cmdFG1.Name = "cmdFG1"
        Me.cmdFG1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFG1.TabIndex = 10
        Me.cmdFG1.UseVisualStyleBackColor = False
        '
        'lblBGColor1
        '
        Me.lblBGColor1.BackColor = System.Drawing.Color.White
        Me.lblBGColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGColor1.Location = New System.Drawing.Point(307, 164)
        Me.lblBGColor1.Name = "lblBGColor1"
        Me.lblBGColor1.Size = New System.Drawing.Size(30, 20)
        Me.lblBGColor1.TabIndex = 6
        Me.lblBGColor1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFGColor1
        '
        Me.lblFGColor1.BackColor = System.Drawing.Color.White
        Me.lblFGColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFGColor1.Location = New System.Drawing.Point(307, 189)
        Me.lblFGColor1.Name = "lblFGColor1"
        Me.lblFGColor1.Size = New System.Drawing.Size(30, 20)
        Me.lblFGColor1.TabIndex = 9
        Me.lblFGColor1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label42)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.cmdNonBillableEL)
        Me.TabPage2.Controls.Add(Me.cmdBilledEL)
        Me.TabPage2.Controls.Add(Me.cmdBillableEL)
        Me.TabPage2.Controls.Add(Me.cmdNonBillable)
        Me.TabPage2.Controls.Add(Me.cmdBilled)
        Me.TabPage2.Controls.Add(Me.cmdBillable)
        Me.TabPage2.Controls.Add(Me.lblNonBillableEL)
        Me.TabPage2.Controls.Add(Me.lblBillableEL)
        Me.TabPage2.Controls.Add(Me.lblBilledEL)
        Me.TabPage2.Controls.Add(Me.lblBilled)
        Me.TabPage2.Controls.Add(Me.lblNonBillable)
        Me.TabPage2.Controls.Add(Me.lblBillable)
        Me.TabPage2.Controls.Add(Me.chkTEDescHide)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.chkTEMFHide)
        Me.TabPage2.Controls.Add(Me.chkTEPNHide)
        Me.TabPage2.Controls.Add(Me.chkTEPFHide)
        Me.TabPage2.Controls.Add(Me.lblBillableColor)
        Me.TabPage2.Controls.Add(Me.lblBilledColor)
        Me.TabPage2.Controls.Add(Me.lblNonBillableColor)
        Me.TabPage2.Controls.Add(Me.lblBilledColorEL)
        Me.TabPage2.Controls.Add(Me.lblBillableColorEL)
        Me.TabPage2.Controls.Add(Me.lblNonBillableColorEL)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.txtECPrefix)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me.txtACPrefix)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(485, 327)
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label42.Location = New System.Drawing.Point(-1, 244)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(104, 16)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "Hide on Time Card:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label42.Visible = False
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Location = New System.Drawing.Point(110, 258)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(468, 2)
        Me.Label43.TabIndex = 49
        Me.Label43.Visible = False
        '
        'cmdNonBillableEL
        '
        Me.cmdNonBillableEL.BackColor = System.Drawing.Color.Transparent
        Me.cmdNonBillableEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNonBillableEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNonBillableEL.Image = CType(resources.GetObject("cmdNonBillableEL.Image"), System.Drawing.Image)
        Me.cmdNonBillableEL.Location = New System.Drawing.Point(410, 111)
        Me.cmdNonBillableEL.Name = "cmdNonBillableEL"
        Me.cmdNonBillableEL.Size = New System.Drawing.Size(26, 20)
        Me.cmdNonBillableEL.TabIndex = 17
        Me.cmdNonBillableEL.UseVisualStyleBackColor = False
        '
        'cmdBilledEL
        '
        Me.cmdBilledEL.BackColor = System.Drawing.Color.Transparent
        Me.cmdBilledEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBilledEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBilledEL.Image = CType(resources.GetObject("cmdBilledEL.Image"), System.Drawing.Image)
        Me.cmdBilledEL.Location = New System.Drawing.Point(410, 79)
        Me.cmdBilledEL.Name = "cmdBilledEL"
        Me.cmdBilledEL.Size = New System.Drawing.Size(26, 20)
        Me.cmdBilledEL.TabIndex = 14
        Me.cmdBilledEL.UseVisualStyleBackColor = False
        '
        'cmdBillableEL
        '
        Me.cmdBillableEL.BackColor = System.Drawing.Color.Transparent
        Me.cmdBillableEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBillableEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBillableEL.Image = CType(resources.GetObject("cmdBillableEL.Image"), System.Drawing.Image)
        Me.cmdBillableEL.Location = New System.Drawing.Point(410, 47)
        Me.cmdBillableEL.Name = "cmdBillableEL"
        Me.cmdBillableEL.Size = New System.Drawing.Size(26, 20)
        Me.cmdBillableEL.TabIndex = 11
        Me.cmdBillableEL.UseVisualStyleBackColor = False
        '
        'cmdNonBillable
        '
        Me.cmdNonBillable.BackColor = System.Drawing.Color.Transparent
        Me.cmdNonBillable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNonBillable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNonBillable.Image = CType(resources.GetObject("cmdNonBillable.Image"), System.Drawing.Image)
        Me.cmdNonBillable.Location = New System.Drawing.Point(185, 112)
        Me.cmdNonBillable.Name = "cmdNonBillable"
        Me.cmdNonBillable.Size = New System.Drawing.Size(28, 19)
        Me.cmdNonBillable.TabIndex = 8
        Me.cmdNonBillable.UseVisualStyleBackColor = False
        '
        'cmdBilled
        '
        Me.cmdBilled.BackColor = System.Drawing.Color.Transparent
        Me.cmdBilled.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBilled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBilled.Image = CType(resources.GetObject("cmdBilled.Image"), System.Drawing.Image)
        Me.cmdBilled.Location = New System.Drawing.Point(185, 80)
        Me.cmdBilled.Name = "cmdBilled"
        Me.cmdBilled.Size = New System.Drawing.Size(28, 19)
        Me.cmdBilled.TabIndex = 5
        Me.cmdBilled.UseVisualStyleBackColor = False
        '
        'cmdBillable
        '
        Me.cmdBillable.BackColor = System.Drawing.Color.Transparent
        Me.cmdBillable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBillable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBillable.Image = CType(resources.GetObject("cmdBillable.Image"), System.Drawing.Image)
        Me.cmdBillable.Location = New System.Drawing.Point(185, 48)
        Me.cmdBillable.Name = "cmdBillable"
        Me.cmdBillable.Size = New System.Drawing.Size(28, 19)
        Me.cmdBillable.TabIndex = 2
        Me.cmdBillable.UseVisualStyleBackColor = False
        '
        'lblNonBillableEL
        '
        Me.lblNonBillableEL.BackColor = System.Drawing.Color.White
        Me.lblNonBillableEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonBillableEL.Location = New System.Drawing.Point(296, 111)
        Me.lblNonBillableEL.Name = "lblNonBillableEL"
        Me.lblNonBillableEL.Size = New System.Drawing.Size(78, 20)
        Me.lblNonBillableEL.TabIndex = 15
        Me.lblNonBillableEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBillableEL
        '
        Me.lblBillableEL.BackColor = System.Drawing.Color.White
        Me.lblBillableEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBillableEL.Location = New System.Drawing.Point(296, 47)
        Me.lblBillableEL.Name = "lblBillableEL"
        Me.lblBillableEL.Size = New System.Drawing.Size(78, 20)
        Me.lblBillableEL.TabIndex = 9
        Me.lblBillableEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBilledEL
        '
        Me.lblBilledEL.BackColor = System.Drawing.Color.White
        Me.lblBilledEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBilledEL.Location = New System.Drawing.Point(296, 79)
        Me.lblBilledEL.Name = "lblBilledEL"
        Me.lblBilledEL.Size = New System.Drawing.Size(78, 20)
        Me.lblBilledEL.TabIndex = 12
        Me.lblBilledEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBilled
        '
        Me.lblBilled.BackColor = System.Drawing.Color.White
        Me.lblBilled.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBilled.Location = New System.Drawing.Point(74, 79)
        Me.lblBilled.Name = "lblBilled"
        Me.lblBilled.Size = New System.Drawing.Size(78, 20)
        Me.lblBilled.TabIndex = 3
        Me.lblBilled.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNonBillable
        '
        Me.lblNonBillable.BackColor = System.Drawing.Color.White
        Me.lblNonBillable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonBillable.Location = New System.Drawing.Point(74, 111)
        Me.lblNonBillable.Name = "lblNonBillable"
        Me.lblNonBillable.Size = New System.Drawing.Size(78, 20)
        Me.lblNonBillable.TabIndex = 6
        Me.lblNonBillable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBillable
        '
        Me.lblBillable.BackColor = System.Drawing.Color.White
        Me.lblBillable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBillable.Location = New System.Drawing.Point(74, 47)
        Me.lblBillable.Name = "lblBillable"
        Me.lblBillable.Size = New System.Drawing.Size(78, 20)
        Me.lblBillable.TabIndex = 0
        Me.lblBillable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTEDescHide
        '
        Me.chkTEDescHide.BackColor = System.Drawing.Color.Transparent
        Me.chkTEDescHide.Location = New System.Drawing.Point(119, 268)
        Me.chkTEDescHide.Name = "chkTEDescHide"
        Me.chkTEDescHide.Size = New System.Drawing.Size(136, 17)
        Me.chkTEDescHide.TabIndex = 20
        Me.chkTEDescHide.Text = "Description"
        Me.chkTEDescHide.UseVisualStyleBackColor = False
        Me.chkTEDescHide.Visible = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(2, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 16)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Billable:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(2, 81)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 16)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Billed:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(110, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 2)
        Me.Label14.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label15.Location = New System.Drawing.Point(2, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(101, 16)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Time Card Colors:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(2, 113)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 16)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Non-Billable:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(344, 32)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 2)
        Me.Label21.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(224, 49)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 16)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Billable:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(224, 113)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(70, 16)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "Non-Billable:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label20.Location = New System.Drawing.Point(208, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(126, 16)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Expense Log Colors:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(224, 81)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 16)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Billed:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkTEMFHide
        '
        Me.chkTEMFHide.BackColor = System.Drawing.Color.Transparent
        Me.chkTEMFHide.Location = New System.Drawing.Point(293, 268)
        Me.chkTEMFHide.Name = "chkTEMFHide"
        Me.chkTEMFHide.Size = New System.Drawing.Size(136, 17)
        Me.chkTEMFHide.TabIndex = 22
        Me.chkTEMFHide.Text = "Memo Flag"
        Me.chkTEMFHide.UseVisualStyleBackColor = False
        Me.chkTEMFHide.Visible = False
        '
        'chkTEPNHide
        '
        Me.chkTEPNHide.BackColor = System.Drawing.Color.Transparent
        Me.chkTEPNHide.Location = New System.Drawing.Point(119, 291)
        Me.chkTEPNHide.Name = "chkTEPNHide"
        Me.chkTEPNHide.Size = New System.Drawing.Size(136, 17)
        Me.chkTEPNHide.TabIndex = 21
        Me.chkTEPNHide.Text = "Project Name"
        Me.chkTEPNHide.UseVisualStyleBackColor = False
        Me.chkTEPNHide.Visible = False
        '
        'chkTEPFHide
        '
        Me.chkTEPFHide.BackColor = System.Drawing.Color.Transparent
        Me.chkTEPFHide.Location = New System.Drawing.Point(293, 291)
        Me.chkTEPFHide.Name = "chkTEPFHide"
        Me.chkTEPFHide.Size = New System.Drawing.Size(117, 17)
        Me.chkTEPFHide.TabIndex = 23
        Me.chkTEPFHide.Text = "Approved Flag"
        Me.chkTEPFHide.UseVisualStyleBackColor = False
        Me.chkTEPFHide.Visible = False
        '
        'lblBillableColor
        '
        Me.lblBillableColor.BackColor = System.Drawing.Color.White
        Me.lblBillableColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBillableColor.Location = New System.Drawing.Point(156, 47)
        Me.lblBillableColor.Name = "lblBillableColor"
        Me.lblBillableColor.Size = New System.Drawing.Size(26, 20)
        Me.lblBillableColor.TabIndex = 1
        '
        'lblBilledColor
        '
        Me.lblBilledColor.BackColor = System.Drawing.Color.White
        Me.lblBilledColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBilledColor.Location = New System.Drawing.Point(156, 79)
        Me.lblBilledColor.Name = "lblBilledColor"
        Me.lblBilledColor.Size = New System.Drawing.Size(26, 20)
        Me.lblBilledColor.TabIndex = 4
        '
        'lblNonBillableColor
        '
        Me.lblNonBillableColor.BackColor = System.Drawing.Color.White
        Me.lblNonBillableColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonBillableColor.Location = New System.Drawing.Point(156, 111)
        Me.lblNonBillableColor.Name = "lblNonBillableColor"
        Me.lblNonBillableColor.Size = New System.Drawing.Size(26, 20)
        Me.lblNonBillableColor.TabIndex = 7
        '
        'lblBilledColorEL
        '
        Me.lblBilledColorEL.BackColor = System.Drawing.Color.White
        Me.lblBilledColorEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBilledColorEL.Location = New System.Drawing.Point(378, 79)
        Me.lblBilledColorEL.Name = "lblBilledColorEL"
        Me.lblBilledColorEL.Size = New System.Drawing.Size(26, 20)
        Me.lblBilledColorEL.TabIndex = 13
        '
        'lblBillableColorEL
        '
        Me.lblBillableColorEL.BackColor = System.Drawing.Color.White
        Me.lblBillableColorEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBillableColorEL.Location = New System.Drawing.Point(378, 47)
        Me.lblBillableColorEL.Name = "lblBillableColorEL"
        Me.lblBillableColorEL.Size = New System.Drawing.Size(26, 20)
        Me.lblBillableColorEL.TabIndex = 10
        '
        'lblNonBillableColorEL
        '
        Me.lblNonBillableColorEL.BackColor = System.Drawing.Color.White
        Me.lblNonBillableColorEL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonBillableColorEL.Location = New System.Drawing.Point(378, 111)
        Me.lblNonBillableColorEL.Name = "lblNonBillableColorEL"
        Me.lblNonBillableColorEL.Size = New System.Drawing.Size(26, 20)
        Me.lblNonBillableColorEL.TabIndex = 16
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label33.Location = New System.Drawing.Point(2, 160)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(101, 16)
        Me.Label33.TabIndex = 11
        Me.Label33.Text = "Default Prefix for:"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(30, 192)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(88, 16)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "Activity Code:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtECPrefix
        '
        Me.txtECPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtECPrefix.Location = New System.Drawing.Point(134, 216)
        Me.txtECPrefix.Name = "txtECPrefix"
        Me.txtECPrefix.Size = New System.Drawing.Size(60, 20)
        Me.txtECPrefix.TabIndex = 19
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(30, 216)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(96, 16)
        Me.Label35.TabIndex = 14
        Me.Label35.Text = "Expense Code:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(206, 183)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(230, 62)
        Me.Label38.TabIndex = 15
        Me.Label38.Text = "These prefix will be used by BillQuick's smart find feature to quickly locate you" & _
            "r Activity Code or Expense Code when working with Time and Expense entries."
        '
        'txtACPrefix
        '
        Me.txtACPrefix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtACPrefix.Location = New System.Drawing.Point(134, 192)
        Me.txtACPrefix.Name = "txtACPrefix"
        Me.txtACPrefix.Size = New System.Drawing.Size(60, 20)
        Me.txtACPrefix.TabIndex = 18
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(110, 168)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(468, 2)
        Me.Label32.TabIndex = 12
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblProject)
        Me.TabPage3.Controls.Add(Me.cmbAutoFillProj)
        Me.TabPage3.Controls.Add(Me.Label46)
        Me.TabPage3.Controls.Add(Me.chkTabbedMdi)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(Me.NONMDICheckBox)
        Me.TabPage3.Controls.Add(Me.TurnOFFTEELCheckBox)
        Me.TabPage3.Controls.Add(Me.chkTurnOffUsageTracking)
        Me.TabPage3.Controls.Add(Me.TurnOFFCheckBox)
        Me.TabPage3.Controls.Add(Me.chkAutoStartTimer)
        Me.TabPage3.Controls.Add(Me.chkLanchTC)
        Me.TabPage3.Controls.Add(Me.ChkHideExpBar)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.chkAutoMatch)
        Me.TabPage3.Controls.Add(Me.chkQBDelete)
        Me.TabPage3.Controls.Add(Me.CheckNavOnOff)
        Me.TabPage3.Controls.Add(Me.CheckAutoUpd)
        Me.TabPage3.Controls.Add(Me.Label45)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me.chkSkipExitWarn)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.chkStartReminder)
        Me.TabPage3.Location = New System.Drawing.Point(1, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(485, 327)
        '
        'lblProject
        '
        Me.lblProject.BackColor = System.Drawing.Color.Transparent
        Me.lblProject.Location = New System.Drawing.Point(407, 296)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(72, 18)
        Me.lblProject.TabIndex = 37
        Me.lblProject.Text = "Projects"
        '
        'cmbAutoFillProj
        '
        Me.cmbAutoFillProj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAutoFillProj.FormattingEnabled = True
        Me.cmbAutoFillProj.Items.AddRange(New Object() {"0", "5", "10", "15", "20", "25", "30", "35", "40", "45", "50"})
        Me.cmbAutoFillProj.Location = New System.Drawing.Point(347, 295)
        Me.cmbAutoFillProj.Name = "cmbAutoFillProj"
        Me.cmbAutoFillProj.Size = New System.Drawing.Size(54, 21)
        Me.cmbAutoFillProj.TabIndex = 36
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(31, 299)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(284, 13)
        Me.Label46.TabIndex = 34
        Me.Label46.Text = "Autofill Simple Time Card and Calendar View With the Last "
        '
        'chkTabbedMdi
        '
        Me.chkTabbedMdi.BackColor = System.Drawing.Color.Transparent
        Me.chkTabbedMdi.Location = New System.Drawing.Point(38, 271)
        Me.chkTabbedMdi.Name = "chkTabbedMdi"
        Me.chkTabbedMdi.Size = New System.Drawing.Size(360, 18)
        Me.chkTabbedMdi.TabIndex = 33
        Me.chkTabbedMdi.Text = "Make All  Screens Tabbed MDI"
        Me.chkTabbedMdi.UseVisualStyleBackColor = False
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label41.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label41.Location = New System.Drawing.Point(10, 78)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(64, 16)
        Me.Label41.TabIndex = 32
        Me.Label41.Text = "Options:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NONMDICheckBox
        '
        Me.NONMDICheckBox.BackColor = System.Drawing.Color.Transparent
        Me.NONMDICheckBox.Location = New System.Drawing.Point(38, 252)
        Me.NONMDICheckBox.Name = "NONMDICheckBox"
        Me.NONMDICheckBox.Size = New System.Drawing.Size(360, 18)
        Me.NONMDICheckBox.TabIndex = 11
        Me.NONMDICheckBox.Text = "Make All  Screens Non-MDI"
        Me.NONMDICheckBox.UseVisualStyleBackColor = False
        '
        'TurnOFFTEELCheckBox
        '
        Me.TurnOFFTEELCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.TurnOFFTEELCheckBox.Location = New System.Drawing.Point(38, 214)
        Me.TurnOFFTEELCheckBox.Name = "TurnOFFTEELCheckBox"
        Me.TurnOFFTEELCheckBox.Size = New System.Drawing.Size(437, 18)
        Me.TurnOFFTEELCheckBox.TabIndex = 10
        Me.TurnOFFTEELCheckBox.Text = "Turn Off Unapproved Time and Expense Notification in Billing Review"
        Me.TurnOFFTEELCheckBox.UseVisualStyleBackColor = False
        '
        'chkTurnOffUsageTracking
        '
        Me.chkTurnOffUsageTracking.BackColor = System.Drawing.Color.Transparent
        Me.chkTurnOffUsageTracking.Location = New System.Drawing.Point(38, 233)
        Me.chkTurnOffUsageTracking.Name = "chkTurnOffUsageTracking"
        Me.chkTurnOffUsageTracking.Size = New System.Drawing.Size(360, 18)
        Me.chkTurnOffUsageTracking.TabIndex = 9
        Me.chkTurnOffUsageTracking.Text = "Turn Off Usage Tracking"
        Me.chkTurnOffUsageTracking.UseVisualStyleBackColor = False
        '
        'TurnOFFCheckBox
        '
        Me.TurnOFFCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.TurnOFFCheckBox.Location = New System.Drawing.Point(38, 195)
        Me.TurnOFFCheckBox.Name = "TurnOFFCheckBox"
        Me.TurnOFFCheckBox.Size = New System.Drawing.Size(360, 18)
        Me.TurnOFFCheckBox.TabIndex = 9
        Me.TurnOFFCheckBox.Text = "Turn Off Confirmation Sounds"
        Me.TurnOFFCheckBox.UseVisualStyleBackColor = False
        '
        'chkAutoStartTimer
        '
        Me.chkAutoStartTimer.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoStartTimer.Location = New System.Drawing.Point(38, 157)
        Me.chkAutoStartTimer.Name = "chkAutoStartTimer"
        Me.chkAutoStartTimer.Size = New System.Drawing.Size(360, 18)
        Me.chkAutoStartTimer.TabIndex = 8
        Me.chkAutoStartTimer.Text = "Auto Start Timer on Opening the Timer Screen"
        Me.chkAutoStartTimer.UseVisualStyleBackColor = False
        '
        'chkLanchTC
        '
        Me.chkLanchTC.BackColor = System.Drawing.Color.Transparent
        Me.chkLanchTC.Checked = True
        Me.chkLanchTC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLanchTC.Location = New System.Drawing.Point(38, 138)
        Me.chkLanchTC.Name = "chkLanchTC"
        Me.chkLanchTC.Size = New System.Drawing.Size(360, 18)
        Me.chkLanchTC.TabIndex = 7
        Me.chkLanchTC.Text = "Launch Timer Control "
        Me.chkLanchTC.UseVisualStyleBackColor = False
        '
        'ChkHideExpBar
        '
        Me.ChkHideExpBar.BackColor = System.Drawing.Color.Transparent
        Me.ChkHideExpBar.Location = New System.Drawing.Point(38, 119)
        Me.ChkHideExpBar.Name = "ChkHideExpBar"
        Me.ChkHideExpBar.Size = New System.Drawing.Size(360, 18)
        Me.ChkHideExpBar.TabIndex = 6
        Me.ChkHideExpBar.Text = "Hide Sidebar"
        Me.ChkHideExpBar.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(70, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(400, 2)
        Me.Label13.TabIndex = 31
        '
        'chkAutoMatch
        '
        Me.chkAutoMatch.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoMatch.Location = New System.Drawing.Point(38, 176)
        Me.chkAutoMatch.Name = "chkAutoMatch"
        Me.chkAutoMatch.Size = New System.Drawing.Size(360, 18)
        Me.chkAutoMatch.TabIndex = 5
        Me.chkAutoMatch.Text = "Turn Off Auto Match for Simple Lists"
        Me.chkAutoMatch.UseVisualStyleBackColor = False
        '
        'chkQBDelete
        '
        Me.chkQBDelete.BackColor = System.Drawing.Color.Transparent
        Me.chkQBDelete.Location = New System.Drawing.Point(38, 100)
        Me.chkQBDelete.Name = "chkQBDelete"
        Me.chkQBDelete.Size = New System.Drawing.Size(441, 18)
        Me.chkQBDelete.TabIndex = 4
        Me.chkQBDelete.Text = "Delete the Record in QuickBooks When a Record is Deleted in BillQuick"
        Me.chkQBDelete.UseVisualStyleBackColor = False
        '
        'CheckNavOnOff
        '
        Me.CheckNavOnOff.BackColor = System.Drawing.Color.Transparent
        Me.CheckNavOnOff.Location = New System.Drawing.Point(254, 34)
        Me.CheckNavOnOff.Name = "CheckNavOnOff"
        Me.CheckNavOnOff.Size = New System.Drawing.Size(88, 16)
        Me.CheckNavOnOff.TabIndex = 2
        Me.CheckNavOnOff.Text = "Navigator"
        Me.CheckNavOnOff.UseVisualStyleBackColor = False
        '
        'CheckAutoUpd
        '
        Me.CheckAutoUpd.BackColor = System.Drawing.Color.Transparent
        Me.CheckAutoUpd.Location = New System.Drawing.Point(254, 58)
        Me.CheckAutoUpd.Name = "CheckAutoUpd"
        Me.CheckAutoUpd.Size = New System.Drawing.Size(88, 18)
        Me.CheckAutoUpd.TabIndex = 3
        Me.CheckAutoUpd.Text = "AutoUpdate"
        Me.CheckAutoUpd.UseVisualStyleBackColor = False
        '
        'Label45
        '
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Location = New System.Drawing.Point(285, 18)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(88, 2)
        Me.Label45.TabIndex = 25
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label44.Location = New System.Drawing.Point(230, 10)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(72, 16)
        Me.Label44.TabIndex = 24
        Me.Label44.Text = "Turn Off:"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSkipExitWarn
        '
        Me.chkSkipExitWarn.BackColor = System.Drawing.Color.Transparent
        Me.chkSkipExitWarn.Location = New System.Drawing.Point(38, 34)
        Me.chkSkipExitWarn.Name = "chkSkipExitWarn"
        Me.chkSkipExitWarn.Size = New System.Drawing.Size(144, 18)
        Me.chkSkipExitWarn.TabIndex = 0
        Me.chkSkipExitWarn.Text = "Skip warning upon Exit"
        Me.chkSkipExitWarn.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(83, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(80, 2)
        Me.Label30.TabIndex = 8
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label31.Location = New System.Drawing.Point(10, 10)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(79, 16)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = "Startup/Exit:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkStartReminder
        '
        Me.chkStartReminder.BackColor = System.Drawing.Color.Transparent
        Me.chkStartReminder.Location = New System.Drawing.Point(38, 58)
        Me.chkStartReminder.Name = "chkStartReminder"
        Me.chkStartReminder.Size = New System.Drawing.Size(160, 18)
        Me.chkStartReminder.TabIndex = 1
        Me.chkStartReminder.Text = "Load Reminder on Startup"
        Me.chkStartReminder.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraTabPageControl1_Fill_Panel)
        Me.UltraTabPageControl1.Controls.Add(Me._UltraTabPageControl1_Toolbars_Dock_Area_Left)
        Me.UltraTabPageControl1.Controls.Add(Me._UltraTabPageControl1_Toolbars_Dock_Area_Right)
        Me.UltraTabPageControl1.Controls.Add(Me._UltraTabPageControl1_Toolbars_Dock_Area_Top)
        Me.UltraTabPageControl1.Controls.Add(Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(485, 327)
        '
        'UltraTabPageControl1_Fill_Panel
        '
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label37)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label36)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.cmbCodeList2)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.btnCreate)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.txtCustInvLoc)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label40)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.btnCILFiles)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label39)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.cmdAutoUpdate)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.txtAutoUpdate)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label28)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label29)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label24)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label26)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.txtLocRptFiles)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label27)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.cmdRptDesigner)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.cmdPDFFolder)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.cmdRptFiles)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.txtLocRptDesign)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.txtAutoFolder)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label70)
        Me.UltraTabPageControl1_Fill_Panel.Controls.Add(Me.Label25)
        Me.UltraTabPageControl1_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UltraTabPageControl1_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabPageControl1_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl1_Fill_Panel.Name = "UltraTabPageControl1_Fill_Panel"
        Me.UltraTabPageControl1_Fill_Panel.Size = New System.Drawing.Size(485, 327)
        Me.UltraTabPageControl1_Fill_Panel.TabIndex = 0
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(169, 241)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(295, 2)
        Me.Label37.TabIndex = 63
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(374, 269)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(88, 14)
        Me.Label36.TabIndex = 62
        Me.Label36.Text = "Available Fields:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCodeList2
        '
        Me.cmbCodeList2.CausesValidation = False
        Me.cmbCodeList2.Location = New System.Drawing.Point(368, 286)
        Me.cmbCodeList2.Name = "cmbCodeList2"
        Me.cmbCodeList2.Size = New System.Drawing.Size(112, 21)
        Me.cmbCodeList2.TabIndex = 11
        Me.cmbCodeList2.Text = "Select . . ."
        '
        'btnCreate
        '
        Me.btnCreate.BackColor = System.Drawing.Color.Transparent
        Me.btnCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreate.Image = CType(resources.GetObject("btnCreate.Image"), System.Drawing.Image)
        Me.btnCreate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCreate.Location = New System.Drawing.Point(379, 134)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(71, 24)
        Me.btnCreate.TabIndex = 6
        Me.btnCreate.Text = "&Create"
        Me.btnCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCreate.UseVisualStyleBackColor = False
        '
        'txtCustInvLoc
        '
        Me.txtCustInvLoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustInvLoc.Location = New System.Drawing.Point(32, 136)
        Me.txtCustInvLoc.Name = "txtCustInvLoc"
        Me.txtCustInvLoc.Size = New System.Drawing.Size(308, 20)
        Me.txtCustInvLoc.TabIndex = 4
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(32, 120)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(344, 16)
        Me.Label40.TabIndex = 60
        Me.Label40.Text = "Location of Invoice Templates :"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCILFiles
        '
        Me.btnCILFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnCILFiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCILFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCILFiles.Image = CType(resources.GetObject("btnCILFiles.Image"), System.Drawing.Image)
        Me.btnCILFiles.Location = New System.Drawing.Point(345, 136)
        Me.btnCILFiles.Name = "btnCILFiles"
        Me.btnCILFiles.Size = New System.Drawing.Size(28, 20)
        Me.btnCILFiles.TabIndex = 5
        Me.btnCILFiles.UseVisualStyleBackColor = False
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(34, 184)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(360, 16)
        Me.Label39.TabIndex = 57
        Me.Label39.Text = "Location of Automatic Update Files:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAutoUpdate
        '
        Me.cmdAutoUpdate.BackColor = System.Drawing.Color.Transparent
        Me.cmdAutoUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAutoUpdate.Image = CType(resources.GetObject("cmdAutoUpdate.Image"), System.Drawing.Image)
        Me.cmdAutoUpdate.Location = New System.Drawing.Point(345, 200)
        Me.cmdAutoUpdate.Name = "cmdAutoUpdate"
        Me.cmdAutoUpdate.Size = New System.Drawing.Size(28, 20)
        Me.cmdAutoUpdate.TabIndex = 8
        Me.cmdAutoUpdate.UseVisualStyleBackColor = False
        '
        'txtAutoUpdate
        '
        Me.txtAutoUpdate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoUpdate.Location = New System.Drawing.Point(34, 200)
        Me.txtAutoUpdate.Name = "txtAutoUpdate"
        Me.txtAutoUpdate.Size = New System.Drawing.Size(306, 20)
        Me.txtAutoUpdate.TabIndex = 7
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label28.Location = New System.Drawing.Point(8, 168)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 16)
        Me.Label28.TabIndex = 53
        Me.Label28.Text = "Auto Update:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(72, 176)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(390, 2)
        Me.Label29.TabIndex = 54
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label24.Location = New System.Drawing.Point(8, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 16)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "Reports:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(32, 80)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(344, 16)
        Me.Label26.TabIndex = 41
        Me.Label26.Text = "Location of Report Designer:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLocRptFiles
        '
        Me.txtLocRptFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocRptFiles.Location = New System.Drawing.Point(32, 56)
        Me.txtLocRptFiles.Name = "txtLocRptFiles"
        Me.txtLocRptFiles.Size = New System.Drawing.Size(308, 20)
        Me.txtLocRptFiles.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(32, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(344, 16)
        Me.Label27.TabIndex = 38
        Me.Label27.Text = "Location of Report Files:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRptDesigner
        '
        Me.cmdRptDesigner.BackColor = System.Drawing.Color.Transparent
        Me.cmdRptDesigner.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRptDesigner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRptDesigner.Image = CType(resources.GetObject("cmdRptDesigner.Image"), System.Drawing.Image)
        Me.cmdRptDesigner.Location = New System.Drawing.Point(345, 96)
        Me.cmdRptDesigner.Name = "cmdRptDesigner"
        Me.cmdRptDesigner.Size = New System.Drawing.Size(28, 20)
        Me.cmdRptDesigner.TabIndex = 3
        Me.cmdRptDesigner.UseVisualStyleBackColor = False
        '
        'cmdPDFFolder
        '
        Me.cmdPDFFolder.BackColor = System.Drawing.Color.Transparent
        Me.cmdPDFFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPDFFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPDFFolder.Image = CType(resources.GetObject("cmdPDFFolder.Image"), System.Drawing.Image)
        Me.cmdPDFFolder.Location = New System.Drawing.Point(345, 260)
        Me.cmdPDFFolder.Name = "cmdPDFFolder"
        Me.cmdPDFFolder.Size = New System.Drawing.Size(28, 20)
        Me.cmdPDFFolder.TabIndex = 10
        Me.ToolTipPref.SetToolTip(Me.cmdPDFFolder, "Select a Folder")
        Me.cmdPDFFolder.UseVisualStyleBackColor = False
        '
        'cmdRptFiles
        '
        Me.cmdRptFiles.BackColor = System.Drawing.Color.Transparent
        Me.cmdRptFiles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRptFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRptFiles.Image = CType(resources.GetObject("cmdRptFiles.Image"), System.Drawing.Image)
        Me.cmdRptFiles.Location = New System.Drawing.Point(345, 56)
        Me.cmdRptFiles.Name = "cmdRptFiles"
        Me.cmdRptFiles.Size = New System.Drawing.Size(28, 20)
        Me.cmdRptFiles.TabIndex = 1
        Me.cmdRptFiles.UseVisualStyleBackColor = False
        '
        'txtLocRptDesign
        '
        Me.txtLocRptDesign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocRptDesign.Location = New System.Drawing.Point(32, 96)
        Me.txtLocRptDesign.Name = "txtLocRptDesign"
        Me.txtLocRptDesign.Size = New System.Drawing.Size(308, 20)
        Me.txtLocRptDesign.TabIndex = 2
        '
        'txtAutoFolder
        '
        Me.txtAutoFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoFolder.Location = New System.Drawing.Point(34, 259)
        Me.txtAutoFolder.Multiline = True
        Me.txtAutoFolder.Name = "txtAutoFolder"
        Me.txtAutoFolder.Size = New System.Drawing.Size(306, 48)
        Me.txtAutoFolder.TabIndex = 9
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label70.Location = New System.Drawing.Point(8, 232)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(176, 16)
        Me.Label70.TabIndex = 48
        Me.Label70.Tag = ""
        Me.Label70.Text = "Location of Folders for PDF Files:"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(48, 32)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(410, 2)
        Me.Label25.TabIndex = 37
        '
        '_UltraTabPageControl1_Toolbars_Dock_Area_Left
        '
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.Name = "_UltraTabPageControl1_Toolbars_Dock_Area_Left"
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 327)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MnuPref
        '
        'MnuPref
        '
        Me.MnuPref.DesignerFlags = 1
        Me.MnuPref.DockWithinContainer = Me.UltraTabPageControl1
        Me.MnuPref.ShowFullMenusDelay = 500
        Me.MnuPref.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        PopupMenuTool1.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar1.Text = "MnuPref"
        UltraToolbar1.Visible = False
        Me.MnuPref.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool2.SharedProps.Caption = "MnupPref"
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool10, ButtonTool11, ButtonTool12})
        Appearance.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance
        ButtonTool3.SharedProps.Caption = "&Help"
        ButtonTool3.SharedProps.Visible = False
        Appearance17.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool4.SharedProps.Caption = "Res&tore"
        Appearance18.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool5.SharedProps.Caption = "&Save"
        Appearance19.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool6.SharedProps.Caption = "&Close"
        Me.MnuPref.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        '
        '_UltraTabPageControl1_Toolbars_Dock_Area_Right
        '
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(485, 0)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.Name = "_UltraTabPageControl1_Toolbars_Dock_Area_Right"
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 327)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MnuPref
        '
        '_UltraTabPageControl1_Toolbars_Dock_Area_Top
        '
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.Name = "_UltraTabPageControl1_Toolbars_Dock_Area_Top"
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(485, 0)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MnuPref
        '
        '_UltraTabPageControl1_Toolbars_Dock_Area_Bottom
        '
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 327)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.Name = "_UltraTabPageControl1_Toolbars_Dock_Area_Bottom"
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(485, 0)
        Me._UltraTabPageControl1_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MnuPref
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.BackColorInternal = System.Drawing.Color.Transparent
        Me.TabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.TabControl1.Location = New System.Drawing.Point(213, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabControl1.Size = New System.Drawing.Size(487, 350)
        Me.TabControl1.TabIndex = 19
        Me.TabControl1.TabLayoutStyle = CType(1, Infragistics.Win.UltraWinTabs.TabLayoutStyle)
        UltraTab1.Key = "Display1"
        UltraTab1.TabPage = Me.TabPage1
        UltraTab1.Text = "Grid Appearance"
        UltraTab2.Key = "Display2"
        UltraTab2.TabPage = Me.TabPage4
        UltraTab2.Text = "Dropdown Appearance"
        UltraTab3.Key = "Other "
        UltraTab3.TabPage = Me.TabPage2
        UltraTab3.Text = "Format"
        UltraTab4.Key = "Other 2 "
        UltraTab4.TabPage = Me.TabPage3
        UltraTab4.Text = "Options"
        UltraTab5.Key = "Locations"
        UltraTab5.TabPage = Me.UltraTabPageControl1
        UltraTab5.Text = "Folders"
        Me.TabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5})
        Me.TabControl1.ViewStyle = CType(4, Infragistics.Win.UltraWinTabControl.ViewStyle)
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(485, 327)
        '
        'frmPrefrences_Fill_Panel
        '
        Me.frmPrefrences_Fill_Panel.BackColor = System.Drawing.Color.AliceBlue
        Me.frmPrefrences_Fill_Panel.Controls.Add(Me.TreeUP)
        Me.frmPrefrences_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmPrefrences_Fill_Panel.Controls.Add(Me.TabControl1)
        Me.frmPrefrences_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmPrefrences_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmPrefrences_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmPrefrences_Fill_Panel.Name = "frmPrefrences_Fill_Panel"
        Me.frmPrefrences_Fill_Panel.Size = New System.Drawing.Size(703, 360)
        Me.frmPrefrences_Fill_Panel.TabIndex = 0
        '
        'TreeUP
        '
        Me.TreeUP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance20.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TreeUP.Appearance = Appearance20
        Me.TreeUP.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TreeUP.Location = New System.Drawing.Point(2, 28)
        Me.TreeUP.Name = "TreeUP"
        Me.TreeUP.NodeConnectorColor = System.Drawing.SystemColors.ControlDark
        Node1.Key = "rnGrid"
        Node2.Key = "kActivity"
        Node2.Text = "Activity"
        Node3.Key = "kBilRev"
        Node3.Text = "Billing Review"
        Node4.Key = "kBilSch"
        Node4.Text = "Billing Schedule"
        Node5.Key = "kBudget"
        Node5.Text = "Budget"
        Node6.Key = "kClient"
        Node6.Text = "Client"
        Node7.Key = "kCliCont"
        Node7.Text = "Client Contact"
        Node8.Key = "kCreditMemo"
        Node8.Text = "Credit Memo"
        Node9.Key = "kCurMgr"
        Node9.Text = "Currency Manager"
        Node10.Key = "kDocMgmt"
        Node10.Text = "Document Management"
        Node11.Key = "kEmp"
        Node11.Text = "Employee"
        Node12.Key = "kEstimate"
        Node12.Text = "Estimate"
        Node13.Key = "kExpense"
        Node13.Text = "Expense"
        Node14.Key = "kExpFeeSch"
        Node14.Text = "Expense Fee Schedule"
        Node15.Key = "kExpenseLog"
        Node15.Text = "Expense Log"
        Node16.Key = "kFind"
        Node16.Text = "Find"
        Node17.Key = "kGrouping"
        Node17.Text = "Grouping"
        Node18.Key = "kInvoiceReview"
        Node18.Text = "Invoice Review"
        Node19.Key = "kLogViewer"
        Node19.Text = "Log Viewer"
        Node20.Key = "kManInvoice"
        Node20.Text = "Manual Invoice"
        Node21.Key = "kPayment"
        Node21.Text = "Payment"
        Node22.Key = "kProject"
        Node22.Text = "Project"
        Node23.Key = "kProjectControl"
        Node23.Text = "Project Control"
        Node24.Key = "kReport"
        Node24.Text = "Report"
        Node25.Key = "kServiceFeeSchedule"
        Node25.Text = "Service Fee Schedule"
        Node26.Key = "kTerms"
        Node26.Text = "Terms"
        Node27.Key = "kTimeEntry"
        Node27.Text = "Time Entry"
        Node28.Key = "kTimeEntryWeekly"
        Node28.Text = "Time Entry Weekly"
        Node29.Key = "kTimer"
        Node29.Text = "Timer"
        Node30.Key = "kVendor"
        Node30.Text = "Vendor"
        Node1.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {Node2, Node3, Node4, Node5, Node6, Node7, Node8, Node9, Node10, Node11, Node12, Node13, Node14, Node15, Node16, Node17, Node18, Node19, Node20, Node21, Node22, Node23, Node24, Node25, Node26, Node27, Node28, Node29, Node30})
        Node1.Text = "Grid Appearance"
        Node31.Key = "rnDD"
        Node32.Key = "kDDBillingReview"
        Node32.Text = "Billing Review"
        Node33.Key = "kDDBillingSchedule"
        Node33.Text = "Billing Schedule"
        Node34.Key = "kDDBudget"
        Node34.Text = "Budget"
        Node35.Key = "kDDClient"
        Node35.Text = "Client"
        Node36.Key = "kDDCreditMemo"
        Node36.Text = "Credit Memo"
        Node37.Key = "kDDEmployee"
        Node37.Text = "Employee"
        Node38.Key = "kDDEstimate"
        Node38.Text = "Estimate"
        Node39.Key = "kDDExpenseFeeSchedule"
        Node39.Text = "Expense Fee Schedule"
        Node40.Key = "kDDExpenseLog"
        Node40.Text = "Expense Log"
        Node41.Key = "kDDFind"
        Node41.Text = "Find"
        Node42.Key = "kDDGrouping"
        Node42.Text = "Grouping"
        Node43.Key = "kDDInvoiceReview"
        Node43.Text = "Invoice Review"
        Node44.Key = "kManualInvoice"
        Node44.Text = "Manual Invoice"
        Node45.Key = "kDDPayment"
        Node45.Text = "Payment"
        Node46.Key = "kDDProject"
        Node46.Text = "Project"
        Node47.Key = "kDDProjectControl"
        Node47.Text = "Project Control"
        Node48.Key = "kDDReports"
        Node48.Text = "Reports"
        Node49.Key = "kDDServiceFeeSchedule"
        Node49.Text = "Service Fee Schedule"
        Node50.Key = "kDDTimeEntry"
        Node50.Text = "Time Entry"
        Node51.Key = "kDDTimeEntryWeekly"
        Node51.Text = "Time Entry Weekly"
        Node52.Key = "kDDTimer"
        Node52.Text = "Timer"
        Node53.Key = "kDDVendor"
        Node53.Text = "Vendor"
        Node31.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {Node32, Node33, Node34, Node35, Node36, Node37, Node38, Node39, Node40, Node41, Node42, Node43, Node44, Node45, Node46, Node47, Node48, Node49, Node50, Node51, Node52, Node53})
        Node31.Text = "Dropdown Appearance"
        Node54.Key = "rnFormat"
        Node54.Text = "Format"
        Node55.Key = "rnOption"
        Node55.Text = "Option"
        Node56.Key = "rnFolder"
        Node56.Text = "Folder"
        Me.TreeUP.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {Node1, Node31, Node54, Node55, Node56})
        Appearance21.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance21.BackColor2 = System.Drawing.Color.Gold
        Appearance21.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Override2.ActiveNodeAppearance = Appearance21
        Appearance22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Override2.SelectedNodeAppearance = Appearance22
        Me.TreeUP.Override = Override2
        Me.TreeUP.Size = New System.Drawing.Size(208, 328)
        Me.TreeUP.TabIndex = 31
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(618, 7)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(77, 18)
        Me.lnkHelp.TabIndex = 30
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem4, Me.MenuItem8})
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Text = "Get Started in BillQuick"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "Download Updates"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "Use Grids"
        '
        '_frmPrefrences_Toolbars_Dock_Area_Left
        '
        Me._frmPrefrences_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPrefrences_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPrefrences_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPrefrences_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPrefrences_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmPrefrences_Toolbars_Dock_Area_Left.Name = "_frmPrefrences_Toolbars_Dock_Area_Left"
        Me._frmPrefrences_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 360)
        Me._frmPrefrences_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        UltraToolbar19.DockedColumn = 0
        UltraToolbar19.DockedRow = 0
        UltraToolbar19.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        UltraToolbar19.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool13, ButtonTool14, ButtonTool15})
        UltraToolbar19.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar19.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar19.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar19.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar19.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar19.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar19.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar19})
        Me.TB.ToolbarSettings.ToolDisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance23.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool16.SharedProps.Caption = "&Help"
        ButtonTool16.SharedProps.Category = "Buttons"
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance24.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool17.SharedProps.Caption = "&Save"
        ButtonTool17.SharedProps.Category = "Buttons"
        ButtonTool17.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance25.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool18.SharedProps.Caption = "&Restore"
        ButtonTool18.SharedProps.Category = "Buttons"
        ButtonTool18.SharedProps.ToolTipText = "Reset Settings to Default"
        Appearance26.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool19.SharedProps.Caption = "&Close"
        ButtonTool19.SharedProps.Category = "Buttons"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19})
        '
        '_frmPrefrences_Toolbars_Dock_Area_Right
        '
        Me._frmPrefrences_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPrefrences_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPrefrences_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPrefrences_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPrefrences_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(703, 50)
        Me._frmPrefrences_Toolbars_Dock_Area_Right.Name = "_frmPrefrences_Toolbars_Dock_Area_Right"
        Me._frmPrefrences_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 360)
        Me._frmPrefrences_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmPrefrences_Toolbars_Dock_Area_Top
        '
        Me._frmPrefrences_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPrefrences_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPrefrences_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPrefrences_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPrefrences_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPrefrences_Toolbars_Dock_Area_Top.Name = "_frmPrefrences_Toolbars_Dock_Area_Top"
        Me._frmPrefrences_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(703, 50)
        Me._frmPrefrences_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmPrefrences_Toolbars_Dock_Area_Bottom
        '
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 410)
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.Name = "_frmPrefrences_Toolbars_Dock_Area_Bottom"
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(703, 0)
        Me._frmPrefrences_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmPrefrences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(703, 410)
        Me.MnuPref.SetContextMenuUltra(Me, "MnupPref")
        Me.Controls.Add(Me.frmPrefrences_Fill_Panel)
        Me.Controls.Add(Me._frmPrefrences_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPrefrences_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPrefrences_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPrefrences_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(709, 442)
        Me.Name = "frmPrefrences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Preferences"
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gridSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.gridSample1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1_Fill_Panel.ResumeLayout(False)
        Me.UltraTabPageControl1_Fill_Panel.PerformLayout()
        CType(Me.MnuPref, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.frmPrefrences_Fill_Panel.ResumeLayout(False)
        CType(Me.TreeUP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
