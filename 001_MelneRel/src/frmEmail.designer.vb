<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmail
#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kSpell", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmail))
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOK")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kSpell", "")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtEmailBody = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.C1Spell1 = New C1.Win.C1Spell.C1Spell
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmEmail_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.lblBody = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me._frmEmail_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmEmail_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmEmail_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmEmail_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmEmail_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEmailBody
        '
        Me.txtEmailBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmailBody.BackColor = System.Drawing.Color.White
        Me.txtEmailBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmailBody.Location = New System.Drawing.Point(4, 4)
        Me.txtEmailBody.Multiline = True
        Me.txtEmailBody.Name = "txtEmailBody"
        Me.txtEmailBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmailBody.Size = New System.Drawing.Size(431, 157)
        Me.txtEmailBody.TabIndex = 0
        '
        'ToolTip1
        '
        '
        'C1Spell1
        '
        Me.C1Spell1.CustomDictFiles = Nothing
        Me.C1Spell1.DialogChangedWord = ""
        Me.C1Spell1.DialogProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C1Spell1.DialogProp.Location = New System.Drawing.Point(0, 0)
        Me.C1Spell1.DialogProp.Title = "Spelling Check"
        Me.C1Spell1.IntegerTag = 0
        Me.C1Spell1.MainDictFile = ""
        Me.C1Spell1.Tag = ""
        Me.C1Spell1.UnderlineColor = System.Drawing.Color.Red
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, ButtonTool1, ButtonTool2, ButtonTool3})
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool4.SharedProps.Caption = "&Help"
        ButtonTool4.SharedProps.Category = "Buttons"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool4.SharedProps.ToolTipText = "Display Help"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedProps.Caption = "&OK"
        ButtonTool5.SharedProps.Category = "Buttons"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance3
        StateButtonTool2.SharedProps.Caption = "Spell"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedProps.ToolTipText = "Spell Check"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool6.SharedProps.Caption = "&Cancel"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, StateButtonTool2, ButtonTool6})
        '
        'frmEmail_Fill_Panel
        '
        Me.frmEmail_Fill_Panel.Controls.Add(Me.txtEmailBody)
        Me.frmEmail_Fill_Panel.Controls.Add(Me.txtTo)
        Me.frmEmail_Fill_Panel.Controls.Add(Me.lblBody)
        Me.frmEmail_Fill_Panel.Controls.Add(Me.lblTo)
        Me.frmEmail_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmEmail_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmEmail_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmEmail_Fill_Panel.Name = "frmEmail_Fill_Panel"
        Me.frmEmail_Fill_Panel.Size = New System.Drawing.Size(439, 165)
        Me.frmEmail_Fill_Panel.TabIndex = 0
        '
        'txtTo
        '
        Me.txtTo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTo.Enabled = False
        Me.txtTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTo.ForeColor = System.Drawing.Color.Blue
        Me.txtTo.Location = New System.Drawing.Point(4, 16)
        Me.txtTo.MaxLength = 128
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(431, 20)
        Me.txtTo.TabIndex = 1
        Me.txtTo.Visible = False
        '
        'lblBody
        '
        Me.lblBody.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBody.Location = New System.Drawing.Point(4, 42)
        Me.lblBody.Name = "lblBody"
        Me.lblBody.Size = New System.Drawing.Size(38, 14)
        Me.lblBody.TabIndex = 1
        Me.lblBody.Text = "Body :"
        Me.lblBody.Visible = False
        '
        'lblTo
        '
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.Location = New System.Drawing.Point(6, 2)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(30, 16)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "To :"
        Me.lblTo.Visible = False
        '
        '_frmEmail_Toolbars_Dock_Area_Left
        '
        Me._frmEmail_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEmail_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEmail_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEmail_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEmail_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmEmail_Toolbars_Dock_Area_Left.Name = "_frmEmail_Toolbars_Dock_Area_Left"
        Me._frmEmail_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 165)
        Me._frmEmail_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmEmail_Toolbars_Dock_Area_Right
        '
        Me._frmEmail_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEmail_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEmail_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEmail_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEmail_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(439, 50)
        Me._frmEmail_Toolbars_Dock_Area_Right.Name = "_frmEmail_Toolbars_Dock_Area_Right"
        Me._frmEmail_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 165)
        Me._frmEmail_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmEmail_Toolbars_Dock_Area_Top
        '
        Me._frmEmail_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEmail_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEmail_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmEmail_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEmail_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmEmail_Toolbars_Dock_Area_Top.Name = "_frmEmail_Toolbars_Dock_Area_Top"
        Me._frmEmail_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(439, 50)
        Me._frmEmail_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmEmail_Toolbars_Dock_Area_Bottom
        '
        Me._frmEmail_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEmail_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEmail_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEmail_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEmail_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 215)
        Me._frmEmail_Toolbars_Dock_Area_Bottom.Name = "_frmEmail_Toolbars_Dock_Area_Bottom"
        Me._frmEmail_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(439, 0)
        Me._frmEmail_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmEmail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(439, 215)
        Me.Controls.Add(Me.frmEmail_Fill_Panel)
        Me.Controls.Add(Me._frmEmail_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEmail_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEmail_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmEmail_Toolbars_Dock_Area_Bottom)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmail"
        Me.ShowInTaskbar = False
        Me.Text = "Email Body"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmEmail_Fill_Panel.ResumeLayout(False)
        Me.frmEmail_Fill_Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtEmailBody As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents C1Spell1 As C1.Win.C1Spell.C1Spell
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmEmail_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmEmail_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEmail_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEmail_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEmail_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents lblBody As System.Windows.Forms.Label
#End Region
End Class
