Partial Class frmIRTD
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIRTD))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridTD = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ddAC = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridED = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ddEC = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.MITDToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmIRTD_Fill_Panel = New System.Windows.Forms.Panel
        Me.uTabInvTimeExpDetails = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me._frmIRTD_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmIRTD_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmIRTD_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmIRTD_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.gridTD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.gridED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmIRTD_Fill_Panel.SuspendLayout()
        CType(Me.uTabInvTimeExpDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uTabInvTimeExpDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.gridTD)
        Me.UltraTabPageControl1.Controls.Add(Me.ddAC)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(732, 487)
        '
        'gridTD
        '
        Me.gridTD.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.gridTD.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridTD.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Me.gridTD.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.gridTD.DisplayLayout.MaxColScrollRegions = 1
        Me.gridTD.DisplayLayout.MaxRowScrollRegions = 1
        Appearance37.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.ActiveCardCaptionAppearance = Appearance37
        Me.gridTD.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance38.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.CardAreaAppearance = Appearance38
        Appearance39.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.CardCaptionAppearance = Appearance39
        Appearance32.TextHAlignAsString = "Left"
        Me.gridTD.DisplayLayout.Override.HeaderAppearance = Appearance32
        Me.gridTD.DisplayLayout.Override.NullText = ""
        Appearance40.BackColor = System.Drawing.Color.White
        Appearance40.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance40.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.gridTD.DisplayLayout.Override.RowAlternateAppearance = Appearance40
        Appearance33.ImageAlpha = Infragistics.Win.Alpha.Transparent
        Me.gridTD.DisplayLayout.Override.RowSelectorAppearance = Appearance33
        Me.gridTD.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.gridTD.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Me.gridTD.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.None
        Me.gridTD.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.gridTD.Location = New System.Drawing.Point(0, 0)
        Me.gridTD.Name = "gridTD"
        Me.gridTD.Size = New System.Drawing.Size(736, 485)
        Me.gridTD.TabIndex = 0
        Me.gridTD.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        '
        'ddAC
        '
        Me.ddAC.Location = New System.Drawing.Point(108, 64)
        Me.ddAC.Name = "ddAC"
        Me.ddAC.Size = New System.Drawing.Size(100, 72)
        Me.ddAC.TabIndex = 5
        Me.ddAC.Text = "UltraDropDown1"
        Me.ddAC.Visible = False
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.gridED)
        Me.UltraTabPageControl2.Controls.Add(Me.ddEC)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(724, 482)
        '
        'gridED
        '
        Me.gridED.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.gridED.DisplayLayout.AddNewBox.Prompt = "Add ..."
        Appearance44.BackColor2 = System.Drawing.Color.WhiteSmoke
        Appearance44.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.gridED.DisplayLayout.Appearance = Appearance44
        Me.gridED.DisplayLayout.GroupByBox.Prompt = "Drag a column header here to group by that column."
        Me.gridED.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance42.TextHAlignAsString = "Left"
        Appearance42.TextVAlignAsString = "Middle"
        Me.gridED.DisplayLayout.Override.HeaderAppearance = Appearance42
        Me.gridED.DisplayLayout.Override.NullText = ""
        Appearance34.BackColor2 = System.Drawing.Color.PowderBlue
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.gridED.DisplayLayout.Override.RowAlternateAppearance = Appearance34
        Appearance35.ImageAlpha = Infragistics.Win.Alpha.Transparent
        Me.gridED.DisplayLayout.Override.RowSelectorAppearance = Appearance35
        Me.gridED.Location = New System.Drawing.Point(0, 0)
        Me.gridED.Name = "gridED"
        Me.gridED.Size = New System.Drawing.Size(733, 482)
        Me.gridED.TabIndex = 1
        Me.gridED.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnUpdate
        Me.gridED.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'ddEC
        '
        Me.ddEC.Cursor = System.Windows.Forms.Cursors.Default
        Me.ddEC.Location = New System.Drawing.Point(22, 30)
        Me.ddEC.Name = "ddEC"
        Me.ddEC.Size = New System.Drawing.Size(100, 72)
        Me.ddEC.TabIndex = 6
        Me.ddEC.Text = "UltraDropDown1"
        Me.ddEC.Visible = False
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
        StateButtonTool1.Checked = True
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool1, ButtonTool5, ButtonTool9, ButtonTool10})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool2.SharedProps.Caption = "&Save"
        ButtonTool2.SharedProps.Category = "Buttons"
        ButtonTool2.SharedProps.ToolTipText = "Save Changes"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool3.SharedProps.Caption = "&Help"
        ButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool3.SharedProps.ToolTipText = "Help for Time Details"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool6.SharedProps.Caption = "Edit &Memo"
        ButtonTool6.SharedProps.ToolTipText = "Edit Memo"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool7.SharedProps.Caption = "&Close"
        ButtonTool7.SharedProps.ToolTipText = "Close Time Details"
        StateButtonTool2.Checked = True
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance15
        StateButtonTool2.SharedProps.Category = "Buttons"
        StateButtonTool2.SharedProps.ToolTipText = "Auto fits the columns of the grid."
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool6, ButtonTool7, StateButtonTool2})
        '
        'frmIRTD_Fill_Panel
        '
        Me.frmIRTD_Fill_Panel.Controls.Add(Me.uTabInvTimeExpDetails)
        Me.frmIRTD_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmIRTD_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmIRTD_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmIRTD_Fill_Panel.Name = "frmIRTD_Fill_Panel"
        Me.frmIRTD_Fill_Panel.Size = New System.Drawing.Size(742, 516)
        Me.frmIRTD_Fill_Panel.TabIndex = 0
        '
        'uTabInvTimeExpDetails
        '
        Me.uTabInvTimeExpDetails.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.uTabInvTimeExpDetails.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.uTabInvTimeExpDetails.Controls.Add(Me.UltraTabPageControl1)
        Me.uTabInvTimeExpDetails.Controls.Add(Me.UltraTabPageControl2)
        Me.uTabInvTimeExpDetails.Location = New System.Drawing.Point(4, 4)
        Me.uTabInvTimeExpDetails.Name = "uTabInvTimeExpDetails"
        Me.uTabInvTimeExpDetails.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.uTabInvTimeExpDetails.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.uTabInvTimeExpDetails.Size = New System.Drawing.Size(736, 513)
        Me.uTabInvTimeExpDetails.TabIndex = 15
        UltraTab1.Key = "kInvTE"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Time Details"
        UltraTab2.Key = "kInvEE"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Expense Details"
        Me.uTabInvTimeExpDetails.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(732, 487)
        '
        '_frmIRTD_Toolbars_Dock_Area_Left
        '
        Me._frmIRTD_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmIRTD_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmIRTD_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmIRTD_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmIRTD_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmIRTD_Toolbars_Dock_Area_Left.Name = "_frmIRTD_Toolbars_Dock_Area_Left"
        Me._frmIRTD_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 516)
        Me._frmIRTD_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmIRTD_Toolbars_Dock_Area_Right
        '
        Me._frmIRTD_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmIRTD_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmIRTD_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmIRTD_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmIRTD_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(742, 50)
        Me._frmIRTD_Toolbars_Dock_Area_Right.Name = "_frmIRTD_Toolbars_Dock_Area_Right"
        Me._frmIRTD_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 516)
        Me._frmIRTD_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmIRTD_Toolbars_Dock_Area_Top
        '
        Me._frmIRTD_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmIRTD_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmIRTD_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmIRTD_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmIRTD_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmIRTD_Toolbars_Dock_Area_Top.Name = "_frmIRTD_Toolbars_Dock_Area_Top"
        Me._frmIRTD_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(742, 50)
        Me._frmIRTD_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmIRTD_Toolbars_Dock_Area_Bottom
        '
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 566)
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.Name = "_frmIRTD_Toolbars_Dock_Area_Bottom"
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(742, 0)
        Me._frmIRTD_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmIRTD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 566)
        Me.Controls.Add(Me.frmIRTD_Fill_Panel)
        Me.Controls.Add(Me._frmIRTD_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmIRTD_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmIRTD_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmIRTD_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 600)
        Me.Name = "frmIRTD"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Invoice Time and Expense Details"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.gridTD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddAC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.gridED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmIRTD_Fill_Panel.ResumeLayout(False)
        CType(Me.uTabInvTimeExpDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uTabInvTimeExpDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridTD As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents OleDbUpdateCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents MITDToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmIRTD_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmIRTD_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmIRTD_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmIRTD_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmIRTD_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents uTabInvTimeExpDetails As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents gridED As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ddAC As Infragistics.Win.UltraWinGrid.UltraDropDown
    Friend WithEvents ddEC As Infragistics.Win.UltraWinGrid.UltraDropDown
#End Region
End Class
