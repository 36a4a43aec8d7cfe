Partial Public Class frmProjectChg
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkProjMang As System.Windows.Forms.CheckBox
    Friend WithEvents chkOther1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOther2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtContAmt As System.Windows.Forms.TextBox
    Friend WithEvents cmbContType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProjStatus As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbFeeSchd As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbExpFeeSchd As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbBudget As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmpID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClientID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbRecrFreq As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtMST As System.Windows.Forms.TextBox
    Friend WithEvents txtMET As System.Windows.Forms.TextBox
    Friend WithEvents txtRecrAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtPerComp As System.Windows.Forms.TextBox
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDrpDwnShow As System.Windows.Forms.Button
    Friend WithEvents txtDrpDwn As System.Windows.Forms.TextBox
    Friend WithEvents grdProjDrpDown As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkUnPostEl As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPG As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents optProjects As System.Windows.Forms.RadioButton
    Friend WithEvents optPG As System.Windows.Forms.RadioButton
    Friend WithEvents ttProjChange As System.Windows.Forms.ToolTip
    Friend WithEvents chkAutoApproveTE As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoApproveEL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox

End Class
