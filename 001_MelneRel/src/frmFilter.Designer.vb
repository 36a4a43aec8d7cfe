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

#End Region

End Class
