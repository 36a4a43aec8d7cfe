Partial Class frmProjDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPhase As System.Windows.Forms.TextBox
    Friend WithEvents cmbContractType As System.Windows.Forms.ComboBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblPhaseDesc As System.Windows.Forms.Label
    Friend WithEvents txtPercofTotalProj As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProjectPhaseID As System.Windows.Forms.Label
    Friend WithEvents SelCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents updCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents daProj As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents InsCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents txtContractAmt As System.Windows.Forms.TextBox
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chkOverWrite As System.Windows.Forms.CheckBox
    Friend WithEvents lblProjGrp As System.Windows.Forms.Label
    Friend WithEvents cmbProjGrp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtProjName As System.Windows.Forms.TextBox
    Friend WithEvents lblProjName As System.Windows.Forms.Label
    Friend WithEvents lblPhase As System.Windows.Forms.Label
End Class
