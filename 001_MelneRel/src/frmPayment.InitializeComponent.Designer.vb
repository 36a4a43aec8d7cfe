Option Explicit On
Partial Class frmPayment
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance10 As Infragistics.Win.Appearance
		Dim Appearance11 As Infragistics.Win.Appearance
		Dim Appearance12 As Infragistics.Win.Appearance
		Dim Appearance13 As Infragistics.Win.Appearance
		Dim Appearance14 As Infragistics.Win.Appearance
		Dim Appearance15 As Infragistics.Win.Appearance
		Dim Appearance16 As Infragistics.Win.Appearance
		Dim Appearance17 As Infragistics.Win.Appearance
		Dim Appearance18 As Infragistics.Win.Appearance
		Dim Appearance19 As Infragistics.Win.Appearance
		Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance20 As Infragistics.Win.Appearance
		Dim Appearance21 As Infragistics.Win.Appearance
		Dim Appearance22 As Infragistics.Win.Appearance
		Dim Appearance23 As Infragistics.Win.Appearance
		Dim Appearance24 As Infragistics.Win.Appearance
		Dim Appearance25 As Infragistics.Win.Appearance
		Dim Appearance26 As Infragistics.Win.Appearance
		Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance37 As Infragistics.Win.Appearance
		Dim Appearance38 As Infragistics.Win.Appearance
		Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance5 As Infragistics.Win.Appearance
		Dim Appearance6 As Infragistics.Win.Appearance
		Dim Appearance7 As Infragistics.Win.Appearance
		Dim Appearance8 As Infragistics.Win.Appearance
		Dim Appearance9 As Infragistics.Win.Appearance
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
		Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
		Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
		Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
		Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
		Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
		Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
		Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpTC")
		PopupMenuTool1 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpVendor")
		Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpCombo")
		PopupMenuTool2 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpVendor")
		ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
		ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
		ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
		ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
		ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
		ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to QuickBooks")
		ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
		ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
		ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
		Appearance5 = New Infragistics.Win.Appearance
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayment))
		ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
		Appearance6 = New Infragistics.Win.Appearance
		ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
		Appearance7 = New Infragistics.Win.Appearance
		ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
		Appearance8 = New Infragistics.Win.Appearance
		ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
		Appearance9 = New Infragistics.Win.Appearance
		ButtonTool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to QuickBooks")
		Appearance10 = New Infragistics.Win.Appearance
		ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
		Appearance11 = New Infragistics.Win.Appearance
		ButtonTool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
		Appearance12 = New Infragistics.Win.Appearance
		ButtonTool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
		Appearance13 = New Infragistics.Win.Appearance
		Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
		PopupMenuTool6 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
		PopupMenuTool3 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
		StateButtonTool1 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kClientMemo", "")
		ButtonTool19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
		ButtonTool20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
		ButtonTool21 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
		ButtonTool22 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
		ButtonTool23 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
		ButtonTool24 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
		ButtonTool25 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
		ButtonTool26 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
		Appearance14 = New Infragistics.Win.Appearance
		ButtonTool27 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
		Appearance15 = New Infragistics.Win.Appearance
		ButtonTool28 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
		Appearance16 = New Infragistics.Win.Appearance
		ButtonTool29 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
		Appearance17 = New Infragistics.Win.Appearance
		ButtonTool30 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
		Appearance18 = New Infragistics.Win.Appearance
		ButtonTool31 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
		Appearance19 = New Infragistics.Win.Appearance
		PopupMenuTool4 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
		Appearance20 = New Infragistics.Win.Appearance
		ButtonTool32 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
		ButtonTool33 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
		ButtonTool34 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
		Appearance21 = New Infragistics.Win.Appearance
		ButtonTool35 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
		Appearance22 = New Infragistics.Win.Appearance
		StateButtonTool2 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
		Appearance23 = New Infragistics.Win.Appearance
		ButtonTool36 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
		Appearance24 = New Infragistics.Win.Appearance
		ButtonTool37 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
		Appearance25 = New Infragistics.Win.Appearance
		StateButtonTool3 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kClientMemo", "")
		Appearance26 = New Infragistics.Win.Appearance
		PopupMenuTool5 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("GridFit")
		Appearance37 = New Infragistics.Win.Appearance
		StateButtonTool5 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
		StateButtonTool6 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
		StateButtonTool4 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
		Appearance38 = New Infragistics.Win.Appearance
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.chkShowVoid = New System.Windows.Forms.CheckBox
		Me.cmdCC = New System.Windows.Forms.Button
		Me.chkProject = New System.Windows.Forms.CheckBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.label12 = New System.Windows.Forms.Label
		Me.lblProjectRetainer = New System.Windows.Forms.Label
		Me.lblPR = New System.Windows.Forms.Label
		Me.lblClientRetainer = New System.Windows.Forms.Label
		Me.lblCR = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.cmbInv = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbViewBy = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.cmbClient = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.Label6 = New System.Windows.Forms.Label
		Me.datePay = New System.Windows.Forms.DateTimePicker
		Me.Label7 = New System.Windows.Forms.Label
		Me.cmbMethod = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.Label8 = New System.Windows.Forms.Label
		Me.mskPayAmt = New System.Windows.Forms.TextBox
		Me.lblMskAmt = New System.Windows.Forms.Label
		Me.chkRetainer = New System.Windows.Forms.CheckBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.cmbRef = New System.Windows.Forms.ComboBox
		Me.cmbMemo = New System.Windows.Forms.ComboBox
		Me.cmbPay = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.chkHidePaidInv = New System.Windows.Forms.CheckBox
		Me.chkAutoApply = New System.Windows.Forms.CheckBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.lblNetBal = New System.Windows.Forms.Label
		Me.lblRemainder = New System.Windows.Forms.Label
		Me.lblCreditReport = New System.Windows.Forms.LinkLabel
		Me.lblPN = New System.Windows.Forms.Label
		Me.lblProjName = New System.Windows.Forms.Label
		Me.chkClient = New System.Windows.Forms.CheckBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.gridP = New Infragistics.Win.UltraWinGrid.UltraGrid
		Me.toolTipPayment = New System.Windows.Forms.ToolTip(Me.components)
		Me.tbrPayment = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me.frmPayment_Fill_Panel = New System.Windows.Forms.Panel
		Me.txtCliNotes = New System.Windows.Forms.RichTextBox
		Me.txtCliNotesFake = New System.Windows.Forms.TextBox
		Me._frmPayment_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frmPayment_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frmPayment_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frmPayment_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me.lnkHelp = New System.Windows.Forms.LinkLabel
		Me.cmHelp = New System.Windows.Forms.ContextMenu
		Me.MenuItem4 = New System.Windows.Forms.MenuItem
		Me.MenuItem5 = New System.Windows.Forms.MenuItem
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.MenuItem13 = New System.Windows.Forms.MenuItem
		Me.MenuItem8 = New System.Windows.Forms.MenuItem
		Me.MenuItem9 = New System.Windows.Forms.MenuItem
		Me.Panel1.SuspendLayout()
		CType(Me.cmbInv, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbClient, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbMethod, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbPay, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.gridP, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tbrPayment, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmPayment_Fill_Panel.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.Panel1.Controls.Add(Me.chkShowVoid)
		Me.Panel1.Controls.Add(Me.cmdCC)
		Me.Panel1.Controls.Add(Me.chkProject)
		Me.Panel1.Controls.Add(Me.Label5)
		Me.Panel1.Controls.Add(Me.Label10)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.label12)
		Me.Panel1.Controls.Add(Me.lblProjectRetainer)
		Me.Panel1.Controls.Add(Me.lblPR)
		Me.Panel1.Controls.Add(Me.lblClientRetainer)
		Me.Panel1.Controls.Add(Me.lblCR)
		Me.Panel1.Controls.Add(Me.Label15)
		Me.Panel1.Controls.Add(Me.Label14)
		Me.Panel1.Controls.Add(Me.cmbInv)
		Me.Panel1.Controls.Add(Me.Label2)
		Me.Panel1.Controls.Add(Me.cmbViewBy)
		Me.Panel1.Controls.Add(Me.Label3)
		Me.Panel1.Controls.Add(Me.cmbProj)
		Me.Panel1.Controls.Add(Me.cmbClient)
		Me.Panel1.Controls.Add(Me.Label6)
		Me.Panel1.Controls.Add(Me.datePay)
		Me.Panel1.Controls.Add(Me.Label7)
		Me.Panel1.Controls.Add(Me.cmbMethod)
		Me.Panel1.Controls.Add(Me.Label8)
		Me.Panel1.Controls.Add(Me.mskPayAmt)
		Me.Panel1.Controls.Add(Me.lblMskAmt)
		Me.Panel1.Controls.Add(Me.chkRetainer)
		Me.Panel1.Controls.Add(Me.Label9)
		Me.Panel1.Controls.Add(Me.cmbRef)
		Me.Panel1.Controls.Add(Me.cmbMemo)
		Me.Panel1.Controls.Add(Me.cmbPay)
		Me.Panel1.Controls.Add(Me.chkHidePaidInv)
		Me.Panel1.Controls.Add(Me.chkAutoApply)
		Me.Panel1.Controls.Add(Me.Label13)
		Me.Panel1.Controls.Add(Me.lblNetBal)
		Me.Panel1.Controls.Add(Me.lblRemainder)
		Me.Panel1.Controls.Add(Me.lblCreditReport)
		Me.Panel1.Controls.Add(Me.lblPN)
		Me.Panel1.Controls.Add(Me.lblProjName)
		Me.Panel1.Controls.Add(Me.chkClient)
		Me.Panel1.Location = New System.Drawing.Point(2, -1)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(703, 305)
		Me.Panel1.TabIndex = 0
		'
		'chkShowVoid
		'
		Me.chkShowVoid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkShowVoid.Location = New System.Drawing.Point(12, 211)
		Me.chkShowVoid.Name = "chkShowVoid"
		Me.chkShowVoid.Size = New System.Drawing.Size(90, 33)
		Me.chkShowVoid.TabIndex = 727
		Me.chkShowVoid.Text = "Show Void Payments"
		Me.chkShowVoid.UseVisualStyleBackColor = True
		'
		'cmdCC
		'
		Me.cmdCC.Location = New System.Drawing.Point(222, 139)
		Me.cmdCC.Name = "cmdCC"
		Me.cmdCC.Size = New System.Drawing.Size(126, 24)
		Me.cmdCC.TabIndex = 726
		Me.cmdCC.Text = "Process Credit Card"
		Me.cmdCC.UseVisualStyleBackColor = True
		'
		'chkProject
		'
		Me.chkProject.Location = New System.Drawing.Point(366, 48)
		Me.chkProject.Name = "chkProject"
		Me.chkProject.Size = New System.Drawing.Size(114, 17)
		Me.chkProject.TabIndex = 719
		Me.chkProject.Text = "Show Active Only"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(364, 154)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(107, 12)
		Me.Label5.TabIndex = 707
		Me.Label5.Text = "Previous Payments:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label10
		'
		Me.Label10.Location = New System.Drawing.Point(126, 154)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(60, 12)
		Me.Label10.TabIndex = 706
		Me.Label10.Text = "Memo:"
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(8, 11)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(94, 16)
		Me.Label1.TabIndex = 708
		Me.Label1.Text = "View by"
		'
		'label12
		'
		Me.label12.BackColor = System.Drawing.Color.Transparent
		Me.label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label12.Location = New System.Drawing.Point(362, 248)
		Me.label12.Name = "label12"
		Me.label12.Size = New System.Drawing.Size(176, 14)
		Me.label12.TabIndex = 12
		Me.label12.Text = "Unused Payment:"
		'
		'lblProjectRetainer
		'
		Me.lblProjectRetainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblProjectRetainer.BackColor = System.Drawing.Color.AliceBlue
		Me.lblProjectRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblProjectRetainer.Location = New System.Drawing.Point(364, 220)
		Me.lblProjectRetainer.Name = "lblProjectRetainer"
		Me.lblProjectRetainer.Size = New System.Drawing.Size(330, 20)
		Me.lblProjectRetainer.TabIndex = 723
		Me.lblProjectRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblPR
		'
		Me.lblPR.Location = New System.Drawing.Point(366, 204)
		Me.lblPR.Name = "lblPR"
		Me.lblPR.Size = New System.Drawing.Size(210, 12)
		Me.lblPR.TabIndex = 722
		Me.lblPR.Text = "Project Retainer Available:"
		Me.lblPR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblClientRetainer
		'
		Me.lblClientRetainer.BackColor = System.Drawing.Color.AliceBlue
		Me.lblClientRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblClientRetainer.Location = New System.Drawing.Point(128, 220)
		Me.lblClientRetainer.Name = "lblClientRetainer"
		Me.lblClientRetainer.Size = New System.Drawing.Size(220, 20)
		Me.lblClientRetainer.TabIndex = 721
		Me.lblClientRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblCR
		'
		Me.lblCR.Location = New System.Drawing.Point(130, 204)
		Me.lblCR.Name = "lblCR"
		Me.lblCR.Size = New System.Drawing.Size(142, 12)
		Me.lblCR.TabIndex = 720
		Me.lblCR.Text = "Client Retainer Available:"
		Me.lblCR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label15
		'
		Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label15.Location = New System.Drawing.Point(5, 292)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(684, 2)
		Me.Label15.TabIndex = 713
		'
		'Label14
		'
		Me.Label14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label14.Location = New System.Drawing.Point(5, 92)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(684, 2)
		Me.Label14.TabIndex = 712
		'
		'cmbInv
		'
		Me.cmbInv.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
		Me.cmbInv.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance1.TextHAlignAsString = "Left"
		Me.cmbInv.DisplayLayout.Override.CellAppearance = Appearance1
		Appearance2.TextHAlignAsString = "Left"
		Me.cmbInv.DisplayLayout.Override.HeaderAppearance = Appearance2
		Appearance3.BackColor2 = System.Drawing.Color.PowderBlue
		Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Me.cmbInv.DisplayLayout.Override.RowAlternateAppearance = Appearance3
		Me.cmbInv.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.cmbInv.DropDownWidth = 216
		Me.cmbInv.Location = New System.Drawing.Point(128, 27)
		Me.cmbInv.Name = "cmbInv"
		Me.cmbInv.Size = New System.Drawing.Size(222, 20)
		Me.cmbInv.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Location = New System.Drawing.Point(126, 11)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(114, 16)
		Me.Label2.TabIndex = 709
		Me.Label2.Text = "Client ID"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmbViewBy
		'
		Me.cmbViewBy.Location = New System.Drawing.Point(8, 27)
		Me.cmbViewBy.Name = "cmbViewBy"
		Me.cmbViewBy.Size = New System.Drawing.Size(108, 21)
		Me.cmbViewBy.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(362, 11)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(244, 16)
		Me.Label3.TabIndex = 710
		Me.Label3.Text = "Project ID"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmbProj
		'
		Me.cmbProj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
		Me.cmbProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cmbProj.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.cmbProj.Location = New System.Drawing.Point(364, 27)
		Me.cmbProj.Name = "cmbProj"
		Me.cmbProj.Size = New System.Drawing.Size(330, 20)
		Me.cmbProj.TabIndex = 4
		'
		'cmbClient
		'
		Me.cmbClient.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
		Me.cmbClient.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cmbClient.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.cmbClient.Location = New System.Drawing.Point(128, 27)
		Me.cmbClient.Name = "cmbClient"
		Me.cmbClient.Size = New System.Drawing.Size(222, 20)
		Me.cmbClient.TabIndex = 2
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 104)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(44, 12)
		Me.Label6.TabIndex = 701
		Me.Label6.Text = "Date:"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'datePay
		'
		Me.datePay.CustomFormat = "MM/dd/yyyy"
		Me.datePay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.datePay.Location = New System.Drawing.Point(8, 118)
		Me.datePay.Name = "datePay"
		Me.datePay.Size = New System.Drawing.Size(108, 20)
		Me.datePay.TabIndex = 5
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(126, 104)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(84, 12)
		Me.Label7.TabIndex = 704
		Me.Label7.Text = "Pay Method:"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmbMethod
		'
		Me.cmbMethod.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
		Me.cmbMethod.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cmbMethod.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.cmbMethod.Location = New System.Drawing.Point(128, 118)
		Me.cmbMethod.MaxDropDownItems = 10
		Me.cmbMethod.Name = "cmbMethod"
		Me.cmbMethod.Size = New System.Drawing.Size(220, 20)
		Me.cmbMethod.TabIndex = 6
		'
		'Label8
		'
		Me.Label8.Location = New System.Drawing.Point(364, 104)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(70, 12)
		Me.Label8.TabIndex = 705
		Me.Label8.Text = "Amount:"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'mskPayAmt
		'
		Me.mskPayAmt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mskPayAmt.Location = New System.Drawing.Point(364, 118)
		Me.mskPayAmt.MaxLength = 15
		Me.mskPayAmt.Multiline = True
		Me.mskPayAmt.Name = "mskPayAmt"
		Me.mskPayAmt.Size = New System.Drawing.Size(330, 20)
		Me.mskPayAmt.TabIndex = 7
		'
		'lblMskAmt
		'
		Me.lblMskAmt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblMskAmt.BackColor = System.Drawing.Color.White
		Me.lblMskAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblMskAmt.Location = New System.Drawing.Point(364, 118)
		Me.lblMskAmt.Name = "lblMskAmt"
		Me.lblMskAmt.Size = New System.Drawing.Size(330, 20)
		Me.lblMskAmt.TabIndex = 200
		'
		'chkRetainer
		'
		Me.chkRetainer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkRetainer.Location = New System.Drawing.Point(230, 98)
		Me.chkRetainer.Name = "chkRetainer"
		Me.chkRetainer.Size = New System.Drawing.Size(118, 18)
		Me.chkRetainer.TabIndex = 13
		Me.chkRetainer.Text = "Appl&y as Retainer"
		Me.chkRetainer.TextAlign = System.Drawing.ContentAlignment.TopLeft
		'
		'Label9
		'
		Me.Label9.Location = New System.Drawing.Point(8, 154)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(76, 12)
		Me.Label9.TabIndex = 702
		Me.Label9.Text = "Reference:"
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmbRef
		'
		Me.cmbRef.Location = New System.Drawing.Point(8, 170)
		Me.cmbRef.Name = "cmbRef"
		Me.cmbRef.Size = New System.Drawing.Size(108, 21)
		Me.cmbRef.TabIndex = 9
		'
		'cmbMemo
		'
		Me.cmbMemo.Location = New System.Drawing.Point(128, 170)
		Me.cmbMemo.Name = "cmbMemo"
		Me.cmbMemo.Size = New System.Drawing.Size(220, 21)
		Me.cmbMemo.TabIndex = 10
		'
		'cmbPay
		'
		Me.cmbPay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbPay.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
		Me.cmbPay.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Me.cmbPay.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPay.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.cmbPay.Location = New System.Drawing.Point(364, 170)
		Me.cmbPay.Name = "cmbPay"
		Me.cmbPay.Size = New System.Drawing.Size(330, 20)
		Me.cmbPay.TabIndex = 12
		'
		'chkHidePaidInv
		'
		Me.chkHidePaidInv.Checked = True
		Me.chkHidePaidInv.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkHidePaidInv.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkHidePaidInv.Location = New System.Drawing.Point(13, 250)
		Me.chkHidePaidInv.Name = "chkHidePaidInv"
		Me.chkHidePaidInv.Size = New System.Drawing.Size(78, 39)
		Me.chkHidePaidInv.TabIndex = 14
		Me.chkHidePaidInv.Text = "Hide Paid &Invoices"
		'
		'chkAutoApply
		'
		Me.chkAutoApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkAutoApply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.chkAutoApply.Location = New System.Drawing.Point(599, 99)
		Me.chkAutoApply.Name = "chkAutoApply"
		Me.chkAutoApply.Size = New System.Drawing.Size(90, 17)
		Me.chkAutoApply.TabIndex = 8
		Me.chkAutoApply.Text = "Auto Apply"
		Me.chkAutoApply.TextAlign = System.Drawing.ContentAlignment.TopLeft
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(126, 248)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(60, 14)
		Me.Label13.TabIndex = 12
		Me.Label13.Text = "Balance:"
		'
		'lblNetBal
		'
		Me.lblNetBal.BackColor = System.Drawing.Color.AliceBlue
		Me.lblNetBal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblNetBal.Location = New System.Drawing.Point(128, 264)
		Me.lblNetBal.Name = "lblNetBal"
		Me.lblNetBal.Size = New System.Drawing.Size(220, 20)
		Me.lblNetBal.TabIndex = 23
		Me.lblNetBal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblRemainder
		'
		Me.lblRemainder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblRemainder.BackColor = System.Drawing.Color.AliceBlue
		Me.lblRemainder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblRemainder.Location = New System.Drawing.Point(364, 264)
		Me.lblRemainder.Name = "lblRemainder"
		Me.lblRemainder.Size = New System.Drawing.Size(330, 20)
		Me.lblRemainder.TabIndex = 22
		Me.lblRemainder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblCreditReport
		'
		Me.lblCreditReport.ActiveLinkColor = System.Drawing.Color.Blue
		Me.lblCreditReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCreditReport.LinkColor = System.Drawing.Color.Blue
		Me.lblCreditReport.Location = New System.Drawing.Point(564, 245)
		Me.lblCreditReport.Name = "lblCreditReport"
		Me.lblCreditReport.Size = New System.Drawing.Size(134, 18)
		Me.lblCreditReport.TabIndex = 21
		Me.lblCreditReport.TabStop = True
		Me.lblCreditReport.Text = "Print Credit Memo Report"
		Me.lblCreditReport.Visible = False
		Me.lblCreditReport.VisitedLinkColor = System.Drawing.Color.Blue
		'
		'lblPN
		'
		Me.lblPN.BackColor = System.Drawing.Color.Transparent
		Me.lblPN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPN.Location = New System.Drawing.Point(4, 64)
		Me.lblPN.Name = "lblPN"
		Me.lblPN.Size = New System.Drawing.Size(121, 21)
		Me.lblPN.TabIndex = 711
		Me.lblPN.Text = "Project Name: "
		Me.lblPN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblProjName
		'
		Me.lblProjName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblProjName.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.lblProjName.Location = New System.Drawing.Point(128, 66)
		Me.lblProjName.Name = "lblProjName"
		Me.lblProjName.Size = New System.Drawing.Size(566, 19)
		Me.lblProjName.TabIndex = 5
		Me.lblProjName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chkClient
		'
		Me.chkClient.Location = New System.Drawing.Point(130, 48)
		Me.chkClient.Name = "chkClient"
		Me.chkClient.Size = New System.Drawing.Size(114, 17)
		Me.chkClient.TabIndex = 718
		Me.chkClient.Text = "Show Active Only"
		Me.chkClient.TextAlign = System.Drawing.ContentAlignment.TopLeft
		'
		'Label11
		'
		Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label11.Location = New System.Drawing.Point(6, 377)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(120, 34)
		Me.Label11.TabIndex = 703
		Me.Label11.Text = "Client Notes:"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'gridP
		'
		Me.gridP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Appearance4.BackColor = System.Drawing.Color.White
		Me.gridP.DisplayLayout.Appearance = Appearance4
		Me.gridP.DisplayLayout.Tag = "ExpCode"
		Me.gridP.Location = New System.Drawing.Point(2, 302)
		Me.gridP.Name = "gridP"
		Me.gridP.Size = New System.Drawing.Size(702, 135)
		Me.gridP.TabIndex = 11
		Me.gridP.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
		Me.gridP.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
		'
		'tbrPayment
		'
		Me.tbrPayment.DesignerFlags = 1
		Me.tbrPayment.ShowFullMenusDelay = 500
		Me.tbrPayment.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
		UltraToolbar1.Text = "popUpVendor"
		UltraToolbar1.Visible = False
		UltraToolbar2.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
		UltraToolbar2.FloatingLocation = New System.Drawing.Point(215, 313)
		UltraToolbar2.FloatingSize = New System.Drawing.Size(89, 22)
		UltraToolbar2.Text = "popUpCombo"
		UltraToolbar2.Visible = False
		Me.tbrPayment.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
		PopupMenuTool2.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
		PopupMenuTool2.SharedProps.Caption = "popUpVendor"
		ButtonTool4.InstanceProps.IsFirstInGroup = True
		ButtonTool7.InstanceProps.IsFirstInGroup = True
		PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
		Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
		ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance5
		ButtonTool10.SharedProps.Caption = "&New"
		Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
		ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
		ButtonTool11.SharedProps.Caption = "Sa&ve"
		Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
		ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance7
		ButtonTool12.SharedProps.Caption = "&Refresh"
		Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
		ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance8
		ButtonTool13.SharedProps.Caption = "&Print   "
		Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
		ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance9
		ButtonTool14.SharedProps.Caption = "&Delete"
		Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
		ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance10
		ButtonTool15.SharedProps.Caption = "Send to &QuickBooks"
		Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
		ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance11
		ButtonTool16.SharedProps.Caption = "C&ancel"
		ButtonTool16.SharedProps.Visible = False
		Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
		ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance12
		ButtonTool17.SharedProps.Caption = "Search"
		Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
		ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance13
		ButtonTool18.SharedProps.Caption = "Send to Excel"
		Me.tbrPayment.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18})
		'
		'TB
		'
		Me.TB.DesignerFlags = 0
		Me.TB.DockWithinContainer = Me
		Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
		Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
		Me.TB.MdiMergeable = False
		Me.TB.ShowFullMenusDelay = 500
		Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
		UltraToolbar3.DockedColumn = 0
		UltraToolbar3.DockedRow = 0
		UltraToolbar3.FloatingSize = New System.Drawing.Size(948, 32)
		PopupMenuTool6.InstanceProps.IsFirstInGroup = True
		ButtonTool19.InstanceProps.IsFirstInGroup = True
		ButtonTool21.InstanceProps.IsFirstInGroup = True
		UltraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool6, PopupMenuTool3, StateButtonTool1, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25})
		UltraToolbar3.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar3.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar3.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar3.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
		UltraToolbar3.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
		UltraToolbar3.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
		UltraToolbar3.Text = "TB"
		Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar3})
		Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
		ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance14
		ButtonTool26.SharedProps.Caption = "&Help"
		ButtonTool26.SharedProps.Category = "Buttons"
		ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
		Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
		ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance15
		ButtonTool27.SharedProps.Caption = "&Print"
		ButtonTool27.SharedProps.Category = "Buttons"
		Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
		ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance16
		ButtonTool28.SharedProps.Caption = "&Save"
		ButtonTool28.SharedProps.Category = "Buttons"
		ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
		Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
		ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance17
		ButtonTool29.SharedProps.Caption = "&Delete"
		ButtonTool29.SharedProps.Category = "Buttons"
		Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
		ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance18
		ButtonTool30.SharedProps.Caption = "&New"
		ButtonTool30.SharedProps.Category = "Buttons"
		Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
		ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance19
		ButtonTool31.SharedProps.Caption = "&Close"
		ButtonTool31.SharedProps.Category = "Buttons"
		Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
		PopupMenuTool4.SharedProps.AppearancesSmall.Appearance = Appearance20
		PopupMenuTool4.SharedProps.Caption = "Send To"
		PopupMenuTool4.SharedProps.ToolTipText = "Send Selected Record to . . ."
		PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool32, ButtonTool33})
		Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
		ButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance21
		ButtonTool34.SharedProps.Caption = "QuickBooks"
		Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
		ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance22
		ButtonTool35.SharedProps.Caption = "Microsoft OA"
		Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
		StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance23
		StateButtonTool2.SharedProps.Caption = "Auto Fit"
		StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.DefaultForToolType
		StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
		Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
		ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance24
		ButtonTool36.SharedProps.Caption = "Ca&ncel"
		Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
		ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance25
		ButtonTool37.SharedProps.Caption = "&Refresh"
		ButtonTool37.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
		Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
		StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance26
		StateButtonTool3.SharedProps.Caption = "Show Memo"
		StateButtonTool3.SharedProps.ToolTipText = "Show Client Memo"
		Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
		PopupMenuTool5.SharedProps.AppearancesSmall.Appearance = Appearance37
		PopupMenuTool5.SharedProps.Caption = "Layout"
		PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool5, StateButtonTool6})
		Appearance38.Image = CType(resources.GetObject("Appearance38.Image"), Object)
		StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance38
		StateButtonTool4.SharedProps.Caption = "Best Fit"
		Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, PopupMenuTool4, ButtonTool34, ButtonTool35, StateButtonTool2, ButtonTool36, ButtonTool37, StateButtonTool3, PopupMenuTool5, StateButtonTool4})
		'
		'frmPayment_Fill_Panel
		'
		Me.frmPayment_Fill_Panel.Controls.Add(Me.gridP)
		Me.frmPayment_Fill_Panel.Controls.Add(Me.txtCliNotes)
		Me.frmPayment_Fill_Panel.Controls.Add(Me.Panel1)
		Me.frmPayment_Fill_Panel.Controls.Add(Me.txtCliNotesFake)
		Me.frmPayment_Fill_Panel.Controls.Add(Me.Label11)
		Me.frmPayment_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
		Me.frmPayment_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.frmPayment_Fill_Panel.Location = New System.Drawing.Point(0, 50)
		Me.frmPayment_Fill_Panel.Name = "frmPayment_Fill_Panel"
		Me.frmPayment_Fill_Panel.Size = New System.Drawing.Size(704, 440)
		Me.frmPayment_Fill_Panel.TabIndex = 0
		'
		'txtCliNotes
		'
		Me.txtCliNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.txtCliNotes.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtCliNotes.Location = New System.Drawing.Point(133, 380)
		Me.txtCliNotes.Name = "txtCliNotes"
		Me.txtCliNotes.Size = New System.Drawing.Size(551, 48)
		Me.txtCliNotes.TabIndex = 704
		Me.txtCliNotes.Text = ""
		'
		'txtCliNotesFake
		'
		Me.txtCliNotesFake.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.txtCliNotesFake.Location = New System.Drawing.Point(130, 377)
		Me.txtCliNotesFake.Multiline = True
		Me.txtCliNotesFake.Name = "txtCliNotesFake"
		Me.txtCliNotesFake.Size = New System.Drawing.Size(558, 55)
		Me.txtCliNotesFake.TabIndex = 17
		'
		'_frmPayment_Toolbars_Dock_Area_Left
		'
		Me._frmPayment_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmPayment_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._frmPayment_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frmPayment_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmPayment_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
		Me._frmPayment_Toolbars_Dock_Area_Left.Name = "_frmPayment_Toolbars_Dock_Area_Left"
		Me._frmPayment_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 440)
		Me._frmPayment_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
		'
		'_frmPayment_Toolbars_Dock_Area_Right
		'
		Me._frmPayment_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmPayment_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._frmPayment_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frmPayment_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmPayment_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(704, 50)
		Me._frmPayment_Toolbars_Dock_Area_Right.Name = "_frmPayment_Toolbars_Dock_Area_Right"
		Me._frmPayment_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 440)
		Me._frmPayment_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
		'
		'_frmPayment_Toolbars_Dock_Area_Top
		'
		Me._frmPayment_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmPayment_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._frmPayment_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frmPayment_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmPayment_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frmPayment_Toolbars_Dock_Area_Top.Name = "_frmPayment_Toolbars_Dock_Area_Top"
		Me._frmPayment_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(704, 50)
		Me._frmPayment_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
		'
		'_frmPayment_Toolbars_Dock_Area_Bottom
		'
		Me._frmPayment_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frmPayment_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._frmPayment_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frmPayment_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frmPayment_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 490)
		Me._frmPayment_Toolbars_Dock_Area_Bottom.Name = "_frmPayment_Toolbars_Dock_Area_Bottom"
		Me._frmPayment_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(704, 0)
		Me._frmPayment_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
		'
		'lnkHelp
		'
		Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lnkHelp.BackColor = System.Drawing.Color.Transparent
		Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
		Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lnkHelp.Location = New System.Drawing.Point(634, 52)
		Me.lnkHelp.Name = "lnkHelp"
		Me.lnkHelp.Size = New System.Drawing.Size(67, 18)
		Me.lnkHelp.TabIndex = 30
		Me.lnkHelp.TabStop = True
		Me.lnkHelp.Text = "How Do I?"
		Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmHelp
		'
		Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem5, Me.MenuItem1, Me.MenuItem13, Me.MenuItem8, Me.MenuItem9})
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 0
		Me.MenuItem4.Text = "Record a Payment"
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 1
		Me.MenuItem5.Text = "Delete a Payment"
		Me.MenuItem5.Visible = False
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 2
		Me.MenuItem1.Text = "Calculate Late Fee"
		'
		'MenuItem13
		'
		Me.MenuItem13.Index = 3
		Me.MenuItem13.Text = "-"
		'
		'MenuItem8
		'
		Me.MenuItem8.Index = 4
		Me.MenuItem8.Text = "Use Grids"
		'
		'MenuItem9
		'
		Me.MenuItem9.Index = 5
		Me.MenuItem9.Text = "Use Calendars"
		'
		'frmPayment
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(704, 490)
		Me.tbrPayment.SetContextMenuUltra(Me, "popUpVendor")
		Me.Controls.Add(Me.lnkHelp)
		Me.Controls.Add(Me.frmPayment_Fill_Panel)
		Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frmPayment_Toolbars_Dock_Area_Bottom)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(712, 524)
		Me.Name = "frmPayment"
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Payment"
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		CType(Me.cmbInv, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbClient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbMethod, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbPay, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.gridP, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tbrPayment, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frmPayment_Fill_Panel.ResumeLayout(False)
		Me.frmPayment_Fill_Panel.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
