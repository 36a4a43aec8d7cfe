Partial Class frmClone
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtCloneID As System.Windows.Forms.TextBox
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents cmbCloneID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblClone As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClone))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.txtCloneID = New System.Windows.Forms.TextBox
        Me.lblNew = New System.Windows.Forms.Label
        Me.cmbCloneID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblClone = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmClone_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmClone_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmClone_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmClone_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmClone_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.cmbCloneID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmClone_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCloneID
        '
        Me.txtCloneID.Location = New System.Drawing.Point(108, 111)
        Me.txtCloneID.Name = "txtCloneID"
        Me.txtCloneID.Size = New System.Drawing.Size(242, 20)
        Me.txtCloneID.TabIndex = 0
        '
        'lblNew
        '
        Me.lblNew.BackColor = System.Drawing.Color.Transparent
        Me.lblNew.ForeColor = System.Drawing.Color.Black
        Me.lblNew.Location = New System.Drawing.Point(108, 95)
        Me.lblNew.Name = "lblNew"
        Me.lblNew.Size = New System.Drawing.Size(236, 16)
        Me.lblNew.TabIndex = 9
        Me.lblNew.Text = "Clone to:"
        '
        'cmbCloneID
        '
        Me.cmbCloneID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbCloneID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Appearance1.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.cmbCloneID.DisplayLayout.Override.RowAlternateAppearance = Appearance1
        Me.cmbCloneID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbCloneID.Location = New System.Drawing.Point(108, 40)
        Me.cmbCloneID.MaxDropDownItems = 12
        Me.cmbCloneID.Name = "cmbCloneID"
        Me.cmbCloneID.Size = New System.Drawing.Size(242, 20)
        Me.cmbCloneID.TabIndex = 1
        Me.cmbCloneID.UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        '
        'lblClone
        '
        Me.lblClone.BackColor = System.Drawing.Color.Transparent
        Me.lblClone.CausesValidation = False
        Me.lblClone.ForeColor = System.Drawing.Color.Black
        Me.lblClone.Location = New System.Drawing.Point(108, 24)
        Me.lblClone.Name = "lblClone"
        Me.lblClone.Size = New System.Drawing.Size(236, 16)
        Me.lblClone.TabIndex = 8
        Me.lblClone.Text = "Clone from:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Image = CType(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(-2, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 184)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Clone"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.NextToImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        '
        'ButtonTool4
        '
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool4.SharedProps.Caption = "&Help"
        ButtonTool4.SharedProps.Category = "Buttons"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        '
        'ButtonTool5
        '
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool5.SharedProps.Caption = "Sa&ve"
        ButtonTool5.SharedProps.Category = "Buttons"
        '
        'ButtonTool6
        '
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool6.SharedProps.Caption = "&Cancel"
        ButtonTool6.SharedProps.Category = "Buttons"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6})
        '
        'frmClone_Fill_Panel
        '
        Me.frmClone_Fill_Panel.Controls.Add(Me.Label1)
        Me.frmClone_Fill_Panel.Controls.Add(Me.txtCloneID)
        Me.frmClone_Fill_Panel.Controls.Add(Me.lblNew)
        Me.frmClone_Fill_Panel.Controls.Add(Me.cmbCloneID)
        Me.frmClone_Fill_Panel.Controls.Add(Me.lblClone)
        Me.frmClone_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmClone_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmClone_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmClone_Fill_Panel.Name = "frmClone_Fill_Panel"
        Me.frmClone_Fill_Panel.Size = New System.Drawing.Size(363, 154)
        Me.frmClone_Fill_Panel.TabIndex = 0
        '
        '_frmClone_Toolbars_Dock_Area_Left
        '
        Me._frmClone_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClone_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmClone_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmClone_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClone_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmClone_Toolbars_Dock_Area_Left.Name = "_frmClone_Toolbars_Dock_Area_Left"
        Me._frmClone_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 154)
        Me._frmClone_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmClone_Toolbars_Dock_Area_Right
        '
        Me._frmClone_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClone_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmClone_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmClone_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClone_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(363, 75)
        Me._frmClone_Toolbars_Dock_Area_Right.Name = "_frmClone_Toolbars_Dock_Area_Right"
        Me._frmClone_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 154)
        Me._frmClone_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmClone_Toolbars_Dock_Area_Top
        '
        Me._frmClone_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClone_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmClone_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmClone_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClone_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmClone_Toolbars_Dock_Area_Top.Name = "_frmClone_Toolbars_Dock_Area_Top"
        Me._frmClone_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(363, 75)
        Me._frmClone_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmClone_Toolbars_Dock_Area_Bottom
        '
        Me._frmClone_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClone_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmClone_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmClone_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClone_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 229)
        Me._frmClone_Toolbars_Dock_Area_Bottom.Name = "_frmClone_Toolbars_Dock_Area_Bottom"
        Me._frmClone_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(363, 0)
        Me._frmClone_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmClone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(363, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.frmClone_Fill_Panel)
        Me.Controls.Add(Me._frmClone_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmClone_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmClone_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmClone_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClone"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Clone"
        CType(Me.cmbCloneID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmClone_Fill_Panel.ResumeLayout(False)
        Me.frmClone_Fill_Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmClone_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmClone_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClone_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClone_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmClone_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
