Partial Class frmSecurityTemplate
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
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
    Friend WithEvents pnlTemplate As System.Windows.Forms.Panel
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents cmbTemplate As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlTemplate = New System.Windows.Forms.Panel()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.cmbTemplate = New System.Windows.Forms.ComboBox()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTemplate.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kApply|&Apply", "kSaveAs|&Save as Template", "kDelete|&Delete", "kClose|&Close")
        '
        'pnlTemplate
        '
        mdlScreenTools.gp_AddField(Me.pnlTemplate, Me.lblUser, "User:", Me.txtUser, 0)
        mdlScreenTools.gp_AddField(Me.pnlTemplate, Me.lblTemplate, "Template:", Me.cmbTemplate, 1)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.cmbTemplate.Name = "cmbTemplate"
        Me.cmbTemplate.MaxLength = 50
        Me.pnlTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTemplate.Name = "pnlTemplate"
        '
        'frmSecurityTemplate
        '
        Me.ClientSize = New System.Drawing.Size(380, 110)
        Me.Controls.Add(Me.pnlTemplate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSecurityTemplate"
        Me.Text = "Security Templates"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTemplate.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
