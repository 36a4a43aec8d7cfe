<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssign
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssign")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTB")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Grid Fit")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssign")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssign")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssign))
        Me.gridAssign = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.frmAssign_Fill_Panel = New System.Windows.Forms.Panel
        Me.chkActiveOnly = New System.Windows.Forms.CheckBox
        Me.cmbEstimate = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbSFS = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEFS = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbBudget = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblViewByItem = New System.Windows.Forms.Label
        Me.cmbViewBy = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblViewBy = New System.Windows.Forms.Label
        Me._frmAssign_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmAssign_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAssign_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmAssign_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.gridAssign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmAssign_Fill_Panel.SuspendLayout()
        CType(Me.cmbEstimate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridAssign
        '
        Me.gridAssign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridAssign.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridAssign.DisplayLayout.LoadStyle = Infragistics.Win.UltraWinGrid.LoadStyle.LoadOnDemand
        Me.gridAssign.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.gridAssign.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.gridAssign.Location = New System.Drawing.Point(7, 60)
        Me.gridAssign.Name = "gridAssign"
        Me.gridAssign.Size = New System.Drawing.Size(707, 258)
        Me.gridAssign.TabIndex = 22
        Me.gridAssign.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'frmAssign_Fill_Panel
        '
        Me.frmAssign_Fill_Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.frmAssign_Fill_Panel.Controls.Add(Me.chkActiveOnly)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.cmbEstimate)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.cmbSFS)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.cmbEFS)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.cmbBudget)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.lblViewByItem)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.cmbViewBy)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.lblViewBy)
        Me.frmAssign_Fill_Panel.Controls.Add(Me.gridAssign)
        Me.frmAssign_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmAssign_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmAssign_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmAssign_Fill_Panel.Name = "frmAssign_Fill_Panel"
        Me.frmAssign_Fill_Panel.Size = New System.Drawing.Size(722, 321)
        Me.frmAssign_Fill_Panel.TabIndex = 0
        '
        'chkActiveOnly
        '
        Me.chkActiveOnly.AutoSize = True
        Me.chkActiveOnly.Checked = True
        Me.chkActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiveOnly.Location = New System.Drawing.Point(62, 40)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(80, 17)
        Me.chkActiveOnly.TabIndex = 34
        Me.chkActiveOnly.Text = "Active Only"
        Me.chkActiveOnly.UseVisualStyleBackColor = True
        '
        'cmbEstimate
        '
        Me.cmbEstimate.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEstimate.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEstimate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbEstimate.Location = New System.Drawing.Point(360, 13)
        Me.cmbEstimate.Name = "cmbEstimate"
        Me.cmbEstimate.Size = New System.Drawing.Size(347, 20)
        Me.cmbEstimate.TabIndex = 33
        Me.cmbEstimate.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbSFS
        '
        Me.cmbSFS.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbSFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbSFS.Location = New System.Drawing.Point(360, 13)
        Me.cmbSFS.Name = "cmbSFS"
        Me.cmbSFS.Size = New System.Drawing.Size(347, 20)
        Me.cmbSFS.TabIndex = 32
        Me.cmbSFS.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbEFS
        '
        Me.cmbEFS.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbEFS.Location = New System.Drawing.Point(360, 13)
        Me.cmbEFS.Name = "cmbEFS"
        Me.cmbEFS.Size = New System.Drawing.Size(347, 20)
        Me.cmbEFS.TabIndex = 30
        Me.cmbEFS.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbBudget
        '
        Me.cmbBudget.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbBudget.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBudget.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbBudget.Location = New System.Drawing.Point(360, 13)
        Me.cmbBudget.Name = "cmbBudget"
        Me.cmbBudget.Size = New System.Drawing.Size(347, 20)
        Me.cmbBudget.TabIndex = 31
        Me.cmbBudget.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblViewByItem
        '
        Me.lblViewByItem.BackColor = System.Drawing.Color.Transparent
        Me.lblViewByItem.Location = New System.Drawing.Point(204, 15)
        Me.lblViewByItem.Name = "lblViewByItem"
        Me.lblViewByItem.Size = New System.Drawing.Size(154, 18)
        Me.lblViewByItem.TabIndex = 29
        Me.lblViewByItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbViewBy
        '
        Me.cmbViewBy.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbViewBy.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbViewBy.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Standard
        Me.cmbViewBy.Location = New System.Drawing.Point(61, 14)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.Size = New System.Drawing.Size(139, 20)
        Me.cmbViewBy.TabIndex = 24
        Me.cmbViewBy.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblViewBy
        '
        Me.lblViewBy.BackColor = System.Drawing.Color.Transparent
        Me.lblViewBy.Location = New System.Drawing.Point(4, 16)
        Me.lblViewBy.Name = "lblViewBy"
        Me.lblViewBy.Size = New System.Drawing.Size(55, 17)
        Me.lblViewBy.TabIndex = 23
        Me.lblViewBy.Text = "View By"
        Me.lblViewBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_frmAssign_Toolbars_Dock_Area_Left
        '
        Me._frmAssign_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAssign_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAssign_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmAssign_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAssign_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmAssign_Toolbars_Dock_Area_Left.Name = "_frmAssign_Toolbars_Dock_Area_Left"
        Me._frmAssign_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 321)
        Me._frmAssign_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool5.SharedProps.Caption = "&Help"
        ButtonTool5.SharedProps.Category = "Buttons"
        ButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool6.SharedProps.Caption = "&Print"
        ButtonTool6.SharedProps.Category = "Buttons"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool7.SharedProps.Caption = "&Close"
        ButtonTool7.SharedProps.Category = "Buttons"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        PopupMenuTool2.SharedProps.AppearancesSmall.Appearance = Appearance15
        PopupMenuTool2.SharedProps.Caption = "&Layout"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2})
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance16
        StateButtonTool3.SharedProps.Caption = "Autofit"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance17
        StateButtonTool4.SharedProps.Caption = "Best Fit"
        PopupMenuTool3.SharedProps.Caption = "popUpTB"
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool4, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool12.SharedProps.Caption = "&Assign"
        ButtonTool12.SharedProps.Category = "Buttons"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool13.SharedProps.Caption = "&Un Assign"
        ButtonTool13.SharedProps.Category = "Buttons"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, PopupMenuTool2, StateButtonTool3, StateButtonTool4, PopupMenuTool3, ButtonTool12, ButtonTool13})
        '
        '_frmAssign_Toolbars_Dock_Area_Right
        '
        Me._frmAssign_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAssign_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAssign_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmAssign_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAssign_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(722, 75)
        Me._frmAssign_Toolbars_Dock_Area_Right.Name = "_frmAssign_Toolbars_Dock_Area_Right"
        Me._frmAssign_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 321)
        Me._frmAssign_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmAssign_Toolbars_Dock_Area_Top
        '
        Me._frmAssign_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAssign_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAssign_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmAssign_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAssign_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmAssign_Toolbars_Dock_Area_Top.Name = "_frmAssign_Toolbars_Dock_Area_Top"
        Me._frmAssign_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(722, 75)
        Me._frmAssign_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmAssign_Toolbars_Dock_Area_Bottom
        '
        Me._frmAssign_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmAssign_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmAssign_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmAssign_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmAssign_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 396)
        Me._frmAssign_Toolbars_Dock_Area_Bottom.Name = "_frmAssign_Toolbars_Dock_Area_Bottom"
        Me._frmAssign_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(722, 0)
        Me._frmAssign_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmAssign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 396)
        Me.TB.SetContextMenuUltra(Me, "popUpTB")
        Me.Controls.Add(Me.frmAssign_Fill_Panel)
        Me.Controls.Add(Me._frmAssign_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmAssign_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmAssign_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmAssign_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(730, 430)
        Me.Name = "frmAssign"
        Me.Text = "Assign Form"
        CType(Me.gridAssign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmAssign_Fill_Panel.ResumeLayout(False)
        Me.frmAssign_Fill_Panel.PerformLayout()
        CType(Me.cmbEstimate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridAssign As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmAssign_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmAssign_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAssign_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAssign_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmAssign_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cmbViewBy As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblViewBy As System.Windows.Forms.Label
    Friend WithEvents cmbSFS As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEFS As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbBudget As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblViewByItem As System.Windows.Forms.Label
    Friend WithEvents cmbEstimate As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkActiveOnly As System.Windows.Forms.CheckBox
End Class
