Partial Class frmPO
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
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblPO As System.Windows.Forms.Label
    Friend WithEvents cmbPO As System.Windows.Forms.ComboBox
    Friend WithEvents lblPONumber As System.Windows.Forms.Label
    Friend WithEvents txtPONumber As System.Windows.Forms.TextBox
    Friend WithEvents lblPODate As System.Windows.Forms.Label
    Friend WithEvents dtPODate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVendor As System.Windows.Forms.Label
    Friend WithEvents cmbVendor As System.Windows.Forms.ComboBox
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents cmbProject As System.Windows.Forms.ComboBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents gridDetail As Infragistics.Win.UltraWinGrid.UltraGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblPO = New System.Windows.Forms.Label()
        Me.cmbPO = New System.Windows.Forms.ComboBox()
        Me.lblPONumber = New System.Windows.Forms.Label()
        Me.txtPONumber = New System.Windows.Forms.TextBox()
        Me.lblPODate = New System.Windows.Forms.Label()
        Me.dtPODate = New System.Windows.Forms.DateTimePicker()
        Me.lblVendor = New System.Windows.Forms.Label()
        Me.cmbVendor = New System.Windows.Forms.ComboBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.cmbProject = New System.Windows.Forms.ComboBox()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.gridDetail = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kNew|&New", "kAddLine|&Add Item", "kDeleteLine|&Remove Item", "kSave|&Save", "kDelete|&Delete", "kClose|&Close")
        '
        'pnlHeader
        '
        mdlScreenTools.gp_AddField(Me.pnlHeader, Me.lblPO, "Purchase Order:", Me.cmbPO, 0)
        mdlScreenTools.gp_AddField(Me.pnlHeader, Me.lblPONumber, "P O Number:", Me.txtPONumber, 1)
        mdlScreenTools.gp_AddField(Me.pnlHeader, Me.lblPODate, "Date:", Me.dtPODate, 2)
        mdlScreenTools.gp_AddField(Me.pnlHeader, Me.lblVendor, "Vendor ID:", Me.cmbVendor, 3)
        mdlScreenTools.gp_AddField(Me.pnlHeader, Me.lblProject, "Project ID:", Me.cmbProject, 4)
        Me.lblMemo.Text = "Memo:"
        Me.lblMemo.SetBounds(360, 14, 60, 20)
        Me.txtMemo.Multiline = True
        Me.txtMemo.SetBounds(420, 12, 320, 120)
        Me.txtMemo.Name = "txtMemo"
        Me.pnlHeader.Controls.Add(Me.lblMemo)
        Me.pnlHeader.Controls.Add(Me.txtMemo)
        Me.cmbPO.Name = "cmbPO"
        Me.cmbPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.MaxLength = 50
        Me.dtPODate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtPODate.Name = "dtPODate"
        Me.cmbVendor.Name = "cmbVendor"
        Me.cmbProject.Name = "cmbProject"
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Height = 150
        Me.pnlHeader.Name = "pnlHeader"
        '
        'gridDetail
        '
        Me.gridDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDetail.Name = "gridDetail"
        Me.gridDetail.TabIndex = 6
        '
        'frmPO
        '
        Me.ClientSize = New System.Drawing.Size(760, 450)
        Me.Controls.Add(Me.gridDetail)
        Me.Controls.Add(Me.pnlHeader)
        Me.Name = "frmPO"
        Me.Text = "Purchase Order"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
