Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmReminder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents gridReminder As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ToolTipRem As System.Windows.Forms.ToolTip
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmReminder_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'NOTE: The following procedure is required by the VB6 Form Migration tool
    'It may be modified using the VB6 Form Migration tool.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoLoad", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRemove")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kView")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kView")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRemove")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoLoad", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("TBPopUp")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRemove")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kView")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExcel")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExcel")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReminder))
        Me.gridReminder = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ToolTipRem = New System.Windows.Forms.ToolTip(Me.components)
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmReminder_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmReminder_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReminder_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReminder_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReminder_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.gridReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmReminder_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridReminder
        '
        Me.gridReminder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridReminder.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridReminder.Location = New System.Drawing.Point(2, 3)
        Me.gridReminder.Name = "gridReminder"
        Me.gridReminder.Size = New System.Drawing.Size(432, 295)
        Me.gridReminder.TabIndex = 15
        Me.gridReminder.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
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
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool6.SharedProps.Caption = "&Help"
        ButtonTool6.SharedProps.Category = "Buttons"
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool6.SharedProps.ToolTipText = "Help for Reminders"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool7.SharedProps.Caption = "&View"
        ButtonTool7.SharedProps.Category = "Buttons"
        ButtonTool7.SharedProps.ToolTipText = "View the Selected Reminder"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool8.SharedProps.Caption = "&Remove"
        ButtonTool8.SharedProps.Category = "Buttons"
        ButtonTool8.SharedProps.ToolTipText = "Delete the Reminder"
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool9.SharedProps.Caption = "&Close"
        ButtonTool9.SharedProps.Category = "Buttons"
        ButtonTool9.SharedProps.ToolTipText = "Close"
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool2.SharedProps.ToolTipText = "Auto Load Reminders"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool10.SharedProps.Caption = "&Refresh"
        ButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        PopupMenuTool1.SharedProps.Caption = "TBPopUp"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16})
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool17.SharedProps.Caption = "Export to Excel"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, StateButtonTool2, ButtonTool10, PopupMenuTool1, ButtonTool17})
        '
        'frmReminder_Fill_Panel
        '
        Me.frmReminder_Fill_Panel.Controls.Add(Me.gridReminder)
        Me.frmReminder_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReminder_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReminder_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmReminder_Fill_Panel.Name = "frmReminder_Fill_Panel"
        Me.frmReminder_Fill_Panel.Size = New System.Drawing.Size(438, 300)
        Me.frmReminder_Fill_Panel.TabIndex = 0
        '
        '_frmReminder_Toolbars_Dock_Area_Left
        '
        Me._frmReminder_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReminder_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmReminder_Toolbars_Dock_Area_Left.Name = "_frmReminder_Toolbars_Dock_Area_Left"
        Me._frmReminder_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 300)
        Me._frmReminder_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmReminder_Toolbars_Dock_Area_Right
        '
        Me._frmReminder_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReminder_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(438, 50)
        Me._frmReminder_Toolbars_Dock_Area_Right.Name = "_frmReminder_Toolbars_Dock_Area_Right"
        Me._frmReminder_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 300)
        Me._frmReminder_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReminder_Toolbars_Dock_Area_Top
        '
        Me._frmReminder_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReminder_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReminder_Toolbars_Dock_Area_Top.Name = "_frmReminder_Toolbars_Dock_Area_Top"
        Me._frmReminder_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(438, 50)
        Me._frmReminder_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReminder_Toolbars_Dock_Area_Bottom
        '
        Me._frmReminder_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReminder_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReminder_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReminder_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReminder_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 350)
        Me._frmReminder_Toolbars_Dock_Area_Bottom.Name = "_frmReminder_Toolbars_Dock_Area_Bottom"
        Me._frmReminder_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(438, 0)
        Me._frmReminder_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmReminder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(438, 350)
        Me.TB.SetContextMenuUltra(Me, "TBPopUp")
        Me.Controls.Add(Me.frmReminder_Fill_Panel)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReminder_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(446, 384)
        Me.Name = "frmReminder"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Reminders"
        CType(Me.gridReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmReminder_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
