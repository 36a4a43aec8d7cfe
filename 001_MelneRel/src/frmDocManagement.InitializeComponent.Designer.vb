Partial Class frmDocManagement
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocManagement))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("ToolBar")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ViewMenu")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnBack")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnBack")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ViewMenu")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewLargeIcons")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewSmallIcons")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewList")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewDetails")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRefresh")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuNew")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewLargeIcons")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewSmallIcons")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewList")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuViewDetails")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRefresh")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ActionMenu")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpen")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPrint")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRename")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDelete")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCopy")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuOpen")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuPrint")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuRename")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuDelete")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("mnuNew")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewFolder")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuNewFolder")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("mnuCopy")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("ToolBar")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("ToolBar")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnClear")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnApply")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnClear")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnApply")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kACFolders", "")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreate")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewEmail")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreate")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kViewEmail")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kExpand", "")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kACFolders", "")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar5 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpTC")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreate")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmails")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopupMenuTool1")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreate")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmails")
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.MailGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.chkAFCMail = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFromAddress = New System.Windows.Forms.TextBox
        Me.MailGridO = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.chkAFCMailO = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cmdProjectFolder = New System.Windows.Forms.Button
        Me.cmdClientFolder = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblProjectFolder = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblClientFolder = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbCodeList2 = New System.Windows.Forms.ComboBox
        Me.cmbCodeList1 = New System.Windows.Forms.ComboBox
        Me.txtAutoFolder2 = New System.Windows.Forms.TextBox
        Me.txtAutoFolder = New System.Windows.Forms.TextBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ExplorerView = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ViewMenu = New System.Windows.Forms.ContextMenu
        Me.mnuViewLargeIcons = New System.Windows.Forms.MenuItem
        Me.mnuViewSmallIcons = New System.Windows.Forms.MenuItem
        Me.mnuViewList = New System.Windows.Forms.MenuItem
        Me.mnuViewDetails = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuFolder = New System.Windows.Forms.MenuItem
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.DocToolBar = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.TabControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me._Panel1_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tbfilterSet = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Panel1_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Panel1_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Panel1_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.gridClientID = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridState = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridCity = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridCG = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridZip = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.dateClientSince2 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateClientSince = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.chkClient = New System.Windows.Forms.CheckBox
        Me.chkActiveOnly = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdClientIDShow = New System.Windows.Forms.Button
        Me.cmdCGShow = New System.Windows.Forms.Button
        Me.chkCity = New System.Windows.Forms.CheckBox
        Me.cmdZipShow = New System.Windows.Forms.Button
        Me.chkClientSince = New System.Windows.Forms.CheckBox
        Me.cmdCityShow = New System.Windows.Forms.Button
        Me.chkZip = New System.Windows.Forms.CheckBox
        Me.cmdStateShow = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.chkState = New System.Windows.Forms.CheckBox
        Me.txtCitySel = New System.Windows.Forms.TextBox
        Me.txtCGSel = New System.Windows.Forms.TextBox
        Me.txtClientIDSel = New System.Windows.Forms.TextBox
        Me.txtZipShow = New System.Windows.Forms.TextBox
        Me.txtStateSel = New System.Windows.Forms.TextBox
        Me.chkGroup = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabPageControl7_Fill_Panel = New System.Windows.Forms.Panel
        Me.trvFolders = New Infragistics.Win.UltraWinTree.UltraTree
        Me.chkLocal = New System.Windows.Forms.CheckBox
        Me.Label111 = New System.Windows.Forms.Label
        Me.Label94 = New System.Windows.Forms.Label
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.utbSettings = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.gridDoc = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.TabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipDoc = New System.Windows.Forms.ToolTip(Me.components)
        Me.cb1 = New System.Windows.Forms.ComboBox
        Me.Explorer1 = New ExplorerLib.Explorer
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmDocManagement_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmDocManagement_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmDocManagement_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmDocManagement_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.MenuItem101 = New System.Windows.Forms.MenuItem
        Me.MenuItem102 = New System.Windows.Forms.MenuItem
        Me.MenuItem106 = New System.Windows.Forms.MenuItem
        Me.MenuItem103 = New System.Windows.Forms.MenuItem
        Me.MenuItem104 = New System.Windows.Forms.MenuItem
        Me.MenuItem105 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.TBContext = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.MailGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.MailGridO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.DocToolBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tbfilterSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridClientID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridZip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateClientSince2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateClientSince, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.UltraTabPageControl7_Fill_Panel.SuspendLayout()
        CType(Me.trvFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utbSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmDocManagement_Fill_Panel.SuspendLayout()
        CType(Me.TBContext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.MailGrid)
        Me.UltraTabPageControl5.Controls.Add(Me.chkAFCMail)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(1, 1)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(378, 411)
        '
        'MailGrid
        '
        Me.MailGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MailGrid.Cursor = System.Windows.Forms.Cursors.Default
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.BackwardDiagonal
        Me.MailGrid.DisplayLayout.Appearance = Appearance1
        Me.MailGrid.Enabled = False
        Me.MailGrid.Location = New System.Drawing.Point(0, 0)
        Me.MailGrid.Name = "MailGrid"
        Me.MailGrid.Size = New System.Drawing.Size(375, 384)
        Me.MailGrid.TabIndex = 4
        '
        'chkAFCMail
        '
        Me.chkAFCMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAFCMail.BackColor = System.Drawing.Color.Transparent
        Me.chkAFCMail.Location = New System.Drawing.Point(2, 391)
        Me.chkAFCMail.Name = "chkAFCMail"
        Me.chkAFCMail.Size = New System.Drawing.Size(50, 16)
        Me.chkAFCMail.TabIndex = 13
        Me.chkAFCMail.Text = "AFC"
        Me.chkAFCMail.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.Label1)
        Me.UltraTabPageControl6.Controls.Add(Me.txtFromAddress)
        Me.UltraTabPageControl6.Controls.Add(Me.MailGridO)
        Me.UltraTabPageControl6.Controls.Add(Me.chkAFCMailO)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(378, 411)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(83, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "From Address:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFromAddress
        '
        Me.txtFromAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFromAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFromAddress.Location = New System.Drawing.Point(176, 386)
        Me.txtFromAddress.Name = "txtFromAddress"
        Me.txtFromAddress.Size = New System.Drawing.Size(190, 20)
        Me.txtFromAddress.TabIndex = 16
        '
        'MailGridO
        '
        Me.MailGridO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MailGridO.Cursor = System.Windows.Forms.Cursors.Default
        Me.MailGridO.Enabled = False
        Me.MailGridO.Location = New System.Drawing.Point(0, 0)
        Me.MailGridO.Name = "MailGridO"
        Me.MailGridO.Size = New System.Drawing.Size(372, 379)
        Me.MailGridO.TabIndex = 14
        '
        'chkAFCMailO
        '
        Me.chkAFCMailO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAFCMailO.BackColor = System.Drawing.Color.Transparent
        Me.chkAFCMailO.Location = New System.Drawing.Point(2, 386)
        Me.chkAFCMailO.Name = "chkAFCMailO"
        Me.chkAFCMailO.Size = New System.Drawing.Size(50, 15)
        Me.chkAFCMailO.TabIndex = 15
        Me.chkAFCMailO.Text = "AFC"
        Me.chkAFCMailO.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.cmdProjectFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdClientFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.Label9)
        Me.UltraTabPageControl1.Controls.Add(Me.lblProjectFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.Label8)
        Me.UltraTabPageControl1.Controls.Add(Me.Label6)
        Me.UltraTabPageControl1.Controls.Add(Me.lblClientFolder)
        Me.UltraTabPageControl1.Controls.Add(Me.Label4)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbCodeList2)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbCodeList1)
        Me.UltraTabPageControl1.Controls.Add(Me.txtAutoFolder2)
        Me.UltraTabPageControl1.Controls.Add(Me.txtAutoFolder)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(384, 441)
        '
        'cmdProjectFolder
        '
        Me.cmdProjectFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdProjectFolder.BackColor = System.Drawing.Color.Transparent
        Me.cmdProjectFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdProjectFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProjectFolder.Image = CType(resources.GetObject("cmdProjectFolder.Image"), System.Drawing.Image)
        Me.cmdProjectFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProjectFolder.Location = New System.Drawing.Point(18, 357)
        Me.cmdProjectFolder.Name = "cmdProjectFolder"
        Me.cmdProjectFolder.Size = New System.Drawing.Size(70, 20)
        Me.cmdProjectFolder.TabIndex = 56
        Me.cmdProjectFolder.Tag = "Project"
        Me.cmdProjectFolder.Text = "Folder.."
        Me.cmdProjectFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipDoc.SetToolTip(Me.cmdProjectFolder, "Click to Select a Folder")
        Me.cmdProjectFolder.UseVisualStyleBackColor = False
        '
        'cmdClientFolder
        '
        Me.cmdClientFolder.BackColor = System.Drawing.Color.Transparent
        Me.cmdClientFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClientFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClientFolder.Image = CType(resources.GetObject("cmdClientFolder.Image"), System.Drawing.Image)
        Me.cmdClientFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClientFolder.Location = New System.Drawing.Point(18, 160)
        Me.cmdClientFolder.Name = "cmdClientFolder"
        Me.cmdClientFolder.Size = New System.Drawing.Size(70, 20)
        Me.cmdClientFolder.TabIndex = 55
        Me.cmdClientFolder.Tag = "Client"
        Me.cmdClientFolder.Text = "Folder.."
        Me.cmdClientFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipDoc.SetToolTip(Me.cmdClientFolder, "Click to Select a Folder")
        Me.cmdClientFolder.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(156, 230)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(200, 2)
        Me.Label9.TabIndex = 53
        '
        'lblProjectFolder
        '
        Me.lblProjectFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblProjectFolder.Location = New System.Drawing.Point(6, 224)
        Me.lblProjectFolder.Name = "lblProjectFolder"
        Me.lblProjectFolder.Size = New System.Drawing.Size(158, 14)
        Me.lblProjectFolder.TabIndex = 52
        Me.lblProjectFolder.Text = "Project Folder Structure:"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(106, 361)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 14)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Available Fields:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(155, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(200, 2)
        Me.Label6.TabIndex = 50
        '
        'lblClientFolder
        '
        Me.lblClientFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblClientFolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblClientFolder.Location = New System.Drawing.Point(8, 28)
        Me.lblClientFolder.Name = "lblClientFolder"
        Me.lblClientFolder.Size = New System.Drawing.Size(144, 14)
        Me.lblClientFolder.TabIndex = 33
        Me.lblClientFolder.Text = "Client Folder Structure:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(116, 163)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 14)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Available Fields:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCodeList2
        '
        Me.cmbCodeList2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCodeList2.CausesValidation = False
        Me.cmbCodeList2.Location = New System.Drawing.Point(212, 357)
        Me.cmbCodeList2.Name = "cmbCodeList2"
        Me.cmbCodeList2.Size = New System.Drawing.Size(158, 21)
        Me.cmbCodeList2.TabIndex = 31
        Me.cmbCodeList2.Text = "Select . . ."
        '
        'cmbCodeList1
        '
        Me.cmbCodeList1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCodeList1.CausesValidation = False
        Me.cmbCodeList1.Location = New System.Drawing.Point(212, 160)
        Me.cmbCodeList1.Name = "cmbCodeList1"
        Me.cmbCodeList1.Size = New System.Drawing.Size(158, 21)
        Me.cmbCodeList1.TabIndex = 30
        Me.cmbCodeList1.Text = "Select . . ."
        '
        'txtAutoFolder2
        '
        Me.txtAutoFolder2.AcceptsReturn = True
        Me.txtAutoFolder2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAutoFolder2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAutoFolder2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoFolder2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAutoFolder2.Location = New System.Drawing.Point(18, 245)
        Me.txtAutoFolder2.Multiline = True
        Me.txtAutoFolder2.Name = "txtAutoFolder2"
        Me.txtAutoFolder2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAutoFolder2.Size = New System.Drawing.Size(352, 99)
        Me.txtAutoFolder2.TabIndex = 28
        '
        'txtAutoFolder
        '
        Me.txtAutoFolder.AcceptsReturn = True
        Me.txtAutoFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAutoFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtAutoFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAutoFolder.Location = New System.Drawing.Point(18, 48)
        Me.txtAutoFolder.Multiline = True
        Me.txtAutoFolder.Name = "txtAutoFolder"
        Me.txtAutoFolder.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAutoFolder.Size = New System.Drawing.Size(352, 102)
        Me.txtAutoFolder.TabIndex = 25
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.ExplorerView)
        Me.UltraTabPageControl2.Controls.Add(Me._UltraTabPageControl2_Toolbars_Dock_Area_Left)
        Me.UltraTabPageControl2.Controls.Add(Me._UltraTabPageControl2_Toolbars_Dock_Area_Right)
        Me.UltraTabPageControl2.Controls.Add(Me._UltraTabPageControl2_Toolbars_Dock_Area_Top)
        Me.UltraTabPageControl2.Controls.Add(Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(384, 441)
        '
        'ExplorerView
        '
        Me.ExplorerView.AllowColumnReorder = True
        Me.ExplorerView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExplorerView.BackColor = System.Drawing.SystemColors.Window
        Me.ExplorerView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ExplorerView.ContextMenu = Me.ViewMenu
        Me.DocToolBar.SetContextMenuUltra(Me.ExplorerView, "ActionMenu")
        Me.ExplorerView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ExplorerView.Location = New System.Drawing.Point(4, 29)
        Me.ExplorerView.MultiSelect = False
        Me.ExplorerView.Name = "ExplorerView"
        Me.ExplorerView.Size = New System.Drawing.Size(377, 408)
        Me.ExplorerView.TabIndex = 5
        Me.ExplorerView.UseCompatibleStateImageBehavior = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 240
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Size"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Type"
        Me.ColumnHeader3.Width = 130
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Modified"
        Me.ColumnHeader4.Width = 150
        '
        'ViewMenu
        '
        Me.ViewMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewLargeIcons, Me.mnuViewSmallIcons, Me.mnuViewList, Me.mnuViewDetails, Me.MenuItem4, Me.mnuPaste, Me.MenuItem1, Me.mnuRefresh, Me.MenuItem2, Me.mnuNew})
        '
        'mnuViewLargeIcons
        '
        Me.mnuViewLargeIcons.Index = 0
        Me.mnuViewLargeIcons.Text = "Lar&ge Icons"
        '
        'mnuViewSmallIcons
        '
        Me.mnuViewSmallIcons.Index = 1
        Me.mnuViewSmallIcons.Text = "S&mall Icons"
        '
        'mnuViewList
        '
        Me.mnuViewList.Index = 2
        Me.mnuViewList.Text = "&List"
        '
        'mnuViewDetails
        '
        Me.mnuViewDetails.Index = 3
        Me.mnuViewDetails.Text = "&Details"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'mnuPaste
        '
        Me.mnuPaste.Enabled = False
        Me.mnuPaste.Index = 5
        Me.mnuPaste.Text = "&Paste"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Index = 7
        Me.mnuRefresh.Text = "&Refresh"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 9
        Me.mnuNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFolder})
        Me.mnuNew.Text = "&New"
        '
        'mnuFolder
        '
        Me.mnuFolder.Index = 0
        Me.mnuFolder.Text = "&Folder"
        '
        '_UltraTabPageControl2_Toolbars_Dock_Area_Left
        '
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 28)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.Name = "_UltraTabPageControl2_Toolbars_Dock_Area_Left"
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 413)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Left.ToolbarsManager = Me.DocToolBar
        '
        'DocToolBar
        '
        Me.DocToolBar.DesignerFlags = 1
        Me.DocToolBar.DockWithinContainer = Me.UltraTabPageControl2
        Me.DocToolBar.ImageSizeLarge = New System.Drawing.Size(35, 35)
        Me.DocToolBar.ImageSizeSmall = New System.Drawing.Size(18, 18)
        Me.DocToolBar.LockToolbars = True
        Me.DocToolBar.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.DocToolBar.ShowFullMenusDelay = 500
        Me.DocToolBar.ShowMenuShadows = Infragistics.Win.DefaultableBoolean.[False]
        Me.DocToolBar.ShowQuickCustomizeButton = False
        Me.DocToolBar.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(377, 226)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(223, 28)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool1})
        UltraToolbar1.ShowInToolbarList = False
        UltraToolbar1.Text = "ToolBar"
        Me.DocToolBar.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.DocToolBar.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.DocToolBar.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool2.SharedProps.Caption = "Back"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.Enabled = False
        PopupMenuTool2.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        PopupMenuTool2.SharedProps.AppearancesSmall.Appearance = Appearance3
        PopupMenuTool2.SharedProps.Caption = "View"
        PopupMenuTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, PopupMenuTool3})
        ButtonTool8.SharedProps.Caption = "Lar&ge Icons"
        ButtonTool9.SharedProps.Caption = "&Small Icons"
        ButtonTool10.SharedProps.Caption = "&List"
        ButtonTool11.SharedProps.Caption = "&Details"
        ButtonTool12.SharedProps.Caption = "&Refresh"
        PopupMenuTool4.SharedProps.Caption = "ActionMenu"
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17})
        Appearance4.FontData.BoldAsString = "True"
        ButtonTool18.SharedProps.AppearancesLarge.AppearanceOnMenu = Appearance4
        Appearance5.FontData.BoldAsString = "True"
        ButtonTool18.SharedProps.AppearancesSmall.AppearanceOnMenu = Appearance5
        ButtonTool18.SharedProps.Caption = "&Open"
        ButtonTool19.SharedProps.Caption = "&Print"
        ButtonTool20.SharedProps.Caption = "&Rename"
        ButtonTool21.SharedProps.Caption = "&Delete"
        PopupMenuTool5.SharedProps.Caption = "&New"
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool22})
        ButtonTool23.SharedProps.Caption = "New Folder"
        ButtonTool24.SharedProps.Caption = "&Copy"
        Me.DocToolBar.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, PopupMenuTool2, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, PopupMenuTool4, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, PopupMenuTool5, ButtonTool23, ButtonTool24})
        '
        '_UltraTabPageControl2_Toolbars_Dock_Area_Right
        '
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(384, 28)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.Name = "_UltraTabPageControl2_Toolbars_Dock_Area_Right"
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 413)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Right.ToolbarsManager = Me.DocToolBar
        '
        '_UltraTabPageControl2_Toolbars_Dock_Area_Top
        '
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.Name = "_UltraTabPageControl2_Toolbars_Dock_Area_Top"
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(384, 28)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Top.ToolbarsManager = Me.DocToolBar
        '
        '_UltraTabPageControl2_Toolbars_Dock_Area_Bottom
        '
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 441)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.Name = "_UltraTabPageControl2_Toolbars_Dock_Area_Bottom"
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(384, 0)
        Me._UltraTabPageControl2_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.DocToolBar
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.TabControl2)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(384, 441)
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.TabControl2.Controls.Add(Me.UltraTabPageControl5)
        Me.TabControl2.Controls.Add(Me.UltraTabPageControl6)
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.TabControl2.Size = New System.Drawing.Size(382, 437)
        Me.TabControl2.TabIndex = 18
        Me.TabControl2.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.BottomLeft
        UltraTab1.FixedWidth = 100
        UltraTab1.TabPage = Me.UltraTabPageControl5
        UltraTab1.Text = "In"
        UltraTab2.FixedWidth = 100
        UltraTab2.TabPage = Me.UltraTabPageControl6
        UltraTab2.Text = "Out"
        Me.TabControl2.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(378, 411)
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl4.Controls.Add(Me.dateClientSince2)
        Me.UltraTabPageControl4.Controls.Add(Me.dateClientSince)
        Me.UltraTabPageControl4.Controls.Add(Me.chkClient)
        Me.UltraTabPageControl4.Controls.Add(Me.chkActiveOnly)
        Me.UltraTabPageControl4.Controls.Add(Me.Label3)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdClientIDShow)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdCGShow)
        Me.UltraTabPageControl4.Controls.Add(Me.chkCity)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdZipShow)
        Me.UltraTabPageControl4.Controls.Add(Me.chkClientSince)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdCityShow)
        Me.UltraTabPageControl4.Controls.Add(Me.chkZip)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdStateShow)
        Me.UltraTabPageControl4.Controls.Add(Me.Label27)
        Me.UltraTabPageControl4.Controls.Add(Me.Label28)
        Me.UltraTabPageControl4.Controls.Add(Me.chkState)
        Me.UltraTabPageControl4.Controls.Add(Me.txtCitySel)
        Me.UltraTabPageControl4.Controls.Add(Me.txtCGSel)
        Me.UltraTabPageControl4.Controls.Add(Me.txtClientIDSel)
        Me.UltraTabPageControl4.Controls.Add(Me.txtZipShow)
        Me.UltraTabPageControl4.Controls.Add(Me.txtStateSel)
        Me.UltraTabPageControl4.Controls.Add(Me.chkGroup)
        Me.UltraTabPageControl4.Controls.Add(Me.Label7)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(384, 441)
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Controls.Add(Me.gridClientID)
        Me.GroupBox5.Controls.Add(Me.gridState)
        Me.GroupBox5.Controls.Add(Me.gridCity)
        Me.GroupBox5.Controls.Add(Me.gridCG)
        Me.GroupBox5.Controls.Add(Me.gridZip)
        Me.GroupBox5.Location = New System.Drawing.Point(192, 36)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(188, 394)
        Me.GroupBox5.TabIndex = 49
        Me.GroupBox5.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Left)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Right)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Top)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Bottom)
        Me.Panel1.Location = New System.Drawing.Point(6, 356)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(180, 36)
        Me.Panel1.TabIndex = 8
        '
        '_Panel1_Toolbars_Dock_Area_Left
        '
        Me._Panel1_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel1_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Panel1_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel1_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 34)
        Me._Panel1_Toolbars_Dock_Area_Left.Name = "_Panel1_Toolbars_Dock_Area_Left"
        Me._Panel1_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 2)
        Me._Panel1_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbfilterSet
        '
        'tbfilterSet
        '
        Me.tbfilterSet.DesignerFlags = 1
        Me.tbfilterSet.DockWithinContainer = Me.Panel1
        Me.tbfilterSet.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.tbfilterSet.LockToolbars = True
        Me.tbfilterSet.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.tbfilterSet.ShowFullMenusDelay = 500
        Me.tbfilterSet.ShowMenuShadows = Infragistics.Win.DefaultableBoolean.[False]
        Me.tbfilterSet.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingLocation = New System.Drawing.Point(377, 226)
        UltraToolbar2.FloatingSize = New System.Drawing.Size(223, 28)
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool25})
        UltraToolbar2.ShowInToolbarList = False
        UltraToolbar2.Text = "Filter ToolBar"
        Me.tbfilterSet.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.tbfilterSet.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool26.SharedProps.Caption = "Clear All"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool26.SharedProps.ToolTipText = "Clear All"
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance7
        StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        Me.tbfilterSet.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool26, StateButtonTool2})
        '
        '_Panel1_Toolbars_Dock_Area_Right
        '
        Me._Panel1_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel1_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Panel1_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel1_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(180, 34)
        Me._Panel1_Toolbars_Dock_Area_Right.Name = "_Panel1_Toolbars_Dock_Area_Right"
        Me._Panel1_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 2)
        Me._Panel1_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbfilterSet
        '
        '_Panel1_Toolbars_Dock_Area_Top
        '
        Me._Panel1_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel1_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Panel1_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel1_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Panel1_Toolbars_Dock_Area_Top.Name = "_Panel1_Toolbars_Dock_Area_Top"
        Me._Panel1_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(180, 34)
        Me._Panel1_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbfilterSet
        '
        '_Panel1_Toolbars_Dock_Area_Bottom
        '
        Me._Panel1_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel1_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Panel1_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel1_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 36)
        Me._Panel1_Toolbars_Dock_Area_Bottom.Name = "_Panel1_Toolbars_Dock_Area_Bottom"
        Me._Panel1_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(180, 0)
        Me._Panel1_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbfilterSet
        '
        'gridClientID
        '
        Me.gridClientID.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridClientID.Location = New System.Drawing.Point(4, 8)
        Me.gridClientID.Name = "gridClientID"
        Me.gridClientID.Size = New System.Drawing.Size(180, 346)
        Me.gridClientID.TabIndex = 3
        '
        'gridState
        '
        Me.gridState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridState.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridState.DisplayLayout.MaxRowScrollRegions = 1
        Appearance8.BackColor = System.Drawing.Color.White
        Me.gridState.DisplayLayout.Override.RowAlternateAppearance = Appearance8
        Me.gridState.Location = New System.Drawing.Point(4, 8)
        Me.gridState.Name = "gridState"
        Me.gridState.Size = New System.Drawing.Size(180, 346)
        Me.gridState.TabIndex = 0
        Me.gridState.Visible = False
        '
        'gridCity
        '
        Me.gridCity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridCity.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridCity.DisplayLayout.MaxRowScrollRegions = 1
        Appearance9.BackColor = System.Drawing.Color.White
        Me.gridCity.DisplayLayout.Override.RowAlternateAppearance = Appearance9
        Me.gridCity.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridCity.Location = New System.Drawing.Point(4, 8)
        Me.gridCity.Name = "gridCity"
        Me.gridCity.Size = New System.Drawing.Size(180, 346)
        Me.gridCity.TabIndex = 1
        Me.gridCity.Visible = False
        '
        'gridCG
        '
        Me.gridCG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridCG.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridCG.DisplayLayout.MaxRowScrollRegions = 1
        Appearance10.BackColor = System.Drawing.Color.White
        Me.gridCG.DisplayLayout.Override.RowAlternateAppearance = Appearance10
        Me.gridCG.Location = New System.Drawing.Point(4, 8)
        Me.gridCG.Name = "gridCG"
        Me.gridCG.Size = New System.Drawing.Size(180, 346)
        Me.gridCG.TabIndex = 7
        Me.gridCG.Visible = False
        '
        'gridZip
        '
        Me.gridZip.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridZip.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridZip.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridZip.DisplayLayout.MaxRowScrollRegions = 1
        Appearance11.BackColor = System.Drawing.Color.White
        Me.gridZip.DisplayLayout.Override.RowAlternateAppearance = Appearance11
        Me.gridZip.Location = New System.Drawing.Point(4, 8)
        Me.gridZip.Name = "gridZip"
        Me.gridZip.Size = New System.Drawing.Size(180, 346)
        Me.gridZip.TabIndex = 2
        Me.gridZip.Visible = False
        '
        'dateClientSince2
        '
        Me.dateClientSince2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dateClientSince2.DateTime = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dateClientSince2.Location = New System.Drawing.Point(72, 258)
        Me.dateClientSince2.Name = "dateClientSince2"
        Me.dateClientSince2.Size = New System.Drawing.Size(104, 19)
        Me.dateClientSince2.TabIndex = 47
        Me.dateClientSince2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.dateClientSince2.Value = Nothing
        '
        'dateClientSince
        '
        Me.dateClientSince.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dateClientSince.DateTime = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dateClientSince.Location = New System.Drawing.Point(72, 234)
        Me.dateClientSince.Name = "dateClientSince"
        Me.dateClientSince.Size = New System.Drawing.Size(104, 19)
        Me.dateClientSince.TabIndex = 46
        Me.dateClientSince.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.dateClientSince.Value = Nothing
        '
        'chkClient
        '
        Me.chkClient.BackColor = System.Drawing.Color.Transparent
        Me.chkClient.Location = New System.Drawing.Point(12, 44)
        Me.chkClient.Name = "chkClient"
        Me.chkClient.Size = New System.Drawing.Size(13, 16)
        Me.chkClient.TabIndex = 30
        Me.chkClient.UseVisualStyleBackColor = False
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkActiveOnly.Location = New System.Drawing.Point(12, 294)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(83, 16)
        Me.chkActiveOnly.TabIndex = 48
        Me.chkActiveOnly.Text = "Active Only"
        Me.chkActiveOnly.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(36, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(395, 2)
        Me.Label3.TabIndex = 52
        '
        'cmdClientIDShow
        '
        Me.cmdClientIDShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdClientIDShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClientIDShow.ForeColor = System.Drawing.Color.Blue
        Me.cmdClientIDShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientIDShow.Location = New System.Drawing.Point(32, 40)
        Me.cmdClientIDShow.Name = "cmdClientIDShow"
        Me.cmdClientIDShow.Size = New System.Drawing.Size(72, 24)
        Me.cmdClientIDShow.TabIndex = 31
        Me.cmdClientIDShow.Tag = "CLIENT"
        Me.cmdClientIDShow.Text = "Cl&ients..."
        Me.cmdClientIDShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClientIDShow.UseVisualStyleBackColor = False
        '
        'cmdCGShow
        '
        Me.cmdCGShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdCGShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCGShow.Location = New System.Drawing.Point(32, 72)
        Me.cmdCGShow.Name = "cmdCGShow"
        Me.cmdCGShow.Size = New System.Drawing.Size(72, 24)
        Me.cmdCGShow.TabIndex = 34
        Me.cmdCGShow.Tag = "GROUP"
        Me.cmdCGShow.Text = "G&roups..."
        Me.cmdCGShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCGShow.UseVisualStyleBackColor = False
        '
        'chkCity
        '
        Me.chkCity.BackColor = System.Drawing.Color.Transparent
        Me.chkCity.Location = New System.Drawing.Point(12, 108)
        Me.chkCity.Name = "chkCity"
        Me.chkCity.Size = New System.Drawing.Size(16, 16)
        Me.chkCity.TabIndex = 36
        Me.chkCity.UseVisualStyleBackColor = False
        '
        'cmdZipShow
        '
        Me.cmdZipShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdZipShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdZipShow.Location = New System.Drawing.Point(32, 168)
        Me.cmdZipShow.Name = "cmdZipShow"
        Me.cmdZipShow.Size = New System.Drawing.Size(72, 24)
        Me.cmdZipShow.TabIndex = 43
        Me.cmdZipShow.Tag = "ZIP"
        Me.cmdZipShow.Text = "&Zip..."
        Me.cmdZipShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdZipShow.UseVisualStyleBackColor = False
        '
        'chkClientSince
        '
        Me.chkClientSince.BackColor = System.Drawing.Color.Transparent
        Me.chkClientSince.Location = New System.Drawing.Point(12, 210)
        Me.chkClientSince.Name = "chkClientSince"
        Me.chkClientSince.Size = New System.Drawing.Size(164, 16)
        Me.chkClientSince.TabIndex = 45
        Me.chkClientSince.Text = "Client Since:"
        Me.chkClientSince.UseVisualStyleBackColor = False
        '
        'cmdCityShow
        '
        Me.cmdCityShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdCityShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCityShow.Location = New System.Drawing.Point(32, 104)
        Me.cmdCityShow.Name = "cmdCityShow"
        Me.cmdCityShow.Size = New System.Drawing.Size(72, 24)
        Me.cmdCityShow.TabIndex = 37
        Me.cmdCityShow.Tag = "CITY"
        Me.cmdCityShow.Text = "Ci&ty..."
        Me.cmdCityShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCityShow.UseVisualStyleBackColor = False
        '
        'chkZip
        '
        Me.chkZip.BackColor = System.Drawing.Color.Transparent
        Me.chkZip.Location = New System.Drawing.Point(12, 172)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.Size = New System.Drawing.Size(18, 16)
        Me.chkZip.TabIndex = 42
        Me.chkZip.UseVisualStyleBackColor = False
        '
        'cmdStateShow
        '
        Me.cmdStateShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdStateShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdStateShow.Location = New System.Drawing.Point(32, 136)
        Me.cmdStateShow.Name = "cmdStateShow"
        Me.cmdStateShow.Size = New System.Drawing.Size(72, 24)
        Me.cmdStateShow.TabIndex = 40
        Me.cmdStateShow.Tag = "STATE"
        Me.cmdStateShow.Text = "&State..."
        Me.cmdStateShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdStateShow.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(34, 234)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(35, 16)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "From:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(46, 258)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(23, 16)
        Me.Label28.TabIndex = 50
        Me.Label28.Text = "To:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkState
        '
        Me.chkState.BackColor = System.Drawing.Color.Transparent
        Me.chkState.Location = New System.Drawing.Point(12, 140)
        Me.chkState.Name = "chkState"
        Me.chkState.Size = New System.Drawing.Size(18, 16)
        Me.chkState.TabIndex = 39
        Me.chkState.UseVisualStyleBackColor = False
        '
        'txtCitySel
        '
        Me.txtCitySel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCitySel.Enabled = False
        Me.txtCitySel.Location = New System.Drawing.Point(108, 106)
        Me.txtCitySel.Name = "txtCitySel"
        Me.txtCitySel.Size = New System.Drawing.Size(76, 20)
        Me.txtCitySel.TabIndex = 38
        '
        'txtCGSel
        '
        Me.txtCGSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCGSel.Enabled = False
        Me.txtCGSel.Location = New System.Drawing.Point(108, 74)
        Me.txtCGSel.Name = "txtCGSel"
        Me.txtCGSel.Size = New System.Drawing.Size(76, 20)
        Me.txtCGSel.TabIndex = 35
        '
        'txtClientIDSel
        '
        Me.txtClientIDSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientIDSel.Enabled = False
        Me.txtClientIDSel.Location = New System.Drawing.Point(108, 42)
        Me.txtClientIDSel.Name = "txtClientIDSel"
        Me.txtClientIDSel.Size = New System.Drawing.Size(76, 20)
        Me.txtClientIDSel.TabIndex = 32
        '
        'txtZipShow
        '
        Me.txtZipShow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZipShow.Enabled = False
        Me.txtZipShow.Location = New System.Drawing.Point(108, 170)
        Me.txtZipShow.Name = "txtZipShow"
        Me.txtZipShow.Size = New System.Drawing.Size(76, 20)
        Me.txtZipShow.TabIndex = 44
        '
        'txtStateSel
        '
        Me.txtStateSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStateSel.Enabled = False
        Me.txtStateSel.Location = New System.Drawing.Point(108, 138)
        Me.txtStateSel.Name = "txtStateSel"
        Me.txtStateSel.Size = New System.Drawing.Size(76, 20)
        Me.txtStateSel.TabIndex = 41
        '
        'chkGroup
        '
        Me.chkGroup.BackColor = System.Drawing.Color.Transparent
        Me.chkGroup.Location = New System.Drawing.Point(12, 76)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(15, 16)
        Me.chkGroup.TabIndex = 33
        Me.chkGroup.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(2, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 16)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Filters:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.UltraTabPageControl7_Fill_Panel)
        Me.UltraTabPageControl7.Controls.Add(Me._UltraTabPageControl7_Toolbars_Dock_Area_Left)
        Me.UltraTabPageControl7.Controls.Add(Me._UltraTabPageControl7_Toolbars_Dock_Area_Right)
        Me.UltraTabPageControl7.Controls.Add(Me._UltraTabPageControl7_Toolbars_Dock_Area_Top)
        Me.UltraTabPageControl7.Controls.Add(Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(384, 441)
        '
        'UltraTabPageControl7_Fill_Panel
        '
        Me.UltraTabPageControl7_Fill_Panel.Controls.Add(Me.trvFolders)
        Me.UltraTabPageControl7_Fill_Panel.Controls.Add(Me.chkLocal)
        Me.UltraTabPageControl7_Fill_Panel.Controls.Add(Me.Label111)
        Me.UltraTabPageControl7_Fill_Panel.Controls.Add(Me.Label94)
        Me.UltraTabPageControl7_Fill_Panel.Controls.Add(Me.Label92)
        Me.UltraTabPageControl7_Fill_Panel.Controls.Add(Me.Label90)
        Me.UltraTabPageControl7_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UltraTabPageControl7_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabPageControl7_Fill_Panel.Location = New System.Drawing.Point(0, 30)
        Me.UltraTabPageControl7_Fill_Panel.Name = "UltraTabPageControl7_Fill_Panel"
        Me.UltraTabPageControl7_Fill_Panel.Size = New System.Drawing.Size(384, 411)
        Me.UltraTabPageControl7_Fill_Panel.TabIndex = 0
        '
        'trvFolders
        '
        Me.trvFolders.Location = New System.Drawing.Point(40, 38)
        Me.trvFolders.Name = "trvFolders"
        Me.trvFolders.Size = New System.Drawing.Size(320, 274)
        Me.trvFolders.TabIndex = 40
        '
        'chkLocal
        '
        Me.chkLocal.BackColor = System.Drawing.Color.Transparent
        Me.chkLocal.Checked = True
        Me.chkLocal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLocal.Location = New System.Drawing.Point(42, 355)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(174, 18)
        Me.chkLocal.TabIndex = 39
        Me.chkLocal.Text = "Use Local Cache"
        Me.chkLocal.UseVisualStyleBackColor = False
        '
        'Label111
        '
        Me.Label111.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label111.Location = New System.Drawing.Point(112, 337)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(200, 2)
        Me.Label111.TabIndex = 37
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Location = New System.Drawing.Point(10, 329)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(105, 13)
        Me.Label94.TabIndex = 36
        Me.Label94.Text = "E-Mail Local Cache :"
        '
        'Label92
        '
        Me.Label92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label92.Location = New System.Drawing.Point(118, 26)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(200, 2)
        Me.Label92.TabIndex = 35
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.BackColor = System.Drawing.Color.Transparent
        Me.Label90.Location = New System.Drawing.Point(10, 18)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(109, 13)
        Me.Label90.TabIndex = 34
        Me.Label90.Text = "Mail Folders to Scan :"
        '
        '_UltraTabPageControl7_Toolbars_Dock_Area_Left
        '
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 30)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.Name = "_UltraTabPageControl7_Toolbars_Dock_Area_Left"
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 411)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Left.ToolbarsManager = Me.utbSettings
        '
        'utbSettings
        '
        Me.utbSettings.DesignerFlags = 1
        Me.utbSettings.DockWithinContainer = Me.UltraTabPageControl7
        Me.utbSettings.ImageSizeSmall = New System.Drawing.Size(20, 20)
        Me.utbSettings.LockToolbars = True
        Me.utbSettings.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.utbSettings.ShowFullMenusDelay = 500
        Me.utbSettings.ShowMenuShadows = Infragistics.Win.DefaultableBoolean.[False]
        Me.utbSettings.ShowQuickCustomizeButton = False
        Me.utbSettings.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.FloatingLocation = New System.Drawing.Point(377, 226)
        UltraToolbar3.FloatingSize = New System.Drawing.Size(223, 28)
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28})
        UltraToolbar3.ShowInToolbarList = False
        UltraToolbar3.Text = "ToolBar"
        Me.utbSettings.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        Me.utbSettings.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool29.SharedProps.Caption = "Clear Cache"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool29.SharedProps.ToolTipText = "Clear E-Mail Cache"
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool30.SharedProps.Caption = "&Apply"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool30.SharedProps.ToolTipText = "Apply Settings"
        Me.utbSettings.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool29, ButtonTool30})
        '
        '_UltraTabPageControl7_Toolbars_Dock_Area_Right
        '
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(384, 30)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.Name = "_UltraTabPageControl7_Toolbars_Dock_Area_Right"
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 411)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Right.ToolbarsManager = Me.utbSettings
        '
        '_UltraTabPageControl7_Toolbars_Dock_Area_Top
        '
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.Name = "_UltraTabPageControl7_Toolbars_Dock_Area_Top"
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(384, 30)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbSettings
        '
        '_UltraTabPageControl7_Toolbars_Dock_Area_Bottom
        '
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 441)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.Name = "_UltraTabPageControl7_Toolbars_Dock_Area_Bottom"
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(384, 0)
        Me._UltraTabPageControl7_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.utbSettings
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(632, 4)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(70, 18)
        Me.lnkHelp.TabIndex = 54
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridDoc
        '
        Me.gridDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gridDoc.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.gridDoc.Location = New System.Drawing.Point(4, 4)
        Me.gridDoc.Name = "gridDoc"
        Me.gridDoc.Size = New System.Drawing.Size(309, 467)
        Me.gridDoc.TabIndex = 10
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl7)
        Me.TabControl1.Location = New System.Drawing.Point(316, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabControl1.Size = New System.Drawing.Size(388, 467)
        Me.TabControl1.TabIndex = 19
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Text = "Management"
        UltraTab4.TabPage = Me.UltraTabPageControl2
        UltraTab4.Text = "Documents"
        UltraTab5.TabPage = Me.UltraTabPageControl3
        UltraTab5.Text = "E-Mail"
        UltraTab6.TabPage = Me.UltraTabPageControl4
        UltraTab6.Text = "Filters"
        UltraTab7.TabPage = Me.UltraTabPageControl7
        UltraTab7.Text = "Settings"
        Me.TabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(384, 441)
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Client", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("ClientFedID", "ClientFedID"), New System.Data.Common.DataColumnMapping("ClientCompany", "ClientCompany"), New System.Data.Common.DataColumnMapping("ClientStreet", "ClientStreet"), New System.Data.Common.DataColumnMapping("ClientStreet2", "ClientStreet2"), New System.Data.Common.DataColumnMapping("ClientCity", "ClientCity"), New System.Data.Common.DataColumnMapping("ClientState", "ClientState"), New System.Data.Common.DataColumnMapping("ClientZip", "ClientZip"), New System.Data.Common.DataColumnMapping("ClientMemo", "ClientMemo"), New System.Data.Common.DataColumnMapping("ClientLName", "ClientLName"), New System.Data.Common.DataColumnMapping("ClientFName", "ClientFName"), New System.Data.Common.DataColumnMapping("ClientMI", "ClientMI"), New System.Data.Common.DataColumnMapping("ClientSince", "ClientSince"), New System.Data.Common.DataColumnMapping("ClientMainPhone", "ClientMainPhone"), New System.Data.Common.DataColumnMapping("ClientMainExt", "ClientMainExt"), New System.Data.Common.DataColumnMapping("ClientMainFax", "ClientMainFax"), New System.Data.Common.DataColumnMapping("ClientMainSalt", "ClientMainSalt"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("ClientOther3", "ClientOther3"), New System.Data.Common.DataColumnMapping("ClientOther4", "ClientOther4"), New System.Data.Common.DataColumnMapping("ClientOther5", "ClientOther5"), New System.Data.Common.DataColumnMapping("ClientPhone", "ClientPhone"), New System.Data.Common.DataColumnMapping("ClientFax", "ClientFax"), New System.Data.Common.DataColumnMapping("ClientEmail", "ClientEmail"), New System.Data.Common.DataColumnMapping("ClientURL", "ClientURL"), New System.Data.Common.DataColumnMapping("ClientOther1", "ClientOther1"), New System.Data.Common.DataColumnMapping("ClientOther2", "ClientOther2")})})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = resources.GetString("OleDbSelectCommand1.CommandText")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'cb1
        '
        Me.cb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb1.Location = New System.Drawing.Point(442, 24)
        Me.cb1.Name = "cb1"
        Me.cb1.Size = New System.Drawing.Size(184, 21)
        Me.cb1.TabIndex = 29
        Me.cb1.Visible = False
        '
        'Explorer1
        '
        Me.Explorer1.AllowDrop = True
        Me.Explorer1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Explorer1.Location = New System.Drawing.Point(-16, 32)
        Me.Explorer1.Name = "Explorer1"
        Me.Explorer1.Size = New System.Drawing.Size(22, 16)
        Me.Explorer1.StartUpDirectory = ExplorerLib.Explorer.StartDir.Desktop
        Me.Explorer1.TabIndex = 30
        Me.Explorer1.Visible = False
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
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        UltraToolbar4.FloatingSize = New System.Drawing.Size(948, 32)
        TextBoxTool1.InstanceProps.Width = 140
        StateButtonTool3.InstanceProps.IsFirstInGroup = True
        StateButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool32.InstanceProps.IsFirstInGroup = True
        ButtonTool33.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool1, ButtonTool31, StateButtonTool3, StateButtonTool4, StateButtonTool5, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35})
        UltraToolbar4.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar4.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar4.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar4})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool36.SharedProps.Caption = "&Help"
        ButtonTool36.SharedProps.Category = "Buttons"
        ButtonTool36.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool36.SharedProps.ToolTipText = "Help for Document Management"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool37.SharedProps.Caption = "C&reate"
        ButtonTool37.SharedProps.Category = "Buttons"
        ButtonTool37.SharedProps.ToolTipText = "Create Client Folder"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool38.SharedProps.Caption = "&View Email"
        ButtonTool38.SharedProps.Category = "Buttons"
        ButtonTool38.SharedProps.ToolTipText = "Check Mails"
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool39.SharedProps.Caption = "&Close"
        ButtonTool39.SharedProps.Category = "Buttons"
        ButtonTool39.SharedProps.ToolTipText = "Close Document Management"
        TextBoxTool2.SharedProps.Category = "Search"
        TextBoxTool2.Text = "Search"
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance21
        StateButtonTool6.SharedProps.Caption = "Auto Fit"
        StateButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool6.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance22.Image = resources.GetObject("Appearance22.Image")
        StateButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance22
        StateButtonTool7.SharedProps.Caption = "Filters"
        StateButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool7.SharedProps.ToolTipText = "Filters (On/Off)"
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance23
        Appearance24.Image = resources.GetObject("Appearance24.Image")
        StateButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance24
        StateButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool8.SharedProps.ToolTipText = "Expand Collapsed Groups"
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        StateButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance25
        StateButtonTool9.SharedProps.Caption = "All Folders"
        StateButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool9.SharedProps.ToolTipText = "Show Folders of All Clients"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, TextBoxTool2, StateButtonTool6, StateButtonTool7, ButtonTool40, StateButtonTool8, StateButtonTool9})
        '
        'frmDocManagement_Fill_Panel
        '
        Me.frmDocManagement_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmDocManagement_Fill_Panel.Controls.Add(Me.gridDoc)
        Me.frmDocManagement_Fill_Panel.Controls.Add(Me.TabControl1)
        Me.frmDocManagement_Fill_Panel.Controls.Add(Me.cb1)
        Me.frmDocManagement_Fill_Panel.Controls.Add(Me.Explorer1)
        Me.frmDocManagement_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmDocManagement_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmDocManagement_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmDocManagement_Fill_Panel.Name = "frmDocManagement_Fill_Panel"
        Me.frmDocManagement_Fill_Panel.Size = New System.Drawing.Size(706, 474)
        Me.frmDocManagement_Fill_Panel.TabIndex = 0
        '
        '_frmDocManagement_Toolbars_Dock_Area_Left
        '
        Me._frmDocManagement_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDocManagement_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmDocManagement_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmDocManagement_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDocManagement_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmDocManagement_Toolbars_Dock_Area_Left.Name = "_frmDocManagement_Toolbars_Dock_Area_Left"
        Me._frmDocManagement_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 474)
        Me._frmDocManagement_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmDocManagement_Toolbars_Dock_Area_Right
        '
        Me._frmDocManagement_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDocManagement_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmDocManagement_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmDocManagement_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDocManagement_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(706, 50)
        Me._frmDocManagement_Toolbars_Dock_Area_Right.Name = "_frmDocManagement_Toolbars_Dock_Area_Right"
        Me._frmDocManagement_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 474)
        Me._frmDocManagement_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmDocManagement_Toolbars_Dock_Area_Top
        '
        Me._frmDocManagement_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDocManagement_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmDocManagement_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmDocManagement_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDocManagement_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmDocManagement_Toolbars_Dock_Area_Top.Name = "_frmDocManagement_Toolbars_Dock_Area_Top"
        Me._frmDocManagement_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(706, 50)
        Me._frmDocManagement_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmDocManagement_Toolbars_Dock_Area_Bottom
        '
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 524)
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.Name = "_frmDocManagement_Toolbars_Dock_Area_Bottom"
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(706, 0)
        Me._frmDocManagement_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem100, Me.MenuItem101, Me.MenuItem102, Me.MenuItem106, Me.MenuItem103, Me.MenuItem104, Me.MenuItem105})
        '
        'MenuItem100
        '
        Me.MenuItem100.Index = 0
        Me.MenuItem100.Text = "Manage Documents"
        '
        'MenuItem101
        '
        Me.MenuItem101.Index = 1
        Me.MenuItem101.Text = "View Emails"
        '
        'MenuItem102
        '
        Me.MenuItem102.Index = 2
        Me.MenuItem102.Text = "-"
        '
        'MenuItem106
        '
        Me.MenuItem106.Index = 3
        Me.MenuItem106.Text = "Use Grids"
        '
        'MenuItem103
        '
        Me.MenuItem103.Index = 4
        Me.MenuItem103.Text = "Select Multiple Rows in a Grid"
        '
        'MenuItem104
        '
        Me.MenuItem104.Index = 5
        Me.MenuItem104.Text = "Use Calendars"
        '
        'MenuItem105
        '
        Me.MenuItem105.Index = 6
        Me.MenuItem105.Text = "Apply Filters"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = -1
        Me.MenuItem9.Text = "Use Grids"
        '
        'TBContext
        '
        Me.TBContext.DesignerFlags = 1
        Me.TBContext.ShowFullMenusDelay = 500
        UltraToolbar5.DockedColumn = 0
        UltraToolbar5.DockedRow = 0
        UltraToolbar5.FloatingSize = New System.Drawing.Size(102, 22)
        UltraToolbar5.Text = "popUpTC"
        UltraToolbar5.Visible = False
        Me.TBContext.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar5})
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool41.SharedProps.Caption = "Find"
        ButtonTool41.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool42.SharedProps.Caption = "Create"
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool43.SharedProps.Caption = "View Emails"
        PopupMenuTool6.SharedProps.Caption = "PopupMenuTool1"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46})
        Me.TBContext.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool41, ButtonTool42, ButtonTool43, PopupMenuTool6})
        Me.TBContext.Visible = False
        '
        'frmDocManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(706, 524)
        Me.TBContext.SetContextMenuUltra(Me, "PopupMenuTool1")
        Me.Controls.Add(Me.frmDocManagement_Fill_Panel)
        Me.Controls.Add(Me._frmDocManagement_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmDocManagement_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmDocManagement_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmDocManagement_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(714, 558)
        Me.Name = "frmDocManagement"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Document Management"
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.MailGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl6.PerformLayout()
        CType(Me.MailGridO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.DocToolBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.tbfilterSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridClientID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridZip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateClientSince2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateClientSince, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl7_Fill_Panel.ResumeLayout(False)
        Me.UltraTabPageControl7_Fill_Panel.PerformLayout()
        CType(Me.trvFolders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utbSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmDocManagement_Fill_Panel.ResumeLayout(False)
        CType(Me.TBContext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
