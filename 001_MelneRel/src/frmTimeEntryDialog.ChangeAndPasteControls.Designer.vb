Partial Class frmTimeEntryDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents TBSpell As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents chkChMemo As System.Windows.Forms.CheckBox
    Friend WithEvents C1Spell1 As C1.Win.C1Spell.C1Spell
    Friend WithEvents chkChEG As System.Windows.Forms.CheckBox
    Public WithEvents cmbPasteEG As Infragistics.Win.UltraWinGrid.UltraCombo
    Public WithEvents chkPasteEG As System.Windows.Forms.CheckBox
    Public WithEvents chkIgnoreDupes As System.Windows.Forms.CheckBox
    Friend WithEvents txtWUDPercentage As System.Windows.Forms.TextBox
    Friend WithEvents lblWuWd As System.Windows.Forms.Label
End Class
