<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChange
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChange))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.optProj = New System.Windows.Forms.RadioButton
        Me.optClient = New System.Windows.Forms.RadioButton
        Me.optEmp = New System.Windows.Forms.RadioButton
        Me.txtNewID = New System.Windows.Forms.TextBox
        Me.cmbOldID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GrpFrame = New System.Windows.Forms.GroupBox
        Me.optEstimateID = New System.Windows.Forms.RadioButton
        Me.optBudgetID = New System.Windows.Forms.RadioButton
        Me.optEFS = New System.Windows.Forms.RadioButton
        Me.optSFS = New System.Windows.Forms.RadioButton
        Me.optVendor = New System.Windows.Forms.RadioButton
        Me.optActivity = New System.Windows.Forms.RadioButton
        Me.optExpense = New System.Windows.Forms.RadioButton
        Me.Prog1 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ChgTp = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblHow = New System.Windows.Forms.LinkLabel
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmChange_Fill_Panel = New System.Windows.Forms.Panel
        Me._frmChange_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChange_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChange_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChange_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.cmbOldID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpFrame.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmChange_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'optProj
        '
        Me.optProj.BackColor = System.Drawing.Color.Transparent
        Me.optProj.Location = New System.Drawing.Point(202, 22)
        Me.optProj.Name = "optProj"
        Me.optProj.Size = New System.Drawing.Size(148, 18)
        Me.optProj.TabIndex = 1
        Me.optProj.Text = "&Project ID"
        Me.optProj.UseVisualStyleBackColor = False
        '
        'optClient
        '
        Me.optClient.BackColor = System.Drawing.Color.Transparent
        Me.optClient.Location = New System.Drawing.Point(46, 22)
        Me.optClient.Name = "optClient"
        Me.optClient.Size = New System.Drawing.Size(152, 18)
        Me.optClient.TabIndex = 0
        Me.optClient.Text = "C&lient ID"
        Me.optClient.UseVisualStyleBackColor = False
        '
        'optEmp
        '
        Me.optEmp.BackColor = System.Drawing.Color.Transparent
        Me.optEmp.Location = New System.Drawing.Point(46, 74)
        Me.optEmp.Name = "optEmp"
        Me.optEmp.Size = New System.Drawing.Size(152, 18)
        Me.optEmp.TabIndex = 4
        Me.optEmp.Text = "&Employee ID"
        Me.optEmp.UseVisualStyleBackColor = False
        '
        'txtNewID
        '
        Me.txtNewID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewID.Location = New System.Drawing.Point(81, 52)
        Me.txtNewID.Name = "txtNewID"
        Me.txtNewID.Size = New System.Drawing.Size(257, 20)
        Me.txtNewID.TabIndex = 1
        '
        'cmbOldID
        '
        Me.cmbOldID.AutoSize = False
        Me.cmbOldID.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.cmbOldID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbOldID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbOldID.Location = New System.Drawing.Point(81, 16)
        Me.cmbOldID.Name = "cmbOldID"
        Me.cmbOldID.Size = New System.Drawing.Size(257, 20)
        Me.cmbOldID.TabIndex = 0
        Me.cmbOldID.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(21, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Old ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(27, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "New ID:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpFrame
        '
        Me.GrpFrame.BackColor = System.Drawing.Color.Transparent
        Me.GrpFrame.Controls.Add(Me.optEstimateID)
        Me.GrpFrame.Controls.Add(Me.optBudgetID)
        Me.GrpFrame.Controls.Add(Me.optEFS)
        Me.GrpFrame.Controls.Add(Me.optSFS)
        Me.GrpFrame.Controls.Add(Me.optVendor)
        Me.GrpFrame.Controls.Add(Me.optActivity)
        Me.GrpFrame.Controls.Add(Me.optExpense)
        Me.GrpFrame.Controls.Add(Me.optClient)
        Me.GrpFrame.Controls.Add(Me.optEmp)
        Me.GrpFrame.Controls.Add(Me.optProj)
        Me.GrpFrame.Location = New System.Drawing.Point(142, 18)
        Me.GrpFrame.Name = "GrpFrame"
        Me.GrpFrame.Size = New System.Drawing.Size(356, 144)
        Me.GrpFrame.TabIndex = 1
        Me.GrpFrame.TabStop = False
        Me.GrpFrame.Text = "Change:"
        '
        'optEstimateID
        '
        Me.optEstimateID.BackColor = System.Drawing.Color.Transparent
        Me.optEstimateID.Location = New System.Drawing.Point(202, 122)
        Me.optEstimateID.Name = "optEstimateID"
        Me.optEstimateID.Size = New System.Drawing.Size(150, 18)
        Me.optEstimateID.TabIndex = 9
        Me.optEstimateID.Text = "Estimate ID"
        Me.optEstimateID.UseVisualStyleBackColor = False
        '
        'optBudgetID
        '
        Me.optBudgetID.BackColor = System.Drawing.Color.Transparent
        Me.optBudgetID.Location = New System.Drawing.Point(46, 122)
        Me.optBudgetID.Name = "optBudgetID"
        Me.optBudgetID.Size = New System.Drawing.Size(154, 16)
        Me.optBudgetID.TabIndex = 8
        Me.optBudgetID.Text = "Budget ID"
        Me.optBudgetID.UseVisualStyleBackColor = False
        '
        'optEFS
        '
        Me.optEFS.BackColor = System.Drawing.Color.Transparent
        Me.optEFS.Location = New System.Drawing.Point(202, 98)
        Me.optEFS.Name = "optEFS"
        Me.optEFS.Size = New System.Drawing.Size(148, 18)
        Me.optEFS.TabIndex = 7
        Me.optEFS.Text = "EFS ID"
        Me.optEFS.UseVisualStyleBackColor = False
        '
        'optSFS
        '
        Me.optSFS.BackColor = System.Drawing.Color.Transparent
        Me.optSFS.Location = New System.Drawing.Point(46, 100)
        Me.optSFS.Name = "optSFS"
        Me.optSFS.Size = New System.Drawing.Size(154, 16)
        Me.optSFS.TabIndex = 6
        Me.optSFS.Text = "SFS ID"
        Me.optSFS.UseVisualStyleBackColor = False
        '
        'optVendor
        '
        Me.optVendor.BackColor = System.Drawing.Color.Transparent
        Me.optVendor.Location = New System.Drawing.Point(202, 74)
        Me.optVendor.Name = "optVendor"
        Me.optVendor.Size = New System.Drawing.Size(150, 18)
        Me.optVendor.TabIndex = 5
        Me.optVendor.Text = "&Vendor ID"
        Me.optVendor.UseVisualStyleBackColor = False
        '
        'optActivity
        '
        Me.optActivity.BackColor = System.Drawing.Color.Transparent
        Me.optActivity.Location = New System.Drawing.Point(46, 48)
        Me.optActivity.Name = "optActivity"
        Me.optActivity.Size = New System.Drawing.Size(154, 18)
        Me.optActivity.TabIndex = 2
        Me.optActivity.Text = "&Activity ID"
        Me.optActivity.UseVisualStyleBackColor = False
        '
        'optExpense
        '
        Me.optExpense.BackColor = System.Drawing.Color.Transparent
        Me.optExpense.Location = New System.Drawing.Point(202, 48)
        Me.optExpense.Name = "optExpense"
        Me.optExpense.Size = New System.Drawing.Size(150, 18)
        Me.optExpense.TabIndex = 3
        Me.optExpense.Text = "E&xpense ID"
        Me.optExpense.UseVisualStyleBackColor = False
        '
        'Prog1
        '
        Appearance1.BackColor = System.Drawing.Color.DarkBlue
        Me.Prog1.FillAppearance = Appearance1
        Me.Prog1.Location = New System.Drawing.Point(80, 86)
        Me.Prog1.Name = "Prog1"
        Me.Prog1.Size = New System.Drawing.Size(258, 14)
        Me.Prog1.TabIndex = 2
        Me.Prog1.Text = "[Formatted]"
        Me.Prog1.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Location = New System.Drawing.Point(0, -6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 282)
        Me.Label3.TabIndex = 10001
        Me.Label3.Text = "Change "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(8, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 6
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Prog1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNewID)
        Me.GroupBox1.Controls.Add(Me.cmbOldID)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(142, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 114)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblHow
        '
        Me.lblHow.Location = New System.Drawing.Point(342, 6)
        Me.lblHow.Name = "lblHow"
        Me.lblHow.Size = New System.Drawing.Size(152, 14)
        Me.lblHow.TabIndex = 13
        Me.lblHow.TabStop = True
        Me.lblHow.Text = "How can I merge Projects?"
        Me.lblHow.Visible = False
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
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool4.SharedProps.Caption = "&Help"
        ButtonTool4.SharedProps.Category = "Buttons"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool4.SharedProps.ToolTipText = "Display Help"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool5.SharedProps.Caption = "&Close"
        ButtonTool5.SharedProps.Category = "Buttons"
        ButtonTool5.SharedProps.ToolTipText = "Close Change ID"
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool6.SharedProps.Caption = "&OK"
        ButtonTool6.SharedProps.ToolTipText = "Make the Changes"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6})
        '
        'frmChange_Fill_Panel
        '
        Me.frmChange_Fill_Panel.Controls.Add(Me.lblHow)
        Me.frmChange_Fill_Panel.Controls.Add(Me.GrpFrame)
        Me.frmChange_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmChange_Fill_Panel.Controls.Add(Me.GroupBox1)
        Me.frmChange_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmChange_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmChange_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmChange_Fill_Panel.Name = "frmChange_Fill_Panel"
        Me.frmChange_Fill_Panel.Size = New System.Drawing.Size(504, 278)
        Me.frmChange_Fill_Panel.TabIndex = 0
        '
        '_frmChange_Toolbars_Dock_Area_Left
        '
        Me._frmChange_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChange_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmChange_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmChange_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChange_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmChange_Toolbars_Dock_Area_Left.Name = "_frmChange_Toolbars_Dock_Area_Left"
        Me._frmChange_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 278)
        Me._frmChange_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmChange_Toolbars_Dock_Area_Right
        '
        Me._frmChange_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChange_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmChange_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmChange_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChange_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(504, 50)
        Me._frmChange_Toolbars_Dock_Area_Right.Name = "_frmChange_Toolbars_Dock_Area_Right"
        Me._frmChange_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 278)
        Me._frmChange_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmChange_Toolbars_Dock_Area_Top
        '
        Me._frmChange_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChange_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmChange_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmChange_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChange_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmChange_Toolbars_Dock_Area_Top.Name = "_frmChange_Toolbars_Dock_Area_Top"
        Me._frmChange_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(504, 50)
        Me._frmChange_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmChange_Toolbars_Dock_Area_Bottom
        '
        Me._frmChange_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChange_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmChange_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmChange_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChange_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 328)
        Me._frmChange_Toolbars_Dock_Area_Bottom.Name = "_frmChange_Toolbars_Dock_Area_Bottom"
        Me._frmChange_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(504, 0)
        Me._frmChange_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(240, 246, 254)
        Me.ClientSize = New System.Drawing.Size(504, 328)
        Me.Controls.Add(Me.frmChange_Fill_Panel)
        Me.Controls.Add(Me._frmChange_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmChange_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmChange_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmChange_Toolbars_Dock_Area_Bottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(510, 360)
        Me.Name = "frmChange"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change ID"
        CType(Me.cmbOldID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpFrame.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmChange_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optProj As System.Windows.Forms.RadioButton
    Friend WithEvents optClient As System.Windows.Forms.RadioButton
    Friend WithEvents optEmp As System.Windows.Forms.RadioButton
    Friend WithEvents txtNewID As System.Windows.Forms.TextBox
    Friend WithEvents cmbOldID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Prog1 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optActivity As System.Windows.Forms.RadioButton
    Friend WithEvents optExpense As System.Windows.Forms.RadioButton
    Friend WithEvents optVendor As System.Windows.Forms.RadioButton
    Friend WithEvents ChgTp As System.Windows.Forms.ToolTip
    Friend WithEvents optEFS As System.Windows.Forms.RadioButton
    Friend WithEvents GrpFrame As System.Windows.Forms.GroupBox
    Friend WithEvents optSFS As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblHow As System.Windows.Forms.LinkLabel
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmChange_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmChange_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChange_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChange_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChange_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents optEstimateID As System.Windows.Forms.RadioButton
    Friend WithEvents optBudgetID As System.Windows.Forms.RadioButton
End Class
