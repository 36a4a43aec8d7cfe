Partial Public Class frmTimer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim kSpell As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim kCopy As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim kPaste As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim kCut As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim kUndo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim kCut2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim kCopy2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim kCut3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim kRedo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim kBold As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim kItalics As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim kUnderline As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim kStrikeout As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim kLeft As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim kCenter As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim kRight As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim kBullet As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim kFontList As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim kCopy3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim kFontSize As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim kBold2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kItalics2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kUnderline2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kStrikeout2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kFontList2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kFontSize2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList2 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim kSpell2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCut4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCopy4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPaste2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kUndo2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kRedo2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kLeft2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCenter2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kRight2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kBullet2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimer))
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar4 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kAutofit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kClearAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim kClearAll2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UtTmr")
        Dim UtpTmr As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpTmr")
        Dim UtpTmr2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpTmr")
        Dim help As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("help")
        Dim Start As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start")
        Dim Stop2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Stop")
        Dim Clear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim Log As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Log")
        Dim Close As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim help2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("help")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Start2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Start")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Stop3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Stop")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Clear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Log2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Log")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Close2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kFilters As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kShowMemo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kShowMemo")
        Dim kStart As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStart")
        Dim kStop As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStop")
        Dim kClear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim kLog As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLog")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kLog2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLog")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kStop2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStop")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kStart2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStart")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kFilters2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kShowMemo2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kShowMemo")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnlMemo = New System.Windows.Forms.Panel
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me._pnlMemo_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me._pnlMemo_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlMemo_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlMemo_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkTopmost = New System.Windows.Forms.CheckBox
        Me.chkBhrs = New System.Windows.Forms.CheckBox
        Me.mskTax1 = New System.Windows.Forms.TextBox
        Me.txtBhrs = New System.Windows.Forms.TextBox
        Me.mskBR = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.mskTax2 = New System.Windows.Forms.TextBox
        Me.chkBill = New System.Windows.Forms.CheckBox
        Me.dateTimer = New System.Windows.Forms.DateTimePicker
        Me.txtName = New System.Windows.Forms.TextBox
        Me.mskTax3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblBR = New System.Windows.Forms.Label
        Me.lblCR = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbEmp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkExtra = New System.Windows.Forms.CheckBox
        Me.chkOT = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label18 = New System.Windows.Forms.Label
        Me.mskCR = New System.Windows.Forms.TextBox
        Me.cmbAC = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkRem = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnlTBfilter = New System.Windows.Forms.Panel
        Me._pnlTBfilter_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TbrFilter = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._pnlTBfilter_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlTBfilter_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.chkShowVendors = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.gridProject = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridEG = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridAG = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridPG = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridActivity = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridEmployee = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cmdProjectShow = New System.Windows.Forms.Button
        Me.cmdPGShow = New System.Windows.Forms.Button
        Me.cmdEmployeeShow = New System.Windows.Forms.Button
        Me.cmdEGShow = New System.Windows.Forms.Button
        Me.cmdActivityShow = New System.Windows.Forms.Button
        Me.cmdAGShow = New System.Windows.Forms.Button
        Me.chkEG = New System.Windows.Forms.CheckBox
        Me.chkEmp = New System.Windows.Forms.CheckBox
        Me.chkProj = New System.Windows.Forms.CheckBox
        Me.txtProjectSel = New System.Windows.Forms.TextBox
        Me.txtPGSel = New System.Windows.Forms.TextBox
        Me.txtEmployeeSel = New System.Windows.Forms.TextBox
        Me.txtEGsel = New System.Windows.Forms.TextBox
        Me.txtActivitySel = New System.Windows.Forms.TextBox
        Me.txtAGSel = New System.Windows.Forms.TextBox
        Me.chkActivity = New System.Windows.Forms.CheckBox
        Me.chkAG = New System.Windows.Forms.CheckBox
        Me.chkPG = New System.Windows.Forms.CheckBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label32 = New System.Windows.Forms.Label
        Me.cmbDefaultAC = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbDefaultProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label33 = New System.Windows.Forms.Label
        Me.chkDefaultAC = New System.Windows.Forms.CheckBox
        Me.chkDefaultProj = New System.Windows.Forms.CheckBox
        Me.lblShowAmount = New System.Windows.Forms.Label
        Me.chkFilterStatus = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdReset = New System.Windows.Forms.Button
        Me.StartTimeLabel = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBeep = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkShrink = New System.Windows.Forms.CheckBox
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlTime = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtChime = New System.Windows.Forms.TextBox
        Me.chkChime = New System.Windows.Forms.CheckBox
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.f_daTimeEntry = New System.Data.OleDb.OleDbDataAdapter
        Me.f_TEDelCmd = New System.Data.OleDb.OleDbCommand
        Me.f_TEInsertCmd = New System.Data.OleDb.OleDbCommand
        Me.f_TESelectCmd = New System.Data.OleDb.OleDbCommand
        Me.f_TEUpdateCmd = New System.Data.OleDb.OleDbCommand
        Me.MnuTmr = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.C1Spell1 = New C1.Win.C1Spell.C1Spell
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmTimer_Fill_Panel = New System.Windows.Forms.Panel
        Me.lnkHelpHowDoI = New System.Windows.Forms.LinkLabel
        Me.cmHowDoI = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._frmTimer_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmTimer_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmTimer_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmTimer_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.chimeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UltraTabPageControl1.SuspendLayout()
        Me.pnlMemo.SuspendLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.pnlTBfilter.SuspendLayout()
        CType(Me.TbrFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.gridProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridEG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridPG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.cmbDefaultAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDefaultProj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.MnuTmr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmTimer_Fill_Panel.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.pnlMemo)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(462, 369)
        '
        'pnlMemo
        '
        Me.pnlMemo.Controls.Add(Me.txtMemo)
        Me.pnlMemo.Controls.Add(Me.Label81)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Left)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Right)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Top)
        Me.pnlMemo.Controls.Add(Me._pnlMemo_Toolbars_Dock_Area_Bottom)
        Me.pnlMemo.Location = New System.Drawing.Point(2, 252)
        Me.pnlMemo.Name = "pnlMemo"
        Me.pnlMemo.Size = New System.Drawing.Size(454, 114)
        Me.pnlMemo.TabIndex = 1
        '
        'txtMemo
        '
        Me.txtMemo.AcceptsTab = True
        Me.txtMemo.AutoWordSelection = True
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.DetectUrls = False
        Me.txtMemo.Location = New System.Drawing.Point(36, 26)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(415, 82)
        Me.txtMemo.TabIndex = 5
        Me.txtMemo.Text = ""
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Location = New System.Drawing.Point(-4, 34)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(39, 13)
        Me.Label81.TabIndex = 1
        Me.Label81.Text = "Memo:"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_pnlMemo_Toolbars_Dock_Area_Left
        '
        Me._pnlMemo_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlMemo_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlMemo_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 26)
        Me._pnlMemo_Toolbars_Dock_Area_Left.Name = "_pnlMemo_Toolbars_Dock_Area_Left"
        Me._pnlMemo_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 88)
        Me._pnlMemo_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.pnlMemo
        Me.TBSpell.ImageListSmall = Me.ImageList2
        Me.TBSpell.LockToolbars = True
        Me.TBSpell.MdiMergeable = False
        Me.TBSpell.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.TBSpell.ShowFullMenusDelay = 500
        Me.TBSpell.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        kSpell.InstanceProps.IsFirstInGroup = True
        kCopy.InstanceProps.IsFirstInGroup = True
        kUndo.InstanceProps.IsFirstInGroup = True
        kBold.InstanceProps.IsFirstInGroup = True
        kLeft.InstanceProps.IsFirstInGroup = True
        kRight.InstanceProps.IsFirstInGroup = True
        kFontSize.InstanceProps.Width = 45
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kSpell, kCopy, kPaste, kCut, kUndo, kCut2, kCopy2, kCut3, kRedo, kBold, kItalics, kUnderline, kStrikeout, kLeft, kCenter, kRight, kBullet, kFontList, kCopy3, kFontSize})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TBSpell.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = 0
        kBold2.SharedProps.AppearancesSmall.Appearance = Appearance1
        kBold2.SharedProps.Caption = "Bold"
        kBold2.SharedProps.CustomizerCaption = "Bold"
        kBold2.SharedProps.ToolTipText = "Bold"
        Appearance2.Image = 5
        kItalics2.SharedProps.AppearancesSmall.Appearance = Appearance2
        kItalics2.SharedProps.Caption = "Italics"
        kItalics2.SharedProps.CustomizerCaption = "Italics"
        kItalics2.SharedProps.ToolTipText = "Italics"
        Appearance3.Image = 15
        kUnderline2.SharedProps.AppearancesSmall.Appearance = Appearance3
        kUnderline2.SharedProps.Caption = "Underline"
        kUnderline2.SharedProps.CustomizerCaption = "Underline"
        kUnderline2.SharedProps.ToolTipText = "Underline"
        Appearance4.Image = 13
        kStrikeout2.SharedProps.AppearancesSmall.Appearance = Appearance4
        kStrikeout2.SharedProps.Caption = "Strikeout"
        kStrikeout2.SharedProps.CustomizerCaption = "Strikeout"
        kStrikeout2.SharedProps.ToolTipText = "Strikeout"
        Appearance5.FontData.Name = "Arial"
        kFontList2.EditAppearance = Appearance5
        kFontList2.SharedProps.Caption = "Font"
        kFontList2.SharedProps.CustomizerCaption = "Font"
        kFontSize2.SharedProps.Caption = "Size"
        kFontSize2.SharedProps.CustomizerCaption = "Size"
        ValueListItem1.DataValue = "8"
        ValueListItem1.DisplayText = ""
        ValueListItem2.DataValue = "10"
        ValueListItem2.DisplayText = ""
        ValueListItem3.DataValue = "12"
        ValueListItem3.DisplayText = ""
        ValueListItem4.DataValue = "14"
        ValueListItem4.DisplayText = ""
        ValueListItem5.DataValue = "16"
        ValueListItem5.DisplayText = ""
        ValueListItem6.DataValue = "18"
        ValueListItem6.DisplayText = ""
        ValueListItem7.DataValue = "20"
        ValueListItem7.DisplayText = ""
        ValueListItem8.DataValue = "22"
        ValueListItem8.DisplayText = ""
        ValueListItem9.DataValue = "24"
        ValueListItem9.DisplayText = ""
        ValueListItem10.DataValue = "26"
        ValueListItem10.DisplayText = ""
        ValueListItem11.DataValue = "28"
        ValueListItem11.DisplayText = ""
        ValueListItem12.DataValue = "30"
        ValueListItem12.DisplayText = ""
        ValueList2.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12})
        kFontSize2.ValueList = ValueList2
        Appearance6.Image = 12
        kSpell2.SharedProps.AppearancesSmall.Appearance = Appearance6
        kSpell2.SharedProps.Caption = "Spell Check"
        kSpell2.SharedProps.CustomizerCaption = "Spell Check"
        kSpell2.SharedProps.ToolTipText = "Spell Check"
        Appearance7.Image = 2
        kCut4.SharedProps.AppearancesSmall.Appearance = Appearance7
        kCut4.SharedProps.Caption = "Cut"
        kCut4.SharedProps.CustomizerCaption = "Cut"
        kCut4.SharedProps.ToolTipText = "Cut"
        Appearance8.Image = 1
        kCopy4.SharedProps.AppearancesSmall.Appearance = Appearance8
        kCopy4.SharedProps.Caption = "Copy"
        kCopy4.SharedProps.CustomizerCaption = "Copy"
        kCopy4.SharedProps.ToolTipText = "Copy"
        Appearance9.Image = 7
        kPaste2.SharedProps.AppearancesSmall.Appearance = Appearance9
        kPaste2.SharedProps.Caption = "Paste"
        kPaste2.SharedProps.CustomizerCaption = "Paste"
        kPaste2.SharedProps.ToolTipText = "Paste"
        Appearance10.Image = 14
        kUndo2.SharedProps.AppearancesSmall.Appearance = Appearance10
        kUndo2.SharedProps.Caption = "Undo"
        kUndo2.SharedProps.CustomizerCaption = "Undo"
        kUndo2.SharedProps.ToolTipText = "Undo"
        Appearance11.Image = 9
        kRedo2.SharedProps.AppearancesSmall.Appearance = Appearance11
        kRedo2.SharedProps.Caption = "Redo"
        kRedo2.SharedProps.CustomizerCaption = "Redo"
        kRedo2.SharedProps.ToolTipText = "Redo"
        Appearance12.Image = 17
        kLeft2.SharedProps.AppearancesSmall.Appearance = Appearance12
        kLeft2.SharedProps.Caption = "Left Align"
        kLeft2.SharedProps.CustomizerCaption = "Left Align"
        kLeft2.SharedProps.ToolTipText = "Left"
        Appearance13.Image = 18
        kCenter2.SharedProps.AppearancesSmall.Appearance = Appearance13
        kCenter2.SharedProps.Caption = "Center Align"
        kCenter2.SharedProps.CustomizerCaption = "Center Align"
        kCenter2.SharedProps.ToolTipText = "Center"
        Appearance14.Image = 19
        kRight2.SharedProps.AppearancesSmall.Appearance = Appearance14
        kRight2.SharedProps.Caption = "Right Align"
        kRight2.SharedProps.CustomizerCaption = "Right Align"
        kRight2.SharedProps.ToolTipText = "Right"
        Appearance15.Image = 20
        kBullet2.SharedProps.AppearancesSmall.Appearance = Appearance15
        kBullet2.SharedProps.Caption = "Bullet"
        kBullet2.SharedProps.CustomizerCaption = "Bullet"
        kBullet2.SharedProps.ToolTipText = "Bulleted List"
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kBold2, kItalics2, kUnderline2, kStrikeout2, kFontList2, kFontSize2, kSpell2, kCut4, kCopy4, kPaste2, kUndo2, kRedo2, kLeft2, kCenter2, kRight2, kBullet2})
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        Me.ImageList2.Images.SetKeyName(7, "")
        Me.ImageList2.Images.SetKeyName(8, "")
        Me.ImageList2.Images.SetKeyName(9, "")
        Me.ImageList2.Images.SetKeyName(10, "")
        Me.ImageList2.Images.SetKeyName(11, "")
        Me.ImageList2.Images.SetKeyName(12, "")
        Me.ImageList2.Images.SetKeyName(13, "")
        Me.ImageList2.Images.SetKeyName(14, "")
        Me.ImageList2.Images.SetKeyName(15, "")
        Me.ImageList2.Images.SetKeyName(16, "")
        Me.ImageList2.Images.SetKeyName(17, "")
        Me.ImageList2.Images.SetKeyName(18, "")
        Me.ImageList2.Images.SetKeyName(19, "")
        Me.ImageList2.Images.SetKeyName(20, "")
        Me.ImageList2.Images.SetKeyName(21, "")
        '
        '_pnlMemo_Toolbars_Dock_Area_Right
        '
        Me._pnlMemo_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlMemo_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlMemo_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(454, 26)
        Me._pnlMemo_Toolbars_Dock_Area_Right.Name = "_pnlMemo_Toolbars_Dock_Area_Right"
        Me._pnlMemo_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 88)
        Me._pnlMemo_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_pnlMemo_Toolbars_Dock_Area_Top
        '
        Me._pnlMemo_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlMemo_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlMemo_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._pnlMemo_Toolbars_Dock_Area_Top.Name = "_pnlMemo_Toolbars_Dock_Area_Top"
        Me._pnlMemo_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(454, 26)
        Me._pnlMemo_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_pnlMemo_Toolbars_Dock_Area_Bottom
        '
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 114)
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.Name = "_pnlMemo_Toolbars_Dock_Area_Bottom"
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(454, 0)
        Me._pnlMemo_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkTopmost)
        Me.GroupBox1.Controls.Add(Me.chkBhrs)
        Me.GroupBox1.Controls.Add(Me.mskTax1)
        Me.GroupBox1.Controls.Add(Me.txtBhrs)
        Me.GroupBox1.Controls.Add(Me.mskBR)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.mskTax2)
        Me.GroupBox1.Controls.Add(Me.chkBill)
        Me.GroupBox1.Controls.Add(Me.dateTimer)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.mskTax3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtDesc)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblBR)
        Me.GroupBox1.Controls.Add(Me.lblCR)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cmbEmp)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkExtra)
        Me.GroupBox1.Controls.Add(Me.chkOT)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbProj)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.mskCR)
        Me.GroupBox1.Controls.Add(Me.cmbAC)
        Me.GroupBox1.Controls.Add(Me.chkRem)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(452, 246)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'chkTopmost
        '
        Me.chkTopmost.BackColor = System.Drawing.Color.Transparent
        Me.chkTopmost.Location = New System.Drawing.Point(247, 218)
        Me.chkTopmost.Name = "chkTopmost"
        Me.chkTopmost.Size = New System.Drawing.Size(102, 22)
        Me.chkTopmost.TabIndex = 23
        Me.chkTopmost.Text = "Always on Top"
        Me.chkTopmost.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkTopmost, "Sets the window as Top Level window")
        Me.chkTopmost.UseVisualStyleBackColor = False
        '
        'chkBhrs
        '
        Me.chkBhrs.BackColor = System.Drawing.Color.Transparent
        Me.chkBhrs.Location = New System.Drawing.Point(366, 166)
        Me.chkBhrs.Name = "chkBhrs"
        Me.chkBhrs.Size = New System.Drawing.Size(52, 18)
        Me.chkBhrs.TabIndex = 16
        Me.chkBhrs.Text = "B Hrs"
        Me.chkBhrs.UseVisualStyleBackColor = False
        '
        'mskTax1
        '
        Me.mskTax1.Location = New System.Drawing.Point(166, 184)
        Me.mskTax1.MaxLength = 6
        Me.mskTax1.Name = "mskTax1"
        Me.mskTax1.Size = New System.Drawing.Size(56, 20)
        Me.mskTax1.TabIndex = 13
        Me.mskTax1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBhrs
        '
        Me.txtBhrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBhrs.Location = New System.Drawing.Point(366, 184)
        Me.txtBhrs.MaxLength = 6
        Me.txtBhrs.Name = "txtBhrs"
        Me.txtBhrs.Size = New System.Drawing.Size(42, 20)
        Me.txtBhrs.TabIndex = 17
        Me.txtBhrs.Visible = False
        '
        'mskBR
        '
        Me.mskBR.Location = New System.Drawing.Point(10, 184)
        Me.mskBR.MaxLength = 6
        Me.mskBR.Name = "mskBR"
        Me.mskBR.Size = New System.Drawing.Size(72, 20)
        Me.mskBR.TabIndex = 11
        Me.mskBR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(10, 158)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(434, 2)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Label16"
        '
        'mskTax2
        '
        Me.mskTax2.Location = New System.Drawing.Point(224, 184)
        Me.mskTax2.MaxLength = 6
        Me.mskTax2.Name = "mskTax2"
        Me.mskTax2.Size = New System.Drawing.Size(56, 20)
        Me.mskTax2.TabIndex = 14
        Me.mskTax2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkBill
        '
        Me.chkBill.BackColor = System.Drawing.Color.Transparent
        Me.chkBill.Checked = True
        Me.chkBill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBill.Location = New System.Drawing.Point(12, 218)
        Me.chkBill.Name = "chkBill"
        Me.chkBill.Size = New System.Drawing.Size(62, 22)
        Me.chkBill.TabIndex = 19
        Me.chkBill.Text = "Billable"
        Me.chkBill.UseVisualStyleBackColor = False
        '
        'dateTimer
        '
        Me.dateTimer.CustomFormat = ""
        Me.dateTimer.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTimer.Location = New System.Drawing.Point(328, 12)
        Me.dateTimer.Name = "dateTimer"
        Me.dateTimer.Size = New System.Drawing.Size(102, 20)
        Me.dateTimer.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.Location = New System.Drawing.Point(126, 132)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(304, 20)
        Me.txtName.TabIndex = 10
        Me.txtName.TabStop = False
        '
        'mskTax3
        '
        Me.mskTax3.Location = New System.Drawing.Point(282, 184)
        Me.mskTax3.MaxLength = 6
        Me.mskTax3.Name = "mskTax3"
        Me.mskTax3.Size = New System.Drawing.Size(56, 20)
        Me.mskTax3.TabIndex = 15
        Me.mskTax3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Project ID:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(12, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 18)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Employee ID:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(12, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 18)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Activity ID:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDesc
        '
        Me.txtDesc.BackColor = System.Drawing.Color.White
        Me.txtDesc.Location = New System.Drawing.Point(126, 108)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(304, 20)
        Me.txtDesc.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(290, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 18)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Date:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBR
        '
        Me.lblBR.BackColor = System.Drawing.Color.Transparent
        Me.lblBR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBR.ForeColor = System.Drawing.Color.Black
        Me.lblBR.Location = New System.Drawing.Point(10, 166)
        Me.lblBR.Name = "lblBR"
        Me.lblBR.Size = New System.Drawing.Size(72, 18)
        Me.lblBR.TabIndex = 5
        Me.lblBR.Text = "Bill Rate"
        Me.lblBR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCR
        '
        Me.lblCR.BackColor = System.Drawing.Color.Transparent
        Me.lblCR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCR.ForeColor = System.Drawing.Color.Black
        Me.lblCR.Location = New System.Drawing.Point(84, 166)
        Me.lblCR.Name = "lblCR"
        Me.lblCR.Size = New System.Drawing.Size(72, 18)
        Me.lblCR.TabIndex = 5
        Me.lblCR.Text = "Cost Rate"
        Me.lblCR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(166, 166)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 18)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Tax 1"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbEmp
        '
        Me.cmbEmp.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmp.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmp.DisplayStyle = CType(6, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbEmp.Location = New System.Drawing.Point(126, 60)
        Me.cmbEmp.Name = "cmbEmp"
        Me.cmbEmp.Size = New System.Drawing.Size(304, 20)
        Me.cmbEmp.TabIndex = 7
        Me.cmbEmp.ValueMember = "EmployeeID"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(224, 166)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 18)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Tax 2"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(282, 166)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 18)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Tax 3"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkExtra
        '
        Me.chkExtra.BackColor = System.Drawing.Color.Transparent
        Me.chkExtra.Location = New System.Drawing.Point(84, 218)
        Me.chkExtra.Name = "chkExtra"
        Me.chkExtra.Size = New System.Drawing.Size(50, 22)
        Me.chkExtra.TabIndex = 20
        Me.chkExtra.Text = "Extra"
        Me.chkExtra.UseVisualStyleBackColor = False
        '
        'chkOT
        '
        Me.chkOT.BackColor = System.Drawing.Color.Transparent
        Me.chkOT.Location = New System.Drawing.Point(156, 218)
        Me.chkOT.Name = "chkOT"
        Me.chkOT.Size = New System.Drawing.Size(88, 22)
        Me.chkOT.TabIndex = 21
        Me.chkOT.Text = "Over Time"
        Me.chkOT.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(12, 132)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(110, 18)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Project  Name:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbProj
        '
        Me.cmbProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProj.Cursor = System.Windows.Forms.Cursors.Default
        Appearance16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmbProj.DisplayLayout.AddNewBox.Appearance = Appearance16
        Me.cmbProj.DisplayLayout.Override.RowSizing = CType(2, Infragistics.Win.UltraWinGrid.RowSizing)
        Me.cmbProj.DisplayStyle = CType(6, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbProj.Location = New System.Drawing.Point(126, 38)
        Me.cmbProj.Name = "cmbProj"
        Me.cmbProj.Size = New System.Drawing.Size(304, 20)
        Me.cmbProj.TabIndex = 6
        Me.cmbProj.ValueMember = "ProjectID"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(12, 108)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 18)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Description:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mskCR
        '
        Me.mskCR.Location = New System.Drawing.Point(84, 184)
        Me.mskCR.MaxLength = 6
        Me.mskCR.Name = "mskCR"
        Me.mskCR.Size = New System.Drawing.Size(72, 20)
        Me.mskCR.TabIndex = 12
        Me.mskCR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbAC
        '
        Me.cmbAC.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbAC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbAC.DisplayStyle = CType(6, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbAC.Location = New System.Drawing.Point(126, 84)
        Me.cmbAC.Name = "cmbAC"
        Me.cmbAC.Size = New System.Drawing.Size(304, 20)
        Me.cmbAC.TabIndex = 8
        Me.cmbAC.ValueMember = "ActivityID"
        '
        'chkRem
        '
        Me.chkRem.BackColor = System.Drawing.Color.Transparent
        Me.chkRem.Checked = True
        Me.chkRem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRem.Location = New System.Drawing.Point(354, 218)
        Me.chkRem.Name = "chkRem"
        Me.chkRem.Size = New System.Drawing.Size(86, 22)
        Me.chkRem.TabIndex = 22
        Me.chkRem.Text = "Re&member"
        Me.ToolTip1.SetToolTip(Me.chkRem, "Remember Timer State")
        Me.chkRem.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.pnlTBfilter)
        Me.UltraTabPageControl3.Controls.Add(Me.chkShowVendors)
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdProjectShow)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdPGShow)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdEmployeeShow)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdEGShow)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdActivityShow)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAGShow)
        Me.UltraTabPageControl3.Controls.Add(Me.chkEG)
        Me.UltraTabPageControl3.Controls.Add(Me.chkEmp)
        Me.UltraTabPageControl3.Controls.Add(Me.chkProj)
        Me.UltraTabPageControl3.Controls.Add(Me.txtProjectSel)
        Me.UltraTabPageControl3.Controls.Add(Me.txtPGSel)
        Me.UltraTabPageControl3.Controls.Add(Me.txtEmployeeSel)
        Me.UltraTabPageControl3.Controls.Add(Me.txtEGsel)
        Me.UltraTabPageControl3.Controls.Add(Me.txtActivitySel)
        Me.UltraTabPageControl3.Controls.Add(Me.txtAGSel)
        Me.UltraTabPageControl3.Controls.Add(Me.chkActivity)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAG)
        Me.UltraTabPageControl3.Controls.Add(Me.chkPG)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(462, 369)
        '
        'pnlTBfilter
        '
        Me.pnlTBfilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTBfilter.Controls.Add(Me._pnlTBfilter_Toolbars_Dock_Area_Left)
        Me.pnlTBfilter.Controls.Add(Me._pnlTBfilter_Toolbars_Dock_Area_Right)
        Me.pnlTBfilter.Controls.Add(Me._pnlTBfilter_Toolbars_Dock_Area_Top)
        Me.pnlTBfilter.Controls.Add(Me._pnlTBfilter_Toolbars_Dock_Area_Bottom)
        Me.pnlTBfilter.Location = New System.Drawing.Point(234, 213)
        Me.pnlTBfilter.Name = "pnlTBfilter"
        Me.pnlTBfilter.Size = New System.Drawing.Size(228, 42)
        Me.pnlTBfilter.TabIndex = 122
        '
        '_pnlTBfilter_Toolbars_Dock_Area_Left
        '
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 42)
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.Name = "_pnlTBfilter_Toolbars_Dock_Area_Left"
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 0)
        Me._pnlTBfilter_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TbrFilter
        '
        'TbrFilter
        '
        Me.TbrFilter.DesignerFlags = 1
        Me.TbrFilter.DockWithinContainer = Me.pnlTBfilter
        Me.TbrFilter.MdiMergeable = False
        Me.TbrFilter.ShowFullMenusDelay = 500
        Me.TbrFilter.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar4.DockedColumn = 0
        UltraToolbar4.DockedRow = 0
        UltraToolbar4.FloatingLocation = New System.Drawing.Point(418, 316)
        UltraToolbar4.FloatingSize = New System.Drawing.Size(102, 102)
        kAutofit2.InstanceProps.IsFirstInGroup = True
        kClearAll.InstanceProps.IsFirstInGroup = True
        UltraToolbar4.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutofit2, kClearAll})
        UltraToolbar4.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar4.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar4.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar4.Text = "TB"
        Me.TbrFilter.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar4})
        Me.TbrFilter.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TbrFilter.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.TbrFilter.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TbrFilter.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TbrFilter.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.TbrFilter.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Me.TbrFilter.ToolbarSettings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        Me.TbrFilter.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        kClearAll2.SharedProps.AppearancesSmall.Appearance = Appearance17
        kClearAll2.SharedProps.Caption = "Clear &All"
        kClearAll2.SharedProps.Category = "Buttons"
        kClearAll2.SharedProps.ToolTipText = "Clear All Selection"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        kAutofit.SharedProps.AppearancesSmall.Appearance = Appearance18
        kAutofit.SharedProps.Caption = "AFC"
        kAutofit.SharedProps.DisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        kAutofit.SharedProps.ToolTipText = "Auto Fit Columns"
        Me.TbrFilter.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kClearAll2, kAutofit})
        '
        '_pnlTBfilter_Toolbars_Dock_Area_Right
        '
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(228, 42)
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.Name = "_pnlTBfilter_Toolbars_Dock_Area_Right"
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 0)
        Me._pnlTBfilter_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TbrFilter
        '
        '_pnlTBfilter_Toolbars_Dock_Area_Top
        '
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.Name = "_pnlTBfilter_Toolbars_Dock_Area_Top"
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(228, 42)
        Me._pnlTBfilter_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TbrFilter
        '
        '_pnlTBfilter_Toolbars_Dock_Area_Bottom
        '
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 42)
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.Name = "_pnlTBfilter_Toolbars_Dock_Area_Bottom"
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(228, 0)
        Me._pnlTBfilter_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TbrFilter
        '
        'chkShowVendors
        '
        Me.chkShowVendors.BackColor = System.Drawing.Color.Transparent
        Me.chkShowVendors.Location = New System.Drawing.Point(10, 216)
        Me.chkShowVendors.Name = "chkShowVendors"
        Me.chkShowVendors.Size = New System.Drawing.Size(201, 20)
        Me.chkShowVendors.TabIndex = 121
        Me.chkShowVendors.Text = "Show &Vendors"
        Me.ToolTip1.SetToolTip(Me.chkShowVendors, "Show Vendors")
        Me.chkShowVendors.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.gridProject)
        Me.GroupBox5.Controls.Add(Me.gridEG)
        Me.GroupBox5.Controls.Add(Me.gridAG)
        Me.GroupBox5.Controls.Add(Me.gridPG)
        Me.GroupBox5.Controls.Add(Me.gridActivity)
        Me.GroupBox5.Controls.Add(Me.gridEmployee)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(232, -4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(230, 223)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        '
        'gridProject
        '
        Me.gridProject.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridProject.Location = New System.Drawing.Point(0, 8)
        Me.gridProject.Name = "gridProject"
        Me.gridProject.Size = New System.Drawing.Size(224, 207)
        Me.gridProject.TabIndex = 39
        '
        'gridEG
        '
        Me.gridEG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridEG.Location = New System.Drawing.Point(0, 8)
        Me.gridEG.Name = "gridEG"
        Me.gridEG.Size = New System.Drawing.Size(224, 207)
        Me.gridEG.TabIndex = 40
        Me.gridEG.Visible = False
        '
        'gridAG
        '
        Me.gridAG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridAG.Location = New System.Drawing.Point(0, 8)
        Me.gridAG.Name = "gridAG"
        Me.gridAG.Size = New System.Drawing.Size(224, 207)
        Me.gridAG.TabIndex = 41
        Me.gridAG.Visible = False
        '
        'gridPG
        '
        Me.gridPG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridPG.Location = New System.Drawing.Point(0, 8)
        Me.gridPG.Name = "gridPG"
        Me.gridPG.Size = New System.Drawing.Size(224, 207)
        Me.gridPG.TabIndex = 42
        Me.gridPG.Visible = False
        '
        'gridActivity
        '
        Me.gridActivity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridActivity.Location = New System.Drawing.Point(0, 8)
        Me.gridActivity.Name = "gridActivity"
        Me.gridActivity.Size = New System.Drawing.Size(224, 207)
        Me.gridActivity.TabIndex = 43
        Me.gridActivity.Visible = False
        '
        'gridEmployee
        '
        Me.gridEmployee.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridEmployee.Location = New System.Drawing.Point(0, 8)
        Me.gridEmployee.Name = "gridEmployee"
        Me.gridEmployee.Size = New System.Drawing.Size(224, 207)
        Me.gridEmployee.TabIndex = 44
        Me.gridEmployee.Visible = False
        '
        'cmdProjectShow
        '
        Me.cmdProjectShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProjectShow.ForeColor = System.Drawing.Color.Black
        Me.cmdProjectShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdProjectShow.Location = New System.Drawing.Point(32, 20)
        Me.cmdProjectShow.Name = "cmdProjectShow"
        Me.cmdProjectShow.Size = New System.Drawing.Size(106, 24)
        Me.cmdProjectShow.TabIndex = 1
        Me.cmdProjectShow.Tag = "PROJECT"
        Me.cmdProjectShow.Text = "&Projects..."
        Me.cmdProjectShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPGShow
        '
        Me.cmdPGShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPGShow.Location = New System.Drawing.Point(32, 53)
        Me.cmdPGShow.Name = "cmdPGShow"
        Me.cmdPGShow.Size = New System.Drawing.Size(106, 24)
        Me.cmdPGShow.TabIndex = 4
        Me.cmdPGShow.Tag = "PG"
        Me.cmdPGShow.Text = "Project Grp."
        Me.cmdPGShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEmployeeShow
        '
        Me.cmdEmployeeShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEmployeeShow.Location = New System.Drawing.Point(32, 86)
        Me.cmdEmployeeShow.Name = "cmdEmployeeShow"
        Me.cmdEmployeeShow.Size = New System.Drawing.Size(106, 24)
        Me.cmdEmployeeShow.TabIndex = 7
        Me.cmdEmployeeShow.Tag = "EMPLOYEE"
        Me.cmdEmployeeShow.Text = "Employees..."
        Me.cmdEmployeeShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdEGShow
        '
        Me.cmdEGShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEGShow.Location = New System.Drawing.Point(32, 119)
        Me.cmdEGShow.Name = "cmdEGShow"
        Me.cmdEGShow.Size = New System.Drawing.Size(106, 24)
        Me.cmdEGShow.TabIndex = 10
        Me.cmdEGShow.Tag = "EG"
        Me.cmdEGShow.Text = "Emp. Grp."
        Me.cmdEGShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdActivityShow
        '
        Me.cmdActivityShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdActivityShow.Location = New System.Drawing.Point(32, 152)
        Me.cmdActivityShow.Name = "cmdActivityShow"
        Me.cmdActivityShow.Size = New System.Drawing.Size(106, 24)
        Me.cmdActivityShow.TabIndex = 13
        Me.cmdActivityShow.Tag = "ACTIVITY"
        Me.cmdActivityShow.Text = "Activities..."
        Me.cmdActivityShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAGShow
        '
        Me.cmdAGShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAGShow.Location = New System.Drawing.Point(32, 185)
        Me.cmdAGShow.Name = "cmdAGShow"
        Me.cmdAGShow.Size = New System.Drawing.Size(106, 24)
        Me.cmdAGShow.TabIndex = 16
        Me.cmdAGShow.Tag = "AG"
        Me.cmdAGShow.Text = "Activity Grp."
        Me.cmdAGShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEG
        '
        Me.chkEG.Location = New System.Drawing.Point(10, 123)
        Me.chkEG.Name = "chkEG"
        Me.chkEG.Size = New System.Drawing.Size(14, 16)
        Me.chkEG.TabIndex = 9
        '
        'chkEmp
        '
        Me.chkEmp.Location = New System.Drawing.Point(10, 90)
        Me.chkEmp.Name = "chkEmp"
        Me.chkEmp.Size = New System.Drawing.Size(14, 16)
        Me.chkEmp.TabIndex = 6
        '
        'chkProj
        '
        Me.chkProj.Location = New System.Drawing.Point(10, 24)
        Me.chkProj.Name = "chkProj"
        Me.chkProj.Size = New System.Drawing.Size(14, 16)
        Me.chkProj.TabIndex = 0
        '
        'txtProjectSel
        '
        Me.txtProjectSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProjectSel.Enabled = False
        Me.txtProjectSel.Location = New System.Drawing.Point(141, 22)
        Me.txtProjectSel.Name = "txtProjectSel"
        Me.txtProjectSel.Size = New System.Drawing.Size(82, 20)
        Me.txtProjectSel.TabIndex = 2
        '
        'txtPGSel
        '
        Me.txtPGSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPGSel.Enabled = False
        Me.txtPGSel.Location = New System.Drawing.Point(141, 55)
        Me.txtPGSel.Name = "txtPGSel"
        Me.txtPGSel.Size = New System.Drawing.Size(82, 20)
        Me.txtPGSel.TabIndex = 5
        '
        'txtEmployeeSel
        '
        Me.txtEmployeeSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmployeeSel.Enabled = False
        Me.txtEmployeeSel.Location = New System.Drawing.Point(141, 88)
        Me.txtEmployeeSel.Name = "txtEmployeeSel"
        Me.txtEmployeeSel.Size = New System.Drawing.Size(82, 20)
        Me.txtEmployeeSel.TabIndex = 8
        '
        'txtEGsel
        '
        Me.txtEGsel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEGsel.Enabled = False
        Me.txtEGsel.Location = New System.Drawing.Point(141, 121)
        Me.txtEGsel.Name = "txtEGsel"
        Me.txtEGsel.Size = New System.Drawing.Size(82, 20)
        Me.txtEGsel.TabIndex = 11
        '
        'txtActivitySel
        '
        Me.txtActivitySel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtActivitySel.Enabled = False
        Me.txtActivitySel.Location = New System.Drawing.Point(141, 154)
        Me.txtActivitySel.Name = "txtActivitySel"
        Me.txtActivitySel.Size = New System.Drawing.Size(82, 20)
        Me.txtActivitySel.TabIndex = 14
        '
        'txtAGSel
        '
        Me.txtAGSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAGSel.Enabled = False
        Me.txtAGSel.Location = New System.Drawing.Point(141, 187)
        Me.txtAGSel.Name = "txtAGSel"
        Me.txtAGSel.Size = New System.Drawing.Size(82, 20)
        Me.txtAGSel.TabIndex = 17
        '
        'chkActivity
        '
        Me.chkActivity.Location = New System.Drawing.Point(10, 156)
        Me.chkActivity.Name = "chkActivity"
        Me.chkActivity.Size = New System.Drawing.Size(14, 16)
        Me.chkActivity.TabIndex = 12
        '
        'chkAG
        '
        Me.chkAG.Location = New System.Drawing.Point(10, 189)
        Me.chkAG.Name = "chkAG"
        Me.chkAG.Size = New System.Drawing.Size(16, 16)
        Me.chkAG.TabIndex = 15
        '
        'chkPG
        '
        Me.chkPG.Location = New System.Drawing.Point(10, 57)
        Me.chkPG.Name = "chkPG"
        Me.chkPG.Size = New System.Drawing.Size(14, 16)
        Me.chkPG.TabIndex = 3
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Label32)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbDefaultAC)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbDefaultProj)
        Me.UltraTabPageControl2.Controls.Add(Me.Label33)
        Me.UltraTabPageControl2.Controls.Add(Me.chkDefaultAC)
        Me.UltraTabPageControl2.Controls.Add(Me.chkDefaultProj)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(462, 369)
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(88, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(200, 2)
        Me.Label32.TabIndex = 8
        '
        'cmbDefaultAC
        '
        Me.cmbDefaultAC.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultAC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDefaultAC.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDefaultAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultAC.Location = New System.Drawing.Point(141, 44)
        Me.cmbDefaultAC.Name = "cmbDefaultAC"
        Me.cmbDefaultAC.Size = New System.Drawing.Size(296, 20)
        Me.cmbDefaultAC.TabIndex = 1
        Me.cmbDefaultAC.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbDefaultProj
        '
        Me.cmbDefaultProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDefaultProj.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDefaultProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultProj.Location = New System.Drawing.Point(141, 74)
        Me.cmbDefaultProj.Name = "cmbDefaultProj"
        Me.cmbDefaultProj.Size = New System.Drawing.Size(296, 20)
        Me.cmbDefaultProj.TabIndex = 3
        Me.cmbDefaultProj.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(4, 13)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(86, 16)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "Use My Default:"
        '
        'chkDefaultAC
        '
        Me.chkDefaultAC.BackColor = System.Drawing.Color.Transparent
        Me.chkDefaultAC.Location = New System.Drawing.Point(18, 46)
        Me.chkDefaultAC.Name = "chkDefaultAC"
        Me.chkDefaultAC.Size = New System.Drawing.Size(120, 18)
        Me.chkDefaultAC.TabIndex = 0
        Me.chkDefaultAC.Text = "Activity ID"
        Me.chkDefaultAC.UseVisualStyleBackColor = False
        '
        'chkDefaultProj
        '
        Me.chkDefaultProj.BackColor = System.Drawing.Color.Transparent
        Me.chkDefaultProj.Location = New System.Drawing.Point(18, 76)
        Me.chkDefaultProj.Name = "chkDefaultProj"
        Me.chkDefaultProj.Size = New System.Drawing.Size(120, 16)
        Me.chkDefaultProj.TabIndex = 2
        Me.chkDefaultProj.Text = "Project ID "
        Me.chkDefaultProj.UseVisualStyleBackColor = False
        '
        'lblShowAmount
        '
        Me.lblShowAmount.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblShowAmount.Location = New System.Drawing.Point(280, 52)
        Me.lblShowAmount.Name = "lblShowAmount"
        Me.lblShowAmount.Size = New System.Drawing.Size(171, 19)
        Me.lblShowAmount.TabIndex = 23
        Me.lblShowAmount.Text = "0"
        Me.lblShowAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkFilterStatus
        '
        Me.chkFilterStatus.BackColor = System.Drawing.Color.Transparent
        Me.chkFilterStatus.Location = New System.Drawing.Point(568, 6)
        Me.chkFilterStatus.Name = "chkFilterStatus"
        Me.chkFilterStatus.Size = New System.Drawing.Size(56, 20)
        Me.chkFilterStatus.TabIndex = 125
        Me.chkFilterStatus.Text = "Filters"
        Me.chkFilterStatus.UseVisualStyleBackColor = False
        Me.chkFilterStatus.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.MnuTmr.SetContextMenuUltra(Me.Panel1, "UtpTmr")
        Me.Panel1.Controls.Add(Me.cmdReset)
        Me.Panel1.Controls.Add(Me.lblShowAmount)
        Me.Panel1.Controls.Add(Me.StartTimeLabel)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtBeep)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chkShrink)
        Me.Panel1.Controls.Add(Me.txtTime)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.pnlTime)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtChime)
        Me.Panel1.Controls.Add(Me.chkChime)
        Me.Panel1.Location = New System.Drawing.Point(0, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(462, 84)
        Me.Panel1.TabIndex = 1
        '
        'cmdReset
        '
        Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
        Me.cmdReset.Location = New System.Drawing.Point(281, 7)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(33, 20)
        Me.cmdReset.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.cmdReset, "Stop Sound")
        Me.cmdReset.UseVisualStyleBackColor = True
        Me.cmdReset.Visible = False
        '
        'StartTimeLabel
        '
        Me.StartTimeLabel.AutoSize = True
        Me.StartTimeLabel.ForeColor = System.Drawing.Color.LimeGreen
        Me.StartTimeLabel.Location = New System.Drawing.Point(323, 49)
        Me.StartTimeLabel.Name = "StartTimeLabel"
        Me.StartTimeLabel.Size = New System.Drawing.Size(0, 13)
        Me.StartTimeLabel.TabIndex = 129
        Me.StartTimeLabel.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(247, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Hrs."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBeep
        '
        Me.txtBeep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeep.Location = New System.Drawing.Point(192, 4)
        Me.txtBeep.MaxLength = 6
        Me.txtBeep.Multiline = True
        Me.txtBeep.Name = "txtBeep"
        Me.txtBeep.Size = New System.Drawing.Size(51, 21)
        Me.txtBeep.TabIndex = 0
        Me.txtBeep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(48, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Beep when Timer reaches:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShrink
        '
        Me.chkShrink.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkShrink.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShrink.Image = CType(resources.GetObject("chkShrink.Image"), System.Drawing.Image)
        Me.chkShrink.Location = New System.Drawing.Point(6, 5)
        Me.chkShrink.Name = "chkShrink"
        Me.chkShrink.Size = New System.Drawing.Size(28, 27)
        Me.chkShrink.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.chkShrink, "Click to Collapse or Expand")
        '
        'txtTime
        '
        Me.txtTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.Location = New System.Drawing.Point(192, 29)
        Me.txtTime.MaxLength = 6
        Me.txtTime.Multiline = True
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(51, 21)
        Me.txtTime.TabIndex = 1
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(108, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Adjusted Time:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(247, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 18)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Hrs."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTime
        '
        Me.pnlTime.BackColor = System.Drawing.Color.Black
        Me.pnlTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlTime.ForeColor = System.Drawing.Color.Gold
        Me.pnlTime.Location = New System.Drawing.Point(321, 1)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(130, 32)
        Me.pnlTime.TabIndex = 4
        Me.pnlTime.Text = "00:00:00"
        Me.pnlTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.pnlTime, "Click this panel to adjust time")
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(312, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(138, 12)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "Click the time panel to  change"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(247, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 21)
        Me.Label11.TabIndex = 128
        Me.Label11.Text = "Hrs."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChime
        '
        Me.txtChime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChime.Location = New System.Drawing.Point(192, 54)
        Me.txtChime.MaxLength = 6
        Me.txtChime.Multiline = True
        Me.txtChime.Name = "txtChime"
        Me.txtChime.Size = New System.Drawing.Size(51, 21)
        Me.txtChime.TabIndex = 2
        Me.txtChime.Text = "1"
        Me.txtChime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtChime, "User adjustable time")
        '
        'chkChime
        '
        Me.chkChime.Location = New System.Drawing.Point(76, 55)
        Me.chkChime.Name = "chkChime"
        Me.chkChime.Size = New System.Drawing.Size(116, 18)
        Me.chkChime.TabIndex = 3
        Me.chkChime.Text = "Chime after every"
        '
        'dtpDate
        '
        Me.dtpDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDate.CalendarForeColor = System.Drawing.Color.Lime
        Me.dtpDate.CalendarMonthBackground = System.Drawing.Color.Lime
        Me.dtpDate.CalendarTitleBackColor = System.Drawing.Color.Lime
        Me.dtpDate.CalendarTitleForeColor = System.Drawing.Color.Lime
        Me.dtpDate.CalendarTrailingForeColor = System.Drawing.Color.Lime
        Me.dtpDate.CustomFormat = "HH:mm:ss"
        Me.dtpDate.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.dtpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(30, 410)
        Me.dtpDate.MinDate = New Date(1773, 1, 30, 0, 0, 0, 0)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.dtpDate.ShowUpDown = True
        Me.dtpDate.Size = New System.Drawing.Size(120, 35)
        Me.dtpDate.TabIndex = 115
        Me.dtpDate.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'f_daTimeEntry
        '
        Me.f_daTimeEntry.DeleteCommand = Me.f_TEDelCmd
        Me.f_daTimeEntry.InsertCommand = Me.f_TEInsertCmd
        Me.f_daTimeEntry.SelectCommand = Me.f_TESelectCmd
        Me.f_daTimeEntry.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "TimeEntry", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("TEID", "TEID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ActivityID", "ActivityID"), New System.Data.Common.DataColumnMapping("TEHours", "TEHours"), New System.Data.Common.DataColumnMapping("TEDescription", "TEDescription"), New System.Data.Common.DataColumnMapping("TEDate", "TEDate"), New System.Data.Common.DataColumnMapping("TEBill", "TEBill"), New System.Data.Common.DataColumnMapping("TEBillRate", "TEBillRate"), New System.Data.Common.DataColumnMapping("TEBillStatus", "TEBillStatus"), New System.Data.Common.DataColumnMapping("TEMemo", "TEMemo"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TECostRate", "TECostRate"), New System.Data.Common.DataColumnMapping("TEXtraWork", "TEXtraWork"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), New System.Data.Common.DataColumnMapping("TEOT", "TEOT"), New System.Data.Common.DataColumnMapping("TEMemoExists", "TEMemoExists"), New System.Data.Common.DataColumnMapping("TEFlag1", "TEFlag1"), New System.Data.Common.DataColumnMapping("TEFlag2", "TEFlag2"), New System.Data.Common.DataColumnMapping("TEFlag3", "TEFlag3"), New System.Data.Common.DataColumnMapping("TEPosted", "TEPosted"), New System.Data.Common.DataColumnMapping("TETax1", "TETax1"), New System.Data.Common.DataColumnMapping("TETax2", "TETax2"), New System.Data.Common.DataColumnMapping("TETax3", "TETax3"), New System.Data.Common.DataColumnMapping("TETaxFlag", "TETaxFlag"), New System.Data.Common.DataColumnMapping("aHours", "aHours"), New System.Data.Common.DataColumnMapping("isSub", "isSub"), New System.Data.Common.DataColumnMapping("StartTime", "StartTime"), New System.Data.Common.DataColumnMapping("StopTime", "StopTime"), New System.Data.Common.DataColumnMapping("TECompTime", "TECompTime"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ApprovalStatus", "ApprovalStatus"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID")})})
        Me.f_daTimeEntry.UpdateCommand = Me.f_TEUpdateCmd
        '
        'f_TEDelCmd
        '
        Me.f_TEDelCmd.CommandText = "DELETE FROM TimeEntry WHERE (TEID = ?)"
        Me.f_TEDelCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_TEID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TEID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_TEInsertCmd
        '
        Me.f_TEInsertCmd.CommandText = resources.GetString("f_TEInsertCmd.CommandText")
        Me.f_TEInsertCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("aHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "aHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("isSub", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "isSub", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"), New System.Data.OleDb.OleDbParameter("ProjectName", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectName"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("StartTime", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "StartTime", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("StopTime", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "StopTime", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEBill", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEBill", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEBillRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TEBillRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEBillStatus", System.Data.OleDb.OleDbType.VarWChar, 3, "TEBillStatus"), New System.Data.OleDb.OleDbParameter("TECompTime", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TECompTime", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TECostRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TECostRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEDate", System.Data.OleDb.OleDbType.DBDate, 0, "TEDate"), New System.Data.OleDb.OleDbParameter("TEDescription", System.Data.OleDb.OleDbType.VarWChar, 100, "TEDescription"), New System.Data.OleDb.OleDbParameter("TEFlag1", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEFlag1", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEFlag2", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEFlag2", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEFlag3", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEFlag3", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TEHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEID", System.Data.OleDb.OleDbType.Guid, 0, "TEID"), New System.Data.OleDb.OleDbParameter("TEMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "TEMemo"), New System.Data.OleDb.OleDbParameter("TEMemoExists", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEMemoExists", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEOT", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEOT", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEPosted", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEPosted", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETax1", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax1", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETax2", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax2", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETax3", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax3", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETaxFlag", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TETaxFlag", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEXtraWork", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEXtraWork", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), New System.Data.OleDb.OleDbParameter("ApprovalStatus", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ApprovalStatus", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "TransNumOld", System.Data.DataRowVersion.Current, Nothing)})
        '
        'f_TESelectCmd
        '
        Me.f_TESelectCmd.CommandText = resources.GetString("f_TESelectCmd.CommandText")
        '
        'f_TEUpdateCmd
        '
        Me.f_TEUpdateCmd.CommandText = resources.GetString("f_TEUpdateCmd.CommandText")
        Me.f_TEUpdateCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("aHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "aHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("isSub", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "isSub", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"), New System.Data.OleDb.OleDbParameter("ProjectName", System.Data.OleDb.OleDbType.VarWChar, 50, "ProjectName"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("StartTime", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "StartTime", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("StopTime", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "StopTime", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEBill", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEBill", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEBillRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TEBillRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEBillStatus", System.Data.OleDb.OleDbType.VarWChar, 3, "TEBillStatus"), New System.Data.OleDb.OleDbParameter("TECompTime", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TECompTime", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TECostRate", System.Data.OleDb.OleDbType.Currency, 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "TECostRate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEDate", System.Data.OleDb.OleDbType.DBDate, 0, "TEDate"), New System.Data.OleDb.OleDbParameter("TEDescription", System.Data.OleDb.OleDbType.VarWChar, 100, "TEDescription"), New System.Data.OleDb.OleDbParameter("TEFlag1", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEFlag1", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEFlag2", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEFlag2", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEFlag3", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEFlag3", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TEHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEID", System.Data.OleDb.OleDbType.Guid, 0, "TEID"), New System.Data.OleDb.OleDbParameter("TEMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "TEMemo"), New System.Data.OleDb.OleDbParameter("TEMemoExists", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEMemoExists", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEOT", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEOT", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEPosted", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEPosted", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETax1", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax1", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETax2", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax2", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETax3", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "TETax3", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TETaxFlag", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TETaxFlag", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TEXtraWork", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "TEXtraWork", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), New System.Data.OleDb.OleDbParameter("ApprovalStatus", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "ApprovalStatus", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.[Integer], 0, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "TransNumOld", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("Original_TEID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TEID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'MnuTmr
        '
        Me.MnuTmr.DesignerFlags = 1
        Me.MnuTmr.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UtpTmr.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UtpTmr})
        UltraToolbar2.Text = "UtTmr"
        UltraToolbar2.Visible = False
        Me.MnuTmr.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        UtpTmr2.SharedProps.Caption = "UtpTmr"
        Start.InstanceProps.IsFirstInGroup = True
        Stop2.InstanceProps.IsFirstInGroup = True
        Clear.InstanceProps.IsFirstInGroup = True
        Log.InstanceProps.IsFirstInGroup = True
        Close.InstanceProps.IsFirstInGroup = True
        UtpTmr2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {help, Start, Stop2, Clear, Log, Close})
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        help2.SharedProps.AppearancesSmall.Appearance = Appearance19
        help2.SharedProps.Caption = "&help"
        help2.SharedProps.Visible = False
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        Start2.SharedProps.AppearancesSmall.Appearance = Appearance20
        Start2.SharedProps.Caption = "&Start"
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        Stop3.SharedProps.AppearancesSmall.Appearance = Appearance21
        Stop3.SharedProps.Caption = "St&op"
        Appearance22.Image = resources.GetObject("Appearance22.Image")
        Clear2.SharedProps.AppearancesSmall.Appearance = Appearance22
        Clear2.SharedProps.Caption = "Cle&ar"
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        Log2.SharedProps.AppearancesSmall.Appearance = Appearance23
        Log2.SharedProps.Caption = "&Log"
        Appearance24.Image = resources.GetObject("Appearance24.Image")
        Close2.SharedProps.AppearancesSmall.Appearance = Appearance24
        Close2.SharedProps.Caption = "&Close"
        Me.MnuTmr.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UtpTmr2, help2, Start2, Stop3, Clear2, Log2, Close2})
        '
        'C1Spell1
        '
        Me.C1Spell1.CustomDictFiles = Nothing
        Me.C1Spell1.DialogChangedWord = ""
        Me.C1Spell1.DialogProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C1Spell1.DialogProp.Location = New System.Drawing.Point(0, 0)
        Me.C1Spell1.DialogProp.Title = "Spelling Check"
        Me.C1Spell1.IntegerTag = 0
        Me.C1Spell1.MainDictFile = ""
        Me.C1Spell1.Tag = ""
        Me.C1Spell1.UnderlineColor = System.Drawing.Color.Red
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        UltraToolbar3.DockedRow = 0
        UltraToolbar3.FloatingSize = New System.Drawing.Size(948, 32)
        kHelp.InstanceProps.IsFirstInGroup = True
        UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kFilters, kHelp, kShowMemo, kStart, kStop, kClear, kLog, kClose})
        UltraToolbar3.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar3.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar3.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar3.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance25.Image = resources.GetObject("Appearance29.Image")
        kHelp2.SharedProps.AppearancesSmall.Appearance = Appearance25
        kHelp2.SharedProps.Caption = "&Help"
        kHelp2.SharedProps.Category = "Buttons"
        kHelp2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance26.Image = resources.GetObject("Appearance30.Image")
        kLog2.SharedProps.AppearancesSmall.Appearance = Appearance26
        kLog2.SharedProps.Caption = "&Log"
        kLog2.SharedProps.Category = "Buttons"
        Appearance27.Image = resources.GetObject("Appearance31.Image")
        kClear2.SharedProps.AppearancesSmall.Appearance = Appearance27
        kClear2.SharedProps.Caption = "Cle&ar"
        kClear2.SharedProps.Category = "Buttons"
        Appearance28.Image = resources.GetObject("Appearance32.Image")
        kStop2.SharedProps.AppearancesSmall.Appearance = Appearance28
        kStop2.SharedProps.Caption = "St&op"
        kStop2.SharedProps.Category = "Buttons"
        kStop2.SharedProps.Enabled = False
        Appearance29.Image = resources.GetObject("Appearance33.Image")
        kClose2.SharedProps.AppearancesSmall.Appearance = Appearance29
        kClose2.SharedProps.Caption = "&Close"
        kClose2.SharedProps.Category = "Buttons"
        Appearance30.Image = resources.GetObject("Appearance34.Image")
        kStart2.SharedProps.AppearancesSmall.Appearance = Appearance30
        kStart2.SharedProps.Caption = "&Start"
        Appearance31.Image = resources.GetObject("Appearance35.Image")
        kFilters2.SharedProps.AppearancesSmall.Appearance = Appearance31
        kFilters2.SharedProps.ToolTipText = "Filters On/Off"
        Appearance32.Image = resources.GetObject("Appearance36.Image")
        kShowMemo2.SharedProps.AppearancesSmall.Appearance = Appearance32
        kShowMemo2.SharedProps.Caption = "Show &Memo"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp2, kLog2, kClear2, kStop2, kClose2, kStart2, kFilters2, kShowMemo2})
        '
        'frmTimer_Fill_Panel
        '
        Me.frmTimer_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmTimer_Fill_Panel.Controls.Add(Me.lnkHelpHowDoI)
        Me.frmTimer_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmTimer_Fill_Panel.Controls.Add(Me.TabControl1)
        Me.frmTimer_Fill_Panel.Controls.Add(Me.dtpDate)
        Me.frmTimer_Fill_Panel.Controls.Add(Me.chkFilterStatus)
        Me.frmTimer_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmTimer_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmTimer_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmTimer_Fill_Panel.Name = "frmTimer_Fill_Panel"
        Me.frmTimer_Fill_Panel.Size = New System.Drawing.Size(462, 360)
        Me.frmTimer_Fill_Panel.TabIndex = 0
        '
        'lnkHelpHowDoI
        '
        Me.lnkHelpHowDoI.BackColor = System.Drawing.Color.Transparent
        Me.lnkHelpHowDoI.ContextMenu = Me.cmHowDoI
        Me.lnkHelpHowDoI.Image = CType(resources.GetObject("lnkHelpHowDoI.Image"), System.Drawing.Image)
        Me.lnkHelpHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelpHowDoI.Location = New System.Drawing.Point(388, 86)
        Me.lnkHelpHowDoI.Name = "lnkHelpHowDoI"
        Me.lnkHelpHowDoI.Size = New System.Drawing.Size(72, 18)
        Me.lnkHelpHowDoI.TabIndex = 14
        Me.lnkHelpHowDoI.TabStop = True
        Me.lnkHelpHowDoI.Text = "How Do I?"
        Me.lnkHelpHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmHowDoI
        '
        Me.cmHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Bill Day Rates"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "Apply Filters"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "Compute Taxes"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "Determine Rates"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "Lock Projects at Contract Amount"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "Restrict Time & Expense Entries"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "Select Multiple Items"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "Use Calendars"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 8
        Me.MenuItem9.Text = "Use Grids"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 9
        Me.MenuItem10.Text = "Use a Timer"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.TabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.TabControl1.Location = New System.Drawing.Point(2, 88)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabControl1.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.TabControl1.Size = New System.Drawing.Size(466, 395)
        Me.TabControl1.TabIndex = 126
        UltraTab1.Key = "TimeInfo"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Time Info"
        UltraTab2.Key = "Filters"
        UltraTab2.TabPage = Me.UltraTabPageControl3
        UltraTab2.Text = "Filters"
        UltraTab3.Key = "More"
        UltraTab3.TabPage = Me.UltraTabPageControl2
        UltraTab3.Text = "More"
        Me.TabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(462, 369)
        '
        '_frmTimer_Toolbars_Dock_Area_Left
        '
        Me._frmTimer_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimer_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimer_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmTimer_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimer_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmTimer_Toolbars_Dock_Area_Left.Name = "_frmTimer_Toolbars_Dock_Area_Left"
        Me._frmTimer_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 360)
        Me._frmTimer_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmTimer_Toolbars_Dock_Area_Right
        '
        Me._frmTimer_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimer_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimer_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmTimer_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimer_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(462, 0)
        Me._frmTimer_Toolbars_Dock_Area_Right.Name = "_frmTimer_Toolbars_Dock_Area_Right"
        Me._frmTimer_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 360)
        Me._frmTimer_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmTimer_Toolbars_Dock_Area_Top
        '
        Me._frmTimer_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimer_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimer_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmTimer_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimer_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmTimer_Toolbars_Dock_Area_Top.Name = "_frmTimer_Toolbars_Dock_Area_Top"
        Me._frmTimer_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(462, 0)
        Me._frmTimer_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmTimer_Toolbars_Dock_Area_Bottom
        '
        Me._frmTimer_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimer_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimer_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmTimer_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimer_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 360)
        Me._frmTimer_Toolbars_Dock_Area_Bottom.Name = "_frmTimer_Toolbars_Dock_Area_Bottom"
        Me._frmTimer_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(462, 50)
        Me._frmTimer_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'chimeTimer
        '
        Me.chimeTimer.Interval = 10000
        '
        'frmTimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(462, 410)
        Me.MnuTmr.SetContextMenuUltra(Me, "UtpTmr")
        Me.Controls.Add(Me.frmTimer_Fill_Panel)
        Me.Controls.Add(Me._frmTimer_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmTimer_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmTimer_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmTimer_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTimer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BillQuick Timer"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.pnlMemo.ResumeLayout(False)
        Me.pnlMemo.PerformLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        Me.pnlTBfilter.ResumeLayout(False)
        CType(Me.TbrFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.gridProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridEG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridPG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.cmbDefaultAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDefaultProj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.MnuTmr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmTimer_Fill_Panel.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
