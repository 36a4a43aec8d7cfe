Partial Class frmTimerControl
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kShow As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kShow")
        Dim kStop As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStop")
        Dim kStart As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStart")
        Dim kLog As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLog")
        Dim NewButton As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim CloseButton As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kStart1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStart")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kStop1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kStop")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kShow1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kShow")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kLog1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLog")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimerControl))
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmTimerControl_Fill_Panel = New System.Windows.Forms.Panel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblActivityID = New System.Windows.Forms.Label()
        Me.gridTimer = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me._frmTimerControl_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTimerControl_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTimerControl_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmTimerControl_Fill_Panel.SuspendLayout()
        CType(Me.gridTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB
        '
        Me.TB.DesignerFlags = 0
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        kShow.InstanceProps.IsFirstInGroup = True
        kStop.InstanceProps.IsFirstInGroup = True
        NewButton.InstanceProps.IsFirstInGroup = True
        CloseButton.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kShow, kStop, kStart, kLog, NewButton, CloseButton})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        kNew.SharedProps.AppearancesSmall.Appearance = Appearance1
        kNew.SharedProps.Caption = "&New"
        kNew.SharedProps.Category = "Buttons"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        kClose.SharedProps.AppearancesSmall.Appearance = Appearance2
        kClose.SharedProps.Caption = "&Close"
        kClose.SharedProps.Category = "Buttons"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        kStart1.SharedProps.AppearancesSmall.Appearance = Appearance3
        kStart1.SharedProps.Caption = "&Start"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        kStop1.SharedProps.AppearancesSmall.Appearance = Appearance4
        kStop1.SharedProps.Caption = "S&top"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        kShow1.SharedProps.AppearancesSmall.Appearance = Appearance5
        kShow1.SharedProps.Caption = "Show"
        kShow1.SharedProps.ToolTipText = "Show Selected Timer"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        kLog1.SharedProps.AppearancesSmall.Appearance = Appearance16
        kLog1.SharedProps.Caption = "&Log"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kNew, kClose, kStart1, kStop1, kShow1, kLog1})
        '
        'frmTimerControl_Fill_Panel
        '
        Me.frmTimerControl_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmTimerControl_Fill_Panel.Controls.Add(Me.lblDescription)
        Me.frmTimerControl_Fill_Panel.Controls.Add(Me.lblActivityID)
        Me.frmTimerControl_Fill_Panel.Controls.Add(Me.gridTimer)
        Me.frmTimerControl_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmTimerControl_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmTimerControl_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmTimerControl_Fill_Panel.Name = "frmTimerControl_Fill_Panel"
        Me.frmTimerControl_Fill_Panel.Size = New System.Drawing.Size(288, 116)
        Me.frmTimerControl_Fill_Panel.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescription.Location = New System.Drawing.Point(142, 100)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(146, 14)
        Me.lblDescription.TabIndex = 2
        '
        'lblActivityID
        '
        Me.lblActivityID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblActivityID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblActivityID.Location = New System.Drawing.Point(0, 100)
        Me.lblActivityID.Name = "lblActivityID"
        Me.lblActivityID.Size = New System.Drawing.Size(146, 14)
        Me.lblActivityID.TabIndex = 1
        '
        'gridTimer
        '
        Me.gridTimer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridTimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridTimer.Location = New System.Drawing.Point(1, 0)
        Me.gridTimer.Name = "gridTimer"
        Me.gridTimer.Size = New System.Drawing.Size(286, 99)
        Me.gridTimer.TabIndex = 0
        '
        '_frmTimerControl_Toolbars_Dock_Area_Left
        '
        Me._frmTimerControl_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimerControl_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimerControl_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmTimerControl_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimerControl_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmTimerControl_Toolbars_Dock_Area_Left.Name = "_frmTimerControl_Toolbars_Dock_Area_Left"
        Me._frmTimerControl_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 116)
        Me._frmTimerControl_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmTimerControl_Toolbars_Dock_Area_Right
        '
        Me._frmTimerControl_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimerControl_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimerControl_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmTimerControl_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimerControl_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(288, 50)
        Me._frmTimerControl_Toolbars_Dock_Area_Right.Name = "_frmTimerControl_Toolbars_Dock_Area_Right"
        Me._frmTimerControl_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 116)
        Me._frmTimerControl_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmTimerControl_Toolbars_Dock_Area_Top
        '
        Me._frmTimerControl_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimerControl_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimerControl_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmTimerControl_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimerControl_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmTimerControl_Toolbars_Dock_Area_Top.Name = "_frmTimerControl_Toolbars_Dock_Area_Top"
        Me._frmTimerControl_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(288, 50)
        Me._frmTimerControl_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmTimerControl_Toolbars_Dock_Area_Bottom
        '
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 166)
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.Name = "_frmTimerControl_Toolbars_Dock_Area_Bottom"
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(288, 0)
        Me._frmTimerControl_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmTimerControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(288, 166)
        Me.Controls.Add(Me.frmTimerControl_Fill_Panel)
        Me.Controls.Add(Me._frmTimerControl_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmTimerControl_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmTimerControl_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmTimerControl_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(192, 168)
        Me.Name = "frmTimerControl"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "BillQuick Timer Control"
        Me.TopMost = True
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmTimerControl_Fill_Panel.ResumeLayout(False)
        CType(Me.gridTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	Friend WithEvents frmTimerControl_Fill_Panel As System.Windows.Forms.Panel
	Friend WithEvents _frmTimerControl_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmTimerControl_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmTimerControl_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frmTimerControl_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents gridTimer As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblActivityID As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
#End Region
End Class
