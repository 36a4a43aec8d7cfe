Partial Class frmCreditMemo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim KAUTOFIT1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim KHELP1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim KPRINT1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim KPAYMENT1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPayment")
        Dim KNEW1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim KCANCEL1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim KSAVE1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim KDELETE1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim KCLOSE1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSave2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kDelete2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAUTOFIT2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kNew2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCancel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPayment2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPayment")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Popup_kPayment As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ppCreditMemo")
        Dim kDelete3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kNew3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kCancel3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim kPayment3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPayment")
        Dim kPrint3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kSave3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim kHelp3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kClose3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreditMemo))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmCreditMemo_Fill_Panel = New System.Windows.Forms.Panel
        Me.mskAmount = New System.Windows.Forms.TextBox
        Me.chkAutoApply = New System.Windows.Forms.CheckBox
        Me.lblAppliedTo = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.llblHowDoI = New System.Windows.Forms.LinkLabel
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.cmbMemo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblMemo = New System.Windows.Forms.Label
        Me.cmbRef = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblRefrence = New System.Windows.Forms.Label
        Me.cmbPayDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.lblCredit = New System.Windows.Forms.Label
        Me.cmbClientID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblClient = New System.Windows.Forms.Label
        Me.lblProject = New System.Windows.Forms.Label
        Me.cmbCreditMemo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.grdAppliedTo = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gridP = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me._frmCreditMemo_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCreditMemo_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCreditMemo_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmHelp = New System.Windows.Forms.ContextMenu
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmCreditMemo_Fill_Panel.SuspendLayout()
        CType(Me.cmbMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPayDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClientID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCreditMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAppliedTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        KAUTOFIT1.InstanceProps.IsFirstInGroup = True
        KHELP1.InstanceProps.IsFirstInGroup = True
        KPAYMENT1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {KAUTOFIT1, KHELP1, KPRINT1, KPAYMENT1, KNEW1, KCANCEL1, KSAVE1, KDELETE1, KCLOSE1})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Hidden
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        kHelp2.SharedProps.AppearancesSmall.Appearance = Appearance17
        kHelp2.SharedProps.Caption = "&Help"
        kHelp2.SharedProps.Category = "Buttons"
        kHelp2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        kHelp2.SharedProps.ToolTipText = "Display Help"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        kPrint2.SharedProps.AppearancesSmall.Appearance = Appearance18
        kPrint2.SharedProps.Caption = "&Print"
        kPrint2.SharedProps.Category = "Buttons"
        kPrint2.SharedProps.ToolTipText = "Print the Credit Memo Report"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        kSave2.SharedProps.AppearancesSmall.Appearance = Appearance19
        kSave2.SharedProps.Caption = "&Save"
        kSave2.SharedProps.Category = "Buttons"
        kSave2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        kSave2.SharedProps.ToolTipText = "Save the new/modified Credit Memo Information"
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        kDelete2.SharedProps.AppearancesSmall.Appearance = Appearance20
        kDelete2.SharedProps.Caption = "&Delete"
        kDelete2.SharedProps.Category = "Buttons"
        kDelete2.SharedProps.ToolTipText = "Delete the Credit Memo Payment"
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        kClose2.SharedProps.AppearancesSmall.Appearance = Appearance21
        kClose2.SharedProps.Caption = "&Close"
        kClose2.SharedProps.Category = "Buttons"
        kClose2.SharedProps.ToolTipText = "Close Credit Memo form"
        Appearance22.Image = resources.GetObject("Appearance22.Image")
        kAUTOFIT2.SharedProps.AppearancesSmall.Appearance = Appearance22
        kAUTOFIT2.SharedProps.Caption = "Auto Fit"
        kAUTOFIT2.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        kNew2.SharedProps.AppearancesSmall.Appearance = Appearance23
        kNew2.SharedProps.Caption = "&New"
        kNew2.SharedProps.ToolTipText = "Create a new credit memo "
        Appearance24.Image = resources.GetObject("Appearance24.Image")
        kCancel2.SharedProps.AppearancesSmall.Appearance = Appearance24
        kCancel2.SharedProps.Caption = "Ca&ncel"
        kCancel2.SharedProps.Enabled = False
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        kPayment2.SharedProps.AppearancesLarge.Appearance = Appearance25
        Appearance26.Image = resources.GetObject("Appearance26.Image")
        kPayment2.SharedProps.AppearancesSmall.Appearance = Appearance26
        kPayment2.SharedProps.Caption = "Pa&yment"
        kPayment2.SharedProps.ToolTipText = "Open Payment Screen"
        Popup_kPayment.SharedProps.Caption = "ppCreditMemo"
        Popup_kPayment.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kDelete3, kNew3, kCancel3, kPayment3, kPrint3, kSave3, kHelp3, kClose3})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp2, kPrint2, kSave2, kDelete2, kClose2, kAUTOFIT2, kNew2, kCancel2, kPayment2, Popup_kPayment})
        '
        'frmCreditMemo_Fill_Panel
        '
        Me.frmCreditMemo_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.mskAmount)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.chkAutoApply)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblAppliedTo)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.txtDesc)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblDesc)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.cmbMemo)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblMemo)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.cmbRef)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblRefrence)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.cmbPayDate)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblDate)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblAmount)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblCredit)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.cmbClientID)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblClient)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.lblProject)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.cmbCreditMemo)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.cmbProj)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.grdAppliedTo)
        Me.frmCreditMemo_Fill_Panel.Controls.Add(Me.gridP)
        Me.frmCreditMemo_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCreditMemo_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmCreditMemo_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmCreditMemo_Fill_Panel.Name = "frmCreditMemo_Fill_Panel"
        Me.frmCreditMemo_Fill_Panel.Size = New System.Drawing.Size(552, 428)
        Me.frmCreditMemo_Fill_Panel.TabIndex = 0
        '
        'mskAmount
        '
        Me.mskAmount.Location = New System.Drawing.Point(120, 126)
        Me.mskAmount.MaxLength = 15
        Me.mskAmount.Multiline = True
        Me.mskAmount.Name = "mskAmount"
        Me.mskAmount.Size = New System.Drawing.Size(128, 20)
        Me.mskAmount.TabIndex = 3
        Me.mskAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAutoApply
        '
        Me.chkAutoApply.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoApply.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkAutoApply.Location = New System.Drawing.Point(122, 104)
        Me.chkAutoApply.Name = "chkAutoApply"
        Me.chkAutoApply.Size = New System.Drawing.Size(89, 21)
        Me.chkAutoApply.TabIndex = 8
        Me.chkAutoApply.Text = "Auto Apply"
        Me.chkAutoApply.UseVisualStyleBackColor = False
        Me.chkAutoApply.Visible = False
        '
        'lblAppliedTo
        '
        Me.lblAppliedTo.BackColor = System.Drawing.Color.AliceBlue
        Me.lblAppliedTo.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblAppliedTo.Location = New System.Drawing.Point(6, 295)
        Me.lblAppliedTo.Name = "lblAppliedTo"
        Me.lblAppliedTo.Size = New System.Drawing.Size(72, 16)
        Me.lblAppliedTo.TabIndex = 36
        Me.lblAppliedTo.Text = "Applied To:"
        Me.lblAppliedTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(120, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 1)
        Me.Label3.TabIndex = 35
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(120, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 1)
        Me.Label2.TabIndex = 34
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.BackColor = System.Drawing.Color.Transparent
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(479, 3)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(72, 16)
        Me.llblHowDoI.TabIndex = 32
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDesc
        '
        Me.txtDesc.AcceptsReturn = True
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesc.Location = New System.Drawing.Point(120, 182)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDesc.Size = New System.Drawing.Size(368, 127)
        Me.txtDesc.TabIndex = 7
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblDesc.Location = New System.Drawing.Point(8, 182)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(96, 16)
        Me.lblDesc.TabIndex = 12
        Me.lblDesc.Text = "Description:"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMemo
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Me.cmbMemo.Appearance = Appearance2
        Me.cmbMemo.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        Me.cmbMemo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbMemo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbMemo.Location = New System.Drawing.Point(360, 154)
        Me.cmbMemo.MaxLength = 60
        Me.cmbMemo.Name = "cmbMemo"
        Me.cmbMemo.Size = New System.Drawing.Size(128, 20)
        Me.cmbMemo.TabIndex = 6
        Me.cmbMemo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblMemo
        '
        Me.lblMemo.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo.Location = New System.Drawing.Point(287, 154)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(64, 17)
        Me.lblMemo.TabIndex = 10
        Me.lblMemo.Text = "Memo:"
        Me.lblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbRef
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Me.cmbRef.Appearance = Appearance3
        Me.cmbRef.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        Me.cmbRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbRef.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbRef.Location = New System.Drawing.Point(120, 154)
        Me.cmbRef.MaxLength = 60
        Me.cmbRef.Name = "cmbRef"
        Me.cmbRef.Size = New System.Drawing.Size(128, 20)
        Me.cmbRef.TabIndex = 5
        Me.cmbRef.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblRefrence
        '
        Me.lblRefrence.BackColor = System.Drawing.Color.Transparent
        Me.lblRefrence.Location = New System.Drawing.Point(8, 155)
        Me.lblRefrence.Name = "lblRefrence"
        Me.lblRefrence.Size = New System.Drawing.Size(96, 16)
        Me.lblRefrence.TabIndex = 8
        Me.lblRefrence.Text = "Reference:"
        Me.lblRefrence.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPayDate
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Me.cmbPayDate.Appearance = Appearance4
        Me.cmbPayDate.BackColor = System.Drawing.Color.White
        Me.cmbPayDate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbPayDate.Location = New System.Drawing.Point(360, 124)
        Me.cmbPayDate.Name = "cmbPayDate"
        Me.cmbPayDate.Size = New System.Drawing.Size(128, 21)
        Me.cmbPayDate.TabIndex = 4
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Location = New System.Drawing.Point(295, 126)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(56, 16)
        Me.lblDate.TabIndex = 6
        Me.lblDate.Text = "Date:"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblAmount.Location = New System.Drawing.Point(8, 126)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(96, 16)
        Me.lblAmount.TabIndex = 4
        Me.lblAmount.Text = "Amount:"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCredit
        '
        Me.lblCredit.BackColor = System.Drawing.Color.Transparent
        Me.lblCredit.Location = New System.Drawing.Point(16, 62)
        Me.lblCredit.Name = "lblCredit"
        Me.lblCredit.Size = New System.Drawing.Size(96, 16)
        Me.lblCredit.TabIndex = 2
        Me.lblCredit.Text = "Credit Memo:"
        Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbClientID
        '
        Me.cmbClientID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        Me.cmbClientID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbClientID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbClientID.Location = New System.Drawing.Point(120, 30)
        Me.cmbClientID.Name = "cmbClientID"
        Me.cmbClientID.Size = New System.Drawing.Size(368, 20)
        Me.cmbClientID.TabIndex = 1
        Me.cmbClientID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblClient
        '
        Me.lblClient.BackColor = System.Drawing.Color.Transparent
        Me.lblClient.Location = New System.Drawing.Point(8, 31)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(96, 16)
        Me.lblClient.TabIndex = 0
        Me.lblClient.Text = "Client :"
        Me.lblClient.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProject
        '
        Me.lblProject.BackColor = System.Drawing.Color.Transparent
        Me.lblProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProject.ForeColor = System.Drawing.Color.Black
        Me.lblProject.Location = New System.Drawing.Point(8, 62)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(104, 16)
        Me.lblProject.TabIndex = 712
        Me.lblProject.Text = "Project ID"
        Me.lblProject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCreditMemo
        '
        Me.cmbCreditMemo.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        Me.cmbCreditMemo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbCreditMemo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbCreditMemo.Location = New System.Drawing.Point(120, 62)
        Me.cmbCreditMemo.Name = "cmbCreditMemo"
        Me.cmbCreditMemo.Size = New System.Drawing.Size(368, 20)
        Me.cmbCreditMemo.TabIndex = 8
        Me.cmbCreditMemo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbProj
        '
        Me.cmbProj.BorderStyle = Infragistics.Win.UIElementBorderStyle.Raised
        Me.cmbProj.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProj.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbProj.Location = New System.Drawing.Point(120, 62)
        Me.cmbProj.Name = "cmbProj"
        Me.cmbProj.Size = New System.Drawing.Size(368, 20)
        Me.cmbProj.TabIndex = 711
        Me.cmbProj.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbProj.Visible = False
        '
        'grdAppliedTo
        '
        Me.grdAppliedTo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance5.BackColor = System.Drawing.Color.White
        Me.grdAppliedTo.DisplayLayout.Appearance = Appearance5
        Me.grdAppliedTo.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAppliedTo.Location = New System.Drawing.Point(3, 315)
        Me.grdAppliedTo.Name = "grdAppliedTo"
        Me.grdAppliedTo.Size = New System.Drawing.Size(543, 108)
        Me.grdAppliedTo.TabIndex = 9
        Me.grdAppliedTo.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'gridP
        '
        Me.gridP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance6.BackColor = System.Drawing.Color.White
        Me.gridP.DisplayLayout.Appearance = Appearance6
        Me.gridP.DisplayLayout.Tag = "ExpCode"
        Me.gridP.Location = New System.Drawing.Point(3, 315)
        Me.gridP.Name = "gridP"
        Me.gridP.Size = New System.Drawing.Size(543, 108)
        Me.gridP.TabIndex = 713
        Me.gridP.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChange
        Me.gridP.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        '_frmCreditMemo_Toolbars_Dock_Area_Left
        '
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.Name = "_frmCreditMemo_Toolbars_Dock_Area_Left"
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 428)
        Me._frmCreditMemo_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmCreditMemo_Toolbars_Dock_Area_Right
        '
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(552, 75)
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.Name = "_frmCreditMemo_Toolbars_Dock_Area_Right"
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 428)
        Me._frmCreditMemo_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmCreditMemo_Toolbars_Dock_Area_Top
        '
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.Name = "_frmCreditMemo_Toolbars_Dock_Area_Top"
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(552, 75)
        Me._frmCreditMemo_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmCreditMemo_Toolbars_Dock_Area_Bottom
        '
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 503)
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.Name = "_frmCreditMemo_Toolbars_Dock_Area_Bottom"
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(552, 0)
        Me._frmCreditMemo_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem13, Me.MenuItem8, Me.MenuItem9})
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Create a Credit Memo"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 1
        Me.MenuItem13.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "Use Grids"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 3
        Me.MenuItem9.Text = "Use Calendars"
        '
        'frmCreditMemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(552, 503)
        Me.TB.SetContextMenuUltra(Me, "ppCreditMemo")
        Me.Controls.Add(Me.frmCreditMemo_Fill_Panel)
        Me.Controls.Add(Me._frmCreditMemo_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmCreditMemo_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmCreditMemo_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmCreditMemo_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(560, 537)
        Me.Name = "frmCreditMemo"
        Me.Text = "Credit Memo"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmCreditMemo_Fill_Panel.ResumeLayout(False)
        Me.frmCreditMemo_Fill_Panel.PerformLayout()
        CType(Me.cmbMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPayDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClientID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCreditMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAppliedTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
