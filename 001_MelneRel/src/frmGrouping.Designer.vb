Partial Class frmGrouping
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        subInitializeForm()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmGrouping_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents lstGroups As System.Windows.Forms.ListBox
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents lblGroupID As System.Windows.Forms.Label
    Friend WithEvents txtGroupID As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents lblInactive As System.Windows.Forms.Label
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lblMembers As System.Windows.Forms.Label
    Friend WithEvents lstMembers As System.Windows.Forms.CheckedListBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmGrouping_Fill_Panel = New System.Windows.Forms.Panel()
        Me.lstGroups = New System.Windows.Forms.ListBox()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.lblGroupID = New System.Windows.Forms.Label()
        Me.txtGroupID = New System.Windows.Forms.TextBox()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.lblInactive = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lblMembers = New System.Windows.Forms.Label()
        Me.lstMembers = New System.Windows.Forms.CheckedListBox()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmGrouping_Fill_Panel.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'TB
        '
        Me.TB.DockWithinContainer = Me
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kNew|&New", "kSave|&Save", "kDelete|&Delete", "kClose|&Close")
        '
        'lstGroups
        '
        Me.lstGroups.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstGroups.Name = "lstGroups"
        Me.lstGroups.Size = New System.Drawing.Size(200, 400)
        Me.lstGroups.TabIndex = 0
        '
        'pnlDetail
        '
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblGroupID, "Group ID:", Me.txtGroupID, 0)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblGroupName, "Group Name:", Me.txtGroupName, 1)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblInactive, "Inactive:", Me.chkInactive, 2)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblMembers, "Members:", Me.lstMembers, 3)
        Me.lstMembers.Height = 280
        Me.lstMembers.CheckOnClick = True
        Me.txtGroupID.MaxLength = 15
        Me.txtGroupName.MaxLength = 50
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Name = "pnlDetail"
        '
        'frmGrouping_Fill_Panel
        '
        Me.frmGrouping_Fill_Panel.Controls.Add(Me.pnlDetail)
        Me.frmGrouping_Fill_Panel.Controls.Add(Me.lstGroups)
        Me.frmGrouping_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmGrouping_Fill_Panel.Name = "frmGrouping_Fill_Panel"
        '
        'frmGrouping
        '
        Me.ClientSize = New System.Drawing.Size(580, 420)
        Me.Controls.Add(Me.frmGrouping_Fill_Panel)
        Me.Name = "frmGrouping"
        Me.Text = "Groups"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetail.ResumeLayout(False)
        Me.frmGrouping_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
