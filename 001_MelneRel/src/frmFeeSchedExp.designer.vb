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
#End Region
End Class
