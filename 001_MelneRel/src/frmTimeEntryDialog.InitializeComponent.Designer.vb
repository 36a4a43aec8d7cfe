Partial Public Class frmTimeEntryDialog
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeEntryDialog))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim FontListTool1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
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
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ttTCDialog = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPasteOK = New System.Windows.Forms.Button
        Me.cmdPasteCancel = New System.Windows.Forms.Button
        Me.cmdChCancel = New System.Windows.Forms.Button
        Me.cmdChOK = New System.Windows.Forms.Button
        Me.cmdChHelp = New System.Windows.Forms.Button
        Me.pnlPasteTEs = New System.Windows.Forms.Panel
        Me.txtDecr = New System.Windows.Forms.TextBox
        Me.txtIncrDay = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkDecr = New System.Windows.Forms.CheckBox
        Me.chkIncrTE = New System.Windows.Forms.CheckBox
        Me.chkIgnoreDupes = New System.Windows.Forms.CheckBox
        Me.chkPasteEG = New System.Windows.Forms.CheckBox
        Me.chkPasteEmpID = New System.Windows.Forms.CheckBox
        Me.chkPasteProjID = New System.Windows.Forms.CheckBox
        Me.chkPasteDate = New System.Windows.Forms.CheckBox
        Me.cmbPasteEG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPasteEmpID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPasteProjID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.calPasteDate = New System.Windows.Forms.DateTimePicker
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.pnlChange = New System.Windows.Forms.Panel
        Me.lblWuWd = New System.Windows.Forms.Label
        Me.chkChMemo = New System.Windows.Forms.CheckBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel7_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me._Panel7_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Panel7_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Panel7_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._Panel7_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.chkSetFlag3 = New System.Windows.Forms.CheckBox
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.optFlag3Y = New System.Windows.Forms.RadioButton
        Me.optFlag3N = New System.Windows.Forms.RadioButton
        Me.chkSetFlag2 = New System.Windows.Forms.CheckBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.optFlag2Y = New System.Windows.Forms.RadioButton
        Me.optFlag2N = New System.Windows.Forms.RadioButton
        Me.chkSetFlag1 = New System.Windows.Forms.CheckBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.optFlag1Y = New System.Windows.Forms.RadioButton
        Me.optFlag1N = New System.Windows.Forms.RadioButton
        Me.txtTax3 = New System.Windows.Forms.TextBox
        Me.txtTax2 = New System.Windows.Forms.TextBox
        Me.txtTax1 = New System.Windows.Forms.TextBox
        Me.chkSetBilledStatus = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optBilledStatusY = New System.Windows.Forms.RadioButton
        Me.optBilledStatusN = New System.Windows.Forms.RadioButton
        Me.chkUpDown = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSetPost = New System.Windows.Forms.CheckBox
        Me.txtCostRate = New System.Windows.Forms.TextBox
        Me.cmbChProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbChDate = New System.Windows.Forms.DateTimePicker
        Me.cmbChEmp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbChAC = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtBillRate = New System.Windows.Forms.TextBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.chkChDate = New System.Windows.Forms.CheckBox
        Me.chkChProjID = New System.Windows.Forms.CheckBox
        Me.chkChEmp = New System.Windows.Forms.CheckBox
        Me.chkChAC = New System.Windows.Forms.CheckBox
        Me.chkChDesc = New System.Windows.Forms.CheckBox
        Me.chkSetOT = New System.Windows.Forms.CheckBox
        Me.chkSetBillable = New System.Windows.Forms.CheckBox
        Me.chkSetXtra = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.optOTY = New System.Windows.Forms.RadioButton
        Me.optOTN = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.optXtraY = New System.Windows.Forms.RadioButton
        Me.optXtraN = New System.Windows.Forms.RadioButton
        Me.pnlBillable = New System.Windows.Forms.Panel
        Me.optBillableY = New System.Windows.Forms.RadioButton
        Me.optBillableN = New System.Windows.Forms.RadioButton
        Me.pnlPost = New System.Windows.Forms.Panel
        Me.optPostY = New System.Windows.Forms.RadioButton
        Me.optPostN = New System.Windows.Forms.RadioButton
        Me.chkChTax2 = New System.Windows.Forms.CheckBox
        Me.chkChTax1 = New System.Windows.Forms.CheckBox
        Me.chkChBR = New System.Windows.Forms.CheckBox
        Me.chkChCR = New System.Windows.Forms.CheckBox
        Me.chkChTax3 = New System.Windows.Forms.CheckBox
        Me.txtWUDPercentage = New System.Windows.Forms.TextBox
        Me.C1Spell1 = New C1.Win.C1Spell.C1Spell
        Me.chkChEG = New System.Windows.Forms.CheckBox
        Me.pnlPasteTEs.SuspendLayout()
        CType(Me.cmbPasteEG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPasteEmpID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPasteProjID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChange.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel7_Fill_Panel.SuspendLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.cmbChProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlBillable.SuspendLayout()
        Me.pnlPost.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPasteOK
        '
        Me.cmdPasteOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPasteOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPasteOK.Image = CType(resources.GetObject("cmdPasteOK.Image"), System.Drawing.Image)
        Me.cmdPasteOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPasteOK.Location = New System.Drawing.Point(292, 228)
        Me.cmdPasteOK.Name = "cmdPasteOK"
        Me.cmdPasteOK.Size = New System.Drawing.Size(49, 46)
        Me.cmdPasteOK.TabIndex = 13
        Me.cmdPasteOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttTCDialog.SetToolTip(Me.cmdPasteOK, "Paste Entries")
        '
        'cmdPasteCancel
        '
        Me.cmdPasteCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPasteCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPasteCancel.Image = CType(resources.GetObject("cmdPasteCancel.Image"), System.Drawing.Image)
        Me.cmdPasteCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPasteCancel.Location = New System.Drawing.Point(346, 228)
        Me.cmdPasteCancel.Name = "cmdPasteCancel"
        Me.cmdPasteCancel.Size = New System.Drawing.Size(49, 46)
        Me.cmdPasteCancel.TabIndex = 14
        Me.cmdPasteCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttTCDialog.SetToolTip(Me.cmdPasteCancel, "Cancel")
        '
        'cmdChCancel
        '
        Me.cmdChCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChCancel.Image = CType(resources.GetObject("cmdChCancel.Image"), System.Drawing.Image)
        Me.cmdChCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdChCancel.Location = New System.Drawing.Point(660, 10)
        Me.cmdChCancel.Name = "cmdChCancel"
        Me.cmdChCancel.Size = New System.Drawing.Size(49, 46)
        Me.cmdChCancel.TabIndex = 2
        Me.cmdChCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttTCDialog.SetToolTip(Me.cmdChCancel, "Cancel")
        '
        'cmdChOK
        '
        Me.cmdChOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChOK.Image = CType(resources.GetObject("cmdChOK.Image"), System.Drawing.Image)
        Me.cmdChOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdChOK.Location = New System.Drawing.Point(608, 10)
        Me.cmdChOK.Name = "cmdChOK"
        Me.cmdChOK.Size = New System.Drawing.Size(49, 46)
        Me.cmdChOK.TabIndex = 1
        Me.cmdChOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttTCDialog.SetToolTip(Me.cmdChOK, "Apply Changes")
        '
        'cmdChHelp
        '
        Me.cmdChHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChHelp.Image = CType(resources.GetObject("cmdChHelp.Image"), System.Drawing.Image)
        Me.cmdChHelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdChHelp.Location = New System.Drawing.Point(556, 10)
        Me.cmdChHelp.Name = "cmdChHelp"
        Me.cmdChHelp.Size = New System.Drawing.Size(49, 46)
        Me.cmdChHelp.TabIndex = 0
        Me.cmdChHelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttTCDialog.SetToolTip(Me.cmdChHelp, "Get Instant Help")
        '
        'pnlPasteTEs
        '
        Me.pnlPasteTEs.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlPasteTEs.Controls.Add(Me.cmdPasteCancel)
        Me.pnlPasteTEs.Controls.Add(Me.cmdPasteOK)
        Me.pnlPasteTEs.Controls.Add(Me.txtDecr)
        Me.pnlPasteTEs.Controls.Add(Me.txtIncrDay)
        Me.pnlPasteTEs.Controls.Add(Me.Label25)
        Me.pnlPasteTEs.Controls.Add(Me.Label7)
        Me.pnlPasteTEs.Controls.Add(Me.chkDecr)
        Me.pnlPasteTEs.Controls.Add(Me.chkIncrTE)
        Me.pnlPasteTEs.Controls.Add(Me.chkIgnoreDupes)
        Me.pnlPasteTEs.Controls.Add(Me.chkPasteEG)
        Me.pnlPasteTEs.Controls.Add(Me.chkPasteEmpID)
        Me.pnlPasteTEs.Controls.Add(Me.chkPasteProjID)
        Me.pnlPasteTEs.Controls.Add(Me.chkPasteDate)
        Me.pnlPasteTEs.Controls.Add(Me.cmbPasteEG)
        Me.pnlPasteTEs.Controls.Add(Me.cmbPasteEmpID)
        Me.pnlPasteTEs.Controls.Add(Me.cmbPasteProjID)
        Me.pnlPasteTEs.Controls.Add(Me.calPasteDate)
        Me.pnlPasteTEs.Controls.Add(Me.Label24)
        Me.pnlPasteTEs.Controls.Add(Me.Label26)
        Me.pnlPasteTEs.Location = New System.Drawing.Point(5, 2)
        Me.pnlPasteTEs.Name = "pnlPasteTEs"
        Me.pnlPasteTEs.Size = New System.Drawing.Size(406, 284)
        Me.pnlPasteTEs.TabIndex = 2
        Me.pnlPasteTEs.Visible = False
        '
        'txtDecr
        '
        Me.txtDecr.Location = New System.Drawing.Point(205, 201)
        Me.txtDecr.Name = "txtDecr"
        Me.txtDecr.Size = New System.Drawing.Size(30, 20)
        Me.txtDecr.TabIndex = 12
        '
        'txtIncrDay
        '
        Me.txtIncrDay.Location = New System.Drawing.Point(205, 178)
        Me.txtIncrDay.Name = "txtIncrDay"
        Me.txtIncrDay.Size = New System.Drawing.Size(30, 20)
        Me.txtIncrDay.TabIndex = 10
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(243, 202)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 16)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "day(s)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(243, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "day(s)"
        '
        'chkDecr
        '
        Me.chkDecr.Location = New System.Drawing.Point(31, 203)
        Me.chkDecr.Name = "chkDecr"
        Me.chkDecr.Size = New System.Drawing.Size(172, 17)
        Me.chkDecr.TabIndex = 11
        Me.chkDecr.Text = "Decrement time entry date by"
        '
        'chkIncrTE
        '
        Me.chkIncrTE.Location = New System.Drawing.Point(31, 180)
        Me.chkIncrTE.Name = "chkIncrTE"
        Me.chkIncrTE.Size = New System.Drawing.Size(166, 17)
        Me.chkIncrTE.TabIndex = 9
        Me.chkIncrTE.Text = "Increment time entry date by"
        '
        'chkIgnoreDupes
        '
        Me.chkIgnoreDupes.Checked = True
        Me.chkIgnoreDupes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreDupes.Location = New System.Drawing.Point(169, 150)
        Me.chkIgnoreDupes.Name = "chkIgnoreDupes"
        Me.chkIgnoreDupes.Size = New System.Drawing.Size(197, 19)
        Me.chkIgnoreDupes.TabIndex = 8
        Me.chkIgnoreDupes.Text = "Ignore Duplicate Entries in Group "
        '
        'chkPasteEG
        '
        Me.chkPasteEG.Location = New System.Drawing.Point(31, 127)
        Me.chkPasteEG.Name = "chkPasteEG"
        Me.chkPasteEG.Size = New System.Drawing.Size(135, 18)
        Me.chkPasteEG.TabIndex = 6
        Me.chkPasteEG.Text = "Employee Group to:"
        '
        'chkPasteEmpID
        '
        Me.chkPasteEmpID.Location = New System.Drawing.Point(31, 98)
        Me.chkPasteEmpID.Name = "chkPasteEmpID"
        Me.chkPasteEmpID.Size = New System.Drawing.Size(135, 18)
        Me.chkPasteEmpID.TabIndex = 4
        Me.chkPasteEmpID.Text = "Employee ID to:"
        '
        'chkPasteProjID
        '
        Me.chkPasteProjID.Location = New System.Drawing.Point(31, 71)
        Me.chkPasteProjID.Name = "chkPasteProjID"
        Me.chkPasteProjID.Size = New System.Drawing.Size(135, 18)
        Me.chkPasteProjID.TabIndex = 2
        Me.chkPasteProjID.Text = "Project ID to:"
        '
        'chkPasteDate
        '
        Me.chkPasteDate.Location = New System.Drawing.Point(31, 40)
        Me.chkPasteDate.Name = "chkPasteDate"
        Me.chkPasteDate.Size = New System.Drawing.Size(135, 18)
        Me.chkPasteDate.TabIndex = 0
        Me.chkPasteDate.Text = "Date to:"
        '
        'cmbPasteEG
        '
        Me.cmbPasteEG.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPasteEG.DisplayStyle = CType(0, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbPasteEG.Location = New System.Drawing.Point(169, 123)
        Me.cmbPasteEG.Name = "cmbPasteEG"
        Me.cmbPasteEG.Size = New System.Drawing.Size(225, 22)
        Me.cmbPasteEG.TabIndex = 7
        '
        'cmbPasteEmpID
        '
        Me.cmbPasteEmpID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPasteEmpID.DisplayStyle = CType(0, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbPasteEmpID.Location = New System.Drawing.Point(169, 94)
        Me.cmbPasteEmpID.Name = "cmbPasteEmpID"
        Me.cmbPasteEmpID.Size = New System.Drawing.Size(225, 22)
        Me.cmbPasteEmpID.TabIndex = 5
        '
        'cmbPasteProjID
        '
        Me.cmbPasteProjID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPasteProjID.DisplayStyle = CType(0, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbPasteProjID.Location = New System.Drawing.Point(169, 65)
        Me.cmbPasteProjID.Name = "cmbPasteProjID"
        Me.cmbPasteProjID.Size = New System.Drawing.Size(225, 22)
        Me.cmbPasteProjID.TabIndex = 3
        '
        'calPasteDate
        '
        Me.calPasteDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calPasteDate.CustomFormat = ""
        Me.calPasteDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calPasteDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.calPasteDate.Location = New System.Drawing.Point(169, 37)
        Me.calPasteDate.Name = "calPasteDate"
        Me.calPasteDate.Size = New System.Drawing.Size(225, 20)
        Me.calPasteDate.TabIndex = 1
        Me.calPasteDate.Value = New Date(2006, 4, 11, 0, 0, 0, 0)
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(60, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(324, 2)
        Me.Label24.TabIndex = 15
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(14, 11)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 14)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "Change:"
        '
        'pnlChange
        '
        Me.pnlChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlChange.Controls.Add(Me.lblWuWd)
        Me.pnlChange.Controls.Add(Me.chkChMemo)
        Me.pnlChange.Controls.Add(Me.Panel7)
        Me.pnlChange.Controls.Add(Me.chkSetFlag3)
        Me.pnlChange.Controls.Add(Me.Panel6)
        Me.pnlChange.Controls.Add(Me.chkSetFlag2)
        Me.pnlChange.Controls.Add(Me.Panel5)
        Me.pnlChange.Controls.Add(Me.chkSetFlag1)
        Me.pnlChange.Controls.Add(Me.Panel4)
        Me.pnlChange.Controls.Add(Me.txtTax3)
        Me.pnlChange.Controls.Add(Me.txtTax2)
        Me.pnlChange.Controls.Add(Me.txtTax1)
        Me.pnlChange.Controls.Add(Me.chkSetBilledStatus)
        Me.pnlChange.Controls.Add(Me.Panel1)
        Me.pnlChange.Controls.Add(Me.chkUpDown)
        Me.pnlChange.Controls.Add(Me.GroupBox5)
        Me.pnlChange.Controls.Add(Me.chkSetPost)
        Me.pnlChange.Controls.Add(Me.txtCostRate)
        Me.pnlChange.Controls.Add(Me.cmbChProj)
        Me.pnlChange.Controls.Add(Me.cmbChDate)
        Me.pnlChange.Controls.Add(Me.cmbChEmp)
        Me.pnlChange.Controls.Add(Me.cmbChAC)
        Me.pnlChange.Controls.Add(Me.txtBillRate)
        Me.pnlChange.Controls.Add(Me.txtDesc)
        Me.pnlChange.Controls.Add(Me.chkChDate)
        Me.pnlChange.Controls.Add(Me.chkChProjID)
        Me.pnlChange.Controls.Add(Me.chkChEmp)
        Me.pnlChange.Controls.Add(Me.chkChAC)
        Me.pnlChange.Controls.Add(Me.chkChDesc)
        Me.pnlChange.Controls.Add(Me.chkSetOT)
        Me.pnlChange.Controls.Add(Me.chkSetBillable)
        Me.pnlChange.Controls.Add(Me.chkSetXtra)
        Me.pnlChange.Controls.Add(Me.Panel2)
        Me.pnlChange.Controls.Add(Me.Panel3)
        Me.pnlChange.Controls.Add(Me.pnlBillable)
        Me.pnlChange.Controls.Add(Me.pnlPost)
        Me.pnlChange.Controls.Add(Me.chkChTax2)
        Me.pnlChange.Controls.Add(Me.chkChTax1)
        Me.pnlChange.Controls.Add(Me.chkChBR)
        Me.pnlChange.Controls.Add(Me.chkChCR)
        Me.pnlChange.Controls.Add(Me.chkChTax3)
        Me.pnlChange.Controls.Add(Me.txtWUDPercentage)
        Me.pnlChange.Location = New System.Drawing.Point(2, 2)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.Size = New System.Drawing.Size(726, 454)
        Me.pnlChange.TabIndex = 3
        Me.pnlChange.Visible = False
        '
        'lblWuWd
        '
        Me.lblWuWd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWuWd.Location = New System.Drawing.Point(236, 358)
        Me.lblWuWd.Name = "lblWuWd"
        Me.lblWuWd.Size = New System.Drawing.Size(26, 18)
        Me.lblWuWd.TabIndex = 42
        Me.lblWuWd.Text = "%"
        '
        'chkChMemo
        '
        Me.chkChMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChMemo.Location = New System.Drawing.Point(6, 160)
        Me.chkChMemo.Name = "chkChMemo"
        Me.chkChMemo.Size = New System.Drawing.Size(122, 14)
        Me.chkChMemo.TabIndex = 21
        Me.chkChMemo.Text = "Change Memo to:"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel7_Fill_Panel)
        Me.Panel7.Controls.Add(Me._Panel7_Toolbars_Dock_Area_Left)
        Me.Panel7.Controls.Add(Me._Panel7_Toolbars_Dock_Area_Right)
        Me.Panel7.Controls.Add(Me._Panel7_Toolbars_Dock_Area_Top)
        Me.Panel7.Controls.Add(Me._Panel7_Toolbars_Dock_Area_Bottom)
        Me.Panel7.Location = New System.Drawing.Point(5, 176)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(535, 160)
        Me.Panel7.TabIndex = 36
        '
        'Panel7_Fill_Panel
        '
        Me.Panel7_Fill_Panel.Controls.Add(Me.txtMemo)
        Me.Panel7_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel7_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7_Fill_Panel.Location = New System.Drawing.Point(0, 73)
        Me.Panel7_Fill_Panel.Name = "Panel7_Fill_Panel"
        Me.Panel7_Fill_Panel.Size = New System.Drawing.Size(535, 87)
        Me.Panel7_Fill_Panel.TabIndex = 0
        '
        'txtMemo
        '
        Me.txtMemo.AcceptsTab = True
        Me.txtMemo.AutoWordSelection = True
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.DetectUrls = False
        Me.txtMemo.Location = New System.Drawing.Point(3, 4)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(529, 124)
        Me.txtMemo.TabIndex = 22
        Me.txtMemo.Text = ""
        '
        '_Panel7_Toolbars_Dock_Area_Left
        '
        Me._Panel7_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Panel7_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 73)
        Me._Panel7_Toolbars_Dock_Area_Left.Name = "_Panel7_Toolbars_Dock_Area_Left"
        Me._Panel7_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 87)
        Me._Panel7_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.Panel7
        Me.TBSpell.MdiMergeable = False
        Me.TBSpell.ShowFullMenusDelay = 500
        Me.TBSpell.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ComboBoxTool1.InstanceProps.Width = 45
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, StateButtonTool1, StateButtonTool2, StateButtonTool3, StateButtonTool4, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, FontListTool1, ComboBoxTool1})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TBSpell.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance1
        StateButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance2
        StateButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        StateButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance3
        StateButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        StateButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance4
        Appearance5.FontData.Name = "Arial"
        FontListTool2.EditAppearance = Appearance5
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
        ValueList1.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10, ValueListItem11, ValueListItem12})
        ComboBoxTool2.ValueList = ValueList1
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance7
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance8
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance10
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance11
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool17.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool19.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance15
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool5, StateButtonTool6, StateButtonTool7, StateButtonTool8, FontListTool2, ComboBoxTool2, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20})
        '
        '_Panel7_Toolbars_Dock_Area_Right
        '
        Me._Panel7_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Panel7_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(535, 73)
        Me._Panel7_Toolbars_Dock_Area_Right.Name = "_Panel7_Toolbars_Dock_Area_Right"
        Me._Panel7_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 87)
        Me._Panel7_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_Panel7_Toolbars_Dock_Area_Top
        '
        Me._Panel7_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Panel7_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Panel7_Toolbars_Dock_Area_Top.Name = "_Panel7_Toolbars_Dock_Area_Top"
        Me._Panel7_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(535, 73)
        Me._Panel7_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_Panel7_Toolbars_Dock_Area_Bottom
        '
        Me._Panel7_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Panel7_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 160)
        Me._Panel7_Toolbars_Dock_Area_Bottom.Name = "_Panel7_Toolbars_Dock_Area_Bottom"
        Me._Panel7_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(535, 0)
        Me._Panel7_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        'chkSetFlag3
        '
        Me.chkSetFlag3.Location = New System.Drawing.Point(560, 300)
        Me.chkSetFlag3.Name = "chkSetFlag3"
        Me.chkSetFlag3.Size = New System.Drawing.Size(152, 17)
        Me.chkSetFlag3.TabIndex = 37
        Me.chkSetFlag3.Text = "Set Flag3 to:"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optFlag3Y)
        Me.Panel6.Controls.Add(Me.optFlag3N)
        Me.Panel6.Location = New System.Drawing.Point(592, 324)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(132, 20)
        Me.Panel6.TabIndex = 38
        '
        'optFlag3Y
        '
        Me.optFlag3Y.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFlag3Y.Location = New System.Drawing.Point(24, 3)
        Me.optFlag3Y.Name = "optFlag3Y"
        Me.optFlag3Y.Size = New System.Drawing.Size(48, 16)
        Me.optFlag3Y.TabIndex = 0
        Me.optFlag3Y.Text = "True"
        '
        'optFlag3N
        '
        Me.optFlag3N.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFlag3N.Location = New System.Drawing.Point(74, 3)
        Me.optFlag3N.Name = "optFlag3N"
        Me.optFlag3N.Size = New System.Drawing.Size(52, 16)
        Me.optFlag3N.TabIndex = 1
        Me.optFlag3N.Text = "False"
        '
        'chkSetFlag2
        '
        Me.chkSetFlag2.Location = New System.Drawing.Point(560, 260)
        Me.chkSetFlag2.Name = "chkSetFlag2"
        Me.chkSetFlag2.Size = New System.Drawing.Size(148, 17)
        Me.chkSetFlag2.TabIndex = 35
        Me.chkSetFlag2.Text = "Set Flag2 to:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optFlag2Y)
        Me.Panel5.Controls.Add(Me.optFlag2N)
        Me.Panel5.Location = New System.Drawing.Point(592, 280)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(132, 20)
        Me.Panel5.TabIndex = 36
        '
        'optFlag2Y
        '
        Me.optFlag2Y.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFlag2Y.Location = New System.Drawing.Point(24, 3)
        Me.optFlag2Y.Name = "optFlag2Y"
        Me.optFlag2Y.Size = New System.Drawing.Size(48, 16)
        Me.optFlag2Y.TabIndex = 0
        Me.optFlag2Y.Text = "True"
        '
        'optFlag2N
        '
        Me.optFlag2N.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFlag2N.Location = New System.Drawing.Point(74, 3)
        Me.optFlag2N.Name = "optFlag2N"
        Me.optFlag2N.Size = New System.Drawing.Size(52, 16)
        Me.optFlag2N.TabIndex = 1
        Me.optFlag2N.Text = "False"
        '
        'chkSetFlag1
        '
        Me.chkSetFlag1.Location = New System.Drawing.Point(560, 218)
        Me.chkSetFlag1.Name = "chkSetFlag1"
        Me.chkSetFlag1.Size = New System.Drawing.Size(146, 17)
        Me.chkSetFlag1.TabIndex = 33
        Me.chkSetFlag1.Text = "Set Flag1 to:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optFlag1Y)
        Me.Panel4.Controls.Add(Me.optFlag1N)
        Me.Panel4.Location = New System.Drawing.Point(592, 238)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(132, 20)
        Me.Panel4.TabIndex = 34
        '
        'optFlag1Y
        '
        Me.optFlag1Y.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFlag1Y.Location = New System.Drawing.Point(24, 3)
        Me.optFlag1Y.Name = "optFlag1Y"
        Me.optFlag1Y.Size = New System.Drawing.Size(48, 16)
        Me.optFlag1Y.TabIndex = 0
        Me.optFlag1Y.Text = "True"
        '
        'optFlag1N
        '
        Me.optFlag1N.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFlag1N.Location = New System.Drawing.Point(74, 3)
        Me.optFlag1N.Name = "optFlag1N"
        Me.optFlag1N.Size = New System.Drawing.Size(52, 16)
        Me.optFlag1N.TabIndex = 1
        Me.optFlag1N.Text = "False"
        '
        'txtTax3
        '
        Me.txtTax3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax3.Location = New System.Drawing.Point(433, 128)
        Me.txtTax3.Name = "txtTax3"
        Me.txtTax3.Size = New System.Drawing.Size(106, 20)
        Me.txtTax3.TabIndex = 20
        '
        'txtTax2
        '
        Me.txtTax2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax2.Location = New System.Drawing.Point(433, 100)
        Me.txtTax2.Name = "txtTax2"
        Me.txtTax2.Size = New System.Drawing.Size(106, 20)
        Me.txtTax2.TabIndex = 18
        '
        'txtTax1
        '
        Me.txtTax1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax1.Location = New System.Drawing.Point(433, 70)
        Me.txtTax1.Name = "txtTax1"
        Me.txtTax1.Size = New System.Drawing.Size(106, 20)
        Me.txtTax1.TabIndex = 16
        '
        'chkSetBilledStatus
        '
        Me.chkSetBilledStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSetBilledStatus.Location = New System.Drawing.Point(560, 178)
        Me.chkSetBilledStatus.Name = "chkSetBilledStatus"
        Me.chkSetBilledStatus.Size = New System.Drawing.Size(147, 17)
        Me.chkSetBilledStatus.TabIndex = 31
        Me.chkSetBilledStatus.Text = "Set Billed Status Flag to:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optBilledStatusY)
        Me.Panel1.Controls.Add(Me.optBilledStatusN)
        Me.Panel1.Location = New System.Drawing.Point(592, 198)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(130, 20)
        Me.Panel1.TabIndex = 32
        '
        'optBilledStatusY
        '
        Me.optBilledStatusY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBilledStatusY.Location = New System.Drawing.Point(21, 2)
        Me.optBilledStatusY.Name = "optBilledStatusY"
        Me.optBilledStatusY.Size = New System.Drawing.Size(48, 16)
        Me.optBilledStatusY.TabIndex = 0
        Me.optBilledStatusY.Text = "True"
        '
        'optBilledStatusN
        '
        Me.optBilledStatusN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBilledStatusN.Location = New System.Drawing.Point(77, 2)
        Me.optBilledStatusN.Name = "optBilledStatusN"
        Me.optBilledStatusN.Size = New System.Drawing.Size(52, 16)
        Me.optBilledStatusN.TabIndex = 1
        Me.optBilledStatusN.Text = "False"
        '
        'chkUpDown
        '
        Me.chkUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpDown.Location = New System.Drawing.Point(13, 357)
        Me.chkUpDown.Name = "chkUpDown"
        Me.chkUpDown.Size = New System.Drawing.Size(147, 16)
        Me.chkUpDown.TabIndex = 39
        Me.chkUpDown.Text = "Write-Up / Write-Down by:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdChCancel)
        Me.GroupBox5.Controls.Add(Me.cmdChOK)
        Me.GroupBox5.Controls.Add(Me.cmdChHelp)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 385)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(716, 62)
        Me.GroupBox5.TabIndex = 41
        Me.GroupBox5.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(382, 44)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "The values entered will be assigned to selected rows. Only checked items will be " & _
            "modified."
        '
        'chkSetPost
        '
        Me.chkSetPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSetPost.Location = New System.Drawing.Point(560, 136)
        Me.chkSetPost.Name = "chkSetPost"
        Me.chkSetPost.Size = New System.Drawing.Size(150, 17)
        Me.chkSetPost.TabIndex = 29
        Me.chkSetPost.Text = "Set Approve Flag to:"
        '
        'txtCostRate
        '
        Me.txtCostRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCostRate.Location = New System.Drawing.Point(433, 14)
        Me.txtCostRate.Name = "txtCostRate"
        Me.txtCostRate.Size = New System.Drawing.Size(106, 20)
        Me.txtCostRate.TabIndex = 12
        '
        'cmbChProj
        '
        Me.cmbChProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbChProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChProj.DisplayStyle = CType(0, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbChProj.Location = New System.Drawing.Point(126, 14)
        Me.cmbChProj.Name = "cmbChProj"
        Me.cmbChProj.Size = New System.Drawing.Size(194, 20)
        Me.cmbChProj.TabIndex = 2
        Me.cmbChProj.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbChDate
        '
        Me.cmbChDate.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChDate.CustomFormat = ""
        Me.cmbChDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cmbChDate.Location = New System.Drawing.Point(126, 127)
        Me.cmbChDate.Name = "cmbChDate"
        Me.cmbChDate.Size = New System.Drawing.Size(194, 20)
        Me.cmbChDate.TabIndex = 10
        Me.cmbChDate.Value = New Date(2007, 1, 16, 0, 0, 0, 0)
        '
        'cmbChEmp
        '
        Me.cmbChEmp.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbChEmp.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChEmp.DisplayStyle = CType(0, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbChEmp.Location = New System.Drawing.Point(126, 42)
        Me.cmbChEmp.Name = "cmbChEmp"
        Me.cmbChEmp.Size = New System.Drawing.Size(194, 20)
        Me.cmbChEmp.TabIndex = 4
        Me.cmbChEmp.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbChAC
        '
        Me.cmbChAC.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbChAC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChAC.DisplayStyle = CType(0, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cmbChAC.Location = New System.Drawing.Point(126, 70)
        Me.cmbChAC.Name = "cmbChAC"
        Me.cmbChAC.Size = New System.Drawing.Size(194, 20)
        Me.cmbChAC.TabIndex = 6
        Me.cmbChAC.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtBillRate
        '
        Me.txtBillRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBillRate.Location = New System.Drawing.Point(433, 42)
        Me.txtBillRate.Name = "txtBillRate"
        Me.txtBillRate.Size = New System.Drawing.Size(106, 20)
        Me.txtBillRate.TabIndex = 14
        '
        'txtDesc
        '
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Location = New System.Drawing.Point(126, 98)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(194, 20)
        Me.txtDesc.TabIndex = 8
        '
        'chkChDate
        '
        Me.chkChDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChDate.Location = New System.Drawing.Point(6, 130)
        Me.chkChDate.Name = "chkChDate"
        Me.chkChDate.Size = New System.Drawing.Size(118, 14)
        Me.chkChDate.TabIndex = 9
        Me.chkChDate.Text = "Date to:"
        '
        'chkChProjID
        '
        Me.chkChProjID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChProjID.Location = New System.Drawing.Point(6, 18)
        Me.chkChProjID.Name = "chkChProjID"
        Me.chkChProjID.Size = New System.Drawing.Size(118, 14)
        Me.chkChProjID.TabIndex = 1
        Me.chkChProjID.Text = "Project ID to:"
        '
        'chkChEmp
        '
        Me.chkChEmp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChEmp.Location = New System.Drawing.Point(6, 46)
        Me.chkChEmp.Name = "chkChEmp"
        Me.chkChEmp.Size = New System.Drawing.Size(118, 14)
        Me.chkChEmp.TabIndex = 3
        Me.chkChEmp.Text = "Emp ID to:"
        '
        'chkChAC
        '
        Me.chkChAC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChAC.Location = New System.Drawing.Point(6, 74)
        Me.chkChAC.Name = "chkChAC"
        Me.chkChAC.Size = New System.Drawing.Size(118, 14)
        Me.chkChAC.TabIndex = 5
        Me.chkChAC.Text = "Activity ID to:"
        '
        'chkChDesc
        '
        Me.chkChDesc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChDesc.Location = New System.Drawing.Point(6, 101)
        Me.chkChDesc.Name = "chkChDesc"
        Me.chkChDesc.Size = New System.Drawing.Size(118, 14)
        Me.chkChDesc.TabIndex = 7
        Me.chkChDesc.Text = "Desc to:"
        '
        'chkSetOT
        '
        Me.chkSetOT.Location = New System.Drawing.Point(560, 14)
        Me.chkSetOT.Name = "chkSetOT"
        Me.chkSetOT.Size = New System.Drawing.Size(140, 17)
        Me.chkSetOT.TabIndex = 23
        Me.chkSetOT.Text = "Set OT Flag to:"
        '
        'chkSetBillable
        '
        Me.chkSetBillable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSetBillable.Location = New System.Drawing.Point(560, 54)
        Me.chkSetBillable.Name = "chkSetBillable"
        Me.chkSetBillable.Size = New System.Drawing.Size(142, 17)
        Me.chkSetBillable.TabIndex = 25
        Me.chkSetBillable.Text = "Set Billable Flag to:"
        '
        'chkSetXtra
        '
        Me.chkSetXtra.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSetXtra.Location = New System.Drawing.Point(560, 96)
        Me.chkSetXtra.Name = "chkSetXtra"
        Me.chkSetXtra.Size = New System.Drawing.Size(106, 17)
        Me.chkSetXtra.TabIndex = 27
        Me.chkSetXtra.Text = "Set Xtra Flag to:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optOTY)
        Me.Panel2.Controls.Add(Me.optOTN)
        Me.Panel2.Location = New System.Drawing.Point(588, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(128, 20)
        Me.Panel2.TabIndex = 24
        '
        'optOTY
        '
        Me.optOTY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optOTY.Location = New System.Drawing.Point(24, 3)
        Me.optOTY.Name = "optOTY"
        Me.optOTY.Size = New System.Drawing.Size(48, 16)
        Me.optOTY.TabIndex = 0
        Me.optOTY.Text = "True"
        '
        'optOTN
        '
        Me.optOTN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optOTN.Location = New System.Drawing.Point(74, 3)
        Me.optOTN.Name = "optOTN"
        Me.optOTN.Size = New System.Drawing.Size(52, 16)
        Me.optOTN.TabIndex = 1
        Me.optOTN.Text = "False"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optXtraY)
        Me.Panel3.Controls.Add(Me.optXtraN)
        Me.Panel3.Location = New System.Drawing.Point(590, 114)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(130, 20)
        Me.Panel3.TabIndex = 28
        '
        'optXtraY
        '
        Me.optXtraY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optXtraY.Location = New System.Drawing.Point(21, 2)
        Me.optXtraY.Name = "optXtraY"
        Me.optXtraY.Size = New System.Drawing.Size(48, 16)
        Me.optXtraY.TabIndex = 0
        Me.optXtraY.Text = "True"
        '
        'optXtraN
        '
        Me.optXtraN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optXtraN.Location = New System.Drawing.Point(77, 2)
        Me.optXtraN.Name = "optXtraN"
        Me.optXtraN.Size = New System.Drawing.Size(52, 16)
        Me.optXtraN.TabIndex = 1
        Me.optXtraN.Text = "False"
        '
        'pnlBillable
        '
        Me.pnlBillable.Controls.Add(Me.optBillableY)
        Me.pnlBillable.Controls.Add(Me.optBillableN)
        Me.pnlBillable.Location = New System.Drawing.Point(590, 74)
        Me.pnlBillable.Name = "pnlBillable"
        Me.pnlBillable.Size = New System.Drawing.Size(128, 20)
        Me.pnlBillable.TabIndex = 26
        '
        'optBillableY
        '
        Me.optBillableY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBillableY.Location = New System.Drawing.Point(23, 3)
        Me.optBillableY.Name = "optBillableY"
        Me.optBillableY.Size = New System.Drawing.Size(48, 16)
        Me.optBillableY.TabIndex = 0
        Me.optBillableY.Text = "True"
        '
        'optBillableN
        '
        Me.optBillableN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBillableN.Location = New System.Drawing.Point(73, 3)
        Me.optBillableN.Name = "optBillableN"
        Me.optBillableN.Size = New System.Drawing.Size(52, 16)
        Me.optBillableN.TabIndex = 1
        Me.optBillableN.Text = "False"
        '
        'pnlPost
        '
        Me.pnlPost.Controls.Add(Me.optPostY)
        Me.pnlPost.Controls.Add(Me.optPostN)
        Me.pnlPost.Location = New System.Drawing.Point(590, 156)
        Me.pnlPost.Name = "pnlPost"
        Me.pnlPost.Size = New System.Drawing.Size(130, 20)
        Me.pnlPost.TabIndex = 30
        '
        'optPostY
        '
        Me.optPostY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optPostY.Location = New System.Drawing.Point(21, 2)
        Me.optPostY.Name = "optPostY"
        Me.optPostY.Size = New System.Drawing.Size(48, 16)
        Me.optPostY.TabIndex = 0
        Me.optPostY.Text = "True"
        '
        'optPostN
        '
        Me.optPostN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optPostN.Location = New System.Drawing.Point(77, 2)
        Me.optPostN.Name = "optPostN"
        Me.optPostN.Size = New System.Drawing.Size(52, 16)
        Me.optPostN.TabIndex = 1
        Me.optPostN.Text = "False"
        '
        'chkChTax2
        '
        Me.chkChTax2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChTax2.Location = New System.Drawing.Point(336, 102)
        Me.chkChTax2.Name = "chkChTax2"
        Me.chkChTax2.Size = New System.Drawing.Size(94, 14)
        Me.chkChTax2.TabIndex = 17
        Me.chkChTax2.Text = "Tax2 to:"
        '
        'chkChTax1
        '
        Me.chkChTax1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChTax1.Location = New System.Drawing.Point(336, 74)
        Me.chkChTax1.Name = "chkChTax1"
        Me.chkChTax1.Size = New System.Drawing.Size(94, 14)
        Me.chkChTax1.TabIndex = 15
        Me.chkChTax1.Text = "Tax1 to:"
        '
        'chkChBR
        '
        Me.chkChBR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChBR.Location = New System.Drawing.Point(336, 46)
        Me.chkChBR.Name = "chkChBR"
        Me.chkChBR.Size = New System.Drawing.Size(94, 14)
        Me.chkChBR.TabIndex = 13
        Me.chkChBR.Text = "Bill Rate to:"
        '
        'chkChCR
        '
        Me.chkChCR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChCR.Location = New System.Drawing.Point(336, 18)
        Me.chkChCR.Name = "chkChCR"
        Me.chkChCR.Size = New System.Drawing.Size(94, 14)
        Me.chkChCR.TabIndex = 11
        Me.chkChCR.Text = "Cost Rate to:"
        '
        'chkChTax3
        '
        Me.chkChTax3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChTax3.Location = New System.Drawing.Point(336, 130)
        Me.chkChTax3.Name = "chkChTax3"
        Me.chkChTax3.Size = New System.Drawing.Size(94, 14)
        Me.chkChTax3.TabIndex = 19
        Me.chkChTax3.Text = "Tax3 to:"
        '
        'txtWUDPercentage
        '
        Me.txtWUDPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWUDPercentage.Enabled = False
        Me.txtWUDPercentage.Location = New System.Drawing.Point(162, 356)
        Me.txtWUDPercentage.MaxLength = 12
        Me.txtWUDPercentage.Name = "txtWUDPercentage"
        Me.txtWUDPercentage.Size = New System.Drawing.Size(70, 20)
        Me.txtWUDPercentage.TabIndex = 21
        Me.txtWUDPercentage.Text = "0"
        Me.txtWUDPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'chkChEG
        '
        Me.chkChEG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChEG.Location = New System.Drawing.Point(14, 78)
        Me.chkChEG.Name = "chkChEG"
        Me.chkChEG.Size = New System.Drawing.Size(118, 14)
        Me.chkChEG.TabIndex = 42
        Me.chkChEG.Text = "Emp Grp. to:"
        '
        'frmTimeEntryDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(730, 454)
        Me.Controls.Add(Me.pnlChange)
        Me.Controls.Add(Me.pnlPasteTEs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeEntryDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time Card"
        Me.pnlPasteTEs.ResumeLayout(False)
        Me.pnlPasteTEs.PerformLayout()
        CType(Me.cmbPasteEG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPasteEmpID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPasteProjID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChange.ResumeLayout(False)
        Me.pnlChange.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7_Fill_Panel.ResumeLayout(False)
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.cmbChProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChAC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlBillable.ResumeLayout(False)
        Me.pnlPost.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
