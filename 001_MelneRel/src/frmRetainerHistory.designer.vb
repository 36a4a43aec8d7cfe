Partial Class frmRetainerHistory
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim TBPayment_Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("TBPayment")
        Dim kDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kEmail As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim kPDF As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPDF")
        Dim kMemo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRetainerHistory))
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPDF")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kMemo2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim TBFilter_Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("TBFilter")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim kClearAll4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim kGo2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kRefresh2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim kClose2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kPrint3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kRefresh1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kSearch As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim kAutofit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kFilters As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kGo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance141 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ppRetHistry As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ppRetHistry")
        Dim kRefresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        GroupBox1 = New System.Windows.Forms.GroupBox()
        btnRetInvoice = New Infragistics.Win.Misc.UltraButton()
        lblCliRetPaid = New System.Windows.Forms.Label()
        lblClientRetPaid = New System.Windows.Forms.Label()
        lblProjectRetPaid = New System.Windows.Forms.Label()
        txtCRetApp = New System.Windows.Forms.Label()
        lblClientRetApp = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        lblProjectRetApp = New System.Windows.Forms.Label()
        lblProjRetPaid = New System.Windows.Forms.Label()
        lblPRetApp = New System.Windows.Forms.Label()
        lblProjRetAvail = New System.Windows.Forms.Label()
        lblProjectRetAval = New System.Windows.Forms.Label()
        lblTotalRetainer = New System.Windows.Forms.Label()
        lblClientRetAvail = New System.Windows.Forms.Label()
        lblClientRetAval = New System.Windows.Forms.Label()
        gridRHUsed = New Infragistics.Win.UltraWinGrid.UltraGrid()
        UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        pnlTBPayment = New System.Windows.Forms.Panel()
        pnlTBPayment_Fill_Panel = New System.Windows.Forms.Panel()
        _pnlTBPayment_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        TBPayment = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        _pnlTBPayment_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _pnlTBPayment_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _pnlTBPayment_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        lblClientID = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        lblProjectID = New System.Windows.Forms.Label()
        txtCliCo = New System.Windows.Forms.Label()
        txtProjID = New System.Windows.Forms.Label()
        txtCliID = New System.Windows.Forms.Label()
        gridRHReceived = New Infragistics.Win.UltraWinGrid.UltraGrid()
        UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        chkClient = New System.Windows.Forms.CheckBox()
        Label3 = New System.Windows.Forms.Label()
        cmdClientIDShow = New System.Windows.Forms.Button()
        txtClientIDSel = New System.Windows.Forms.TextBox()
        Label7 = New System.Windows.Forms.Label()
        GroupBox5 = New System.Windows.Forms.GroupBox()
        pnlTBFilter = New System.Windows.Forms.Panel()
        _pnlTBFilter_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        TBFilter = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        _pnlTBFilter_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _pnlTBFilter_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _pnlTBFilter_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        gridClientID = New Infragistics.Win.UltraWinGrid.UltraGrid()
        chkActiveOnly = New System.Windows.Forms.CheckBox()
        gridClient = New Infragistics.Win.UltraWinGrid.UltraGrid()
        OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter()
        OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand()
        OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand()
        OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand()
        cmClient = New System.Windows.Forms.ContextMenu()
        TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        frmRetainerHistory_Fill_Panel = New System.Windows.Forms.Panel()
        llblHowDoI = New System.Windows.Forms.LinkLabel()
        ssTabRH = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        _frmRetainerHistory_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _frmRetainerHistory_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _frmRetainerHistory_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        _frmRetainerHistory_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        cmnuHowDoI = New System.Windows.Forms.ContextMenu()
        mnuHowDoI1 = New System.Windows.Forms.MenuItem()
        mnuHowDoI2 = New System.Windows.Forms.MenuItem()
        mnuHowDoI3 = New System.Windows.Forms.MenuItem()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.gridRHUsed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlTBPayment.SuspendLayout()
        CType(Me.TBPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridRHReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnlTBFilter.SuspendLayout()
        CType(Me.TBFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridClientID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridClient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmRetainerHistory_Fill_Panel.SuspendLayout()
        CType(Me.ssTabRH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssTabRH.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl1.Controls.Add(Me.gridRHUsed)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(474, 336)
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.btnRetInvoice)
        Me.GroupBox1.Controls.Add(Me.lblCliRetPaid)
        Me.GroupBox1.Controls.Add(Me.lblClientRetPaid)
        Me.GroupBox1.Controls.Add(Me.lblProjectRetPaid)
        Me.GroupBox1.Controls.Add(Me.txtCRetApp)
        Me.GroupBox1.Controls.Add(Me.lblClientRetApp)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblProjectRetApp)
        Me.GroupBox1.Controls.Add(Me.lblProjRetPaid)
        Me.GroupBox1.Controls.Add(Me.lblPRetApp)
        Me.GroupBox1.Controls.Add(Me.lblProjRetAvail)
        Me.GroupBox1.Controls.Add(Me.lblProjectRetAval)
        Me.GroupBox1.Controls.Add(Me.lblTotalRetainer)
        Me.GroupBox1.Controls.Add(Me.lblClientRetAvail)
        Me.GroupBox1.Controls.Add(Me.lblClientRetAval)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox1.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 190)
        Me.GroupBox1.TabIndex = 166
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Summary:"
        '
        'btnRetInvoice
        '
        Appearance34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRetInvoice.Appearance = Appearance34
        Me.btnRetInvoice.Location = New System.Drawing.Point(18, 155)
        Me.btnRetInvoice.Name = "btnRetInvoice"
        Me.btnRetInvoice.Size = New System.Drawing.Size(200, 28)
        Me.btnRetInvoice.TabIndex = 169
        Me.btnRetInvoice.Text = "Create Retainer Invoice"
        '
        'lblCliRetPaid
        '
        Me.lblCliRetPaid.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblCliRetPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCliRetPaid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCliRetPaid.Location = New System.Drawing.Point(19, 36)
        Me.lblCliRetPaid.Name = "lblCliRetPaid"
        Me.lblCliRetPaid.Size = New System.Drawing.Size(198, 20)
        Me.lblCliRetPaid.TabIndex = 156
        Me.lblCliRetPaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClientRetPaid
        '
        Me.lblClientRetPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientRetPaid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientRetPaid.Location = New System.Drawing.Point(20, 20)
        Me.lblClientRetPaid.Name = "lblClientRetPaid"
        Me.lblClientRetPaid.Size = New System.Drawing.Size(198, 16)
        Me.lblClientRetPaid.TabIndex = 157
        Me.lblClientRetPaid.Text = "Client Retainer Paid:"
        Me.lblClientRetPaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectRetPaid
        '
        Me.lblProjectRetPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectRetPaid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectRetPaid.Location = New System.Drawing.Point(251, 20)
        Me.lblProjectRetPaid.Name = "lblProjectRetPaid"
        Me.lblProjectRetPaid.Size = New System.Drawing.Size(193, 16)
        Me.lblProjectRetPaid.TabIndex = 27
        Me.lblProjectRetPaid.Text = "Project Retainer Paid"
        Me.lblProjectRetPaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCRetApp
        '
        Me.txtCRetApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.txtCRetApp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCRetApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCRetApp.Location = New System.Drawing.Point(19, 78)
        Me.txtCRetApp.Name = "txtCRetApp"
        Me.txtCRetApp.Size = New System.Drawing.Size(198, 20)
        Me.txtCRetApp.TabIndex = 163
        Me.txtCRetApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClientRetApp
        '
        Me.lblClientRetApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientRetApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientRetApp.Location = New System.Drawing.Point(20, 62)
        Me.lblClientRetApp.Name = "lblClientRetApp"
        Me.lblClientRetApp.Size = New System.Drawing.Size(198, 16)
        Me.lblClientRetApp.TabIndex = 164
        Me.lblClientRetApp.Text = "Client Retainer Applied:"
        Me.lblClientRetApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label10.Location = New System.Drawing.Point(251, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(198, 16)
        Me.Label10.TabIndex = 161
        Me.Label10.Text = "Total Available"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectRetApp
        '
        Me.lblProjectRetApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectRetApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectRetApp.Location = New System.Drawing.Point(251, 62)
        Me.lblProjectRetApp.Name = "lblProjectRetApp"
        Me.lblProjectRetApp.Size = New System.Drawing.Size(193, 16)
        Me.lblProjectRetApp.TabIndex = 162
        Me.lblProjectRetApp.Text = "Project Retainer Applied"
        Me.lblProjectRetApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjRetPaid
        '
        Me.lblProjRetPaid.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblProjRetPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjRetPaid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjRetPaid.Location = New System.Drawing.Point(250, 36)
        Me.lblProjRetPaid.Name = "lblProjRetPaid"
        Me.lblProjRetPaid.Size = New System.Drawing.Size(198, 20)
        Me.lblProjRetPaid.TabIndex = 160
        Me.lblProjRetPaid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPRetApp
        '
        Me.lblPRetApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblPRetApp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPRetApp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPRetApp.Location = New System.Drawing.Point(250, 78)
        Me.lblPRetApp.Name = "lblPRetApp"
        Me.lblPRetApp.Size = New System.Drawing.Size(198, 20)
        Me.lblPRetApp.TabIndex = 165
        Me.lblPRetApp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjRetAvail
        '
        Me.lblProjRetAvail.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblProjRetAvail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProjRetAvail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjRetAvail.Location = New System.Drawing.Point(250, 120)
        Me.lblProjRetAvail.Name = "lblProjRetAvail"
        Me.lblProjRetAvail.Size = New System.Drawing.Size(198, 20)
        Me.lblProjRetAvail.TabIndex = 160
        Me.lblProjRetAvail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectRetAval
        '
        Me.lblProjectRetAval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectRetAval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectRetAval.Location = New System.Drawing.Point(251, 103)
        Me.lblProjectRetAval.Name = "lblProjectRetAval"
        Me.lblProjectRetAval.Size = New System.Drawing.Size(193, 16)
        Me.lblProjectRetAval.TabIndex = 161
        Me.lblProjectRetAval.Text = "Project Retainer Available:"
        Me.lblProjectRetAval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalRetainer
        '
        Me.lblTotalRetainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblTotalRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalRetainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalRetainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalRetainer.Location = New System.Drawing.Point(250, 162)
        Me.lblTotalRetainer.Name = "lblTotalRetainer"
        Me.lblTotalRetainer.Size = New System.Drawing.Size(198, 20)
        Me.lblTotalRetainer.TabIndex = 160
        Me.lblTotalRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClientRetAvail
        '
        Me.lblClientRetAvail.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.lblClientRetAvail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClientRetAvail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientRetAvail.Location = New System.Drawing.Point(19, 120)
        Me.lblClientRetAvail.Name = "lblClientRetAvail"
        Me.lblClientRetAvail.Size = New System.Drawing.Size(198, 20)
        Me.lblClientRetAvail.TabIndex = 158
        Me.lblClientRetAvail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClientRetAval
        '
        Me.lblClientRetAval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientRetAval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientRetAval.Location = New System.Drawing.Point(20, 103)
        Me.lblClientRetAval.Name = "lblClientRetAval"
        Me.lblClientRetAval.Size = New System.Drawing.Size(198, 16)
        Me.lblClientRetAval.TabIndex = 159
        Me.lblClientRetAval.Text = "Client Retainer Available:"
        Me.lblClientRetAval.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridRHUsed
        '
        Me.gridRHUsed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gridRHUsed.Cursor = System.Windows.Forms.Cursors.Default
        UltraGridBand1.SummaryFooterCaption = ""
        Me.gridRHUsed.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.gridRHUsed.Location = New System.Drawing.Point(6, 202)
        Me.gridRHUsed.Name = "gridRHUsed"
        Me.gridRHUsed.Size = New System.Drawing.Size(462, 130)
        Me.gridRHUsed.TabIndex = 24
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.gridRHReceived)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(474, 336)
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.pnlTBPayment)
        Me.GroupBox2.Controls.Add(Me.lblClientID)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblProjectID)
        Me.GroupBox2.Controls.Add(Me.txtCliCo)
        Me.GroupBox2.Controls.Add(Me.txtProjID)
        Me.GroupBox2.Controls.Add(Me.txtCliID)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox2.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 160)
        Me.GroupBox2.TabIndex = 166
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Details"
        '
        'pnlTBPayment
        '
        Me.pnlTBPayment.Controls.Add(Me.pnlTBPayment_Fill_Panel)
        Me.pnlTBPayment.Controls.Add(Me._pnlTBPayment_Toolbars_Dock_Area_Left)
        Me.pnlTBPayment.Controls.Add(Me._pnlTBPayment_Toolbars_Dock_Area_Right)
        Me.pnlTBPayment.Controls.Add(Me._pnlTBPayment_Toolbars_Dock_Area_Top)
        Me.pnlTBPayment.Controls.Add(Me._pnlTBPayment_Toolbars_Dock_Area_Bottom)
        Me.pnlTBPayment.Location = New System.Drawing.Point(0, 124)
        Me.pnlTBPayment.Name = "pnlTBPayment"
        Me.pnlTBPayment.Size = New System.Drawing.Size(462, 34)
        Me.pnlTBPayment.TabIndex = 166
        '
        'pnlTBPayment_Fill_Panel
        '
        Me.pnlTBPayment_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlTBPayment_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTBPayment_Fill_Panel.Location = New System.Drawing.Point(0, 34)
        Me.pnlTBPayment_Fill_Panel.Name = "pnlTBPayment_Fill_Panel"
        Me.pnlTBPayment_Fill_Panel.Size = New System.Drawing.Size(462, 0)
        Me.pnlTBPayment_Fill_Panel.TabIndex = 0
        '
        '_pnlTBPayment_Toolbars_Dock_Area_Left
        '
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 34)
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.Name = "_pnlTBPayment_Toolbars_Dock_Area_Left"
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 0)
        Me._pnlTBPayment_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBPayment
        '
        'TBPayment
        '
        Appearance44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TBPayment.Appearance = Appearance44
        Me.TBPayment.DesignerFlags = 1
        Me.TBPayment.DockWithinContainer = Me.pnlTBPayment
        Me.TBPayment.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TBPayment.LockToolbars = True
        Me.TBPayment.ShowFullMenusDelay = 500
        Me.TBPayment.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        TBPayment_Toolbar.DockedColumn = 0
        TBPayment_Toolbar.DockedRow = 0
        kPrint.InstanceProps.IsFirstInGroup = True
        kMemo.InstanceProps.IsFirstInGroup = True
        TBPayment_Toolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kDelete, kPrint, kEmail, kPDF, kMemo})
        TBPayment_Toolbar.Text = "TBPayment"
        Me.TBPayment.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {TBPayment_Toolbar})
        Me.TBPayment.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBPayment.ToolbarSettings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        Me.TBPayment.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.TBPayment.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool15.SharedProps.Caption = "&Delete"
        ButtonTool15.SharedProps.ToolTipText = "Delete retainer invoice"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool16.SharedProps.Caption = "Prin&t"
        ButtonTool16.SharedProps.ToolTipText = "Print retainer invoice"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool17.SharedProps.Caption = "Emai&l"
        ButtonTool17.SharedProps.ToolTipText = "Email retainer invoice"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool18.SharedProps.Caption = "PD&F"
        ButtonTool18.SharedProps.ToolTipText = "Create PDF for retainer invoice"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        kMemo2.SharedProps.AppearancesSmall.Appearance = Appearance7
        kMemo2.SharedProps.Caption = "M&emo"
        kMemo2.SharedProps.ToolTipText = "Add / Modify memo"
        Me.TBPayment.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, kMemo2})
        '
        '_pnlTBPayment_Toolbars_Dock_Area_Right
        '
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(462, 34)
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.Name = "_pnlTBPayment_Toolbars_Dock_Area_Right"
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 0)
        Me._pnlTBPayment_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBPayment
        '
        '_pnlTBPayment_Toolbars_Dock_Area_Top
        '
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.Name = "_pnlTBPayment_Toolbars_Dock_Area_Top"
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(462, 34)
        Me._pnlTBPayment_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBPayment
        '
        '_pnlTBPayment_Toolbars_Dock_Area_Bottom
        '
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 34)
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.Name = "_pnlTBPayment_Toolbars_Dock_Area_Bottom"
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(462, 0)
        Me._pnlTBPayment_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBPayment
        '
        'lblClientID
        '
        Me.lblClientID.BackColor = System.Drawing.Color.Transparent
        Me.lblClientID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClientID.Location = New System.Drawing.Point(18, 74)
        Me.lblClientID.Name = "lblClientID"
        Me.lblClientID.Size = New System.Drawing.Size(198, 13)
        Me.lblClientID.TabIndex = 16
        Me.lblClientID.Text = "Client ID:"
        Me.lblClientID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(18, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Company:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectID
        '
        Me.lblProjectID.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectID.Location = New System.Drawing.Point(254, 74)
        Me.lblProjectID.Name = "lblProjectID"
        Me.lblProjectID.Size = New System.Drawing.Size(198, 13)
        Me.lblProjectID.TabIndex = 16
        Me.lblProjectID.Text = "Project ID: "
        Me.lblProjectID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCliCo
        '
        Me.txtCliCo.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.txtCliCo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCliCo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCliCo.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtCliCo.Location = New System.Drawing.Point(18, 44)
        Me.txtCliCo.Name = "txtCliCo"
        Me.txtCliCo.Size = New System.Drawing.Size(432, 20)
        Me.txtCliCo.TabIndex = 165
        Me.txtCliCo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProjID
        '
        Me.txtProjID.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.txtProjID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProjID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProjID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtProjID.Location = New System.Drawing.Point(252, 90)
        Me.txtProjID.Name = "txtProjID"
        Me.txtProjID.Size = New System.Drawing.Size(198, 20)
        Me.txtProjID.TabIndex = 162
        Me.txtProjID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCliID
        '
        Me.txtCliID.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.txtCliID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCliID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCliID.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtCliID.Location = New System.Drawing.Point(18, 90)
        Me.txtCliID.Name = "txtCliID"
        Me.txtCliID.Size = New System.Drawing.Size(198, 20)
        Me.txtCliID.TabIndex = 161
        Me.txtCliID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridRHReceived
        '
        Me.gridRHReceived.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gridRHReceived.Cursor = System.Windows.Forms.Cursors.Default
        UltraGridBand2.SummaryFooterCaption = ""
        Me.gridRHReceived.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.gridRHReceived.Location = New System.Drawing.Point(6, 173)
        Me.gridRHReceived.Name = "gridRHReceived"
        Me.gridRHReceived.Size = New System.Drawing.Size(462, 157)
        Me.gridRHReceived.TabIndex = 23
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.chkClient)
        Me.UltraTabPageControl3.Controls.Add(Me.Label3)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdClientIDShow)
        Me.UltraTabPageControl3.Controls.Add(Me.txtClientIDSel)
        Me.UltraTabPageControl3.Controls.Add(Me.Label7)
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(474, 336)
        '
        'chkClient
        '
        Me.chkClient.BackColor = System.Drawing.Color.Transparent
        Me.chkClient.Location = New System.Drawing.Point(7, 55)
        Me.chkClient.Name = "chkClient"
        Me.chkClient.Size = New System.Drawing.Size(13, 16)
        Me.chkClient.TabIndex = 0
        Me.chkClient.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(48, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 2)
        Me.Label3.TabIndex = 22
        '
        'cmdClientIDShow
        '
        Me.cmdClientIDShow.BackColor = System.Drawing.Color.Transparent
        Me.cmdClientIDShow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClientIDShow.ForeColor = System.Drawing.Color.Blue
        Me.cmdClientIDShow.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClientIDShow.Location = New System.Drawing.Point(27, 50)
        Me.cmdClientIDShow.Name = "cmdClientIDShow"
        Me.cmdClientIDShow.Size = New System.Drawing.Size(87, 24)
        Me.cmdClientIDShow.TabIndex = 1
        Me.cmdClientIDShow.Tag = "CLIENT"
        Me.cmdClientIDShow.Text = "Cl&ients..."
        Me.cmdClientIDShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClientIDShow.UseVisualStyleBackColor = False
        '
        'txtClientIDSel
        '
        Me.txtClientIDSel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtClientIDSel.Enabled = False
        Me.txtClientIDSel.Location = New System.Drawing.Point(120, 52)
        Me.txtClientIDSel.Name = "txtClientIDSel"
        Me.txtClientIDSel.Size = New System.Drawing.Size(84, 20)
        Me.txtClientIDSel.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label7.Location = New System.Drawing.Point(10, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 16)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Filters:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.pnlTBFilter)
        Me.GroupBox5.Controls.Add(Me.gridClientID)
        Me.GroupBox5.Location = New System.Drawing.Point(215, 22)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(252, 307)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        '
        'pnlTBFilter
        '
        Me.pnlTBFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTBFilter.Controls.Add(Me._pnlTBFilter_Toolbars_Dock_Area_Left)
        Me.pnlTBFilter.Controls.Add(Me._pnlTBFilter_Toolbars_Dock_Area_Right)
        Me.pnlTBFilter.Controls.Add(Me._pnlTBFilter_Toolbars_Dock_Area_Top)
        Me.pnlTBFilter.Controls.Add(Me._pnlTBFilter_Toolbars_Dock_Area_Bottom)
        Me.pnlTBFilter.Location = New System.Drawing.Point(4, 271)
        Me.pnlTBFilter.Name = "pnlTBFilter"
        Me.pnlTBFilter.Size = New System.Drawing.Size(246, 34)
        Me.pnlTBFilter.TabIndex = 4
        '
        '_pnlTBFilter_Toolbars_Dock_Area_Left
        '
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 34)
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.Name = "_pnlTBFilter_Toolbars_Dock_Area_Left"
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 0)
        Me._pnlTBFilter_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBFilter
        '
        'TBFilter
        '
        Me.TBFilter.DesignerFlags = 1
        Me.TBFilter.DockWithinContainer = Me.pnlTBFilter
        Me.TBFilter.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TBFilter.LockToolbars = True
        Me.TBFilter.ShowFullMenusDelay = 500
        Me.TBFilter.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        TBFilter_Toolbar.DockedColumn = 0
        TBFilter_Toolbar.DockedRow = 0
        kClearAll4.InstanceProps.IsFirstInGroup = True
        TBFilter_Toolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool4, kClearAll4})
        TBFilter_Toolbar.Text = "TBFilter"
        Me.TBFilter.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {TBFilter_Toolbar})
        Me.TBFilter.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TBFilter.ToolbarSettings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        Me.TBFilter.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.TBFilter.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool10.SharedProps.ToolTipText = "AutoFit Columns"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool10.SharedProps.Caption = "Cl&ear All"
        Me.TBFilter.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool10, ButtonTool10})
        '
        '_pnlTBFilter_Toolbars_Dock_Area_Right
        '
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(246, 34)
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.Name = "_pnlTBFilter_Toolbars_Dock_Area_Right"
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 0)
        Me._pnlTBFilter_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBFilter
        '
        '_pnlTBFilter_Toolbars_Dock_Area_Top
        '
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.Name = "_pnlTBFilter_Toolbars_Dock_Area_Top"
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(246, 34)
        Me._pnlTBFilter_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBFilter
        '
        '_pnlTBFilter_Toolbars_Dock_Area_Bottom
        '
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 34)
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.Name = "_pnlTBFilter_Toolbars_Dock_Area_Bottom"
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(246, 0)
        Me._pnlTBFilter_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBFilter
        '
        'gridClientID
        '
        Me.gridClientID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridClientID.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridClientID.Location = New System.Drawing.Point(4, 10)
        Me.gridClientID.Name = "gridClientID"
        Me.gridClientID.Size = New System.Drawing.Size(245, 262)
        Me.gridClientID.TabIndex = 3
        Me.gridClientID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkActiveOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkActiveOnly.Location = New System.Drawing.Point(5, 341)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(197, 16)
        Me.chkActiveOnly.TabIndex = 18
        Me.chkActiveOnly.Text = "Show Active Clients Only"
        Me.chkActiveOnly.UseVisualStyleBackColor = False
        '
        'gridClient
        '
        Me.gridClient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridClient.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.gridClient.Location = New System.Drawing.Point(4, 3)
        Me.gridClient.Name = "gridClient"
        Me.gridClient.Size = New System.Drawing.Size(203, 332)
        Me.gridClient.TabIndex = 1
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Client", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("ClientFedID", "ClientFedID"), New System.Data.Common.DataColumnMapping("ClientCompany", "ClientCompany"), New System.Data.Common.DataColumnMapping("ClientStreet", "ClientStreet"), New System.Data.Common.DataColumnMapping("ClientStreet2", "ClientStreet2"), New System.Data.Common.DataColumnMapping("ClientCity", "ClientCity"), New System.Data.Common.DataColumnMapping("ClientState", "ClientState"), New System.Data.Common.DataColumnMapping("ClientZip", "ClientZip"), New System.Data.Common.DataColumnMapping("ClientMemo", "ClientMemo"), New System.Data.Common.DataColumnMapping("ClientLName", "ClientLName"), New System.Data.Common.DataColumnMapping("ClientFName", "ClientFName"), New System.Data.Common.DataColumnMapping("ClientMI", "ClientMI"), New System.Data.Common.DataColumnMapping("ClientSince", "ClientSince"), New System.Data.Common.DataColumnMapping("ClientMainPhone", "ClientMainPhone"), New System.Data.Common.DataColumnMapping("ClientMainExt", "ClientMainExt"), New System.Data.Common.DataColumnMapping("ClientMainFax", "ClientMainFax"), New System.Data.Common.DataColumnMapping("ClientMainSalt", "ClientMainSalt"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("ClientOther3", "ClientOther3"), New System.Data.Common.DataColumnMapping("ClientOther4", "ClientOther4"), New System.Data.Common.DataColumnMapping("ClientOther5", "ClientOther5"), New System.Data.Common.DataColumnMapping("ClientPhone", "ClientPhone"), New System.Data.Common.DataColumnMapping("ClientFax", "ClientFax"), New System.Data.Common.DataColumnMapping("ClientEmail", "ClientEmail"), New System.Data.Common.DataColumnMapping("ClientURL", "ClientURL"), New System.Data.Common.DataColumnMapping("ClientOther1", "ClientOther1"), New System.Data.Common.DataColumnMapping("ClientOther2", "ClientOther2")})})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM Client WHERE (ClientID = ?)"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ClientID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = resources.GetString("OleDbInsertCommand1.CommandText")
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ClientCity", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientCity"), New System.Data.OleDb.OleDbParameter("ClientCompany", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientCompany"), New System.Data.OleDb.OleDbParameter("ClientEmail", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientEmail"), New System.Data.OleDb.OleDbParameter("ClientFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientFax"), New System.Data.OleDb.OleDbParameter("ClientFedID", System.Data.OleDb.OleDbType.VarWChar, 9, "ClientFedID"), New System.Data.OleDb.OleDbParameter("ClientFName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientFName"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"), New System.Data.OleDb.OleDbParameter("ClientLName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientLName"), New System.Data.OleDb.OleDbParameter("ClientMainExt", System.Data.OleDb.OleDbType.VarWChar, 5, "ClientMainExt"), New System.Data.OleDb.OleDbParameter("ClientMainFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainFax"), New System.Data.OleDb.OleDbParameter("ClientMainPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainPhone"), New System.Data.OleDb.OleDbParameter("ClientMainSalt", System.Data.OleDb.OleDbType.VarWChar, 4, "ClientMainSalt"), New System.Data.OleDb.OleDbParameter("ClientMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientMemo"), New System.Data.OleDb.OleDbParameter("ClientMI", System.Data.OleDb.OleDbType.VarWChar, 1, "ClientMI"), New System.Data.OleDb.OleDbParameter("ClientOther1", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther1"), New System.Data.OleDb.OleDbParameter("ClientOther2", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther2"), New System.Data.OleDb.OleDbParameter("ClientOther3", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther3"), New System.Data.OleDb.OleDbParameter("ClientOther4", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther4"), New System.Data.OleDb.OleDbParameter("ClientOther5", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther5"), New System.Data.OleDb.OleDbParameter("ClientPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientPhone"), New System.Data.OleDb.OleDbParameter("ClientSince", System.Data.OleDb.OleDbType.DBDate, 0, "ClientSince"), New System.Data.OleDb.OleDbParameter("ClientState", System.Data.OleDb.OleDbType.VarWChar, 3, "ClientState"), New System.Data.OleDb.OleDbParameter("ClientStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet"), New System.Data.OleDb.OleDbParameter("ClientStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet2"), New System.Data.OleDb.OleDbParameter("ClientURL", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientURL"), New System.Data.OleDb.OleDbParameter("ClientZip", System.Data.OleDb.OleDbType.VarWChar, 10, "ClientZip"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainExpenseTax", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainServiceTax", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 12, "Status"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ClientCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "ClientCountry")})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT ClientCompany, ClientFName, ClientID, ClientLName, EmployeeID FROM Client"
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ClientCity", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientCity"), New System.Data.OleDb.OleDbParameter("ClientCompany", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientCompany"), New System.Data.OleDb.OleDbParameter("ClientEmail", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientEmail"), New System.Data.OleDb.OleDbParameter("ClientFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientFax"), New System.Data.OleDb.OleDbParameter("ClientFedID", System.Data.OleDb.OleDbType.VarWChar, 9, "ClientFedID"), New System.Data.OleDb.OleDbParameter("ClientFName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientFName"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"), New System.Data.OleDb.OleDbParameter("ClientLName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientLName"), New System.Data.OleDb.OleDbParameter("ClientMainExt", System.Data.OleDb.OleDbType.VarWChar, 5, "ClientMainExt"), New System.Data.OleDb.OleDbParameter("ClientMainFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainFax"), New System.Data.OleDb.OleDbParameter("ClientMainPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainPhone"), New System.Data.OleDb.OleDbParameter("ClientMainSalt", System.Data.OleDb.OleDbType.VarWChar, 4, "ClientMainSalt"), New System.Data.OleDb.OleDbParameter("ClientMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientMemo"), New System.Data.OleDb.OleDbParameter("ClientMI", System.Data.OleDb.OleDbType.VarWChar, 1, "ClientMI"), New System.Data.OleDb.OleDbParameter("ClientOther1", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther1"), New System.Data.OleDb.OleDbParameter("ClientOther2", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther2"), New System.Data.OleDb.OleDbParameter("ClientOther3", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther3"), New System.Data.OleDb.OleDbParameter("ClientOther4", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther4"), New System.Data.OleDb.OleDbParameter("ClientOther5", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther5"), New System.Data.OleDb.OleDbParameter("ClientPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientPhone"), New System.Data.OleDb.OleDbParameter("ClientSince", System.Data.OleDb.OleDbType.DBDate, 0, "ClientSince"), New System.Data.OleDb.OleDbParameter("ClientState", System.Data.OleDb.OleDbType.VarWChar, 3, "ClientState"), New System.Data.OleDb.OleDbParameter("ClientStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet"), New System.Data.OleDb.OleDbParameter("ClientStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet2"), New System.Data.OleDb.OleDbParameter("ClientURL", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientURL"), New System.Data.OleDb.OleDbParameter("ClientZip", System.Data.OleDb.OleDbType.VarWChar, 10, "ClientZip"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 2, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainExpenseTax", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "MainServiceTax", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 12, "Status"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ClientCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "ClientCountry"), New System.Data.OleDb.OleDbParameter("Original_ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ClientID", System.Data.DataRowVersion.Original, Nothing)})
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
        ButtonTool8.InstanceProps.Width = 140
        StateButtonTool3.InstanceProps.IsFirstInGroup = True
        kHelp.InstanceProps.IsFirstInGroup = True
        kRefresh2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, kGo2, StateButtonTool3, StateButtonTool2, kHelp, kPrint2, kRefresh2, kClose2})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        kHelp2.SharedProps.AppearancesSmall.Appearance = Appearance1
        kHelp2.SharedProps.Caption = "&Help"
        kHelp2.SharedProps.Category = "Buttons"
        kHelp2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance2.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        kPrint3.SharedProps.AppearancesSmall.Appearance = Appearance2
        kPrint3.SharedProps.Caption = "&Print"
        kPrint3.SharedProps.Category = "Buttons"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        kRefresh1.SharedProps.AppearancesSmall.Appearance = Appearance12
        kRefresh1.SharedProps.Caption = "&Refresh"
        kRefresh1.SharedProps.Category = "Buttons"
        kRefresh1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        Appearance10.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        kClose1.SharedProps.AppearancesSmall.Appearance = Appearance10
        kClose1.SharedProps.Caption = "&Close"
        kClose1.SharedProps.Category = "Buttons"
        kSearch.SharedProps.Category = "Search"
        kSearch.Text = "Search"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        kAutofit.SharedProps.AppearancesSmall.Appearance = Appearance14
        kAutofit.SharedProps.Caption = "Auto Fit"
        kAutofit.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kAutofit.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        kFilters.SharedProps.AppearancesSmall.Appearance = Appearance15
        kFilters.SharedProps.Caption = "Filters"
        kFilters.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        kFilters.SharedProps.ToolTipText = "Filters (On/Off)"
        Appearance141.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        kGo1.SharedProps.AppearancesSmall.Appearance = Appearance141
        kGo1.SharedProps.ToolTipText = "Find"
        ppRetHistry.SharedProps.Caption = "ppRetHistry"
        ppRetHistry.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kRefresh, kHelp1, kPrint1, kClose})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp2, kPrint3, kRefresh1, kClose1, kSearch, kAutofit, kFilters, kGo1, ppRetHistry})
        '
        'frmRetainerHistory_Fill_Panel
        '
        Me.frmRetainerHistory_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmRetainerHistory_Fill_Panel.Controls.Add(Me.ssTabRH)
        Me.frmRetainerHistory_Fill_Panel.Controls.Add(Me.gridClient)
        Me.frmRetainerHistory_Fill_Panel.Controls.Add(Me.chkActiveOnly)
        Me.frmRetainerHistory_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmRetainerHistory_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmRetainerHistory_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmRetainerHistory_Fill_Panel.Name = "frmRetainerHistory_Fill_Panel"
        Me.frmRetainerHistory_Fill_Panel.Size = New System.Drawing.Size(692, 366)
        Me.frmRetainerHistory_Fill_Panel.TabIndex = 0
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(606, 5)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(82, 16)
        Me.llblHowDoI.TabIndex = 19
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssTabRH
        '
        Me.ssTabRH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ssTabRH.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.ssTabRH.Controls.Add(Me.UltraTabPageControl1)
        Me.ssTabRH.Controls.Add(Me.UltraTabPageControl2)
        Me.ssTabRH.Controls.Add(Me.UltraTabPageControl3)
        Me.ssTabRH.Location = New System.Drawing.Point(210, 2)
        Me.ssTabRH.Name = "ssTabRH"
        Me.ssTabRH.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.ssTabRH.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.ssTabRH.Size = New System.Drawing.Size(478, 362)
        Me.ssTabRH.TabIndex = 2
        UltraTab1.Key = "Summary"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Summary"
        UltraTab2.Key = "Payment"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Payment"
        UltraTab3.Key = "Filter"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Filter"
        Me.ssTabRH.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(474, 336)
        '
        '_frmRetainerHistory_Toolbars_Dock_Area_Left
        '
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.Name = "_frmRetainerHistory_Toolbars_Dock_Area_Left"
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 366)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmRetainerHistory_Toolbars_Dock_Area_Right
        '
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(692, 50)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.Name = "_frmRetainerHistory_Toolbars_Dock_Area_Right"
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 366)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmRetainerHistory_Toolbars_Dock_Area_Top
        '
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.Name = "_frmRetainerHistory_Toolbars_Dock_Area_Top"
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(692, 50)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmRetainerHistory_Toolbars_Dock_Area_Bottom
        '
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 416)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.Name = "_frmRetainerHistory_Toolbars_Dock_Area_Bottom"
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(692, 0)
        Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI1, Me.mnuHowDoI2, Me.mnuHowDoI3})
        '
        'mnuHowDoI1
        '
        Me.mnuHowDoI1.Index = 0
        Me.mnuHowDoI1.Text = "Apply Filters"
        '
        'mnuHowDoI2
        '
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "Select Multiple Items"
        '
        'mnuHowDoI3
        '
        Me.mnuHowDoI3.Index = 2
        Me.mnuHowDoI3.Text = "Use Grids"
        '
        'frmRetainerHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(692, 416)
        Me.TB.SetContextMenuUltra(Me, "ppRetHistry")
        Me.Controls.Add(Me.frmRetainerHistory_Fill_Panel)
        Me.Controls.Add(Me._frmRetainerHistory_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRetainerHistory_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmRetainerHistory_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmRetainerHistory_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 450)
        Me.Name = "frmRetainerHistory"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Retainer History"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.gridRHUsed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlTBPayment.ResumeLayout(False)
        CType(Me.TBPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridRHReceived, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.pnlTBFilter.ResumeLayout(False)
        CType(Me.TBFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridClientID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridClient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmRetainerHistory_Fill_Panel.ResumeLayout(False)
        CType(Me.ssTabRH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ssTabRH.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
