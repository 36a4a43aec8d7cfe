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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kAutoFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kOK1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim kOK As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim kCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim kCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("TBProjectMerg")
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("TabSetAmnt")
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("kProjectPhase")
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("kClone")
        Me.txtPhase = New System.Windows.Forms.TextBox
        Me.cmbContractType = New System.Windows.Forms.ComboBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.lblPhaseDesc = New System.Windows.Forms.Label
        Me.txtPercofTotalProj = New System.Windows.Forms.TextBox
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblProjectPhaseID = New System.Windows.Forms.Label
        Me.SelCmd = New System.Data.OleDb.OleDbCommand
        Me.updCmd = New System.Data.OleDb.OleDbCommand
        Me.daProj = New System.Data.OleDb.OleDbDataAdapter
        Me.InsCmd = New System.Data.OleDb.OleDbCommand
        Me.txtContractAmt = New System.Windows.Forms.TextBox
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chkOverWrite = New System.Windows.Forms.CheckBox
        Me.lblProjGrp = New System.Windows.Forms.Label
        Me.cmbProjGrp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtProjName = New System.Windows.Forms.TextBox
        Me.lblProjName = New System.Windows.Forms.Label
        Me.lblPhase = New System.Windows.Forms.Label
        Me.Label103 = New System.Windows.Forms.Label
        Me.Label116 = New System.Windows.Forms.Label
        Me.ttClone = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSettleAmt = New System.Windows.Forms.TextBox
        Me.txtSetContAmt = New System.Windows.Forms.Label
        Me.pnlMerge = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.optExistingProj = New System.Windows.Forms.RadioButton
        Me.optNewProj = New System.Windows.Forms.RadioButton
        Me.cmbMergeProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.gridProjects = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.txtMergeProjDesc = New System.Windows.Forms.TextBox
        Me.txtMergeProjCode = New System.Windows.Forms.TextBox
        Me.txtMergeProjPhase = New System.Windows.Forms.TextBox
        Me.txtNewMergeProjID = New System.Windows.Forms.Label
        Me.grpMergeNew = New System.Windows.Forms.GroupBox
        Me.cmbProjMgr = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClient = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TBMerge = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.lblCode = New System.Windows.Forms.Label
        Me._frmProjDialog_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmProjDialog_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmProjDialog_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmProjDialog_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TabProjectDlg = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.TBProjectMerg = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.TabSetAmnt = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPercTotalProj = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCreateNewPhase = New System.Windows.Forms.Label
        Me.UltraTabPageControl2.SuspendLayout()
        Me.pnlMerge.SuspendLayout()
        Me.grpMergeNew.SuspendLayout()
        Me.TBProjectMerg.SuspendLayout()
        Me.TabSetAmnt.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPhase
        '
        Me.txtPhase.Location = New System.Drawing.Point(124, 8)
        Me.txtPhase.Size = New System.Drawing.Size(150, 20)
        Me.txtPhase.Name = "txtPhase"
        '
        'cmbContractType
        '
        Me.cmbContractType.Location = New System.Drawing.Point(8, 34)
        Me.cmbContractType.Size = New System.Drawing.Size(150, 21)
        Me.cmbContractType.Name = "cmbContractType"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(8, 61)
        Me.txtDesc.Size = New System.Drawing.Size(150, 20)
        Me.txtDesc.Name = "txtDesc"
        '
        'lblPhaseDesc
        '
        Me.lblPhaseDesc.Location = New System.Drawing.Point(8, 87)
        Me.lblPhaseDesc.Size = New System.Drawing.Size(110, 20)
        Me.lblPhaseDesc.Name = "lblPhaseDesc"
        Me.lblPhaseDesc.Text = "Phase Desc"
        '
        'txtPercofTotalProj
        '
        Me.txtPercofTotalProj.Location = New System.Drawing.Point(8, 113)
        Me.txtPercofTotalProj.Size = New System.Drawing.Size(150, 20)
        Me.txtPercofTotalProj.Name = "txtPercofTotalProj"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(124, 139)
        Me.txtCode.Size = New System.Drawing.Size(150, 20)
        Me.txtCode.Name = "txtCode"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 165)
        Me.Label8.Size = New System.Drawing.Size(110, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 191)
        Me.GroupBox2.Size = New System.Drawing.Size(216, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = ""
        '
        'lblProjectPhaseID
        '
        Me.lblProjectPhaseID.Location = New System.Drawing.Point(8, 229)
        Me.lblProjectPhaseID.Size = New System.Drawing.Size(110, 20)
        Me.lblProjectPhaseID.Name = "lblProjectPhaseID"
        Me.lblProjectPhaseID.Text = "Project Phase ID"
        '
        'txtContractAmt
        '
        Me.txtContractAmt.Location = New System.Drawing.Point(8, 255)
        Me.txtContractAmt.Size = New System.Drawing.Size(150, 20)
        Me.txtContractAmt.Name = "txtContractAmt"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.txtPhase)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbContractType)
        Me.UltraTabPageControl2.Controls.Add(Me.txtDesc)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPhaseDesc)
        Me.UltraTabPageControl2.Controls.Add(Me.txtPercofTotalProj)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCode)
        Me.UltraTabPageControl2.Controls.Add(Me.Label8)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblProjectPhaseID)
        Me.UltraTabPageControl2.Controls.Add(Me.txtContractAmt)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPhase)
        Me.UltraTabPageControl2.Controls.Add(Me.lblCode)
        Me.UltraTabPageControl2.Controls.Add(Me.Label7)
        Me.UltraTabPageControl2.Controls.Add(Me.lblPercTotalProj)
        Me.UltraTabPageControl2.Controls.Add(Me.Label3)
        Me.UltraTabPageControl2.Controls.Add(Me.lblCreateNewPhase)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(582, 551)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        '
        'chkOverWrite
        '
        Me.chkOverWrite.Location = New System.Drawing.Point(8, 8)
        Me.chkOverWrite.Size = New System.Drawing.Size(130, 20)
        Me.chkOverWrite.Name = "chkOverWrite"
        Me.chkOverWrite.Text = "Over Write"
        '
        'lblProjGrp
        '
        Me.lblProjGrp.Location = New System.Drawing.Point(8, 34)
        Me.lblProjGrp.Size = New System.Drawing.Size(110, 20)
        Me.lblProjGrp.Name = "lblProjGrp"
        Me.lblProjGrp.Text = "Proj Grp"
        '
        'cmbProjGrp
        '
        Me.cmbProjGrp.Location = New System.Drawing.Point(124, 34)
        Me.cmbProjGrp.Size = New System.Drawing.Size(150, 21)
        Me.cmbProjGrp.Name = "cmbProjGrp"
        Me.cmbProjGrp.DisplayMember = ""
        Me.cmbProjGrp.ValueMember = ""
        '
        'txtProjName
        '
        Me.txtProjName.Location = New System.Drawing.Point(124, 61)
        Me.txtProjName.Size = New System.Drawing.Size(150, 20)
        Me.txtProjName.Name = "txtProjName"
        '
        'lblProjName
        '
        Me.lblProjName.Location = New System.Drawing.Point(8, 61)
        Me.lblProjName.Size = New System.Drawing.Size(110, 20)
        Me.lblProjName.Name = "lblProjName"
        Me.lblProjName.Text = "Proj Name"
        '
        'lblPhase
        '
        Me.lblPhase.Location = New System.Drawing.Point(8, 8)
        Me.lblPhase.Size = New System.Drawing.Size(110, 20)
        Me.lblPhase.Name = "lblPhase"
        Me.lblPhase.Text = "Phase"
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(8, 8)
        Me.Label103.Size = New System.Drawing.Size(110, 20)
        Me.Label103.Name = "Label103"
        Me.Label103.Text = ""
        '
        'Label116
        '
        Me.Label116.Location = New System.Drawing.Point(8, 34)
        Me.Label116.Size = New System.Drawing.Size(110, 20)
        Me.Label116.Name = "Label116"
        Me.Label116.Text = ""
        '
        'txtSettleAmt
        '
        Me.txtSettleAmt.Location = New System.Drawing.Point(8, 60)
        Me.txtSettleAmt.Size = New System.Drawing.Size(150, 20)
        Me.txtSettleAmt.Name = "txtSettleAmt"
        '
        'txtSetContAmt
        '
        Me.txtSetContAmt.Location = New System.Drawing.Point(8, 86)
        Me.txtSetContAmt.Size = New System.Drawing.Size(110, 20)
        Me.txtSetContAmt.Name = "txtSetContAmt"
        Me.txtSetContAmt.Text = "txt Set Cont Amt"
        '
        'pnlMerge
        '
        Me.pnlMerge.Controls.Add(Me.chkOverWrite)
        Me.pnlMerge.Controls.Add(Me.lblProjGrp)
        Me.pnlMerge.Controls.Add(Me.cmbProjGrp)
        Me.pnlMerge.Controls.Add(Me.txtProjName)
        Me.pnlMerge.Controls.Add(Me.lblProjName)
        Me.pnlMerge.Location = New System.Drawing.Point(8, 8)
        Me.pnlMerge.Size = New System.Drawing.Size(296, 111)
        Me.pnlMerge.Name = "pnlMerge"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Size = New System.Drawing.Size(110, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 34)
        Me.Label6.Size = New System.Drawing.Size(110, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = ""
        '
        'optExistingProj
        '
        Me.optExistingProj.Location = New System.Drawing.Point(8, 60)
        Me.optExistingProj.Size = New System.Drawing.Size(130, 20)
        Me.optExistingProj.Name = "optExistingProj"
        Me.optExistingProj.Text = "Existing Proj"
        '
        'optNewProj
        '
        Me.optNewProj.Location = New System.Drawing.Point(8, 86)
        Me.optNewProj.Size = New System.Drawing.Size(130, 20)
        Me.optNewProj.Name = "optNewProj"
        Me.optNewProj.Text = "New Proj"
        '
        'cmbMergeProj
        '
        Me.cmbMergeProj.Location = New System.Drawing.Point(8, 112)
        Me.cmbMergeProj.Size = New System.Drawing.Size(150, 21)
        Me.cmbMergeProj.Name = "cmbMergeProj"
        Me.cmbMergeProj.DisplayMember = ""
        Me.cmbMergeProj.ValueMember = ""
        '
        'gridProjects
        '
        Me.gridProjects.Location = New System.Drawing.Point(8, 139)
        Me.gridProjects.Size = New System.Drawing.Size(560, 150)
        Me.gridProjects.Name = "gridProjects"
        '
        'txtMergeProjDesc
        '
        Me.txtMergeProjDesc.Location = New System.Drawing.Point(8, 8)
        Me.txtMergeProjDesc.Size = New System.Drawing.Size(150, 20)
        Me.txtMergeProjDesc.Name = "txtMergeProjDesc"
        '
        'txtMergeProjCode
        '
        Me.txtMergeProjCode.Location = New System.Drawing.Point(8, 34)
        Me.txtMergeProjCode.Size = New System.Drawing.Size(150, 20)
        Me.txtMergeProjCode.Name = "txtMergeProjCode"
        '
        'txtMergeProjPhase
        '
        Me.txtMergeProjPhase.Location = New System.Drawing.Point(8, 60)
        Me.txtMergeProjPhase.Size = New System.Drawing.Size(150, 20)
        Me.txtMergeProjPhase.Name = "txtMergeProjPhase"
        '
        'txtNewMergeProjID
        '
        Me.txtNewMergeProjID.Location = New System.Drawing.Point(8, 86)
        Me.txtNewMergeProjID.Size = New System.Drawing.Size(110, 20)
        Me.txtNewMergeProjID.Name = "txtNewMergeProjID"
        Me.txtNewMergeProjID.Text = "txt New Merge Proj ID"
        '
        'grpMergeNew
        '
        Me.grpMergeNew.Controls.Add(Me.txtMergeProjDesc)
        Me.grpMergeNew.Controls.Add(Me.txtMergeProjCode)
        Me.grpMergeNew.Controls.Add(Me.txtMergeProjPhase)
        Me.grpMergeNew.Controls.Add(Me.txtNewMergeProjID)
        Me.grpMergeNew.Controls.Add(Me.cmbProjMgr)
        Me.grpMergeNew.Controls.Add(Me.cmbClient)
        Me.grpMergeNew.Controls.Add(Me.Label17)
        Me.grpMergeNew.Controls.Add(Me.Label14)
        Me.grpMergeNew.Location = New System.Drawing.Point(8, 295)
        Me.grpMergeNew.Size = New System.Drawing.Size(216, 242)
        Me.grpMergeNew.Name = "grpMergeNew"
        Me.grpMergeNew.Text = "Merge New"
        '
        'cmbProjMgr
        '
        Me.cmbProjMgr.Location = New System.Drawing.Point(8, 112)
        Me.cmbProjMgr.Size = New System.Drawing.Size(150, 21)
        Me.cmbProjMgr.Name = "cmbProjMgr"
        Me.cmbProjMgr.DisplayMember = ""
        Me.cmbProjMgr.ValueMember = ""
        '
        'cmbClient
        '
        Me.cmbClient.Location = New System.Drawing.Point(8, 139)
        Me.cmbClient.Size = New System.Drawing.Size(150, 21)
        Me.cmbClient.Name = "cmbClient"
        Me.cmbClient.DisplayMember = ""
        Me.cmbClient.ValueMember = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 166)
        Me.Label17.Size = New System.Drawing.Size(110, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 192)
        Me.Label14.Size = New System.Drawing.Size(110, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(230, 295)
        Me.GroupBox1.Size = New System.Drawing.Size(216, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = ""
        '
        'lblCode
        '
        Me.lblCode.Location = New System.Drawing.Point(8, 139)
        Me.lblCode.Size = New System.Drawing.Size(110, 20)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Text = "Code"
        '
        '_frmProjDialog_Toolbars_Dock_Area_Left
        '
        Me._frmProjDialog_Toolbars_Dock_Area_Left.Name = "_frmProjDialog_Toolbars_Dock_Area_Left"
        Me._frmProjDialog_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmProjDialog_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBMerge
        '
        '_frmProjDialog_Toolbars_Dock_Area_Right
        '
        Me._frmProjDialog_Toolbars_Dock_Area_Right.Name = "_frmProjDialog_Toolbars_Dock_Area_Right"
        Me._frmProjDialog_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmProjDialog_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBMerge
        '
        '_frmProjDialog_Toolbars_Dock_Area_Top
        '
        Me._frmProjDialog_Toolbars_Dock_Area_Top.Name = "_frmProjDialog_Toolbars_Dock_Area_Top"
        Me._frmProjDialog_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmProjDialog_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBMerge
        '
        '_frmProjDialog_Toolbars_Dock_Area_Bottom
        '
        Me._frmProjDialog_Toolbars_Dock_Area_Bottom.Name = "_frmProjDialog_Toolbars_Dock_Area_Bottom"
        Me._frmProjDialog_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmProjDialog_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBMerge
        '
        'TabProjectDlg
        '
        Me.TabProjectDlg.Location = New System.Drawing.Point(8, 8)
        Me.TabProjectDlg.Size = New System.Drawing.Size(586, 575)
        Me.TabProjectDlg.Name = "TabProjectDlg"
        Me.TabProjectDlg.Controls.Add(Me.UltraTabPageControl2)
        Me.TabProjectDlg.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabProjectDlg.Controls.Add(Me.TBProjectMerg)
        Me.TabProjectDlg.Controls.Add(Me.TabSetAmnt)
        Me.TabProjectDlg.Controls.Add(Me.UltraTabPageControl1)
        Me.TabProjectDlg.SharedControlsPage = Me.UltraTabSharedControlsPage1
        UltraTab1.TabPage = Me.TBProjectMerg
        UltraTab1.Text = "Merge"
        UltraTab2.TabPage = Me.TabSetAmnt
        UltraTab2.Text = "Set Amount"
        UltraTab3.TabPage = Me.UltraTabPageControl2
        UltraTab3.Text = "Phase"
        UltraTab4.TabPage = Me.UltraTabPageControl1
        UltraTab4.Text = "Clone"
        Me.TabProjectDlg.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        '
        'TBProjectMerg
        '
        Me.TBProjectMerg.Controls.Add(Me.Label5)
        Me.TBProjectMerg.Controls.Add(Me.Label6)
        Me.TBProjectMerg.Controls.Add(Me.optExistingProj)
        Me.TBProjectMerg.Controls.Add(Me.optNewProj)
        Me.TBProjectMerg.Controls.Add(Me.cmbMergeProj)
        Me.TBProjectMerg.Controls.Add(Me.gridProjects)
        Me.TBProjectMerg.Controls.Add(Me.grpMergeNew)
        Me.TBProjectMerg.Controls.Add(Me.GroupBox1)
        Me.TBProjectMerg.Location = New System.Drawing.Point(1, 20)
        Me.TBProjectMerg.Size = New System.Drawing.Size(582, 551)
        Me.TBProjectMerg.Name = "TBProjectMerg"
        '
        'TabSetAmnt
        '
        Me.TabSetAmnt.Controls.Add(Me.Label103)
        Me.TabSetAmnt.Controls.Add(Me.Label116)
        Me.TabSetAmnt.Controls.Add(Me.txtSettleAmt)
        Me.TabSetAmnt.Controls.Add(Me.txtSetContAmt)
        Me.TabSetAmnt.Location = New System.Drawing.Point(1, 20)
        Me.TabSetAmnt.Size = New System.Drawing.Size(582, 551)
        Me.TabSetAmnt.Name = "TabSetAmnt"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.pnlMerge)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(582, 551)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 281)
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = ""
        '
        'lblPercTotalProj
        '
        Me.lblPercTotalProj.Location = New System.Drawing.Point(8, 307)
        Me.lblPercTotalProj.Size = New System.Drawing.Size(110, 20)
        Me.lblPercTotalProj.Name = "lblPercTotalProj"
        Me.lblPercTotalProj.Text = "Perc Total Proj"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 333)
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = ""
        '
        'lblCreateNewPhase
        '
        Me.lblCreateNewPhase.Location = New System.Drawing.Point(8, 359)
        Me.lblCreateNewPhase.Size = New System.Drawing.Size(110, 20)
        Me.lblCreateNewPhase.Name = "lblCreateNewPhase"
        Me.lblCreateNewPhase.Text = "Create New Phase"
        '
        'TBMerge
        '
        Me.TBMerge.DesignerFlags = 1
        Me.TBMerge.DockWithinContainer = Me
        Me.TBMerge.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit1, kHelp1, kOK1, kCancel1})
        UltraToolbar1.Text = "TBMerge"
        Me.TBMerge.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        kAutoFit.SharedProps.Caption = "Auto Fit"
        kHelp.SharedProps.Caption = "Help"
        kOK.SharedProps.Caption = "OK"
        kCancel.SharedProps.Caption = "Cancel"
        Me.TBMerge.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit, kHelp, kOK, kCancel})
        '
        'daProj
        '
        Me.daProj.SelectCommand = Me.SelCmd
        Me.daProj.InsertCommand = Me.InsCmd
        Me.daProj.UpdateCommand = Me.updCmd
        Me.daProj.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ProjectPhase", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("Projectcode", "Projectcode"), New System.Data.Common.DataColumnMapping("ProjectPhase", "ProjectPhase"), New System.Data.Common.DataColumnMapping("ProjectName", "ProjectName"), New System.Data.Common.DataColumnMapping("PhaseDescription", "PhaseDescription"), New System.Data.Common.DataColumnMapping("PhasePercent", "PhasePercent"), New System.Data.Common.DataColumnMapping("ProjectConAmt", "ProjectConAmt"), New System.Data.Common.DataColumnMapping("ProjectConType", "ProjectConType"), New System.Data.Common.DataColumnMapping("ContractLaborAmount", "ContractLaborAmount"), New System.Data.Common.DataColumnMapping("ProjectStartDate", "ProjectStartDate"), New System.Data.Common.DataColumnMapping("ProjectStreet", "ProjectStreet"), New System.Data.Common.DataColumnMapping("ProjectStreet2", "ProjectStreet2"), New System.Data.Common.DataColumnMapping("ProjectCity", "ProjectCity"), New System.Data.Common.DataColumnMapping("ProjectState", "ProjectState"), New System.Data.Common.DataColumnMapping("ProjectCountry", "ProjectCountry"), New System.Data.Common.DataColumnMapping("ProjectZip", "ProjectZip"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("FSID", "FSID"), New System.Data.Common.DataColumnMapping("FSID2", "FSID2"), New System.Data.Common.DataColumnMapping("FSExpID", "FSExpID"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("ProjectISPhase", "ProjectISPhase"), New System.Data.Common.DataColumnMapping("ParentProjectID", "ParentProjectID"), New System.Data.Common.DataColumnMapping("ProjectStatus", "ProjectStatus"), New System.Data.Common.DataColumnMapping("NoTax", "NoTax"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("ProjectIRate", "ProjectIRate"), New System.Data.Common.DataColumnMapping("ProjectIRateDays", "ProjectIRateDays"), New System.Data.Common.DataColumnMapping("ACRateSwitch", "ACRateSwitch"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("ProfileCode", "ProfileCode"), New System.Data.Common.DataColumnMapping("SkipTEEVal", "SkipTEEVal"), New System.Data.Common.DataColumnMapping("SkipELEval", "SkipELEval"), New System.Data.Common.DataColumnMapping("ProjectPONum", "ProjectPONum"), New System.Data.Common.DataColumnMapping("AutoApproveTE", "AutoApproveTE"), New System.Data.Common.DataColumnMapping("AutoApproveEL", "AutoApproveEL"), New System.Data.Common.DataColumnMapping("SendInvToContact", "SendInvToContact"), New System.Data.Common.DataColumnMapping("UseProjectMemoOnInv", "UseProjectMemoOnInv"), New System.Data.Common.DataColumnMapping("AlwaysInBR", "AlwaysInBR")})})
        '
        'SelCmd
        '
        Me.SelCmd.CommandText = "SELECT ProjectID, Projectcode, ProjectPhase, ProjectName, PhaseDescription, Phas" & _
            "ePercent, ProjectConAmt, ProjectConType, ContractLaborAmount, ProjectStartDate, " & _
            "ProjectStreet, ProjectStreet2, ProjectCity, ProjectState, ProjectCountry, Projec" & _
            "tZip, ClientID, EmployeeID, FSID, FSID2, FSExpID, TermID, CurrencyID, ProjectISP" & _
            "hase, ParentProjectID, ProjectStatus, NoTax, MainServiceTax, MainExpenseTax, Ema" & _
            "il_Invoice, Joint_Invoice, ProjectIRate, ProjectIRateDays, ACRateSwitch, CliConI" & _
            "D, ProfileCode, SkipTEEVal, SkipELEval, ProjectPONum, AutoApproveTE, AutoApprove" & _
            "EL, SendInvToContact, UseProjectMemoOnInv, AlwaysInBR FROM Project"
        '
        'InsCmd
        '
        Me.InsCmd.CommandText = "INSERT INTO Project (ProjectID, Projectcode, ProjectPhase, ProjectName, PhaseDes" & _
            "cription, PhasePercent, ProjectConAmt, ProjectConType, ContractLaborAmount, Proj" & _
            "ectStartDate, ProjectStreet, ProjectStreet2, ProjectCity, ProjectState, ProjectC" & _
            "ountry, ProjectZip, ClientID, EmployeeID, FSID, FSID2, FSExpID, TermID, Currency" & _
            "ID, ProjectISPhase, ParentProjectID, ProjectStatus, NoTax, MainServiceTax, MainE" & _
            "xpenseTax, Email_Invoice, Joint_Invoice, ProjectIRate, ProjectIRateDays, ACRateS" & _
            "witch, CliConID, ProfileCode, SkipTEEVal, SkipELEval, ProjectPONum, AutoApproveT" & _
            "E, AutoApproveEL, SendInvToContact, UseProjectMemoOnInv, AlwaysInBR) VALUES (?, " & _
            "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?," & _
            " ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Me.InsCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("Projectcode", System.Data.OleDb.OleDbType.VarWChar, 0, "Projectcode"), New System.Data.OleDb.OleDbParameter("ProjectPhase", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectPhase"), New System.Data.OleDb.OleDbParameter("ProjectName", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectName"), New System.Data.OleDb.OleDbParameter("PhaseDescription", System.Data.OleDb.OleDbType.VarWChar, 0, "PhaseDescription"), New System.Data.OleDb.OleDbParameter("PhasePercent", System.Data.OleDb.OleDbType.SmallInt, 0, "PhasePercent"), New System.Data.OleDb.OleDbParameter("ProjectConAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProjectConAmt"), New System.Data.OleDb.OleDbParameter("ProjectConType", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectConType"), New System.Data.OleDb.OleDbParameter("ContractLaborAmount", System.Data.OleDb.OleDbType.Currency, 0, "ContractLaborAmount"), New System.Data.OleDb.OleDbParameter("ProjectStartDate", System.Data.OleDb.OleDbType.[Date], 0, "ProjectStartDate"), New System.Data.OleDb.OleDbParameter("ProjectStreet", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStreet"), New System.Data.OleDb.OleDbParameter("ProjectStreet2", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStreet2"), New System.Data.OleDb.OleDbParameter("ProjectCity", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectCity"), New System.Data.OleDb.OleDbParameter("ProjectState", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectState"), New System.Data.OleDb.OleDbParameter("ProjectCountry", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectCountry"), New System.Data.OleDb.OleDbParameter("ProjectZip", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectZip"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSID"), New System.Data.OleDb.OleDbParameter("FSID2", System.Data.OleDb.OleDbType.VarWChar, 0, "FSID2"), New System.Data.OleDb.OleDbParameter("FSExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpID"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, "CurrencyID"), New System.Data.OleDb.OleDbParameter("ProjectISPhase", System.Data.OleDb.OleDbType.SmallInt, 0, "ProjectISPhase"), New System.Data.OleDb.OleDbParameter("ParentProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ParentProjectID"), New System.Data.OleDb.OleDbParameter("ProjectStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStatus"), New System.Data.OleDb.OleDbParameter("NoTax", System.Data.OleDb.OleDbType.SmallInt, 0, "NoTax"), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.Double, 0, "MainServiceTax"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.Double, 0, "MainExpenseTax"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("ProjectIRate", System.Data.OleDb.OleDbType.Double, 0, "ProjectIRate"), New System.Data.OleDb.OleDbParameter("ProjectIRateDays", System.Data.OleDb.OleDbType.SmallInt, 0, "ProjectIRateDays"), New System.Data.OleDb.OleDbParameter("ACRateSwitch", System.Data.OleDb.OleDbType.SmallInt, 0, "ACRateSwitch"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("ProfileCode", System.Data.OleDb.OleDbType.VarWChar, 0, "ProfileCode"), New System.Data.OleDb.OleDbParameter("SkipTEEVal", System.Data.OleDb.OleDbType.SmallInt, 0, "SkipTEEVal"), New System.Data.OleDb.OleDbParameter("SkipELEval", System.Data.OleDb.OleDbType.SmallInt, 0, "SkipELEval"), New System.Data.OleDb.OleDbParameter("ProjectPONum", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectPONum"), New System.Data.OleDb.OleDbParameter("AutoApproveTE", System.Data.OleDb.OleDbType.SmallInt, 0, "AutoApproveTE"), New System.Data.OleDb.OleDbParameter("AutoApproveEL", System.Data.OleDb.OleDbType.SmallInt, 0, "AutoApproveEL"), New System.Data.OleDb.OleDbParameter("SendInvToContact", System.Data.OleDb.OleDbType.SmallInt, 0, "SendInvToContact"), New System.Data.OleDb.OleDbParameter("UseProjectMemoOnInv", System.Data.OleDb.OleDbType.SmallInt, 0, "UseProjectMemoOnInv"), New System.Data.OleDb.OleDbParameter("AlwaysInBR", System.Data.OleDb.OleDbType.SmallInt, 0, "AlwaysInBR")})
        '
        'updCmd
        '
        Me.updCmd.CommandText = "UPDATE Project SET ProjectID = ?, Projectcode = ?, ProjectPhase = ?, ProjectName" & _
            " = ?, PhaseDescription = ?, PhasePercent = ?, ProjectConAmt = ?, ProjectConType " & _
            "= ?, ContractLaborAmount = ?, ProjectStartDate = ?, ProjectStreet = ?, ProjectSt" & _
            "reet2 = ?, ProjectCity = ?, ProjectState = ?, ProjectCountry = ?, ProjectZip = ?" & _
            ", ClientID = ?, EmployeeID = ?, FSID = ?, FSID2 = ?, FSExpID = ?, TermID = ?, Cu" & _
            "rrencyID = ?, ProjectISPhase = ?, ParentProjectID = ?, ProjectStatus = ?, NoTax " & _
            "= ?, MainServiceTax = ?, MainExpenseTax = ?, Email_Invoice = ?, Joint_Invoice = " & _
            "?, ProjectIRate = ?, ProjectIRateDays = ?, ACRateSwitch = ?, CliConID = ?, Profi" & _
            "leCode = ?, SkipTEEVal = ?, SkipELEval = ?, ProjectPONum = ?, AutoApproveTE = ?," & _
            " AutoApproveEL = ?, SendInvToContact = ?, UseProjectMemoOnInv = ?, AlwaysInBR = " & _
            "? WHERE (ProjectID = ?)"
        Me.updCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("Projectcode", System.Data.OleDb.OleDbType.VarWChar, 0, "Projectcode"), New System.Data.OleDb.OleDbParameter("ProjectPhase", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectPhase"), New System.Data.OleDb.OleDbParameter("ProjectName", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectName"), New System.Data.OleDb.OleDbParameter("PhaseDescription", System.Data.OleDb.OleDbType.VarWChar, 0, "PhaseDescription"), New System.Data.OleDb.OleDbParameter("PhasePercent", System.Data.OleDb.OleDbType.SmallInt, 0, "PhasePercent"), New System.Data.OleDb.OleDbParameter("ProjectConAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProjectConAmt"), New System.Data.OleDb.OleDbParameter("ProjectConType", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectConType"), New System.Data.OleDb.OleDbParameter("ContractLaborAmount", System.Data.OleDb.OleDbType.Currency, 0, "ContractLaborAmount"), New System.Data.OleDb.OleDbParameter("ProjectStartDate", System.Data.OleDb.OleDbType.[Date], 0, "ProjectStartDate"), New System.Data.OleDb.OleDbParameter("ProjectStreet", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStreet"), New System.Data.OleDb.OleDbParameter("ProjectStreet2", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStreet2"), New System.Data.OleDb.OleDbParameter("ProjectCity", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectCity"), New System.Data.OleDb.OleDbParameter("ProjectState", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectState"), New System.Data.OleDb.OleDbParameter("ProjectCountry", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectCountry"), New System.Data.OleDb.OleDbParameter("ProjectZip", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectZip"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("FSID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSID"), New System.Data.OleDb.OleDbParameter("FSID2", System.Data.OleDb.OleDbType.VarWChar, 0, "FSID2"), New System.Data.OleDb.OleDbParameter("FSExpID", System.Data.OleDb.OleDbType.VarWChar, 0, "FSExpID"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, "CurrencyID"), New System.Data.OleDb.OleDbParameter("ProjectISPhase", System.Data.OleDb.OleDbType.SmallInt, 0, "ProjectISPhase"), New System.Data.OleDb.OleDbParameter("ParentProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ParentProjectID"), New System.Data.OleDb.OleDbParameter("ProjectStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectStatus"), New System.Data.OleDb.OleDbParameter("NoTax", System.Data.OleDb.OleDbType.SmallInt, 0, "NoTax"), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.Double, 0, "MainServiceTax"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.Double, 0, "MainExpenseTax"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("ProjectIRate", System.Data.OleDb.OleDbType.Double, 0, "ProjectIRate"), New System.Data.OleDb.OleDbParameter("ProjectIRateDays", System.Data.OleDb.OleDbType.SmallInt, 0, "ProjectIRateDays"), New System.Data.OleDb.OleDbParameter("ACRateSwitch", System.Data.OleDb.OleDbType.SmallInt, 0, "ACRateSwitch"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("ProfileCode", System.Data.OleDb.OleDbType.VarWChar, 0, "ProfileCode"), New System.Data.OleDb.OleDbParameter("SkipTEEVal", System.Data.OleDb.OleDbType.SmallInt, 0, "SkipTEEVal"), New System.Data.OleDb.OleDbParameter("SkipELEval", System.Data.OleDb.OleDbType.SmallInt, 0, "SkipELEval"), New System.Data.OleDb.OleDbParameter("ProjectPONum", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectPONum"), New System.Data.OleDb.OleDbParameter("AutoApproveTE", System.Data.OleDb.OleDbType.SmallInt, 0, "AutoApproveTE"), New System.Data.OleDb.OleDbParameter("AutoApproveEL", System.Data.OleDb.OleDbType.SmallInt, 0, "AutoApproveEL"), New System.Data.OleDb.OleDbParameter("SendInvToContact", System.Data.OleDb.OleDbType.SmallInt, 0, "SendInvToContact"), New System.Data.OleDb.OleDbParameter("UseProjectMemoOnInv", System.Data.OleDb.OleDbType.SmallInt, 0, "UseProjectMemoOnInv"), New System.Data.OleDb.OleDbParameter("AlwaysInBR", System.Data.OleDb.OleDbType.SmallInt, 0, "AlwaysInBR"), New System.Data.OleDb.OleDbParameter("Original_ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProjectID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'frmProjDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(616, 665)
        Me.Controls.Add(Me.TabProjectDlg)
        Me.Controls.Add(Me._frmProjDialog_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmProjDialog_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmProjDialog_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmProjDialog_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmProjDialog"
        Me.Text = "Project"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.pnlMerge.ResumeLayout(False)
        Me.grpMergeNew.ResumeLayout(False)
        Me.TBProjectMerg.ResumeLayout(False)
        Me.TabSetAmnt.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
