Partial Class frmMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MsgImageList As System.Windows.Forms.ImageList
    Friend WithEvents TabMessaging As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pnlExistingMsg As System.Windows.Forms.Panel
    Friend WithEvents txtViewMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents gridMessage As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pnlNewMsg As System.Windows.Forms.Panel
    Friend WithEvents gridEmployee As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEmpShow As System.Windows.Forms.Button
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents cmbEG As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents optEmp As System.Windows.Forms.RadioButton
    Friend WithEvents optEG As System.Windows.Forms.RadioButton
    Friend WithEvents cmbOnAction As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNewMsg As System.Windows.Forms.RichTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlSendItems As System.Windows.Forms.Panel
    Friend WithEvents txtViewSendMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents gridSendMessage As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents C1Spell1 As C1.Win.C1Spell.C1Spell
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmMessage_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents tbrPopUp As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMessage_Fill_Panel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMessage_Fill_Panel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMessage_Fill_Panel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("toolMsg")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSend")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReply")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelAll")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReply")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMarkRead")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSend")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelAll")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("toolMsg")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSend")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReply")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelAll")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessage))
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReply")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSend")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelAll")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopupMsg")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSend")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMessages")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kForward")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kReply")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelAll")
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnlExistingMsg = New System.Windows.Forms.Panel
        Me.txtViewMessage = New System.Windows.Forms.RichTextBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.gridMessage = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnlSendItems = New System.Windows.Forms.Panel
        Me.txtViewSendMessage = New System.Windows.Forms.RichTextBox
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.gridSendMessage = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnlNewMsg = New System.Windows.Forms.Panel
        Me.gridEmployee = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdEmpShow = New System.Windows.Forms.Button
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.cmbEG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.optEmp = New System.Windows.Forms.RadioButton
        Me.optEG = New System.Windows.Forms.RadioButton
        Me.cmbOnAction = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNewMsg = New System.Windows.Forms.RichTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmMessage_Fill_Panel = New System.Windows.Forms.Panel
        Me.TabMessaging = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tbrPopUp = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.MsgImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.C1Spell1 = New C1.Win.C1Spell.C1Spell
        Me.UltraTabPageControl1.SuspendLayout()
        Me.pnlExistingMsg.SuspendLayout()
        CType(Me.gridMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.pnlSendItems.SuspendLayout()
        CType(Me.gridSendMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.pnlNewMsg.SuspendLayout()
        CType(Me.gridEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbEG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOnAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmMessage_Fill_Panel.SuspendLayout()
        CType(Me.TabMessaging, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMessaging.SuspendLayout()
        CType(Me.tbrPopUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.pnlExistingMsg)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(804, 401)
        '
        'pnlExistingMsg
        '
        Me.pnlExistingMsg.Controls.Add(Me.txtViewMessage)
        Me.pnlExistingMsg.Controls.Add(Me.Splitter1)
        Me.pnlExistingMsg.Controls.Add(Me.gridMessage)
        Me.pnlExistingMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlExistingMsg.Location = New System.Drawing.Point(0, 0)
        Me.pnlExistingMsg.Name = "pnlExistingMsg"
        Me.pnlExistingMsg.Size = New System.Drawing.Size(804, 401)
        Me.pnlExistingMsg.TabIndex = 2
        '
        'txtViewMessage
        '
        Me.txtViewMessage.AcceptsTab = True
        Me.txtViewMessage.AutoWordSelection = True
        Me.tbrPopUp.SetContextMenuUltra(Me.txtViewMessage, "PopupMsg")
        Me.txtViewMessage.DetectUrls = False
        Me.txtViewMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtViewMessage.Location = New System.Drawing.Point(0, 180)
        Me.txtViewMessage.Name = "txtViewMessage"
        Me.txtViewMessage.Size = New System.Drawing.Size(804, 221)
        Me.txtViewMessage.TabIndex = 2
        Me.txtViewMessage.Text = ""
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 177)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(804, 3)
        Me.Splitter1.TabIndex = 12
        Me.Splitter1.TabStop = False
        '
        'gridMessage
        '
        Me.tbrPopUp.SetContextMenuUltra(Me.gridMessage, "PopupMsg")
        Me.gridMessage.Cursor = System.Windows.Forms.Cursors.Default
        Appearance8.BorderColor = System.Drawing.Color.White
        Me.gridMessage.DisplayLayout.Override.SelectedRowAppearance = Appearance8
        Me.gridMessage.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.gridMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridMessage.Location = New System.Drawing.Point(0, 0)
        Me.gridMessage.Name = "gridMessage"
        Me.gridMessage.Size = New System.Drawing.Size(804, 177)
        Me.gridMessage.TabIndex = 1
        Me.gridMessage.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.pnlSendItems)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(804, 401)
        '
        'pnlSendItems
        '
        Me.pnlSendItems.Controls.Add(Me.txtViewSendMessage)
        Me.pnlSendItems.Controls.Add(Me.Splitter2)
        Me.pnlSendItems.Controls.Add(Me.gridSendMessage)
        Me.pnlSendItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSendItems.Location = New System.Drawing.Point(0, 0)
        Me.pnlSendItems.Name = "pnlSendItems"
        Me.pnlSendItems.Size = New System.Drawing.Size(804, 401)
        Me.pnlSendItems.TabIndex = 3
        '
        'txtViewSendMessage
        '
        Me.txtViewSendMessage.AcceptsTab = True
        Me.txtViewSendMessage.AutoWordSelection = True
        Me.tbrPopUp.SetContextMenuUltra(Me.txtViewSendMessage, "PopupMsg")
        Me.txtViewSendMessage.DetectUrls = False
        Me.txtViewSendMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtViewSendMessage.Location = New System.Drawing.Point(0, 123)
        Me.txtViewSendMessage.Name = "txtViewSendMessage"
        Me.txtViewSendMessage.Size = New System.Drawing.Size(804, 278)
        Me.txtViewSendMessage.TabIndex = 2
        Me.txtViewSendMessage.Text = ""
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 120)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(804, 3)
        Me.Splitter2.TabIndex = 12
        Me.Splitter2.TabStop = False
        '
        'gridSendMessage
        '
        Me.tbrPopUp.SetContextMenuUltra(Me.gridSendMessage, "PopupMsg")
        Me.gridSendMessage.Cursor = System.Windows.Forms.Cursors.Default
        Appearance9.BorderColor = System.Drawing.Color.White
        Me.gridSendMessage.DisplayLayout.Override.SelectedRowAppearance = Appearance9
        Me.gridSendMessage.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.gridSendMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridSendMessage.Location = New System.Drawing.Point(0, 0)
        Me.gridSendMessage.Name = "gridSendMessage"
        Me.gridSendMessage.Size = New System.Drawing.Size(804, 120)
        Me.gridSendMessage.TabIndex = 1
        Me.gridSendMessage.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.pnlNewMsg)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(804, 401)
        '
        'pnlNewMsg
        '
        Me.pnlNewMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.pnlNewMsg.Controls.Add(Me.gridEmployee)
        Me.pnlNewMsg.Controls.Add(Me.GroupBox1)
        Me.pnlNewMsg.Controls.Add(Me.cmbOnAction)
        Me.pnlNewMsg.Controls.Add(Me.Label8)
        Me.pnlNewMsg.Controls.Add(Me.txtNewMsg)
        Me.pnlNewMsg.Controls.Add(Me.Label7)
        Me.pnlNewMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNewMsg.Location = New System.Drawing.Point(0, 0)
        Me.pnlNewMsg.Name = "pnlNewMsg"
        Me.pnlNewMsg.Size = New System.Drawing.Size(804, 401)
        Me.pnlNewMsg.TabIndex = 4
        '
        'gridEmployee
        '
        Me.gridEmployee.Location = New System.Drawing.Point(166, 47)
        Me.gridEmployee.Name = "gridEmployee"
        Me.gridEmployee.Size = New System.Drawing.Size(374, 128)
        Me.gridEmployee.TabIndex = 14
        Me.gridEmployee.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridEmployee.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdEmpShow)
        Me.GroupBox1.Controls.Add(Me.txtEmp)
        Me.GroupBox1.Controls.Add(Me.cmbEG)
        Me.GroupBox1.Controls.Add(Me.optEmp)
        Me.GroupBox1.Controls.Add(Me.optEG)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 78)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Send To:"
        '
        'cmdEmpShow
        '
        Me.cmdEmpShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpShow.Location = New System.Drawing.Point(293, 22)
        Me.cmdEmpShow.Name = "cmdEmpShow"
        Me.cmdEmpShow.Size = New System.Drawing.Size(19, 20)
        Me.cmdEmpShow.TabIndex = 3
        Me.cmdEmpShow.Tag = "<"
        '
        'txtEmp
        '
        Me.txtEmp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmp.Location = New System.Drawing.Point(162, 22)
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(134, 20)
        Me.txtEmp.TabIndex = 2
        '
        'cmbEG
        '
        Me.cmbEG.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEG.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEG.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbEG.Enabled = False
        Me.cmbEG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEG.Location = New System.Drawing.Point(162, 46)
        Me.cmbEG.Name = "cmbEG"
        Me.cmbEG.Size = New System.Drawing.Size(150, 20)
        Me.cmbEG.TabIndex = 5
        Me.cmbEG.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'optEmp
        '
        Me.optEmp.Checked = True
        Me.optEmp.Location = New System.Drawing.Point(20, 24)
        Me.optEmp.Name = "optEmp"
        Me.optEmp.Size = New System.Drawing.Size(134, 16)
        Me.optEmp.TabIndex = 1
        Me.optEmp.TabStop = True
        Me.optEmp.Text = "Selected Employee(s)"
        '
        'optEG
        '
        Me.optEG.Location = New System.Drawing.Point(20, 50)
        Me.optEG.Name = "optEG"
        Me.optEG.Size = New System.Drawing.Size(134, 16)
        Me.optEG.TabIndex = 4
        Me.optEG.Text = "Employee Group"
        '
        'cmbOnAction
        '
        Me.cmbOnAction.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbOnAction.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cmbOnAction.Location = New System.Drawing.Point(346, 50)
        Me.cmbOnAction.Name = "cmbOnAction"
        Me.cmbOnAction.Size = New System.Drawing.Size(194, 19)
        Me.cmbOnAction.TabIndex = 4
        Me.cmbOnAction.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Message:"
        '
        'txtNewMsg
        '
        Me.txtNewMsg.AcceptsTab = True
        Me.txtNewMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
        Or System.Windows.Forms.AnchorStyles.Left) _
        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewMsg.AutoWordSelection = True
        Me.txtNewMsg.DetectUrls = False
        Me.txtNewMsg.Location = New System.Drawing.Point(4, 106)
        Me.txtNewMsg.Name = "txtNewMsg"
        Me.txtNewMsg.Size = New System.Drawing.Size(796, 401)
        Me.txtNewMsg.TabIndex = 5
        Me.txtNewMsg.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(346, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Display this message when recipient:"
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me.frmMessage_Fill_Panel
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.LockToolbars = True
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        UltraToolbar1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar1.Text = "toolMsg"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool10.SharedProps.Caption = "&Delete"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "Delete selected message"
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool11.SharedProps.Caption = "&Reply"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "Reply to selected message"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool12.SharedProps.Caption = "&Forward"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "Forward selected message"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool13.SharedProps.Caption = "&Help"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool14.SharedProps.Caption = "&Close"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool15.SharedProps.Caption = "&Mark Read"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool16.SharedProps.Caption = "&Send"
        ButtonTool16.SharedProps.ToolTipText = "Send Message"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool17.SharedProps.Caption = "Ca&ncel"
        ButtonTool17.SharedProps.ToolTipText = "Cancel new message"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool18.SharedProps.Caption = "Sel &All"
        ButtonTool18.SharedProps.ToolTipText = "Select all message(s)"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool19.SharedProps.Caption = "&New"
        ButtonTool19.SharedProps.ToolTipText = "Create new message"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19})
        '
        'frmMessage_Fill_Panel
        '
        Me.frmMessage_Fill_Panel.Controls.Add(Me.TabMessaging)
        Me.frmMessage_Fill_Panel.Controls.Add(Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left)
        Me.frmMessage_Fill_Panel.Controls.Add(Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right)
        Me.frmMessage_Fill_Panel.Controls.Add(Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top)
        Me.frmMessage_Fill_Panel.Controls.Add(Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom)
        Me.frmMessage_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmMessage_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmMessage_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmMessage_Fill_Panel.Name = "frmMessage_Fill_Panel"
        Me.frmMessage_Fill_Panel.Size = New System.Drawing.Size(808, 461)
        Me.frmMessage_Fill_Panel.TabIndex = 0
        '
        'TabMessaging
        '
        Me.TabMessaging.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabMessaging.Controls.Add(Me.UltraTabPageControl1)
        Me.TabMessaging.Controls.Add(Me.UltraTabPageControl2)
        Me.TabMessaging.Controls.Add(Me.UltraTabPageControl3)
        Me.TabMessaging.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMessaging.Location = New System.Drawing.Point(0, 34)
        Me.TabMessaging.Name = "TabMessaging"
        Me.TabMessaging.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabMessaging.Size = New System.Drawing.Size(808, 427)
        Me.TabMessaging.TabIndex = 16
        UltraTab1.Key = "kInBox"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Inbox"
        UltraTab2.Key = "kOutBox"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Sent Items"
        UltraTab3.Key = "kNewMessage"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "New Message"
        Me.TabMessaging.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(804, 401)
        '
        '_frmMessage_Fill_Panel_Toolbars_Dock_Area_Left
        '
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 34)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmMessage_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 427)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmMessage_Fill_Panel_Toolbars_Dock_Area_Right
        '
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(808, 34)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmMessage_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 427)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmMessage_Fill_Panel_Toolbars_Dock_Area_Top
        '
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmMessage_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(808, 34)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom
        '
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 461)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(808, 0)
        Me._frmMessage_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'tbrPopUp
        '
        Me.tbrPopUp.DesignerFlags = 1
        Me.tbrPopUp.LockToolbars = True
        Me.tbrPopUp.ShowFullMenusDelay = 500
        Me.tbrPopUp.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26})
        UltraToolbar2.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        UltraToolbar2.Text = "toolMsg"
        Me.tbrPopUp.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.tbrPopUp.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.tbrPopUp.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool27.SharedProps.Caption = "&Delete"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool28.SharedProps.Caption = "&Reply"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool29.SharedProps.Caption = "&Forward"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool30.SharedProps.Caption = "&Send"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool31.SharedProps.Caption = "&Cancel"
        ButtonTool31.SharedProps.Visible = False
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool32.SharedProps.Caption = "Sel &All"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool33.SharedProps.Caption = "&New"
        PopupMenuTool1.SharedProps.Caption = "PopupMsg"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40})
        Me.tbrPopUp.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, PopupMenuTool1})
        '
        'MsgImageList
        '
        Me.MsgImageList.ImageStream = CType(resources.GetObject("MsgImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.MsgImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.MsgImageList.Images.SetKeyName(0, "vendor.gif")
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
        'frmMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(808, 461)
        Me.Controls.Add(Me.frmMessage_Fill_Panel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(622, 348)
        Me.Name = "frmMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "BillQuick Messages"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.pnlExistingMsg.ResumeLayout(False)
        CType(Me.gridMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.pnlSendItems.ResumeLayout(False)
        CType(Me.gridSendMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.pnlNewMsg.ResumeLayout(False)
        Me.pnlNewMsg.PerformLayout()
        CType(Me.gridEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbEG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOnAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmMessage_Fill_Panel.ResumeLayout(False)
        CType(Me.TabMessaging, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMessaging.ResumeLayout(False)
        CType(Me.tbrPopUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
