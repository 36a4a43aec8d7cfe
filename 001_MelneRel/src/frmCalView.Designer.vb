<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalView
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

    Friend WithEvents calMonth As System.Windows.Forms.MonthCalendar
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents gridDay As Infragistics.Win.UltraWinGrid.UltraGrid

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.calMonth = New System.Windows.Forms.MonthCalendar()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.gridDay = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.gridDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.calMonth.Dock = System.Windows.Forms.DockStyle.Left
        Me.calMonth.MaxSelectionCount = 1
        ' At Mono's default 8.25 point the day names and numbers do not fit their cells and are not drawn.
        Me.calMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.calMonth.Name = "calMonth"
        Me.lblTotal.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTotal.Height = 24
        Me.lblTotal.Name = "lblTotal"
        Me.gridDay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDay.Name = "gridDay"
        Me.ClientSize = New System.Drawing.Size(760, 360)
        Me.Controls.Add(Me.gridDay)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.calMonth)
        Me.Name = "frmCalView"
        Me.Text = "Calendar View"
        CType(Me.gridDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
