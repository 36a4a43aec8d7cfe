Namespace BQSyncSettings
Partial Public Class clsSyncSettings
    Inherits System.Windows.Forms.Form

	Friend WithEvents Grp1 As System.Windows.Forms.GroupBox
	Friend WithEvents Grp2 As System.Windows.Forms.GroupBox
	Friend WithEvents Grp3 As System.Windows.Forms.GroupBox
	Friend WithEvents optNever As System.Windows.Forms.RadioButton
	Friend WithEvents optAlways As System.Windows.Forms.RadioButton
	Friend WithEvents optMostRecent As System.Windows.Forms.RadioButton
	Friend WithEvents Opt1b As System.Windows.Forms.RadioButton
	Friend WithEvents Opt1a As System.Windows.Forms.RadioButton
	Friend WithEvents Opt2a As System.Windows.Forms.RadioButton
	Friend WithEvents Opt2b As System.Windows.Forms.RadioButton
	Friend WithEvents Opt3a As System.Windows.Forms.RadioButton
	Friend WithEvents Opt3b As System.Windows.Forms.RadioButton
	Friend WithEvents cmb1a As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
	Friend WithEvents cmb1b As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
	Friend WithEvents cmb2a As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmb2b As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmb3a As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents cmb3b As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents lblLastSyncSend As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents cmbG1b As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
	Friend WithEvents cmbG1a As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
	Public WithEvents lblBillQuickDataFile As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtMYOBDB As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdLoad As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseMYOB As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseMYOBApp As System.Windows.Forms.Button
	Friend WithEvents txtMYOBApp As System.Windows.Forms.TextBox
    Friend WithEvents GrpAccount As System.Windows.Forms.GroupBox
    Friend WithEvents cmb4b As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents lblAccount2 As System.Windows.Forms.Label
	Friend WithEvents lblAccount1 As System.Windows.Forms.Label
	Friend WithEvents cmb4a As Infragistics.Win.UltraWinGrid.UltraCombo
	Friend WithEvents clsSyncSettings_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _clsSyncSettings_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _clsSyncSettings_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _clsSyncSettings_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _clsSyncSettings_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblIncomeAcct As System.Windows.Forms.Label
End Class
End Namespace
