Partial Class frmFilter
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmFilter_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmFilter_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFilter_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFilter_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmFilter_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents MainUltraTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents FilterPanel1 As System.Windows.Forms.Panel
    Friend WithEvents TBFilter As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents FilterPanel2 As System.Windows.Forms.Panel
    Friend WithEvents _FilterPanel2_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FilterPanel2_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FilterPanel2_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _FilterPanel2_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ManagerUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ProjectUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents EmployeeUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ClientUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ClientGroupUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ProjectGroupUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents TitleUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents DepartmentUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents StateUltraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents VendorToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents VendorFromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents VendorBQUserCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VendorDateHiredCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents VendorVendorButton As System.Windows.Forms.Button
    Friend WithEvents VendorVendorGroupButton As System.Windows.Forms.Button
    Friend WithEvents VendorStateButton As System.Windows.Forms.Button
    Friend WithEvents VendorVendorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VendorVendorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents VendorVendorGroupTextBox As System.Windows.Forms.TextBox


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kSetFilter1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim kSetFilter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim kFilters1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFilters")
        Dim kFilters As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFilters")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kApply1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim kApply As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim kOK1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim kOK As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim kCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim kCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim kAutoFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kClearAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim kClearAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("Vendor")
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("Emp")
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("ClientDoc")
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("Project")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmFilter_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmFilter_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFilter_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFilter_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmFilter_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.MainUltraTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.FilterPanel1 = New System.Windows.Forms.Panel
        Me.TBFilter = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.FilterPanel2 = New System.Windows.Forms.Panel
        Me._FilterPanel2_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FilterPanel2_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FilterPanel2_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._FilterPanel2_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ManagerUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ProjectUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.EmployeeUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ClientUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ClientGroupUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ProjectGroupUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.TitleUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.DepartmentUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.StateUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.VendorToDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.VendorFromDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.VendorBQUserCheckBox = New System.Windows.Forms.CheckBox
        Me.VendorDateHiredCheckBox = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.VendorVendorButton = New System.Windows.Forms.Button
        Me.VendorVendorGroupButton = New System.Windows.Forms.Button
        Me.VendorStateButton = New System.Windows.Forms.Button
        Me.VendorVendorCheckBox = New System.Windows.Forms.CheckBox
        Me.VendorVendorTextBox = New System.Windows.Forms.TextBox
        Me.VendorVendorGroupTextBox = New System.Windows.Forms.TextBox
        Me.VendorStateTextBox = New System.Windows.Forms.TextBox
        Me.VendorStateCheckBox = New System.Windows.Forms.CheckBox
        Me.VendorVendorGroupCheckBox = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.EmployeeToDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.EmployeeFromDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.EmployeeBQUserCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeDateHiredCheckBox = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.EmployeeEmployeeButton = New System.Windows.Forms.Button
        Me.EmployeeEmployeeGroupButton = New System.Windows.Forms.Button
        Me.EmployeeTitleButton = New System.Windows.Forms.Button
        Me.EmployeeDepartmentButton = New System.Windows.Forms.Button
        Me.EmployeeStateButton = New System.Windows.Forms.Button
        Me.EmployeeDepartmentCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeTitleCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeEmployeeCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeEmployeeTextBox = New System.Windows.Forms.TextBox
        Me.EmployeeEmployeeGroupTextBox = New System.Windows.Forms.TextBox
        Me.EmployeeTitleTextBox = New System.Windows.Forms.TextBox
        Me.EmployeeDepartmentTextBox = New System.Windows.Forms.TextBox
        Me.EmployeeStateTextBox = New System.Windows.Forms.TextBox
        Me.EmployeeStateCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeEmployeeGroupCheckBox = New System.Windows.Forms.CheckBox
        Me.ZipUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.CityUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ClientToDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.ClientFromDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.ClientSinceCheckBox = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.ClientClientButton = New System.Windows.Forms.Button
        Me.ClientClientGroupButton = New System.Windows.Forms.Button
        Me.ClientCityButton = New System.Windows.Forms.Button
        Me.ClientStateButton = New System.Windows.Forms.Button
        Me.ClientZipButton = New System.Windows.Forms.Button
        Me.ClientStateCheckBox = New System.Windows.Forms.CheckBox
        Me.ClientCityCheckBox = New System.Windows.Forms.CheckBox
        Me.ClientClientCheckBox = New System.Windows.Forms.CheckBox
        Me.ClientClientTextBox = New System.Windows.Forms.TextBox
        Me.ClientClientGroupTextBox = New System.Windows.Forms.TextBox
        Me.ClientCityTextBox = New System.Windows.Forms.TextBox
        Me.ClientStateTextBox = New System.Windows.Forms.TextBox
        Me.ClientZipTextBox = New System.Windows.Forms.TextBox
        Me.ClientZipCheckBox = New System.Windows.Forms.CheckBox
        Me.ClientClientGroupCheckBox = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.ProjectProjectButton = New System.Windows.Forms.Button
        Me.ProjectProjectGroupButton = New System.Windows.Forms.Button
        Me.ProjectClientButton = New System.Windows.Forms.Button
        Me.ProjectManagerButton = New System.Windows.Forms.Button
        Me.ProjectContractButton = New System.Windows.Forms.Button
        Me.ProjectStatusButton = New System.Windows.Forms.Button
        Me.ProjectManagerCheckBox = New System.Windows.Forms.CheckBox
        Me.ProjectClientCheckBox = New System.Windows.Forms.CheckBox
        Me.ProjectProjectCheckBox = New System.Windows.Forms.CheckBox
        Me.ProjectProjectTextBox = New System.Windows.Forms.TextBox
        Me.ProjectProjectGroupTextBox = New System.Windows.Forms.TextBox
        Me.ProjectClientTextBox = New System.Windows.Forms.TextBox
        Me.ProjectManagerTextBox = New System.Windows.Forms.TextBox
        Me.ProjectContractTextBox = New System.Windows.Forms.TextBox
        Me.ProjectStatusTextBox = New System.Windows.Forms.TextBox
        Me.ProjectContractCheckBox = New System.Windows.Forms.CheckBox
        Me.ProjectStatusCheckBox = New System.Windows.Forms.CheckBox
        Me.ProjectProjectGroupCheckBox = New System.Windows.Forms.CheckBox
        Me.EmployeeGroupUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.VendorUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.VendorGroupUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ContractUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.StatusUltraGrid = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.FilterImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.VendorPanel = New System.Windows.Forms.Panel
        Me.EmpPanel = New System.Windows.Forms.Panel
        Me.ClientDocPanel = New System.Windows.Forms.Panel
        Me.ProjectPanel = New System.Windows.Forms.Panel
        Me.ProjectShowVendorCheckBox = New System.Windows.Forms.CheckBox
        Me.ClientShowVendorCheckBox = New System.Windows.Forms.CheckBox
        Me.frmFilter_Fill_Panel.SuspendLayout()
        Me.FilterPanel1.SuspendLayout()
        Me.FilterPanel2.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.VendorPanel.SuspendLayout()
        Me.EmpPanel.SuspendLayout()
        Me.ClientDocPanel.SuspendLayout()
        Me.ProjectPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmFilter_Fill_Panel
        '
        Me.frmFilter_Fill_Panel.Controls.Add(Me.MainUltraTabControl)
        Me.frmFilter_Fill_Panel.Controls.Add(Me.FilterPanel2)
        Me.frmFilter_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmFilter_Fill_Panel.Name = "frmFilter_Fill_Panel"
        '
        '_frmFilter_Toolbars_Dock_Area_Left
        '
        Me._frmFilter_Toolbars_Dock_Area_Left.Name = "_frmFilter_Toolbars_Dock_Area_Left"
        Me._frmFilter_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmFilter_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmFilter_Toolbars_Dock_Area_Right
        '
        Me._frmFilter_Toolbars_Dock_Area_Right.Name = "_frmFilter_Toolbars_Dock_Area_Right"
        Me._frmFilter_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmFilter_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmFilter_Toolbars_Dock_Area_Top
        '
        Me._frmFilter_Toolbars_Dock_Area_Top.Name = "_frmFilter_Toolbars_Dock_Area_Top"
        Me._frmFilter_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmFilter_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmFilter_Toolbars_Dock_Area_Bottom
        '
        Me._frmFilter_Toolbars_Dock_Area_Bottom.Name = "_frmFilter_Toolbars_Dock_Area_Bottom"
        Me._frmFilter_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmFilter_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'MainUltraTabControl
        '
        Me.MainUltraTabControl.Location = New System.Drawing.Point(8, 8)
        Me.MainUltraTabControl.Size = New System.Drawing.Size(362, 399)
        Me.MainUltraTabControl.Name = "MainUltraTabControl"
        Me.MainUltraTabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.MainUltraTabControl.Controls.Add(Me.UltraTabPageControl6)
        Me.MainUltraTabControl.Controls.Add(Me.UltraTabPageControl7)
        Me.MainUltraTabControl.Controls.Add(Me.UltraTabPageControl8)
        Me.MainUltraTabControl.Controls.Add(Me.UltraTabPageControl9)
        Me.MainUltraTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab1.TabPage = Me.UltraTabPageControl6
        UltraTab1.Text = "Vendor"
        UltraTab2.TabPage = Me.UltraTabPageControl7
        UltraTab2.Text = "Employee"
        UltraTab3.TabPage = Me.UltraTabPageControl8
        UltraTab3.Text = "Client"
        UltraTab4.TabPage = Me.UltraTabPageControl9
        UltraTab4.Text = "Project"
        Me.MainUltraTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'FilterPanel1
        '
        Me.FilterPanel1.Controls.Add(Me.ManagerUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.ProjectUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.EmployeeUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.ClientUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.ClientGroupUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.ProjectGroupUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.TitleUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.DepartmentUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.StateUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.ZipUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.CityUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.EmployeeGroupUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.VendorUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.VendorGroupUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.ContractUltraGrid)
        Me.FilterPanel1.Controls.Add(Me.StatusUltraGrid)
        Me.FilterPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterPanel1.Name = "FilterPanel1"
        '
        'FilterPanel2
        '
        Me.FilterPanel2.Controls.Add(Me.FilterPanel1)
        Me.FilterPanel2.Controls.Add(Me._FilterPanel2_Toolbars_Dock_Area_Left)
        Me.FilterPanel2.Controls.Add(Me._FilterPanel2_Toolbars_Dock_Area_Right)
        Me.FilterPanel2.Controls.Add(Me._FilterPanel2_Toolbars_Dock_Area_Top)
        Me.FilterPanel2.Controls.Add(Me._FilterPanel2_Toolbars_Dock_Area_Bottom)
        Me.FilterPanel2.Location = New System.Drawing.Point(8, 413)
        Me.FilterPanel2.Size = New System.Drawing.Size(348, 306)
        Me.FilterPanel2.Name = "FilterPanel2"
        '
        '_FilterPanel2_Toolbars_Dock_Area_Left
        '
        Me._FilterPanel2_Toolbars_Dock_Area_Left.Name = "_FilterPanel2_Toolbars_Dock_Area_Left"
        Me._FilterPanel2_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._FilterPanel2_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBFilter
        '
        '_FilterPanel2_Toolbars_Dock_Area_Right
        '
        Me._FilterPanel2_Toolbars_Dock_Area_Right.Name = "_FilterPanel2_Toolbars_Dock_Area_Right"
        Me._FilterPanel2_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._FilterPanel2_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBFilter
        '
        '_FilterPanel2_Toolbars_Dock_Area_Top
        '
        Me._FilterPanel2_Toolbars_Dock_Area_Top.Name = "_FilterPanel2_Toolbars_Dock_Area_Top"
        Me._FilterPanel2_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._FilterPanel2_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBFilter
        '
        '_FilterPanel2_Toolbars_Dock_Area_Bottom
        '
        Me._FilterPanel2_Toolbars_Dock_Area_Bottom.Name = "_FilterPanel2_Toolbars_Dock_Area_Bottom"
        Me._FilterPanel2_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._FilterPanel2_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBFilter
        '
        'ManagerUltraGrid
        '
        Me.ManagerUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ManagerUltraGrid.Name = "ManagerUltraGrid"
        '
        'ProjectUltraGrid
        '
        Me.ProjectUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectUltraGrid.Name = "ProjectUltraGrid"
        '
        'EmployeeUltraGrid
        '
        Me.EmployeeUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmployeeUltraGrid.Name = "EmployeeUltraGrid"
        '
        'ClientUltraGrid
        '
        Me.ClientUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientUltraGrid.Name = "ClientUltraGrid"
        '
        'ClientGroupUltraGrid
        '
        Me.ClientGroupUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientGroupUltraGrid.Name = "ClientGroupUltraGrid"
        '
        'ProjectGroupUltraGrid
        '
        Me.ProjectGroupUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectGroupUltraGrid.Name = "ProjectGroupUltraGrid"
        '
        'TitleUltraGrid
        '
        Me.TitleUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleUltraGrid.Name = "TitleUltraGrid"
        '
        'DepartmentUltraGrid
        '
        Me.DepartmentUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DepartmentUltraGrid.Name = "DepartmentUltraGrid"
        '
        'StateUltraGrid
        '
        Me.StateUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StateUltraGrid.Name = "StateUltraGrid"
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.VendorPanel)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(358, 375)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        '
        'VendorToDateTimePicker
        '
        Me.VendorToDateTimePicker.Location = New System.Drawing.Point(8, 8)
        Me.VendorToDateTimePicker.Size = New System.Drawing.Size(110, 20)
        Me.VendorToDateTimePicker.Name = "VendorToDateTimePicker"
        '
        'VendorFromDateTimePicker
        '
        Me.VendorFromDateTimePicker.Location = New System.Drawing.Point(8, 34)
        Me.VendorFromDateTimePicker.Size = New System.Drawing.Size(110, 20)
        Me.VendorFromDateTimePicker.Name = "VendorFromDateTimePicker"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 60)
        Me.Label15.Size = New System.Drawing.Size(110, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 86)
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = ""
        '
        'VendorBQUserCheckBox
        '
        Me.VendorBQUserCheckBox.Location = New System.Drawing.Point(8, 112)
        Me.VendorBQUserCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.VendorBQUserCheckBox.Name = "VendorBQUserCheckBox"
        Me.VendorBQUserCheckBox.Text = "Vendor BQUser Check Box"
        '
        'VendorDateHiredCheckBox
        '
        Me.VendorDateHiredCheckBox.Location = New System.Drawing.Point(8, 138)
        Me.VendorDateHiredCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.VendorDateHiredCheckBox.Name = "VendorDateHiredCheckBox"
        Me.VendorDateHiredCheckBox.Text = "Vendor Date Hired Check Box"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 164)
        Me.Label12.Size = New System.Drawing.Size(110, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 190)
        Me.Label13.Size = New System.Drawing.Size(110, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = ""
        '
        'VendorVendorButton
        '
        Me.VendorVendorButton.Location = New System.Drawing.Point(300, 216)
        Me.VendorVendorButton.Size = New System.Drawing.Size(28, 21)
        Me.VendorVendorButton.Name = "VendorVendorButton"
        Me.VendorVendorButton.Text = "..."
        Me.VendorVendorButton.ImageList = Me.FilterImageList
        '
        'VendorVendorGroupButton
        '
        Me.VendorVendorGroupButton.Location = New System.Drawing.Point(300, 243)
        Me.VendorVendorGroupButton.Size = New System.Drawing.Size(28, 21)
        Me.VendorVendorGroupButton.Name = "VendorVendorGroupButton"
        Me.VendorVendorGroupButton.Text = "..."
        Me.VendorVendorGroupButton.ImageList = Me.FilterImageList
        '
        'VendorStateButton
        '
        Me.VendorStateButton.Location = New System.Drawing.Point(300, 270)
        Me.VendorStateButton.Size = New System.Drawing.Size(28, 21)
        Me.VendorStateButton.Name = "VendorStateButton"
        Me.VendorStateButton.Text = "..."
        Me.VendorStateButton.ImageList = Me.FilterImageList
        '
        'VendorVendorCheckBox
        '
        Me.VendorVendorCheckBox.Location = New System.Drawing.Point(8, 216)
        Me.VendorVendorCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.VendorVendorCheckBox.Name = "VendorVendorCheckBox"
        Me.VendorVendorCheckBox.Text = "Vendor Vendor Check Box"
        '
        'VendorVendorTextBox
        '
        Me.VendorVendorTextBox.Location = New System.Drawing.Point(144, 216)
        Me.VendorVendorTextBox.Size = New System.Drawing.Size(150, 20)
        Me.VendorVendorTextBox.Name = "VendorVendorTextBox"
        '
        'VendorVendorGroupTextBox
        '
        Me.VendorVendorGroupTextBox.Location = New System.Drawing.Point(144, 243)
        Me.VendorVendorGroupTextBox.Size = New System.Drawing.Size(150, 20)
        Me.VendorVendorGroupTextBox.Name = "VendorVendorGroupTextBox"
        '
        'VendorStateTextBox
        '
        Me.VendorStateTextBox.Location = New System.Drawing.Point(144, 270)
        Me.VendorStateTextBox.Size = New System.Drawing.Size(150, 20)
        Me.VendorStateTextBox.Name = "VendorStateTextBox"
        '
        'VendorStateCheckBox
        '
        Me.VendorStateCheckBox.Location = New System.Drawing.Point(8, 270)
        Me.VendorStateCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.VendorStateCheckBox.Name = "VendorStateCheckBox"
        Me.VendorStateCheckBox.Text = "Vendor State Check Box"
        '
        'VendorVendorGroupCheckBox
        '
        Me.VendorVendorGroupCheckBox.Location = New System.Drawing.Point(8, 243)
        Me.VendorVendorGroupCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.VendorVendorGroupCheckBox.Name = "VendorVendorGroupCheckBox"
        Me.VendorVendorGroupCheckBox.Text = "Vendor Vendor Group Check Box"
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.EmpPanel)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(358, 375)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        '
        'EmployeeToDateTimePicker
        '
        Me.EmployeeToDateTimePicker.Location = New System.Drawing.Point(8, 8)
        Me.EmployeeToDateTimePicker.Size = New System.Drawing.Size(110, 20)
        Me.EmployeeToDateTimePicker.Name = "EmployeeToDateTimePicker"
        '
        'EmployeeFromDateTimePicker
        '
        Me.EmployeeFromDateTimePicker.Location = New System.Drawing.Point(8, 34)
        Me.EmployeeFromDateTimePicker.Size = New System.Drawing.Size(110, 20)
        Me.EmployeeFromDateTimePicker.Name = "EmployeeFromDateTimePicker"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 60)
        Me.Label17.Size = New System.Drawing.Size(110, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 86)
        Me.Label18.Size = New System.Drawing.Size(110, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = ""
        '
        'EmployeeBQUserCheckBox
        '
        Me.EmployeeBQUserCheckBox.Location = New System.Drawing.Point(8, 112)
        Me.EmployeeBQUserCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeBQUserCheckBox.Name = "EmployeeBQUserCheckBox"
        Me.EmployeeBQUserCheckBox.Text = "Employee BQUser Check Box"
        '
        'EmployeeDateHiredCheckBox
        '
        Me.EmployeeDateHiredCheckBox.Location = New System.Drawing.Point(8, 138)
        Me.EmployeeDateHiredCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeDateHiredCheckBox.Name = "EmployeeDateHiredCheckBox"
        Me.EmployeeDateHiredCheckBox.Text = "Employee Date Hired Check Box"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 164)
        Me.Label19.Size = New System.Drawing.Size(110, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = ""
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 190)
        Me.Label20.Size = New System.Drawing.Size(110, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = ""
        '
        'EmployeeEmployeeButton
        '
        Me.EmployeeEmployeeButton.Location = New System.Drawing.Point(300, 216)
        Me.EmployeeEmployeeButton.Size = New System.Drawing.Size(28, 21)
        Me.EmployeeEmployeeButton.Name = "EmployeeEmployeeButton"
        Me.EmployeeEmployeeButton.Text = "..."
        Me.EmployeeEmployeeButton.ImageList = Me.FilterImageList
        '
        'EmployeeEmployeeGroupButton
        '
        Me.EmployeeEmployeeGroupButton.Location = New System.Drawing.Point(300, 243)
        Me.EmployeeEmployeeGroupButton.Size = New System.Drawing.Size(28, 21)
        Me.EmployeeEmployeeGroupButton.Name = "EmployeeEmployeeGroupButton"
        Me.EmployeeEmployeeGroupButton.Text = "..."
        Me.EmployeeEmployeeGroupButton.ImageList = Me.FilterImageList
        '
        'EmployeeTitleButton
        '
        Me.EmployeeTitleButton.Location = New System.Drawing.Point(300, 270)
        Me.EmployeeTitleButton.Size = New System.Drawing.Size(28, 21)
        Me.EmployeeTitleButton.Name = "EmployeeTitleButton"
        Me.EmployeeTitleButton.Text = "..."
        Me.EmployeeTitleButton.ImageList = Me.FilterImageList
        '
        'EmployeeDepartmentButton
        '
        Me.EmployeeDepartmentButton.Location = New System.Drawing.Point(300, 297)
        Me.EmployeeDepartmentButton.Size = New System.Drawing.Size(28, 21)
        Me.EmployeeDepartmentButton.Name = "EmployeeDepartmentButton"
        Me.EmployeeDepartmentButton.Text = "..."
        Me.EmployeeDepartmentButton.ImageList = Me.FilterImageList
        '
        'EmployeeStateButton
        '
        Me.EmployeeStateButton.Location = New System.Drawing.Point(300, 324)
        Me.EmployeeStateButton.Size = New System.Drawing.Size(28, 21)
        Me.EmployeeStateButton.Name = "EmployeeStateButton"
        Me.EmployeeStateButton.Text = "..."
        Me.EmployeeStateButton.ImageList = Me.FilterImageList
        '
        'EmployeeDepartmentCheckBox
        '
        Me.EmployeeDepartmentCheckBox.Location = New System.Drawing.Point(8, 297)
        Me.EmployeeDepartmentCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeDepartmentCheckBox.Name = "EmployeeDepartmentCheckBox"
        Me.EmployeeDepartmentCheckBox.Text = "Employee Department Check Box"
        '
        'EmployeeTitleCheckBox
        '
        Me.EmployeeTitleCheckBox.Location = New System.Drawing.Point(8, 270)
        Me.EmployeeTitleCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeTitleCheckBox.Name = "EmployeeTitleCheckBox"
        Me.EmployeeTitleCheckBox.Text = "Employee Title Check Box"
        '
        'EmployeeEmployeeCheckBox
        '
        Me.EmployeeEmployeeCheckBox.Location = New System.Drawing.Point(8, 216)
        Me.EmployeeEmployeeCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeEmployeeCheckBox.Name = "EmployeeEmployeeCheckBox"
        Me.EmployeeEmployeeCheckBox.Text = "Employee Employee Check Box"
        '
        'EmployeeEmployeeTextBox
        '
        Me.EmployeeEmployeeTextBox.Location = New System.Drawing.Point(144, 216)
        Me.EmployeeEmployeeTextBox.Size = New System.Drawing.Size(150, 20)
        Me.EmployeeEmployeeTextBox.Name = "EmployeeEmployeeTextBox"
        '
        'EmployeeEmployeeGroupTextBox
        '
        Me.EmployeeEmployeeGroupTextBox.Location = New System.Drawing.Point(144, 243)
        Me.EmployeeEmployeeGroupTextBox.Size = New System.Drawing.Size(150, 20)
        Me.EmployeeEmployeeGroupTextBox.Name = "EmployeeEmployeeGroupTextBox"
        '
        'EmployeeTitleTextBox
        '
        Me.EmployeeTitleTextBox.Location = New System.Drawing.Point(144, 270)
        Me.EmployeeTitleTextBox.Size = New System.Drawing.Size(150, 20)
        Me.EmployeeTitleTextBox.Name = "EmployeeTitleTextBox"
        '
        'EmployeeDepartmentTextBox
        '
        Me.EmployeeDepartmentTextBox.Location = New System.Drawing.Point(144, 297)
        Me.EmployeeDepartmentTextBox.Size = New System.Drawing.Size(150, 20)
        Me.EmployeeDepartmentTextBox.Name = "EmployeeDepartmentTextBox"
        '
        'EmployeeStateTextBox
        '
        Me.EmployeeStateTextBox.Location = New System.Drawing.Point(144, 324)
        Me.EmployeeStateTextBox.Size = New System.Drawing.Size(150, 20)
        Me.EmployeeStateTextBox.Name = "EmployeeStateTextBox"
        '
        'EmployeeStateCheckBox
        '
        Me.EmployeeStateCheckBox.Location = New System.Drawing.Point(8, 324)
        Me.EmployeeStateCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeStateCheckBox.Name = "EmployeeStateCheckBox"
        Me.EmployeeStateCheckBox.Text = "Employee State Check Box"
        '
        'EmployeeEmployeeGroupCheckBox
        '
        Me.EmployeeEmployeeGroupCheckBox.Location = New System.Drawing.Point(8, 243)
        Me.EmployeeEmployeeGroupCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.EmployeeEmployeeGroupCheckBox.Name = "EmployeeEmployeeGroupCheckBox"
        Me.EmployeeEmployeeGroupCheckBox.Text = "Employee Employee Group Check Box"
        '
        'ZipUltraGrid
        '
        Me.ZipUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZipUltraGrid.Name = "ZipUltraGrid"
        '
        'CityUltraGrid
        '
        Me.CityUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CityUltraGrid.Name = "CityUltraGrid"
        '
        'UltraTabPageControl8
        '
        Me.UltraTabPageControl8.Controls.Add(Me.ClientDocPanel)
        Me.UltraTabPageControl8.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl8.Size = New System.Drawing.Size(358, 375)
        Me.UltraTabPageControl8.Name = "UltraTabPageControl8"
        '
        'ClientToDateTimePicker
        '
        Me.ClientToDateTimePicker.Location = New System.Drawing.Point(8, 8)
        Me.ClientToDateTimePicker.Size = New System.Drawing.Size(110, 20)
        Me.ClientToDateTimePicker.Name = "ClientToDateTimePicker"
        '
        'ClientFromDateTimePicker
        '
        Me.ClientFromDateTimePicker.Location = New System.Drawing.Point(8, 34)
        Me.ClientFromDateTimePicker.Size = New System.Drawing.Size(110, 20)
        Me.ClientFromDateTimePicker.Name = "ClientFromDateTimePicker"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 60)
        Me.Label21.Size = New System.Drawing.Size(110, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = ""
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 86)
        Me.Label22.Size = New System.Drawing.Size(110, 20)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = ""
        '
        'ClientSinceCheckBox
        '
        Me.ClientSinceCheckBox.Location = New System.Drawing.Point(8, 112)
        Me.ClientSinceCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientSinceCheckBox.Name = "ClientSinceCheckBox"
        Me.ClientSinceCheckBox.Text = "Client Since Check Box"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 138)
        Me.Label23.Size = New System.Drawing.Size(110, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 164)
        Me.Label24.Size = New System.Drawing.Size(110, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = ""
        '
        'ClientClientButton
        '
        Me.ClientClientButton.Location = New System.Drawing.Point(300, 190)
        Me.ClientClientButton.Size = New System.Drawing.Size(28, 21)
        Me.ClientClientButton.Name = "ClientClientButton"
        Me.ClientClientButton.Text = "..."
        Me.ClientClientButton.ImageList = Me.FilterImageList
        '
        'ClientClientGroupButton
        '
        Me.ClientClientGroupButton.Location = New System.Drawing.Point(300, 217)
        Me.ClientClientGroupButton.Size = New System.Drawing.Size(28, 21)
        Me.ClientClientGroupButton.Name = "ClientClientGroupButton"
        Me.ClientClientGroupButton.Text = "..."
        Me.ClientClientGroupButton.ImageList = Me.FilterImageList
        '
        'ClientCityButton
        '
        Me.ClientCityButton.Location = New System.Drawing.Point(300, 244)
        Me.ClientCityButton.Size = New System.Drawing.Size(28, 21)
        Me.ClientCityButton.Name = "ClientCityButton"
        Me.ClientCityButton.Text = "..."
        Me.ClientCityButton.ImageList = Me.FilterImageList
        '
        'ClientStateButton
        '
        Me.ClientStateButton.Location = New System.Drawing.Point(300, 271)
        Me.ClientStateButton.Size = New System.Drawing.Size(28, 21)
        Me.ClientStateButton.Name = "ClientStateButton"
        Me.ClientStateButton.Text = "..."
        Me.ClientStateButton.ImageList = Me.FilterImageList
        '
        'ClientZipButton
        '
        Me.ClientZipButton.Location = New System.Drawing.Point(300, 298)
        Me.ClientZipButton.Size = New System.Drawing.Size(28, 21)
        Me.ClientZipButton.Name = "ClientZipButton"
        Me.ClientZipButton.Text = "..."
        Me.ClientZipButton.ImageList = Me.FilterImageList
        '
        'ClientStateCheckBox
        '
        Me.ClientStateCheckBox.Location = New System.Drawing.Point(8, 271)
        Me.ClientStateCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientStateCheckBox.Name = "ClientStateCheckBox"
        Me.ClientStateCheckBox.Text = "Client State Check Box"
        '
        'ClientCityCheckBox
        '
        Me.ClientCityCheckBox.Location = New System.Drawing.Point(8, 244)
        Me.ClientCityCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientCityCheckBox.Name = "ClientCityCheckBox"
        Me.ClientCityCheckBox.Text = "Client City Check Box"
        '
        'ClientClientCheckBox
        '
        Me.ClientClientCheckBox.Location = New System.Drawing.Point(8, 190)
        Me.ClientClientCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientClientCheckBox.Name = "ClientClientCheckBox"
        Me.ClientClientCheckBox.Text = "Client Client Check Box"
        '
        'ClientClientTextBox
        '
        Me.ClientClientTextBox.Location = New System.Drawing.Point(144, 190)
        Me.ClientClientTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ClientClientTextBox.Name = "ClientClientTextBox"
        '
        'ClientClientGroupTextBox
        '
        Me.ClientClientGroupTextBox.Location = New System.Drawing.Point(144, 217)
        Me.ClientClientGroupTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ClientClientGroupTextBox.Name = "ClientClientGroupTextBox"
        '
        'ClientCityTextBox
        '
        Me.ClientCityTextBox.Location = New System.Drawing.Point(144, 244)
        Me.ClientCityTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ClientCityTextBox.Name = "ClientCityTextBox"
        '
        'ClientStateTextBox
        '
        Me.ClientStateTextBox.Location = New System.Drawing.Point(144, 271)
        Me.ClientStateTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ClientStateTextBox.Name = "ClientStateTextBox"
        '
        'ClientZipTextBox
        '
        Me.ClientZipTextBox.Location = New System.Drawing.Point(144, 298)
        Me.ClientZipTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ClientZipTextBox.Name = "ClientZipTextBox"
        '
        'ClientZipCheckBox
        '
        Me.ClientZipCheckBox.Location = New System.Drawing.Point(8, 298)
        Me.ClientZipCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientZipCheckBox.Name = "ClientZipCheckBox"
        Me.ClientZipCheckBox.Text = "Client Zip Check Box"
        '
        'ClientClientGroupCheckBox
        '
        Me.ClientClientGroupCheckBox.Location = New System.Drawing.Point(8, 217)
        Me.ClientClientGroupCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientClientGroupCheckBox.Name = "ClientClientGroupCheckBox"
        Me.ClientClientGroupCheckBox.Text = "Client Client Group Check Box"
        '
        'UltraTabPageControl9
        '
        Me.UltraTabPageControl9.Controls.Add(Me.ProjectPanel)
        Me.UltraTabPageControl9.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl9.Size = New System.Drawing.Size(358, 375)
        Me.UltraTabPageControl9.Name = "UltraTabPageControl9"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 8)
        Me.Label25.Size = New System.Drawing.Size(110, 20)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 34)
        Me.Label26.Size = New System.Drawing.Size(110, 20)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = ""
        '
        'ProjectProjectButton
        '
        Me.ProjectProjectButton.Location = New System.Drawing.Point(300, 60)
        Me.ProjectProjectButton.Size = New System.Drawing.Size(28, 21)
        Me.ProjectProjectButton.Name = "ProjectProjectButton"
        Me.ProjectProjectButton.Text = "..."
        Me.ProjectProjectButton.ImageList = Me.FilterImageList
        '
        'ProjectProjectGroupButton
        '
        Me.ProjectProjectGroupButton.Location = New System.Drawing.Point(300, 87)
        Me.ProjectProjectGroupButton.Size = New System.Drawing.Size(28, 21)
        Me.ProjectProjectGroupButton.Name = "ProjectProjectGroupButton"
        Me.ProjectProjectGroupButton.Text = "..."
        Me.ProjectProjectGroupButton.ImageList = Me.FilterImageList
        '
        'ProjectClientButton
        '
        Me.ProjectClientButton.Location = New System.Drawing.Point(300, 114)
        Me.ProjectClientButton.Size = New System.Drawing.Size(28, 21)
        Me.ProjectClientButton.Name = "ProjectClientButton"
        Me.ProjectClientButton.Text = "..."
        Me.ProjectClientButton.ImageList = Me.FilterImageList
        '
        'ProjectManagerButton
        '
        Me.ProjectManagerButton.Location = New System.Drawing.Point(300, 141)
        Me.ProjectManagerButton.Size = New System.Drawing.Size(28, 21)
        Me.ProjectManagerButton.Name = "ProjectManagerButton"
        Me.ProjectManagerButton.Text = "..."
        Me.ProjectManagerButton.ImageList = Me.FilterImageList
        '
        'ProjectContractButton
        '
        Me.ProjectContractButton.Location = New System.Drawing.Point(300, 168)
        Me.ProjectContractButton.Size = New System.Drawing.Size(28, 21)
        Me.ProjectContractButton.Name = "ProjectContractButton"
        Me.ProjectContractButton.Text = "..."
        Me.ProjectContractButton.ImageList = Me.FilterImageList
        '
        'ProjectStatusButton
        '
        Me.ProjectStatusButton.Location = New System.Drawing.Point(300, 195)
        Me.ProjectStatusButton.Size = New System.Drawing.Size(28, 21)
        Me.ProjectStatusButton.Name = "ProjectStatusButton"
        Me.ProjectStatusButton.Text = "..."
        Me.ProjectStatusButton.ImageList = Me.FilterImageList
        '
        'ProjectManagerCheckBox
        '
        Me.ProjectManagerCheckBox.Location = New System.Drawing.Point(8, 141)
        Me.ProjectManagerCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectManagerCheckBox.Name = "ProjectManagerCheckBox"
        Me.ProjectManagerCheckBox.Text = "Project Manager Check Box"
        '
        'ProjectClientCheckBox
        '
        Me.ProjectClientCheckBox.Location = New System.Drawing.Point(8, 114)
        Me.ProjectClientCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectClientCheckBox.Name = "ProjectClientCheckBox"
        Me.ProjectClientCheckBox.Text = "Project Client Check Box"
        '
        'ProjectProjectCheckBox
        '
        Me.ProjectProjectCheckBox.Location = New System.Drawing.Point(8, 60)
        Me.ProjectProjectCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectProjectCheckBox.Name = "ProjectProjectCheckBox"
        Me.ProjectProjectCheckBox.Text = "Project Project Check Box"
        '
        'ProjectProjectTextBox
        '
        Me.ProjectProjectTextBox.Location = New System.Drawing.Point(144, 60)
        Me.ProjectProjectTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ProjectProjectTextBox.Name = "ProjectProjectTextBox"
        '
        'ProjectProjectGroupTextBox
        '
        Me.ProjectProjectGroupTextBox.Location = New System.Drawing.Point(144, 87)
        Me.ProjectProjectGroupTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ProjectProjectGroupTextBox.Name = "ProjectProjectGroupTextBox"
        '
        'ProjectClientTextBox
        '
        Me.ProjectClientTextBox.Location = New System.Drawing.Point(144, 114)
        Me.ProjectClientTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ProjectClientTextBox.Name = "ProjectClientTextBox"
        '
        'ProjectManagerTextBox
        '
        Me.ProjectManagerTextBox.Location = New System.Drawing.Point(144, 141)
        Me.ProjectManagerTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ProjectManagerTextBox.Name = "ProjectManagerTextBox"
        '
        'ProjectContractTextBox
        '
        Me.ProjectContractTextBox.Location = New System.Drawing.Point(144, 168)
        Me.ProjectContractTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ProjectContractTextBox.Name = "ProjectContractTextBox"
        '
        'ProjectStatusTextBox
        '
        Me.ProjectStatusTextBox.Location = New System.Drawing.Point(144, 195)
        Me.ProjectStatusTextBox.Size = New System.Drawing.Size(150, 20)
        Me.ProjectStatusTextBox.Name = "ProjectStatusTextBox"
        '
        'ProjectContractCheckBox
        '
        Me.ProjectContractCheckBox.Location = New System.Drawing.Point(8, 168)
        Me.ProjectContractCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectContractCheckBox.Name = "ProjectContractCheckBox"
        Me.ProjectContractCheckBox.Text = "Project Contract Check Box"
        '
        'ProjectStatusCheckBox
        '
        Me.ProjectStatusCheckBox.Location = New System.Drawing.Point(8, 195)
        Me.ProjectStatusCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectStatusCheckBox.Name = "ProjectStatusCheckBox"
        Me.ProjectStatusCheckBox.Text = "Project Status Check Box"
        '
        'ProjectProjectGroupCheckBox
        '
        Me.ProjectProjectGroupCheckBox.Location = New System.Drawing.Point(8, 87)
        Me.ProjectProjectGroupCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectProjectGroupCheckBox.Name = "ProjectProjectGroupCheckBox"
        Me.ProjectProjectGroupCheckBox.Text = "Project Project Group Check Box"
        '
        'EmployeeGroupUltraGrid
        '
        Me.EmployeeGroupUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmployeeGroupUltraGrid.Name = "EmployeeGroupUltraGrid"
        '
        'VendorUltraGrid
        '
        Me.VendorUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VendorUltraGrid.Name = "VendorUltraGrid"
        '
        'VendorGroupUltraGrid
        '
        Me.VendorGroupUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VendorGroupUltraGrid.Name = "VendorGroupUltraGrid"
        '
        'ContractUltraGrid
        '
        Me.ContractUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContractUltraGrid.Name = "ContractUltraGrid"
        '
        'StatusUltraGrid
        '
        Me.StatusUltraGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusUltraGrid.Name = "StatusUltraGrid"
        '
        'VendorPanel
        '
        Me.VendorPanel.Controls.Add(Me.VendorToDateTimePicker)
        Me.VendorPanel.Controls.Add(Me.VendorFromDateTimePicker)
        Me.VendorPanel.Controls.Add(Me.Label15)
        Me.VendorPanel.Controls.Add(Me.Label14)
        Me.VendorPanel.Controls.Add(Me.VendorBQUserCheckBox)
        Me.VendorPanel.Controls.Add(Me.VendorDateHiredCheckBox)
        Me.VendorPanel.Controls.Add(Me.Label12)
        Me.VendorPanel.Controls.Add(Me.Label13)
        Me.VendorPanel.Controls.Add(Me.VendorVendorButton)
        Me.VendorPanel.Controls.Add(Me.VendorVendorGroupButton)
        Me.VendorPanel.Controls.Add(Me.VendorStateButton)
        Me.VendorPanel.Controls.Add(Me.VendorVendorCheckBox)
        Me.VendorPanel.Controls.Add(Me.VendorVendorTextBox)
        Me.VendorPanel.Controls.Add(Me.VendorVendorGroupTextBox)
        Me.VendorPanel.Controls.Add(Me.VendorStateTextBox)
        Me.VendorPanel.Controls.Add(Me.VendorStateCheckBox)
        Me.VendorPanel.Controls.Add(Me.VendorVendorGroupCheckBox)
        Me.VendorPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VendorPanel.Name = "VendorPanel"
        '
        'EmpPanel
        '
        Me.EmpPanel.Controls.Add(Me.EmployeeToDateTimePicker)
        Me.EmpPanel.Controls.Add(Me.EmployeeFromDateTimePicker)
        Me.EmpPanel.Controls.Add(Me.Label17)
        Me.EmpPanel.Controls.Add(Me.Label18)
        Me.EmpPanel.Controls.Add(Me.EmployeeBQUserCheckBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeDateHiredCheckBox)
        Me.EmpPanel.Controls.Add(Me.Label19)
        Me.EmpPanel.Controls.Add(Me.Label20)
        Me.EmpPanel.Controls.Add(Me.EmployeeEmployeeButton)
        Me.EmpPanel.Controls.Add(Me.EmployeeEmployeeGroupButton)
        Me.EmpPanel.Controls.Add(Me.EmployeeTitleButton)
        Me.EmpPanel.Controls.Add(Me.EmployeeDepartmentButton)
        Me.EmpPanel.Controls.Add(Me.EmployeeStateButton)
        Me.EmpPanel.Controls.Add(Me.EmployeeDepartmentCheckBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeTitleCheckBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeEmployeeCheckBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeEmployeeTextBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeEmployeeGroupTextBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeTitleTextBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeDepartmentTextBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeStateTextBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeStateCheckBox)
        Me.EmpPanel.Controls.Add(Me.EmployeeEmployeeGroupCheckBox)
        Me.EmpPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmpPanel.Name = "EmpPanel"
        '
        'ClientDocPanel
        '
        Me.ClientDocPanel.Controls.Add(Me.ClientToDateTimePicker)
        Me.ClientDocPanel.Controls.Add(Me.ClientFromDateTimePicker)
        Me.ClientDocPanel.Controls.Add(Me.Label21)
        Me.ClientDocPanel.Controls.Add(Me.Label22)
        Me.ClientDocPanel.Controls.Add(Me.ClientSinceCheckBox)
        Me.ClientDocPanel.Controls.Add(Me.Label23)
        Me.ClientDocPanel.Controls.Add(Me.Label24)
        Me.ClientDocPanel.Controls.Add(Me.ClientClientButton)
        Me.ClientDocPanel.Controls.Add(Me.ClientClientGroupButton)
        Me.ClientDocPanel.Controls.Add(Me.ClientCityButton)
        Me.ClientDocPanel.Controls.Add(Me.ClientStateButton)
        Me.ClientDocPanel.Controls.Add(Me.ClientZipButton)
        Me.ClientDocPanel.Controls.Add(Me.ClientStateCheckBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientCityCheckBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientClientCheckBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientClientTextBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientClientGroupTextBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientCityTextBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientStateTextBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientZipTextBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientZipCheckBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientClientGroupCheckBox)
        Me.ClientDocPanel.Controls.Add(Me.ClientShowVendorCheckBox)
        Me.ClientDocPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientDocPanel.Name = "ClientDocPanel"
        '
        'ProjectPanel
        '
        Me.ProjectPanel.Controls.Add(Me.Label25)
        Me.ProjectPanel.Controls.Add(Me.Label26)
        Me.ProjectPanel.Controls.Add(Me.ProjectProjectButton)
        Me.ProjectPanel.Controls.Add(Me.ProjectProjectGroupButton)
        Me.ProjectPanel.Controls.Add(Me.ProjectClientButton)
        Me.ProjectPanel.Controls.Add(Me.ProjectManagerButton)
        Me.ProjectPanel.Controls.Add(Me.ProjectContractButton)
        Me.ProjectPanel.Controls.Add(Me.ProjectStatusButton)
        Me.ProjectPanel.Controls.Add(Me.ProjectManagerCheckBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectClientCheckBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectProjectCheckBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectProjectTextBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectProjectGroupTextBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectClientTextBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectManagerTextBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectContractTextBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectStatusTextBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectContractCheckBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectStatusCheckBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectProjectGroupCheckBox)
        Me.ProjectPanel.Controls.Add(Me.ProjectShowVendorCheckBox)
        Me.ProjectPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProjectPanel.Name = "ProjectPanel"
        '
        'ProjectShowVendorCheckBox
        '
        Me.ProjectShowVendorCheckBox.Location = New System.Drawing.Point(8, 222)
        Me.ProjectShowVendorCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ProjectShowVendorCheckBox.Name = "ProjectShowVendorCheckBox"
        Me.ProjectShowVendorCheckBox.Text = "Project Show Vendor Check Box"
        '
        'ClientShowVendorCheckBox
        '
        Me.ClientShowVendorCheckBox.Location = New System.Drawing.Point(8, 325)
        Me.ClientShowVendorCheckBox.Size = New System.Drawing.Size(130, 20)
        Me.ClientShowVendorCheckBox.Name = "ClientShowVendorCheckBox"
        Me.ClientShowVendorCheckBox.Text = "Client Show Vendor Check Box"
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kSetFilter1, kFilters1, kHelp1, kApply1, kOK1, kCancel1})
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        kSetFilter.SharedProps.Caption = "Set Filter"
        kFilters.SharedProps.Caption = "Filters"
        kHelp.SharedProps.Caption = "Help"
        kApply.SharedProps.Caption = "Apply"
        kOK.SharedProps.Caption = "OK"
        kCancel.SharedProps.Caption = "Cancel"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kSetFilter, kFilters, kHelp, kApply, kOK, kCancel})
        '
        'TBFilter
        '
        Me.TBFilter.DesignerFlags = 1
        Me.TBFilter.DockWithinContainer = Me.FilterPanel2
        Me.TBFilter.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit1, kClearAll1})
        UltraToolbar2.Text = "TBFilter"
        Me.TBFilter.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        kAutoFit.SharedProps.Caption = "Auto Fit"
        kClearAll.SharedProps.Caption = "Clear All"
        Me.TBFilter.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit, kClearAll})
        '
        Me.FilterImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.FilterImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.FilterImageList.Images.AddRange(New System.Drawing.Image() {New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(16, 16)})
        '
        'frmFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 801)
        Me.Controls.Add(Me.frmFilter_Fill_Panel)
        Me.Controls.Add(Me._frmFilter_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmFilter_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmFilter_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmFilter_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmFilter"
        Me.Text = "Filter"
        Me.frmFilter_Fill_Panel.ResumeLayout(False)
        Me.FilterPanel1.ResumeLayout(False)
        Me.FilterPanel2.ResumeLayout(False)
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.UltraTabPageControl8.ResumeLayout(False)
        Me.UltraTabPageControl9.ResumeLayout(False)
        Me.VendorPanel.ResumeLayout(False)
        Me.EmpPanel.ResumeLayout(False)
        Me.ClientDocPanel.ResumeLayout(False)
        Me.ProjectPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
