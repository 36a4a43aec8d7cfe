Partial Class frmReports
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents opt1a As System.Windows.Forms.RadioButton
    Friend WithEvents opt1o As System.Windows.Forms.RadioButton
    Friend WithEvents opt3a As System.Windows.Forms.RadioButton
    Friend WithEvents opt3o As System.Windows.Forms.RadioButton
    Friend WithEvents opt4a As System.Windows.Forms.RadioButton
    Friend WithEvents opt4o As System.Windows.Forms.RadioButton
    Friend WithEvents opt5o As System.Windows.Forms.RadioButton
    Friend WithEvents opt5a As System.Windows.Forms.RadioButton
    Friend WithEvents opt6o As System.Windows.Forms.RadioButton
    Friend WithEvents opt6a As System.Windows.Forms.RadioButton
    Friend WithEvents opt2o As System.Windows.Forms.RadioButton
    Friend WithEvents opt2a As System.Windows.Forms.RadioButton
    Friend WithEvents cmbField2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbFrom6 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbFrom5 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbFrom4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbFrom3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTo4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTo6 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTo5 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTo3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbField3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbField1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbField4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbField5 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbField6 As Infragistics.Win.UltraWinGrid.UltraCombo

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PopReports As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents gridFileList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
