Partial Class frmBillRev
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbViewBy As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblInvNum As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbProject2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProject As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClient2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents gridBR As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pnlProjectList As System.Windows.Forms.Panel
    Friend WithEvents gridProjectList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblMinAmt As System.Windows.Forms.Label
    Friend WithEvents txtminBillAmt As System.Windows.Forms.TextBox
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmBillRev_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents lblPhasedInv As System.Windows.Forms.LinkLabel
    Friend WithEvents cboClientMgr As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cboClientMgr2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cboContractType As Infragistics.Win.UltraWinGrid.UltraCombo
End Class
