<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSimpleTC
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

    Friend WithEvents pnlLine As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmbEmp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbAC As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents dtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtHours As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLine = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmbEmp = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbAC = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.dtDate = New System.Windows.Forms.DateTimePicker()
        Me.txtHours = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.cmbEmp.Width = 110
        Me.cmbProj.Width = 110
        Me.cmbAC.Width = 110
        Me.dtDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtDate.Width = 100
        Me.txtHours.Width = 50
        Me.txtDesc.Width = 220
        Me.txtDesc.MaxLength = 100
        Me.cmdSave.Text = "&Save"
        Me.cmdClose.Text = "&Close"
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLine.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmbEmp, Me.cmbProj, Me.cmbAC, Me.dtDate, Me.txtHours, Me.txtDesc, Me.cmdSave, Me.cmdClose})
        Me.ClientSize = New System.Drawing.Size(900, 40)
        Me.Controls.Add(Me.pnlLine)
        Me.AcceptButton = Me.cmdSave
        Me.Name = "frmSimpleTC"
        Me.Text = "Simple Time Card"
        Me.ResumeLayout(False)
    End Sub
End Class
