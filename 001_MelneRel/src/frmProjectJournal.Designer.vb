Partial Class frmProjectJournal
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
    Friend WithEvents pnlEntry As System.Windows.Forms.Panel
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents cmbProject As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents gridJournal As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlEntry = New System.Windows.Forms.Panel()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.cmbProject = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtDate = New System.Windows.Forms.DateTimePicker()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.gridJournal = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridJournal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEntry.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kNew|&New", "kSave|&Save", "kDelete|&Delete", "kClose|&Close")
        '
        'pnlEntry
        '
        Me.lblProject.Text = "Project:"
        Me.lblProject.Location = New System.Drawing.Point(8, 10)
        Me.lblProject.Size = New System.Drawing.Size(60, 20)
        Me.cmbProject.Location = New System.Drawing.Point(70, 7)
        Me.cmbProject.Size = New System.Drawing.Size(250, 21)
        Me.cmbProject.Name = "cmbProject"
        Me.lblDate.Text = "Date:"
        Me.lblDate.Location = New System.Drawing.Point(335, 10)
        Me.lblDate.Size = New System.Drawing.Size(40, 20)
        Me.dtDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtDate.Location = New System.Drawing.Point(378, 7)
        Me.dtDate.Size = New System.Drawing.Size(110, 21)
        Me.dtDate.Name = "dtDate"
        Me.lblNote.Text = "Note:"
        Me.lblNote.Location = New System.Drawing.Point(8, 36)
        Me.lblNote.Size = New System.Drawing.Size(60, 20)
        Me.txtNote.Multiline = True
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Location = New System.Drawing.Point(70, 34)
        Me.txtNote.Size = New System.Drawing.Size(490, 56)
        Me.txtNote.Name = "txtNote"
        Me.pnlEntry.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblProject, Me.cmbProject, Me.lblDate, Me.dtDate, Me.lblNote, Me.txtNote})
        Me.pnlEntry.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlEntry.Height = 96
        Me.pnlEntry.Name = "pnlEntry"
        '
        'gridJournal
        '
        Me.gridJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridJournal.Name = "gridJournal"
        Me.gridJournal.TabIndex = 3
        '
        'OleDbDataAdapter1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT * FROM ProjectJournal WHERE ProjectID = ? ORDER BY JournalDate DESC"
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        '
        'frmProjectJournal
        '
        Me.ClientSize = New System.Drawing.Size(577, 292)
        Me.Controls.Add(Me.gridJournal)
        Me.Controls.Add(Me.pnlEntry)
        Me.Name = "frmProjectJournal"
        Me.Text = "Project Journal"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridJournal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEntry.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
