Partial Class frmVendor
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
    Friend WithEvents frmVendor_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents gridVendor As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents tabVendor As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lblVendorID As System.Windows.Forms.Label
    Friend WithEvents txtVendorID As System.Windows.Forms.TextBox
    Friend WithEvents lblLName As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents lblFName As System.Windows.Forms.Label
    Friend WithEvents txtFName As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblCostRate As System.Windows.Forms.Label
    Friend WithEvents txtCostRate As System.Windows.Forms.TextBox
    Friend WithEvents lblNextImpDate As System.Windows.Forms.Label
    Friend WithEvents ssDateNextImpDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents lblReminderMemo As System.Windows.Forms.Label
    Friend WithEvents txtReminderMemo As System.Windows.Forms.TextBox
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("General")
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab("Detail")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmVendor_Fill_Panel = New System.Windows.Forms.Panel()
        Me.gridVendor = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabVendor = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblVendorID = New System.Windows.Forms.Label()
        Me.txtVendorID = New System.Windows.Forms.TextBox()
        Me.lblLName = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.lblFName = New System.Windows.Forms.Label()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.lblCostRate = New System.Windows.Forms.Label()
        Me.txtCostRate = New System.Windows.Forms.TextBox()
        Me.lblNextImpDate = New System.Windows.Forms.Label()
        Me.ssDateNextImpDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.lblReminderMemo = New System.Windows.Forms.Label()
        Me.txtReminderMemo = New System.Windows.Forms.TextBox()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabVendor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmVendor_Fill_Panel.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kSearch|Search", "kGo|&Find", "kNew|&New", "kSave|&Save", "kCancel|&Cancel", "kDelete|&Delete", "kFilters|Filters", "kSetFilter|Set &Filter", "kClose|&Close")
        '
        'gridVendor
        '
        Me.gridVendor.Dock = System.Windows.Forms.DockStyle.Left
        Me.gridVendor.Name = "gridVendor"
        Me.gridVendor.Size = New System.Drawing.Size(330, 400)
        Me.gridVendor.TabIndex = 0
        '
        'tabVendor
        '
        Me.tabVendor.Controls.Add(Me.UltraTabPageControl1)
        Me.tabVendor.Controls.Add(Me.UltraTabPageControl2)
        Me.tabVendor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabVendor.Name = "tabVendor"
        Me.tabVendor.TabIndex = 1
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "General"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Detail"
        Me.tabVendor.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabPageControl1
        '
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl1, Me.lblVendorID, "ID:", Me.txtVendorID, 0)
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl1, Me.lblLName, "Last Name:", Me.txtLName, 1)
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl1, Me.lblFName, "First Name:", Me.txtFName, 2)
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl1, Me.lblCompany, "Company:", Me.txtCompany, 3)
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl1, Me.lblStatus, "Status:", Me.cmbStatus, 4)
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl1, Me.lblCostRate, "Cost Rate:", Me.txtCostRate, 5)
        Me.txtVendorID.MaxLength = 65
        Me.txtLName.MaxLength = 45
        Me.txtFName.MaxLength = 45
        Me.txtCompany.MaxLength = 55
        Me.cmbStatus.Items.AddRange(New Object() {"Active", "Inactive"})
        '
        'UltraTabPageControl2
        '
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl2, Me.lblNextImpDate, "Next Review:", Me.ssDateNextImpDate, 0)
        mdlScreenTools.gp_AddField(Me.UltraTabPageControl2, Me.lblReminderMemo, "Reminder Memo:", Me.txtReminderMemo, 1)
        Me.txtReminderMemo.Multiline = True
        Me.txtReminderMemo.Height = 120
        '
        'OleDbDataAdapter1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT * FROM Employee"
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        '
        'frmVendor_Fill_Panel
        '
        Me.frmVendor_Fill_Panel.Controls.Add(Me.tabVendor)
        Me.frmVendor_Fill_Panel.Controls.Add(Me.gridVendor)
        Me.frmVendor_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmVendor_Fill_Panel.Name = "frmVendor_Fill_Panel"
        '
        'frmVendor
        '
        Me.ClientSize = New System.Drawing.Size(760, 450)
        Me.Controls.Add(Me.frmVendor_Fill_Panel)
        Me.Name = "frmVendor"
        Me.Text = "Vendor"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridVendor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabVendor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmVendor_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
