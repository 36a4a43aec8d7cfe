#Region "Imports"
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.ControlChars
Imports BQMYOBIntegration90.Sync
#End Region


Namespace BQSyncSettings
Partial Public Class clsSyncSettings
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required method for Designer support - do not modify 
    'the contents of this method with the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance10 As Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(clsSyncSettings))
        Dim DateButton1 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton
        Dim DateButton2 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton
        Dim DateButton3 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton
        Dim DateButton4 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim HelpTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reset Links")
        Dim SaveTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim CloseTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim HelpTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Appearance10 = New Infragistics.Win.Appearance
        Dim SaveTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Appearance11 = New Infragistics.Win.Appearance
        Dim CloseTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Appearance12 = New Infragistics.Win.Appearance
        Dim ButtonTool As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Reset Links")
        Appearance13 = New Infragistics.Win.Appearance
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.lblBillQuickDataFile = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbODBCDriver = New System.Windows.Forms.ComboBox
        Me.cmdBrowseMYOBApp = New System.Windows.Forms.Button
        Me.cmdLoad = New System.Windows.Forms.Button
        Me.txtMYOBApp = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMYOBDB = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdBrowseMYOB = New System.Windows.Forms.Button
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lblLastSyncSend = New System.Windows.Forms.Label
        Me.GrpAccount = New System.Windows.Forms.GroupBox
        Me.lblIncomeAcct = New System.Windows.Forms.Label
        Me.cmbInAcct = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmb4b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblAccount2 = New System.Windows.Forms.Label
        Me.lblAccount1 = New System.Windows.Forms.Label
        Me.cmb4a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Grp3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmb3b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmb3a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Opt3b = New System.Windows.Forms.RadioButton
        Me.Opt3a = New System.Windows.Forms.RadioButton
        Me.Grp2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmb2b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmb2a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Opt2b = New System.Windows.Forms.RadioButton
        Me.Opt2a = New System.Windows.Forms.RadioButton
        Me.Grp1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmb1b = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
        Me.cmb1a = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
        Me.Opt1a = New System.Windows.Forms.RadioButton
        Me.Opt1b = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optMostRecent = New System.Windows.Forms.RadioButton
        Me.optAlways = New System.Windows.Forms.RadioButton
        Me.optNever = New System.Windows.Forms.RadioButton
        Me.chkDoNotSend = New System.Windows.Forms.CheckBox
        Me.lstSendItems = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GrpG2 = New System.Windows.Forms.GroupBox
        Me.cmbG2b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbG2a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label10 = New System.Windows.Forms.Label
        Me.optg2b = New System.Windows.Forms.RadioButton
        Me.optG2a = New System.Windows.Forms.RadioButton
        Me.GrpG1 = New System.Windows.Forms.GroupBox
        Me.cmbG1b = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
        Me.cmbG1a = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.optG1b = New System.Windows.Forms.RadioButton
        Me.optG1a = New System.Windows.Forms.RadioButton
        Me.chkDoNotGet = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.optAlwaysGet = New System.Windows.Forms.RadioButton
        Me.optNeverGet = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lblLastSyncGet = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lstGetItems = New System.Windows.Forms.ListBox
        Me.clsSyncSettings_Fill_Panel = New System.Windows.Forms.Panel
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.chkZeroJointInv = New System.Windows.Forms.CheckBox
        Me._clsSyncSettings_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._clsSyncSettings_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._clsSyncSettings_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GrpAccount.SuspendLayout()
        CType(Me.cmbInAcct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb4b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb4a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp3.SuspendLayout()
        CType(Me.cmb3b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb3a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp2.SuspendLayout()
        CType(Me.cmb2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb2a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp1.SuspendLayout()
        CType(Me.cmb1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.GrpG2.SuspendLayout()
        CType(Me.cmbG2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbG2a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpG1.SuspendLayout()
        CType(Me.cmbG1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbG1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.clsSyncSettings_Fill_Panel.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.PictureBox1)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox25)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(604, 257)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(2, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(144, 246)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox25.Controls.Add(Me.lblBillQuickDataFile)
        Me.GroupBox25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox25.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox25.Location = New System.Drawing.Point(150, 166)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(448, 86)
        Me.GroupBox25.TabIndex = 3
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "BillQuick Database  "
        '
        'lblBillQuickDataFile
        '
        Me.lblBillQuickDataFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillQuickDataFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBillQuickDataFile.Location = New System.Drawing.Point(12, 19)
        Me.lblBillQuickDataFile.Name = "lblBillQuickDataFile"
        Me.lblBillQuickDataFile.Size = New System.Drawing.Size(430, 55)
        Me.lblBillQuickDataFile.TabIndex = 0
        Me.lblBillQuickDataFile.Text = "BillQuick Database"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtPassword)
        Me.GroupBox3.Controls.Add(Me.txtUserID)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbODBCDriver)
        Me.GroupBox3.Controls.Add(Me.cmdBrowseMYOBApp)
        Me.GroupBox3.Controls.Add(Me.cmdLoad)
        Me.GroupBox3.Controls.Add(Me.txtMYOBApp)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtMYOBDB)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cmdBrowseMYOB)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.Highlight
        Me.GroupBox3.Location = New System.Drawing.Point(150, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(448, 160)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "MYOB Settings"
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(267, 122)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(103, 20)
        Me.txtPassword.TabIndex = 25
        Me.txtPassword.Tag = ""
        '
        'txtUserID
        '
        Me.txtUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(146, 122)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(111, 20)
        Me.txtUserID.TabIndex = 24
        Me.txtUserID.Tag = ""
        Me.txtUserID.Text = "Administrator"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(267, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Password:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(148, 105)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "User ID:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 105)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "ODBC Driver String:"
        '
        'cmbODBCDriver
        '
        Me.cmbODBCDriver.FormattingEnabled = True
        Me.cmbODBCDriver.Items.AddRange(New Object() {"MYOAU0801", "MYOB_ODBC_AU7", "MYOB_ODBC_NZ7", "MYOB_ODBC"})
        Me.cmbODBCDriver.Location = New System.Drawing.Point(8, 122)
        Me.cmbODBCDriver.Name = "cmbODBCDriver"
        Me.cmbODBCDriver.Size = New System.Drawing.Size(132, 21)
        Me.cmbODBCDriver.TabIndex = 20
        Me.cmbODBCDriver.Text = "MYOB_ODBC_AU7"
        '
        'cmdBrowseMYOBApp
        '
        Me.cmdBrowseMYOBApp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseMYOBApp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowseMYOBApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseMYOBApp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowseMYOBApp.Location = New System.Drawing.Point(414, 76)
        Me.cmdBrowseMYOBApp.Name = "cmdBrowseMYOBApp"
        Me.cmdBrowseMYOBApp.Size = New System.Drawing.Size(28, 20)
        Me.cmdBrowseMYOBApp.TabIndex = 19
        Me.cmdBrowseMYOBApp.Text = "..."
        Me.cmdBrowseMYOBApp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBrowseMYOBApp.UseVisualStyleBackColor = False
        '
        'cmdLoad
        '
        Me.cmdLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoad.Image = CType(resources.GetObject("cmdLoad.Image"), System.Drawing.Image)
        Me.cmdLoad.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLoad.Location = New System.Drawing.Point(376, 101)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(66, 43)
        Me.cmdLoad.TabIndex = 16
        Me.cmdLoad.Text = "&Connect"
        Me.cmdLoad.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLoad.UseVisualStyleBackColor = False
        '
        'txtMYOBApp
        '
        Me.txtMYOBApp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMYOBApp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMYOBApp.Location = New System.Drawing.Point(8, 76)
        Me.txtMYOBApp.Name = "txtMYOBApp"
        Me.txtMYOBApp.Size = New System.Drawing.Size(397, 20)
        Me.txtMYOBApp.TabIndex = 15
        Me.txtMYOBApp.Tag = ""
        Me.txtMYOBApp.Text = "C:\Premier9\myobp.exe"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Tag = ""
        Me.Label3.Text = "Select MYOB Executable:"
        '
        'txtMYOBDB
        '
        Me.txtMYOBDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMYOBDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMYOBDB.Location = New System.Drawing.Point(8, 36)
        Me.txtMYOBDB.Name = "txtMYOBDB"
        Me.txtMYOBDB.Size = New System.Drawing.Size(397, 20)
        Me.txtMYOBDB.TabIndex = 13
        Me.txtMYOBDB.Text = "C:\Premier9\Clearwtr.MYO"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Select MYOB Datafile:"
        '
        'cmdBrowseMYOB
        '
        Me.cmdBrowseMYOB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseMYOB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowseMYOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseMYOB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBrowseMYOB.Location = New System.Drawing.Point(414, 36)
        Me.cmdBrowseMYOB.Name = "cmdBrowseMYOB"
        Me.cmdBrowseMYOB.Size = New System.Drawing.Size(28, 20)
        Me.cmdBrowseMYOB.TabIndex = 11
        Me.cmdBrowseMYOB.Text = "..."
        Me.cmdBrowseMYOB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBrowseMYOB.UseVisualStyleBackColor = False
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.chkZeroJointInv)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl2.Controls.Add(Me.GrpAccount)
        Me.UltraTabPageControl2.Controls.Add(Me.Grp3)
        Me.UltraTabPageControl2.Controls.Add(Me.Grp2)
        Me.UltraTabPageControl2.Controls.Add(Me.Grp1)
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl2.Controls.Add(Me.chkDoNotSend)
        Me.UltraTabPageControl2.Controls.Add(Me.lstSendItems)
        Me.UltraTabPageControl2.Controls.Add(Me.Label4)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(604, 257)
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.lblLastSyncSend)
        Me.GroupBox5.Location = New System.Drawing.Point(2, 204)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(140, 50)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Last Sync on:"
        '
        'lblLastSyncSend
        '
        Me.lblLastSyncSend.Location = New System.Drawing.Point(6, 22)
        Me.lblLastSyncSend.Name = "lblLastSyncSend"
        Me.lblLastSyncSend.Size = New System.Drawing.Size(128, 15)
        Me.lblLastSyncSend.TabIndex = 0
        Me.lblLastSyncSend.Text = "12/12/2005 12:30:04 AM"
        '
        'GrpAccount
        '
        Me.GrpAccount.BackColor = System.Drawing.Color.Transparent
        Me.GrpAccount.Controls.Add(Me.lblIncomeAcct)
        Me.GrpAccount.Controls.Add(Me.cmbInAcct)
        Me.GrpAccount.Controls.Add(Me.cmb4b)
        Me.GrpAccount.Controls.Add(Me.lblAccount2)
        Me.GrpAccount.Controls.Add(Me.lblAccount1)
        Me.GrpAccount.Controls.Add(Me.cmb4a)
        Me.GrpAccount.Location = New System.Drawing.Point(150, 252)
        Me.GrpAccount.Name = "GrpAccount"
        Me.GrpAccount.Size = New System.Drawing.Size(450, 55)
        Me.GrpAccount.TabIndex = 27
        Me.GrpAccount.TabStop = False
        Me.GrpAccount.Text = "Required Fields In MYOB"
        Me.GrpAccount.Visible = False
        '
        'lblIncomeAcct
        '
        Me.lblIncomeAcct.Location = New System.Drawing.Point(48, 12)
        Me.lblIncomeAcct.Name = "lblIncomeAcct"
        Me.lblIncomeAcct.Size = New System.Drawing.Size(92, 14)
        Me.lblIncomeAcct.TabIndex = 11
        Me.lblIncomeAcct.Text = "Income Account"
        Me.lblIncomeAcct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbInAcct
        '
        Me.cmbInAcct.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbInAcct.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbInAcct.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbInAcct.Location = New System.Drawing.Point(8, 28)
        Me.cmbInAcct.Name = "cmbInAcct"
        Me.cmbInAcct.Size = New System.Drawing.Size(134, 22)
        Me.cmbInAcct.TabIndex = 10
        Me.cmbInAcct.Tag = "16"
        '
        'cmb4b
        '
        Me.cmb4b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb4b.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb4b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmb4b.Location = New System.Drawing.Point(302, 28)
        Me.cmb4b.Name = "cmb4b"
        Me.cmb4b.Size = New System.Drawing.Size(132, 22)
        Me.cmb4b.TabIndex = 8
        Me.cmb4b.Tag = "15"
        '
        'lblAccount2
        '
        Me.lblAccount2.Location = New System.Drawing.Point(360, 14)
        Me.lblAccount2.Name = "lblAccount2"
        Me.lblAccount2.Size = New System.Drawing.Size(72, 14)
        Me.lblAccount2.TabIndex = 7
        Me.lblAccount2.Text = "Tax Code "
        Me.lblAccount2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccount1
        '
        Me.lblAccount1.Location = New System.Drawing.Point(194, 14)
        Me.lblAccount1.Name = "lblAccount1"
        Me.lblAccount1.Size = New System.Drawing.Size(92, 14)
        Me.lblAccount1.TabIndex = 6
        Me.lblAccount1.Text = "Deposit Account"
        Me.lblAccount1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb4a
        '
        Me.cmb4a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb4a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb4a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmb4a.Location = New System.Drawing.Point(156, 28)
        Me.cmb4a.Name = "cmb4a"
        Me.cmb4a.Size = New System.Drawing.Size(132, 22)
        Me.cmb4a.TabIndex = 5
        Me.cmb4a.Tag = "14"
        '
        'Grp3
        '
        Me.Grp3.BackColor = System.Drawing.Color.Transparent
        Me.Grp3.Controls.Add(Me.Label7)
        Me.Grp3.Controls.Add(Me.cmb3b)
        Me.Grp3.Controls.Add(Me.cmb3a)
        Me.Grp3.Controls.Add(Me.Opt3b)
        Me.Grp3.Controls.Add(Me.Opt3a)
        Me.Grp3.Location = New System.Drawing.Point(150, 202)
        Me.Grp3.Name = "Grp3"
        Me.Grp3.Size = New System.Drawing.Size(450, 55)
        Me.Grp3.TabIndex = 7
        Me.Grp3.TabStop = False
        Me.Grp3.Text = "Activity Group Filters"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(270, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "To"
        '
        'cmb3b
        '
        Me.cmb3b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb3b.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb3b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmb3b.Location = New System.Drawing.Point(296, 22)
        Me.cmb3b.Name = "cmb3b"
        Me.cmb3b.Size = New System.Drawing.Size(132, 22)
        Me.cmb3b.TabIndex = 3
        Me.cmb3b.Tag = "9"
        '
        'cmb3a
        '
        Me.cmb3a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb3a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb3a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmb3a.Location = New System.Drawing.Point(128, 22)
        Me.cmb3a.Name = "cmb3a"
        Me.cmb3a.Size = New System.Drawing.Size(132, 22)
        Me.cmb3a.TabIndex = 2
        Me.cmb3a.Tag = "8"
        '
        'Opt3b
        '
        Me.Opt3b.Location = New System.Drawing.Point(74, 22)
        Me.Opt3b.Name = "Opt3b"
        Me.Opt3b.Size = New System.Drawing.Size(56, 21)
        Me.Opt3b.TabIndex = 1
        Me.Opt3b.Tag = "7"
        Me.Opt3b.Text = "From"
        '
        'Opt3a
        '
        Me.Opt3a.Location = New System.Drawing.Point(18, 22)
        Me.Opt3a.Name = "Opt3a"
        Me.Opt3a.Size = New System.Drawing.Size(45, 21)
        Me.Opt3a.TabIndex = 0
        Me.Opt3a.Text = "All"
        '
        'Grp2
        '
        Me.Grp2.BackColor = System.Drawing.Color.Transparent
        Me.Grp2.Controls.Add(Me.Label6)
        Me.Grp2.Controls.Add(Me.cmb2b)
        Me.Grp2.Controls.Add(Me.cmb2a)
        Me.Grp2.Controls.Add(Me.Opt2b)
        Me.Grp2.Controls.Add(Me.Opt2a)
        Me.Grp2.Location = New System.Drawing.Point(150, 144)
        Me.Grp2.Name = "Grp2"
        Me.Grp2.Size = New System.Drawing.Size(450, 55)
        Me.Grp2.TabIndex = 6
        Me.Grp2.TabStop = False
        Me.Grp2.Text = "Activity Filters"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(268, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "To"
        '
        'cmb2b
        '
        Me.cmb2b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb2b.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb2b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmb2b.Location = New System.Drawing.Point(296, 22)
        Me.cmb2b.Name = "cmb2b"
        Me.cmb2b.Size = New System.Drawing.Size(132, 22)
        Me.cmb2b.TabIndex = 3
        Me.cmb2b.Tag = "6"
        '
        'cmb2a
        '
        Me.cmb2a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb2a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb2a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmb2a.Location = New System.Drawing.Point(128, 22)
        Me.cmb2a.Name = "cmb2a"
        Me.cmb2a.Size = New System.Drawing.Size(132, 22)
        Me.cmb2a.TabIndex = 2
        Me.cmb2a.Tag = "5"
        '
        'Opt2b
        '
        Me.Opt2b.Location = New System.Drawing.Point(74, 22)
        Me.Opt2b.Name = "Opt2b"
        Me.Opt2b.Size = New System.Drawing.Size(56, 21)
        Me.Opt2b.TabIndex = 1
        Me.Opt2b.Tag = "4"
        Me.Opt2b.Text = "From"
        '
        'Opt2a
        '
        Me.Opt2a.Location = New System.Drawing.Point(18, 22)
        Me.Opt2a.Name = "Opt2a"
        Me.Opt2a.Size = New System.Drawing.Size(45, 21)
        Me.Opt2a.TabIndex = 0
        Me.Opt2a.Text = "All"
        '
        'Grp1
        '
        Me.Grp1.BackColor = System.Drawing.Color.Transparent
        Me.Grp1.Controls.Add(Me.Label5)
        Me.Grp1.Controls.Add(Me.cmb1b)
        Me.Grp1.Controls.Add(Me.cmb1a)
        Me.Grp1.Controls.Add(Me.Opt1a)
        Me.Grp1.Controls.Add(Me.Opt1b)
        Me.Grp1.Location = New System.Drawing.Point(150, 84)
        Me.Grp1.Name = "Grp1"
        Me.Grp1.Size = New System.Drawing.Size(450, 55)
        Me.Grp1.TabIndex = 5
        Me.Grp1.TabStop = False
        Me.Grp1.Text = "Last Modified Filters"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(268, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "To"
        '
        'cmb1b
        '
        Me.cmb1b.BackColor = System.Drawing.SystemColors.Window
        Me.cmb1b.DateButtons.Add(DateButton1)
        Me.cmb1b.Location = New System.Drawing.Point(296, 22)
        Me.cmb1b.Name = "cmb1b"
        Me.cmb1b.NonAutoSizeHeight = 20
        Me.cmb1b.Size = New System.Drawing.Size(132, 21)
        Me.cmb1b.SpinButtonsVisible = True
        Me.cmb1b.TabIndex = 4
        Me.cmb1b.Tag = "3"
        Me.cmb1b.Value = New Date(2005, 6, 14, 0, 0, 0, 0)
        '
        'cmb1a
        '
        Me.cmb1a.BackColor = System.Drawing.SystemColors.Window
        Me.cmb1a.DateButtons.Add(DateButton2)
        Me.cmb1a.Location = New System.Drawing.Point(128, 22)
        Me.cmb1a.Name = "cmb1a"
        Me.cmb1a.NonAutoSizeHeight = 16
        Me.cmb1a.Size = New System.Drawing.Size(132, 21)
        Me.cmb1a.SpinButtonsVisible = True
        Me.cmb1a.TabIndex = 3
        Me.cmb1a.Tag = "2"
        Me.cmb1a.Value = New Date(2005, 6, 14, 0, 0, 0, 0)
        '
        'Opt1a
        '
        Me.Opt1a.Location = New System.Drawing.Point(18, 22)
        Me.Opt1a.Name = "Opt1a"
        Me.Opt1a.Size = New System.Drawing.Size(45, 21)
        Me.Opt1a.TabIndex = 2
        Me.Opt1a.Text = "All"
        '
        'Opt1b
        '
        Me.Opt1b.Location = New System.Drawing.Point(74, 22)
        Me.Opt1b.Name = "Opt1b"
        Me.Opt1b.Size = New System.Drawing.Size(56, 21)
        Me.Opt1b.TabIndex = 1
        Me.Opt1b.Tag = "1"
        Me.Opt1b.Text = "From"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.optMostRecent)
        Me.GroupBox2.Controls.Add(Me.optAlways)
        Me.GroupBox2.Controls.Add(Me.optNever)
        Me.GroupBox2.Location = New System.Drawing.Point(150, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(450, 52)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Overwrite Rule for Duplicate Records"
        '
        'optMostRecent
        '
        Me.optMostRecent.Location = New System.Drawing.Point(282, 24)
        Me.optMostRecent.Name = "optMostRecent"
        Me.optMostRecent.Size = New System.Drawing.Size(94, 18)
        Me.optMostRecent.TabIndex = 2
        Me.optMostRecent.Text = "Most Recent"
        Me.optMostRecent.Visible = False
        '
        'optAlways
        '
        Me.optAlways.Checked = True
        Me.optAlways.Location = New System.Drawing.Point(182, 24)
        Me.optAlways.Name = "optAlways"
        Me.optAlways.Size = New System.Drawing.Size(94, 18)
        Me.optAlways.TabIndex = 1
        Me.optAlways.TabStop = True
        Me.optAlways.Text = "Always"
        '
        'optNever
        '
        Me.optNever.Location = New System.Drawing.Point(74, 24)
        Me.optNever.Name = "optNever"
        Me.optNever.Size = New System.Drawing.Size(94, 16)
        Me.optNever.TabIndex = 0
        Me.optNever.Text = "Never"
        '
        'chkDoNotSend
        '
        Me.chkDoNotSend.BackColor = System.Drawing.Color.Transparent
        Me.chkDoNotSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotSend.Location = New System.Drawing.Point(432, 5)
        Me.chkDoNotSend.Name = "chkDoNotSend"
        Me.chkDoNotSend.Size = New System.Drawing.Size(168, 18)
        Me.chkDoNotSend.TabIndex = 2
        Me.chkDoNotSend.Text = "Do Not Send Activity Codes"
        Me.chkDoNotSend.UseVisualStyleBackColor = False
        '
        'lstSendItems
        '
        Me.lstSendItems.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSendItems.ItemHeight = 16
        Me.lstSendItems.Items.AddRange(New Object() {"Activities", "Expenses", "Employees", "Vendors", "Clients", "Projects", "Time Entries", "Invoices", "Payments", "Chart of Accounts"})
        Me.lstSendItems.Location = New System.Drawing.Point(2, 32)
        Me.lstSendItems.Name = "lstSendItems"
        Me.lstSendItems.Size = New System.Drawing.Size(140, 164)
        Me.lstSendItems.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(42, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Module"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.GrpG2)
        Me.UltraTabPageControl3.Controls.Add(Me.GrpG1)
        Me.UltraTabPageControl3.Controls.Add(Me.chkDoNotGet)
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox11)
        Me.UltraTabPageControl3.Controls.Add(Me.GroupBox6)
        Me.UltraTabPageControl3.Controls.Add(Me.Label12)
        Me.UltraTabPageControl3.Controls.Add(Me.lstGetItems)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(604, 257)
        '
        'GrpG2
        '
        Me.GrpG2.BackColor = System.Drawing.Color.Transparent
        Me.GrpG2.Controls.Add(Me.cmbG2b)
        Me.GrpG2.Controls.Add(Me.cmbG2a)
        Me.GrpG2.Controls.Add(Me.Label10)
        Me.GrpG2.Controls.Add(Me.optg2b)
        Me.GrpG2.Controls.Add(Me.optG2a)
        Me.GrpG2.Location = New System.Drawing.Point(150, 146)
        Me.GrpG2.Name = "GrpG2"
        Me.GrpG2.Size = New System.Drawing.Size(450, 55)
        Me.GrpG2.TabIndex = 25
        Me.GrpG2.TabStop = False
        Me.GrpG2.Text = "Activity Filters"
        '
        'cmbG2b
        '
        Me.cmbG2b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbG2b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbG2b.Enabled = False
        Me.cmbG2b.Location = New System.Drawing.Point(308, 22)
        Me.cmbG2b.Name = "cmbG2b"
        Me.cmbG2b.Size = New System.Drawing.Size(132, 22)
        Me.cmbG2b.TabIndex = 5
        Me.cmbG2b.Tag = "6"
        '
        'cmbG2a
        '
        Me.cmbG2a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbG2a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbG2a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
        Me.cmbG2a.Enabled = False
        Me.cmbG2a.Location = New System.Drawing.Point(142, 22)
        Me.cmbG2a.Name = "cmbG2a"
        Me.cmbG2a.Size = New System.Drawing.Size(132, 22)
        Me.cmbG2a.TabIndex = 4
        Me.cmbG2a.Tag = "5"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(280, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "To"
        '
        'optg2b
        '
        Me.optg2b.Location = New System.Drawing.Point(76, 22)
        Me.optg2b.Name = "optg2b"
        Me.optg2b.Size = New System.Drawing.Size(56, 21)
        Me.optg2b.TabIndex = 1
        Me.optg2b.Tag = "4"
        Me.optg2b.Text = "From"
        '
        'optG2a
        '
        Me.optG2a.Checked = True
        Me.optG2a.Location = New System.Drawing.Point(18, 22)
        Me.optG2a.Name = "optG2a"
        Me.optG2a.Size = New System.Drawing.Size(45, 21)
        Me.optG2a.TabIndex = 0
        Me.optG2a.TabStop = True
        Me.optG2a.Text = "All"
        '
        'GrpG1
        '
        Me.GrpG1.BackColor = System.Drawing.Color.Transparent
        Me.GrpG1.Controls.Add(Me.cmbG1b)
        Me.GrpG1.Controls.Add(Me.cmbG1a)
        Me.GrpG1.Controls.Add(Me.Label11)
        Me.GrpG1.Controls.Add(Me.optG1b)
        Me.GrpG1.Controls.Add(Me.optG1a)
        Me.GrpG1.Location = New System.Drawing.Point(150, 86)
        Me.GrpG1.Name = "GrpG1"
        Me.GrpG1.Size = New System.Drawing.Size(450, 55)
        Me.GrpG1.TabIndex = 24
        Me.GrpG1.TabStop = False
        Me.GrpG1.Text = "Last Modified Filters"
        '
        'cmbG1b
        '
        Me.cmbG1b.BackColor = System.Drawing.SystemColors.Window
        Me.cmbG1b.DateButtons.Add(DateButton3)
        Me.cmbG1b.Location = New System.Drawing.Point(308, 22)
        Me.cmbG1b.Name = "cmbG1b"
        Me.cmbG1b.NonAutoSizeHeight = 24
        Me.cmbG1b.Size = New System.Drawing.Size(132, 21)
        Me.cmbG1b.SpinButtonsVisible = True
        Me.cmbG1b.TabIndex = 5
        Me.cmbG1b.Tag = "3"
        Me.cmbG1b.Value = New Date(2005, 6, 14, 0, 0, 0, 0)
        '
        'cmbG1a
        '
        Me.cmbG1a.BackColor = System.Drawing.SystemColors.Window
        Me.cmbG1a.DateButtons.Add(DateButton4)
        Me.cmbG1a.Location = New System.Drawing.Point(140, 22)
        Me.cmbG1a.Name = "cmbG1a"
        Me.cmbG1a.NonAutoSizeHeight = 24
        Me.cmbG1a.Size = New System.Drawing.Size(132, 21)
        Me.cmbG1a.SpinButtonsVisible = True
        Me.cmbG1a.TabIndex = 4
        Me.cmbG1a.Tag = "2"
        Me.cmbG1a.Value = New Date(2005, 6, 14, 0, 0, 0, 0)
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(280, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 16)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "To"
        '
        'optG1b
        '
        Me.optG1b.Location = New System.Drawing.Point(74, 22)
        Me.optG1b.Name = "optG1b"
        Me.optG1b.Size = New System.Drawing.Size(56, 21)
        Me.optG1b.TabIndex = 1
        Me.optG1b.Tag = "1"
        Me.optG1b.Text = "From"
        '
        'optG1a
        '
        Me.optG1a.Checked = True
        Me.optG1a.Location = New System.Drawing.Point(18, 22)
        Me.optG1a.Name = "optG1a"
        Me.optG1a.Size = New System.Drawing.Size(45, 21)
        Me.optG1a.TabIndex = 0
        Me.optG1a.TabStop = True
        Me.optG1a.Text = "All"
        '
        'chkDoNotGet
        '
        Me.chkDoNotGet.BackColor = System.Drawing.Color.Transparent
        Me.chkDoNotGet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotGet.Location = New System.Drawing.Point(430, 8)
        Me.chkDoNotGet.Name = "chkDoNotGet"
        Me.chkDoNotGet.Size = New System.Drawing.Size(176, 16)
        Me.chkDoNotGet.TabIndex = 22
        Me.chkDoNotGet.Tag = "10"
        Me.chkDoNotGet.Text = "Do Not Send Activity Codes"
        Me.chkDoNotGet.UseVisualStyleBackColor = False
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.optAlwaysGet)
        Me.GroupBox11.Controls.Add(Me.optNeverGet)
        Me.GroupBox11.Location = New System.Drawing.Point(150, 28)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(450, 50)
        Me.GroupBox11.TabIndex = 21
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Overwrite Rule for Duplicate Records"
        '
        'optAlwaysGet
        '
        Me.optAlwaysGet.Checked = True
        Me.optAlwaysGet.Location = New System.Drawing.Point(182, 24)
        Me.optAlwaysGet.Name = "optAlwaysGet"
        Me.optAlwaysGet.Size = New System.Drawing.Size(64, 16)
        Me.optAlwaysGet.TabIndex = 1
        Me.optAlwaysGet.TabStop = True
        Me.optAlwaysGet.Text = "Always"
        '
        'optNeverGet
        '
        Me.optNeverGet.Location = New System.Drawing.Point(74, 24)
        Me.optNeverGet.Name = "optNeverGet"
        Me.optNeverGet.Size = New System.Drawing.Size(64, 16)
        Me.optNeverGet.TabIndex = 0
        Me.optNeverGet.Text = "Never"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.lblLastSyncGet)
        Me.GroupBox6.Location = New System.Drawing.Point(2, 202)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(140, 49)
        Me.GroupBox6.TabIndex = 20
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Last Sync on"
        '
        'lblLastSyncGet
        '
        Me.lblLastSyncGet.Location = New System.Drawing.Point(6, 21)
        Me.lblLastSyncGet.Name = "lblLastSyncGet"
        Me.lblLastSyncGet.Size = New System.Drawing.Size(128, 15)
        Me.lblLastSyncGet.TabIndex = 0
        Me.lblLastSyncGet.Text = "12/12/2005 12:30:04 AM"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(42, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 16)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Module"
        '
        'lstGetItems
        '
        Me.lstGetItems.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstGetItems.ItemHeight = 16
        Me.lstGetItems.Items.AddRange(New Object() {"Activities", "Items", "Employees", "Suppliers", "Customers", "Jobs", "Activity Slips", "Invoices", "Payments", "Chart of Accounts"})
        Me.lstGetItems.Location = New System.Drawing.Point(2, 32)
        Me.lstGetItems.Name = "lstGetItems"
        Me.lstGetItems.Size = New System.Drawing.Size(140, 164)
        Me.lstGetItems.TabIndex = 11
        '
        'clsSyncSettings_Fill_Panel
        '
        Me.clsSyncSettings_Fill_Panel.Controls.Add(Me.UltraTabControl1)
        Me.clsSyncSettings_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.clsSyncSettings_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clsSyncSettings_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.clsSyncSettings_Fill_Panel.Name = "clsSyncSettings_Fill_Panel"
        Me.clsSyncSettings_Fill_Panel.Size = New System.Drawing.Size(612, 288)
        Me.clsSyncSettings_Fill_Panel.TabIndex = 0
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Location = New System.Drawing.Point(2, 2)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(608, 283)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.UltraTabControl1.TabIndex = 5
        Me.UltraTabControl1.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        Me.UltraTabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab1.Key = "General"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "General"
        UltraTab2.Key = "Send Settings"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Send Settings"
        UltraTab3.Key = "Get Settings"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Get Settings"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(604, 257)
        '
        'chkZeroJointInv
        '
        Me.chkZeroJointInv.BackColor = System.Drawing.Color.Transparent
        Me.chkZeroJointInv.Checked = True
        Me.chkZeroJointInv.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZeroJointInv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZeroJointInv.Location = New System.Drawing.Point(168, 5)
        Me.chkZeroJointInv.Name = "chkZeroJointInv"
        Me.chkZeroJointInv.Size = New System.Drawing.Size(258, 18)
        Me.chkZeroJointInv.TabIndex = 3
        Me.chkZeroJointInv.Text = "Exclude joint invoices with zero bill amount"
        Me.chkZeroJointInv.UseVisualStyleBackColor = False
        '
        '_clsSyncSettings_Toolbars_Dock_Area_Left
        '
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.Name = "_clsSyncSettings_Toolbars_Dock_Area_Left"
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 288)
        Me._clsSyncSettings_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(258, 307)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(102, 50)
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HelpTool, ButtonTool1, SaveTool, CloseTool})
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.CaptionPlacement = Infragistics.Win.TextPlacement.InsideImageLeft
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        HelpTool1.SharedProps.AppearancesSmall.Appearance = Appearance10
        HelpTool1.SharedProps.Caption = "&Help"
        Appearance11.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        SaveTool1.SharedProps.AppearancesSmall.Appearance = Appearance11
        SaveTool1.SharedProps.Caption = "&Save"
        Appearance12.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        CloseTool1.SharedProps.AppearancesSmall.Appearance = Appearance12
        CloseTool1.SharedProps.Caption = "&Close"
        Appearance13.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool.SharedProps.Caption = "&Reset Links"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HelpTool1, SaveTool1, CloseTool1, ButtonTool})
        '
        '_clsSyncSettings_Toolbars_Dock_Area_Right
        '
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(612, 50)
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.Name = "_clsSyncSettings_Toolbars_Dock_Area_Right"
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 288)
        Me._clsSyncSettings_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_clsSyncSettings_Toolbars_Dock_Area_Top
        '
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.Name = "_clsSyncSettings_Toolbars_Dock_Area_Top"
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(612, 50)
        Me._clsSyncSettings_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_clsSyncSettings_Toolbars_Dock_Area_Bottom
        '
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 338)
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.Name = "_clsSyncSettings_Toolbars_Dock_Area_Bottom"
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(612, 0)
        Me._clsSyncSettings_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'clsSyncSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(612, 338)
        Me.Controls.Add(Me.clsSyncSettings_Fill_Panel)
        Me.Controls.Add(Me._clsSyncSettings_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._clsSyncSettings_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._clsSyncSettings_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._clsSyncSettings_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(620, 372)
        Me.MinimumSize = New System.Drawing.Size(620, 372)
        Me.Name = "clsSyncSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BillQuick - MYOB Sync Settings"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GrpAccount.ResumeLayout(False)
        Me.GrpAccount.PerformLayout()
        CType(Me.cmbInAcct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb4b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb4a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp3.ResumeLayout(False)
        Me.Grp3.PerformLayout()
        CType(Me.cmb3b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb3a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp2.ResumeLayout(False)
        Me.Grp2.PerformLayout()
        CType(Me.cmb2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb2a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp1.ResumeLayout(False)
        Me.Grp1.PerformLayout()
        CType(Me.cmb1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.GrpG2.ResumeLayout(False)
        Me.GrpG2.PerformLayout()
        CType(Me.cmbG2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbG2a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpG1.ResumeLayout(False)
        Me.GrpG1.PerformLayout()
        CType(Me.cmbG1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbG1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.clsSyncSettings_Fill_Panel.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
