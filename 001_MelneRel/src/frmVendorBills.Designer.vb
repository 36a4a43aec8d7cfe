Partial Class frmVendorBills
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
    Friend WithEvents pnlVendor As System.Windows.Forms.Panel
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents cmbVendor As System.Windows.Forms.ComboBox
    Friend WithEvents gridBills As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridLines As Infragistics.Win.UltraWinGrid.UltraGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlVendor = New System.Windows.Forms.Panel()
        Me.lblVendor = New System.Windows.Forms.Label()
        Me.cmbVendor = New System.Windows.Forms.ComboBox()
        Me.gridBills = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.gridLines = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridBills, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVendor.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kNew|&New Bill", "kDelete|&Delete", "kRefresh|&Refresh", "kClose|&Close")
        '
        'pnlVendor
        '
        mdlScreenTools.gp_AddField(Me.pnlVendor, Me.lblVendor, "Vendor ID:", Me.cmbVendor, 0)
        Me.cmbVendor.Name = "cmbVendor"
        Me.pnlVendor.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVendor.Height = 40
        Me.pnlVendor.Name = "pnlVendor"
        '
        'gridBills
        '
        Me.gridBills.Dock = System.Windows.Forms.DockStyle.Top
        Me.gridBills.Height = 200
        Me.gridBills.Name = "gridBills"
        Me.gridBills.TabIndex = 1
        '
        'gridLines
        '
        Me.gridLines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLines.Name = "gridLines"
        Me.gridLines.TabIndex = 2
        '
        'frmVendorBills
        '
        Me.ClientSize = New System.Drawing.Size(760, 450)
        Me.Controls.Add(Me.gridLines)
        Me.Controls.Add(Me.gridBills)
        Me.Controls.Add(Me.pnlVendor)
        Me.Name = "frmVendorBills"
        Me.Text = "Vendor Bills"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridBills, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVendor.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
