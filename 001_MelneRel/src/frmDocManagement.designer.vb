Partial Class frmDocManagement
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridClientID As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridState As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridCity As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridCG As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridZip As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dateClientSince2 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dateClientSince As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents chkClient As System.Windows.Forms.CheckBox
    Friend WithEvents chkActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdClientIDShow As System.Windows.Forms.Button
    Friend WithEvents cmdCGShow As System.Windows.Forms.Button
    Friend WithEvents chkCity As System.Windows.Forms.CheckBox
    Friend WithEvents cmdZipShow As System.Windows.Forms.Button
    Friend WithEvents chkClientSince As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCityShow As System.Windows.Forms.Button
    Friend WithEvents chkZip As System.Windows.Forms.CheckBox
    Friend WithEvents cmdStateShow As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chkState As System.Windows.Forms.CheckBox
    Friend WithEvents txtCitySel As System.Windows.Forms.TextBox
    Friend WithEvents txtCGSel As System.Windows.Forms.TextBox
    Friend WithEvents txtClientIDSel As System.Windows.Forms.TextBox
    Friend WithEvents txtZipShow As System.Windows.Forms.TextBox
    Friend WithEvents txtStateSel As System.Windows.Forms.TextBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MailGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkAFCMail As System.Windows.Forms.CheckBox
    Friend WithEvents DocToolBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _UltraTabPageControl2_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraTabPageControl2_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraTabPageControl2_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UltraTabPageControl2_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTipDoc As System.Windows.Forms.ToolTip
    Friend WithEvents ExplorerView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
End Class
