<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeUserPassword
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
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChangePassword")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeUserPassword))
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChangePassword")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmChangeUserPassword_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtReType = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmChangeUserPassword_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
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
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool4})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Right
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        ButtonTool7.SharedPropsInternal.Caption = "&Help"
        ButtonTool7.SharedPropsInternal.Category = "Buttons"
        ButtonTool7.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.F1
        ButtonTool7.SharedPropsInternal.ToolTipText = "Display Help"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool10.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        ButtonTool10.SharedPropsInternal.Caption = "&Close"
        ButtonTool10.SharedPropsInternal.Category = "Buttons"
        ButtonTool10.SharedPropsInternal.ToolTipText = "Close"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool8.SharedPropsInternal.Caption = "Change"
        ButtonTool8.SharedPropsInternal.ToolTipText = "Change Password"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool10, ButtonTool8})
        '
        'frmChangeUserPassword_Fill_Panel
        '
        Me.frmChangeUserPassword_Fill_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.txtReType)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.Label4)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.txtNewPassword)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.txtOldPassword)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.txtUserID)
        Me.frmChangeUserPassword_Fill_Panel.Controls.Add(Me.Label1)
        Me.frmChangeUserPassword_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmChangeUserPassword_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmChangeUserPassword_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmChangeUserPassword_Fill_Panel.Name = "frmChangeUserPassword_Fill_Panel"
        Me.frmChangeUserPassword_Fill_Panel.Size = New System.Drawing.Size(329, 184)
        Me.frmChangeUserPassword_Fill_Panel.TabIndex = 0
        '
        'txtReType
        '
        Me.txtReType.Location = New System.Drawing.Point(124, 133)
        Me.txtReType.MaxLength = 255
        Me.txtReType.Name = "txtReType"
        Me.txtReType.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtReType.Size = New System.Drawing.Size(198, 20)
        Me.txtReType.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-2, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Confirm New Password :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(124, 97)
        Me.txtNewPassword.MaxLength = 255
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(198, 20)
        Me.txtNewPassword.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "New Password :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOldPassword
        '
        Me.txtOldPassword.Location = New System.Drawing.Point(124, 62)
        Me.txtOldPassword.MaxLength = 255
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(198, 20)
        Me.txtOldPassword.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Current Password :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.White
        Me.txtUserID.Location = New System.Drawing.Point(124, 26)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.ReadOnly = True
        Me.txtUserID.Size = New System.Drawing.Size(198, 20)
        Me.txtUserID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(72, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User ID :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_frmChangeUserPassword_Toolbars_Dock_Area_Left
        '
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.Name = "_frmChangeUserPassword_Toolbars_Dock_Area_Left"
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 184)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmChangeUserPassword_Toolbars_Dock_Area_Right
        '
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(329, 50)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.Name = "_frmChangeUserPassword_Toolbars_Dock_Area_Right"
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 184)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmChangeUserPassword_Toolbars_Dock_Area_Top
        '
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.Name = "_frmChangeUserPassword_Toolbars_Dock_Area_Top"
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(329, 50)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmChangeUserPassword_Toolbars_Dock_Area_Bottom
        '
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 234)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.Name = "_frmChangeUserPassword_Toolbars_Dock_Area_Bottom"
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(329, 0)
        Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmChangeUserPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(329, 234)
        Me.ControlBox = False
        Me.Controls.Add(Me.frmChangeUserPassword_Fill_Panel)
        Me.Controls.Add(Me._frmChangeUserPassword_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmChangeUserPassword_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmChangeUserPassword_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmChangeUserPassword_Toolbars_Dock_Area_Bottom)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(337, 268)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(337, 268)
        Me.Name = "frmChangeUserPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change User Password"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmChangeUserPassword_Fill_Panel.ResumeLayout(False)
        Me.frmChangeUserPassword_Fill_Panel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmChangeUserPassword_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmChangeUserPassword_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChangeUserPassword_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChangeUserPassword_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChangeUserPassword_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtReType As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
End Class
