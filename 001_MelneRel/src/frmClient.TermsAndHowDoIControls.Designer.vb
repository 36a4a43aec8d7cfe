Partial Class frmClient
    Inherits System.Windows.Forms.Form

    Friend WithEvents TBFilter As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents cboTerms As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cboCurrency As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPrint As Infragistics.Win.Misc.UltraButton
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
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
    Friend WithEvents mnuHowDoI10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI13 As System.Windows.Forms.MenuItem
    Friend WithEvents lblCityState As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents lblPhase As System.Windows.Forms.Label
    Friend WithEvents mnuHowDoI14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI15 As System.Windows.Forms.MenuItem
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCliMemo As System.Windows.Forms.RichTextBox

End Class
