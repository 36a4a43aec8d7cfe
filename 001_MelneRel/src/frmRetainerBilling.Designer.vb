Partial Class frmRetainerBilling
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
    Friend WithEvents pnlRetainer As System.Windows.Forms.Panel
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents cmbClient As System.Windows.Forms.ComboBox
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents cmbProject As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtInvDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlRetainer = New System.Windows.Forms.Panel()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.cmbClient = New System.Windows.Forms.ComboBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.cmbProject = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtInvDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRetainer.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kNew|&New", "kSave|&Save", "kClose|&Close")
        '
        'pnlRetainer
        '
        mdlScreenTools.gp_AddField(Me.pnlRetainer, Me.lblClient, "Client ID:", Me.cmbClient, 0)
        mdlScreenTools.gp_AddField(Me.pnlRetainer, Me.lblProject, "Project ID:", Me.cmbProject, 1)
        mdlScreenTools.gp_AddField(Me.pnlRetainer, Me.lblDate, "Invoice Date:", Me.dtInvDate, 2)
        mdlScreenTools.gp_AddField(Me.pnlRetainer, Me.lblAmount, "Amount:", Me.txtAmount, 3)
        mdlScreenTools.gp_AddField(Me.pnlRetainer, Me.lblMemo, "Memo:", Me.txtMemo, 4)
        Me.cmbClient.Name = "cmbClient"
        Me.cmbProject.Name = "cmbProject"
        Me.dtInvDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtInvDate.Name = "dtInvDate"
        Me.txtAmount.Name = "txtAmount"
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Multiline = True
        Me.txtMemo.Height = 80
        Me.pnlRetainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRetainer.Name = "pnlRetainer"
        '
        'frmRetainerBilling
        '
        Me.ClientSize = New System.Drawing.Size(380, 240)
        Me.Controls.Add(Me.pnlRetainer)
        Me.MaximizeBox = False
        Me.Name = "frmRetainerBilling"
        Me.Text = "Retainer Invoice"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRetainer.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
