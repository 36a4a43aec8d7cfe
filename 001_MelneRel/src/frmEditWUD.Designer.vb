Partial Class frmEditWUD
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        UltraToolbar1 = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        StateButtonTool1 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCal")
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Appearance1 = New Infragistics.Win.Appearance
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelectAll")
        Appearance2 = New Infragistics.Win.Appearance
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kApply")
        Appearance3 = New Infragistics.Win.Appearance
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Appearance4 = New Infragistics.Win.Appearance
        StateButtonTool2 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Appearance5 = New Infragistics.Win.Appearance
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Appearance6 = New Infragistics.Win.Appearance
        StateButtonTool3 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kTotals", "")
        Appearance7 = New Infragistics.Win.Appearance
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Appearance8 = New Infragistics.Win.Appearance
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCal")
        Appearance9 = New Infragistics.Win.Appearance
        resources = New System.ComponentModel.ComponentResourceManager(GetType(frmEditWUD))
        Me.gridTE = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cmbViewBy = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblEmpProj = New System.Windows.Forms.Label
        Me.cmbFrom = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.cmbTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.frmEditWUD_Fill_Panel = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnApply = New Infragistics.Win.Misc.UltraButton
        Me.lblBillingDateTo = New System.Windows.Forms.Label
        Me.lblBillingDateFrom = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblTextProjectName = New System.Windows.Forms.Label
        Me.lblTextProjectID = New System.Windows.Forms.Label
        Me.lblProjectName = New System.Windows.Forms.Label
        Me.lblProjectID = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Group2 = New System.Windows.Forms.GroupBox
        Me.optPercent = New System.Windows.Forms.RadioButton
        Me.optAmount = New System.Windows.Forms.RadioButton
        Me.lblApplyWUD = New System.Windows.Forms.Label
        Me.btnUpdate = New Infragistics.Win.Misc.UltraButton
        Me.lblCurrentNetServiceAmt = New System.Windows.Forms.Label
        Me.lblOrgNetServiceAmt = New System.Windows.Forms.Label
        Me.label11 = New System.Windows.Forms.Label
        Me.label12 = New System.Windows.Forms.Label
        Me.txtWUDPercentage = New System.Windows.Forms.TextBox
        Me.ttWUD = New System.Windows.Forms.ToolTip(Me.components)
        Me._frmEditWUD_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmEditWUD_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmEditWUD_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.gridTE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmEditWUD_Fill_Panel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Group2.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridTE
        '
        Me.gridTE.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridTE.CausesValidation = False
        Me.gridTE.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridTE.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.gridTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gridTE.Location = New System.Drawing.Point(0, 148)
        Me.gridTE.Name = "gridTE"
        Me.gridTE.Size = New System.Drawing.Size(602, 114)
        Me.gridTE.TabIndex = 1
        '
        'cmbViewBy
        '
        Me.cmbViewBy.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        ValueListItem1.DataValue = "Employee"
        ValueListItem1.DisplayText = "Employee"
        ValueListItem2.DataValue = "Employee Group"
        ValueListItem2.DisplayText = "Employee Group"
        ValueListItem3.DataValue = "Activity"
        ValueListItem3.DisplayText = "Activity"
        ValueListItem4.DataValue = "Activity Group"
        ValueListItem4.DisplayText = "Activity Group"
        Me.cmbViewBy.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4})
        Me.cmbViewBy.Location = New System.Drawing.Point(10, 112)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.Size = New System.Drawing.Size(170, 21)
        Me.cmbViewBy.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(10, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Filter By : "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmpProj
        '
        Me.lblEmpProj.BackColor = System.Drawing.Color.Transparent
        Me.lblEmpProj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpProj.ForeColor = System.Drawing.Color.Black
        Me.lblEmpProj.Location = New System.Drawing.Point(208, 94)
        Me.lblEmpProj.Name = "lblEmpProj"
        Me.lblEmpProj.Size = New System.Drawing.Size(40, 16)
        Me.lblEmpProj.TabIndex = 10
        Me.lblEmpProj.Text = "From :"
        Me.lblEmpProj.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbFrom
        '
        Me.cmbFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.cmbFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFrom.Location = New System.Drawing.Point(208, 112)
        Me.cmbFrom.Name = "cmbFrom"
        Me.cmbFrom.Size = New System.Drawing.Size(144, 22)
        Me.cmbFrom.TabIndex = 1
        '
        'cmbTo
        '
        Me.cmbTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.cmbTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTo.Location = New System.Drawing.Point(374, 112)
        Me.cmbTo.Name = "cmbTo"
        Me.cmbTo.Size = New System.Drawing.Size(144, 22)
        Me.cmbTo.TabIndex = 1
        '
        'frmEditWUD_Fill_Panel
        '
        Me.frmEditWUD_Fill_Panel.Controls.Add(Me.gridTE)
        Me.frmEditWUD_Fill_Panel.Controls.Add(Me.GroupBox3)
        Me.frmEditWUD_Fill_Panel.Controls.Add(Me.Group2)
        Me.frmEditWUD_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmEditWUD_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmEditWUD_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmEditWUD_Fill_Panel.Name = "frmEditWUD_Fill_Panel"
        Me.frmEditWUD_Fill_Panel.Size = New System.Drawing.Size(606, 347)
        Me.frmEditWUD_Fill_Panel.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.btnApply)
        Me.GroupBox3.Controls.Add(Me.lblBillingDateTo)
        Me.GroupBox3.Controls.Add(Me.lblBillingDateFrom)
        Me.GroupBox3.Controls.Add(Me.lblFrom)
        Me.GroupBox3.Controls.Add(Me.lblTo)
        Me.GroupBox3.Controls.Add(Me.lblTextProjectName)
        Me.GroupBox3.Controls.Add(Me.lblTextProjectID)
        Me.GroupBox3.Controls.Add(Me.lblProjectName)
        Me.GroupBox3.Controls.Add(Me.lblProjectID)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbViewBy)
        Me.GroupBox3.Controls.Add(Me.cmbFrom)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cmbTo)
        Me.GroupBox3.Controls.Add(Me.lblEmpProj)
        Me.GroupBox3.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(604, 150)
        Me.GroupBox3.TabIndex = 506
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(4, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Filters: "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(62, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(516, 1)
        Me.Label2.TabIndex = 55
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(532, 110)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(62, 24)
        Me.btnApply.TabIndex = 54
        Me.btnApply.Text = "&Apply"
        '
        'lblBillingDateTo
        '
        Me.lblBillingDateTo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBillingDateTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillingDateTo.ForeColor = System.Drawing.Color.Black
        Me.lblBillingDateTo.Location = New System.Drawing.Point(502, 40)
        Me.lblBillingDateTo.Name = "lblBillingDateTo"
        Me.lblBillingDateTo.Size = New System.Drawing.Size(90, 18)
        Me.lblBillingDateTo.TabIndex = 48
        Me.lblBillingDateTo.Text = "01/12/2004"
        Me.lblBillingDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBillingDateFrom
        '
        Me.lblBillingDateFrom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblBillingDateFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillingDateFrom.ForeColor = System.Drawing.Color.Black
        Me.lblBillingDateFrom.Location = New System.Drawing.Point(502, 20)
        Me.lblBillingDateFrom.Name = "lblBillingDateFrom"
        Me.lblBillingDateFrom.Size = New System.Drawing.Size(90, 18)
        Me.lblBillingDateFrom.TabIndex = 47
        Me.lblBillingDateFrom.Text = "01/01/2000"
        Me.lblBillingDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFrom
        '
        Me.lblFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFrom.Location = New System.Drawing.Point(418, 22)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(75, 14)
        Me.lblFrom.TabIndex = 45
        Me.lblFrom.Text = "Period From : "
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTo.Location = New System.Drawing.Point(418, 42)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(75, 14)
        Me.lblTo.TabIndex = 46
        Me.lblTo.Text = "To : "
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTextProjectName
        '
        Me.lblTextProjectName.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTextProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextProjectName.ForeColor = System.Drawing.Color.Black
        Me.lblTextProjectName.Location = New System.Drawing.Point(141, 40)
        Me.lblTextProjectName.Name = "lblTextProjectName"
        Me.lblTextProjectName.Size = New System.Drawing.Size(271, 18)
        Me.lblTextProjectName.TabIndex = 44
        Me.lblTextProjectName.Text = "Sample Project Label Value "
        Me.lblTextProjectName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTextProjectID
        '
        Me.lblTextProjectID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTextProjectID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextProjectID.ForeColor = System.Drawing.Color.Black
        Me.lblTextProjectID.Location = New System.Drawing.Point(141, 20)
        Me.lblTextProjectID.Name = "lblTextProjectID"
        Me.lblTextProjectID.Size = New System.Drawing.Size(271, 18)
        Me.lblTextProjectID.TabIndex = 43
        Me.lblTextProjectID.Text = "99-67896:"
        Me.lblTextProjectID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProjectName
        '
        Me.lblProjectName.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectName.Location = New System.Drawing.Point(8, 42)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(130, 16)
        Me.lblProjectName.TabIndex = 42
        Me.lblProjectName.Text = "Project Name : "
        Me.lblProjectName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblProjectID
        '
        Me.lblProjectID.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProjectID.Location = New System.Drawing.Point(8, 20)
        Me.lblProjectID.Name = "lblProjectID"
        Me.lblProjectID.Size = New System.Drawing.Size(130, 16)
        Me.lblProjectID.TabIndex = 41
        Me.lblProjectID.Text = "Project ID : "
        Me.lblProjectID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(376, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "To :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Group2
        '
        Me.Group2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Group2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Group2.Controls.Add(Me.optPercent)
        Me.Group2.Controls.Add(Me.optAmount)
        Me.Group2.Controls.Add(Me.lblApplyWUD)
        Me.Group2.Controls.Add(Me.btnUpdate)
        Me.Group2.Controls.Add(Me.lblCurrentNetServiceAmt)
        Me.Group2.Controls.Add(Me.lblOrgNetServiceAmt)
        Me.Group2.Controls.Add(Me.label11)
        Me.Group2.Controls.Add(Me.label12)
        Me.Group2.Controls.Add(Me.txtWUDPercentage)
        Me.Group2.Location = New System.Drawing.Point(0, 256)
        Me.Group2.Name = "Group2"
        Me.Group2.Size = New System.Drawing.Size(602, 88)
        Me.Group2.TabIndex = 507
        Me.Group2.TabStop = False
        '
        'optPercent
        '
        Me.optPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optPercent.Checked = True
        Me.optPercent.Location = New System.Drawing.Point(430, 48)
        Me.optPercent.Name = "optPercent"
        Me.optPercent.Size = New System.Drawing.Size(82, 16)
        Me.optPercent.TabIndex = 55
        Me.optPercent.TabStop = True
        Me.optPercent.Text = "Percentage"
        '
        'optAmount
        '
        Me.optAmount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optAmount.Location = New System.Drawing.Point(518, 48)
        Me.optAmount.Name = "optAmount"
        Me.optAmount.Size = New System.Drawing.Size(62, 16)
        Me.optAmount.TabIndex = 54
        Me.optAmount.Text = "Amount"
        '
        'lblApplyWUD
        '
        Me.lblApplyWUD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblApplyWUD.ForeColor = System.Drawing.Color.Blue
        Me.lblApplyWUD.Location = New System.Drawing.Point(320, 18)
        Me.lblApplyWUD.Name = "lblApplyWUD"
        Me.lblApplyWUD.Size = New System.Drawing.Size(106, 20)
        Me.lblApplyWUD.TabIndex = 0
        Me.lblApplyWUD.Text = "Write-Up /Down by : "
        Me.lblApplyWUD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(514, 16)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(62, 24)
        Me.btnUpdate.TabIndex = 53
        Me.btnUpdate.Text = "&Update"
        '
        'lblCurrentNetServiceAmt
        '
        Me.lblCurrentNetServiceAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCurrentNetServiceAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentNetServiceAmt.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentNetServiceAmt.Location = New System.Drawing.Point(204, 19)
        Me.lblCurrentNetServiceAmt.Name = "lblCurrentNetServiceAmt"
        Me.lblCurrentNetServiceAmt.Size = New System.Drawing.Size(87, 18)
        Me.lblCurrentNetServiceAmt.TabIndex = 52
        Me.lblCurrentNetServiceAmt.Text = "$0.00"
        Me.lblCurrentNetServiceAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgNetServiceAmt
        '
        Me.lblOrgNetServiceAmt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblOrgNetServiceAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgNetServiceAmt.ForeColor = System.Drawing.Color.Black
        Me.lblOrgNetServiceAmt.Location = New System.Drawing.Point(204, 43)
        Me.lblOrgNetServiceAmt.Name = "lblOrgNetServiceAmt"
        Me.lblOrgNetServiceAmt.Size = New System.Drawing.Size(87, 18)
        Me.lblOrgNetServiceAmt.TabIndex = 51
        Me.lblOrgNetServiceAmt.Text = "$0.00"
        Me.lblOrgNetServiceAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label11
        '
        Me.label11.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.label11.BackColor = System.Drawing.Color.Transparent
        Me.label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label11.Location = New System.Drawing.Point(13, 45)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(194, 14)
        Me.label11.TabIndex = 49
        Me.label11.Text = "Net Service Amount Before Changes: "
        Me.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label12
        '
        Me.label12.BackColor = System.Drawing.Color.Transparent
        Me.label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.label12.Location = New System.Drawing.Point(13, 23)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(194, 14)
        Me.label12.TabIndex = 50
        Me.label12.Text = "Net Service Amount  After Changes: "
        Me.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWUDPercentage
        '
        Me.txtWUDPercentage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWUDPercentage.BackColor = System.Drawing.Color.Ivory
        Me.txtWUDPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWUDPercentage.Location = New System.Drawing.Point(428, 18)
        Me.txtWUDPercentage.Name = "txtWUDPercentage"
        Me.txtWUDPercentage.Size = New System.Drawing.Size(70, 20)
        Me.txtWUDPercentage.TabIndex = 1
        Me.txtWUDPercentage.Text = "0"
        Me.txtWUDPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_frmEditWUD_Toolbars_Dock_Area_Left
        '
        Me._frmEditWUD_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditWUD_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEditWUD_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEditWUD_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditWUD_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmEditWUD_Toolbars_Dock_Area_Left.Name = "_frmEditWUD_Toolbars_Dock_Area_Left"
        Me._frmEditWUD_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 347)
        Me._frmEditWUD_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool7.SharedProps.Caption = "&Help"
        ButtonTool7.SharedProps.Category = "Buttons"
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool8.SharedProps.Caption = "Se&l All"
        ButtonTool8.SharedProps.Category = "Buttons"
        ButtonTool8.SharedProps.ToolTipText = "Select All"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool9.SharedProps.Caption = "&Apply"
        ButtonTool9.SharedProps.Category = "Buttons"
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool10.SharedProps.Caption = "&Close"
        ButtonTool10.SharedProps.Category = "Buttons"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance5
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool2.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool11.SharedProps.Caption = "&Print"
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance7
        StateButtonTool3.SharedProps.ToolTipText = "Show Totals"
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool12.SharedProps.Caption = "&Refresh"
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        Appearance9.TextVAlignAsString = "Bottom"
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool13.SharedProps.Caption = "Calc&ulator"
        ButtonTool13.SharedProps.ToolTipText = "Show Calculator"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, StateButtonTool2, ButtonTool11, StateButtonTool3, ButtonTool12, ButtonTool13})
        '
        '_frmEditWUD_Toolbars_Dock_Area_Right
        '
        Me._frmEditWUD_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditWUD_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEditWUD_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEditWUD_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditWUD_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(606, 75)
        Me._frmEditWUD_Toolbars_Dock_Area_Right.Name = "_frmEditWUD_Toolbars_Dock_Area_Right"
        Me._frmEditWUD_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 347)
        Me._frmEditWUD_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmEditWUD_Toolbars_Dock_Area_Top
        '
        Me._frmEditWUD_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditWUD_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEditWUD_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmEditWUD_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditWUD_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmEditWUD_Toolbars_Dock_Area_Top.Name = "_frmEditWUD_Toolbars_Dock_Area_Top"
        Me._frmEditWUD_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(606, 75)
        Me._frmEditWUD_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmEditWUD_Toolbars_Dock_Area_Bottom
        '
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 422)
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.Name = "_frmEditWUD_Toolbars_Dock_Area_Bottom"
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(606, 0)
        Me._frmEditWUD_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmEditWUD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(606, 422)
        Me.Controls.Add(Me.frmEditWUD_Fill_Panel)
        Me.Controls.Add(Me._frmEditWUD_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEditWUD_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEditWUD_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmEditWUD_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(614, 456)
        Me.Name = "frmEditWUD"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Write-Up / Write-Down"
        CType(Me.gridTE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmEditWUD_Fill_Panel.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Group2.ResumeLayout(False)
        Me.Group2.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblEmpProj As System.Windows.Forms.Label
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents gridTE As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmbViewBy As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmEditWUD_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmEditWUD_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEditWUD_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEditWUD_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEditWUD_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProjectID As System.Windows.Forms.Label
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblApplyWUD As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblBillingDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblBillingDateTo As System.Windows.Forms.Label
    Friend WithEvents lblTextProjectName As System.Windows.Forms.Label
    Friend WithEvents lblTextProjectID As System.Windows.Forms.Label
    Friend WithEvents cmbFrom As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTo As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtWUDPercentage As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentNetServiceAmt As System.Windows.Forms.Label
    Friend WithEvents lblOrgNetServiceAmt As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnApply As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ttWUD As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optAmount As System.Windows.Forms.RadioButton
    Friend WithEvents Group2 As System.Windows.Forms.GroupBox
    Friend WithEvents optPercent As System.Windows.Forms.RadioButton
#End Region
End Class
