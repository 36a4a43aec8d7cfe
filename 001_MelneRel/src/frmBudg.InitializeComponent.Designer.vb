Partial Class frmBudg
	Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UtpBud")
        Dim mnuBudget As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpBud")
        Dim kMainMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpBud")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim kDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim kDeleteBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Del Budget")
        Dim kNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim kSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim kSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim kExport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim kHelpMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBudg))
        Dim MnuPreview As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kDeleteMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kDeleteBudgetMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Del Budget")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kNewMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSaveMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCloseMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSearchMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kExportMenu As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kSendTo As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim kGridFit As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim kHelpToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrintToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kDeleteToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kDeleteBudgetToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteBudget")
        Dim kConvertEstimateToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kConvertEstimate")
        Dim kCreateInvoiceToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreateInvoice")
        Dim kAssignToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim kNewToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kSaveToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim kCloseToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelpToolbar2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim MnuBudget_DD As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSaveDropDown As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim MnuBudgetDDDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim MnuBudgetDD_DelBudg As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteBudget")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kNewDropDown As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCloseDropDown As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSendToMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kQuickBooks As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim KSBA As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim kQuickBooksToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim KSBAToolbar As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofitToolobar As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCreateInvoice As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreateInvoice")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kConvertEstimate As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kConvertEstimate")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSendTo_DD As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Send To")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCreateInvoiceSendTo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreateInvoice")
        Dim kConvertEstimateSendTo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kConvertEstimate")
        Dim kZoomEstimate As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEstimate")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAssign As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim MnuGridFit As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofitMenu As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kBestFitMenu As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim kBestFitToolbar As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridBudgetActivity = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.TabPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridBudgetExpense = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.MnuBud = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.dAdapterActivity = New System.Data.OleDb.OleDbDataAdapter
        Me.cmdDeleteActivity = New System.Data.OleDb.OleDbCommand
        Me.cmdInserttActivity = New System.Data.OleDb.OleDbCommand
        Me.cmdSelectActivity = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdateActivity = New System.Data.OleDb.OleDbCommand
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.panelTop = New System.Windows.Forms.Panel
        Me.cmbBudgStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cmbEFS = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbBudgetID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbFS = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbEmpID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.dropdownExpense = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownExpenseGroup = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownActivity = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownAG = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownEmpID = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownEmpGroup = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.chkApprove = New System.Windows.Forms.CheckBox
        Me.mskMisc = New System.Windows.Forms.TextBox
        Me.lblBudgetTotal = New System.Windows.Forms.Label
        Me.lblActivityTot = New System.Windows.Forms.Label
        Me.lblExpenseTot = New System.Windows.Forms.Label
        Me.lblFake = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lnkSearch = New System.Windows.Forms.LinkLabel
        Me.ToolTipBudget = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabBudget = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmBudg_Fill_Panel = New System.Windows.Forms.Panel
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.chkActRates = New System.Windows.Forms.CheckBox
        Me.ExpenseDropDown = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.ActivityDropDown = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.EmployeeDropDown = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.chkShowVendors = New System.Windows.Forms.CheckBox
        Me.chkShowPercentDone = New System.Windows.Forms.CheckBox
        Me._frmBudg_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBudg_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBudg_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBudg_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.TabPage1.SuspendLayout()
        CType(Me.gridBudgetActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.gridBudgetExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MnuBud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTop.SuspendLayout()
        CType(Me.cmbBudgStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBudgetID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownExpenseGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownAG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownEmpID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownEmpGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBudget.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmBudg_Fill_Panel.SuspendLayout()
        CType(Me.ExpenseDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActivityDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmployeeDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridBudgetActivity)
        Me.TabPage1.Location = New System.Drawing.Point(1, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(669, 142)
        '
        'gridBudgetActivity
        '
        Me.gridBudgetActivity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MnuBud.SetContextMenuUltra(Me.gridBudgetActivity, "UtpBud")
        Me.gridBudgetActivity.Location = New System.Drawing.Point(0, 4)
        Me.gridBudgetActivity.Name = "gridBudgetActivity"
        Me.gridBudgetActivity.Size = New System.Drawing.Size(668, 138)
        Me.gridBudgetActivity.TabIndex = 6
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gridBudgetExpense)
        Me.TabPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(669, 142)
        '
        'gridBudgetExpense
        '
        Me.gridBudgetExpense.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MnuBud.SetContextMenuUltra(Me.gridBudgetExpense, "UtpBud")
        Me.gridBudgetExpense.Location = New System.Drawing.Point(0, 4)
        Me.gridBudgetExpense.Name = "gridBudgetExpense"
        Me.gridBudgetExpense.Size = New System.Drawing.Size(668, 138)
        Me.gridBudgetExpense.TabIndex = 7
        '
        'MnuBud
        '
        Me.MnuBud.DesignerFlags = 1
        Me.MnuBud.ShowFullMenusDelay = 500
        Me.MnuBud.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        mnuBudget.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {mnuBudget})
        UltraToolbar1.Text = "UtpBud"
        UltraToolbar1.Visible = False
        Me.MnuBud.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        kMainMenu.SharedProps.Caption = "UtpBud"
        kPrint.InstanceProps.IsFirstInGroup = True
        kDelete.InstanceProps.IsFirstInGroup = True
        kDeleteBudget.InstanceProps.IsFirstInGroup = True
        kNew.InstanceProps.IsFirstInGroup = True
        kSave.InstanceProps.IsFirstInGroup = True
        kExport.InstanceProps.IsFirstInGroup = True
        kClose.InstanceProps.IsFirstInGroup = True
        kMainMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp, kPrint, kDelete, kDeleteBudget, kNew, kSave, kSearch, kExport, kClose})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        kHelpMenu.SharedProps.AppearancesSmall.Appearance = Appearance1
        kHelpMenu.SharedProps.Caption = "&Help"
        kHelpMenu.SharedProps.Visible = False
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        MnuPreview.SharedProps.AppearancesSmall.Appearance = Appearance2
        MnuPreview.SharedProps.Caption = "&Print"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        kDeleteMenu.SharedProps.AppearancesSmall.Appearance = Appearance3
        kDeleteMenu.SharedProps.Caption = "&Delete"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        kDeleteBudgetMenu.SharedProps.AppearancesSmall.Appearance = Appearance4
        kDeleteBudgetMenu.SharedProps.Caption = "Delete &Budget"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        kNewMenu.SharedProps.AppearancesSmall.Appearance = Appearance5
        kNewMenu.SharedProps.Caption = "&New"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        kSaveMenu.SharedProps.AppearancesSmall.Appearance = Appearance6
        kSaveMenu.SharedProps.Caption = "&Save"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        kCloseMenu.SharedProps.AppearancesSmall.Appearance = Appearance7
        kCloseMenu.SharedProps.Caption = "&Close"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        kSearchMenu.SharedProps.AppearancesSmall.Appearance = Appearance8
        kSearchMenu.SharedProps.Caption = "&Find"
        kSearchMenu.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        kExportMenu.SharedProps.AppearancesSmall.Appearance = Appearance9
        kExportMenu.SharedProps.Caption = "&Export to Excel"
        Me.MnuBud.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kMainMenu, kHelpMenu, MnuPreview, kDeleteMenu, kDeleteBudgetMenu, kNewMenu, kSaveMenu, kCloseMenu, kSearchMenu, kExportMenu})
        '
        'dAdapterActivity
        '
        Me.dAdapterActivity.DeleteCommand = Me.cmdDeleteActivity
        Me.dAdapterActivity.InsertCommand = Me.cmdInserttActivity
        Me.dAdapterActivity.SelectCommand = Me.cmdSelectActivity
        Me.dAdapterActivity.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "BudgetActivity", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ActivityID", "ActivityID"), New System.Data.Common.DataColumnMapping("AGID", "AGID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("EGID", "EGID"), New System.Data.Common.DataColumnMapping("BADescription", "BADescription"), New System.Data.Common.DataColumnMapping("BAHours", "BAHours"), New System.Data.Common.DataColumnMapping("BARate", "BARate"), New System.Data.Common.DataColumnMapping("BAID", "BAID"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID")})})
        Me.dAdapterActivity.UpdateCommand = Me.cmdUpdateActivity
        '
        'cmdDeleteActivity
        '
        Me.cmdDeleteActivity.CommandText = "DELETE FROM BudgetActivity WHERE (BAID = ?)"
        Me.cmdDeleteActivity.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_BAID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BAID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdInserttActivity
        '
        Me.cmdInserttActivity.CommandText = "INSERT INTO BudgetActivity(ActivityID, AGID, BADescription, BAHours, BAID, BARate" & _
            ", BudgetID, EGID, EmployeeID, LastUpdated, PercentComplete, QBLinkID) VALUES (?, " & _
            "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Me.cmdInserttActivity.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("AGID", System.Data.OleDb.OleDbType.VarWChar, 15, "AGID"), New System.Data.OleDb.OleDbParameter("BADescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BADescription"), New System.Data.OleDb.OleDbParameter("BAHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BAHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BAID", System.Data.OleDb.OleDbType.[Guid], 0, "BAID"), New System.Data.OleDb.OleDbParameter("BARate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BARate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID")})
        '
        'cmdUpdateActivity
        '
        Me.cmdUpdateActivity.CommandText = resources.GetString("cmdUpdateActivity.CommandText")
        Me.cmdUpdateActivity.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("AGID", System.Data.OleDb.OleDbType.VarWChar, 15, "AGID"), New System.Data.OleDb.OleDbParameter("BADescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BADescription"), New System.Data.OleDb.OleDbParameter("BAHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BAHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BAID", System.Data.OleDb.OleDbType.[Guid], 0, "BAID"), New System.Data.OleDb.OleDbParameter("BARate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BARate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Original_BAID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BAID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "BudgetExpense", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("BEID", "BEID"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID"), New System.Data.Common.DataColumnMapping("ExpID", "ExpID"), New System.Data.Common.DataColumnMapping("BEDescription", "BEDescription"), New System.Data.Common.DataColumnMapping("BEAmt", "BEAmt"), New System.Data.Common.DataColumnMapping("XGID", "XGID"), New System.Data.Common.DataColumnMapping("BEUnits", "BEUnits"), New System.Data.Common.DataColumnMapping("BEMarkup", "BEMarkup"), New System.Data.Common.DataColumnMapping("BETax1_Rate", "BETax1_Rate"), New System.Data.Common.DataColumnMapping("BETax2_Rate", "BETax2_Rate"), New System.Data.Common.DataColumnMapping("BETax3_Rate", "BETax3_Rate")})})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM BudgetExpense WHERE (BEID = ?)"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_BEID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BEID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = resources.GetString("OleDbInsertCommand1.CommandText")
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("BEAmt", System.Data.OleDb.OleDbType.Currency, 0, "BEAmt"), New System.Data.OleDb.OleDbParameter("BEDescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BEDescription"), New System.Data.OleDb.OleDbParameter("BEID", System.Data.OleDb.OleDbType.[Guid], 0, "BEID"), New System.Data.OleDb.OleDbParameter("BEMarkup", System.Data.OleDb.OleDbType.[Double], 0, "BEMarkup"), New System.Data.OleDb.OleDbParameter("BETax1_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax1_Rate"), New System.Data.OleDb.OleDbParameter("BETax2_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax2_Rate"), New System.Data.OleDb.OleDbParameter("BETax3_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax3_Rate"), New System.Data.OleDb.OleDbParameter("BEUnits", System.Data.OleDb.OleDbType.[Double], 0, "BEUnits"), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpID", System.Data.OleDb.OleDbType.VarWChar, 31, "ExpID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("XGID", System.Data.OleDb.OleDbType.VarWChar, 15, "XGID")})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT BEAmt, BEDescription, BEID, BEMarkup, BETax1_Rate, BETax2_Rate, BETax3_Rate" & _
            ", BEUnits, BudgetID, EGID, EmployeeID, ExpID, LastUpdated, PercentComplete, QBLi" & _
            "nkID, XGID FROM BudgetExpense"
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("BEAmt", System.Data.OleDb.OleDbType.Currency, 0, "BEAmt"), New System.Data.OleDb.OleDbParameter("BEDescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BEDescription"), New System.Data.OleDb.OleDbParameter("BEID", System.Data.OleDb.OleDbType.[Guid], 0, "BEID"), New System.Data.OleDb.OleDbParameter("BEMarkup", System.Data.OleDb.OleDbType.[Double], 0, "BEMarkup"), New System.Data.OleDb.OleDbParameter("BETax1_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax1_Rate"), New System.Data.OleDb.OleDbParameter("BETax2_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax2_Rate"), New System.Data.OleDb.OleDbParameter("BETax3_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax3_Rate"), New System.Data.OleDb.OleDbParameter("BEUnits", System.Data.OleDb.OleDbType.[Double], 0, "BEUnits"), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpID", System.Data.OleDb.OleDbType.VarWChar, 31, "ExpID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("XGID", System.Data.OleDb.OleDbType.VarWChar, 15, "XGID"), New System.Data.OleDb.OleDbParameter("Original_BEID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BEID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'panelTop
        '
        Me.panelTop.BackColor = System.Drawing.Color.Transparent
        Me.panelTop.Controls.Add(Me.cmbBudgStatus)
        Me.panelTop.Controls.Add(Me.cmbEFS)
        Me.panelTop.Controls.Add(Me.txtDesc)
        Me.panelTop.Controls.Add(Me.Label2)
        Me.panelTop.Controls.Add(Me.cmbBudgetID)
        Me.panelTop.Controls.Add(Me.Label1)
        Me.panelTop.Controls.Add(Me.Label3)
        Me.panelTop.Controls.Add(Me.cmbFS)
        Me.panelTop.Controls.Add(Me.Label4)
        Me.panelTop.Controls.Add(Me.cmbEmpID)
        Me.panelTop.Controls.Add(Me.Label5)
        Me.panelTop.Controls.Add(Me.Label17)
        Me.panelTop.Location = New System.Drawing.Point(0, 20)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(670, 94)
        Me.panelTop.TabIndex = 11
        '
        'cmbBudgStatus
        '
        Me.cmbBudgStatus.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "Active"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "Inactive"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "Incomplete"
        Me.cmbBudgStatus.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.cmbBudgStatus.Location = New System.Drawing.Point(480, 35)
        Me.cmbBudgStatus.Name = "cmbBudgStatus"
        Me.cmbBudgStatus.Size = New System.Drawing.Size(184, 21)
        Me.cmbBudgStatus.TabIndex = 3
        '
        'cmbEFS
        '
        Appearance10.BackColor = System.Drawing.Color.White
        Me.cmbEFS.Appearance = Appearance10
        Me.cmbEFS.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbEFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEFS.Location = New System.Drawing.Point(480, 67)
        Me.cmbEFS.Name = "cmbEFS"
        Me.cmbEFS.Size = New System.Drawing.Size(184, 22)
        Me.cmbEFS.TabIndex = 5
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(480, 7)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(184, 20)
        Me.txtDesc.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(408, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Description:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBudgetID
        '
        Appearance11.BackColor = System.Drawing.Color.White
        Me.cmbBudgetID.Appearance = Appearance11
        Me.cmbBudgetID.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbBudgetID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBudgetID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbBudgetID.Location = New System.Drawing.Point(133, 7)
        Me.cmbBudgetID.Name = "cmbBudgetID"
        Me.cmbBudgetID.Size = New System.Drawing.Size(184, 22)
        Me.cmbBudgetID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Budget ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(8, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Service Fee Schedule:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbFS
        '
        Appearance12.BackColor = System.Drawing.Color.White
        Me.cmbFS.Appearance = Appearance12
        Me.cmbFS.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFS.Location = New System.Drawing.Point(133, 67)
        Me.cmbFS.Name = "cmbFS"
        Me.cmbFS.Size = New System.Drawing.Size(183, 22)
        Me.cmbFS.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(44, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Created By:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbEmpID
        '
        Appearance13.BackColor = System.Drawing.Color.White
        Me.cmbEmpID.Appearance = Appearance13
        Me.cmbEmpID.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbEmpID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmpID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEmpID.Location = New System.Drawing.Point(133, 35)
        Me.cmbEmpID.Name = "cmbEmpID"
        Me.cmbEmpID.Size = New System.Drawing.Size(183, 22)
        Me.cmbEmpID.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(330, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(146, 16)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Expense Fee Schedule:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(390, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 16)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Status:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dropdownExpense
        '
        Me.dropdownExpense.Location = New System.Drawing.Point(274, 290)
        Me.dropdownExpense.Name = "dropdownExpense"
        Me.dropdownExpense.Size = New System.Drawing.Size(104, 24)
        Me.dropdownExpense.TabIndex = 4
        Me.dropdownExpense.Text = "UltraDropDown1"
        Me.dropdownExpense.Visible = False
        '
        'dropdownExpenseGroup
        '
        Me.dropdownExpenseGroup.Location = New System.Drawing.Point(164, 287)
        Me.dropdownExpenseGroup.Name = "dropdownExpenseGroup"
        Me.dropdownExpenseGroup.Size = New System.Drawing.Size(104, 24)
        Me.dropdownExpenseGroup.TabIndex = 5
        Me.dropdownExpenseGroup.Text = "UltraDropDown1"
        Me.dropdownExpenseGroup.Visible = False
        '
        'dropdownActivity
        '
        Me.dropdownActivity.Location = New System.Drawing.Point(384, 290)
        Me.dropdownActivity.Name = "dropdownActivity"
        Me.dropdownActivity.Size = New System.Drawing.Size(104, 24)
        Me.dropdownActivity.TabIndex = 2
        Me.dropdownActivity.Text = "UltraDropDown1"
        Me.dropdownActivity.Visible = False
        '
        'dropdownAG
        '
        Me.dropdownAG.Location = New System.Drawing.Point(164, 320)
        Me.dropdownAG.Name = "dropdownAG"
        Me.dropdownAG.Size = New System.Drawing.Size(104, 24)
        Me.dropdownAG.TabIndex = 4
        Me.dropdownAG.Text = "UltraDropDown1"
        Me.dropdownAG.Visible = False
        '
        'dropdownEmpID
        '
        Me.dropdownEmpID.Location = New System.Drawing.Point(274, 320)
        Me.dropdownEmpID.Name = "dropdownEmpID"
        Me.dropdownEmpID.Size = New System.Drawing.Size(104, 24)
        Me.dropdownEmpID.TabIndex = 3
        Me.dropdownEmpID.Text = "UltraDropDown1"
        Me.dropdownEmpID.Visible = False
        '
        'dropdownEmpGroup
        '
        Me.dropdownEmpGroup.Location = New System.Drawing.Point(384, 320)
        Me.dropdownEmpGroup.Name = "dropdownEmpGroup"
        Me.dropdownEmpGroup.Size = New System.Drawing.Size(104, 24)
        Me.dropdownEmpGroup.TabIndex = 3
        Me.dropdownEmpGroup.Text = "UltraDropDown1"
        Me.dropdownEmpGroup.Visible = False
        '
        'chkApprove
        '
        Me.chkApprove.BackColor = System.Drawing.Color.Transparent
        Me.chkApprove.Location = New System.Drawing.Point(422, 120)
        Me.chkApprove.Name = "chkApprove"
        Me.chkApprove.Size = New System.Drawing.Size(68, 18)
        Me.chkApprove.TabIndex = 9
        Me.chkApprove.Text = "&Approve"
        Me.ToolTipBudget.SetToolTip(Me.chkApprove, "Approve and prevent unauthorized editing")
        Me.chkApprove.UseVisualStyleBackColor = False
        '
        'mskMisc
        '
        Me.mskMisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskMisc.Location = New System.Drawing.Point(566, 332)
        Me.mskMisc.MaxLength = 9
        Me.mskMisc.Name = "mskMisc"
        Me.mskMisc.Size = New System.Drawing.Size(102, 20)
        Me.mskMisc.TabIndex = 8
        Me.mskMisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBudgetTotal
        '
        Me.lblBudgetTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBudgetTotal.BackColor = System.Drawing.Color.White
        Me.lblBudgetTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBudgetTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBudgetTotal.ForeColor = System.Drawing.Color.Black
        Me.lblBudgetTotal.Location = New System.Drawing.Point(566, 353)
        Me.lblBudgetTotal.Name = "lblBudgetTotal"
        Me.lblBudgetTotal.Size = New System.Drawing.Size(102, 21)
        Me.lblBudgetTotal.TabIndex = 9
        Me.lblBudgetTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActivityTot
        '
        Me.lblActivityTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActivityTot.BackColor = System.Drawing.Color.White
        Me.lblActivityTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityTot.ForeColor = System.Drawing.Color.Black
        Me.lblActivityTot.Location = New System.Drawing.Point(566, 287)
        Me.lblActivityTot.Name = "lblActivityTot"
        Me.lblActivityTot.Size = New System.Drawing.Size(102, 20)
        Me.lblActivityTot.TabIndex = 11
        Me.lblActivityTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpenseTot
        '
        Me.lblExpenseTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExpenseTot.BackColor = System.Drawing.Color.White
        Me.lblExpenseTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExpenseTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpenseTot.ForeColor = System.Drawing.Color.Black
        Me.lblExpenseTot.Location = New System.Drawing.Point(566, 309)
        Me.lblExpenseTot.Name = "lblExpenseTot"
        Me.lblExpenseTot.Size = New System.Drawing.Size(102, 20)
        Me.lblExpenseTot.TabIndex = 7
        Me.lblExpenseTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFake
        '
        Me.lblFake.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFake.BackColor = System.Drawing.Color.White
        Me.lblFake.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFake.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFake.ForeColor = System.Drawing.Color.Black
        Me.lblFake.Location = New System.Drawing.Point(570, 309)
        Me.lblFake.Name = "lblFake"
        Me.lblFake.Size = New System.Drawing.Size(98, 18)
        Me.lblFake.TabIndex = 9
        Me.lblFake.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(440, 355)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(125, 18)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Total:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(405, 333)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(160, 18)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Misc Amount:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(408, 310)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(157, 17)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Expense Total:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(410, 287)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(155, 19)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Labor Total:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkSearch
        '
        Me.lnkSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSearch.BackColor = System.Drawing.Color.Transparent
        Me.lnkSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSearch.Image = CType(resources.GetObject("lnkSearch.Image"), System.Drawing.Image)
        Me.lnkSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSearch.Location = New System.Drawing.Point(538, 4)
        Me.lnkSearch.Name = "lnkSearch"
        Me.lnkSearch.Size = New System.Drawing.Size(46, 14)
        Me.lnkSearch.TabIndex = 10
        Me.lnkSearch.TabStop = True
        Me.lnkSearch.Text = "Find"
        Me.lnkSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipBudget.SetToolTip(Me.lnkSearch, "Search Budget")
        '
        'tabBudget
        '
        Me.tabBudget.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabBudget.BackColorInternal = System.Drawing.Color.Transparent
        Me.tabBudget.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabBudget.Controls.Add(Me.TabPage1)
        Me.tabBudget.Controls.Add(Me.TabPage2)
        Me.tabBudget.Location = New System.Drawing.Point(3, 116)
        Me.tabBudget.Name = "tabBudget"
        Me.tabBudget.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabBudget.Size = New System.Drawing.Size(671, 165)
        Me.tabBudget.Style = CType(13, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
        Me.tabBudget.TabIndex = 505
        Me.tabBudget.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        Me.tabBudget.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab1.Key = "Service   "
        UltraTab1.TabPage = Me.TabPage1
        UltraTab1.Text = "Service   "
        UltraTab2.Key = "Expense  "
        UltraTab2.TabPage = Me.TabPage2
        UltraTab2.Text = "Expense  "
        Me.tabBudget.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(669, 142)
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
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        kSendTo.InstanceProps.IsFirstInGroup = True
        kHelpToolbar.InstanceProps.IsFirstInGroup = True
        kDeleteToolbar.InstanceProps.IsFirstInGroup = True
        kConvertEstimateToolbar.InstanceProps.IsFirstInGroup = True
        kNewToolbar.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kSendTo, kGridFit, kHelpToolbar, kPrintToolbar, kDeleteToolbar, kDeleteBudgetToolbar, kConvertEstimateToolbar, kCreateInvoiceToolbar, kAssignToolbar, kNewToolbar, kSaveToolbar, kCloseToolbar})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        kHelpToolbar2.SharedProps.AppearancesSmall.Appearance = Appearance14
        kHelpToolbar2.SharedProps.Caption = "&Help"
        kHelpToolbar2.SharedProps.Category = "Buttons"
        kHelpToolbar2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        kHelpToolbar2.SharedProps.ToolTipText = "Help for Budget"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        MnuBudget_DD.SharedProps.AppearancesSmall.Appearance = Appearance15
        MnuBudget_DD.SharedProps.Caption = "&Print"
        MnuBudget_DD.SharedProps.Category = "Buttons"
        MnuBudget_DD.SharedProps.ToolTipText = "View/Print Budget Details Report"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        kSaveDropDown.SharedProps.AppearancesSmall.Appearance = Appearance16
        kSaveDropDown.SharedProps.Caption = "&Save"
        kSaveDropDown.SharedProps.Category = "Buttons"
        kSaveDropDown.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        kSaveDropDown.SharedProps.ToolTipText = "Save"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        MnuBudgetDDDelete.SharedProps.AppearancesSmall.Appearance = Appearance17
        MnuBudgetDDDelete.SharedProps.Caption = "&Delete"
        MnuBudgetDDDelete.SharedProps.Category = "Buttons"
        MnuBudgetDDDelete.SharedProps.ToolTipText = "Delete the Selected Budget Item"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        MnuBudgetDD_DelBudg.SharedProps.AppearancesSmall.Appearance = Appearance18
        MnuBudgetDD_DelBudg.SharedProps.Caption = "Delete Budg"
        MnuBudgetDD_DelBudg.SharedProps.Category = "Buttons"
        MnuBudgetDD_DelBudg.SharedProps.ToolTipText = "Delete Entire Budget"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        kNewDropDown.SharedProps.AppearancesSmall.Appearance = Appearance19
        kNewDropDown.SharedProps.Caption = "&New"
        kNewDropDown.SharedProps.Category = "Buttons"
        kNewDropDown.SharedProps.ToolTipText = "Add a New Budget"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        kCloseDropDown.SharedProps.AppearancesSmall.Appearance = Appearance20
        kCloseDropDown.SharedProps.Caption = "&Close"
        kCloseDropDown.SharedProps.Category = "Buttons"
        kCloseDropDown.SharedProps.ToolTipText = "Close Budget"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        kSendToMenu.SharedProps.AppearancesSmall.Appearance = Appearance21
        kSendToMenu.SharedProps.ToolTipText = "Send Selected Record to . . ."
        kSendToMenu.SharedProps.Visible = False
        kSendToMenu.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kQuickBooks, KSBA})
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        kQuickBooksToolbar.SharedProps.AppearancesSmall.Appearance = Appearance22
        kQuickBooksToolbar.SharedProps.Caption = "&QuickBooks"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        KSBAToolbar.SharedProps.AppearancesSmall.Appearance = Appearance23
        KSBAToolbar.SharedProps.Caption = "&Microsoft OA"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        kAutofitToolobar.SharedProps.AppearancesSmall.Appearance = Appearance24
        kAutofitToolobar.SharedProps.Caption = "Auto Fit"
        kAutofitToolobar.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kAutofitToolobar.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        kCreateInvoice.SharedProps.AppearancesSmall.Appearance = Appearance25
        kCreateInvoice.SharedProps.Caption = "&Invoice"
        kCreateInvoice.SharedProps.Category = "Buttons"
        kCreateInvoice.SharedProps.ToolTipText = "Convert to Invoice"
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        kConvertEstimate.SharedProps.AppearancesSmall.Appearance = Appearance26
        kConvertEstimate.SharedProps.Caption = "Estimate"
        kConvertEstimate.SharedProps.Category = "Buttons"
        kConvertEstimate.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kConvertEstimate.SharedProps.ToolTipText = "Convert to Estimate"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        kSendTo_DD.SharedProps.AppearancesSmall.Appearance = Appearance27
        kSendTo_DD.SharedProps.Caption = "Send To"
        kSendTo_DD.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kSendTo_DD.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kCreateInvoiceSendTo, kConvertEstimateSendTo})
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        kZoomEstimate.SharedProps.AppearancesSmall.Appearance = Appearance28
        kZoomEstimate.SharedProps.Caption = "Estimate"
        kZoomEstimate.SharedProps.ToolTipText = "Go to Estimate Screen"
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        kAssign.SharedProps.AppearancesSmall.Appearance = Appearance29
        kAssign.SharedProps.Caption = "&Assign"
        Appearance30.Image = CType(resources.GetObject("Appearance30.Image"), Object)
        MnuGridFit.SharedProps.AppearancesSmall.Appearance = Appearance30
        MnuGridFit.SharedProps.Caption = "Layout"
        MnuGridFit.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutofitMenu, kBestFitMenu})
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        kBestFitToolbar.SharedProps.AppearancesSmall.Appearance = Appearance31
        kBestFitToolbar.SharedProps.Caption = "&Best Fit"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelpToolbar2, MnuBudget_DD, kSaveDropDown, MnuBudgetDDDelete, MnuBudgetDD_DelBudg, kNewDropDown, kCloseDropDown, kSendToMenu, kQuickBooksToolbar, KSBAToolbar, kAutofitToolobar, kCreateInvoice, kConvertEstimate, kSendTo_DD, kZoomEstimate, kAssign, MnuGridFit, kBestFitToolbar})
        '
        'frmBudg_Fill_Panel
        '
        Me.frmBudg_Fill_Panel.Controls.Add(Me.lnkSearch)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.panelTop)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.chkActRates)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.ExpenseDropDown)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.ActivityDropDown)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.EmployeeDropDown)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.chkShowVendors)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.chkShowPercentDone)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.chkApprove)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.tabBudget)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.dropdownExpense)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.dropdownExpenseGroup)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.dropdownActivity)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.dropdownAG)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.dropdownEmpID)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.dropdownEmpGroup)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.lblExpenseTot)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.lblActivityTot)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.Label13)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.Label12)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.lblBudgetTotal)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.mskMisc)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.Label15)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.lblFake)
        Me.frmBudg_Fill_Panel.Controls.Add(Me.Label14)
        Me.frmBudg_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmBudg_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBudg_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmBudg_Fill_Panel.Name = "frmBudg_Fill_Panel"
        Me.frmBudg_Fill_Panel.Size = New System.Drawing.Size(674, 384)
        Me.frmBudg_Fill_Panel.TabIndex = 12
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(599, 3)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(67, 18)
        Me.lnkHelp.TabIndex = 30
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkActRates
        '
        Me.chkActRates.AutoSize = True
        Me.chkActRates.Location = New System.Drawing.Point(494, 120)
        Me.chkActRates.Name = "chkActRates"
        Me.chkActRates.Size = New System.Drawing.Size(147, 17)
        Me.chkActRates.TabIndex = 511
        Me.chkActRates.Text = "Rates From Activity Table"
        Me.chkActRates.UseVisualStyleBackColor = True
        '
        'ExpenseDropDown
        '
        Me.ExpenseDropDown.Location = New System.Drawing.Point(393, 350)
        Me.ExpenseDropDown.Name = "ExpenseDropDown"
        Me.ExpenseDropDown.Size = New System.Drawing.Size(104, 24)
        Me.ExpenseDropDown.TabIndex = 510
        Me.ExpenseDropDown.Text = "DropDown"
        Me.ExpenseDropDown.Visible = False
        '
        'ActivityDropDown
        '
        Me.ActivityDropDown.Location = New System.Drawing.Point(285, 352)
        Me.ActivityDropDown.Name = "ActivityDropDown"
        Me.ActivityDropDown.Size = New System.Drawing.Size(104, 24)
        Me.ActivityDropDown.TabIndex = 509
        Me.ActivityDropDown.Text = "DropDown"
        Me.ActivityDropDown.Visible = False
        '
        'EmployeeDropDown
        '
        Me.EmployeeDropDown.Location = New System.Drawing.Point(180, 354)
        Me.EmployeeDropDown.Name = "EmployeeDropDown"
        Me.EmployeeDropDown.Size = New System.Drawing.Size(104, 24)
        Me.EmployeeDropDown.TabIndex = 508
        Me.EmployeeDropDown.Text = "DropDown"
        Me.EmployeeDropDown.Visible = False
        '
        'chkShowVendors
        '
        Me.chkShowVendors.BackColor = System.Drawing.Color.Transparent
        Me.chkShowVendors.Location = New System.Drawing.Point(208, 120)
        Me.chkShowVendors.Name = "chkShowVendors"
        Me.chkShowVendors.Size = New System.Drawing.Size(108, 16)
        Me.chkShowVendors.TabIndex = 507
        Me.chkShowVendors.Text = "Show Vendors"
        Me.chkShowVendors.UseVisualStyleBackColor = False
        '
        'chkShowPercentDone
        '
        Me.chkShowPercentDone.BackColor = System.Drawing.Color.Transparent
        Me.chkShowPercentDone.Location = New System.Drawing.Point(319, 120)
        Me.chkShowPercentDone.Name = "chkShowPercentDone"
        Me.chkShowPercentDone.Size = New System.Drawing.Size(100, 16)
        Me.chkShowPercentDone.TabIndex = 506
        Me.chkShowPercentDone.Text = "Sho&w % Done"
        Me.chkShowPercentDone.UseVisualStyleBackColor = False
        '
        '_frmBudg_Toolbars_Dock_Area_Left
        '
        Me._frmBudg_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBudg_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBudg_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmBudg_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBudg_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmBudg_Toolbars_Dock_Area_Left.Name = "_frmBudg_Toolbars_Dock_Area_Left"
        Me._frmBudg_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 384)
        Me._frmBudg_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmBudg_Toolbars_Dock_Area_Right
        '
        Me._frmBudg_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBudg_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBudg_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmBudg_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBudg_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(674, 50)
        Me._frmBudg_Toolbars_Dock_Area_Right.Name = "_frmBudg_Toolbars_Dock_Area_Right"
        Me._frmBudg_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 384)
        Me._frmBudg_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmBudg_Toolbars_Dock_Area_Top
        '
        Me._frmBudg_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBudg_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBudg_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmBudg_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBudg_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmBudg_Toolbars_Dock_Area_Top.Name = "_frmBudg_Toolbars_Dock_Area_Top"
        Me._frmBudg_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(674, 50)
        Me._frmBudg_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmBudg_Toolbars_Dock_Area_Bottom
        '
        Me._frmBudg_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmBudg_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmBudg_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmBudg_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmBudg_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 434)
        Me._frmBudg_Toolbars_Dock_Area_Bottom.Name = "_frmBudg_Toolbars_Dock_Area_Bottom"
        Me._frmBudg_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(674, 0)
        Me._frmBudg_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem4, Me.MenuItem5, Me.MenuItem2, Me.MenuItem3, Me.MenuItem13, Me.MenuItem1, Me.MenuItem11, Me.MenuItem14, Me.MenuItem8, Me.MenuItem7})
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Text = "Create Budget"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "Compute Taxes"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 2
        Me.MenuItem5.Text = "Restrict Time and Expense Entries"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "Create an Invoice from Budget"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "Create Estimate from Budget"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 5
        Me.MenuItem13.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "Change ID"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 7
        Me.MenuItem11.Text = "Change Labels"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 8
        Me.MenuItem14.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 9
        Me.MenuItem8.Text = "Use Grids"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 10
        Me.MenuItem7.Text = "Select Multiple Rows in a Grid"
        '
        'frmBudg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(674, 434)
        Me.MnuBud.SetContextMenuUltra(Me, "UtpBud")
        Me.Controls.Add(Me.frmBudg_Fill_Panel)
        Me.Controls.Add(Me._frmBudg_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmBudg_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmBudg_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmBudg_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(682, 468)
        Me.Name = "frmBudg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Budget"
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gridBudgetActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.gridBudgetExpense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MnuBud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        CType(Me.cmbBudgStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBudgetID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownExpense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownExpenseGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownAG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownEmpID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownEmpGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBudget.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmBudg_Fill_Panel.ResumeLayout(False)
        Me.frmBudg_Fill_Panel.PerformLayout()
        CType(Me.ExpenseDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActivityDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmployeeDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
