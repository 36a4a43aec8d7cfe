Partial Class frmProject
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
    Friend WithEvents frmProject_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents gridProject As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPhase As System.Windows.Forms.Label
    Friend WithEvents txtPhase As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblClient As System.Windows.Forms.Label
    Friend WithEvents cmbClient As System.Windows.Forms.ComboBox
    Friend WithEvents lblManager As System.Windows.Forms.Label
    Friend WithEvents cmbManager As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblContractAmt As System.Windows.Forms.Label
    Friend WithEvents mskContractAmt As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents lblOther1 As System.Windows.Forms.Label
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents OleDbDataAdapter1 As System.Data.OleDb.OleDbDataAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmProject_Fill_Panel = New System.Windows.Forms.Panel()
        Me.gridProject = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.pnlDetail = New System.Windows.Forms.Panel()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblPhase = New System.Windows.Forms.Label()
        Me.txtPhase = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblClient = New System.Windows.Forms.Label()
        Me.cmbClient = New System.Windows.Forms.ComboBox()
        Me.lblManager = New System.Windows.Forms.Label()
        Me.cmbManager = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.lblContractAmt = New System.Windows.Forms.Label()
        Me.mskContractAmt = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.lblOther1 = New System.Windows.Forms.Label()
        Me.txtOther1 = New System.Windows.Forms.TextBox()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridProject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmProject_Fill_Panel.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kSearch|Search", "kGo|&Find", "kNew|&New", "kSave|&Save", "kCancel|&Cancel", "kDelete|&Delete", "kFilters|Filters", "kSetFilter|Set &Filter", "kBatchChange|Change", "kClose|&Close")
        '
        'gridProject
        '
        Me.gridProject.Dock = System.Windows.Forms.DockStyle.Left
        Me.gridProject.Name = "gridProject"
        Me.gridProject.Size = New System.Drawing.Size(360, 400)
        Me.gridProject.TabIndex = 0
        '
        'pnlDetail
        '
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblCode, "ID:", Me.txtCode, 0)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblPhase, "Phase:", Me.txtPhase, 1)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblName, "Name:", Me.txtName, 2)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblClient, "Client:", Me.cmbClient, 3)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblManager, "Manager:", Me.cmbManager, 4)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblStatus, "Status:", Me.cmbStatus, 5)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblContractAmt, "Contract Amount:", Me.mskContractAmt, 6)
        mdlScreenTools.gp_AddField(Me.pnlDetail, Me.lblOther1, "Other 1:", Me.txtOther1, 7)
        Me.pnlDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetail.Name = "pnlDetail"
        Me.txtCode.MaxLength = 54
        Me.txtPhase.MaxLength = 10
        Me.txtName.MaxLength = 50
        Me.txtOther1.MaxLength = 50
        Me.mskContractAmt.MaxLength = 15
        Me.cmbClient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Items.AddRange(New Object() {"Active", "Inactive", "Hold", "Completed"})
        '
        'OleDbDataAdapter1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT * FROM Project"
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        '
        'frmProject_Fill_Panel
        '
        Me.frmProject_Fill_Panel.Controls.Add(Me.pnlDetail)
        Me.frmProject_Fill_Panel.Controls.Add(Me.gridProject)
        Me.frmProject_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmProject_Fill_Panel.Name = "frmProject_Fill_Panel"
        '
        'frmProject
        '
        Me.ClientSize = New System.Drawing.Size(760, 450)
        Me.Controls.Add(Me.frmProject_Fill_Panel)
        Me.Name = "frmProject"
        Me.Text = "Project"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridProject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetail.ResumeLayout(False)
        Me.frmProject_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
