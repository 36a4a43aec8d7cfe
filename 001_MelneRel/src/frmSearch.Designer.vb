Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kGridFit1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kLoad As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLoad")
        Dim kClear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim kNewSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewSearch")
        Dim kFind As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kLoad1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLoad")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kClear1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kNewSearch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewSearch")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kFind2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kAutoFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kGridFit As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kAutoFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim kBestFit2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kFilterBySelection1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterBySelection", "")
        Dim TBPopUP As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TBPopUp")
        Dim kFilterBySelection As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilterBySelection", "")
        Dim kClose2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kFind1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFind")
        Dim kNewSearch2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNewSearch")
        Dim kClear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim kLoad2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLoad")
        Dim kPrint2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kHelp2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Me.gridTables = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gbFilters = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opt2a = New System.Windows.Forms.RadioButton
        Me.opt2o = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFind1 = New System.Windows.Forms.TextBox
        Me.cmbMatch1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbMatch2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbMatch3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbMatch4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbMatch5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtFind2 = New System.Windows.Forms.TextBox
        Me.txtFind3 = New System.Windows.Forms.TextBox
        Me.txtFind5 = New System.Windows.Forms.TextBox
        Me.txtFind4 = New System.Windows.Forms.TextBox
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.cmbField = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.opt3a = New System.Windows.Forms.RadioButton
        Me.opt3o = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.opt4a = New System.Windows.Forms.RadioButton
        Me.opt4o = New System.Windows.Forms.RadioButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.opt5a = New System.Windows.Forms.RadioButton
        Me.opt5o = New System.Windows.Forms.RadioButton
        Me.txtSQL = New System.Windows.Forms.TextBox
        Me.optOne = New System.Windows.Forms.RadioButton
        Me.gridDetails = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.lblStatus = New System.Windows.Forms.Label
        Me.gbSearch = New System.Windows.Forms.GroupBox
        Me.lblSeacrch = New System.Windows.Forms.LinkLabel
        Me.ToolTipSearch = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmSearch_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmSearch_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmSearch_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSearch_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmSearch_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.gridTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFilters.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.cmbMatch1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMatch2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMatch3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMatch4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMatch5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.gridDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSearch.SuspendLayout()
        Me.frmSearch_Fill_Panel.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridTables
        '
        Me.gridTables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gridTables.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridTables.Location = New System.Drawing.Point(4, 2)
        Me.gridTables.Name = "gridTables"
        Me.gridTables.Size = New System.Drawing.Size(170, 332)
        Me.gridTables.TabIndex = 0
        '
        'gbFilters
        '
        Me.gbFilters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbFilters.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gbFilters.Controls.Add(Me.Panel1)
        Me.gbFilters.Controls.Add(Me.Label1)
        Me.gbFilters.Controls.Add(Me.txtFind1)
        Me.gbFilters.Controls.Add(Me.cmbMatch1)
        Me.gbFilters.Controls.Add(Me.cmbMatch2)
        Me.gbFilters.Controls.Add(Me.cmbMatch3)
        Me.gbFilters.Controls.Add(Me.cmbMatch4)
        Me.gbFilters.Controls.Add(Me.cmbMatch5)
        Me.gbFilters.Controls.Add(Me.chk1)
        Me.gbFilters.Controls.Add(Me.Label2)
        Me.gbFilters.Controls.Add(Me.Label4)
        Me.gbFilters.Controls.Add(Me.chk2)
        Me.gbFilters.Controls.Add(Me.chk3)
        Me.gbFilters.Controls.Add(Me.chk4)
        Me.gbFilters.Controls.Add(Me.chk5)
        Me.gbFilters.Controls.Add(Me.Label5)
        Me.gbFilters.Controls.Add(Me.Label6)
        Me.gbFilters.Controls.Add(Me.txtFind2)
        Me.gbFilters.Controls.Add(Me.txtFind3)
        Me.gbFilters.Controls.Add(Me.txtFind5)
        Me.gbFilters.Controls.Add(Me.txtFind4)
        Me.gbFilters.Controls.Add(Me.optAll)
        Me.gbFilters.Controls.Add(Me.cmbField)
        Me.gbFilters.Controls.Add(Me.Panel2)
        Me.gbFilters.Controls.Add(Me.Panel3)
        Me.gbFilters.Controls.Add(Me.Panel4)
        Me.gbFilters.Controls.Add(Me.txtSQL)
        Me.gbFilters.Controls.Add(Me.optOne)
        Me.gbFilters.Location = New System.Drawing.Point(176, 4)
        Me.gbFilters.Name = "gbFilters"
        Me.gbFilters.Size = New System.Drawing.Size(440, 332)
        Me.gbFilters.TabIndex = 0
        Me.gbFilters.TabStop = False
        Me.gbFilters.Text = "Find Criteria"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opt2a)
        Me.Panel1.Controls.Add(Me.opt2o)
        Me.Panel1.Location = New System.Drawing.Point(40, 124)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(50, 22)
        Me.Panel1.TabIndex = 5
        '
        'opt2a
        '
        Me.opt2a.Checked = True
        Me.opt2a.Location = New System.Drawing.Point(4, 2)
        Me.opt2a.Name = "opt2a"
        Me.opt2a.Size = New System.Drawing.Size(14, 18)
        Me.opt2a.TabIndex = 0
        Me.opt2a.TabStop = True
        '
        'opt2o
        '
        Me.opt2o.Location = New System.Drawing.Point(32, 2)
        Me.opt2o.Name = "opt2o"
        Me.opt2o.Size = New System.Drawing.Size(14, 18)
        Me.opt2o.TabIndex = 1
        Me.opt2o.TabStop = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Location = New System.Drawing.Point(40, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 14)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Keyword:"
        '
        'txtFind1
        '
        Me.txtFind1.BackColor = System.Drawing.SystemColors.Window
        Me.txtFind1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFind1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtFind1.Location = New System.Drawing.Point(40, 54)
        Me.txtFind1.Name = "txtFind1"
        Me.txtFind1.Size = New System.Drawing.Size(242, 20)
        Me.txtFind1.TabIndex = 2
        '
        'cmbMatch1
        '
        Me.cmbMatch1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbMatch1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbMatch1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbMatch1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbMatch1.Location = New System.Drawing.Point(288, 54)
        Me.cmbMatch1.Name = "cmbMatch1"
        Me.cmbMatch1.Size = New System.Drawing.Size(128, 20)
        Me.cmbMatch1.TabIndex = 3
        Me.cmbMatch1.Text = "Any Part of Field"
        Me.cmbMatch1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbMatch2
        '
        Me.cmbMatch2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbMatch2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbMatch2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbMatch2.Location = New System.Drawing.Point(288, 124)
        Me.cmbMatch2.Name = "cmbMatch2"
        Me.cmbMatch2.Size = New System.Drawing.Size(128, 20)
        Me.cmbMatch2.TabIndex = 7
        Me.cmbMatch2.Text = "Any Part of Field"
        Me.cmbMatch2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbMatch3
        '
        Me.cmbMatch3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbMatch3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbMatch3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbMatch3.Location = New System.Drawing.Point(288, 162)
        Me.cmbMatch3.Name = "cmbMatch3"
        Me.cmbMatch3.Size = New System.Drawing.Size(128, 20)
        Me.cmbMatch3.TabIndex = 11
        Me.cmbMatch3.Text = "Any Part of Field"
        Me.cmbMatch3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbMatch4
        '
        Me.cmbMatch4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbMatch4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbMatch4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbMatch4.Location = New System.Drawing.Point(288, 204)
        Me.cmbMatch4.Name = "cmbMatch4"
        Me.cmbMatch4.Size = New System.Drawing.Size(128, 20)
        Me.cmbMatch4.TabIndex = 15
        Me.cmbMatch4.Text = "Any Part of Field"
        Me.cmbMatch4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbMatch5
        '
        Me.cmbMatch5.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbMatch5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbMatch5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbMatch5.Location = New System.Drawing.Point(288, 242)
        Me.cmbMatch5.Name = "cmbMatch5"
        Me.cmbMatch5.Size = New System.Drawing.Size(128, 20)
        Me.cmbMatch5.TabIndex = 19
        Me.cmbMatch5.Text = "Any Part of Field"
        Me.cmbMatch5.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chk1
        '
        Me.chk1.Location = New System.Drawing.Point(16, 58)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(17, 16)
        Me.chk1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(288, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 14)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Match:"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(38, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(378, 2)
        Me.Label4.TabIndex = 23
        '
        'chk2
        '
        Me.chk2.Location = New System.Drawing.Point(16, 126)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(17, 16)
        Me.chk2.TabIndex = 4
        '
        'chk3
        '
        Me.chk3.Location = New System.Drawing.Point(16, 164)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(17, 16)
        Me.chk3.TabIndex = 8
        '
        'chk4
        '
        Me.chk4.Location = New System.Drawing.Point(16, 206)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(17, 16)
        Me.chk4.TabIndex = 12
        '
        'chk5
        '
        Me.chk5.Location = New System.Drawing.Point(16, 246)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(17, 16)
        Me.chk5.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(38, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 14)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "AND"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(70, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 14)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "OR"
        '
        'txtFind2
        '
        Me.txtFind2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFind2.Location = New System.Drawing.Point(94, 124)
        Me.txtFind2.Name = "txtFind2"
        Me.txtFind2.Size = New System.Drawing.Size(188, 20)
        Me.txtFind2.TabIndex = 6
        '
        'txtFind3
        '
        Me.txtFind3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFind3.Location = New System.Drawing.Point(94, 162)
        Me.txtFind3.Name = "txtFind3"
        Me.txtFind3.Size = New System.Drawing.Size(188, 20)
        Me.txtFind3.TabIndex = 10
        '
        'txtFind5
        '
        Me.txtFind5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFind5.Location = New System.Drawing.Point(94, 242)
        Me.txtFind5.Name = "txtFind5"
        Me.txtFind5.Size = New System.Drawing.Size(188, 20)
        Me.txtFind5.TabIndex = 18
        '
        'txtFind4
        '
        Me.txtFind4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFind4.Location = New System.Drawing.Point(94, 204)
        Me.txtFind4.Name = "txtFind4"
        Me.txtFind4.Size = New System.Drawing.Size(188, 20)
        Me.txtFind4.TabIndex = 14
        '
        'optAll
        '
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(160, 288)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(76, 18)
        Me.optAll.TabIndex = 20
        Me.optAll.TabStop = True
        Me.optAll.Text = "All Fields"
        '
        'cmbField
        '
        Me.cmbField.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbField.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbField.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbField.Location = New System.Drawing.Point(262, 286)
        Me.cmbField.Name = "cmbField"
        Me.cmbField.Size = New System.Drawing.Size(154, 20)
        Me.cmbField.TabIndex = 22
        Me.cmbField.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opt3a)
        Me.Panel2.Controls.Add(Me.opt3o)
        Me.Panel2.Location = New System.Drawing.Point(40, 162)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(50, 22)
        Me.Panel2.TabIndex = 9
        '
        'opt3a
        '
        Me.opt3a.Checked = True
        Me.opt3a.Location = New System.Drawing.Point(4, 2)
        Me.opt3a.Name = "opt3a"
        Me.opt3a.Size = New System.Drawing.Size(14, 18)
        Me.opt3a.TabIndex = 0
        Me.opt3a.TabStop = True
        '
        'opt3o
        '
        Me.opt3o.Location = New System.Drawing.Point(32, 2)
        Me.opt3o.Name = "opt3o"
        Me.opt3o.Size = New System.Drawing.Size(14, 18)
        Me.opt3o.TabIndex = 1
        Me.opt3o.TabStop = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.opt4a)
        Me.Panel3.Controls.Add(Me.opt4o)
        Me.Panel3.Location = New System.Drawing.Point(40, 204)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(50, 22)
        Me.Panel3.TabIndex = 13
        '
        'opt4a
        '
        Me.opt4a.Checked = True
        Me.opt4a.Location = New System.Drawing.Point(4, 2)
        Me.opt4a.Name = "opt4a"
        Me.opt4a.Size = New System.Drawing.Size(14, 18)
        Me.opt4a.TabIndex = 0
        Me.opt4a.TabStop = True
        '
        'opt4o
        '
        Me.opt4o.Location = New System.Drawing.Point(32, 2)
        Me.opt4o.Name = "opt4o"
        Me.opt4o.Size = New System.Drawing.Size(14, 18)
        Me.opt4o.TabIndex = 1
        Me.opt4o.TabStop = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.opt5a)
        Me.Panel4.Controls.Add(Me.opt5o)
        Me.Panel4.Location = New System.Drawing.Point(40, 244)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(50, 22)
        Me.Panel4.TabIndex = 17
        '
        'opt5a
        '
        Me.opt5a.Checked = True
        Me.opt5a.Location = New System.Drawing.Point(4, 2)
        Me.opt5a.Name = "opt5a"
        Me.opt5a.Size = New System.Drawing.Size(14, 18)
        Me.opt5a.TabIndex = 0
        Me.opt5a.TabStop = True
        '
        'opt5o
        '
        Me.opt5o.Location = New System.Drawing.Point(32, 2)
        Me.opt5o.Name = "opt5o"
        Me.opt5o.Size = New System.Drawing.Size(14, 18)
        Me.opt5o.TabIndex = 1
        Me.opt5o.TabStop = True
        '
        'txtSQL
        '
        Me.txtSQL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSQL.Location = New System.Drawing.Point(14, 302)
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.Size = New System.Drawing.Size(12, 20)
        Me.txtSQL.TabIndex = 21
        Me.txtSQL.Visible = False
        '
        'optOne
        '
        Me.optOne.Location = New System.Drawing.Point(242, 288)
        Me.optOne.Name = "optOne"
        Me.optOne.Size = New System.Drawing.Size(14, 18)
        Me.optOne.TabIndex = 21
        '
        'gridDetails
        '
        Me.gridDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB.SetContextMenuUltra(Me.gridDetails, "TBPopUp")
        Me.gridDetails.Location = New System.Drawing.Point(8, 17)
        Me.gridDetails.Name = "gridDetails"
        Me.gridDetails.Size = New System.Drawing.Size(589, 282)
        Me.gridDetails.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblStatus.Location = New System.Drawing.Point(172, 306)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(426, 18)
        Me.lblStatus.TabIndex = 11
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbSearch
        '
        Me.gbSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.gbSearch.Controls.Add(Me.gridDetails)
        Me.gbSearch.Controls.Add(Me.lblSeacrch)
        Me.gbSearch.Controls.Add(Me.lblStatus)
        Me.gbSearch.Location = New System.Drawing.Point(5, 8)
        Me.gbSearch.Name = "gbSearch"
        Me.gbSearch.Size = New System.Drawing.Size(606, 328)
        Me.gbSearch.TabIndex = 12
        Me.gbSearch.TabStop = False
        Me.gbSearch.Text = "Find Results: "
        Me.gbSearch.Visible = False
        '
        'lblSeacrch
        '
        Me.lblSeacrch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSeacrch.Image = CType(resources.GetObject("lblSeacrch.Image"), System.Drawing.Image)
        Me.lblSeacrch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSeacrch.Location = New System.Drawing.Point(6, 310)
        Me.lblSeacrch.Name = "lblSeacrch"
        Me.lblSeacrch.Size = New System.Drawing.Size(164, 14)
        Me.lblSeacrch.TabIndex = 39
        Me.lblSeacrch.TabStop = True
        Me.lblSeacrch.Text = "Send these results to Excel"
        Me.lblSeacrch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmSearch_Fill_Panel
        '
        Me.frmSearch_Fill_Panel.Controls.Add(Me.gridTables)
        Me.frmSearch_Fill_Panel.Controls.Add(Me.gbFilters)
        Me.frmSearch_Fill_Panel.Controls.Add(Me.gbSearch)
        Me.frmSearch_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmSearch_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmSearch_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmSearch_Fill_Panel.Name = "frmSearch_Fill_Panel"
        Me.frmSearch_Fill_Panel.Size = New System.Drawing.Size(618, 339)
        Me.frmSearch_Fill_Panel.TabIndex = 0
        '
        '_frmSearch_Toolbars_Dock_Area_Left
        '
        Me._frmSearch_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSearch_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSearch_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmSearch_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSearch_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmSearch_Toolbars_Dock_Area_Left.Name = "_frmSearch_Toolbars_Dock_Area_Left"
        Me._frmSearch_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 339)
        Me._frmSearch_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        kGridFit1.InstanceProps.IsFirstInGroup = True
        kLoad.InstanceProps.IsFirstInGroup = True
        kFind.InstanceProps.IsFirstInGroup = True
        kClose.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kGridFit1, kHelp, kPrint, kLoad, kClear, kNewSearch, kFind, kClose})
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
        Appearance1.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        kHelp1.SharedProps.AppearancesSmall.Appearance = Appearance1
        kHelp1.SharedProps.Caption = "&Help"
        kHelp1.SharedProps.Category = "Buttons"
        kHelp1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        kHelp1.SharedProps.ToolTipText = "Click here to learn more details about find screen."
        Appearance2.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        kPrint1.SharedProps.AppearancesSmall.Appearance = Appearance2
        kPrint1.SharedProps.Caption = "&Print"
        kPrint1.SharedProps.Category = "Buttons"
        kPrint1.SharedProps.Enabled = False
        kPrint1.SharedProps.ToolTipText = "Click to Print"
        Appearance3.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        kLoad1.SharedProps.AppearancesSmall.Appearance = Appearance3
        kLoad1.SharedProps.Caption = "&Load"
        kLoad1.SharedProps.Category = "Buttons"
        kLoad1.SharedProps.Enabled = False
        kLoad1.SharedProps.ToolTipText = "Click to View the Selected Data"
        Appearance4.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        kClear1.SharedProps.AppearancesSmall.Appearance = Appearance4
        kClear1.SharedProps.Caption = "Clea&r"
        kClear1.SharedProps.Category = "Buttons"
        kClear1.SharedProps.ToolTipText = "Click here to clear the filter criteria."
        Appearance5.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        kNewSearch1.SharedProps.AppearancesSmall.Appearance = Appearance5
        kNewSearch1.SharedProps.Caption = "&New"
        kNewSearch1.SharedProps.Category = "Buttons"
        kNewSearch1.SharedProps.Enabled = False
        kNewSearch1.SharedProps.ToolTipText = "Click to do a New Search"
        Appearance6.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        kClose1.SharedProps.AppearancesSmall.Appearance = Appearance6
        kClose1.SharedProps.Caption = "&Close"
        kClose1.SharedProps.Category = "Buttons"
        Appearance7.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        kFind2.SharedProps.AppearancesSmall.Appearance = Appearance7
        kFind2.SharedProps.Caption = "&Find"
        kFind2.SharedProps.Category = "Buttons"
        kFind2.SharedProps.ToolTipText = "Click to search the data."
        Appearance8.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        kAutoFit1.SharedProps.AppearancesSmall.Appearance = Appearance8
        kAutoFit1.SharedProps.Caption = "Auto Fit"
        kAutoFit1.SharedProps.Category = "Buttons"
        kAutoFit1.SharedProps.Enabled = False
        kAutoFit1.SharedProps.ToolTipText = "AutoFit Columns"
        Appearance9.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        kGridFit.SharedProps.AppearancesSmall.Appearance = Appearance9
        kGridFit.SharedProps.Caption = "Layout"
        kGridFit.SharedProps.Enabled = False
        kGridFit.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutoFit2, kBestFit2})
        Appearance10.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        kBestFit1.SharedProps.AppearancesSmall.Appearance = Appearance10
        kBestFit1.SharedProps.Caption = "Best Fit"
        kBestFit1.SharedProps.Enabled = False
        kFilterBySelection1.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        kFilterBySelection1.SharedProps.Caption = "Filter by Selection"
        TBPopUP.SharedProps.Caption = "TBPopUp"
        kFilterBySelection.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        TBPopUP.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kFilterBySelection, kClose2, kFind1, kNewSearch2, kClear2, kLoad2, kPrint2, kHelp2, kAutoFit, kBestFit})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kPrint1, kLoad1, kClear1, kNewSearch1, kClose1, kFind2, kAutoFit1, kGridFit, kBestFit1, kFilterBySelection1, TBPopUP})
        '
        '_frmSearch_Toolbars_Dock_Area_Right
        '
        Me._frmSearch_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSearch_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSearch_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmSearch_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSearch_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(618, 75)
        Me._frmSearch_Toolbars_Dock_Area_Right.Name = "_frmSearch_Toolbars_Dock_Area_Right"
        Me._frmSearch_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 339)
        Me._frmSearch_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmSearch_Toolbars_Dock_Area_Top
        '
        Me._frmSearch_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSearch_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSearch_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmSearch_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSearch_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmSearch_Toolbars_Dock_Area_Top.Name = "_frmSearch_Toolbars_Dock_Area_Top"
        Me._frmSearch_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(618, 75)
        Me._frmSearch_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmSearch_Toolbars_Dock_Area_Bottom
        '
        Me._frmSearch_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmSearch_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmSearch_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmSearch_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmSearch_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 414)
        Me._frmSearch_Toolbars_Dock_Area_Bottom.Name = "_frmSearch_Toolbars_Dock_Area_Bottom"
        Me._frmSearch_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(618, 0)
        Me._frmSearch_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(618, 414)
        Me.TB.SetContextMenuUltra(Me, "TBPopUp")
        Me.Controls.Add(Me.frmSearch_Fill_Panel)
        Me.Controls.Add(Me._frmSearch_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmSearch_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmSearch_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmSearch_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(624, 446)
        Me.Name = "frmSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find"
        CType(Me.gridTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFilters.ResumeLayout(False)
        Me.gbFilters.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.cmbMatch1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMatch2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMatch3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMatch4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMatch5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.gridDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSearch.ResumeLayout(False)
        Me.frmSearch_Fill_Panel.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
