Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars

Partial Class frmBudg
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbEFS As UltraCombo
    Friend WithEvents chkApprove As System.Windows.Forms.CheckBox
    Friend WithEvents MnuBud As UltraToolbarsManager
    Friend WithEvents lnkSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents tabBudget As UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents TabPage1 As UltraTabPageControl
    Friend WithEvents TabPage2 As UltraTabPageControl
    Friend WithEvents TB As UltraToolbarsManager
    Friend WithEvents frmBudg_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmBudg_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBudg_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBudg_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmBudg_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbBudgStatus As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chkShowPercentDone As System.Windows.Forms.CheckBox
    Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents chkShowVendors As System.Windows.Forms.CheckBox
End Class
