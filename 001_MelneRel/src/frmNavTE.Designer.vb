<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavTE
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
    Friend WithEvents lnkTimeCard As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkExpLog As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTimer As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCalView As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSimpleTC As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkReviewer As System.Windows.Forms.LinkLabel
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents lblClose As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLinks = New System.Windows.Forms.FlowLayoutPanel()
        Me.lnkTimeCard = New System.Windows.Forms.LinkLabel()
        Me.lnkExpLog = New System.Windows.Forms.LinkLabel()
        Me.lnkTimer = New System.Windows.Forms.LinkLabel()
        Me.lnkCalView = New System.Windows.Forms.LinkLabel()
        Me.lnkSimpleTC = New System.Windows.Forms.LinkLabel()
        Me.lnkReviewer = New System.Windows.Forms.LinkLabel()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.pnlLinks.SuspendLayout()
        Me.SuspendLayout()
        '
        'links: each Tag is the key of the main menu tool it opens
        '
        Me.lnkTimeCard.Text = "Time Entry" : Me.lnkTimeCard.Tag = "mnuSheetView"
        Me.lnkExpLog.Text = "Expense Log" : Me.lnkExpLog.Tag = "mnuProjectsExpense"
        Me.lnkTimer.Text = "Timer" : Me.lnkTimer.Tag = "mnuViewTimer"
        Me.lnkCalView.Text = "Calendar View" : Me.lnkCalView.Tag = "mnuCalendarView"
        Me.lnkSimpleTC.Text = "Simple Time Card" : Me.lnkSimpleTC.Tag = "kSimpleTC"
        Me.lnkReviewer.Text = "Time Reviewer" : Me.lnkReviewer.Tag = "kReviewer"
        Me.chkDefault.Text = "Make this my default navigator"
        Me.chkDefault.AutoSize = True
        Me.lblClose.Text = "Close"
        Me.pnlLinks.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.pnlLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLinks.Padding = New System.Windows.Forms.Padding(12)
        Me.pnlLinks.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkTimeCard, Me.lnkExpLog, Me.lnkTimer, Me.lnkCalView, Me.lnkSimpleTC, Me.lnkReviewer, Me.chkDefault, Me.lblClose})
        '
        'frmNavTE
        '
        Me.ClientSize = New System.Drawing.Size(320, 260)
        Me.Controls.Add(Me.pnlLinks)
        Me.Name = "frmNavTE"
        Me.Text = "Time & Expense"
        Me.pnlLinks.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
