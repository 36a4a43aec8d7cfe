Partial Public Class frmProjectChg
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkProjMang As System.Windows.Forms.CheckBox
    Friend WithEvents chkOther1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkOther2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtContAmt As System.Windows.Forms.TextBox
    Friend WithEvents cmbContType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProjStatus As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbFeeSchd As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbExpFeeSchd As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbBudget As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmpID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClientID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbRecrFreq As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtMST As System.Windows.Forms.TextBox
    Friend WithEvents txtMET As System.Windows.Forms.TextBox
    Friend WithEvents txtRecrAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtPerComp As System.Windows.Forms.TextBox
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdDrpDwnShow As System.Windows.Forms.Button
    Friend WithEvents txtDrpDwn As System.Windows.Forms.TextBox
    Friend WithEvents grdProjDrpDown As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkUnPostEl As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPG As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents optProjects As System.Windows.Forms.RadioButton
    Friend WithEvents optPG As System.Windows.Forms.RadioButton
    Friend WithEvents ttProjChange As System.Windows.Forms.ToolTip
    Friend WithEvents chkAutoApproveTE As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoApproveEL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kApply1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim kApply As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kSelectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim kSelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Dim kClearAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim kClearAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.txtName = New System.Windows.Forms.TextBox
        Me.chkName = New System.Windows.Forms.CheckBox
        Me.ProjectDueDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.ChkDue = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkMemo = New System.Windows.Forms.CheckBox
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmProjectChg_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmProjectChg_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmProjectChg_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmProjectChg_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmProjectChg_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.optTop = New System.Windows.Forms.RadioButton
        Me.optBottom = New System.Windows.Forms.RadioButton
        Me.optOverwrite = New System.Windows.Forms.RadioButton
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me.cmbCliConID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkContact = New System.Windows.Forms.CheckBox
        Me.cmnuEdit = New System.Windows.Forms.ContextMenu
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.mnuRedo = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.chkProjMang = New System.Windows.Forms.CheckBox
        Me.chkOther1 = New System.Windows.Forms.CheckBox
        Me.chkOther2 = New System.Windows.Forms.CheckBox
        Me.txtContAmt = New System.Windows.Forms.TextBox
        Me.cmbContType = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProjStatus = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFeeSchd = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbExpFeeSchd = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbBudget = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmpID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClientID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbRecrFreq = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtMST = New System.Windows.Forms.TextBox
        Me.txtMET = New System.Windows.Forms.TextBox
        Me.txtRecrAmt = New System.Windows.Forms.TextBox
        Me.txtPerComp = New System.Windows.Forms.TextBox
        Me.txtOther1 = New System.Windows.Forms.TextBox
        Me.txtOther2 = New System.Windows.Forms.TextBox
        Me.cmdDrpDwnShow = New System.Windows.Forms.Button
        Me.txtDrpDwn = New System.Windows.Forms.TextBox
        Me.grdProjDrpDown = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.chkUnPostEl = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbPG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.optProjects = New System.Windows.Forms.RadioButton
        Me.optPG = New System.Windows.Forms.RadioButton
        Me.ttProjChange = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAutoApproveTE = New System.Windows.Forms.CheckBox
        Me.chkAutoApproveEL = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.f_daProject = New System.Data.OleDb.OleDbDataAdapter
        Me.objProjSelCmd = New System.Data.OleDb.OleDbCommand
        Me.objProjUpdCmd = New System.Data.OleDb.OleDbCommand
        Me.cboCurrency = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboTerms = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkCurrency = New System.Windows.Forms.CheckBox
        Me.chkTerm = New System.Windows.Forms.CheckBox
        Me.TBProjChange = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkContAmt = New System.Windows.Forms.CheckBox
        Me.chkConType = New System.Windows.Forms.CheckBox
        Me.chkProjStatus = New System.Windows.Forms.CheckBox
        Me.chkFeeSchd = New System.Windows.Forms.CheckBox
        Me.chkExpFeeSchd = New System.Windows.Forms.CheckBox
        Me.chkBudID = New System.Windows.Forms.CheckBox
        Me.chkSkipTE = New System.Windows.Forms.CheckBox
        Me.chkSkipEL = New System.Windows.Forms.CheckBox
        Me.chkLockContAmt = New System.Windows.Forms.CheckBox
        Me.chkUseActRates = New System.Windows.Forms.CheckBox
        Me.chkUseBudEmp = New System.Windows.Forms.CheckBox
        Me.chkBudAct = New System.Windows.Forms.CheckBox
        Me.chkBudExp = New System.Windows.Forms.CheckBox
        Me.chkJointInv = New System.Windows.Forms.CheckBox
        Me.chkInvoiceEmail = New System.Windows.Forms.CheckBox
        Me.chkMST = New System.Windows.Forms.CheckBox
        Me.chkMET = New System.Windows.Forms.CheckBox
        Me.chkRecrrAmt = New System.Windows.Forms.CheckBox
        Me.chkRecrrFreq = New System.Windows.Forms.CheckBox
        Me.chkExstPerComp = New System.Windows.Forms.CheckBox
        Me.chkClientId = New System.Windows.Forms.CheckBox
        Me.GroupBox7.SuspendLayout()
        Me.frmProjectChg_Fill_Panel.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(144, 8)
        Me.txtName.Size = New System.Drawing.Size(150, 20)
        Me.txtName.Name = "txtName"
        '
        'chkName
        '
        Me.chkName.Location = New System.Drawing.Point(8, 8)
        Me.chkName.Size = New System.Drawing.Size(130, 20)
        Me.chkName.Name = "chkName"
        Me.chkName.Text = "Name"
        '
        'ProjectDueDate
        '
        Me.ProjectDueDate.Location = New System.Drawing.Point(8, 34)
        Me.ProjectDueDate.Size = New System.Drawing.Size(110, 21)
        Me.ProjectDueDate.Name = "ProjectDueDate"
        '
        'ChkDue
        '
        Me.ChkDue.Location = New System.Drawing.Point(8, 61)
        Me.ChkDue.Size = New System.Drawing.Size(130, 20)
        Me.ChkDue.Name = "ChkDue"
        Me.ChkDue.Text = "Chk Due"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkMemo)
        Me.GroupBox7.Controls.Add(Me.optTop)
        Me.GroupBox7.Controls.Add(Me.optBottom)
        Me.GroupBox7.Controls.Add(Me.optOverwrite)
        Me.GroupBox7.Controls.Add(Me.txtMemo)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox7.Size = New System.Drawing.Size(466, 176)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Text = "Memo"
        '
        'chkMemo
        '
        Me.chkMemo.Location = New System.Drawing.Point(8, 8)
        Me.chkMemo.Size = New System.Drawing.Size(130, 20)
        Me.chkMemo.Name = "chkMemo"
        Me.chkMemo.Text = "Memo"
        '
        'frmProjectChg_Fill_Panel
        '
        Me.frmProjectChg_Fill_Panel.Controls.Add(Me.TBProjChange)
        Me.frmProjectChg_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmProjectChg_Fill_Panel.Name = "frmProjectChg_Fill_Panel"
        '
        '_frmProjectChg_Toolbars_Dock_Area_Left
        '
        Me._frmProjectChg_Toolbars_Dock_Area_Left.Name = "_frmProjectChg_Toolbars_Dock_Area_Left"
        Me._frmProjectChg_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmProjectChg_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmProjectChg_Toolbars_Dock_Area_Right
        '
        Me._frmProjectChg_Toolbars_Dock_Area_Right.Name = "_frmProjectChg_Toolbars_Dock_Area_Right"
        Me._frmProjectChg_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmProjectChg_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmProjectChg_Toolbars_Dock_Area_Top
        '
        Me._frmProjectChg_Toolbars_Dock_Area_Top.Name = "_frmProjectChg_Toolbars_Dock_Area_Top"
        Me._frmProjectChg_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmProjectChg_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmProjectChg_Toolbars_Dock_Area_Bottom
        '
        Me._frmProjectChg_Toolbars_Dock_Area_Bottom.Name = "_frmProjectChg_Toolbars_Dock_Area_Bottom"
        Me._frmProjectChg_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmProjectChg_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'optTop
        '
        Me.optTop.Location = New System.Drawing.Point(8, 74)
        Me.optTop.Size = New System.Drawing.Size(130, 20)
        Me.optTop.Name = "optTop"
        Me.optTop.Text = "Top"
        '
        'optBottom
        '
        Me.optBottom.Location = New System.Drawing.Point(8, 100)
        Me.optBottom.Size = New System.Drawing.Size(130, 20)
        Me.optBottom.Name = "optBottom"
        Me.optBottom.Text = "Bottom"
        '
        'optOverwrite
        '
        Me.optOverwrite.Location = New System.Drawing.Point(8, 126)
        Me.optOverwrite.Size = New System.Drawing.Size(130, 20)
        Me.optOverwrite.Name = "optOverwrite"
        Me.optOverwrite.Text = "Overwrite"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(144, 8)
        Me.txtMemo.Size = New System.Drawing.Size(300, 60)
        Me.txtMemo.Name = "txtMemo"
        '
        'cmbCliConID
        '
        Me.cmbCliConID.Location = New System.Drawing.Point(8, 87)
        Me.cmbCliConID.Size = New System.Drawing.Size(150, 21)
        Me.cmbCliConID.Name = "cmbCliConID"
        Me.cmbCliConID.DisplayMember = ""
        Me.cmbCliConID.ValueMember = ""
        '
        'chkContact
        '
        Me.chkContact.Location = New System.Drawing.Point(8, 114)
        Me.chkContact.Size = New System.Drawing.Size(130, 20)
        Me.chkContact.Name = "chkContact"
        Me.chkContact.Text = "Contact"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.mnuRedo, Me.MenuItem4, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.MenuItem1, Me.mnuSelectAll})
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "Undo"
        Me.mnuRedo.Index = 1
        Me.mnuRedo.Text = "Redo"
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        Me.mnuCut.Index = 3
        Me.mnuCut.Text = "Cut"
        Me.mnuCopy.Index = 4
        Me.mnuCopy.Text = "Copy"
        Me.mnuPaste.Index = 5
        Me.mnuPaste.Text = "Paste"
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select All"
        '
        'chkProjMang
        '
        Me.chkProjMang.Location = New System.Drawing.Point(8, 140)
        Me.chkProjMang.Size = New System.Drawing.Size(130, 20)
        Me.chkProjMang.Name = "chkProjMang"
        Me.chkProjMang.Text = "Proj Mang"
        '
        'chkOther1
        '
        Me.chkOther1.Location = New System.Drawing.Point(8, 166)
        Me.chkOther1.Size = New System.Drawing.Size(130, 20)
        Me.chkOther1.Name = "chkOther1"
        Me.chkOther1.Text = "Other1"
        '
        'chkOther2
        '
        Me.chkOther2.Location = New System.Drawing.Point(8, 192)
        Me.chkOther2.Size = New System.Drawing.Size(130, 20)
        Me.chkOther2.Name = "chkOther2"
        Me.chkOther2.Text = "Other2"
        '
        'txtContAmt
        '
        Me.txtContAmt.Location = New System.Drawing.Point(144, 8)
        Me.txtContAmt.Size = New System.Drawing.Size(150, 20)
        Me.txtContAmt.Name = "txtContAmt"
        '
        'cmbContType
        '
        Me.cmbContType.Location = New System.Drawing.Point(8, 34)
        Me.cmbContType.Size = New System.Drawing.Size(150, 21)
        Me.cmbContType.Name = "cmbContType"
        Me.cmbContType.DisplayMember = ""
        Me.cmbContType.ValueMember = ""
        '
        'cmbProjStatus
        '
        Me.cmbProjStatus.Location = New System.Drawing.Point(144, 218)
        Me.cmbProjStatus.Size = New System.Drawing.Size(150, 21)
        Me.cmbProjStatus.Name = "cmbProjStatus"
        Me.cmbProjStatus.DisplayMember = ""
        Me.cmbProjStatus.ValueMember = ""
        '
        'cmbFeeSchd
        '
        Me.cmbFeeSchd.Location = New System.Drawing.Point(144, 8)
        Me.cmbFeeSchd.Size = New System.Drawing.Size(150, 21)
        Me.cmbFeeSchd.Name = "cmbFeeSchd"
        Me.cmbFeeSchd.DisplayMember = ""
        Me.cmbFeeSchd.ValueMember = ""
        '
        'cmbExpFeeSchd
        '
        Me.cmbExpFeeSchd.Location = New System.Drawing.Point(144, 35)
        Me.cmbExpFeeSchd.Size = New System.Drawing.Size(150, 21)
        Me.cmbExpFeeSchd.Name = "cmbExpFeeSchd"
        Me.cmbExpFeeSchd.DisplayMember = ""
        Me.cmbExpFeeSchd.ValueMember = ""
        '
        'cmbBudget
        '
        Me.cmbBudget.Location = New System.Drawing.Point(8, 62)
        Me.cmbBudget.Size = New System.Drawing.Size(150, 21)
        Me.cmbBudget.Name = "cmbBudget"
        Me.cmbBudget.DisplayMember = ""
        Me.cmbBudget.ValueMember = ""
        '
        'cmbEmpID
        '
        Me.cmbEmpID.Location = New System.Drawing.Point(8, 245)
        Me.cmbEmpID.Size = New System.Drawing.Size(150, 21)
        Me.cmbEmpID.Name = "cmbEmpID"
        Me.cmbEmpID.DisplayMember = ""
        Me.cmbEmpID.ValueMember = ""
        '
        'cmbClientID
        '
        Me.cmbClientID.Location = New System.Drawing.Point(8, 272)
        Me.cmbClientID.Size = New System.Drawing.Size(150, 21)
        Me.cmbClientID.Name = "cmbClientID"
        Me.cmbClientID.DisplayMember = ""
        Me.cmbClientID.ValueMember = ""
        '
        'cmbRecrFreq
        '
        Me.cmbRecrFreq.Location = New System.Drawing.Point(8, 89)
        Me.cmbRecrFreq.Size = New System.Drawing.Size(150, 21)
        Me.cmbRecrFreq.Name = "cmbRecrFreq"
        Me.cmbRecrFreq.DisplayMember = ""
        Me.cmbRecrFreq.ValueMember = ""
        '
        'txtMST
        '
        Me.txtMST.Location = New System.Drawing.Point(144, 61)
        Me.txtMST.Size = New System.Drawing.Size(150, 20)
        Me.txtMST.Name = "txtMST"
        '
        'txtMET
        '
        Me.txtMET.Location = New System.Drawing.Point(144, 87)
        Me.txtMET.Size = New System.Drawing.Size(150, 20)
        Me.txtMET.Name = "txtMET"
        '
        'txtRecrAmt
        '
        Me.txtRecrAmt.Location = New System.Drawing.Point(8, 116)
        Me.txtRecrAmt.Size = New System.Drawing.Size(150, 20)
        Me.txtRecrAmt.Name = "txtRecrAmt"
        '
        'txtPerComp
        '
        Me.txtPerComp.Location = New System.Drawing.Point(8, 113)
        Me.txtPerComp.Size = New System.Drawing.Size(150, 20)
        Me.txtPerComp.Name = "txtPerComp"
        '
        'txtOther1
        '
        Me.txtOther1.Location = New System.Drawing.Point(144, 166)
        Me.txtOther1.Size = New System.Drawing.Size(150, 20)
        Me.txtOther1.Name = "txtOther1"
        '
        'txtOther2
        '
        Me.txtOther2.Location = New System.Drawing.Point(144, 192)
        Me.txtOther2.Size = New System.Drawing.Size(150, 20)
        Me.txtOther2.Name = "txtOther2"
        '
        'cmdDrpDwnShow
        '
        Me.cmdDrpDwnShow.Location = New System.Drawing.Point(164, 8)
        Me.cmdDrpDwnShow.Size = New System.Drawing.Size(28, 21)
        Me.cmdDrpDwnShow.Name = "cmdDrpDwnShow"
        Me.cmdDrpDwnShow.Text = "..."
        '
        'txtDrpDwn
        '
        Me.txtDrpDwn.Location = New System.Drawing.Point(8, 8)
        Me.txtDrpDwn.Size = New System.Drawing.Size(150, 20)
        Me.txtDrpDwn.Name = "txtDrpDwn"
        '
        'grdProjDrpDown
        '
        Me.grdProjDrpDown.Location = New System.Drawing.Point(8, 35)
        Me.grdProjDrpDown.Size = New System.Drawing.Size(560, 150)
        Me.grdProjDrpDown.Name = "grdProjDrpDown"
        '
        'chkUnPostEl
        '
        Me.chkUnPostEl.Location = New System.Drawing.Point(8, 8)
        Me.chkUnPostEl.Size = New System.Drawing.Size(130, 20)
        Me.chkUnPostEl.Name = "chkUnPostEl"
        Me.chkUnPostEl.Text = "Un Post El"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkUseActRates)
        Me.GroupBox5.Controls.Add(Me.chkUseBudEmp)
        Me.GroupBox5.Controls.Add(Me.chkBudAct)
        Me.GroupBox5.Controls.Add(Me.chkBudExp)
        Me.GroupBox5.Location = New System.Drawing.Point(480, 8)
        Me.GroupBox5.Size = New System.Drawing.Size(216, 136)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Text = "Budget"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.chkName)
        Me.GroupBox1.Controls.Add(Me.ProjectDueDate)
        Me.GroupBox1.Controls.Add(Me.ChkDue)
        Me.GroupBox1.Controls.Add(Me.cmbCliConID)
        Me.GroupBox1.Controls.Add(Me.chkContact)
        Me.GroupBox1.Controls.Add(Me.chkProjMang)
        Me.GroupBox1.Controls.Add(Me.chkOther1)
        Me.GroupBox1.Controls.Add(Me.chkOther2)
        Me.GroupBox1.Controls.Add(Me.cmbProjStatus)
        Me.GroupBox1.Controls.Add(Me.cmbEmpID)
        Me.GroupBox1.Controls.Add(Me.cmbClientID)
        Me.GroupBox1.Controls.Add(Me.txtOther1)
        Me.GroupBox1.Controls.Add(Me.txtOther2)
        Me.GroupBox1.Controls.Add(Me.chkProjStatus)
        Me.GroupBox1.Controls.Add(Me.chkClientId)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 190)
        Me.GroupBox1.Size = New System.Drawing.Size(316, 349)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "General"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdDrpDwnShow)
        Me.GroupBox4.Controls.Add(Me.txtDrpDwn)
        Me.GroupBox4.Controls.Add(Me.grdProjDrpDown)
        Me.GroupBox4.Controls.Add(Me.cmbPG)
        Me.GroupBox4.Controls.Add(Me.optProjects)
        Me.GroupBox4.Controls.Add(Me.optPG)
        Me.GroupBox4.Location = New System.Drawing.Point(330, 190)
        Me.GroupBox4.Size = New System.Drawing.Size(590, 268)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "Select"
        '
        'cmbPG
        '
        Me.cmbPG.Location = New System.Drawing.Point(144, 191)
        Me.cmbPG.Size = New System.Drawing.Size(150, 21)
        Me.cmbPG.Name = "cmbPG"
        Me.cmbPG.DisplayMember = ""
        Me.cmbPG.ValueMember = ""
        '
        'optProjects
        '
        Me.optProjects.Location = New System.Drawing.Point(8, 218)
        Me.optProjects.Size = New System.Drawing.Size(130, 20)
        Me.optProjects.Name = "optProjects"
        Me.optProjects.Text = "Projects"
        '
        'optPG
        '
        Me.optPG.Location = New System.Drawing.Point(8, 191)
        Me.optPG.Size = New System.Drawing.Size(130, 20)
        Me.optPG.Name = "optPG"
        Me.optPG.Text = "PG"
        '
        'chkAutoApproveTE
        '
        Me.chkAutoApproveTE.Location = New System.Drawing.Point(8, 34)
        Me.chkAutoApproveTE.Size = New System.Drawing.Size(130, 20)
        Me.chkAutoApproveTE.Name = "chkAutoApproveTE"
        Me.chkAutoApproveTE.Text = "Auto Approve TE"
        '
        'chkAutoApproveEL
        '
        Me.chkAutoApproveEL.Location = New System.Drawing.Point(8, 60)
        Me.chkAutoApproveEL.Size = New System.Drawing.Size(130, 20)
        Me.chkAutoApproveEL.Name = "chkAutoApproveEL"
        Me.chkAutoApproveEL.Text = "Auto Approve EL"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkUnPostEl)
        Me.GroupBox6.Controls.Add(Me.chkAutoApproveTE)
        Me.GroupBox6.Controls.Add(Me.chkAutoApproveEL)
        Me.GroupBox6.Controls.Add(Me.chkSkipTE)
        Me.GroupBox6.Controls.Add(Me.chkSkipEL)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 545)
        Me.GroupBox6.Size = New System.Drawing.Size(216, 162)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Text = "Time and Expense"
        '
        'cboCurrency
        '
        Me.cboCurrency.Location = New System.Drawing.Point(144, 142)
        Me.cboCurrency.Size = New System.Drawing.Size(150, 21)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.DisplayMember = ""
        Me.cboCurrency.ValueMember = ""
        '
        'cboTerms
        '
        Me.cboTerms.Location = New System.Drawing.Point(8, 169)
        Me.cboTerms.Size = New System.Drawing.Size(150, 21)
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.DisplayMember = ""
        Me.cboTerms.ValueMember = ""
        '
        'chkCurrency
        '
        Me.chkCurrency.Location = New System.Drawing.Point(8, 142)
        Me.chkCurrency.Size = New System.Drawing.Size(130, 20)
        Me.chkCurrency.Name = "chkCurrency"
        Me.chkCurrency.Text = "Currency"
        '
        'chkTerm
        '
        Me.chkTerm.Location = New System.Drawing.Point(8, 196)
        Me.chkTerm.Size = New System.Drawing.Size(130, 20)
        Me.chkTerm.Name = "chkTerm"
        Me.chkTerm.Text = "Term"
        '
        'TBProjChange
        '
        Me.TBProjChange.Location = New System.Drawing.Point(8, 8)
        Me.TBProjChange.Size = New System.Drawing.Size(938, 959)
        Me.TBProjChange.Name = "TBProjChange"
        Me.TBProjChange.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TBProjChange.Controls.Add(Me.UltraTabPageControl1)
        Me.TBProjChange.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Change"
        Me.TBProjChange.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox7)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox6)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(934, 935)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtContAmt)
        Me.GroupBox2.Controls.Add(Me.cmbContType)
        Me.GroupBox2.Controls.Add(Me.txtMST)
        Me.GroupBox2.Controls.Add(Me.txtMET)
        Me.GroupBox2.Controls.Add(Me.txtPerComp)
        Me.GroupBox2.Controls.Add(Me.chkContAmt)
        Me.GroupBox2.Controls.Add(Me.chkConType)
        Me.GroupBox2.Controls.Add(Me.chkLockContAmt)
        Me.GroupBox2.Controls.Add(Me.chkMST)
        Me.GroupBox2.Controls.Add(Me.chkMET)
        Me.GroupBox2.Controls.Add(Me.chkExstPerComp)
        Me.GroupBox2.Location = New System.Drawing.Point(230, 545)
        Me.GroupBox2.Size = New System.Drawing.Size(316, 241)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Contract"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbFeeSchd)
        Me.GroupBox3.Controls.Add(Me.cmbExpFeeSchd)
        Me.GroupBox3.Controls.Add(Me.cmbBudget)
        Me.GroupBox3.Controls.Add(Me.cmbRecrFreq)
        Me.GroupBox3.Controls.Add(Me.txtRecrAmt)
        Me.GroupBox3.Controls.Add(Me.cboCurrency)
        Me.GroupBox3.Controls.Add(Me.cboTerms)
        Me.GroupBox3.Controls.Add(Me.chkCurrency)
        Me.GroupBox3.Controls.Add(Me.chkTerm)
        Me.GroupBox3.Controls.Add(Me.chkFeeSchd)
        Me.GroupBox3.Controls.Add(Me.chkExpFeeSchd)
        Me.GroupBox3.Controls.Add(Me.chkBudID)
        Me.GroupBox3.Controls.Add(Me.chkJointInv)
        Me.GroupBox3.Controls.Add(Me.chkInvoiceEmail)
        Me.GroupBox3.Controls.Add(Me.chkRecrrAmt)
        Me.GroupBox3.Controls.Add(Me.chkRecrrFreq)
        Me.GroupBox3.Location = New System.Drawing.Point(552, 545)
        Me.GroupBox3.Size = New System.Drawing.Size(316, 376)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Billing"
        '
        'chkContAmt
        '
        Me.chkContAmt.Location = New System.Drawing.Point(8, 8)
        Me.chkContAmt.Size = New System.Drawing.Size(130, 20)
        Me.chkContAmt.Name = "chkContAmt"
        Me.chkContAmt.Text = "Cont Amt"
        '
        'chkConType
        '
        Me.chkConType.Location = New System.Drawing.Point(8, 139)
        Me.chkConType.Size = New System.Drawing.Size(130, 20)
        Me.chkConType.Name = "chkConType"
        Me.chkConType.Text = "Con Type"
        '
        'chkProjStatus
        '
        Me.chkProjStatus.Location = New System.Drawing.Point(8, 218)
        Me.chkProjStatus.Size = New System.Drawing.Size(130, 20)
        Me.chkProjStatus.Name = "chkProjStatus"
        Me.chkProjStatus.Text = "Proj Status"
        '
        'chkFeeSchd
        '
        Me.chkFeeSchd.Location = New System.Drawing.Point(8, 8)
        Me.chkFeeSchd.Size = New System.Drawing.Size(130, 20)
        Me.chkFeeSchd.Name = "chkFeeSchd"
        Me.chkFeeSchd.Text = "Fee Schd"
        '
        'chkExpFeeSchd
        '
        Me.chkExpFeeSchd.Location = New System.Drawing.Point(8, 35)
        Me.chkExpFeeSchd.Size = New System.Drawing.Size(130, 20)
        Me.chkExpFeeSchd.Name = "chkExpFeeSchd"
        Me.chkExpFeeSchd.Text = "Exp Fee Schd"
        '
        'chkBudID
        '
        Me.chkBudID.Location = New System.Drawing.Point(8, 222)
        Me.chkBudID.Size = New System.Drawing.Size(130, 20)
        Me.chkBudID.Name = "chkBudID"
        Me.chkBudID.Text = "Bud ID"
        '
        'chkSkipTE
        '
        Me.chkSkipTE.Location = New System.Drawing.Point(8, 86)
        Me.chkSkipTE.Size = New System.Drawing.Size(130, 20)
        Me.chkSkipTE.Name = "chkSkipTE"
        Me.chkSkipTE.Text = "Skip TE"
        '
        'chkSkipEL
        '
        Me.chkSkipEL.Location = New System.Drawing.Point(8, 112)
        Me.chkSkipEL.Size = New System.Drawing.Size(130, 20)
        Me.chkSkipEL.Name = "chkSkipEL"
        Me.chkSkipEL.Text = "Skip EL"
        '
        'chkLockContAmt
        '
        Me.chkLockContAmt.Location = New System.Drawing.Point(8, 165)
        Me.chkLockContAmt.Size = New System.Drawing.Size(130, 20)
        Me.chkLockContAmt.Name = "chkLockContAmt"
        Me.chkLockContAmt.Text = "Lock Cont Amt"
        '
        'chkUseActRates
        '
        Me.chkUseActRates.Location = New System.Drawing.Point(8, 8)
        Me.chkUseActRates.Size = New System.Drawing.Size(130, 20)
        Me.chkUseActRates.Name = "chkUseActRates"
        Me.chkUseActRates.Text = "Use Act Rates"
        '
        'chkUseBudEmp
        '
        Me.chkUseBudEmp.Location = New System.Drawing.Point(8, 34)
        Me.chkUseBudEmp.Size = New System.Drawing.Size(130, 20)
        Me.chkUseBudEmp.Name = "chkUseBudEmp"
        Me.chkUseBudEmp.Text = "Use Bud Emp"
        '
        'chkBudAct
        '
        Me.chkBudAct.Location = New System.Drawing.Point(8, 60)
        Me.chkBudAct.Size = New System.Drawing.Size(130, 20)
        Me.chkBudAct.Name = "chkBudAct"
        Me.chkBudAct.Text = "Bud Act"
        '
        'chkBudExp
        '
        Me.chkBudExp.Location = New System.Drawing.Point(8, 86)
        Me.chkBudExp.Size = New System.Drawing.Size(130, 20)
        Me.chkBudExp.Name = "chkBudExp"
        Me.chkBudExp.Text = "Bud Exp"
        '
        'chkJointInv
        '
        Me.chkJointInv.Location = New System.Drawing.Point(8, 248)
        Me.chkJointInv.Size = New System.Drawing.Size(130, 20)
        Me.chkJointInv.Name = "chkJointInv"
        Me.chkJointInv.Text = "Joint Inv"
        '
        'chkInvoiceEmail
        '
        Me.chkInvoiceEmail.Location = New System.Drawing.Point(8, 274)
        Me.chkInvoiceEmail.Size = New System.Drawing.Size(130, 20)
        Me.chkInvoiceEmail.Name = "chkInvoiceEmail"
        Me.chkInvoiceEmail.Text = "Invoice Email"
        '
        'chkMST
        '
        Me.chkMST.Location = New System.Drawing.Point(8, 61)
        Me.chkMST.Size = New System.Drawing.Size(130, 20)
        Me.chkMST.Name = "chkMST"
        Me.chkMST.Text = "MST"
        '
        'chkMET
        '
        Me.chkMET.Location = New System.Drawing.Point(8, 87)
        Me.chkMET.Size = New System.Drawing.Size(130, 20)
        Me.chkMET.Name = "chkMET"
        Me.chkMET.Text = "MET"
        '
        'chkRecrrAmt
        '
        Me.chkRecrrAmt.Location = New System.Drawing.Point(8, 300)
        Me.chkRecrrAmt.Size = New System.Drawing.Size(130, 20)
        Me.chkRecrrAmt.Name = "chkRecrrAmt"
        Me.chkRecrrAmt.Text = "Recrr Amt"
        '
        'chkRecrrFreq
        '
        Me.chkRecrrFreq.Location = New System.Drawing.Point(8, 326)
        Me.chkRecrrFreq.Size = New System.Drawing.Size(130, 20)
        Me.chkRecrrFreq.Name = "chkRecrrFreq"
        Me.chkRecrrFreq.Text = "Recrr Freq"
        '
        'chkExstPerComp
        '
        Me.chkExstPerComp.Location = New System.Drawing.Point(8, 191)
        Me.chkExstPerComp.Size = New System.Drawing.Size(130, 20)
        Me.chkExstPerComp.Name = "chkExstPerComp"
        Me.chkExstPerComp.Text = "Exst Per Comp"
        '
        'chkClientId
        '
        Me.chkClientId.Location = New System.Drawing.Point(8, 299)
        Me.chkClientId.Size = New System.Drawing.Size(130, 20)
        Me.chkClientId.Name = "chkClientId"
        Me.chkClientId.Text = "Client Id"
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kApply1, kClose1, kSelectAll1, kClearAll1})
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        kHelp.SharedProps.Caption = "Help"
        kApply.SharedProps.Caption = "Apply"
        kClose.SharedProps.Caption = "Close"
        kSelectAll.SharedProps.Caption = "Select All"
        kClearAll.SharedProps.Caption = "Clear All"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp, kApply, kClose, kSelectAll, kClearAll})
        '
        'f_daProject
        '
        Me.f_daProject.SelectCommand = Me.objProjSelCmd
        Me.f_daProject.UpdateCommand = Me.objProjUpdCmd
        Me.f_daProject.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Project", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), New System.Data.Common.DataColumnMapping("ProjectStatus", "ProjectStatus"), New System.Data.Common.DataColumnMapping("ProjectConAmt", "ProjectConAmt"), New System.Data.Common.DataColumnMapping("ContractLaborAmount", "ContractLaborAmount"), New System.Data.Common.DataColumnMapping("ProjectConType", "ProjectConType"), New System.Data.Common.DataColumnMapping("FSID", "FSID"), New System.Data.Common.DataColumnMapping("FSExpID", "FSExpID"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID"), New System.Data.Common.DataColumnMapping("DueDate", "DueDate"), New System.Data.Common.DataColumnMapping("ProjectMemo", "ProjectMemo"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ProjectOther1", "ProjectOther1"), New System.Data.Common.DataColumnMapping("ProjectOther2", "ProjectOther2"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("ProjectBillSchedRecurrAmt", "ProjectBillSchedRecurrAmt"), New System.Data.Common.DataColumnMapping("ProjectBillSchedFreq", "ProjectBillSchedFreq"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("SkipTEEval", "SkipTEEval"), New System.Data.Common.DataColumnMapping("SkipELEval", "SkipELEval"), New System.Data.Common.DataColumnMapping("AutoApproveTE", "AutoApproveTE"), New System.Data.Common.DataColumnMapping("AutoApproveEL", "AutoApproveEL"), New System.Data.Common.DataColumnMapping("ACRateSwitch", "ACRateSwitch"), New System.Data.Common.DataColumnMapping("StopatLimit", "StopatLimit"), New System.Data.Common.DataColumnMapping("PreventTEEL", "PreventTEEL"), New System.Data.Common.DataColumnMapping("Use_ACfromBudgetOnly", "Use_ACfromBudgetOnly"), New System.Data.Common.DataColumnMapping("Use_ECfromBudgetOnly", "Use_ECfromBudgetOnly"), New System.Data.Common.DataColumnMapping("Use_EmpfromBudgetOnly", "Use_EmpfromBudgetOnly")})})
        '
        'objProjSelCmd
        '
        Me.objProjSelCmd.CommandText = "SELECT Project.* FROM Project"
        '
        'objProjUpdCmd
        '
        Me.objProjUpdCmd.CommandText = "UPDATE Project SET ProjectID = ?, ProjectName = ?, ProjectStatus = ?, ProjectCon" & _
            "Amt = ?, ContractLaborAmount = ?, ProjectConType = ?, FSID = ?, FSExpID = ?, Bud" & _
            "getID = ?, DueDate = ?, ProjectMemo = ?, ClientID = ?, CliConID = ?, EmployeeID " & _
            "= ?, ProjectOther1 = ?, ProjectOther2 = ?, MainServiceTax = ?, MainExpenseTax = " & _
            "?, PercentComplete = ?, ProjectBillSchedRecurrAmt = ?, ProjectBillSchedFreq = ?," & _
            " CurrencyID = ?, TermID = ?, Joint_Invoice = ?, Email_Invoice = ?, SkipTEEval = " & _
            "?, SkipELEval = ?, AutoApproveTE = ?, AutoApproveEL = ?, ACRateSwitch = ?, Stopa" & _
            "tLimit = ?, PreventTEEL = ?, Use_ACfromBudgetOnly = ?, Use_ECfromBudgetOnly = ?," & _
            " Use_EmpfromBudgetOnly = ? WHERE (ProjectID = ?)"
        Me.objProjUpdCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("ProjectName", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectName"), New System.Data.OleDb.OleDbParameter("ProjectStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStatus"), New System.Data.OleDb.OleDbParameter("ProjectConAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProjectConAmt"), New System.Data.OleDb.OleDbParameter("ContractLaborAmount", System.Data.OleDb.OleDbType.Currency, 0, "ContractLaborAmount"), New System.Data.OleDb.OleDbParameter("ProjectConType", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectConType"), New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSID"), New System.Data.OleDb.OleDbParameter("FSExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpID"), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 0, "BudgetID"), New System.Data.OleDb.OleDbParameter("DueDate", System.Data.OleDb.OleDbType.[Date], 0, "DueDate"), New System.Data.OleDb.OleDbParameter("ProjectMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectMemo"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ProjectOther1", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectOther1"), New System.Data.OleDb.OleDbParameter("ProjectOther2", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectOther2"), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.Double, 0, "MainServiceTax"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.Double, 0, "MainExpenseTax"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.SmallInt, 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("ProjectBillSchedRecurrAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProjectBillSchedRecurrAmt"), New System.Data.OleDb.OleDbParameter("ProjectBillSchedFreq", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectBillSchedFreq"), New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, "CurrencyID"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("SkipTEEval", System.Data.OleDb.OleDbType.SmallInt, 0, "SkipTEEval"), New System.Data.OleDb.OleDbParameter("SkipELEval", System.Data.OleDb.OleDbType.SmallInt, 0, "SkipELEval"), New System.Data.OleDb.OleDbParameter("AutoApproveTE", System.Data.OleDb.OleDbType.SmallInt, 0, "AutoApproveTE"), New System.Data.OleDb.OleDbParameter("AutoApproveEL", System.Data.OleDb.OleDbType.SmallInt, 0, "AutoApproveEL"), New System.Data.OleDb.OleDbParameter("ACRateSwitch", System.Data.OleDb.OleDbType.SmallInt, 0, "ACRateSwitch"), New System.Data.OleDb.OleDbParameter("StopatLimit", System.Data.OleDb.OleDbType.SmallInt, 0, "StopatLimit"), New System.Data.OleDb.OleDbParameter("PreventTEEL", System.Data.OleDb.OleDbType.SmallInt, 0, "PreventTEEL"), New System.Data.OleDb.OleDbParameter("Use_ACfromBudgetOnly", System.Data.OleDb.OleDbType.SmallInt, 0, "Use_ACfromBudgetOnly"), New System.Data.OleDb.OleDbParameter("Use_ECfromBudgetOnly", System.Data.OleDb.OleDbType.SmallInt, 0, "Use_ECfromBudgetOnly"), New System.Data.OleDb.OleDbParameter("Use_EmpfromBudgetOnly", System.Data.OleDb.OleDbType.SmallInt, 0, "Use_EmpfromBudgetOnly"), New System.Data.OleDb.OleDbParameter("Original_ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProjectID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'frmProjectChg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(968, 1049)
        Me.Controls.Add(Me.frmProjectChg_Fill_Panel)
        Me.Controls.Add(Me._frmProjectChg_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmProjectChg_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmProjectChg_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmProjectChg_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmProjectChg"
        Me.Text = "Change Project"
        Me.GroupBox7.ResumeLayout(False)
        Me.frmProjectChg_Fill_Panel.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
