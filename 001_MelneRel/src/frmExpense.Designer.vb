Partial Class frmExpense
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        subInitializeForm()
        System.Windows.Forms.Cursor.Current = Cursors.Default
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
    Friend WithEvents gridExpense As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.gridExpense = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridExpense, System.ComponentModel.ISupportInitialize).BeginInit()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kSearch|Search", "kGo|&Find", "kNew|&New", "kSave|&Save", "kDelete|&Delete", "kChange|C&hange Selected", "kClose|&Close")
        '
        'gridExpense
        '
        Me.gridExpense.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridExpense.Name = "gridExpense"
        Me.gridExpense.TabIndex = 0
        '
        'OleDbDataAdapter1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT * FROM Expense ORDER BY ExpID"
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        '
        'frmExpense
        '
        Me.ClientSize = New System.Drawing.Size(760, 450)
        Me.Controls.Add(Me.gridExpense)
        Me.Name = "frmExpense"
        Me.Text = "Expense Codes"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
