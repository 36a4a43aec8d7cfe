<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportPanel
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

    Friend WithEvents pnlNew As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtNewQueryName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmReportPanel_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmReportPanel_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportPanel_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportPanel_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportPanel_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOk")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOk")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportPanel))
        Me.pnlNew = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNewQueryName = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmReportPanel_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmReportPanel_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReportPanel_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReportPanel_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnlNew.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmReportPanel_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNew
        '
        Me.pnlNew.BackColor = System.Drawing.Color.Transparent
        Me.pnlNew.Controls.Add(Me.Label10)
        Me.pnlNew.Controls.Add(Me.txtNewQueryName)
        Me.pnlNew.Controls.Add(Me.Label11)
        Me.pnlNew.Location = New System.Drawing.Point(0, 0)
        Me.pnlNew.Name = "pnlNew"
        Me.pnlNew.Size = New System.Drawing.Size(300, 119)
        Me.pnlNew.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(286, 48)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "This screen allows you to save all your filter settings for the currently selecte" & _
            "d report. You can then Load the saved settings anytime in future to print the sam" & _
            "e report."
        '
        'txtNewQueryName
        '
        Me.txtNewQueryName.Location = New System.Drawing.Point(16, 79)
        Me.txtNewQueryName.MaxLength = 50
        Me.txtNewQueryName.Name = "txtNewQueryName"
        Me.txtNewQueryName.Size = New System.Drawing.Size(256, 20)
        Me.txtNewQueryName.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(14, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 14)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Saved Setting Name:"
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
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool3})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Hidden
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool8.SharedProps.Caption = "&Help"
        ButtonTool8.SharedProps.Category = "Buttons"
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool9.SharedProps.Caption = "&Ok"
        ButtonTool9.SharedProps.Category = "Buttons"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool10.SharedProps.Caption = "&Cancel"
        ButtonTool10.SharedProps.Category = "Buttons"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool10})
        '
        'frmReportPanel_Fill_Panel
        '
        Me.frmReportPanel_Fill_Panel.Controls.Add(Me.pnlNew)
        Me.frmReportPanel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReportPanel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReportPanel_Fill_Panel.Location = New System.Drawing.Point(0, 75)
        Me.frmReportPanel_Fill_Panel.Name = "frmReportPanel_Fill_Panel"
        Me.frmReportPanel_Fill_Panel.Size = New System.Drawing.Size(298, 95)
        Me.frmReportPanel_Fill_Panel.TabIndex = 0
        '
        '_frmReportPanel_Toolbars_Dock_Area_Left
        '
        Me._frmReportPanel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportPanel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportPanel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReportPanel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportPanel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmReportPanel_Toolbars_Dock_Area_Left.Name = "_frmReportPanel_Toolbars_Dock_Area_Left"
        Me._frmReportPanel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 95)
        Me._frmReportPanel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmReportPanel_Toolbars_Dock_Area_Right
        '
        Me._frmReportPanel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportPanel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportPanel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReportPanel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportPanel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(298, 75)
        Me._frmReportPanel_Toolbars_Dock_Area_Right.Name = "_frmReportPanel_Toolbars_Dock_Area_Right"
        Me._frmReportPanel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 95)
        Me._frmReportPanel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReportPanel_Toolbars_Dock_Area_Top
        '
        Me._frmReportPanel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportPanel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportPanel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReportPanel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportPanel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReportPanel_Toolbars_Dock_Area_Top.Name = "_frmReportPanel_Toolbars_Dock_Area_Top"
        Me._frmReportPanel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(298, 75)
        Me._frmReportPanel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReportPanel_Toolbars_Dock_Area_Bottom
        '
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 170)
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.Name = "_frmReportPanel_Toolbars_Dock_Area_Bottom"
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(298, 0)
        Me._frmReportPanel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmReportPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(298, 170)
        Me.Controls.Add(Me.frmReportPanel_Fill_Panel)
        Me.Controls.Add(Me._frmReportPanel_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReportPanel_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReportPanel_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReportPanel_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportPanel"
        Me.ShowInTaskbar = False
        Me.Text = "Save"
        Me.pnlNew.ResumeLayout(False)
        Me.pnlNew.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmReportPanel_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
