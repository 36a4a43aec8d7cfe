Partial Class frmClientBatchChange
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

    Friend WithEvents lblClients As System.Windows.Forms.Label
    Friend WithEvents lstClients As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents chkManager As System.Windows.Forms.CheckBox
    Friend WithEvents cmbManager As System.Windows.Forms.ComboBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblClients = New System.Windows.Forms.Label()
        Me.lstClients = New System.Windows.Forms.CheckedListBox()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.chkManager = New System.Windows.Forms.CheckBox()
        Me.cmbManager = New System.Windows.Forms.ComboBox()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstClients.Height = 200
        Me.lstClients.CheckOnClick = True
        mdlScreenTools.gp_AddField(Me, Me.lblClients, "Change:", Me.lstClients, 0)
        Me.chkStatus.Text = "Status:"
        Me.chkStatus.Location = New System.Drawing.Point(8, 230)
        Me.cmbStatus.Location = New System.Drawing.Point(120, 228)
        Me.cmbStatus.Width = 220
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Items.AddRange(New Object() {"Active", "Inactive"})
        Me.chkManager.Text = "Manager:"
        Me.chkManager.Location = New System.Drawing.Point(8, 258)
        Me.cmbManager.Location = New System.Drawing.Point(120, 256)
        Me.cmbManager.Width = 220
        Me.cmbManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(176, 292)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(80, 26)
        Me.cmdApply.Text = "&Apply"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(262, 292)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 26)
        Me.cmdClose.Text = "&Close"
        '
        'frmClientBatchChange
        '
        Me.ClientSize = New System.Drawing.Size(356, 328)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkStatus, Me.cmbStatus, Me.chkManager, Me.cmbManager, Me.cmdApply, Me.cmdClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmClientBatchChange"
        Me.Text = "Batch Change"
        Me.ResumeLayout(False)
    End Sub
End Class
