Partial Class frmExpLog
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
    Friend WithEvents pnlFilter As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents cmbViewBy As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEmp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProj As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTimeFrame1 As System.Windows.Forms.ComboBox
    Friend WithEvents dateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents chkEmp As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpense As System.Windows.Forms.CheckBox
    Friend WithEvents chkEG As System.Windows.Forms.CheckBox
    Friend WithEvents chkPG As System.Windows.Forms.CheckBox
    Friend WithEvents chkPS As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmpMgr As System.Windows.Forms.CheckBox
    Friend WithEvents chkPT As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillable As System.Windows.Forms.CheckBox
    Friend WithEvents chkBillableNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkBilled As System.Windows.Forms.CheckBox
    Friend WithEvents chkBilledNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkApproved As System.Windows.Forms.CheckBox
    Friend WithEvents chkApprovedNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubmitStatus As System.Windows.Forms.CheckBox
    Friend WithEvents optSubmittedB As System.Windows.Forms.RadioButton
    Friend WithEvents optSubmittedN As System.Windows.Forms.RadioButton
    Friend WithEvents f_dsExpenseLog As System.Data.DataSet
    Friend WithEvents gridEl As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents OleDbSelectCommand1 As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_daExpenseLog As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents daELUpdate As System.Data.OleDb.OleDbDataAdapter

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kAutoRefresh As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoRefresh", "")
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.pnlFilter = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmbViewBy = New System.Windows.Forms.ComboBox()
        Me.cmbEmp = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbProj = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbTimeFrame1 = New System.Windows.Forms.ComboBox()
        Me.dateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dateTo = New System.Windows.Forms.DateTimePicker()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.chkEmp = New System.Windows.Forms.CheckBox()
        Me.chkProj = New System.Windows.Forms.CheckBox()
        Me.chkExpense = New System.Windows.Forms.CheckBox()
        Me.chkEG = New System.Windows.Forms.CheckBox()
        Me.chkPG = New System.Windows.Forms.CheckBox()
        Me.chkPS = New System.Windows.Forms.CheckBox()
        Me.chkEmpMgr = New System.Windows.Forms.CheckBox()
        Me.chkPT = New System.Windows.Forms.CheckBox()
        Me.chkBillable = New System.Windows.Forms.CheckBox()
        Me.chkBillableNo = New System.Windows.Forms.CheckBox()
        Me.chkBilled = New System.Windows.Forms.CheckBox()
        Me.chkBilledNo = New System.Windows.Forms.CheckBox()
        Me.chkApproved = New System.Windows.Forms.CheckBox()
        Me.chkApprovedNo = New System.Windows.Forms.CheckBox()
        Me.chkSubmitStatus = New System.Windows.Forms.CheckBox()
        Me.optSubmittedB = New System.Windows.Forms.RadioButton()
        Me.optSubmittedN = New System.Windows.Forms.RadioButton()
        Me.gridEl = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.f_dsExpenseLog = New System.Data.DataSet()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.f_daExpenseLog = New System.Data.OleDb.OleDbDataAdapter()
        Me.daELUpdate = New System.Data.OleDb.OleDbDataAdapter()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridEl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).BeginInit()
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
        mdlScreenTools.gp_AddTools(Me.TB, UltraToolbar1, "kNew|&New", "kSave|&Save", "kDelete|&Delete", "kCopy|C&opy", "kPaste|&Paste", "kChange|C&hange", "kMemo|&Memo", "kRefresh|&Refresh", "kClose|&Close")
        kAutoRefresh.SharedProps.Caption = "Auto Refresh"
        Me.TB.Tools.Add(kAutoRefresh)
        UltraToolbar1.Tools.Add(New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoRefresh", ""))
        '
        'pnlFilter
        '
        Me.cmbViewBy.Width = 110
        Me.cmbEmp.Width = 130
        Me.cmbProj.Width = 130
        Me.cmbTimeFrame1.Width = 80
        Me.cmbTimeFrame1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeFrame1.Items.AddRange(New Object() {"Day", "Week", "Month", "All", "Custom"})
        Me.dateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dateFrom.Width = 100
        Me.dateTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dateTo.Width = 100
        Me.dateTo.Visible = False
        Me.cmdRefresh.Text = "&Refresh"
        Me.chkEmp.Text = "Employee"
        Me.chkProj.Text = "Project"
        Me.chkExpense.Text = "Expense"
        Me.chkEG.Text = "Emp. Group"
        Me.chkPG.Text = "Proj. Group"
        Me.chkPS.Text = "Proj. Status"
        Me.chkEmpMgr.Text = "Manager"
        Me.chkPT.Text = "Proj. Type"
        Me.chkBillable.Text = "Billable"
        Me.chkBillableNo.Text = "Non-billable"
        Me.chkBilled.Text = "Billed"
        Me.chkBilledNo.Text = "Unbilled"
        Me.chkApproved.Text = "Approved"
        Me.chkApprovedNo.Text = "Unapproved"
        Me.chkSubmitStatus.Text = "Submit status:"
        Me.optSubmittedB.Text = "Submitted"
        Me.optSubmittedN.Text = "Not submitted"
        For Each loBox As System.Windows.Forms.Control In New System.Windows.Forms.Control() {Me.chkEmp, Me.chkProj, Me.chkExpense, Me.chkEG, Me.chkPG, Me.chkPS, Me.chkEmpMgr, Me.chkPT, Me.chkBillable, Me.chkBillableNo, Me.chkBilled, Me.chkBilledNo, Me.chkApproved, Me.chkApprovedNo, Me.chkSubmitStatus, Me.optSubmittedB, Me.optSubmittedN}
            loBox.AutoSize = True
        Next
        Me.pnlFilter.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmbViewBy, Me.cmbEmp, Me.cmbProj, Me.cmbTimeFrame1, Me.dateFrom, Me.dateTo, Me.cmdRefresh, Me.chkEmp, Me.chkProj, Me.chkExpense, Me.chkEG, Me.chkPG, Me.chkPS, Me.chkEmpMgr, Me.chkPT, Me.chkBillable, Me.chkBillableNo, Me.chkBilled, Me.chkBilledNo, Me.chkApproved, Me.chkApprovedNo, Me.chkSubmitStatus, Me.optSubmittedB, Me.optSubmittedN})
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Height = 64
        Me.pnlFilter.Name = "pnlFilter"
        '
        'gridEl
        '
        Me.gridEl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridEl.Name = "gridEl"
        Me.gridEl.TabIndex = 1
        '
        'f_daExpenseLog, daELUpdate
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT * FROM ExpenseLog"
        Me.f_daExpenseLog.SelectCommand = Me.OleDbSelectCommand1
        Me.f_daExpenseLog.MissingSchemaAction = System.Data.MissingSchemaAction.AddWithKey
        Me.daELUpdate.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM ExpenseLog")
        '
        'frmExpLog
        '
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.gridEl)
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "frmExpLog"
        Me.Text = "Expense Log"
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridEl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
