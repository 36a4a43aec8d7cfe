Partial Class frmFeeSchedExp
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Friend WithEvents _frmFeeSchedExp_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmFeeSchedExp_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents chkShowVendors As System.Windows.Forms.CheckBox
	Friend WithEvents pnlFilter As System.Windows.Forms.Panel
	Friend WithEvents pnlFilter_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents tbrFilter As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents pnlFilter_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents _pnlFilter_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _pnlFilter_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _pnlFilter_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _pnlFilter_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents cmHowDoI As System.Windows.Forms.ContextMenu
Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
Friend WithEvents lnkHelpHowDoI As System.Windows.Forms.LinkLabel
#End Region 
End Class
