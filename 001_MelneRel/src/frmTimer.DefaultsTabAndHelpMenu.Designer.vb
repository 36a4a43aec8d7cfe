Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

    Friend WithEvents _pnlTBfilter_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _pnlTBfilter_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chimeTimer As System.Windows.Forms.Timer
    Friend WithEvents cmHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents lnkHelpHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultAC As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbDefaultProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkDefaultAC As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefaultProj As System.Windows.Forms.CheckBox
    Friend WithEvents StartTimeLabel As System.Windows.Forms.Label
    Friend WithEvents lblShowAmount As System.Windows.Forms.Label
    Friend WithEvents chkTopmost As System.Windows.Forms.CheckBox
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
End Class
