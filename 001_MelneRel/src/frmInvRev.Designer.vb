Partial Class frmInvRev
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
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents chkInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvNo As System.Windows.Forms.TextBox
    Friend WithEvents chkCli As System.Windows.Forms.CheckBox
    Friend WithEvents cmbClient As System.Windows.Forms.ComboBox
    Friend WithEvents chkProj As System.Windows.Forms.CheckBox
    Friend WithEvents cmbProj As System.Windows.Forms.ComboBox
    Friend WithEvents chkDated As System.Windows.Forms.CheckBox
    Friend WithEvents dtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkUnprinted As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrinted As System.Windows.Forms.CheckBox
    Friend WithEvents chkDraftInv As System.Windows.Forms.CheckBox
    Friend WithEvents gridInv As Infragistics.Win.UltraWinGrid.UltraGrid

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.chkInvoice = New System.Windows.Forms.CheckBox()
        Me.txtInvNo = New System.Windows.Forms.TextBox()
        Me.chkCli = New System.Windows.Forms.CheckBox()
        Me.cmbClient = New System.Windows.Forms.ComboBox()
        Me.chkProj = New System.Windows.Forms.CheckBox()
        Me.cmbProj = New System.Windows.Forms.ComboBox()
        Me.chkDated = New System.Windows.Forms.CheckBox()
        Me.dtFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtTo = New System.Windows.Forms.DateTimePicker()
        Me.chkUnprinted = New System.Windows.Forms.CheckBox()
        Me.chkPrinted = New System.Windows.Forms.CheckBox()
        Me.chkDraftInv = New System.Windows.Forms.CheckBox()
        Me.gridInv = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridInv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilter.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kRefresh|&Refresh", "kPrint|&Print", "kPreview|Pre&view", "kDetails|&Details", "kVoid|&Void", "kClose|&Close")
        '
        'pnlFilter
        '
        Me.chkInvoice.Text = "Invoice #"
        Me.chkInvoice.Name = "chkInvoice"
        Me.chkInvoice.SetBounds(8, 6, 80, 20)
        Me.txtInvNo.Name = "txtInvNo"
        Me.txtInvNo.SetBounds(90, 5, 110, 20)
        Me.chkCli.Text = "Client"
        Me.chkCli.Name = "chkCli"
        Me.chkCli.SetBounds(215, 6, 70, 20)
        Me.cmbClient.Name = "cmbClient"
        Me.cmbClient.SetBounds(288, 5, 150, 21)
        Me.chkProj.Text = "Project"
        Me.chkProj.Name = "chkProj"
        Me.chkProj.SetBounds(452, 6, 70, 20)
        Me.cmbProj.Name = "cmbProj"
        Me.cmbProj.SetBounds(525, 5, 150, 21)
        Me.chkDated.Text = "Dated"
        Me.chkDated.Name = "chkDated"
        Me.chkDated.SetBounds(8, 34, 80, 20)
        Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.SetBounds(90, 33, 110, 20)
        Me.dtTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtTo.Name = "dtTo"
        Me.dtTo.SetBounds(215, 33, 110, 20)
        Me.chkUnprinted.Text = "Unprinted"
        Me.chkUnprinted.Name = "chkUnprinted"
        Me.chkUnprinted.SetBounds(340, 34, 90, 20)
        Me.chkPrinted.Text = "Printed"
        Me.chkPrinted.Name = "chkPrinted"
        Me.chkPrinted.SetBounds(435, 34, 80, 20)
        Me.chkDraftInv.Text = "Drafts"
        Me.chkDraftInv.Name = "chkDraftInv"
        Me.chkDraftInv.SetBounds(525, 34, 80, 20)
        Me.pnlFilter.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkInvoice, Me.txtInvNo, Me.chkCli, Me.cmbClient, Me.chkProj, Me.cmbProj, Me.chkDated, Me.dtFrom, Me.dtTo, Me.chkUnprinted, Me.chkPrinted, Me.chkDraftInv})
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Height = 60
        Me.pnlFilter.Name = "pnlFilter"
        '
        'gridInv
        '
        Me.gridInv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridInv.Name = "gridInv"
        Me.gridInv.TabIndex = 1
        '
        'frmInvRev
        '
        Me.ClientSize = New System.Drawing.Size(760, 450)
        Me.Controls.Add(Me.gridInv)
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "frmInvRev"
        Me.Text = "Invoice Review"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridInv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
