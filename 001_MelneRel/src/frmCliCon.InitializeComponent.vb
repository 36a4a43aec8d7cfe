Partial Public Class frmCliCon
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpTC")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTimeCard")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTimeCard")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kSetMainContact", "")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Excel")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clone")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCliCon))
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clone")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Cancel")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Excel")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Open")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kSetMainContact", "")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextBoxTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kExpand", "")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblMemo = New System.Windows.Forms.Label
        Me.txtExt = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.chkMainCon = New System.Windows.Forms.CheckBox
        Me.txtMI = New System.Windows.Forms.TextBox
        Me.txtFName = New System.Windows.Forms.TextBox
        Me.txtLName = New System.Windows.Forms.TextBox
        Me.txtCliConID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblZip = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtWTel = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.txtHTel = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.txtMobile = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.txtWFax = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.txtHFax = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.txtPager = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.txtZip = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.CliConToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdCliCon = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cboSalt = New System.Windows.Forms.ComboBox
        Me.cboState = New System.Windows.Forms.ComboBox
        Me.tbrCliCon = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmCliCon_Fill_Panel = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbClient = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.ComboBox
        Me.txtDepartment = New System.Windows.Forms.ComboBox
        Me.txtMemo = New System.Windows.Forms.RichTextBox
        Me.cmnuEdit = New System.Windows.Forms.ContextMenu
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.mnuRedo = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me._frmCliCon_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCliCon_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCliCon_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmCliCon_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.grdCliCon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbrCliCon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmCliCon_Fill_Panel.SuspendLayout()
        CType(Me.cmbClient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(347, 174)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(348, 2)
        Me.Label11.TabIndex = 42
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Blue
        Me.txtEmail.Location = New System.Drawing.Point(331, 379)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(160, 20)
        Me.txtEmail.TabIndex = 20
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(258, 298)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 14)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Work:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(258, 382)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 14)
        Me.Label13.TabIndex = 50
        Me.Label13.Text = "E-mail:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(258, 354)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 14)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "Mobile:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(258, 326)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 14)
        Me.Label15.TabIndex = 48
        Me.Label15.Text = "Home:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMemo
        '
        Me.lblMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMemo.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo.Location = New System.Drawing.Point(258, 415)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(65, 14)
        Me.lblMemo.TabIndex = 51
        Me.lblMemo.Text = "Memo:"
        Me.lblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExt
        '
        Me.txtExt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExt.Location = New System.Drawing.Point(560, 296)
        Me.txtExt.Name = "txtExt"
        Me.txtExt.Size = New System.Drawing.Size(135, 20)
        Me.txtExt.TabIndex = 15
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(496, 298)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 14)
        Me.Label17.TabIndex = 56
        Me.Label17.Text = "Ext:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(496, 326)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 14)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = "Fax:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(496, 354)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 14)
        Me.Label19.TabIndex = 57
        Me.Label19.Text = "Home Fax:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(496, 382)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 14)
        Me.Label20.TabIndex = 58
        Me.Label20.Text = "Pager:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkMainCon
        '
        Me.chkMainCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMainCon.BackColor = System.Drawing.Color.Transparent
        Me.chkMainCon.Location = New System.Drawing.Point(597, 42)
        Me.chkMainCon.Name = "chkMainCon"
        Me.chkMainCon.Size = New System.Drawing.Size(95, 16)
        Me.chkMainCon.TabIndex = 1
        Me.chkMainCon.Text = "Main Contact"
        Me.CliConToolTip.SetToolTip(Me.chkMainCon, "Make the Current Contact as Main Contact of the Current Client")
        Me.chkMainCon.UseVisualStyleBackColor = False
        '
        'txtMI
        '
        Me.txtMI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMI.Location = New System.Drawing.Point(525, 82)
        Me.txtMI.Name = "txtMI"
        Me.txtMI.Size = New System.Drawing.Size(30, 20)
        Me.txtMI.TabIndex = 4
        '
        'txtFName
        '
        Me.txtFName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFName.Location = New System.Drawing.Point(391, 82)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(128, 20)
        Me.txtFName.TabIndex = 3
        '
        'txtLName
        '
        Me.txtLName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLName.Location = New System.Drawing.Point(561, 82)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(134, 20)
        Me.txtLName.TabIndex = 5
        '
        'txtCliConID
        '
        Me.txtCliConID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCliConID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtCliConID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCliConID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCliConID.Location = New System.Drawing.Point(331, 43)
        Me.txtCliConID.Name = "txtCliConID"
        Me.txtCliConID.ReadOnly = True
        Me.txtCliConID.Size = New System.Drawing.Size(224, 13)
        Me.txtCliConID.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(389, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 14)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "First Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(558, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 14)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Last Name"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(489, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 14)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Title:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label6.Location = New System.Drawing.Point(258, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 14)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Contact ID:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(529, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 14)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "MI"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(258, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 14)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Name:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(258, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 14)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Department:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCompany
        '
        Me.txtCompany.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCompany.Location = New System.Drawing.Point(331, 111)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(364, 20)
        Me.txtCompany.TabIndex = 6
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(258, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 14)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "Company:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(258, 247)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 14)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "City:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStreet2
        '
        Me.txtStreet2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStreet2.Location = New System.Drawing.Point(331, 215)
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(364, 20)
        Me.txtStreet2.TabIndex = 10
        '
        'txtStreet1
        '
        Me.txtStreet1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStreet1.Location = New System.Drawing.Point(331, 186)
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(364, 20)
        Me.txtStreet1.TabIndex = 9
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(258, 189)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 14)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "Street:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.Location = New System.Drawing.Point(331, 244)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(130, 20)
        Me.txtCity.TabIndex = 11
        '
        'lblZip
        '
        Me.lblZip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZip.BackColor = System.Drawing.Color.Transparent
        Me.lblZip.Location = New System.Drawing.Point(582, 240)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(35, 29)
        Me.lblZip.TabIndex = 54
        Me.lblZip.Text = "Zip:"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblState
        '
        Me.lblState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Location = New System.Drawing.Point(462, 247)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(48, 14)
        Me.lblState.TabIndex = 53
        Me.lblState.Text = "State:"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(347, 282)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(348, 2)
        Me.Label28.TabIndex = 46
        '
        'txtWTel
        '
        Me.txtWTel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWTel.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtWTel.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtWTel.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtWTel.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtWTel.InputMask = "(999)-999-9999"
        Me.txtWTel.Location = New System.Drawing.Point(331, 295)
        Me.txtWTel.Name = "txtWTel"
        Me.txtWTel.Size = New System.Drawing.Size(160, 20)
        Me.txtWTel.TabIndex = 14
        Me.txtWTel.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtWTel.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtHTel
        '
        Me.txtHTel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHTel.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtHTel.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtHTel.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtHTel.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtHTel.InputMask = "(999)-999-9999"
        Me.txtHTel.Location = New System.Drawing.Point(331, 323)
        Me.txtHTel.Name = "txtHTel"
        Me.txtHTel.Size = New System.Drawing.Size(160, 20)
        Me.txtHTel.TabIndex = 16
        Me.txtHTel.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtHTel.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtMobile
        '
        Me.txtMobile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMobile.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtMobile.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtMobile.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtMobile.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtMobile.InputMask = "(999)-999-9999"
        Me.txtMobile.Location = New System.Drawing.Point(331, 351)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(160, 20)
        Me.txtMobile.TabIndex = 18
        Me.txtMobile.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtMobile.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtWFax
        '
        Me.txtWFax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWFax.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtWFax.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtWFax.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtWFax.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtWFax.InputMask = "(999)-999-9999"
        Me.txtWFax.Location = New System.Drawing.Point(560, 324)
        Me.txtWFax.Name = "txtWFax"
        Me.txtWFax.Size = New System.Drawing.Size(135, 20)
        Me.txtWFax.TabIndex = 17
        Me.txtWFax.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtWFax.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtHFax
        '
        Me.txtHFax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHFax.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtHFax.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtHFax.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtHFax.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtHFax.InputMask = "(999)-999-9999"
        Me.txtHFax.Location = New System.Drawing.Point(560, 352)
        Me.txtHFax.Name = "txtHFax"
        Me.txtHFax.Size = New System.Drawing.Size(135, 20)
        Me.txtHFax.TabIndex = 19
        Me.txtHFax.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtHFax.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtPager
        '
        Me.txtPager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPager.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtPager.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtPager.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtPager.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtPager.InputMask = "(999)-999-9999"
        Me.txtPager.Location = New System.Drawing.Point(560, 380)
        Me.txtPager.Name = "txtPager"
        Me.txtPager.Size = New System.Drawing.Size(135, 20)
        Me.txtPager.TabIndex = 21
        Me.txtPager.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtPager.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtZip
        '
        Me.txtZip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtZip.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.txtZip.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.txtZip.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txtZip.InputMask = "99999-9999"
        Me.txtZip.Location = New System.Drawing.Point(619, 244)
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(76, 20)
        Me.txtZip.TabIndex = 13
        Me.txtZip.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.txtZip.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'grdCliCon
        '
        Me.grdCliCon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrCliCon.SetContextMenuUltra(Me.grdCliCon, "popUpTimeCard")
        Me.grdCliCon.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.grdCliCon.Location = New System.Drawing.Point(8, 6)
        Me.grdCliCon.Name = "grdCliCon"
        Me.grdCliCon.Size = New System.Drawing.Size(215, 439)
        Me.grdCliCon.TabIndex = 23
        '
        'cboSalt
        '
        Me.cboSalt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalt.Items.AddRange(New Object() {"Mr.", "Ms.", "Mrs.", "Dr."})
        Me.cboSalt.Location = New System.Drawing.Point(331, 82)
        Me.cboSalt.Name = "cboSalt"
        Me.cboSalt.Size = New System.Drawing.Size(56, 21)
        Me.cboSalt.TabIndex = 2
        '
        'cboState
        '
        Me.cboState.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboState.Items.AddRange(New Object() {"Mr.", "Ms.", "Mrs."})
        Me.cboState.Location = New System.Drawing.Point(511, 244)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(63, 21)
        Me.cboState.TabIndex = 12
        '
        'tbrCliCon
        '
        Me.tbrCliCon.DesignerFlags = 1
        Me.tbrCliCon.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tbrCliCon.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(102, 22)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1})
        UltraToolbar1.Text = "popUpTC"
        UltraToolbar1.Visible = False
        Me.tbrCliCon.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool2.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        PopupMenuTool2.SharedProps.Caption = "popUpTimeCard"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, StateButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool10.SharedProps.Caption = "&New"
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool11.SharedProps.Caption = "Sa&ve"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool12.SharedProps.Caption = "C&lone"
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool13.SharedProps.Caption = "&Print   "
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool14.SharedProps.Caption = "&Delete"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool15.SharedProps.Caption = "C&ancel"
        ButtonTool15.SharedProps.Visible = False
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool16.SharedProps.Caption = "Find"
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool17.SharedProps.Caption = "Export to Excel"
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool18.SharedProps.Caption = "Open"
        ButtonTool18.SharedProps.Enabled = False
        StateButtonTool2.SharedProps.Caption = "Set Main Contact"
        Me.tbrCliCon.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, StateButtonTool2})
        Me.tbrCliCon.Visible = False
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
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        TextBoxTool1.InstanceProps.Width = 140
        StateButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ButtonTool27.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool1, ButtonTool19, StateButtonTool3, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool28.SharedProps.Caption = "&Help"
        ButtonTool28.SharedProps.Category = "Buttons"
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool28.SharedProps.ToolTipText = "Display Help"
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool29.SharedProps.Caption = "&Print"
        ButtonTool29.SharedProps.Category = "Buttons"
        ButtonTool29.SharedProps.ToolTipText = "View/Print the Client Contact report"
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool30.SharedProps.Caption = "C&lone"
        ButtonTool30.SharedProps.Category = "Buttons"
        ButtonTool30.SharedProps.ToolTipText = "Clone the current Contact"
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool31.SharedProps.Caption = "Sa&ve"
        ButtonTool31.SharedProps.Category = "Buttons"
        ButtonTool31.SharedProps.ToolTipText = "Save Data"
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool32.SharedProps.Caption = "&Delete"
        ButtonTool32.SharedProps.Category = "Buttons"
        ButtonTool32.SharedProps.ToolTipText = "Delete the Contact"
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool33.SharedProps.Caption = "&New"
        ButtonTool33.SharedProps.Category = "Buttons"
        ButtonTool33.SharedProps.ToolTipText = "Add a new Contact"
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool34.SharedProps.Caption = "&Close"
        ButtonTool34.SharedProps.Category = "Buttons"
        ButtonTool34.SharedProps.ToolTipText = "Close Client Contact form"
        TextBoxTool2.SharedProps.Category = "Search"
        TextBoxTool2.Text = "Search"
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance17
        StateButtonTool4.SharedProps.Caption = "Auto Fit"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool4.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool35.SharedProps.Caption = "C&ancel"
        ButtonTool35.SharedProps.Enabled = False
        ButtonTool35.SharedProps.ToolTipText = "Cancel the new Contact"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool36.SharedProps.ToolTipText = "Find"
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance20
        StateButtonTool5.SharedProps.ToolTipText = "Expand the Contact Projects list"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, TextBoxTool2, StateButtonTool4, ButtonTool35, ButtonTool36, StateButtonTool5})
        '
        'frmCliCon_Fill_Panel
        '
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label10)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.cmbClient)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label1)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtTitle)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtDepartment)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtMemo)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.cboState)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.cboSalt)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtMI)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtFName)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtLName)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtCliConID)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtEmail)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtExt)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtCompany)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtStreet2)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtStreet1)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtCity)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtWTel)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.chkMainCon)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label11)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label4)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label5)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label6)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label7)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label8)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label9)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label12)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label13)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.lblMemo)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label17)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label20)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label23)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label22)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label24)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.lblZip)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.lblState)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label28)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtHTel)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtMobile)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtWFax)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label18)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtHFax)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtPager)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.txtZip)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label15)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label19)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.grdCliCon)
        Me.frmCliCon_Fill_Panel.Controls.Add(Me.Label14)
        Me.frmCliCon_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmCliCon_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmCliCon_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmCliCon_Fill_Panel.Name = "frmCliCon_Fill_Panel"
        Me.frmCliCon_Fill_Panel.Size = New System.Drawing.Size(707, 457)
        Me.frmCliCon_Fill_Panel.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(227, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 13)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "Client:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbClient
        '
        Me.cmbClient.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbClient.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbClient.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbClient.Location = New System.Drawing.Point(329, 12)
        Me.cmbClient.Name = "cmbClient"
        Me.cmbClient.Size = New System.Drawing.Size(366, 22)
        Me.cmbClient.TabIndex = 63
        Me.cmbClient.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Location = New System.Drawing.Point(258, 274)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 14)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Additional Details:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(258, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 14)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Address Details:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtTitle.Location = New System.Drawing.Point(527, 139)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(168, 21)
        Me.txtTitle.TabIndex = 8
        '
        'txtDepartment
        '
        Me.txtDepartment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtDepartment.Location = New System.Drawing.Point(331, 139)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(157, 21)
        Me.txtDepartment.TabIndex = 7
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.Location = New System.Drawing.Point(330, 415)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(364, 30)
        Me.txtMemo.TabIndex = 22
        Me.txtMemo.Text = ""
        '
        'cmnuEdit
        '
        Me.cmnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.mnuRedo, Me.MenuItem4, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.MenuItem1, Me.mnuSelectAll})
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "&Undo"
        '
        'mnuRedo
        '
        Me.mnuRedo.Index = 1
        Me.mnuRedo.Text = "&Redo"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 3
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 4
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 5
        Me.mnuPaste.Text = "&Paste"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select &All"
        '
        '_frmCliCon_Toolbars_Dock_Area_Left
        '
        Me._frmCliCon_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCliCon_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmCliCon_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmCliCon_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCliCon_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmCliCon_Toolbars_Dock_Area_Left.Name = "_frmCliCon_Toolbars_Dock_Area_Left"
        Me._frmCliCon_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 457)
        Me._frmCliCon_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmCliCon_Toolbars_Dock_Area_Right
        '
        Me._frmCliCon_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCliCon_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmCliCon_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmCliCon_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCliCon_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(707, 50)
        Me._frmCliCon_Toolbars_Dock_Area_Right.Name = "_frmCliCon_Toolbars_Dock_Area_Right"
        Me._frmCliCon_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 457)
        Me._frmCliCon_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmCliCon_Toolbars_Dock_Area_Top
        '
        Me._frmCliCon_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCliCon_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmCliCon_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmCliCon_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCliCon_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmCliCon_Toolbars_Dock_Area_Top.Name = "_frmCliCon_Toolbars_Dock_Area_Top"
        Me._frmCliCon_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(707, 50)
        Me._frmCliCon_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmCliCon_Toolbars_Dock_Area_Bottom
        '
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 507)
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.Name = "_frmCliCon_Toolbars_Dock_Area_Bottom"
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(707, 0)
        Me._frmCliCon_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmCliCon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(240, 246, 254)
        Me.ClientSize = New System.Drawing.Size(707, 507)
        Me.tbrCliCon.SetContextMenuUltra(Me, "popUpTimeCard")
        Me.Controls.Add(Me.frmCliCon_Fill_Panel)
        Me.Controls.Add(Me._frmCliCon_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmCliCon_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmCliCon_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmCliCon_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(715, 541)
        Me.Name = "frmCliCon"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        CType(Me.grdCliCon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbrCliCon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmCliCon_Fill_Panel.ResumeLayout(False)
        Me.frmCliCon_Fill_Panel.PerformLayout()
        CType(Me.cmbClient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
