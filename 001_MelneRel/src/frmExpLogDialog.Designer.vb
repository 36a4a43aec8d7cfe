Partial Class frmExpLogDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmbELDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkELProj As System.Windows.Forms.CheckBox
    Friend WithEvents chkELEmpID As System.Windows.Forms.CheckBox
    Friend WithEvents chkELdate As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optBillableN As System.Windows.Forms.RadioButton
    Friend WithEvents chkSetBillable As System.Windows.Forms.CheckBox
    Friend WithEvents optBillableY As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optPaidY As System.Windows.Forms.RadioButton
    Friend WithEvents chkSetPaid As System.Windows.Forms.CheckBox
    Friend WithEvents optPaidN As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optReimbY As System.Windows.Forms.RadioButton
    Friend WithEvents optReimbN As System.Windows.Forms.RadioButton
    Friend WithEvents chkSetReimb As System.Windows.Forms.CheckBox
    Friend WithEvents cmdChOK As System.Windows.Forms.Button
    Friend WithEvents txtchgAmt As System.Windows.Forms.TextBox
    Friend WithEvents cmbChProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbChDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkChDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkChProjID As System.Windows.Forms.CheckBox
    Friend WithEvents chkChEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkChEC As System.Windows.Forms.CheckBox
    Friend WithEvents chkChChgAmt As System.Windows.Forms.CheckBox
    Friend WithEvents chkChChgDesc As System.Windows.Forms.CheckBox
    Friend WithEvents cmbChEmp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbChEC As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtchgDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmdChCancel As System.Windows.Forms.Button
    Friend WithEvents pnlPasteSpecial As System.Windows.Forms.Panel
    Friend WithEvents btnPasteClose As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents pnlChange As System.Windows.Forms.Panel
    Friend WithEvents cmdChhelp As System.Windows.Forms.Button
    Friend WithEvents cmbELEmpID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbELProjID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents ttELPanel As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBilledStatusY As System.Windows.Forms.RadioButton
    Friend WithEvents chkSetBilledStatus As System.Windows.Forms.CheckBox
    Friend WithEvents optBilledStatusN As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtIncrDay As System.Windows.Forms.TextBox
    Public WithEvents chkIncrTE As System.Windows.Forms.CheckBox
    Public WithEvents txtDecr As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents chkDecr As System.Windows.Forms.CheckBox
    Public WithEvents chkIgnoreDupes As System.Windows.Forms.CheckBox
    Public WithEvents cmbPasteEG As Infragistics.Win.UltraWinGrid.UltraCombo
    Public WithEvents chkPasteEG As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel7_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents txtMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents TBSpell As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Panel7_Fill_Panel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _Panel7_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Panel7_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Panel7_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chkChMemo As System.Windows.Forms.CheckBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents optFlag3Y As System.Windows.Forms.RadioButton
    Friend WithEvents optFlag3N As System.Windows.Forms.RadioButton
    Friend WithEvents chkFlag3 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents optFlag2Y As System.Windows.Forms.RadioButton
    Friend WithEvents optFlag2N As System.Windows.Forms.RadioButton
    Friend WithEvents chkFlag2 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents optFlag1Y As System.Windows.Forms.RadioButton
    Friend WithEvents optFlag1N As System.Windows.Forms.RadioButton
    Friend WithEvents chkFlag1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnits As System.Windows.Forms.TextBox
    Friend WithEvents txtMU As System.Windows.Forms.TextBox
    Friend WithEvents chkChMU As System.Windows.Forms.CheckBox
    Friend WithEvents chkChUnits As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents C1Spell1 As C1.Win.C1Spell.C1Spell
    Friend WithEvents Label26 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExpLogDialog))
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlPasteSpecial = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.chkIgnoreDupes = New System.Windows.Forms.CheckBox()
        Me.cmbPasteEG = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.chkPasteEG = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIncrDay = New System.Windows.Forms.TextBox()
        Me.chkIncrTE = New System.Windows.Forms.CheckBox()
        Me.txtDecr = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chkDecr = New System.Windows.Forms.CheckBox()
        Me.cmbELProjID = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbELEmpID = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.chkELProj = New System.Windows.Forms.CheckBox()
        Me.chkELEmpID = New System.Windows.Forms.CheckBox()
        Me.chkELdate = New System.Windows.Forms.CheckBox()
        Me.btnPasteClose = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.cmbELDate = New System.Windows.Forms.DateTimePicker()
        Me.pnlChange = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUnits = New System.Windows.Forms.TextBox()
        Me.txtMU = New System.Windows.Forms.TextBox()
        Me.chkChMU = New System.Windows.Forms.CheckBox()
        Me.chkChUnits = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optFlag3Y = New System.Windows.Forms.RadioButton()
        Me.optFlag3N = New System.Windows.Forms.RadioButton()
        Me.chkFlag3 = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optFlag2Y = New System.Windows.Forms.RadioButton()
        Me.optFlag2N = New System.Windows.Forms.RadioButton()
        Me.chkFlag2 = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optFlag1Y = New System.Windows.Forms.RadioButton()
        Me.optFlag1N = New System.Windows.Forms.RadioButton()
        Me.chkFlag1 = New System.Windows.Forms.CheckBox()
        Me.chkChMemo = New System.Windows.Forms.CheckBox()
        Me.Panel7_Fill_Panel = New System.Windows.Forms.Panel()
        Me.Panel7_Fill_Panel_Fill_Panel = New System.Windows.Forms.Panel()
        Me.txtMemo = New System.Windows.Forms.RichTextBox()
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.TBSpell = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optBilledStatusY = New System.Windows.Forms.RadioButton()
        Me.optBilledStatusN = New System.Windows.Forms.RadioButton()
        Me.chkSetBilledStatus = New System.Windows.Forms.CheckBox()
        Me.cmdChhelp = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optBillableN = New System.Windows.Forms.RadioButton()
        Me.optBillableY = New System.Windows.Forms.RadioButton()
        Me.chkSetBillable = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optPaidY = New System.Windows.Forms.RadioButton()
        Me.optPaidN = New System.Windows.Forms.RadioButton()
        Me.chkSetPaid = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optReimbY = New System.Windows.Forms.RadioButton()
        Me.optReimbN = New System.Windows.Forms.RadioButton()
        Me.chkSetReimb = New System.Windows.Forms.CheckBox()
        Me.cmdChOK = New System.Windows.Forms.Button()
        Me.txtchgAmt = New System.Windows.Forms.TextBox()
        Me.cmbChProj = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbChDate = New System.Windows.Forms.DateTimePicker()
        Me.chkChDate = New System.Windows.Forms.CheckBox()
        Me.chkChProjID = New System.Windows.Forms.CheckBox()
        Me.chkChEmp = New System.Windows.Forms.CheckBox()
        Me.chkChEC = New System.Windows.Forms.CheckBox()
        Me.chkChChgAmt = New System.Windows.Forms.CheckBox()
        Me.chkChChgDesc = New System.Windows.Forms.CheckBox()
        Me.cmbChEmp = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbChEC = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.txtchgDesc = New System.Windows.Forms.TextBox()
        Me.cmdChCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ttELPanel = New System.Windows.Forms.ToolTip(Me.components)
        Me.C1Spell1 = New C1.Win.C1Spell.C1Spell()
        Me.pnlPasteSpecial.SuspendLayout()
        CType(Me.cmbPasteEG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbELProjID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbELEmpID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChange.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7_Fill_Panel.SuspendLayout()
        Me.Panel7_Fill_Panel_Fill_Panel.SuspendLayout()
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.cmbChProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChEC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlPasteSpecial
        '
        Me.pnlPasteSpecial.Controls.Add(Me.Label24)
        Me.pnlPasteSpecial.Controls.Add(Me.Label26)
        Me.pnlPasteSpecial.Controls.Add(Me.chkIgnoreDupes)
        Me.pnlPasteSpecial.Controls.Add(Me.cmbPasteEG)
        Me.pnlPasteSpecial.Controls.Add(Me.chkPasteEG)
        Me.pnlPasteSpecial.Controls.Add(Me.Label1)
        Me.pnlPasteSpecial.Controls.Add(Me.txtIncrDay)
        Me.pnlPasteSpecial.Controls.Add(Me.chkIncrTE)
        Me.pnlPasteSpecial.Controls.Add(Me.txtDecr)
        Me.pnlPasteSpecial.Controls.Add(Me.Label25)
        Me.pnlPasteSpecial.Controls.Add(Me.chkDecr)
        Me.pnlPasteSpecial.Controls.Add(Me.cmbELProjID)
        Me.pnlPasteSpecial.Controls.Add(Me.cmbELEmpID)
        Me.pnlPasteSpecial.Controls.Add(Me.chkELProj)
        Me.pnlPasteSpecial.Controls.Add(Me.chkELEmpID)
        Me.pnlPasteSpecial.Controls.Add(Me.chkELdate)
        Me.pnlPasteSpecial.Controls.Add(Me.btnPasteClose)
        Me.pnlPasteSpecial.Controls.Add(Me.btnPaste)
        Me.pnlPasteSpecial.Controls.Add(Me.cmbELDate)
        Me.pnlPasteSpecial.Location = New System.Drawing.Point(0, 2)
        Me.pnlPasteSpecial.Name = "pnlPasteSpecial"
        Me.pnlPasteSpecial.Size = New System.Drawing.Size(404, 276)
        Me.pnlPasteSpecial.TabIndex = 1
        Me.pnlPasteSpecial.Visible = False
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(52, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(324, 2)
        Me.Label24.TabIndex = 24
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 14)
        Me.Label26.TabIndex = 25
        Me.Label26.Text = "Change:"
        '
        'chkIgnoreDupes
        '
        Me.chkIgnoreDupes.Checked = True
        Me.chkIgnoreDupes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreDupes.Location = New System.Drawing.Point(149, 133)
        Me.chkIgnoreDupes.Name = "chkIgnoreDupes"
        Me.chkIgnoreDupes.Size = New System.Drawing.Size(196, 16)
        Me.chkIgnoreDupes.TabIndex = 23
        Me.chkIgnoreDupes.Text = "Ignore Duplicate Entries in Group "
        '
        'cmbPasteEG
        '
        Me.cmbPasteEG.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPasteEG.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPasteEG.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbPasteEG.Location = New System.Drawing.Point(149, 109)
        Me.cmbPasteEG.Name = "cmbPasteEG"
        Me.cmbPasteEG.Size = New System.Drawing.Size(207, 20)
        Me.cmbPasteEG.TabIndex = 22
        Me.cmbPasteEG.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'chkPasteEG
        '
        Me.chkPasteEG.Location = New System.Drawing.Point(29, 113)
        Me.chkPasteEG.Name = "chkPasteEG"
        Me.chkPasteEG.Size = New System.Drawing.Size(126, 14)
        Me.chkPasteEG.TabIndex = 21
        Me.chkPasteEG.Text = "Employee Group:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(314, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "day(s)"
        '
        'txtIncrDay
        '
        Me.txtIncrDay.Location = New System.Drawing.Point(236, 160)
        Me.txtIncrDay.MaxLength = 3
        Me.txtIncrDay.Name = "txtIncrDay"
        Me.txtIncrDay.Size = New System.Drawing.Size(72, 20)
        Me.txtIncrDay.TabIndex = 16
        '
        'chkIncrTE
        '
        Me.chkIncrTE.Location = New System.Drawing.Point(29, 161)
        Me.chkIncrTE.Name = "chkIncrTE"
        Me.chkIncrTE.Size = New System.Drawing.Size(193, 16)
        Me.chkIncrTE.TabIndex = 15
        Me.chkIncrTE.Text = "Increment Expense entry date by"
        '
        'txtDecr
        '
        Me.txtDecr.Location = New System.Drawing.Point(236, 182)
        Me.txtDecr.MaxLength = 3
        Me.txtDecr.Name = "txtDecr"
        Me.txtDecr.Size = New System.Drawing.Size(72, 20)
        Me.txtDecr.TabIndex = 18
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(314, 184)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 16)
        Me.Label25.TabIndex = 19
        Me.Label25.Text = "day(s)"
        '
        'chkDecr
        '
        Me.chkDecr.Location = New System.Drawing.Point(29, 186)
        Me.chkDecr.Name = "chkDecr"
        Me.chkDecr.Size = New System.Drawing.Size(195, 16)
        Me.chkDecr.TabIndex = 17
        Me.chkDecr.Text = "Decrement Expense entry date by"
        '
        'cmbELProjID
        '
        Me.cmbELProjID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbELProjID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbELProjID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbELProjID.Location = New System.Drawing.Point(150, 60)
        Me.cmbELProjID.Name = "cmbELProjID"
        Me.cmbELProjID.Size = New System.Drawing.Size(206, 20)
        Me.cmbELProjID.TabIndex = 5
        Me.cmbELProjID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cmbELEmpID
        '
        Me.cmbELEmpID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbELEmpID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbELEmpID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbELEmpID.Location = New System.Drawing.Point(150, 84)
        Me.cmbELEmpID.Name = "cmbELEmpID"
        Me.cmbELEmpID.Size = New System.Drawing.Size(206, 20)
        Me.cmbELEmpID.TabIndex = 3
        Me.cmbELEmpID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'chkELProj
        '
        Me.chkELProj.BackColor = System.Drawing.Color.Transparent
        Me.chkELProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkELProj.ForeColor = System.Drawing.Color.Black
        Me.chkELProj.Location = New System.Drawing.Point(29, 60)
        Me.chkELProj.Name = "chkELProj"
        Me.chkELProj.Size = New System.Drawing.Size(117, 19)
        Me.chkELProj.TabIndex = 4
        Me.chkELProj.Text = "Project ID:"
        Me.chkELProj.UseVisualStyleBackColor = False
        '
        'chkELEmpID
        '
        Me.chkELEmpID.BackColor = System.Drawing.Color.Transparent
        Me.chkELEmpID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkELEmpID.ForeColor = System.Drawing.Color.Black
        Me.chkELEmpID.Location = New System.Drawing.Point(29, 84)
        Me.chkELEmpID.Name = "chkELEmpID"
        Me.chkELEmpID.Size = New System.Drawing.Size(117, 19)
        Me.chkELEmpID.TabIndex = 2
        Me.chkELEmpID.Text = "Employee ID:"
        Me.chkELEmpID.UseVisualStyleBackColor = False
        '
        'chkELdate
        '
        Me.chkELdate.BackColor = System.Drawing.Color.Transparent
        Me.chkELdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkELdate.ForeColor = System.Drawing.Color.Black
        Me.chkELdate.Location = New System.Drawing.Point(29, 36)
        Me.chkELdate.Name = "chkELdate"
        Me.chkELdate.Size = New System.Drawing.Size(117, 20)
        Me.chkELdate.TabIndex = 0
        Me.chkELdate.Text = "Date:"
        Me.chkELdate.UseVisualStyleBackColor = False
        '
        'btnPasteClose
        '
        Me.btnPasteClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPasteClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPasteClose.ForeColor = System.Drawing.Color.Black
        Me.btnPasteClose.Image = CType(resources.GetObject("btnPasteClose.Image"), System.Drawing.Image)
        Me.btnPasteClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPasteClose.Location = New System.Drawing.Point(302, 218)
        Me.btnPasteClose.Name = "btnPasteClose"
        Me.btnPasteClose.Size = New System.Drawing.Size(48, 46)
        Me.btnPasteClose.TabIndex = 8
        Me.btnPasteClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttELPanel.SetToolTip(Me.btnPasteClose, "Cancel")
        '
        'btnPaste
        '
        Me.btnPaste.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPaste.ForeColor = System.Drawing.Color.Black
        Me.btnPaste.Image = CType(resources.GetObject("btnPaste.Image"), System.Drawing.Image)
        Me.btnPaste.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPaste.Location = New System.Drawing.Point(248, 218)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(48, 46)
        Me.btnPaste.TabIndex = 7
        Me.btnPaste.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttELPanel.SetToolTip(Me.btnPaste, "Paste Entries")
        '
        'cmbELDate
        '
        Me.cmbELDate.CustomFormat = "MM/dd/yyyy"
        Me.cmbELDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cmbELDate.Location = New System.Drawing.Point(150, 36)
        Me.cmbELDate.Name = "cmbELDate"
        Me.cmbELDate.Size = New System.Drawing.Size(206, 20)
        Me.cmbELDate.TabIndex = 1
        '
        'pnlChange
        '
        Me.pnlChange.Controls.Add(Me.Label2)
        Me.pnlChange.Controls.Add(Me.txtUnits)
        Me.pnlChange.Controls.Add(Me.txtMU)
        Me.pnlChange.Controls.Add(Me.chkChMU)
        Me.pnlChange.Controls.Add(Me.chkChUnits)
        Me.pnlChange.Controls.Add(Me.Panel7)
        Me.pnlChange.Controls.Add(Me.Panel6)
        Me.pnlChange.Controls.Add(Me.Panel5)
        Me.pnlChange.Controls.Add(Me.chkChMemo)
        Me.pnlChange.Controls.Add(Me.Panel7_Fill_Panel)
        Me.pnlChange.Controls.Add(Me.Panel1)
        Me.pnlChange.Controls.Add(Me.cmdChhelp)
        Me.pnlChange.Controls.Add(Me.Panel3)
        Me.pnlChange.Controls.Add(Me.Panel2)
        Me.pnlChange.Controls.Add(Me.Panel4)
        Me.pnlChange.Controls.Add(Me.cmdChOK)
        Me.pnlChange.Controls.Add(Me.txtchgAmt)
        Me.pnlChange.Controls.Add(Me.cmbChProj)
        Me.pnlChange.Controls.Add(Me.cmbChDate)
        Me.pnlChange.Controls.Add(Me.chkChDate)
        Me.pnlChange.Controls.Add(Me.chkChProjID)
        Me.pnlChange.Controls.Add(Me.chkChEmp)
        Me.pnlChange.Controls.Add(Me.chkChEC)
        Me.pnlChange.Controls.Add(Me.chkChChgAmt)
        Me.pnlChange.Controls.Add(Me.chkChChgDesc)
        Me.pnlChange.Controls.Add(Me.cmbChEmp)
        Me.pnlChange.Controls.Add(Me.cmbChEC)
        Me.pnlChange.Controls.Add(Me.txtchgDesc)
        Me.pnlChange.Controls.Add(Me.cmdChCancel)
        Me.pnlChange.Controls.Add(Me.GroupBox1)
        Me.pnlChange.Location = New System.Drawing.Point(0, 2)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.Size = New System.Drawing.Size(659, 463)
        Me.pnlChange.TabIndex = 0
        Me.pnlChange.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 411)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(382, 44)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "The values entered will be assigned to selected rows. Only checked items will be " & _
            "modified."
        '
        'txtUnits
        '
        Me.txtUnits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUnits.Location = New System.Drawing.Point(192, 186)
        Me.txtUnits.Name = "txtUnits"
        Me.txtUnits.Size = New System.Drawing.Size(248, 20)
        Me.txtUnits.TabIndex = 27
        '
        'txtMU
        '
        Me.txtMU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMU.Location = New System.Drawing.Point(192, 214)
        Me.txtMU.Name = "txtMU"
        Me.txtMU.Size = New System.Drawing.Size(248, 20)
        Me.txtMU.TabIndex = 29
        '
        'chkChMU
        '
        Me.chkChMU.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChMU.Location = New System.Drawing.Point(10, 216)
        Me.chkChMU.Name = "chkChMU"
        Me.chkChMU.Size = New System.Drawing.Size(94, 14)
        Me.chkChMU.TabIndex = 28
        Me.chkChMU.Text = "MU% to:"
        '
        'chkChUnits
        '
        Me.chkChUnits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChUnits.Location = New System.Drawing.Point(10, 186)
        Me.chkChUnits.Name = "chkChUnits"
        Me.chkChUnits.Size = New System.Drawing.Size(94, 14)
        Me.chkChUnits.TabIndex = 26
        Me.chkChUnits.Text = "Units to:"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optFlag3Y)
        Me.Panel7.Controls.Add(Me.optFlag3N)
        Me.Panel7.Controls.Add(Me.chkFlag3)
        Me.Panel7.Location = New System.Drawing.Point(446, 260)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(213, 43)
        Me.Panel7.TabIndex = 25
        Me.Panel7.TabStop = True
        '
        'optFlag3Y
        '
        Me.optFlag3Y.Enabled = False
        Me.optFlag3Y.Location = New System.Drawing.Point(86, 23)
        Me.optFlag3Y.Name = "optFlag3Y"
        Me.optFlag3Y.Size = New System.Drawing.Size(48, 16)
        Me.optFlag3Y.TabIndex = 1
        Me.optFlag3Y.Text = "True"
        '
        'optFlag3N
        '
        Me.optFlag3N.Enabled = False
        Me.optFlag3N.Location = New System.Drawing.Point(137, 23)
        Me.optFlag3N.Name = "optFlag3N"
        Me.optFlag3N.Size = New System.Drawing.Size(52, 16)
        Me.optFlag3N.TabIndex = 2
        Me.optFlag3N.Text = "False"
        '
        'chkFlag3
        '
        Me.chkFlag3.Location = New System.Drawing.Point(29, 3)
        Me.chkFlag3.Name = "chkFlag3"
        Me.chkFlag3.Size = New System.Drawing.Size(172, 18)
        Me.chkFlag3.TabIndex = 0
        Me.chkFlag3.TabStop = False
        Me.chkFlag3.Text = "Change Flag3 to:"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optFlag2Y)
        Me.Panel6.Controls.Add(Me.optFlag2N)
        Me.Panel6.Controls.Add(Me.chkFlag2)
        Me.Panel6.Location = New System.Drawing.Point(446, 215)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(213, 43)
        Me.Panel6.TabIndex = 24
        Me.Panel6.TabStop = True
        '
        'optFlag2Y
        '
        Me.optFlag2Y.Enabled = False
        Me.optFlag2Y.Location = New System.Drawing.Point(86, 23)
        Me.optFlag2Y.Name = "optFlag2Y"
        Me.optFlag2Y.Size = New System.Drawing.Size(48, 16)
        Me.optFlag2Y.TabIndex = 1
        Me.optFlag2Y.Text = "True"
        '
        'optFlag2N
        '
        Me.optFlag2N.Enabled = False
        Me.optFlag2N.Location = New System.Drawing.Point(137, 23)
        Me.optFlag2N.Name = "optFlag2N"
        Me.optFlag2N.Size = New System.Drawing.Size(52, 16)
        Me.optFlag2N.TabIndex = 2
        Me.optFlag2N.Text = "False"
        '
        'chkFlag2
        '
        Me.chkFlag2.Location = New System.Drawing.Point(29, 3)
        Me.chkFlag2.Name = "chkFlag2"
        Me.chkFlag2.Size = New System.Drawing.Size(172, 18)
        Me.chkFlag2.TabIndex = 0
        Me.chkFlag2.TabStop = False
        Me.chkFlag2.Text = "Change Flag2 to:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optFlag1Y)
        Me.Panel5.Controls.Add(Me.optFlag1N)
        Me.Panel5.Controls.Add(Me.chkFlag1)
        Me.Panel5.Location = New System.Drawing.Point(446, 172)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(213, 43)
        Me.Panel5.TabIndex = 23
        Me.Panel5.TabStop = True
        '
        'optFlag1Y
        '
        Me.optFlag1Y.Enabled = False
        Me.optFlag1Y.Location = New System.Drawing.Point(86, 23)
        Me.optFlag1Y.Name = "optFlag1Y"
        Me.optFlag1Y.Size = New System.Drawing.Size(48, 16)
        Me.optFlag1Y.TabIndex = 1
        Me.optFlag1Y.Text = "True"
        '
        'optFlag1N
        '
        Me.optFlag1N.Enabled = False
        Me.optFlag1N.Location = New System.Drawing.Point(137, 23)
        Me.optFlag1N.Name = "optFlag1N"
        Me.optFlag1N.Size = New System.Drawing.Size(52, 16)
        Me.optFlag1N.TabIndex = 2
        Me.optFlag1N.Text = "False"
        '
        'chkFlag1
        '
        Me.chkFlag1.Location = New System.Drawing.Point(29, 3)
        Me.chkFlag1.Name = "chkFlag1"
        Me.chkFlag1.Size = New System.Drawing.Size(172, 18)
        Me.chkFlag1.TabIndex = 0
        Me.chkFlag1.TabStop = False
        Me.chkFlag1.Text = "Change Flag1 to:"
        '
        'chkChMemo
        '
        Me.chkChMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChMemo.Location = New System.Drawing.Point(10, 246)
        Me.chkChMemo.Name = "chkChMemo"
        Me.chkChMemo.Size = New System.Drawing.Size(122, 14)
        Me.chkChMemo.TabIndex = 22
        Me.chkChMemo.Text = "Change Memo to:"
        '
        'Panel7_Fill_Panel
        '
        Me.Panel7_Fill_Panel.Controls.Add(Me.Panel7_Fill_Panel_Fill_Panel)
        Me.Panel7_Fill_Panel.Controls.Add(Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.Panel7_Fill_Panel.Controls.Add(Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.Panel7_Fill_Panel.Controls.Add(Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.Panel7_Fill_Panel.Controls.Add(Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.Panel7_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel7_Fill_Panel.Location = New System.Drawing.Point(10, 263)
        Me.Panel7_Fill_Panel.Name = "Panel7_Fill_Panel"
        Me.Panel7_Fill_Panel.Size = New System.Drawing.Size(430, 134)
        Me.Panel7_Fill_Panel.TabIndex = 20
        '
        'Panel7_Fill_Panel_Fill_Panel
        '
        Me.Panel7_Fill_Panel_Fill_Panel.Controls.Add(Me.txtMemo)
        Me.Panel7_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel7_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 73)
        Me.Panel7_Fill_Panel_Fill_Panel.Name = "Panel7_Fill_Panel_Fill_Panel"
        Me.Panel7_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(430, 61)
        Me.Panel7_Fill_Panel_Fill_Panel.TabIndex = 0
        '
        'txtMemo
        '
        Me.txtMemo.AcceptsTab = True
        Me.txtMemo.AutoWordSelection = True
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.DetectUrls = False
        Me.txtMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMemo.Location = New System.Drawing.Point(0, 0)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(430, 61)
        Me.txtMemo.TabIndex = 22
        Me.txtMemo.Text = ""
        '
        '_Panel7_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 73)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_Panel7_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 61)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        '
        'TBSpell
        '
        Me.TBSpell.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me.TBSpell.DesignerFlags = 1
        Me.TBSpell.DockWithinContainer = Me.Panel7_Fill_Panel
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
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfGripper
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
        '_Panel7_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(430, 73)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_Panel7_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 61)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        '
        '_Panel7_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_Panel7_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(430, 73)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        '
        '_Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Optimized
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 134)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(430, 0)
        Me._Panel7_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optBilledStatusY)
        Me.Panel1.Controls.Add(Me.optBilledStatusN)
        Me.Panel1.Controls.Add(Me.chkSetBilledStatus)
        Me.Panel1.Location = New System.Drawing.Point(446, 129)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(213, 43)
        Me.Panel1.TabIndex = 19
        Me.Panel1.TabStop = True
        '
        'optBilledStatusY
        '
        Me.optBilledStatusY.Enabled = False
        Me.optBilledStatusY.Location = New System.Drawing.Point(86, 23)
        Me.optBilledStatusY.Name = "optBilledStatusY"
        Me.optBilledStatusY.Size = New System.Drawing.Size(48, 16)
        Me.optBilledStatusY.TabIndex = 1
        Me.optBilledStatusY.Text = "True"
        '
        'optBilledStatusN
        '
        Me.optBilledStatusN.Enabled = False
        Me.optBilledStatusN.Location = New System.Drawing.Point(137, 23)
        Me.optBilledStatusN.Name = "optBilledStatusN"
        Me.optBilledStatusN.Size = New System.Drawing.Size(52, 16)
        Me.optBilledStatusN.TabIndex = 2
        Me.optBilledStatusN.Text = "False"
        '
        'chkSetBilledStatus
        '
        Me.chkSetBilledStatus.Location = New System.Drawing.Point(29, 3)
        Me.chkSetBilledStatus.Name = "chkSetBilledStatus"
        Me.chkSetBilledStatus.Size = New System.Drawing.Size(172, 18)
        Me.chkSetBilledStatus.TabIndex = 0
        Me.chkSetBilledStatus.TabStop = False
        Me.chkSetBilledStatus.Text = "Set Billed Status Flag to:"
        '
        'cmdChhelp
        '
        Me.cmdChhelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChhelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChhelp.Image = CType(resources.GetObject("cmdChhelp.Image"), System.Drawing.Image)
        Me.cmdChhelp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdChhelp.Location = New System.Drawing.Point(501, 407)
        Me.cmdChhelp.Name = "cmdChhelp"
        Me.cmdChhelp.Size = New System.Drawing.Size(48, 46)
        Me.cmdChhelp.TabIndex = 15
        Me.cmdChhelp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttELPanel.SetToolTip(Me.cmdChhelp, "Get Instant Help")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optBillableN)
        Me.Panel3.Controls.Add(Me.optBillableY)
        Me.Panel3.Controls.Add(Me.chkSetBillable)
        Me.Panel3.Location = New System.Drawing.Point(446, 86)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(213, 43)
        Me.Panel3.TabIndex = 0
        Me.Panel3.TabStop = True
        '
        'optBillableN
        '
        Me.optBillableN.Enabled = False
        Me.optBillableN.Location = New System.Drawing.Point(137, 23)
        Me.optBillableN.Name = "optBillableN"
        Me.optBillableN.Size = New System.Drawing.Size(52, 16)
        Me.optBillableN.TabIndex = 2
        Me.optBillableN.Text = "False"
        '
        'optBillableY
        '
        Me.optBillableY.Enabled = False
        Me.optBillableY.Location = New System.Drawing.Point(86, 23)
        Me.optBillableY.Name = "optBillableY"
        Me.optBillableY.Size = New System.Drawing.Size(48, 16)
        Me.optBillableY.TabIndex = 1
        Me.optBillableY.Text = "True"
        '
        'chkSetBillable
        '
        Me.chkSetBillable.Location = New System.Drawing.Point(29, 5)
        Me.chkSetBillable.Name = "chkSetBillable"
        Me.chkSetBillable.Size = New System.Drawing.Size(172, 18)
        Me.chkSetBillable.TabIndex = 0
        Me.chkSetBillable.TabStop = False
        Me.chkSetBillable.Text = "Set Billable Flag to:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optPaidY)
        Me.Panel2.Controls.Add(Me.optPaidN)
        Me.Panel2.Controls.Add(Me.chkSetPaid)
        Me.Panel2.Location = New System.Drawing.Point(446, 43)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(213, 43)
        Me.Panel2.TabIndex = 2
        Me.Panel2.TabStop = True
        '
        'optPaidY
        '
        Me.optPaidY.Enabled = False
        Me.optPaidY.Location = New System.Drawing.Point(86, 23)
        Me.optPaidY.Name = "optPaidY"
        Me.optPaidY.Size = New System.Drawing.Size(48, 16)
        Me.optPaidY.TabIndex = 1
        Me.optPaidY.Text = "True"
        '
        'optPaidN
        '
        Me.optPaidN.Enabled = False
        Me.optPaidN.Location = New System.Drawing.Point(137, 23)
        Me.optPaidN.Name = "optPaidN"
        Me.optPaidN.Size = New System.Drawing.Size(52, 16)
        Me.optPaidN.TabIndex = 2
        Me.optPaidN.Text = "False"
        '
        'chkSetPaid
        '
        Me.chkSetPaid.Location = New System.Drawing.Point(29, 5)
        Me.chkSetPaid.Name = "chkSetPaid"
        Me.chkSetPaid.Size = New System.Drawing.Size(172, 18)
        Me.chkSetPaid.TabIndex = 0
        Me.chkSetPaid.TabStop = False
        Me.chkSetPaid.Text = "Set Paid Flag to:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optReimbY)
        Me.Panel4.Controls.Add(Me.optReimbN)
        Me.Panel4.Controls.Add(Me.chkSetReimb)
        Me.Panel4.Location = New System.Drawing.Point(446, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(213, 43)
        Me.Panel4.TabIndex = 1
        Me.Panel4.TabStop = True
        '
        'optReimbY
        '
        Me.optReimbY.Enabled = False
        Me.optReimbY.Location = New System.Drawing.Point(86, 24)
        Me.optReimbY.Name = "optReimbY"
        Me.optReimbY.Size = New System.Drawing.Size(48, 16)
        Me.optReimbY.TabIndex = 1
        Me.optReimbY.Text = "True"
        '
        'optReimbN
        '
        Me.optReimbN.Enabled = False
        Me.optReimbN.Location = New System.Drawing.Point(137, 24)
        Me.optReimbN.Name = "optReimbN"
        Me.optReimbN.Size = New System.Drawing.Size(52, 16)
        Me.optReimbN.TabIndex = 2
        Me.optReimbN.Text = "False"
        '
        'chkSetReimb
        '
        Me.chkSetReimb.Location = New System.Drawing.Point(29, 7)
        Me.chkSetReimb.Name = "chkSetReimb"
        Me.chkSetReimb.Size = New System.Drawing.Size(172, 18)
        Me.chkSetReimb.TabIndex = 0
        Me.chkSetReimb.TabStop = False
        Me.chkSetReimb.Text = "Set Reimb Flag to:"
        '
        'cmdChOK
        '
        Me.cmdChOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChOK.Image = CType(resources.GetObject("cmdChOK.Image"), System.Drawing.Image)
        Me.cmdChOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdChOK.Location = New System.Drawing.Point(551, 407)
        Me.cmdChOK.Name = "cmdChOK"
        Me.cmdChOK.Size = New System.Drawing.Size(48, 46)
        Me.cmdChOK.TabIndex = 16
        Me.cmdChOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttELPanel.SetToolTip(Me.cmdChOK, "Apply Changes")
        '
        'txtchgAmt
        '
        Me.txtchgAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtchgAmt.Location = New System.Drawing.Point(192, 128)
        Me.txtchgAmt.MaxLength = 15
        Me.txtchgAmt.Name = "txtchgAmt"
        Me.txtchgAmt.Size = New System.Drawing.Size(248, 20)
        Me.txtchgAmt.TabIndex = 12
        '
        'cmbChProj
        '
        Me.cmbChProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbChProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChProj.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChProj.Location = New System.Drawing.Point(192, 39)
        Me.cmbChProj.Name = "cmbChProj"
        Me.cmbChProj.Size = New System.Drawing.Size(248, 20)
        Me.cmbChProj.TabIndex = 6
        Me.cmbChProj.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cmbChDate
        '
        Me.cmbChDate.CustomFormat = "MM/dd/yyyy"
        Me.cmbChDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cmbChDate.Location = New System.Drawing.Point(192, 8)
        Me.cmbChDate.Name = "cmbChDate"
        Me.cmbChDate.Size = New System.Drawing.Size(248, 20)
        Me.cmbChDate.TabIndex = 4
        '
        'chkChDate
        '
        Me.chkChDate.Location = New System.Drawing.Point(10, 8)
        Me.chkChDate.Name = "chkChDate"
        Me.chkChDate.Size = New System.Drawing.Size(172, 20)
        Me.chkChDate.TabIndex = 3
        Me.chkChDate.TabStop = False
        Me.chkChDate.Text = "Change Date to:"
        '
        'chkChProjID
        '
        Me.chkChProjID.Location = New System.Drawing.Point(10, 38)
        Me.chkChProjID.Name = "chkChProjID"
        Me.chkChProjID.Size = New System.Drawing.Size(172, 20)
        Me.chkChProjID.TabIndex = 5
        Me.chkChProjID.TabStop = False
        Me.chkChProjID.Text = "Change Project ID to:"
        '
        'chkChEmp
        '
        Me.chkChEmp.Location = New System.Drawing.Point(10, 68)
        Me.chkChEmp.Name = "chkChEmp"
        Me.chkChEmp.Size = New System.Drawing.Size(172, 20)
        Me.chkChEmp.TabIndex = 7
        Me.chkChEmp.TabStop = False
        Me.chkChEmp.Text = "Change Emp ID to:"
        '
        'chkChEC
        '
        Me.chkChEC.Location = New System.Drawing.Point(10, 98)
        Me.chkChEC.Name = "chkChEC"
        Me.chkChEC.Size = New System.Drawing.Size(172, 20)
        Me.chkChEC.TabIndex = 9
        Me.chkChEC.TabStop = False
        Me.chkChEC.Text = "Change Exp ID to:"
        '
        'chkChChgAmt
        '
        Me.chkChChgAmt.Location = New System.Drawing.Point(10, 128)
        Me.chkChChgAmt.Name = "chkChChgAmt"
        Me.chkChChgAmt.Size = New System.Drawing.Size(172, 20)
        Me.chkChChgAmt.TabIndex = 11
        Me.chkChChgAmt.TabStop = False
        Me.chkChChgAmt.Text = "Change Cost Amt to:"
        '
        'chkChChgDesc
        '
        Me.chkChChgDesc.Location = New System.Drawing.Point(10, 158)
        Me.chkChChgDesc.Name = "chkChChgDesc"
        Me.chkChChgDesc.Size = New System.Drawing.Size(172, 20)
        Me.chkChChgDesc.TabIndex = 13
        Me.chkChChgDesc.TabStop = False
        Me.chkChChgDesc.Text = "Change Desc to:"
        '
        'cmbChEmp
        '
        Me.cmbChEmp.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbChEmp.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChEmp.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChEmp.Location = New System.Drawing.Point(192, 69)
        Me.cmbChEmp.Name = "cmbChEmp"
        Me.cmbChEmp.Size = New System.Drawing.Size(248, 20)
        Me.cmbChEmp.TabIndex = 8
        Me.cmbChEmp.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cmbChEC
        '
        Me.cmbChEC.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbChEC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbChEC.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbChEC.Location = New System.Drawing.Point(192, 99)
        Me.cmbChEC.Name = "cmbChEC"
        Me.cmbChEC.Size = New System.Drawing.Size(248, 20)
        Me.cmbChEC.TabIndex = 10
        Me.cmbChEC.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtchgDesc
        '
        Me.txtchgDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtchgDesc.Location = New System.Drawing.Point(192, 158)
        Me.txtchgDesc.Name = "txtchgDesc"
        Me.txtchgDesc.Size = New System.Drawing.Size(248, 20)
        Me.txtchgDesc.TabIndex = 14
        '
        'cmdChCancel
        '
        Me.cmdChCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChCancel.Image = CType(resources.GetObject("cmdChCancel.Image"), System.Drawing.Image)
        Me.cmdChCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdChCancel.Location = New System.Drawing.Point(603, 407)
        Me.cmdChCancel.Name = "cmdChCancel"
        Me.cmdChCancel.Size = New System.Drawing.Size(48, 46)
        Me.cmdChCancel.TabIndex = 17
        Me.cmdChCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ttELPanel.SetToolTip(Me.cmdChCancel, "Cancel")
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(3, 395)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(653, 63)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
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
        'frmExpLogDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(659, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlPasteSpecial)
        Me.Controls.Add(Me.pnlChange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmExpLogDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change"
        Me.pnlPasteSpecial.ResumeLayout(False)
        Me.pnlPasteSpecial.PerformLayout()
        CType(Me.cmbPasteEG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbELProjID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbELEmpID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChange.ResumeLayout(False)
        Me.pnlChange.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7_Fill_Panel.ResumeLayout(False)
        Me.Panel7_Fill_Panel_Fill_Panel.ResumeLayout(False)
        CType(Me.TBSpell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.cmbChProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChEC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
