Partial Class frmManInv
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblBudget As System.Windows.Forms.Label
    Friend WithEvents lblCreateRetInv As System.Windows.Forms.LinkLabel
    Friend WithEvents txtInv As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents ddItems As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lnkEditInv As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEstimate As System.Windows.Forms.Label
End Class
