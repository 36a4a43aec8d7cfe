<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportSecurity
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
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssign")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportSecurity))
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ContextMenu")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssign")
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUnAssign")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmReportSecurity_Fill_Panel = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.gridReportList = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblEmployeeID = New System.Windows.Forms.Label()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me._frmReportSecurity_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmReportSecurity_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmReportSecurity_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmReportSecurity_Fill_Panel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.gridReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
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
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(330, 138)
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.OverlapClientArea
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance22.Image = resources.GetObject("Appearance22.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool7.SharedProps.Caption = "&Help"
        ButtonTool7.SharedProps.Category = "Buttons"
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool7.SharedProps.ToolTipText = "Help for Report Security"
        Appearance23.Image = resources.GetObject("Appearance23.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool8.SharedProps.Caption = "&Print"
        ButtonTool8.SharedProps.Category = "Buttons"
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        ButtonTool8.SharedProps.ToolTipText = "Print as shown on screen"
        Appearance26.Image = resources.GetObject("Appearance26.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool9.SharedProps.Caption = "&Close"
        ButtonTool9.SharedProps.Category = "Buttons"
        ButtonTool9.SharedProps.ToolTipText = "Cancel Report Security"
        Appearance27.Image = resources.GetObject("Appearance27.Image")
        StateButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance27
        StateButtonTool1.SharedProps.Caption = "Auto Fit"
        StateButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        StateButtonTool1.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance25.Image = resources.GetObject("Appearance25.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool10.SharedProps.Caption = "&Save"
        ButtonTool10.SharedProps.ToolTipText = "Save Report Security"
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        PopupMenuTool2.SharedProps.AppearancesSmall.Appearance = Appearance21
        PopupMenuTool2.SharedProps.Caption = "Layout"
        PopupMenuTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool2.SharedProps.ToolTipText = "Send Selected Record to . . ."
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool2, StateButtonTool3})
        Appearance28.Image = resources.GetObject("Appearance28.Image")
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance28
        StateButtonTool4.SharedProps.Caption = "Best Fit"
        StateButtonTool4.SharedProps.ToolTipText = "Best Fit"
        PopupMenuTool3.SharedProps.Caption = "ContextMenu"
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, StateButtonTool5, StateButtonTool6})
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool15.SharedProps.Caption = "Assign"
        ButtonTool15.SharedProps.CustomizerCaption = "Assign"
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool16.SharedProps.Caption = "Un Assign"
        ButtonTool16.SharedProps.CustomizerCaption = "Un Assign"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, StateButtonTool1, ButtonTool10, PopupMenuTool2, StateButtonTool4, PopupMenuTool3, ButtonTool15, ButtonTool16})
        '
        'frmReportSecurity_Fill_Panel
        '
        Me.frmReportSecurity_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.frmReportSecurity_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frmReportSecurity_Fill_Panel.Controls.Add(Me.pnlTop)
        Me.frmReportSecurity_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReportSecurity_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReportSecurity_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmReportSecurity_Fill_Panel.Name = "frmReportSecurity_Fill_Panel"
        Me.frmReportSecurity_Fill_Panel.Size = New System.Drawing.Size(710, 360)
        Me.frmReportSecurity_Fill_Panel.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.gridReportList)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 36)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(710, 324)
        Me.Panel2.TabIndex = 1
        '
        'gridReportList
        '
        Me.gridReportList.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridReportList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridReportList.Location = New System.Drawing.Point(0, 0)
        Me.gridReportList.Name = "gridReportList"
        Me.gridReportList.Size = New System.Drawing.Size(710, 324)
        Me.gridReportList.TabIndex = 3
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlTop.Controls.Add(Me.lblEmployeeID)
        Me.pnlTop.Controls.Add(Me.lblEmployee)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(710, 36)
        Me.pnlTop.TabIndex = 0
        '
        'lblEmployeeID
        '
        Me.lblEmployeeID.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblEmployeeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployeeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmployeeID.Location = New System.Drawing.Point(110, 9)
        Me.lblEmployeeID.Name = "lblEmployeeID"
        Me.lblEmployeeID.Size = New System.Drawing.Size(412, 18)
        Me.lblEmployeeID.TabIndex = 11
        Me.lblEmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmployee
        '
        Me.lblEmployee.BackColor = System.Drawing.Color.Transparent
        Me.lblEmployee.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmployee.Location = New System.Drawing.Point(6, 8)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(98, 18)
        Me.lblEmployee.TabIndex = 7
        Me.lblEmployee.Text = "Employee ID:"
        Me.lblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_frmReportSecurity_Toolbars_Dock_Area_Left
        '
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.Name = "_frmReportSecurity_Toolbars_Dock_Area_Left"
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 360)
        Me._frmReportSecurity_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmReportSecurity_Toolbars_Dock_Area_Right
        '
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(710, 50)
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.Name = "_frmReportSecurity_Toolbars_Dock_Area_Right"
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 360)
        Me._frmReportSecurity_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReportSecurity_Toolbars_Dock_Area_Top
        '
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.Name = "_frmReportSecurity_Toolbars_Dock_Area_Top"
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(710, 50)
        Me._frmReportSecurity_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReportSecurity_Toolbars_Dock_Area_Bottom
        '
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 410)
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.Name = "_frmReportSecurity_Toolbars_Dock_Area_Bottom"
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(710, 0)
        Me._frmReportSecurity_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmReportSecurity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(710, 410)
        Me.TB.SetContextMenuUltra(Me, "ContextMenu")
        Me.Controls.Add(Me.frmReportSecurity_Fill_Panel)
        Me.Controls.Add(Me._frmReportSecurity_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReportSecurity_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReportSecurity_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReportSecurity_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmReportSecurity"
        Me.Text = "Report Permissions"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmReportSecurity_Fill_Panel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.gridReportList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmReportSecurity_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmReportSecurity_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportSecurity_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportSecurity_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReportSecurity_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents lblEmployeeID As System.Windows.Forms.Label
    Friend WithEvents gridReportList As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
