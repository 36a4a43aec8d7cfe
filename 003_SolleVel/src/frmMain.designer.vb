Partial Class frmMain
#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> 
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim ultraTab31 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraTab32 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraTab33 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraTab34 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraTab35 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraTab36 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraTab37 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim ultraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("TB")
        Dim buttonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSupport")
        Dim buttonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim buttonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrevious")
        Dim buttonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNext")
        Dim buttonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFinish")
        Dim buttonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSupport")
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim buttonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim buttonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim buttonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrevious")
        Dim appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim buttonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNext")
        Dim appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim buttonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFinish")
        Dim appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.radOpenSQL = New System.Windows.Forms.RadioButton()
        Me.radOpenAccess = New System.Windows.Forms.RadioButton()
        Me.radDetectAut = New System.Windows.Forms.RadioButton()
        Me.label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtAccessDBName = New System.Windows.Forms.TextBox()
        Me.label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbDBName = New System.Windows.Forms.ComboBox()
        Me.chkUseWInAuth = New System.Windows.Forms.CheckBox()
        Me.txtPasswd = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtServerName = New System.Windows.Forms.TextBox()
        Me.label18 = New System.Windows.Forms.Label()
        Me.label17 = New System.Windows.Forms.Label()
        Me.label16 = New System.Windows.Forms.Label()
        Me.label15 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optWind2SQL = New System.Windows.Forms.RadioButton()
        Me.optDeltekSQL = New System.Windows.Forms.RadioButton()
        Me.optWind2NonSQL = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.grpWind2SQLServer = New System.Windows.Forms.GroupBox()
        Me.grpWind2FoxPro = New System.Windows.Forms.GroupBox()
        Me.cmdBrowseWind2 = New System.Windows.Forms.Button()
        Me.txtWindDatabase = New System.Windows.Forms.TextBox()
        Me.txtWind2SQLDatabase = New System.Windows.Forms.ComboBox()
        Me.chkWind2SQLUseWinAuth = New System.Windows.Forms.CheckBox()
        Me.txtWind2SQLPassword = New System.Windows.Forms.TextBox()
        Me.txtWind2SQLUserID = New System.Windows.Forms.TextBox()
        Me.txtWind2SQLServerName = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl7 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmdBrowseCard = New System.Windows.Forms.Button()
        Me.txtCardLoc = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabBQWind2Wizard = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox2.SuspendLayout()
        Me.UltraTabPageControl6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWind2SQLServer.SuspendLayout()
        Me.grpWind2FoxPro.SuspendLayout()
        Me.UltraTabPageControl7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.tabBQWind2Wizard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBQWind2Wizard.SuspendLayout()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.PictureBox1)
        Me.UltraTabPageControl1.Controls.Add(Me.Label7)
        Me.UltraTabPageControl1.Controls.Add(Me.Label9)
        Me.UltraTabPageControl1.Controls.Add(Me.Label8)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(600, 298)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(147, 296)
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(152, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(422, 24)
        Me.Label7.TabIndex = 55
        Me.Label7.Tag = "1000"
        Me.Label7.Text = "Welcome!"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label9.Location = New System.Drawing.Point(156, 122)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(416, 88)
        Me.Label9.TabIndex = 54
        Me.Label9.Tag = ""
        Me.Label9.Text = "This wizard walks you through the steps to convert your Wind2/Deltek FMS  data to " & _
            "BillQuick. It takes only a few steps..."
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(156, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(416, 40)
        Me.Label8.TabIndex = 53
        Me.Label8.Tag = ""
        Me.Label8.Text = "Thank you for choosing BillQuick 2008."
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.PictureBox3)
        Me.UltraTabPageControl4.Controls.Add(Me.radOpenSQL)
        Me.UltraTabPageControl4.Controls.Add(Me.radOpenAccess)
        Me.UltraTabPageControl4.Controls.Add(Me.radDetectAut)
        Me.UltraTabPageControl4.Controls.Add(Me.label10)
        Me.UltraTabPageControl4.Controls.Add(Me.Label4)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(600, 298)
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(147, 318)
        Me.PictureBox3.TabIndex = 14
        Me.PictureBox3.TabStop = False
        '
        'radOpenSQL
        '
        Me.radOpenSQL.BackColor = System.Drawing.Color.Transparent
        Me.radOpenSQL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radOpenSQL.Location = New System.Drawing.Point(230, 214)
        Me.radOpenSQL.Name = "radOpenSQL"
        Me.radOpenSQL.Size = New System.Drawing.Size(326, 30)
        Me.radOpenSQL.TabIndex = 13
        Me.radOpenSQL.Text = "Open an existing SQL Datafile."
        Me.radOpenSQL.UseVisualStyleBackColor = False
        '
        'radOpenAccess
        '
        Me.radOpenAccess.BackColor = System.Drawing.Color.Transparent
        Me.radOpenAccess.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radOpenAccess.Location = New System.Drawing.Point(230, 178)
        Me.radOpenAccess.Name = "radOpenAccess"
        Me.radOpenAccess.Size = New System.Drawing.Size(326, 30)
        Me.radOpenAccess.TabIndex = 12
        Me.radOpenAccess.Text = "Open an existing Access Datafile."
        Me.radOpenAccess.UseVisualStyleBackColor = False
        '
        'radDetectAut
        '
        Me.radDetectAut.BackColor = System.Drawing.Color.Transparent
        Me.radDetectAut.Checked = True
        Me.radDetectAut.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.radDetectAut.Location = New System.Drawing.Point(230, 142)
        Me.radDetectAut.Name = "radDetectAut"
        Me.radDetectAut.Size = New System.Drawing.Size(326, 30)
        Me.radDetectAut.TabIndex = 11
        Me.radDetectAut.TabStop = True
        Me.radDetectAut.Text = "Automatically detect BillQuick Datafile."
        Me.radDetectAut.UseVisualStyleBackColor = False
        '
        'label10
        '
        Me.label10.BackColor = System.Drawing.Color.Transparent
        Me.label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label10.Location = New System.Drawing.Point(166, 42)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(406, 82)
        Me.label10.TabIndex = 10
        Me.label10.Text = resources.GetString("label10.Text")
        Me.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(148, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(424, 40)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "BillQuick Database Type"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.PictureBox5)
        Me.UltraTabPageControl5.Controls.Add(Me.groupBox1)
        Me.UltraTabPageControl5.Controls.Add(Me.label13)
        Me.UltraTabPageControl5.Controls.Add(Me.Label5)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(600, 298)
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(147, 306)
        Me.PictureBox5.TabIndex = 15
        Me.PictureBox5.TabStop = False
        '
        'groupBox1
        '
        Me.groupBox1.BackColor = System.Drawing.Color.Transparent
        Me.groupBox1.Controls.Add(Me.cmdBrowse)
        Me.groupBox1.Controls.Add(Me.txtAccessDBName)
        Me.groupBox1.Location = New System.Drawing.Point(153, 102)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(439, 122)
        Me.groupBox1.TabIndex = 10
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "BillQuick Standard Database:"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowse.Location = New System.Drawing.Point(395, 56)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "---"
        '
        'txtAccessDBName
        '
        Me.txtAccessDBName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccessDBName.Location = New System.Drawing.Point(8, 56)
        Me.txtAccessDBName.Name = "txtAccessDBName"
        Me.txtAccessDBName.Size = New System.Drawing.Size(381, 20)
        Me.txtAccessDBName.TabIndex = 0
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.BackColor = System.Drawing.Color.Transparent
        Me.label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label13.Location = New System.Drawing.Point(155, 62)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(367, 16)
        Me.label13.TabIndex = 9
        Me.label13.Text = "Select the existing database you want to use for data transfer."
        Me.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(153, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(424, 40)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "BillQuick Database Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.PictureBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.Label3)
        Me.UltraTabPageControl2.Controls.Add(Me.groupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(600, 298)
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 318)
        Me.PictureBox2.TabIndex = 64
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label3.Location = New System.Drawing.Point(163, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(367, 16)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Select the existing database you want to use for data transfer."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'groupBox2
        '
        Me.groupBox2.BackColor = System.Drawing.Color.Transparent
        Me.groupBox2.Controls.Add(Me.cmbDBName)
        Me.groupBox2.Controls.Add(Me.chkUseWInAuth)
        Me.groupBox2.Controls.Add(Me.txtPasswd)
        Me.groupBox2.Controls.Add(Me.txtUserName)
        Me.groupBox2.Controls.Add(Me.txtServerName)
        Me.groupBox2.Controls.Add(Me.label18)
        Me.groupBox2.Controls.Add(Me.label17)
        Me.groupBox2.Controls.Add(Me.label16)
        Me.groupBox2.Controls.Add(Me.label15)
        Me.groupBox2.Location = New System.Drawing.Point(166, 86)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(416, 194)
        Me.groupBox2.TabIndex = 75
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "BillQuick SQL Server Database:"
        '
        'cmbDBName
        '
        Me.cmbDBName.Location = New System.Drawing.Point(126, 126)
        Me.cmbDBName.Name = "cmbDBName"
        Me.cmbDBName.Size = New System.Drawing.Size(274, 21)
        Me.cmbDBName.TabIndex = 17
        '
        'chkUseWInAuth
        '
        Me.chkUseWInAuth.BackColor = System.Drawing.Color.Transparent
        Me.chkUseWInAuth.Checked = True
        Me.chkUseWInAuth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseWInAuth.Location = New System.Drawing.Point(126, 153)
        Me.chkUseWInAuth.Name = "chkUseWInAuth"
        Me.chkUseWInAuth.Size = New System.Drawing.Size(274, 22)
        Me.chkUseWInAuth.TabIndex = 16
        Me.chkUseWInAuth.Text = "Use Windows Authentication."
        Me.chkUseWInAuth.UseVisualStyleBackColor = False
        '
        'txtPasswd
        '
        Me.txtPasswd.Location = New System.Drawing.Point(126, 94)
        Me.txtPasswd.Name = "txtPasswd"
        Me.txtPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswd.Size = New System.Drawing.Size(274, 20)
        Me.txtPasswd.TabIndex = 14
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(126, 66)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(274, 20)
        Me.txtUserName.TabIndex = 13
        '
        'txtServerName
        '
        Me.txtServerName.Location = New System.Drawing.Point(126, 36)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(274, 20)
        Me.txtServerName.TabIndex = 12
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.BackColor = System.Drawing.Color.Transparent
        Me.label18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label18.Location = New System.Drawing.Point(10, 124)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(109, 16)
        Me.label18.TabIndex = 11
        Me.label18.Text = "Database Name :"
        Me.label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label17
        '
        Me.label17.AutoSize = True
        Me.label17.BackColor = System.Drawing.Color.Transparent
        Me.label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label17.Location = New System.Drawing.Point(61, 66)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(59, 16)
        Me.label17.TabIndex = 10
        Me.label17.Text = "User ID :"
        Me.label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label16
        '
        Me.label16.AutoSize = True
        Me.label16.BackColor = System.Drawing.Color.Transparent
        Me.label16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label16.Location = New System.Drawing.Point(48, 96)
        Me.label16.Name = "label16"
        Me.label16.Size = New System.Drawing.Size(73, 16)
        Me.label16.TabIndex = 9
        Me.label16.Text = "Password :"
        Me.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.BackColor = System.Drawing.Color.Transparent
        Me.label15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.label15.Location = New System.Drawing.Point(28, 38)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(90, 16)
        Me.label15.TabIndex = 8
        Me.label15.Text = "Server Name :"
        Me.label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(145, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(424, 40)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "BillQuick Database Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.grpWind2FoxPro)
        Me.UltraTabPageControl6.Controls.Add(Me.Label1)
        Me.UltraTabPageControl6.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl6.Controls.Add(Me.Label6)
        Me.UltraTabPageControl6.Controls.Add(Me.PictureBox6)
        Me.UltraTabPageControl6.Controls.Add(Me.grpWind2SQLServer)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(600, 298)
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(159, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(435, 65)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optWind2SQL)
        Me.GroupBox5.Controls.Add(Me.optDeltekSQL)
        Me.GroupBox5.Controls.Add(Me.optWind2NonSQL)
        Me.GroupBox5.Location = New System.Drawing.Point(162, 100)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(432, 49)
        Me.GroupBox5.TabIndex = 77
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Wind2 Database Backend"
        '
        'optWind2SQL
        '
        Me.optWind2SQL.BackColor = System.Drawing.Color.Transparent
        Me.optWind2SQL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWind2SQL.Location = New System.Drawing.Point(280, 12)
        Me.optWind2SQL.Name = "optWind2SQL"
        Me.optWind2SQL.Size = New System.Drawing.Size(114, 30)
        Me.optWind2SQL.TabIndex = 16
        Me.optWind2SQL.Text = "SQL (Wind2)"
        Me.optWind2SQL.UseVisualStyleBackColor = False
        '
        'optDeltekSQL
        '
        Me.optDeltekSQL.BackColor = System.Drawing.Color.Transparent
        Me.optDeltekSQL.Checked = True
        Me.optDeltekSQL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDeltekSQL.Location = New System.Drawing.Point(160, 12)
        Me.optDeltekSQL.Name = "optDeltekSQL"
        Me.optDeltekSQL.Size = New System.Drawing.Size(114, 30)
        Me.optDeltekSQL.TabIndex = 15
        Me.optDeltekSQL.TabStop = True
        Me.optDeltekSQL.Text = "SQL (Deltek)"
        Me.optDeltekSQL.UseVisualStyleBackColor = False
        '
        'optWind2NonSQL
        '
        Me.optWind2NonSQL.BackColor = System.Drawing.Color.Transparent
        Me.optWind2NonSQL.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWind2NonSQL.Location = New System.Drawing.Point(53, 12)
        Me.optWind2NonSQL.Name = "optWind2NonSQL"
        Me.optWind2NonSQL.Size = New System.Drawing.Size(101, 30)
        Me.optWind2NonSQL.TabIndex = 14
        Me.optWind2NonSQL.Text = "Non-SQL"
        Me.optWind2NonSQL.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(158, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(424, 40)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "Wind2 FMS Database Name"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox6
        '
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(150, 340)
        Me.PictureBox6.TabIndex = 74
        Me.PictureBox6.TabStop = False
        '
        'grpWind2SQLServer
        '
        Me.grpWind2SQLServer.Controls.Add(Me.txtWind2SQLDatabase)
        Me.grpWind2SQLServer.Controls.Add(Me.chkWind2SQLUseWinAuth)
        Me.grpWind2SQLServer.Controls.Add(Me.txtWind2SQLPassword)
        Me.grpWind2SQLServer.Controls.Add(Me.txtWind2SQLUserID)
        Me.grpWind2SQLServer.Controls.Add(Me.txtWind2SQLServerName)
        Me.grpWind2SQLServer.Controls.Add(Me.Label21)
        Me.grpWind2SQLServer.Controls.Add(Me.Label22)
        Me.grpWind2SQLServer.Controls.Add(Me.Label23)
        Me.grpWind2SQLServer.Controls.Add(Me.Label24)
        Me.grpWind2SQLServer.Location = New System.Drawing.Point(162, 151)
        Me.grpWind2SQLServer.Name = "grpWind2SQLServer"
        Me.grpWind2SQLServer.Size = New System.Drawing.Size(432, 139)
        Me.grpWind2SQLServer.TabIndex = 78
        Me.grpWind2SQLServer.TabStop = False
        '
        'grpWind2FoxPro
        '
        Me.grpWind2FoxPro.BackColor = System.Drawing.Color.Transparent
        Me.grpWind2FoxPro.Controls.Add(Me.cmdBrowseWind2)
        Me.grpWind2FoxPro.Controls.Add(Me.txtWindDatabase)
        Me.grpWind2FoxPro.Location = New System.Drawing.Point(162, 151)
        Me.grpWind2FoxPro.Name = "grpWind2FoxPro"
        Me.grpWind2FoxPro.Size = New System.Drawing.Size(432, 138)
        Me.grpWind2FoxPro.TabIndex = 76
        Me.grpWind2FoxPro.TabStop = False
        Me.grpWind2FoxPro.Text = "Wind2 FMS Database:"
        Me.grpWind2FoxPro.Visible = False
        '
        'cmdBrowseWind2
        '
        Me.cmdBrowseWind2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowseWind2.Location = New System.Drawing.Point(381, 57)
        Me.cmdBrowseWind2.Name = "cmdBrowseWind2"
        Me.cmdBrowseWind2.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowseWind2.TabIndex = 1
        Me.cmdBrowseWind2.Text = "---"
        '
        'txtWindDatabase
        '
        Me.txtWindDatabase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWindDatabase.Location = New System.Drawing.Point(6, 57)
        Me.txtWindDatabase.Name = "txtWindDatabase"
        Me.txtWindDatabase.Size = New System.Drawing.Size(369, 20)
        Me.txtWindDatabase.TabIndex = 0
        '
        'txtWind2SQLDatabase
        '
        Me.txtWind2SQLDatabase.Location = New System.Drawing.Point(137, 87)
        Me.txtWind2SQLDatabase.Name = "txtWind2SQLDatabase"
        Me.txtWind2SQLDatabase.Size = New System.Drawing.Size(274, 21)
        Me.txtWind2SQLDatabase.TabIndex = 26
        '
        'chkWind2SQLUseWinAuth
        '
        Me.chkWind2SQLUseWinAuth.BackColor = System.Drawing.Color.Transparent
        Me.chkWind2SQLUseWinAuth.Location = New System.Drawing.Point(137, 116)
        Me.chkWind2SQLUseWinAuth.Name = "chkWind2SQLUseWinAuth"
        Me.chkWind2SQLUseWinAuth.Size = New System.Drawing.Size(274, 22)
        Me.chkWind2SQLUseWinAuth.TabIndex = 25
        Me.chkWind2SQLUseWinAuth.Text = "Use Windows Authentication."
        Me.chkWind2SQLUseWinAuth.UseVisualStyleBackColor = False
        '
        'txtWind2SQLPassword
        '
        Me.txtWind2SQLPassword.Location = New System.Drawing.Point(137, 61)
        Me.txtWind2SQLPassword.Name = "txtWind2SQLPassword"
        Me.txtWind2SQLPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWind2SQLPassword.Size = New System.Drawing.Size(274, 20)
        Me.txtWind2SQLPassword.TabIndex = 24
        '
        'txtWind2SQLUserID
        '
        Me.txtWind2SQLUserID.Location = New System.Drawing.Point(137, 36)
        Me.txtWind2SQLUserID.Name = "txtWind2SQLUserID"
        Me.txtWind2SQLUserID.Size = New System.Drawing.Size(274, 20)
        Me.txtWind2SQLUserID.TabIndex = 23
        '
        'txtWind2SQLServerName
        '
        Me.txtWind2SQLServerName.Location = New System.Drawing.Point(137, 11)
        Me.txtWind2SQLServerName.Name = "txtWind2SQLServerName"
        Me.txtWind2SQLServerName.Size = New System.Drawing.Size(274, 20)
        Me.txtWind2SQLServerName.TabIndex = 22
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label21.Location = New System.Drawing.Point(21, 89)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(109, 16)
        Me.Label21.TabIndex = 21
        Me.Label21.Text = "Database Name :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label22.Location = New System.Drawing.Point(72, 38)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 16)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "User ID :"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label23.Location = New System.Drawing.Point(59, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(73, 16)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Password :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label24.Location = New System.Drawing.Point(39, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 16)
        Me.Label24.TabIndex = 18
        Me.Label24.Text = "Server Name :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl7.Controls.Add(Me.Label14)
        Me.UltraTabPageControl7.Controls.Add(Me.PictureBox7)
        Me.UltraTabPageControl7.Controls.Add(Me.Label19)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(600, 298)
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.cmdBrowseCard)
        Me.GroupBox4.Controls.Add(Me.txtCardLoc)
        Me.GroupBox4.Location = New System.Drawing.Point(164, 125)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(412, 108)
        Me.GroupBox4.TabIndex = 80
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Wind2 FMS Card File"
        '
        'cmdBrowseCard
        '
        Me.cmdBrowseCard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowseCard.Location = New System.Drawing.Point(376, 56)
        Me.cmdBrowseCard.Name = "cmdBrowseCard"
        Me.cmdBrowseCard.Size = New System.Drawing.Size(30, 20)
        Me.cmdBrowseCard.TabIndex = 1
        Me.cmdBrowseCard.Text = "---"
        '
        'txtCardLoc
        '
        Me.txtCardLoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCardLoc.Location = New System.Drawing.Point(8, 56)
        Me.txtCardLoc.Name = "txtCardLoc"
        Me.txtCardLoc.Size = New System.Drawing.Size(362, 20)
        Me.txtCardLoc.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(160, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(424, 40)
        Me.Label14.TabIndex = 79
        Me.Label14.Text = "Wind2 FMS Card File Location"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox7
        '
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(2, 0)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(150, 340)
        Me.PictureBox7.TabIndex = 78
        Me.PictureBox7.TabStop = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(161, 57)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(414, 49)
        Me.Label19.TabIndex = 77
        Me.Label19.Text = "Please select card file location.Wind2 FMS stores card information in a file typi" & _
            "cally named Sycont.DBF. This file is normally in your Wind2FMS folder."
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.Label20)
        Me.UltraTabPageControl3.Controls.Add(Me.Label12)
        Me.UltraTabPageControl3.Controls.Add(Me.Label11)
        Me.UltraTabPageControl3.Controls.Add(Me.PictureBox4)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(600, 298)
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label20.Location = New System.Drawing.Point(171, 197)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(400, 35)
        Me.Label20.TabIndex = 59
        Me.Label20.Tag = ""
        Me.Label20.Text = "The process does not alter your Wind2 data file."
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(152, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(432, 24)
        Me.Label12.TabIndex = 58
        Me.Label12.Tag = "1000"
        Me.Label12.Text = "Finish!"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label11.Location = New System.Drawing.Point(171, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(400, 129)
        Me.Label11.TabIndex = 57
        Me.Label11.Tag = ""
        Me.Label11.Text = resources.GetString("Label11.Text")
        '
        'PictureBox4
        '
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(1, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(147, 332)
        Me.PictureBox4.TabIndex = 56
        Me.PictureBox4.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tabBQWind2Wizard)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 42)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 292)
        Me.Panel1.TabIndex = 0
        '
        'tabBQWind2Wizard
        '
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl1)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl2)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl3)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl4)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl5)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl6)
        Me.tabBQWind2Wizard.Controls.Add(Me.UltraTabPageControl7)
        Me.tabBQWind2Wizard.Location = New System.Drawing.Point(0, 0)
        Me.tabBQWind2Wizard.Name = "tabBQWind2Wizard"
        Me.tabBQWind2Wizard.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabBQWind2Wizard.Size = New System.Drawing.Size(600, 298)
        Me.tabBQWind2Wizard.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.tabBQWind2Wizard.TabIndex = 6
        ultraTab31.Key = "kWelcome"
        ultraTab31.TabPage = Me.UltraTabPageControl1
        ultraTab31.Text = "Welcome"
        ultraTab32.Key = "kDBType"
        ultraTab32.TabPage = Me.UltraTabPageControl4
        ultraTab32.Text = "Database Type"
        ultraTab33.Key = "kSQL"
        ultraTab33.TabPage = Me.UltraTabPageControl5
        ultraTab33.Text = "BQSQL Database"
        ultraTab34.Key = "kAccess"
        ultraTab34.TabPage = Me.UltraTabPageControl2
        ultraTab34.Text = "Select Database"
        ultraTab35.Key = "kWind2"
        ultraTab35.TabPage = Me.UltraTabPageControl6
        ultraTab35.Text = "Wind2 FMS Database"
        ultraTab36.Key = "kCard"
        ultraTab36.TabPage = Me.UltraTabPageControl7
        ultraTab37.Key = "kFinish"
        ultraTab37.TabPage = Me.UltraTabPageControl3
        ultraTab37.Text = "Finish"
        Me.tabBQWind2Wizard.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {ultraTab31, ultraTab32, ultraTab33, ultraTab34, ultraTab35, ultraTab36, ultraTab37})
        Me.tabBQWind2Wizard.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(600, 298)
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        ultraToolbar3.DockedColumn = 0
        ultraToolbar3.DockedRow = 0
        buttonTool2.InstanceProps.IsFirstInGroup = True
        buttonTool3.InstanceProps.IsFirstInGroup = True
        buttonTool4.InstanceProps.IsFirstInGroup = True
        ultraToolbar3.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {buttonTool1, buttonTool2, buttonTool3, buttonTool4, buttonTool5})
        ultraToolbar3.Text = "TB"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {ultraToolbar3})
        Me.UltraToolbarsManager1.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        Me.UltraToolbarsManager1.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        buttonTool6.SharedProps.AppearancesSmall.Appearance = appearance1
        buttonTool6.SharedProps.Caption = "S&upport"
        appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        buttonTool7.SharedProps.AppearancesSmall.Appearance = appearance2
        buttonTool7.SharedProps.Caption = "&Help"
        appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        buttonTool8.SharedProps.AppearancesSmall.Appearance = appearance3
        buttonTool8.SharedProps.Caption = "Ca&ncel"
        appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        buttonTool9.SharedProps.AppearancesSmall.Appearance = appearance4
        buttonTool9.SharedProps.Caption = "&Previous"
        appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        buttonTool17.SharedProps.AppearancesSmall.Appearance = appearance5
        buttonTool17.SharedProps.Caption = "&Next"
        appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        buttonTool18.SharedProps.AppearancesSmall.Appearance = appearance6
        buttonTool18.SharedProps.Caption = "Finis&h"
        buttonTool18.SharedProps.Enabled = False
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {buttonTool6, buttonTool7, buttonTool8, buttonTool9, buttonTool17, buttonTool18})
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 42)
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 292)
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(600, 42)
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 292)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(600, 42)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 334)
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(600, 0)
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 334)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wind2 FMS To BillQuick Conversion Utility"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        Me.UltraTabPageControl5.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.UltraTabPageControl6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWind2SQLServer.ResumeLayout(False)
        Me.grpWind2SQLServer.PerformLayout()
        Me.grpWind2FoxPro.ResumeLayout(False)
        Me.grpWind2FoxPro.PerformLayout()
        Me.UltraTabPageControl7.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.tabBQWind2Wizard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBQWind2Wizard.ResumeLayout(False)
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optDeltekSQL As System.Windows.Forms.RadioButton
    Friend WithEvents optWind2NonSQL As System.Windows.Forms.RadioButton
    Friend WithEvents grpWind2SQLServer As System.Windows.Forms.GroupBox
    Friend WithEvents txtWind2SQLDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents chkWind2SQLUseWinAuth As System.Windows.Forms.CheckBox
    Friend WithEvents txtWind2SQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtWind2SQLUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtWind2SQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents optWind2SQL As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents tabBQWind2Wizard As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents radOpenSQL As System.Windows.Forms.RadioButton
    Friend WithEvents radOpenAccess As System.Windows.Forms.RadioButton
    Friend WithEvents radDetectAut As System.Windows.Forms.RadioButton
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtAccessDBName As System.Windows.Forms.TextBox
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDBName As System.Windows.Forms.ComboBox
    Friend WithEvents chkUseWInAuth As System.Windows.Forms.CheckBox
    Friend WithEvents txtPasswd As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label16 As System.Windows.Forms.Label
    Friend WithEvents label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grpWind2FoxPro As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdBrowseWind2 As System.Windows.Forms.Button
    Friend WithEvents txtWindDatabase As System.Windows.Forms.TextBox
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UltraTabPageControl7 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseCard As System.Windows.Forms.Button
    Friend WithEvents txtCardLoc As System.Windows.Forms.TextBox
#End Region
End Class
