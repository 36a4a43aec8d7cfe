<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavRole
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

    Friend WithEvents pnlLinks As System.Windows.Forms.FlowLayoutPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLinks = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuspendLayout()
        Me.pnlLinks.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLinks.Padding = New System.Windows.Forms.Padding(12)
        Me.ClientSize = New System.Drawing.Size(300, 200)
        Me.Controls.Add(Me.pnlLinks)
        Me.Name = "frmNavRole"
        Me.Text = "Navigator"
        Me.ResumeLayout(False)
    End Sub
End Class
