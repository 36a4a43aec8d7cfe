Partial Class frmBillRev
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboContractType2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnClear As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDone As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblFind As System.Windows.Forms.Label
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents picFind As System.Windows.Forms.PictureBox
    Friend WithEvents lblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowDoI1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI9 As System.Windows.Forms.MenuItem
    Friend WithEvents cmbPeriod As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCreateRetInv As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInvRev As System.Windows.Forms.LinkLabel
    Friend WithEvents _frmBillRev_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBillRev_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBillRev_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBillRev_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblPercentComplete As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
