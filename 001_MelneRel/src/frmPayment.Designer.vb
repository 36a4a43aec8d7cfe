Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form


    Friend WithEvents mskPayAmt As System.Windows.Forms.TextBox
    Friend WithEvents cmbInv As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkAutoApply As System.Windows.Forms.CheckBox
    Friend WithEvents toolTipPayment As System.Windows.Forms.ToolTip
    Friend WithEvents cmbViewBy As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCreditReport As System.Windows.Forms.LinkLabel
    Friend WithEvents tbrPayment As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents cmbRef As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMemo As System.Windows.Forms.ComboBox
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmPayment_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmPayment_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPayment_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPayment_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPayment_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkClient As System.Windows.Forms.CheckBox
    Friend WithEvents chkProject As System.Windows.Forms.CheckBox
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents lblClientRetainer As System.Windows.Forms.Label
    Friend WithEvents lblProjectRetainer As System.Windows.Forms.Label
    Friend WithEvents lblPR As System.Windows.Forms.Label
    Friend WithEvents cmdCC As System.Windows.Forms.Button
    Friend WithEvents chkShowVoid As System.Windows.Forms.CheckBox
    Friend WithEvents txtCliNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents txtCliNotesFake As System.Windows.Forms.TextBox
    Friend WithEvents lblCR As System.Windows.Forms.Label

End Class
