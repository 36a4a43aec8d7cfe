Partial Class frmSettings

    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblFontStyle = New System.Windows.Forms.Label
        Me.lblFG = New System.Windows.Forms.Label
        Me.lblBG = New System.Windows.Forms.Label
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.lblFontName = New System.Windows.Forms.Label
        Me.cmdFont = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.gridForms = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.gridSample = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmdBG = New System.Windows.Forms.Button
        Me.cmdFG = New System.Windows.Forms.Button
        Me.lblBGColor = New System.Windows.Forms.Label
        Me.lblFGColor = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblFontStyle1 = New System.Windows.Forms.Label
        Me.lblFG1 = New System.Windows.Forms.Label
        Me.lblBG1 = New System.Windows.Forms.Label
        Me.lblFontSize1 = New System.Windows.Forms.Label
        Me.lblFontName1 = New System.Windows.Forms.Label
        Me.cmdFont1 = New System.Windows.Forms.Button
        Me.Label95 = New System.Windows.Forms.Label
        Me.Label99 = New System.Windows.Forms.Label
        Me.Label102 = New System.Windows.Forms.Label
        Me.gridForms1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label104 = New System.Windows.Forms.Label
        Me.Label105 = New System.Windows.Forms.Label
        Me.Label106 = New System.Windows.Forms.Label
        Me.gridSample1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label107 = New System.Windows.Forms.Label
        Me.Label108 = New System.Windows.Forms.Label
        Me.Label109 = New System.Windows.Forms.Label
        Me.Label110 = New System.Windows.Forms.Label
        Me.cmdBG1 = New System.Windows.Forms.Button
        Me.cmdFG1 = New System.Windows.Forms.Button
        Me.lblBGColor1 = New System.Windows.Forms.Label
        Me.lblFGColor1 = New System.Windows.Forms.Label
        Me.Label113 = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label133 = New System.Windows.Forms.Label
        Me.chkMemoOnJournal = New System.Windows.Forms.CheckBox
        Me.chkMemoOnInvoice = New System.Windows.Forms.CheckBox
        Me.Label129 = New System.Windows.Forms.Label
        Me.txtELDateLimitFro = New System.Windows.Forms.TextBox
        Me.Label130 = New System.Windows.Forms.Label
        Me.Label131 = New System.Windows.Forms.Label
        Me.txtELDateLimit = New System.Windows.Forms.TextBox
        Me.Label132 = New System.Windows.Forms.Label
        Me.chkHNCEI2 = New System.Windows.Forms.CheckBox
        Me.Label119 = New System.Windows.Forms.Label
        Me.txtTEDateLimitFro = New System.Windows.Forms.TextBox
        Me.Label126 = New System.Windows.Forms.Label
        Me.Label125 = New System.Windows.Forms.Label
        Me.chkAllowZeroTE = New System.Windows.Forms.CheckBox
        Me.chkHNCEI = New System.Windows.Forms.CheckBox
        Me.chkAllowNegativeTE = New System.Windows.Forms.CheckBox
        Me.chkOTRates = New System.Windows.Forms.CheckBox
        Me.chkIgnoreOT = New System.Windows.Forms.CheckBox
        Me.chkbho = New System.Windows.Forms.CheckBox
        Me.cmdSkipTEEval = New System.Windows.Forms.Button
        Me.cmdAAEL = New System.Windows.Forms.Button
        Me.cmdAATE = New System.Windows.Forms.Button
        Me.txtTEDateLimit = New System.Windows.Forms.TextBox
        Me.txtSSTimeIncr = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtTETime = New System.Windows.Forms.TextBox
        Me.chkAutoPost = New System.Windows.Forms.CheckBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label73 = New System.Windows.Forms.Label
        Me.ChkSkipTeEval = New System.Windows.Forms.CheckBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.chkAutoPostEL = New System.Windows.Forms.CheckBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label128 = New System.Windows.Forms.Label
        Me.UltraTabPageControl10 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmbDefaultACCOMP = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbDefaultACHOL = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbDefaultACSICK = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbDefaultACVAC = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label124 = New System.Windows.Forms.Label
        Me.Label123 = New System.Windows.Forms.Label
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label121 = New System.Windows.Forms.Label
        Me.Label120 = New System.Windows.Forms.Label
        Me.lblCustomizable = New System.Windows.Forms.Label
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.txtDSRetainer = New System.Windows.Forms.TextBox
        Me.cmdDSRetainer = New System.Windows.Forms.Button
        Me.Label118 = New System.Windows.Forms.Label
        Me.txtDIFix = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmdDIHr = New System.Windows.Forms.Button
        Me.txtDIHr = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtDIHNTE = New System.Windows.Forms.TextBox
        Me.cmdDIHNTE = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmdDIMrk = New System.Windows.Forms.Button
        Me.txtDIMrk = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmdDIOH = New System.Windows.Forms.Button
        Me.txtDIOH = New System.Windows.Forms.TextBox
        Me.txtDIPr = New System.Windows.Forms.TextBox
        Me.cmdDIPr = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmdDIRe = New System.Windows.Forms.Button
        Me.txtDIRe = New System.Windows.Forms.TextBox
        Me.cmdDIRNTE = New System.Windows.Forms.Button
        Me.txtDIRNTE = New System.Windows.Forms.TextBox
        Me.cmdDIMan = New System.Windows.Forms.Button
        Me.txtDIMan = New System.Windows.Forms.TextBox
        Me.txtDIJoint = New System.Windows.Forms.TextBox
        Me.cmdJoint = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtDSHr = New System.Windows.Forms.TextBox
        Me.cmdDSRNTE = New System.Windows.Forms.Button
        Me.cmdDSHNTE = New System.Windows.Forms.Button
        Me.cmdDSMan = New System.Windows.Forms.Button
        Me.txtDSOH = New System.Windows.Forms.TextBox
        Me.txtDSHNTE = New System.Windows.Forms.TextBox
        Me.txtDSRNTE = New System.Windows.Forms.TextBox
        Me.cmdDSFix = New System.Windows.Forms.Button
        Me.txtDSPr = New System.Windows.Forms.TextBox
        Me.cmdDSPr = New System.Windows.Forms.Button
        Me.cmdDSOH = New System.Windows.Forms.Button
        Me.cmdDSRe = New System.Windows.Forms.Button
        Me.cmdDSMrk = New System.Windows.Forms.Button
        Me.txtDSRe = New System.Windows.Forms.TextBox
        Me.txtDSMrk = New System.Windows.Forms.TextBox
        Me.cmdDSHr = New System.Windows.Forms.Button
        Me.txtDSMan = New System.Windows.Forms.TextBox
        Me.txtDSFix = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmdDIFix = New System.Windows.Forms.Button
        Me.UltraTabPageControl9 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label116 = New System.Windows.Forms.Label
        Me.Label117 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.optMYOBStartup = New System.Windows.Forms.RadioButton
        Me.cmbMYOBWeeklyOn = New System.Windows.Forms.ComboBox
        Me.cmbMYOBDayOn = New System.Windows.Forms.NumericUpDown
        Me.optMYOBExit = New System.Windows.Forms.RadioButton
        Me.optMYOBDaily = New System.Windows.Forms.RadioButton
        Me.optMYOBNever = New System.Windows.Forms.RadioButton
        Me.optMYOBWeekly = New System.Windows.Forms.RadioButton
        Me.optMYOBMonthly = New System.Windows.Forms.RadioButton
        Me.Label114 = New System.Windows.Forms.Label
        Me.Label115 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.optPTStartup = New System.Windows.Forms.RadioButton
        Me.cmbPTWeeklyOn = New System.Windows.Forms.ComboBox
        Me.cmbPTDayOn = New System.Windows.Forms.NumericUpDown
        Me.optPTExit = New System.Windows.Forms.RadioButton
        Me.optPTDaily = New System.Windows.Forms.RadioButton
        Me.optPTNever = New System.Windows.Forms.RadioButton
        Me.optPTWeekly = New System.Windows.Forms.RadioButton
        Me.optPTMonthly = New System.Windows.Forms.RadioButton
        Me.Label92 = New System.Windows.Forms.Label
        Me.Label112 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optSBAStartup = New System.Windows.Forms.RadioButton
        Me.cmbSBAWeeklyOn = New System.Windows.Forms.ComboBox
        Me.cmbSBADayOn = New System.Windows.Forms.NumericUpDown
        Me.optSBAExit = New System.Windows.Forms.RadioButton
        Me.optSBADaily = New System.Windows.Forms.RadioButton
        Me.optSBANever = New System.Windows.Forms.RadioButton
        Me.optSBAWeekly = New System.Windows.Forms.RadioButton
        Me.optSBAMonthly = New System.Windows.Forms.RadioButton
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.optQBStartup = New System.Windows.Forms.RadioButton
        Me.cmbQBWeeklyOn = New System.Windows.Forms.ComboBox
        Me.cmbQBDayOn = New System.Windows.Forms.NumericUpDown
        Me.optQBExit = New System.Windows.Forms.RadioButton
        Me.optQBDaily = New System.Windows.Forms.RadioButton
        Me.optQBNever = New System.Windows.Forms.RadioButton
        Me.optQBWeekly = New System.Windows.Forms.RadioButton
        Me.optQBMonthly = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label160 = New System.Windows.Forms.Label
        Me.txtStandardHrsPerDay = New System.Windows.Forms.TextBox
        Me.Label159 = New System.Windows.Forms.Label
        Me.txtStandardHrsPerWeek = New System.Windows.Forms.TextBox
        Me.Label158 = New System.Windows.Forms.Label
        Me.Label157 = New System.Windows.Forms.Label
        Me.cmdFilter = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.cmdDecimal = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.cmdGo = New System.Windows.Forms.Button
        Me.txtIR = New System.Windows.Forms.TextBox
        Me.ssDateFYBegin = New System.Windows.Forms.DateTimePicker
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.ssDateFYEnd = New System.Windows.Forms.DateTimePicker
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtIRDays = New System.Windows.Forms.TextBox
        Me.optApply2Nonblank = New System.Windows.Forms.RadioButton
        Me.optApply2Blank = New System.Windows.Forms.RadioButton
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.txtTax2Amt = New System.Windows.Forms.TextBox
        Me.txtTax1Amt = New System.Windows.Forms.TextBox
        Me.txtTax3Amt = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.cmbWeekBeginDay = New System.Windows.Forms.ComboBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Frame5 = New System.Windows.Forms.Panel
        Me.cmbWeeklyOn = New System.Windows.Forms.ComboBox
        Me.cmbDayOn = New System.Windows.Forms.NumericUpDown
        Me.optExit = New System.Windows.Forms.RadioButton
        Me.optDaily = New System.Windows.Forms.RadioButton
        Me.optNever = New System.Windows.Forms.RadioButton
        Me.optWeekly = New System.Windows.Forms.RadioButton
        Me.optMonthly = New System.Windows.Forms.RadioButton
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblUserID = New System.Windows.Forms.Label
        Me.txtOldPwd = New System.Windows.Forms.TextBox
        Me.Label96 = New System.Windows.Forms.Label
        Me.txtNewPwd1 = New System.Windows.Forms.TextBox
        Me.txtNewPwd2 = New System.Windows.Forms.TextBox
        Me.cmdChange = New System.Windows.Forms.Button
        Me.Label97 = New System.Windows.Forms.Label
        Me.Label98 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtLogLocation = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.btnLogLocation = New System.Windows.Forms.Button
        Me.txtAgingPr = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.txtMinInvAmt = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.chkAutoInvoiceNum = New System.Windows.Forms.CheckBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtLastProjectID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkAutoProjectID = New System.Windows.Forms.CheckBox
        Me.chkLogEvents = New System.Windows.Forms.CheckBox
        Me.txtLastInvNum = New System.Windows.Forms.TextBox
        Me.Label91 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtAutoRuns = New System.Windows.Forms.NumericUpDown
        Me.txtLocbackupdir = New System.Windows.Forms.TextBox
        Me.Label93 = New System.Windows.Forms.Label
        Me.cmdbackupdir = New System.Windows.Forms.Button
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkPreprintStatement = New System.Windows.Forms.CheckBox
        Me.chkVoidInvoice = New System.Windows.Forms.CheckBox
        Me.chkAutoApplyRetainer = New System.Windows.Forms.CheckBox
        Me.chkBillingThrough = New System.Windows.Forms.CheckBox
        Me.chkContractAmounttax = New System.Windows.Forms.CheckBox
        Me.ToMemo2CheckBox = New System.Windows.Forms.CheckBox
        Me.chkQBDelete = New System.Windows.Forms.CheckBox
        Me.WUDReverseCheckBox = New System.Windows.Forms.CheckBox
        Me.chkAutoComplete = New System.Windows.Forms.CheckBox
        Me.ChkHideLocation = New System.Windows.Forms.CheckBox
        Me.txtMETCeiling = New System.Windows.Forms.TextBox
        Me.lblMETCT = New System.Windows.Forms.Label
        Me.lblMSTCT = New System.Windows.Forms.Label
        Me.txtMSTCeiling = New System.Windows.Forms.TextBox
        Me.Label127 = New System.Windows.Forms.Label
        Me.cmbFontList = New System.Windows.Forms.ComboBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.txtAutoFolder = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.cmbFontSize = New System.Windows.Forms.ComboBox
        Me.chkMemoFont = New System.Windows.Forms.CheckBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.cmdApplyTaxes = New System.Windows.Forms.Button
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtMET = New System.Windows.Forms.TextBox
        Me.lblMETAT = New System.Windows.Forms.Label
        Me.lblMSTAT = New System.Windows.Forms.Label
        Me.txtMST = New System.Windows.Forms.TextBox
        Me.chkTETax1 = New System.Windows.Forms.CheckBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.chkTETax2 = New System.Windows.Forms.CheckBox
        Me.chkTETax3 = New System.Windows.Forms.CheckBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.chkELTax2 = New System.Windows.Forms.CheckBox
        Me.chkELTax3 = New System.Windows.Forms.CheckBox
        Me.chkELTax1 = New System.Windows.Forms.CheckBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.UltraTabPageControl8 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lblccSignup = New System.Windows.Forms.Label
        Me.txtCCAccountPwd = New System.Windows.Forms.TextBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.txtCCAccountID = New System.Windows.Forms.TextBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtCCAccountEmail = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.txtCCWebLink = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.chkShowCCOnInvoices = New System.Windows.Forms.CheckBox
        Me.cmbCCCurrency = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label111 = New System.Windows.Forms.Label
        Me.txtPayPalAccountEmail = New System.Windows.Forms.TextBox
        Me.Label94 = New System.Windows.Forms.Label
        Me.txtPayPalWebLink = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.chkShowPayPalOnInvoices = New System.Windows.Forms.CheckBox
        Me.lblPayPal = New System.Windows.Forms.Label
        Me.cmbPayPalCurrency = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.lnkHelp = New System.Windows.Forms.LinkLabel
        Me.ToolTipSYS = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label156 = New System.Windows.Forms.Label
        Me.MnuSet = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.tabSettings = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.frmSettings_Fill_Panel = New System.Windows.Forms.Panel
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.Label134 = New System.Windows.Forms.Label
        Me.UltraComboEditor1 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label135 = New System.Windows.Forms.Label
        Me.Label136 = New System.Windows.Forms.Label
        Me.Label137 = New System.Windows.Forms.Label
        Me.UltraComboEditor2 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label138 = New System.Windows.Forms.Label
        Me.Label139 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label140 = New System.Windows.Forms.Label
        Me.Label141 = New System.Windows.Forms.Label
        Me.Label142 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Label143 = New System.Windows.Forms.Label
        Me.Label144 = New System.Windows.Forms.Label
        Me.Label145 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label146 = New System.Windows.Forms.Label
        Me.Label147 = New System.Windows.Forms.Label
        Me.Label148 = New System.Windows.Forms.Label
        Me.Label149 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label150 = New System.Windows.Forms.Label
        Me.Label151 = New System.Windows.Forms.Label
        Me.Label152 = New System.Windows.Forms.Label
        Me.Label153 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label154 = New System.Windows.Forms.Label
        Me.Label155 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me._frmSettings_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmSettings_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSettings_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSettings_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.gridForms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.gridForms1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridSample1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl10.SuspendLayout()
        CType(Me.cmbDefaultACCOMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDefaultACHOL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDefaultACSICK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDefaultACVAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl9.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.cmbMYOBDayOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.cmbPTDayOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.cmbSBADayOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.cmbQBDayOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.cmdFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame5.SuspendLayout()
        CType(Me.cmbDayOn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtAutoRuns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.UltraTabPageControl8.SuspendLayout()
        CType(Me.cmbCCCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayPalCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MnuSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSettings.SuspendLayout()
        Me.frmSettings_Fill_Panel.SuspendLayout()
        CType(Me.UltraComboEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraComboEditor2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.lblFontStyle)
        Me.UltraTabPageControl1.Controls.Add(Me.lblFG)
        Me.UltraTabPageControl1.Controls.Add(Me.lblBG)
        Me.UltraTabPageControl1.Controls.Add(Me.lblFontSize)
        Me.UltraTabPageControl1.Controls.Add(Me.lblFontName)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdFont)
        Me.UltraTabPageControl1.Controls.Add(Me.Label5)
        Me.UltraTabPageControl1.Controls.Add(Me.Label2)
        Me.UltraTabPageControl1.Controls.Add(Me.Label3)
        Me.UltraTabPageControl1.Controls.Add(Me.gridForms)
        Me.UltraTabPageControl1.Controls.Add(Me.Label6)
        Me.UltraTabPageControl1.Controls.Add(Me.Label4)
        Me.UltraTabPageControl1.Controls.Add(Me.Label7)
        Me.UltraTabPageControl1.Controls.Add(Me.Label8)
        Me.UltraTabPageControl1.Controls.Add(Me.gridSample)
        Me.UltraTabPageControl1.Controls.Add(Me.Label9)
        Me.UltraTabPageControl1.Controls.Add(Me.Label10)
        Me.UltraTabPageControl1.Controls.Add(Me.Label11)
        Me.UltraTabPageControl1.Controls.Add(Me.Label12)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdBG)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdFG)
        Me.UltraTabPageControl1.Controls.Add(Me.lblBGColor)
        Me.UltraTabPageControl1.Controls.Add(Me.lblFGColor)
        Me.UltraTabPageControl1.Controls.Add(Me.Label13)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(647, 415)
        '
        'lblFontStyle
        '
        Me.lblFontStyle.BackColor = System.Drawing.Color.White
        Me.lblFontStyle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontStyle.Location = New System.Drawing.Point(404, 115)
        Me.lblFontStyle.Name = "lblFontStyle"
        Me.lblFontStyle.Size = New System.Drawing.Size(120, 20)
        Me.lblFontStyle.TabIndex = 3
        Me.lblFontStyle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFG
        '
        Me.lblFG.BackColor = System.Drawing.Color.White
        Me.lblFG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFG.Location = New System.Drawing.Point(300, 203)
        Me.lblFG.Name = "lblFG"
        Me.lblFG.Size = New System.Drawing.Size(184, 20)
        Me.lblFG.TabIndex = 7
        Me.lblFG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBG
        '
        Me.lblBG.BackColor = System.Drawing.Color.White
        Me.lblBG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBG.Location = New System.Drawing.Point(300, 179)
        Me.lblBG.Name = "lblBG"
        Me.lblBG.Size = New System.Drawing.Size(184, 20)
        Me.lblBG.TabIndex = 4
        Me.lblBG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontSize
        '
        Me.lblFontSize.BackColor = System.Drawing.Color.White
        Me.lblFontSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontSize.Location = New System.Drawing.Point(300, 115)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(50, 20)
        Me.lblFontSize.TabIndex = 2
        Me.lblFontSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontName
        '
        Me.lblFontName.BackColor = System.Drawing.Color.White
        Me.lblFontName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName.Location = New System.Drawing.Point(300, 83)
        Me.lblFontName.Name = "lblFontName"
        Me.lblFontName.Size = New System.Drawing.Size(224, 20)
        Me.lblFontName.TabIndex = 0
        Me.lblFontName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFont
        '
        Me.cmdFont.BackColor = System.Drawing.Color.Transparent
        Me.cmdFont.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont.Image = CType(resources.GetObject("cmdFont.Image"), System.Drawing.Image)
        Me.cmdFont.Location = New System.Drawing.Point(532, 83)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(28, 20)
        Me.cmdFont.TabIndex = 1
        Me.ToolTipSYS.SetToolTip(Me.cmdFont, "Browse")
        Me.cmdFont.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(244, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(380, 2)
        Me.Label5.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(212, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Font:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(570, 32)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Select the Screen Name in the Grid. Then select the appropriate Color and Font f" & _
            "or the selected screen. You can have different color settings for odd and even r" & _
            "ows for each grid."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridForms
        '
        Appearance12.BackColor = System.Drawing.Color.White
        Me.gridForms.DisplayLayout.Appearance = Appearance12
        Me.gridForms.Location = New System.Drawing.Point(13, 64)
        Me.gridForms.Name = "gridForms"
        Me.gridForms.Size = New System.Drawing.Size(191, 326)
        Me.gridForms.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(252, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(370, 2)
        Me.Label6.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label4.Location = New System.Drawing.Point(212, 155)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Colors:"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(300, 251)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(320, 2)
        Me.Label7.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label8.Location = New System.Drawing.Point(212, 243)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Display Sample:"
        '
        'gridSample
        '
        Appearance13.BackColor = System.Drawing.Color.White
        Me.gridSample.DisplayLayout.Appearance = Appearance13
        Me.gridSample.Location = New System.Drawing.Point(300, 263)
        Me.gridSample.Name = "gridSample"
        Me.gridSample.Size = New System.Drawing.Size(320, 88)
        Me.gridSample.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(260, 115)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Size:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(364, 116)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Style:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(228, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(70, 16)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Background:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(228, 206)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 16)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Foreground:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdBG
        '
        Me.cmdBG.BackColor = System.Drawing.Color.Transparent
        Me.cmdBG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBG.Image = CType(resources.GetObject("cmdBG.Image"), System.Drawing.Image)
        Me.cmdBG.Location = New System.Drawing.Point(532, 179)
        Me.cmdBG.Name = "cmdBG"
        Me.cmdBG.Size = New System.Drawing.Size(28, 20)
        Me.cmdBG.TabIndex = 6
        Me.ToolTipSYS.SetToolTip(Me.cmdBG, "Browse")
        Me.cmdBG.UseVisualStyleBackColor = False
        '
        'cmdFG
        '
        Me.cmdFG.BackColor = System.Drawing.Color.Transparent
        Me.cmdFG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFG.Image = CType(resources.GetObject("cmdFG.Image"), System.Drawing.Image)
        Me.cmdFG.Location = New System.Drawing.Point(532, 203)
        Me.cmdFG.Name = "cmdFG"
        Me.cmdFG.Size = New System.Drawing.Size(28, 20)
        Me.cmdFG.TabIndex = 9
        Me.ToolTipSYS.SetToolTip(Me.cmdFG, "Browse")
        Me.cmdFG.UseVisualStyleBackColor = False
        '
        'lblBGColor
        '
        Me.lblBGColor.BackColor = System.Drawing.Color.White
        Me.lblBGColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGColor.Location = New System.Drawing.Point(492, 179)
        Me.lblBGColor.Name = "lblBGColor"
        Me.lblBGColor.Size = New System.Drawing.Size(30, 20)
        Me.lblBGColor.TabIndex = 5
        Me.lblBGColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFGColor
        '
        Me.lblFGColor.BackColor = System.Drawing.Color.White
        Me.lblFGColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFGColor.Location = New System.Drawing.Point(492, 203)
        Me.lblFGColor.Name = "lblFGColor"
        Me.lblFGColor.Size = New System.Drawing.Size(30, 20)
        Me.lblFGColor.TabIndex = 8
        Me.lblFGColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(244, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Name:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.lblFontStyle1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFG1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblBG1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFontSize1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFontName1)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdFont1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label95)
        Me.UltraTabPageControl2.Controls.Add(Me.Label99)
        Me.UltraTabPageControl2.Controls.Add(Me.Label102)
        Me.UltraTabPageControl2.Controls.Add(Me.gridForms1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label103)
        Me.UltraTabPageControl2.Controls.Add(Me.Label104)
        Me.UltraTabPageControl2.Controls.Add(Me.Label105)
        Me.UltraTabPageControl2.Controls.Add(Me.Label106)
        Me.UltraTabPageControl2.Controls.Add(Me.gridSample1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label107)
        Me.UltraTabPageControl2.Controls.Add(Me.Label108)
        Me.UltraTabPageControl2.Controls.Add(Me.Label109)
        Me.UltraTabPageControl2.Controls.Add(Me.Label110)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdBG1)
        Me.UltraTabPageControl2.Controls.Add(Me.cmdFG1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblBGColor1)
        Me.UltraTabPageControl2.Controls.Add(Me.lblFGColor1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label113)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(647, 415)
        '
        'lblFontStyle1
        '
        Me.lblFontStyle1.BackColor = System.Drawing.Color.White
        Me.lblFontStyle1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontStyle1.Location = New System.Drawing.Point(404, 115)
        Me.lblFontStyle1.Name = "lblFontStyle1"
        Me.lblFontStyle1.Size = New System.Drawing.Size(120, 20)
        Me.lblFontStyle1.TabIndex = 3
        Me.lblFontStyle1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFG1
        '
        Me.lblFG1.BackColor = System.Drawing.Color.White
        Me.lblFG1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFG1.Location = New System.Drawing.Point(300, 203)
        Me.lblFG1.Name = "lblFG1"
        Me.lblFG1.Size = New System.Drawing.Size(184, 20)
        Me.lblFG1.TabIndex = 7
        Me.lblFG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBG1
        '
        Me.lblBG1.BackColor = System.Drawing.Color.White
        Me.lblBG1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBG1.Location = New System.Drawing.Point(300, 179)
        Me.lblBG1.Name = "lblBG1"
        Me.lblBG1.Size = New System.Drawing.Size(184, 20)
        Me.lblBG1.TabIndex = 4
        Me.lblBG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontSize1
        '
        Me.lblFontSize1.BackColor = System.Drawing.Color.White
        Me.lblFontSize1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontSize1.Location = New System.Drawing.Point(300, 115)
        Me.lblFontSize1.Name = "lblFontSize1"
        Me.lblFontSize1.Size = New System.Drawing.Size(50, 20)
        Me.lblFontSize1.TabIndex = 2
        Me.lblFontSize1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontName1
        '
        Me.lblFontName1.BackColor = System.Drawing.Color.White
        Me.lblFontName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontName1.Location = New System.Drawing.Point(300, 83)
        Me.lblFontName1.Name = "lblFontName1"
        Me.lblFontName1.Size = New System.Drawing.Size(224, 20)
        Me.lblFontName1.TabIndex = 0
        Me.lblFontName1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFont1
        '
        Me.cmdFont1.BackColor = System.Drawing.Color.Transparent
        Me.cmdFont1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFont1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont1.Image = CType(resources.GetObject("cmdFont1.Image"), System.Drawing.Image)
        Me.cmdFont1.Location = New System.Drawing.Point(532, 83)
        Me.cmdFont1.Name = "cmdFont1"
        Me.cmdFont1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFont1.TabIndex = 1
        Me.ToolTipSYS.SetToolTip(Me.cmdFont1, "Browse")
        Me.cmdFont1.UseVisualStyleBackColor = False
        '
        'Label95
        '
        Me.Label95.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label95.Location = New System.Drawing.Point(244, 67)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(380, 2)
        Me.Label95.TabIndex = 44
        '
        'Label99
        '
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label99.Location = New System.Drawing.Point(212, 59)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(40, 16)
        Me.Label99.TabIndex = 45
        Me.Label99.Text = "Font:"
        '
        'Label102
        '
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Location = New System.Drawing.Point(6, 18)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(598, 32)
        Me.Label102.TabIndex = 46
        Me.Label102.Text = "Select the Screen Name in the Grid. Then select the appropriate Color and Font f" & _
            "or the selected screen. You can have different color settings for odd and even r" & _
            "ows for each dropdown."
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridForms1
        '
        Appearance28.BackColor = System.Drawing.Color.White
        Me.gridForms1.DisplayLayout.Appearance = Appearance28
        Me.gridForms1.Location = New System.Drawing.Point(13, 64)
        Me.gridForms1.Name = "gridForms1"
        Me.gridForms1.Size = New System.Drawing.Size(191, 326)
        Me.gridForms1.TabIndex = 11
        '
        'Label103
        '
        Me.Label103.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label103.Location = New System.Drawing.Point(254, 163)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(370, 2)
        Me.Label103.TabIndex = 36
        '
        'Label104
        '
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label104.Location = New System.Drawing.Point(212, 155)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(40, 16)
        Me.Label104.TabIndex = 37
        Me.Label104.Text = "Colors:"
        '
        'Label105
        '
        Me.Label105.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label105.Location = New System.Drawing.Point(300, 251)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(320, 2)
        Me.Label105.TabIndex = 28
        '
        'Label106
        '
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label106.Location = New System.Drawing.Point(212, 243)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(88, 16)
        Me.Label106.TabIndex = 29
        Me.Label106.Text = "Display Sample:"
        '
        'gridSample1
        '
        Appearance29.BackColor = System.Drawing.Color.White
        Me.gridSample1.DisplayLayout.Appearance = Appearance29
        Me.gridSample1.Location = New System.Drawing.Point(300, 263)
        Me.gridSample1.Name = "gridSample1"
        Me.gridSample1.Size = New System.Drawing.Size(320, 88)
        Me.gridSample1.TabIndex = 10
        '
        'Label107
        '
        Me.Label107.BackColor = System.Drawing.Color.Transparent
        Me.Label107.Location = New System.Drawing.Point(260, 115)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(40, 16)
        Me.Label107.TabIndex = 39
        Me.Label107.Text = "Size:"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label108
        '
        Me.Label108.BackColor = System.Drawing.Color.Transparent
        Me.Label108.Location = New System.Drawing.Point(364, 116)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(40, 16)
        Me.Label108.TabIndex = 41
        Me.Label108.Text = "Style:"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label109
        '
        Me.Label109.BackColor = System.Drawing.Color.Transparent
        Me.Label109.Location = New System.Drawing.Point(228, 183)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(70, 16)
        Me.Label109.TabIndex = 35
        Me.Label109.Text = "Background:"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label110
        '
        Me.Label110.BackColor = System.Drawing.Color.Transparent
        Me.Label110.Location = New System.Drawing.Point(228, 206)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(70, 16)
        Me.Label110.TabIndex = 30
        Me.Label110.Text = "Foreground:"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdBG1
        '
        Me.cmdBG1.BackColor = System.Drawing.Color.Transparent
        Me.cmdBG1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBG1.Image = CType(resources.GetObject("cmdBG1.Image"), System.Drawing.Image)
        Me.cmdBG1.Location = New System.Drawing.Point(532, 179)
        Me.cmdBG1.Name = "cmdBG1"
        Me.cmdBG1.Size = New System.Drawing.Size(28, 20)
        Me.cmdBG1.TabIndex = 6
        Me.ToolTipSYS.SetToolTip(Me.cmdBG1, "Browse")
        Me.cmdBG1.UseVisualStyleBackColor = False
        '
        'cmdFG1
        '
        Me.cmdFG1.BackColor = System.Drawing.Color.Transparent
        Me.cmdFG1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFG1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFG1.Image = CType(resources.GetObject("cmdFG1.Image"), System.Drawing.Image)
        Me.cmdFG1.Location = New System.Drawing.Point(532, 203)
        Me.cmdFG1.Name = "cmdFG1"
        Me.cmdFG1.Size = New System.Drawing.Size(28, 20)
        Me.cmdFG1.TabIndex = 9
        Me.ToolTipSYS.SetToolTip(Me.cmdFG1, "Browse")
        Me.cmdFG1.UseVisualStyleBackColor = False
        '
        'lblBGColor1
        '
        Me.lblBGColor1.BackColor = System.Drawing.Color.White
        Me.lblBGColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBGColor1.Location = New System.Drawing.Point(492, 179)
        Me.lblBGColor1.Name = "lblBGColor1"
        Me.lblBGColor1.Size = New System.Drawing.Size(30, 20)
        Me.lblBGColor1.TabIndex = 5
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()

    End Sub
End Class
