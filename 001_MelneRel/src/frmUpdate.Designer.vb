Partial Class frmUpdate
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

    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents lblLink As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtMessage = New System.Windows.Forms.RichTextBox()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.lblLink = New System.Windows.Forms.LinkLabel()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtMessage
        '
        Me.txtMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMessage.ReadOnly = True
        Me.txtMessage.Name = "txtMessage"
        '
        'pnlButtons
        '
        Me.lblLink.Text = "View the log of changes"
        Me.lblLink.SetBounds(8, 12, 200, 20)
        Me.lblLink.Name = "lblLink"
        Me.cmdDownload.Text = "&Download"
        Me.cmdDownload.SetBounds(290, 8, 90, 25)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.SetBounds(385, 8, 90, 25)
        Me.cmdClose.Name = "cmdClose"
        Me.pnlButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLink, Me.cmdDownload, Me.cmdClose})
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Height = 42
        Me.pnlButtons.Name = "pnlButtons"
        '
        'frmUpdate
        '
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(485, 360)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.pnlButtons)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmUpdate"
        Me.Text = "Get Updates"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
