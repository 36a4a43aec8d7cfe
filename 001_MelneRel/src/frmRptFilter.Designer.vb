<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptFilter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        isLoaded = False
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblReportPath As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNonOT As System.Windows.Forms.CheckBox
    Friend WithEvents chkOT As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Opt1FromDate As System.Windows.Forms.RadioButton
    Friend WithEvents Opt1AllDate As System.Windows.Forms.RadioButton
    Friend WithEvents Opt2AllDate As System.Windows.Forms.RadioButton
    Friend WithEvents Opt2FromDate As System.Windows.Forms.RadioButton
    Friend WithEvents opt1All As System.Windows.Forms.RadioButton
    Friend WithEvents Opt1From As System.Windows.Forms.RadioButton
    Friend WithEvents opt2All As System.Windows.Forms.RadioButton
    Friend WithEvents Opt2From As System.Windows.Forms.RadioButton
    Friend WithEvents opt3All As System.Windows.Forms.RadioButton
    Friend WithEvents Opt3From As System.Windows.Forms.RadioButton
    Friend WithEvents cmbDate1a As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmbDate1b As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmbDate2a As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmbDate2b As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmbDate1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbDate2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmb1a As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmb2a As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmb3a As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmb1b As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmb2b As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmb3b As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkUseArchiveFile As System.Windows.Forms.CheckBox
    Friend WithEvents ChkActiveClients As System.Windows.Forms.CheckBox
    Friend WithEvents ChkInActiveClients As System.Windows.Forms.CheckBox
    Friend WithEvents ChkInActiveProjects As System.Windows.Forms.CheckBox
    Friend WithEvents ChkActiveProjects As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnApproved As System.Windows.Forms.CheckBox
    Friend WithEvents chkApproved As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnBilled As System.Windows.Forms.CheckBox
    Friend WithEvents chkBilled As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonBillable As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillable As System.Windows.Forms.CheckBox
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmRptFilter_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmRptFilter_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRptFilter_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRptFilter_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmRptFilter_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents llblHowDoI As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuHowDoI As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuHowDoI1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHowDoI2 As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPreview")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPreview")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptFilter))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbDate1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbDate1b = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.cmbDate1a = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Opt1AllDate = New System.Windows.Forms.RadioButton
        Me.Opt1FromDate = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmbDate2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbDate2b = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.cmbDate2a = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Opt2AllDate = New System.Windows.Forms.RadioButton
        Me.Opt2FromDate = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cmb1b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmb1a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.opt1All = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Opt1From = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cmb2b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmb2a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.opt2All = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.Opt2From = New System.Windows.Forms.RadioButton
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.cmb3b = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmb3a = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.opt3All = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.Opt3From = New System.Windows.Forms.RadioButton
        Me.ChkActiveClients = New System.Windows.Forms.CheckBox
        Me.ChkInActiveClients = New System.Windows.Forms.CheckBox
        Me.chkUnApproved = New System.Windows.Forms.CheckBox
        Me.chkApproved = New System.Windows.Forms.CheckBox
        Me.chkUseArchiveFile = New System.Windows.Forms.CheckBox
        Me.ChkInActiveProjects = New System.Windows.Forms.CheckBox
        Me.ChkActiveProjects = New System.Windows.Forms.CheckBox
        Me.chkUnBilled = New System.Windows.Forms.CheckBox
        Me.chkBilled = New System.Windows.Forms.CheckBox
        Me.chkNonBillable = New System.Windows.Forms.CheckBox
        Me.chkBillable = New System.Windows.Forms.CheckBox
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmRptFilter_Fill_Panel = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkNonOT = New System.Windows.Forms.CheckBox
        Me.chkOT = New System.Windows.Forms.CheckBox
        Me.lblReportPath = New System.Windows.Forms.Label
        Me.llblHowDoI = New System.Windows.Forms.LinkLabel
        Me._frmRptFilter_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRptFilter_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRptFilter_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmnuHowDoI = New System.Windows.Forms.ContextMenu
        Me.mnuHowDoI1 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI2 = New System.Windows.Forms.MenuItem
        Me.Panel1.SuspendLayout()
        CType(Me.cmbDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDate1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDate1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.cmbDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDate2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDate2a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.cmb1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb1a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.cmb2b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb2a, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.cmb3b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb3a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmRptFilter_Fill_Panel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbDate1)
        Me.Panel1.Controls.Add(Me.cmbDate1b)
        Me.Panel1.Controls.Add(Me.cmbDate1a)
        Me.Panel1.Controls.Add(Me.Opt1AllDate)
        Me.Panel1.Controls.Add(Me.Opt1FromDate)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(41, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(649, 26)
        Me.Panel1.TabIndex = 0
        '
        'cmbDate1
        '
        Appearance12.BackColor = System.Drawing.Color.White
        Appearance12.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbDate1.Appearance = Appearance12
        Me.cmbDate1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDate1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDate1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDate1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate1.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbDate1.Location = New System.Drawing.Point(30, 3)
        Me.cmbDate1.MaxDropDownItems = 12
        Me.cmbDate1.Name = "cmbDate1"
        Me.cmbDate1.Size = New System.Drawing.Size(146, 20)
        Me.cmbDate1.TabIndex = 1
        Me.cmbDate1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbDate1b
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbDate1b.Appearance = Appearance1
        Me.cmbDate1b.BackColor = System.Drawing.Color.White
        Me.cmbDate1b.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.cmbDate1b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate1b.Location = New System.Drawing.Point(466, 2)
        Me.cmbDate1b.Name = "cmbDate1b"
        Me.cmbDate1b.Size = New System.Drawing.Size(171, 21)
        Me.cmbDate1b.TabIndex = 4
        Me.cmbDate1b.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'cmbDate1a
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbDate1a.Appearance = Appearance3
        Me.cmbDate1a.BackColor = System.Drawing.Color.White
        Me.cmbDate1a.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.cmbDate1a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate1a.Location = New System.Drawing.Point(248, 2)
        Me.cmbDate1a.Name = "cmbDate1a"
        Me.cmbDate1a.Size = New System.Drawing.Size(172, 21)
        Me.cmbDate1a.TabIndex = 3
        Me.cmbDate1a.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'Opt1AllDate
        '
        Me.Opt1AllDate.Checked = True
        Me.Opt1AllDate.Location = New System.Drawing.Point(10, 6)
        Me.Opt1AllDate.Name = "Opt1AllDate"
        Me.Opt1AllDate.Size = New System.Drawing.Size(14, 18)
        Me.Opt1AllDate.TabIndex = 0
        Me.Opt1AllDate.TabStop = True
        '
        'Opt1FromDate
        '
        Me.Opt1FromDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Opt1FromDate.BackColor = System.Drawing.Color.Transparent
        Me.Opt1FromDate.Location = New System.Drawing.Point(189, 4)
        Me.Opt1FromDate.Name = "Opt1FromDate"
        Me.Opt1FromDate.Size = New System.Drawing.Size(53, 16)
        Me.Opt1FromDate.TabIndex = 2
        Me.Opt1FromDate.Text = "From:"
        Me.Opt1FromDate.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(436, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "To:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(87, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 2)
        Me.Label3.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 18)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Date Filters:"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(89, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 2)
        Me.Label6.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label5.Location = New System.Drawing.Point(12, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 18)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Other Filters:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbDate2)
        Me.Panel2.Controls.Add(Me.cmbDate2b)
        Me.Panel2.Controls.Add(Me.cmbDate2a)
        Me.Panel2.Controls.Add(Me.Opt2AllDate)
        Me.Panel2.Controls.Add(Me.Opt2FromDate)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Location = New System.Drawing.Point(41, 53)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(649, 27)
        Me.Panel2.TabIndex = 1
        '
        'cmbDate2
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Appearance4.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbDate2.Appearance = Appearance4
        Me.cmbDate2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDate2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDate2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDate2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate2.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbDate2.Location = New System.Drawing.Point(30, 3)
        Me.cmbDate2.MaxDropDownItems = 12
        Me.cmbDate2.Name = "cmbDate2"
        Me.cmbDate2.Size = New System.Drawing.Size(146, 20)
        Me.cmbDate2.TabIndex = 1
        Me.cmbDate2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbDate2b
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbDate2b.Appearance = Appearance5
        Me.cmbDate2b.BackColor = System.Drawing.Color.White
        Me.cmbDate2b.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.cmbDate2b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate2b.Location = New System.Drawing.Point(466, 3)
        Me.cmbDate2b.Name = "cmbDate2b"
        Me.cmbDate2b.Size = New System.Drawing.Size(171, 21)
        Me.cmbDate2b.TabIndex = 4
        Me.cmbDate2b.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'cmbDate2a
        '
        Appearance6.BackColor = System.Drawing.Color.White
        Appearance6.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbDate2a.Appearance = Appearance6
        Me.cmbDate2a.BackColor = System.Drawing.Color.White
        Me.cmbDate2a.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.cmbDate2a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate2a.Location = New System.Drawing.Point(248, 3)
        Me.cmbDate2a.Name = "cmbDate2a"
        Me.cmbDate2a.Size = New System.Drawing.Size(172, 21)
        Me.cmbDate2a.TabIndex = 3
        Me.cmbDate2a.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'Opt2AllDate
        '
        Me.Opt2AllDate.Checked = True
        Me.Opt2AllDate.Location = New System.Drawing.Point(10, 6)
        Me.Opt2AllDate.Name = "Opt2AllDate"
        Me.Opt2AllDate.Size = New System.Drawing.Size(16, 18)
        Me.Opt2AllDate.TabIndex = 0
        Me.Opt2AllDate.TabStop = True
        '
        'Opt2FromDate
        '
        Me.Opt2FromDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Opt2FromDate.BackColor = System.Drawing.Color.Transparent
        Me.Opt2FromDate.Location = New System.Drawing.Point(189, 4)
        Me.Opt2FromDate.Name = "Opt2FromDate"
        Me.Opt2FromDate.Size = New System.Drawing.Size(53, 16)
        Me.Opt2FromDate.TabIndex = 2
        Me.Opt2FromDate.Text = "From:"
        Me.Opt2FromDate.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(436, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 16)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "To:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmb1b)
        Me.Panel3.Controls.Add(Me.cmb1a)
        Me.Panel3.Controls.Add(Me.opt1All)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Opt1From)
        Me.Panel3.Location = New System.Drawing.Point(41, 109)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(649, 27)
        Me.Panel3.TabIndex = 2
        '
        'cmb1b
        '
        Appearance7.BackColor = System.Drawing.Color.White
        Appearance7.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmb1b.Appearance = Appearance7
        Me.cmb1b.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmb1b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb1b.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb1b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmb1b.Location = New System.Drawing.Point(466, 3)
        Me.cmb1b.Name = "cmb1b"
        Me.cmb1b.Size = New System.Drawing.Size(172, 20)
        Me.cmb1b.TabIndex = 3
        Me.cmb1b.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmb1a
        '
        Appearance8.BackColor = System.Drawing.Color.White
        Appearance8.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmb1a.Appearance = Appearance8
        Me.cmb1a.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmb1a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb1a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb1a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmb1a.Location = New System.Drawing.Point(248, 3)
        Me.cmb1a.Name = "cmb1a"
        Me.cmb1a.Size = New System.Drawing.Size(172, 20)
        Me.cmb1a.TabIndex = 2
        Me.cmb1a.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'opt1All
        '
        Me.opt1All.BackColor = System.Drawing.Color.Transparent
        Me.opt1All.Checked = True
        Me.opt1All.Location = New System.Drawing.Point(8, 6)
        Me.opt1All.Name = "opt1All"
        Me.opt1All.Size = New System.Drawing.Size(168, 18)
        Me.opt1All.TabIndex = 0
        Me.opt1All.TabStop = True
        Me.opt1All.Text = "All"
        Me.opt1All.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(436, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "To:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Opt1From
        '
        Me.Opt1From.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Opt1From.BackColor = System.Drawing.Color.Transparent
        Me.Opt1From.Location = New System.Drawing.Point(189, 5)
        Me.Opt1From.Name = "Opt1From"
        Me.Opt1From.Size = New System.Drawing.Size(53, 16)
        Me.Opt1From.TabIndex = 1
        Me.Opt1From.Text = "From:"
        Me.Opt1From.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmb2b)
        Me.Panel4.Controls.Add(Me.cmb2a)
        Me.Panel4.Controls.Add(Me.opt2All)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Opt2From)
        Me.Panel4.Location = New System.Drawing.Point(41, 135)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(649, 26)
        Me.Panel4.TabIndex = 3
        '
        'cmb2b
        '
        Appearance10.BackColor = System.Drawing.Color.White
        Appearance10.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmb2b.Appearance = Appearance10
        Me.cmb2b.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmb2b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb2b.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb2b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmb2b.Location = New System.Drawing.Point(466, 3)
        Me.cmb2b.Name = "cmb2b"
        Me.cmb2b.Size = New System.Drawing.Size(172, 20)
        Me.cmb2b.TabIndex = 3
        Me.cmb2b.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmb2a
        '
        Appearance11.BackColor = System.Drawing.Color.White
        Appearance11.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmb2a.Appearance = Appearance11
        Me.cmb2a.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmb2a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb2a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb2a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmb2a.Location = New System.Drawing.Point(248, 3)
        Me.cmb2a.Name = "cmb2a"
        Me.cmb2a.Size = New System.Drawing.Size(172, 20)
        Me.cmb2a.TabIndex = 2
        Me.cmb2a.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'opt2All
        '
        Me.opt2All.BackColor = System.Drawing.Color.Transparent
        Me.opt2All.Checked = True
        Me.opt2All.Location = New System.Drawing.Point(8, 6)
        Me.opt2All.Name = "opt2All"
        Me.opt2All.Size = New System.Drawing.Size(168, 14)
        Me.opt2All.TabIndex = 0
        Me.opt2All.TabStop = True
        Me.opt2All.Text = "All"
        Me.opt2All.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(436, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "To:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Opt2From
        '
        Me.Opt2From.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Opt2From.BackColor = System.Drawing.Color.Transparent
        Me.Opt2From.Location = New System.Drawing.Point(189, 5)
        Me.Opt2From.Name = "Opt2From"
        Me.Opt2From.Size = New System.Drawing.Size(53, 16)
        Me.Opt2From.TabIndex = 1
        Me.Opt2From.Text = "From:"
        Me.Opt2From.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.cmb3b)
        Me.Panel5.Controls.Add(Me.cmb3a)
        Me.Panel5.Controls.Add(Me.opt3All)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Opt3From)
        Me.Panel5.Location = New System.Drawing.Point(41, 161)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(649, 26)
        Me.Panel5.TabIndex = 4
        '
        'cmb3b
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmb3b.Appearance = Appearance2
        Me.cmb3b.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmb3b.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb3b.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb3b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmb3b.Location = New System.Drawing.Point(466, 3)
        Me.cmb3b.Name = "cmb3b"
        Me.cmb3b.Size = New System.Drawing.Size(172, 20)
        Me.cmb3b.TabIndex = 3
        Me.cmb3b.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmb3a
        '
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmb3a.Appearance = Appearance9
        Me.cmb3a.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmb3a.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmb3a.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb3a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmb3a.Location = New System.Drawing.Point(248, 3)
        Me.cmb3a.Name = "cmb3a"
        Me.cmb3a.Size = New System.Drawing.Size(172, 20)
        Me.cmb3a.TabIndex = 2
        Me.cmb3a.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'opt3All
        '
        Me.opt3All.BackColor = System.Drawing.Color.Transparent
        Me.opt3All.Checked = True
        Me.opt3All.Location = New System.Drawing.Point(8, 6)
        Me.opt3All.Name = "opt3All"
        Me.opt3All.Size = New System.Drawing.Size(168, 14)
        Me.opt3All.TabIndex = 0
        Me.opt3All.TabStop = True
        Me.opt3All.Text = "All"
        Me.opt3All.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(436, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "To:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Opt3From
        '
        Me.Opt3From.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Opt3From.BackColor = System.Drawing.Color.Transparent
        Me.Opt3From.Location = New System.Drawing.Point(189, 5)
        Me.Opt3From.Name = "Opt3From"
        Me.Opt3From.Size = New System.Drawing.Size(53, 16)
        Me.Opt3From.TabIndex = 1
        Me.Opt3From.Text = "From:"
        Me.Opt3From.UseVisualStyleBackColor = False
        '
        'ChkActiveClients
        '
        Me.ChkActiveClients.Location = New System.Drawing.Point(68, 19)
        Me.ChkActiveClients.Name = "ChkActiveClients"
        Me.ChkActiveClients.Size = New System.Drawing.Size(161, 20)
        Me.ChkActiveClients.TabIndex = 0
        Me.ChkActiveClients.Text = "Active Clients Only"
        Me.ChkActiveClients.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ChkInActiveClients
        '
        Me.ChkInActiveClients.Location = New System.Drawing.Point(68, 43)
        Me.ChkInActiveClients.Name = "ChkInActiveClients"
        Me.ChkInActiveClients.Size = New System.Drawing.Size(161, 20)
        Me.ChkInActiveClients.TabIndex = 1
        Me.ChkInActiveClients.Text = "Inactive Clients Only"
        Me.ChkInActiveClients.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkUnApproved
        '
        Me.chkUnApproved.Location = New System.Drawing.Point(444, 43)
        Me.chkUnApproved.Name = "chkUnApproved"
        Me.chkUnApproved.Size = New System.Drawing.Size(130, 20)
        Me.chkUnApproved.TabIndex = 9
        Me.chkUnApproved.Text = "Un Approved Only"
        Me.chkUnApproved.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkApproved
        '
        Me.chkApproved.Location = New System.Drawing.Point(444, 19)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Size = New System.Drawing.Size(130, 20)
        Me.chkApproved.TabIndex = 8
        Me.chkApproved.Text = "Approved Only"
        Me.chkApproved.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkUseArchiveFile
        '
        Me.chkUseArchiveFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseArchiveFile.Location = New System.Drawing.Point(581, 91)
        Me.chkUseArchiveFile.Name = "chkUseArchiveFile"
        Me.chkUseArchiveFile.Size = New System.Drawing.Size(108, 20)
        Me.chkUseArchiveFile.TabIndex = 10
        Me.chkUseArchiveFile.Text = "Use Archive file."
        '
        'ChkInActiveProjects
        '
        Me.ChkInActiveProjects.Location = New System.Drawing.Point(68, 91)
        Me.ChkInActiveProjects.Name = "ChkInActiveProjects"
        Me.ChkInActiveProjects.Size = New System.Drawing.Size(161, 20)
        Me.ChkInActiveProjects.TabIndex = 3
        Me.ChkInActiveProjects.Text = "Inactive Projects Only"
        Me.ChkInActiveProjects.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'ChkActiveProjects
        '
        Me.ChkActiveProjects.Location = New System.Drawing.Point(68, 67)
        Me.ChkActiveProjects.Name = "ChkActiveProjects"
        Me.ChkActiveProjects.Size = New System.Drawing.Size(161, 20)
        Me.ChkActiveProjects.TabIndex = 2
        Me.ChkActiveProjects.Text = "Active Projects Only"
        Me.ChkActiveProjects.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkUnBilled
        '
        Me.chkUnBilled.Location = New System.Drawing.Point(281, 91)
        Me.chkUnBilled.Name = "chkUnBilled"
        Me.chkUnBilled.Size = New System.Drawing.Size(111, 20)
        Me.chkUnBilled.TabIndex = 7
        Me.chkUnBilled.Text = "Un Billed Only"
        Me.chkUnBilled.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkBilled
        '
        Me.chkBilled.Location = New System.Drawing.Point(281, 67)
        Me.chkBilled.Name = "chkBilled"
        Me.chkBilled.Size = New System.Drawing.Size(111, 20)
        Me.chkBilled.TabIndex = 6
        Me.chkBilled.Text = "Billed Only"
        Me.chkBilled.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkNonBillable
        '
        Me.chkNonBillable.Location = New System.Drawing.Point(281, 43)
        Me.chkNonBillable.Name = "chkNonBillable"
        Me.chkNonBillable.Size = New System.Drawing.Size(111, 20)
        Me.chkNonBillable.TabIndex = 5
        Me.chkNonBillable.Text = "Non Billable Only"
        Me.chkNonBillable.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkBillable
        '
        Me.chkBillable.Location = New System.Drawing.Point(281, 19)
        Me.chkBillable.Name = "chkBillable"
        Me.chkBillable.Size = New System.Drawing.Size(111, 20)
        Me.chkBillable.TabIndex = 4
        Me.chkBillable.Text = "Billable Only"
        Me.chkBillable.TextAlign = System.Drawing.ContentAlignment.TopLeft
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
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool5.SharedProps.Caption = "Help"
        ButtonTool5.SharedProps.Category = "Buttons"
        ButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool5.SharedProps.ToolTipText = "Display Help"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool6.SharedProps.Caption = "Print"
        ButtonTool6.SharedProps.Category = "Buttons"
        ButtonTool6.SharedProps.ToolTipText = "Print Report"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool7.SharedProps.Caption = "Preview"
        ButtonTool7.SharedProps.Category = "Buttons"
        ButtonTool7.SharedProps.ToolTipText = "Preview Report"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool8.SharedProps.Caption = "Cancel"
        ButtonTool8.SharedProps.ToolTipText = "Cancel"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        '
        'frmRptFilter_Fill_Panel
        '
        Me.frmRptFilter_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.GroupBox1)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.lblReportPath)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Label6)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Label5)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Panel3)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Panel4)
        Me.frmRptFilter_Fill_Panel.Controls.Add(Me.Panel5)
        Me.frmRptFilter_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmRptFilter_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmRptFilter_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmRptFilter_Fill_Panel.Name = "frmRptFilter_Fill_Panel"
        Me.frmRptFilter_Fill_Panel.Size = New System.Drawing.Size(700, 342)
        Me.frmRptFilter_Fill_Panel.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkNonOT)
        Me.GroupBox1.Controls.Add(Me.chkOT)
        Me.GroupBox1.Controls.Add(Me.ChkActiveClients)
        Me.GroupBox1.Controls.Add(Me.ChkInActiveClients)
        Me.GroupBox1.Controls.Add(Me.ChkInActiveProjects)
        Me.GroupBox1.Controls.Add(Me.chkUnBilled)
        Me.GroupBox1.Controls.Add(Me.ChkActiveProjects)
        Me.GroupBox1.Controls.Add(Me.chkApproved)
        Me.GroupBox1.Controls.Add(Me.chkBillable)
        Me.GroupBox1.Controls.Add(Me.chkBilled)
        Me.GroupBox1.Controls.Add(Me.chkUseArchiveFile)
        Me.GroupBox1.Controls.Add(Me.chkUnApproved)
        Me.GroupBox1.Controls.Add(Me.chkNonBillable)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 189)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(694, 122)
        Me.GroupBox1.TabIndex = 506
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options: "
        '
        'chkNonOT
        '
        Me.chkNonOT.Location = New System.Drawing.Point(444, 91)
        Me.chkNonOT.Name = "chkNonOT"
        Me.chkNonOT.Size = New System.Drawing.Size(130, 20)
        Me.chkNonOT.TabIndex = 12
        Me.chkNonOT.Text = "Non-Overtime Only"
        Me.chkNonOT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkOT
        '
        Me.chkOT.Location = New System.Drawing.Point(444, 67)
        Me.chkOT.Name = "chkOT"
        Me.chkOT.Size = New System.Drawing.Size(130, 20)
        Me.chkOT.TabIndex = 11
        Me.chkOT.Text = "Overtime Only"
        Me.chkOT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblReportPath
        '
        Me.lblReportPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportPath.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblReportPath.Location = New System.Drawing.Point(7, 312)
        Me.lblReportPath.Name = "lblReportPath"
        Me.lblReportPath.Size = New System.Drawing.Size(685, 20)
        Me.lblReportPath.TabIndex = 505
        Me.lblReportPath.Text = "Current Report:"
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(616, 4)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(82, 16)
        Me.llblHowDoI.TabIndex = 503
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How Do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_frmRptFilter_Toolbars_Dock_Area_Left
        '
        Me._frmRptFilter_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRptFilter_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRptFilter_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmRptFilter_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRptFilter_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmRptFilter_Toolbars_Dock_Area_Left.Name = "_frmRptFilter_Toolbars_Dock_Area_Left"
        Me._frmRptFilter_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 342)
        Me._frmRptFilter_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmRptFilter_Toolbars_Dock_Area_Right
        '
        Me._frmRptFilter_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRptFilter_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRptFilter_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmRptFilter_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRptFilter_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(700, 50)
        Me._frmRptFilter_Toolbars_Dock_Area_Right.Name = "_frmRptFilter_Toolbars_Dock_Area_Right"
        Me._frmRptFilter_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 342)
        Me._frmRptFilter_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmRptFilter_Toolbars_Dock_Area_Top
        '
        Me._frmRptFilter_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRptFilter_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRptFilter_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmRptFilter_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRptFilter_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmRptFilter_Toolbars_Dock_Area_Top.Name = "_frmRptFilter_Toolbars_Dock_Area_Top"
        Me._frmRptFilter_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(700, 50)
        Me._frmRptFilter_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmRptFilter_Toolbars_Dock_Area_Bottom
        '
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 392)
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.Name = "_frmRptFilter_Toolbars_Dock_Area_Bottom"
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(700, 0)
        Me._frmRptFilter_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI1, Me.mnuHowDoI2})
        '
        'mnuHowDoI1
        '
        Me.mnuHowDoI1.Index = 0
        Me.mnuHowDoI1.Text = "Use Calendars"
        '
        'mnuHowDoI2
        '
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "Apply Report Filters"
        '
        'frmRptFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(700, 392)
        Me.Controls.Add(Me.frmRptFilter_Fill_Panel)
        Me.Controls.Add(Me._frmRptFilter_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmRptFilter_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmRptFilter_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmRptFilter_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptFilter"
        Me.ShowInTaskbar = False
        Me.Text = "Report Filters"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.cmbDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.cmbDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDate2a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.cmb1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb1a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.cmb2b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb2a, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.cmb3b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb3a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmRptFilter_Fill_Panel.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
