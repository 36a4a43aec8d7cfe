Partial Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents cmdExpEmpIDShow As System.Windows.Forms.Button
    Friend WithEvents txtEmpID As System.Windows.Forms.TextBox
    Friend WithEvents cmdExpenseIDShow As System.Windows.Forms.Button
    Friend WithEvents txtExpenseIDSel As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkExpense As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmp As System.Windows.Forms.CheckBox
    Friend WithEvents gridExpenseID As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridExpGrpID As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridExpEmpGrpID As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmdExpEmpGrpIDShow As System.Windows.Forms.Button
    Friend WithEvents txtEmpGrpID As System.Windows.Forms.TextBox
    Friend WithEvents cmdExpGrpIDShow As System.Windows.Forms.Button
    Friend WithEvents txtExpGrpID As System.Windows.Forms.TextBox
    Friend WithEvents chkXG As System.Windows.Forms.CheckBox
    Friend WithEvents chkEG As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbExpFS As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents dropdownEmp As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents ToolTipEFS As System.Windows.Forms.ToolTip
    Friend WithEvents MnuEFS As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents tabFS As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents TabPage1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TabPage2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmFeeSchedExp_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmFeeSchedExp_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFeeSchedExp_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kAutoFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kClearAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim kClearAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim kExport1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExport")
        Dim kExport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExport")
        Dim kDeleteEFS1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteEFS")
        Dim kDeleteEFS As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteEFS")
        Dim kNew1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kDelete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ID1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim ID As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ID")
        Dim Name1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim Name As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Name")
        Dim popupEFS1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popupEFS")
        Dim popupEFS As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popupEFS")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar3")
        Dim kFilters1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters")
        Dim kFilters As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters")
        Dim kNew21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kNew2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kDeleteEFS21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteEFS")
        Dim kDeleteEFS2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteEFS")
        Dim kPrint21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kDelete21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kDelete2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kAutofit21 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit")
        Dim kAutofit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit")
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit")
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit")
        Dim kClose21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kClose2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kAssign1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim kAssign As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim kSendTo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSendTo")
        Dim kSendTo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSendTo")
        Dim kQuickBooks1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim kQuickBooks As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim kSBA1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim kSBA As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("FeeSchedule")
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("Filters")
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.chkShowVendors = New System.Windows.Forms.CheckBox
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.pnlFilter_Fill_Panel = New System.Windows.Forms.Panel
        Me.tbrFilter = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlFilter_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmHowDoI = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.lnkHelpHowDoI = New System.Windows.Forms.LinkLabel
        Me.cmdExpEmpIDShow = New System.Windows.Forms.Button
        Me.txtEmpID = New System.Windows.Forms.TextBox
        Me.cmdExpenseIDShow = New System.Windows.Forms.Button
        Me.txtExpenseIDSel = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkExpense = New System.Windows.Forms.CheckBox
        Me.chkEmp = New System.Windows.Forms.CheckBox
        Me.gridExpenseID = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridExpGrpID = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridExpEmpGrpID = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cmdExpEmpGrpIDShow = New System.Windows.Forms.Button
        Me.txtEmpGrpID = New System.Windows.Forms.TextBox
        Me.cmdExpGrpIDShow = New System.Windows.Forms.Button
        Me.txtExpGrpID = New System.Windows.Forms.TextBox
        Me.chkXG = New System.Windows.Forms.CheckBox
        Me.chkEG = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbExpFS = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbStatus = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.dropdownEmp = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.ToolTipEFS = New System.Windows.Forms.ToolTip(Me.components)
        Me.MnuEFS = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.lblFilter = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lnkSearch = New System.Windows.Forms.LinkLabel
        Me.tabFS = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.TabPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmFeeSchedExp_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.gridFSExp = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.dropdownEmpGroup = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownXG = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.dropdownEC = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.gridExpEmpID = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.pnlFilter.SuspendLayout()
        Me.pnlFilter_Fill_Panel.SuspendLayout()
        Me.pnlFilter_Fill_Panel_Fill_Panel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.frmFeeSchedExp_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        '_frmFeeSchedExp_Toolbars_Dock_Area_Top
        '
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Top.Name = "_frmFeeSchedExp_Toolbars_Dock_Area_Top"
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmFeeSchedExp_Toolbars_Dock_Area_Bottom
        '
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Bottom.Name = "_frmFeeSchedExp_Toolbars_Dock_Area_Bottom"
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'chkShowVendors
        '
        Me.chkShowVendors.Location = New System.Drawing.Point(8, 30)
        Me.chkShowVendors.Size = New System.Drawing.Size(130, 20)
        Me.chkShowVendors.Name = "chkShowVendors"
        Me.chkShowVendors.Text = "Show Vendors"
        '
        'pnlFilter
        '
        Me.pnlFilter.Controls.Add(Me.pnlFilter_Fill_Panel)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilter.Name = "pnlFilter"
        '
        'pnlFilter_Fill_Panel
        '
        Me.pnlFilter_Fill_Panel.Controls.Add(Me.pnlFilter_Fill_Panel_Fill_Panel)
        Me.pnlFilter_Fill_Panel.Controls.Add(Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.pnlFilter_Fill_Panel.Controls.Add(Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.pnlFilter_Fill_Panel.Controls.Add(Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.pnlFilter_Fill_Panel.Controls.Add(Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.pnlFilter_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilter_Fill_Panel.Name = "pnlFilter_Fill_Panel"
        '
        'pnlFilter_Fill_Panel_Fill_Panel
        '
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.chkShowVendors)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.cmdExpEmpIDShow)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.txtEmpID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.cmdExpenseIDShow)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.txtExpenseIDSel)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.Label2)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.chkExpense)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.chkEmp)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.gridExpenseID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.gridExpGrpID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.gridExpEmpGrpID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.cmdExpEmpGrpIDShow)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.txtEmpGrpID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.cmdExpGrpIDShow)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.txtExpGrpID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.chkXG)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.chkEG)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.lblFilter)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Controls.Add(Me.gridExpEmpID)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(8, 8)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(888, 228)
        Me.pnlFilter_Fill_Panel_Fill_Panel.Name = "pnlFilter_Fill_Panel_Fill_Panel"
        '
        '_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tbrFilter
        '
        '_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tbrFilter
        '
        '_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tbrFilter
        '
        '_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tbrFilter
        '
        'cmHowDoI
        '
        Me.cmHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6})
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Apply Filters"
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Change ID"
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Create a Budget"
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "Create an EFS"
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "Select Multiple Items"
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "Use Grids"
        '
        'lnkHelpHowDoI
        '
        Me.lnkHelpHowDoI.Location = New System.Drawing.Point(8, 8)
        Me.lnkHelpHowDoI.Size = New System.Drawing.Size(110, 20)
        Me.lnkHelpHowDoI.Name = "lnkHelpHowDoI"
        Me.lnkHelpHowDoI.Text = "How do I?"
        '
        'cmdExpEmpIDShow
        '
        Me.cmdExpEmpIDShow.Location = New System.Drawing.Point(8, 56)
        Me.cmdExpEmpIDShow.Size = New System.Drawing.Size(28, 21)
        Me.cmdExpEmpIDShow.Name = "cmdExpEmpIDShow"
        Me.cmdExpEmpIDShow.Text = "..."
        '
        'txtEmpID
        '
        Me.txtEmpID.Location = New System.Drawing.Point(144, 83)
        Me.txtEmpID.Size = New System.Drawing.Size(150, 20)
        Me.txtEmpID.Name = "txtEmpID"
        '
        'cmdExpenseIDShow
        '
        Me.cmdExpenseIDShow.Location = New System.Drawing.Point(164, 109)
        Me.cmdExpenseIDShow.Size = New System.Drawing.Size(28, 21)
        Me.cmdExpenseIDShow.Name = "cmdExpenseIDShow"
        Me.cmdExpenseIDShow.Text = "..."
        '
        'txtExpenseIDSel
        '
        Me.txtExpenseIDSel.Location = New System.Drawing.Point(8, 109)
        Me.txtExpenseIDSel.Size = New System.Drawing.Size(150, 20)
        Me.txtExpenseIDSel.Name = "txtExpenseIDSel"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 136)
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = ""
        '
        'chkExpense
        '
        Me.chkExpense.Location = New System.Drawing.Point(8, 162)
        Me.chkExpense.Size = New System.Drawing.Size(130, 20)
        Me.chkExpense.Name = "chkExpense"
        Me.chkExpense.Text = "Expense"
        '
        'chkEmp
        '
        Me.chkEmp.Location = New System.Drawing.Point(8, 83)
        Me.chkEmp.Size = New System.Drawing.Size(130, 20)
        Me.chkEmp.Name = "chkEmp"
        Me.chkEmp.Text = "Emp"
        '
        'gridExpenseID
        '
        Me.gridExpenseID.Location = New System.Drawing.Point(144, 162)
        Me.gridExpenseID.Size = New System.Drawing.Size(180, 90)
        Me.gridExpenseID.Name = "gridExpenseID"
        '
        'gridExpGrpID
        '
        Me.gridExpGrpID.Location = New System.Drawing.Point(8, 258)
        Me.gridExpGrpID.Size = New System.Drawing.Size(180, 90)
        Me.gridExpGrpID.Name = "gridExpGrpID"
        '
        'gridExpEmpGrpID
        '
        Me.gridExpEmpGrpID.Location = New System.Drawing.Point(466, 30)
        Me.gridExpEmpGrpID.Size = New System.Drawing.Size(180, 90)
        Me.gridExpEmpGrpID.Name = "gridExpEmpGrpID"
        '
        'cmdExpEmpGrpIDShow
        '
        Me.cmdExpEmpGrpIDShow.Location = New System.Drawing.Point(838, 30)
        Me.cmdExpEmpGrpIDShow.Size = New System.Drawing.Size(28, 21)
        Me.cmdExpEmpGrpIDShow.Name = "cmdExpEmpGrpIDShow"
        Me.cmdExpEmpGrpIDShow.Text = "..."
        '
        'txtEmpGrpID
        '
        Me.txtEmpGrpID.Location = New System.Drawing.Point(300, 83)
        Me.txtEmpGrpID.Size = New System.Drawing.Size(150, 20)
        Me.txtEmpGrpID.Name = "txtEmpGrpID"
        '
        'cmdExpGrpIDShow
        '
        Me.cmdExpGrpIDShow.Location = New System.Drawing.Point(350, 258)
        Me.cmdExpGrpIDShow.Size = New System.Drawing.Size(28, 21)
        Me.cmdExpGrpIDShow.Name = "cmdExpGrpIDShow"
        Me.cmdExpGrpIDShow.Text = "..."
        '
        'txtExpGrpID
        '
        Me.txtExpGrpID.Location = New System.Drawing.Point(194, 258)
        Me.txtExpGrpID.Size = New System.Drawing.Size(150, 20)
        Me.txtExpGrpID.Name = "txtExpGrpID"
        '
        'chkXG
        '
        Me.chkXG.Location = New System.Drawing.Point(466, 126)
        Me.chkXG.Size = New System.Drawing.Size(130, 20)
        Me.chkXG.Name = "chkXG"
        Me.chkXG.Text = "XG"
        '
        'chkEG
        '
        Me.chkEG.Location = New System.Drawing.Point(466, 152)
        Me.chkEG.Size = New System.Drawing.Size(130, 20)
        Me.chkEG.Name = "chkEG"
        Me.chkEG.Text = "EG"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Expense Fee Schedule ID:"
        '
        'cmbExpFS
        '
        Me.cmbExpFS.Location = New System.Drawing.Point(8, 34)
        Me.cmbExpFS.Size = New System.Drawing.Size(150, 21)
        Me.cmbExpFS.Name = "cmbExpFS"
        Me.cmbExpFS.DisplayMember = ""
        Me.cmbExpFS.ValueMember = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 61)
        Me.Label8.Size = New System.Drawing.Size(110, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Status:"
        '
        'cmbStatus
        '
        Me.cmbStatus.Location = New System.Drawing.Point(8, 87)
        Me.cmbStatus.Size = New System.Drawing.Size(150, 21)
        Me.cmbStatus.Name = "cmbStatus"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 114)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Description:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(8, 140)
        Me.txtDesc.Size = New System.Drawing.Size(150, 20)
        Me.txtDesc.Name = "txtDesc"
        '
        'dropdownEmp
        '
        Me.dropdownEmp.Name = "dropdownEmp"
        '
        'lblFilter
        '
        Me.lblFilter.Location = New System.Drawing.Point(466, 178)
        Me.lblFilter.Size = New System.Drawing.Size(110, 20)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Text = "Filter"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbExpFS)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cmbStatus)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.lnkSearch)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 34)
        Me.GroupBox1.Size = New System.Drawing.Size(216, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = ""
        '
        'lnkSearch
        '
        Me.lnkSearch.Location = New System.Drawing.Point(8, 166)
        Me.lnkSearch.Size = New System.Drawing.Size(110, 20)
        Me.lnkSearch.Name = "lnkSearch"
        Me.lnkSearch.Text = "Search"
        '
        'tabFS
        '
        Me.tabFS.Location = New System.Drawing.Point(8, 256)
        Me.tabFS.Size = New System.Drawing.Size(946, 306)
        Me.tabFS.Name = "tabFS"
        Me.tabFS.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabFS.Controls.Add(Me.TabPage1)
        Me.tabFS.Controls.Add(Me.TabPage2)
        Me.tabFS.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab1.TabPage = Me.TabPage1
        UltraTab1.Text = "Expense Fee Schedule"
        UltraTab2.TabPage = Me.TabPage2
        UltraTab2.Text = "Filters"
        Me.tabFS.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridFSExp)
        Me.TabPage1.Location = New System.Drawing.Point(1, 20)
        Me.TabPage1.Size = New System.Drawing.Size(942, 282)
        Me.TabPage1.Name = "TabPage1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pnlFilter)
        Me.TabPage2.Location = New System.Drawing.Point(1, 20)
        Me.TabPage2.Size = New System.Drawing.Size(942, 282)
        Me.TabPage2.Name = "TabPage2"
        '
        'frmFeeSchedExp_Fill_Panel
        '
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.lnkHelpHowDoI)
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.dropdownEmp)
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.GroupBox1)
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.tabFS)
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.dropdownEmpGroup)
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.dropdownXG)
        Me.frmFeeSchedExp_Fill_Panel.Controls.Add(Me.dropdownEC)
        Me.frmFeeSchedExp_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmFeeSchedExp_Fill_Panel.Name = "frmFeeSchedExp_Fill_Panel"
        '
        '_frmFeeSchedExp_Toolbars_Dock_Area_Left
        '
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Left.Name = "_frmFeeSchedExp_Toolbars_Dock_Area_Left"
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmFeeSchedExp_Toolbars_Dock_Area_Right
        '
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Right.Name = "_frmFeeSchedExp_Toolbars_Dock_Area_Right"
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmFeeSchedExp_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        'gridFSExp
        '
        Me.gridFSExp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridFSExp.Name = "gridFSExp"
        '
        'dropdownEmpGroup
        '
        Me.dropdownEmpGroup.Name = "dropdownEmpGroup"
        '
        'dropdownXG
        '
        Me.dropdownXG.Name = "dropdownXG"
        '
        'dropdownEC
        '
        Me.dropdownEC.Name = "dropdownEC"
        '
        'gridExpEmpID
        '
        Me.gridExpEmpID.Location = New System.Drawing.Point(652, 30)
        Me.gridExpEmpID.Size = New System.Drawing.Size(180, 90)
        Me.gridExpEmpID.Name = "gridExpEmpID"
        '
        'tbrFilter
        '
        Me.tbrFilter.DesignerFlags = 1
        Me.tbrFilter.DockWithinContainer = Me.pnlFilter_Fill_Panel
        Me.tbrFilter.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit1, kClearAll1})
        UltraToolbar1.Text = "tbrFilter"
        Me.tbrFilter.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        kAutoFit.SharedProps.Caption = "Auto Fit"
        kClearAll.SharedProps.Caption = "Clear All"
        Me.tbrFilter.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit, kClearAll})
        '
        'MnuEFS
        '
        Me.MnuEFS.DesignerFlags = 1
        Me.MnuEFS.DockWithinContainer = Me
        Me.MnuEFS.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {popupEFS1})
        UltraToolbar2.Visible = False
        UltraToolbar2.Text = "MnuEFS"
        Me.MnuEFS.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        kExport.SharedProps.Caption = "Export"
        kDeleteEFS.SharedProps.Caption = "Delete EFS"
        kNew.SharedProps.Caption = "New"
        kDelete.SharedProps.Caption = "Delete"
        kPrint.SharedProps.Caption = "Print"
        kClose.SharedProps.Caption = "Close"
        ID.SharedProps.Caption = "ID"
        Name.SharedProps.Caption = "Name"
        popupEFS.SharedProps.Caption = "popupEFS"
        popupEFS.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kExport1, kDeleteEFS1, kNew1, kDelete1, kPrint1, kClose1, ID1, Name1})
        Me.MnuEFS.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kExport, kDeleteEFS, kNew, kDelete, kPrint, kClose, ID, Name, popupEFS})
        Me.MnuEFS.SetContextMenuUltra(Me.gridFSExp, "popupEFS")
        Me.MnuEFS.SetContextMenuUltra(Me.cmbExpFS, "popupEFS")
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ShowFullMenusDelay = 500
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kFilters1, kNew21, kDeleteEFS21, kPrint21, kDelete21, kAutofit21, kBestFit1, kClose21, kHelp1, kAssign1, kSendTo1, kQuickBooks1, kSBA1})
        UltraToolbar3.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        kFilters.SharedProps.Caption = "Filters"
        kNew2.SharedProps.Caption = "New"
        kDeleteEFS2.SharedProps.Caption = "Delete EFS"
        kPrint2.SharedProps.Caption = "Print"
        kDelete2.SharedProps.Caption = "Delete"
        kAutofit2.SharedProps.Caption = "Autofit"
        kBestFit.SharedProps.Caption = "Best Fit"
        kClose2.SharedProps.Caption = "Close"
        kHelp.SharedProps.Caption = "Help"
        kAssign.SharedProps.Caption = "Assign"
        kSendTo.SharedProps.Caption = "Send To"
        kQuickBooks.SharedProps.Caption = "Quick Books"
        kSBA.SharedProps.Caption = "SBA"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kFilters, kNew2, kDeleteEFS2, kPrint2, kDelete2, kAutofit2, kBestFit, kClose2, kHelp, kAssign, kSendTo, kQuickBooks, kSBA})
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "EFSDetails", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("Amount", "Amount"), New System.Data.Common.DataColumnMapping("EGID", "EGID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ExpCost", "ExpCost"), New System.Data.Common.DataColumnMapping("ExpID", "ExpID"), New System.Data.Common.DataColumnMapping("FSCounter", "FSCounter"), New System.Data.Common.DataColumnMapping("FSExpID", "FSExpID"), New System.Data.Common.DataColumnMapping("FSExpMarkup", "FSExpMarkup"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("Reimbursable", "Reimbursable"), New System.Data.Common.DataColumnMapping("Tax1_Rate", "Tax1_Rate"), New System.Data.Common.DataColumnMapping("Tax2_Rate", "Tax2_Rate"), New System.Data.Common.DataColumnMapping("Tax3_Rate", "Tax3_Rate"), New System.Data.Common.DataColumnMapping("XGID", "XGID")})})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT Amount, EGID, EmployeeID, ExpCost, ExpID, FSCounter, FSExpID, FSExpMarkup" & _
            ", LastUpdated, QBLinkID, Reimbursable, Tax1_Rate, Tax2_Rate, Tax3_Rate, XGID FRO" & _
            "M FeeScheduleDetailExp"
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = "INSERT INTO FeeScheduleDetailExp (Amount, EGID, EmployeeID, ExpCost, ExpID, FSCo" & _
            "unter, FSExpID, FSExpMarkup, LastUpdated, QBLinkID, Reimbursable, Tax1_Rate, Tax" & _
            "2_Rate, Tax3_Rate, XGID) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Amount", System.Data.OleDb.OleDbType.VarWChar, 0, "Amount"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 0, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpCost", System.Data.OleDb.OleDbType.VarWChar, 0, "ExpCost"), New System.Data.OleDb.OleDbParameter("ExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "ExpID"), New System.Data.OleDb.OleDbParameter("FSCounter", System.Data.OleDb.OleDbType.VarWChar, 0, "FSCounter"), New System.Data.OleDb.OleDbParameter("FSExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpID"), New System.Data.OleDb.OleDbParameter("FSExpMarkup", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpMarkup"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.VarWChar, 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Reimbursable", System.Data.OleDb.OleDbType.VarWChar, 0, "Reimbursable"), New System.Data.OleDb.OleDbParameter("Tax1_Rate", System.Data.OleDb.OleDbType.VarWChar, 0, "Tax1_Rate"), New System.Data.OleDb.OleDbParameter("Tax2_Rate", System.Data.OleDb.OleDbType.VarWChar, 0, "Tax2_Rate"), New System.Data.OleDb.OleDbParameter("Tax3_Rate", System.Data.OleDb.OleDbType.VarWChar, 0, "Tax3_Rate"), New System.Data.OleDb.OleDbParameter("XGID", System.Data.OleDb.OleDbType.VarWChar, 0, "XGID")})
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = "UPDATE FeeScheduleDetailExp SET Amount = ?, EGID = ?, EmployeeID = ?, ExpCost = " & _
            "?, ExpID = ?, FSCounter = ?, FSExpID = ?, FSExpMarkup = ?, LastUpdated = ?, QBLi" & _
            "nkID = ?, Reimbursable = ?, Tax1_Rate = ?, Tax2_Rate = ?, Tax3_Rate = ?, XGID = " & _
            "? WHERE (FSCounter = ?)"
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Amount", System.Data.OleDb.OleDbType.VarWChar, 0, "Amount"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 0, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpCost", System.Data.OleDb.OleDbType.VarWChar, 0, "ExpCost"), New System.Data.OleDb.OleDbParameter("ExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "ExpID"), New System.Data.OleDb.OleDbParameter("FSCounter", System.Data.OleDb.OleDbType.VarWChar, 0, "FSCounter"), New System.Data.OleDb.OleDbParameter("FSExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpID"), New System.Data.OleDb.OleDbParameter("FSExpMarkup", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpMarkup"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.VarWChar, 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Reimbursable", System.Data.OleDb.OleDbType.VarWChar, 0, "Reimbursable"), New System.Data.OleDb.OleDbParameter("Tax1_Rate", System.Data.OleDb.OleDbType.VarWChar, 0, "Tax1_Rate"), New System.Data.OleDb.OleDbParameter("Tax2_Rate", System.Data.OleDb.OleDbType.VarWChar, 0, "Tax2_Rate"), New System.Data.OleDb.OleDbParameter("Tax3_Rate", System.Data.OleDb.OleDbType.VarWChar, 0, "Tax3_Rate"), New System.Data.OleDb.OleDbParameter("XGID", System.Data.OleDb.OleDbType.VarWChar, 0, "XGID"), New System.Data.OleDb.OleDbParameter("Original_FSCounter", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FSCounter", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM FeeScheduleDetailExp WHERE (FSCounter = ?)"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_FSCounter", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "FSCounter", System.Data.DataRowVersion.Original, Nothing)})
        '
        'frmFeeSchedExp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(976, 644)
        Me.Controls.Add(Me.frmFeeSchedExp_Fill_Panel)
        Me.Controls.Add(Me._frmFeeSchedExp_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmFeeSchedExp_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmFeeSchedExp_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmFeeSchedExp_Toolbars_Dock_Area_Right)
        Me.Name = "frmFeeSchedExp"
        Me.Text = "Expense Fee Schedule"
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter_Fill_Panel.ResumeLayout(False)
        Me.pnlFilter_Fill_Panel_Fill_Panel.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.frmFeeSchedExp_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
