Partial Class frmPrefrences
	Inherits System.Windows.Forms.Form

	Friend WithEvents _frmPrefrences_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents UltraTabPageControl1_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents _UltraTabPageControl1_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _UltraTabPageControl1_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _UltraTabPageControl1_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _UltraTabPageControl1_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents Label28 As System.Windows.Forms.Label
	Friend WithEvents Label29 As System.Windows.Forms.Label
	Friend WithEvents Label39 As System.Windows.Forms.Label
	Friend WithEvents cmdAutoUpdate As System.Windows.Forms.Button
	Friend WithEvents txtAutoUpdate As System.Windows.Forms.TextBox
	Friend WithEvents ChkHideExpBar As System.Windows.Forms.CheckBox
	Friend WithEvents txtCustInvLoc As System.Windows.Forms.TextBox
	Friend WithEvents Label40 As System.Windows.Forms.Label
	Friend WithEvents btnCILFiles As System.Windows.Forms.Button
	Friend WithEvents btnCreate As System.Windows.Forms.Button
	Friend WithEvents chkLanchTC As System.Windows.Forms.CheckBox
	Friend WithEvents chkAutoStartTimer As System.Windows.Forms.CheckBox
	Friend WithEvents lnkHelp As System.Windows.Forms.LinkLabel
	Friend WithEvents cmHelp As System.Windows.Forms.ContextMenu
	Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
	Friend WithEvents cmbCodeList2 As System.Windows.Forms.ComboBox
	Friend WithEvents Label36 As System.Windows.Forms.Label
	Friend WithEvents Label37 As System.Windows.Forms.Label
End Class
