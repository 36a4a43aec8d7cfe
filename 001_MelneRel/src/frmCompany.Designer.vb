Partial Class frmCompany
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Friend WithEvents txtOther4 As System.Windows.Forms.TextBox
	Friend WithEvents lblOther5 As System.Windows.Forms.Label
	Friend WithEvents txtOther5 As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents lblLogoFiller As System.Windows.Forms.Label
	Friend WithEvents MainServiceTax As System.Windows.Forms.TextBox
	Friend WithEvents MainExpenseTax As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txtCoFYBeginDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtCoFYEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
	Friend WithEvents gridLic As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents frmCompany_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmCompany_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents SSTab1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
	Friend WithEvents LogoPic As System.Windows.Forms.PictureBox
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
	Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
#End Region
End Class
