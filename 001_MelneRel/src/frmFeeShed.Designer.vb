Partial Class frmFeeShed
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridFS As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdShowAct As System.Windows.Forms.Button
    Friend WithEvents chkEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivity As System.Windows.Forms.CheckBox
    Friend WithEvents chkEG As System.Windows.Forms.CheckBox
    Friend WithEvents chkAG As System.Windows.Forms.CheckBox
    Friend WithEvents GridEmpFilter As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmdShowEmp As System.Windows.Forms.Button
    Friend WithEvents GridActGrpFilter As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmdShowEmpGrp As System.Windows.Forms.Button
    Friend WithEvents cmdShowActGrp As System.Windows.Forms.Button
    Friend WithEvents GridEmpGrpFilter As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents GridActFilter As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblActCount As System.Windows.Forms.TextBox
    Friend WithEvents lblEmpGrpCount As System.Windows.Forms.TextBox
    Friend WithEvents lblActGrpCount As System.Windows.Forms.TextBox
    Friend WithEvents lblEmpCount As System.Windows.Forms.TextBox
    Friend WithEvents dropdownEmpGroup As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbFS As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MnuSFS As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFilters As System.Windows.Forms.Label
    Friend WithEvents lnkSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents tabFS As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents TabPage1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TabPage2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
End Class
