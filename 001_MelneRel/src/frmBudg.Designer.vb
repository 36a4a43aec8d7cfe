Partial Class frmBudg
    Inherits System.Windows.Forms.Form

    Friend WithEvents dropdownExpenseGroup As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownActivity As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownAG As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownEmpID As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents dropdownEmpGroup As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblActivityTot As System.Windows.Forms.Label
    Friend WithEvents dAdapterActivity As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents cmdSelectActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInserttActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdUpdateActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdDeleteActivity As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbInsertCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDeleteCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents lblExpenseTot As System.Windows.Forms.Label
    Friend WithEvents lblBudgetTotal As System.Windows.Forms.Label
    Friend WithEvents lblFake As System.Windows.Forms.Label
    Friend WithEvents gridBudgetActivity As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridBudgetExpense As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents mskMisc As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolTipBudget As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
