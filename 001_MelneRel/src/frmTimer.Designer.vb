Partial Class frmTimer
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkOT As System.Windows.Forms.CheckBox
    Friend WithEvents chkBill As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbEmp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents dateTimer As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkShrink As System.Windows.Forms.CheckBox
    Friend WithEvents chkRem As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mskBR As System.Windows.Forms.TextBox
    Friend WithEvents mskCR As System.Windows.Forms.TextBox
    Friend WithEvents mskTax1 As System.Windows.Forms.TextBox
    Friend WithEvents mskTax2 As System.Windows.Forms.TextBox
    Friend WithEvents mskTax3 As System.Windows.Forms.TextBox
    Friend WithEvents cmbAC As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkBhrs As System.Windows.Forms.CheckBox
    Friend WithEvents txtBhrs As System.Windows.Forms.TextBox
    Friend WithEvents pnlTime As System.Windows.Forms.Label
    Public WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents MnuTmr As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents gridProject As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridEG As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridAG As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridPG As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
