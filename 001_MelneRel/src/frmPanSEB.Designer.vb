Partial Class frmPanSEB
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

    Friend WithEvents lblNewID As System.Windows.Forms.Label
    Friend WithEvents txtNewID As System.Windows.Forms.TextBox
    Friend WithEvents lblNewDesc As System.Windows.Forms.Label
    Friend WithEvents txtNewDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblGenBasedOn As System.Windows.Forms.Label
    Friend WithEvents cmbGenBasedOn As System.Windows.Forms.ComboBox
    Friend WithEvents lblConvert As System.Windows.Forms.Label
    Friend WithEvents chkConvert As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMU As System.Windows.Forms.Label
    Friend WithEvents txtSMU As System.Windows.Forms.TextBox
    Friend WithEvents lblEMU As System.Windows.Forms.Label
    Friend WithEvents txtEMU As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNewID = New System.Windows.Forms.Label()
        Me.txtNewID = New System.Windows.Forms.TextBox()
        Me.lblNewDesc = New System.Windows.Forms.Label()
        Me.txtNewDesc = New System.Windows.Forms.TextBox()
        Me.lblGenBasedOn = New System.Windows.Forms.Label()
        Me.cmbGenBasedOn = New System.Windows.Forms.ComboBox()
        Me.lblConvert = New System.Windows.Forms.Label()
        Me.chkConvert = New System.Windows.Forms.CheckBox()
        Me.lblSMU = New System.Windows.Forms.Label()
        Me.txtSMU = New System.Windows.Forms.TextBox()
        Me.lblEMU = New System.Windows.Forms.Label()
        Me.txtEMU = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        mdlScreenTools.gp_AddField(Me, Me.lblNewID, "New ID:", Me.txtNewID, 0)
        mdlScreenTools.gp_AddField(Me, Me.lblNewDesc, "Description:", Me.txtNewDesc, 1)
        mdlScreenTools.gp_AddField(Me, Me.lblGenBasedOn, "Based On:", Me.cmbGenBasedOn, 2)
        mdlScreenTools.gp_AddField(Me, Me.lblConvert, "", Me.chkConvert, 3)
        mdlScreenTools.gp_AddField(Me, Me.lblSMU, "Service Markup %:", Me.txtSMU, 4)
        mdlScreenTools.gp_AddField(Me, Me.lblEMU, "Expense Markup %:", Me.txtEMU, 5)
        Me.txtNewDesc.MaxLength = 50
        Me.cmbGenBasedOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(176, 186)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 26)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(262, 186)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 26)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmPanSEB
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(356, 222)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPanSEB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New"
        Me.ResumeLayout(False)
    End Sub
End Class
