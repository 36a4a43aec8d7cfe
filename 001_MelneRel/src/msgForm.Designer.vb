<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class msgForm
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

    Friend WithEvents Text1 As System.Windows.Forms.Label
    Friend WithEvents pbconv As System.Windows.Forms.ProgressBar
    Friend WithEvents Pnl2 As System.Windows.Forms.Panel
    Friend WithEvents Text2 As System.Windows.Forms.Label
    Friend WithEvents txtProg As System.Windows.Forms.Label
    Friend WithEvents pbProg As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Text1 = New System.Windows.Forms.Label
        Me.pbconv = New System.Windows.Forms.ProgressBar
        Me.Pnl2 = New System.Windows.Forms.Panel
        Me.Text2 = New System.Windows.Forms.Label
        Me.txtProg = New System.Windows.Forms.Label
        Me.pbProg = New System.Windows.Forms.ProgressBar
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Pnl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(12, 12)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(370, 18)
        Me.Text1.TabIndex = 0
        Me.Text1.Text = "Processing..."
        '
        'pbconv
        '
        Me.pbconv.Location = New System.Drawing.Point(12, 34)
        Me.pbconv.Name = "pbconv"
        Me.pbconv.Size = New System.Drawing.Size(370, 18)
        Me.pbconv.TabIndex = 1
        '
        'Pnl2
        '
        Me.Pnl2.Controls.Add(Me.Text2)
        Me.Pnl2.Controls.Add(Me.txtProg)
        Me.Pnl2.Location = New System.Drawing.Point(12, 58)
        Me.Pnl2.Name = "Pnl2"
        Me.Pnl2.Size = New System.Drawing.Size(370, 38)
        Me.Pnl2.TabIndex = 2
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(0, 0)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(370, 18)
        Me.Text2.TabIndex = 0
        '
        'txtProg
        '
        Me.txtProg.Location = New System.Drawing.Point(0, 20)
        Me.txtProg.Name = "txtProg"
        Me.txtProg.Size = New System.Drawing.Size(370, 18)
        Me.txtProg.TabIndex = 1
        '
        'pbProg
        '
        Me.pbProg.Location = New System.Drawing.Point(12, 100)
        Me.pbProg.Name = "pbProg"
        Me.pbProg.Size = New System.Drawing.Size(370, 18)
        Me.pbProg.TabIndex = 3
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(307, 126)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        '
        'msgForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(394, 172)
        Me.ControlBox = False
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.pbconv)
        Me.Controls.Add(Me.Pnl2)
        Me.Controls.Add(Me.pbProg)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "msgForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please wait"
        Me.Pnl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
