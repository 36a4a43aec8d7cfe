Partial Class frmEstimate
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UtpBud As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UtpBud")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpBud")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpBud")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Del Budget")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEstimate))
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Del Budget")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kGridFit As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kDeleteBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteBudget")
        Dim kEmail As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim kConvertBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kConvertBudget")
        Dim kCreateInvoice As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreateInvoice")
        Dim kAssign As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim kNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kDeleteBudget1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDeleteBudget")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kSave1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kDelete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kNew1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kAutofit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kCreateInvoice1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreateInvoice")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kEmail1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEmail")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kConvertBudget1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kConvertBudget")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kSendTo As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kCreateInvoice2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCreateInvoice")
        Dim kConvertBudget2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kConvertBudget")
        Dim kBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBudget")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kAssign1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAssign")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kGridFit1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim kAutofit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.gridBudgetActivity = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.TabPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.gridBudgetExpense = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.dAdapterActivity = New System.Data.OleDb.OleDbDataAdapter()
        Me.cmdDeleteActivity = New System.Data.OleDb.OleDbCommand()
        Me.cmdInserttActivity = New System.Data.OleDb.OleDbCommand()
        Me.cmdSelectActivity = New System.Data.OleDb.OleDbCommand()
        Me.cmdUpdateActivity = New System.Data.OleDb.OleDbCommand()
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter()
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand()
        Me.panelTop = New System.Windows.Forms.Panel()
        Me.cmbBudgStatus = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbBudgetID = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbEmpID = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbFS = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbEFS = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dropdownExpense = New Infragistics.Win.UltraWinGrid.UltraDropDown()
        Me.dropdownActivity = New Infragistics.Win.UltraWinGrid.UltraDropDown()
        Me.chkApprove = New System.Windows.Forms.CheckBox()
        Me.mskMisc = New System.Windows.Forms.TextBox()
        Me.lblBudgetTotal = New System.Windows.Forms.Label()
        Me.lblActivityTot = New System.Windows.Forms.Label()
        Me.lblExpenseTot = New System.Windows.Forms.Label()
        Me.lblFake = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lnkSearch = New System.Windows.Forms.LinkLabel()
        Me.ToolTipBudget = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkShowPercentDone = New System.Windows.Forms.CheckBox()
        Me.MnuBud = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmEstimate_Fill_Panel = New System.Windows.Forms.Panel()
        Me.lnkHelp = New System.Windows.Forms.LinkLabel()
        Me.tabBudget = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmEstimate_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEstimate_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEstimate_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEstimate_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.cmHelp = New System.Windows.Forms.ContextMenu()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.TabPage1.SuspendLayout()
        CType(Me.gridBudgetActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.gridBudgetExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelTop.SuspendLayout()
        CType(Me.cmbBudgStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBudgetID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmpID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dropdownActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MnuBud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmEstimate_Fill_Panel.SuspendLayout()
        CType(Me.tabBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBudget.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridBudgetActivity)
        Me.TabPage1.Location = New System.Drawing.Point(1, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(652, 151)
        '
        'gridBudgetActivity
        '
        Me.gridBudgetActivity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuBud.SetContextMenuUltra(Me.gridBudgetActivity, "UtpBud")
        Me.gridBudgetActivity.Location = New System.Drawing.Point(0, 0)
        Me.gridBudgetActivity.Name = "gridBudgetActivity"
        Me.gridBudgetActivity.Size = New System.Drawing.Size(653, 155)
        Me.gridBudgetActivity.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gridBudgetExpense)
        Me.TabPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(652, 151)
        '
        'gridBudgetExpense
        '
        Me.gridBudgetExpense.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MnuBud.SetContextMenuUltra(Me.gridBudgetExpense, "UtpBud")
        Me.gridBudgetExpense.Location = New System.Drawing.Point(0, 0)
        Me.gridBudgetExpense.Name = "gridBudgetExpense"
        Me.gridBudgetExpense.Size = New System.Drawing.Size(651, 146)
        Me.gridBudgetExpense.TabIndex = 5
        '
        'dAdapterActivity
        '
        Me.dAdapterActivity.DeleteCommand = Me.cmdDeleteActivity
        Me.dAdapterActivity.InsertCommand = Me.cmdInserttActivity
        Me.dAdapterActivity.SelectCommand = Me.cmdSelectActivity
        Me.dAdapterActivity.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "BudgetActivity", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ActivityID", "ActivityID"), New System.Data.Common.DataColumnMapping("AGID", "AGID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("EGID", "EGID"), New System.Data.Common.DataColumnMapping("BADescription", "BADescription"), New System.Data.Common.DataColumnMapping("BAHours", "BAHours"), New System.Data.Common.DataColumnMapping("BARate", "BARate"), New System.Data.Common.DataColumnMapping("BAID", "BAID"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID")})})
        Me.dAdapterActivity.UpdateCommand = Me.cmdUpdateActivity
        '
        'cmdDeleteActivity
        '
        Me.cmdDeleteActivity.CommandText = "DELETE FROM BudgetActivity WHERE (BAID = ?)"
        Me.cmdDeleteActivity.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_BAID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BAID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdInserttActivity
        '
        Me.cmdInserttActivity.CommandText = "INSERT INTO BudgetActivity(ActivityID, AGID, BADescription, BAHours, BAID, BARat" & _
            "e, BudgetID, EGID, EmployeeID, LastUpdated, PercentComplete, QBLinkID) VALUES (?," & _
            " ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Me.cmdInserttActivity.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("AGID", System.Data.OleDb.OleDbType.VarWChar, 15, "AGID"), New System.Data.OleDb.OleDbParameter("BADescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BADescription"), New System.Data.OleDb.OleDbParameter("BAHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BAHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BAID", System.Data.OleDb.OleDbType.[Guid], 0, "BAID"), New System.Data.OleDb.OleDbParameter("BARate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BARate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID")})
        '
        'cmdUpdateActivity
        '
        Me.cmdUpdateActivity.CommandText = resources.GetString("cmdUpdateActivity.CommandText")
        Me.cmdUpdateActivity.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ActivityID", System.Data.OleDb.OleDbType.VarWChar, 31, "ActivityID"), New System.Data.OleDb.OleDbParameter("AGID", System.Data.OleDb.OleDbType.VarWChar, 15, "AGID"), New System.Data.OleDb.OleDbParameter("BADescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BADescription"), New System.Data.OleDb.OleDbParameter("BAHours", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BAHours", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BAID", System.Data.OleDb.OleDbType.[Guid], 0, "BAID"), New System.Data.OleDb.OleDbParameter("BARate", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BARate", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "PercentComplete", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("Original_BAID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BAID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "BudgetExpense", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("BEID", "BEID"), New System.Data.Common.DataColumnMapping("BudgetID", "BudgetID"), New System.Data.Common.DataColumnMapping("ExpID", "ExpID"), New System.Data.Common.DataColumnMapping("BEDescription", "BEDescription"), New System.Data.Common.DataColumnMapping("BEAmt", "BEAmt"), New System.Data.Common.DataColumnMapping("XGID", "XGID"), New System.Data.Common.DataColumnMapping("BEUnits", "BEUnits"), New System.Data.Common.DataColumnMapping("BEMarkup", "BEMarkup"), New System.Data.Common.DataColumnMapping("BETax1_Rate", "BETax1_Rate"), New System.Data.Common.DataColumnMapping("BETax2_Rate", "BETax2_Rate"), New System.Data.Common.DataColumnMapping("BETax3_Rate", "BETax3_Rate")})})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM BudgetExpense WHERE (BEID = ?)"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_BEID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BEID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = resources.GetString("OleDbInsertCommand1.CommandText")
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("BEAmt", System.Data.OleDb.OleDbType.[Currency], 0, "BEAmt"), New System.Data.OleDb.OleDbParameter("BEDescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BEDescription"), New System.Data.OleDb.OleDbParameter("BEID", System.Data.OleDb.OleDbType.[Guid], 0, "BEID"), New System.Data.OleDb.OleDbParameter("BEMarkup", System.Data.OleDb.OleDbType.[Double], 0, "BEMarkup"), New System.Data.OleDb.OleDbParameter("BETax1_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax1_Rate"), New System.Data.OleDb.OleDbParameter("BETax2_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax2_Rate"), New System.Data.OleDb.OleDbParameter("BETax3_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax3_Rate"), New System.Data.OleDb.OleDbParameter("BEUnits", System.Data.OleDb.OleDbType.[Double], 0, "BEUnits"), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpID", System.Data.OleDb.OleDbType.VarWChar, 31, "ExpID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("XGID", System.Data.OleDb.OleDbType.VarWChar, 15, "XGID")})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = "SELECT BEAmt, BEDescription, BEID, BEMarkup, BETax1_Rate, BETax2_Rate, BETax3_Rat" & _
            "e, BEUnits, BudgetID, EGID, EmployeeID, ExpID, LastUpdated, PercentComplete, QBL" & _
            "inkID, XGID FROM BudgetExpense"
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("BEAmt", System.Data.OleDb.OleDbType.[Currency], 0, "BEAmt"), New System.Data.OleDb.OleDbParameter("BEDescription", System.Data.OleDb.OleDbType.VarWChar, 50, "BEDescription"), New System.Data.OleDb.OleDbParameter("BEID", System.Data.OleDb.OleDbType.[Guid], 0, "BEID"), New System.Data.OleDb.OleDbParameter("BEMarkup", System.Data.OleDb.OleDbType.[Double], 0, "BEMarkup"), New System.Data.OleDb.OleDbParameter("BETax1_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax1_Rate"), New System.Data.OleDb.OleDbParameter("BETax2_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax2_Rate"), New System.Data.OleDb.OleDbParameter("BETax3_Rate", System.Data.OleDb.OleDbType.[Double], 0, "BETax3_Rate"), New System.Data.OleDb.OleDbParameter("BEUnits", System.Data.OleDb.OleDbType.[Double], 0, "BEUnits"), New System.Data.OleDb.OleDbParameter("BudgetID", System.Data.OleDb.OleDbType.VarWChar, 21, "BudgetID"), New System.Data.OleDb.OleDbParameter("EGID", System.Data.OleDb.OleDbType.VarWChar, 15, "EGID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpID", System.Data.OleDb.OleDbType.VarWChar, 31, "ExpID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.[Double], 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("XGID", System.Data.OleDb.OleDbType.VarWChar, 15, "XGID"), New System.Data.OleDb.OleDbParameter("Original_BEID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BEID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'panelTop
        '
        Me.panelTop.BackColor = System.Drawing.Color.Transparent
        Me.MnuBud.SetContextMenuUltra(Me.panelTop, "UtpBud")
        Me.panelTop.Controls.Add(Me.cmbBudgStatus)
        Me.panelTop.Controls.Add(Me.txtDesc)
        Me.panelTop.Controls.Add(Me.Label2)
        Me.panelTop.Controls.Add(Me.cmbBudgetID)
        Me.panelTop.Controls.Add(Me.Label1)
        Me.panelTop.Controls.Add(Me.Label4)
        Me.panelTop.Controls.Add(Me.cmbEmpID)
        Me.panelTop.Controls.Add(Me.Label17)
        Me.panelTop.Location = New System.Drawing.Point(0, 24)
        Me.panelTop.Name = "panelTop"
        Me.panelTop.Size = New System.Drawing.Size(662, 74)
        Me.panelTop.TabIndex = 0
        '
        'cmbBudgStatus
        '
        Me.cmbBudgStatus.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "Active"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "Inactive"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "Incomplete"
        Me.cmbBudgStatus.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.cmbBudgStatus.Location = New System.Drawing.Point(448, 38)
        Me.cmbBudgStatus.Name = "cmbBudgStatus"
        Me.cmbBudgStatus.Size = New System.Drawing.Size(202, 21)
        Me.cmbBudgStatus.TabIndex = 8
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(448, 12)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(202, 20)
        Me.txtDesc.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(360, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Description:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBudgetID
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.cmbBudgetID.Appearance = Appearance1
        Me.cmbBudgetID.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbBudgetID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbBudgetID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbBudgetID.Location = New System.Drawing.Point(133, 12)
        Me.cmbBudgetID.Name = "cmbBudgetID"
        Me.cmbBudgetID.Size = New System.Drawing.Size(203, 22)
        Me.cmbBudgetID.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Estimate ID:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(7, 43)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Created By:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbEmpID
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Me.cmbEmpID.Appearance = Appearance5
        Me.cmbEmpID.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbEmpID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmpID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEmpID.Location = New System.Drawing.Point(133, 41)
        Me.cmbEmpID.Name = "cmbEmpID"
        Me.cmbEmpID.Size = New System.Drawing.Size(203, 22)
        Me.cmbEmpID.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(360, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(86, 16)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Status:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbFS
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Me.cmbFS.Appearance = Appearance2
        Me.cmbFS.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFS.Location = New System.Drawing.Point(148, 296)
        Me.cmbFS.Name = "cmbFS"
        Me.cmbFS.Size = New System.Drawing.Size(203, 22)
        Me.cmbFS.TabIndex = 7
        Me.cmbFS.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(18, 300)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Service Fee:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipBudget.SetToolTip(Me.Label3, "Service Fee Schedule")
        Me.Label3.Visible = False
        '
        'cmbEFS
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Me.cmbEFS.Appearance = Appearance3
        Me.cmbEFS.BorderStyle = CType(5, Infragistics.Win.UIElementBorderStyle)
        Me.cmbEFS.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEFS.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEFS.Location = New System.Drawing.Point(148, 326)
        Me.cmbEFS.Name = "cmbEFS"
        Me.cmbEFS.Size = New System.Drawing.Size(202, 22)
        Me.cmbEFS.TabIndex = 8
        Me.cmbEFS.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(46, 330)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Expense Fee:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipBudget.SetToolTip(Me.Label5, "Expense Fee Schedule")
        Me.Label5.Visible = False
        '
        'dropdownExpense
        '
        Me.dropdownExpense.Location = New System.Drawing.Point(292, 150)
        Me.dropdownExpense.Name = "dropdownExpense"
        Me.dropdownExpense.Size = New System.Drawing.Size(234, 68)
        Me.dropdownExpense.TabIndex = 4
        Me.dropdownExpense.Text = "UltraDropDown1"
        Me.dropdownExpense.Visible = False
        '
        'dropdownActivity
        '
        Me.dropdownActivity.Location = New System.Drawing.Point(44, 146)
        Me.dropdownActivity.Name = "dropdownActivity"
        Me.dropdownActivity.Size = New System.Drawing.Size(238, 70)
        Me.dropdownActivity.TabIndex = 2
        Me.dropdownActivity.Text = "UltraDropDown1"
        Me.dropdownActivity.Visible = False
        '
        'chkApprove
        '
        Me.chkApprove.BackColor = System.Drawing.Color.Transparent
        Me.chkApprove.Location = New System.Drawing.Point(239, 112)
        Me.chkApprove.Name = "chkApprove"
        Me.chkApprove.Size = New System.Drawing.Size(70, 18)
        Me.chkApprove.TabIndex = 9
        Me.chkApprove.Text = "&Approve"
        Me.ToolTipBudget.SetToolTip(Me.chkApprove, "Approve and prevent unauthorized editing")
        Me.chkApprove.UseVisualStyleBackColor = False
        '
        'mskMisc
        '
        Me.mskMisc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mskMisc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mskMisc.Location = New System.Drawing.Point(552, 339)
        Me.mskMisc.MaxLength = 9
        Me.mskMisc.Name = "mskMisc"
        Me.mskMisc.Size = New System.Drawing.Size(102, 20)
        Me.mskMisc.TabIndex = 6
        Me.mskMisc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBudgetTotal
        '
        Me.lblBudgetTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBudgetTotal.BackColor = System.Drawing.Color.White
        Me.lblBudgetTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBudgetTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBudgetTotal.ForeColor = System.Drawing.Color.Black
        Me.lblBudgetTotal.Location = New System.Drawing.Point(552, 362)
        Me.lblBudgetTotal.Name = "lblBudgetTotal"
        Me.lblBudgetTotal.Size = New System.Drawing.Size(102, 21)
        Me.lblBudgetTotal.TabIndex = 9
        Me.lblBudgetTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActivityTot
        '
        Me.lblActivityTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActivityTot.BackColor = System.Drawing.Color.White
        Me.lblActivityTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActivityTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityTot.ForeColor = System.Drawing.Color.Black
        Me.lblActivityTot.Location = New System.Drawing.Point(552, 290)
        Me.lblActivityTot.Name = "lblActivityTot"
        Me.lblActivityTot.Size = New System.Drawing.Size(102, 20)
        Me.lblActivityTot.TabIndex = 11
        Me.lblActivityTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpenseTot
        '
        Me.lblExpenseTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExpenseTot.BackColor = System.Drawing.Color.White
        Me.lblExpenseTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExpenseTot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpenseTot.ForeColor = System.Drawing.Color.Black
        Me.lblExpenseTot.Location = New System.Drawing.Point(552, 315)
        Me.lblExpenseTot.Name = "lblExpenseTot"
        Me.lblExpenseTot.Size = New System.Drawing.Size(102, 19)
        Me.lblExpenseTot.TabIndex = 7
        Me.lblExpenseTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFake
        '
        Me.lblFake.BackColor = System.Drawing.Color.White
        Me.lblFake.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFake.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFake.ForeColor = System.Drawing.Color.Black
        Me.lblFake.Location = New System.Drawing.Point(178, 236)
        Me.lblFake.Name = "lblFake"
        Me.lblFake.Size = New System.Drawing.Size(76, 18)
        Me.lblFake.TabIndex = 9
        Me.lblFake.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFake.Visible = False
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(462, 362)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 18)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Total:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(441, 339)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(105, 18)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Misc Amount:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(462, 315)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 18)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Expense Total:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(462, 290)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 18)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Labor Total:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkSearch
        '
        Me.lnkSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSearch.BackColor = System.Drawing.Color.Transparent
        Me.lnkSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSearch.Image = CType(resources.GetObject("lnkSearch.Image"), System.Drawing.Image)
        Me.lnkSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSearch.Location = New System.Drawing.Point(528, 5)
        Me.lnkSearch.Name = "lnkSearch"
        Me.lnkSearch.Size = New System.Drawing.Size(46, 14)
        Me.lnkSearch.TabIndex = 10
        Me.lnkSearch.TabStop = True
        Me.lnkSearch.Text = "Find"
        Me.lnkSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipBudget.SetToolTip(Me.lnkSearch, "Search Budget")
        '
        'chkShowPercentDone
        '
        Me.chkShowPercentDone.BackColor = System.Drawing.Color.Transparent
        Me.chkShowPercentDone.Location = New System.Drawing.Point(132, 112)
        Me.chkShowPercentDone.Name = "chkShowPercentDone"
        Me.chkShowPercentDone.Size = New System.Drawing.Size(96, 18)
        Me.chkShowPercentDone.TabIndex = 506
        Me.chkShowPercentDone.Text = "Sho&w % Done"
        Me.ToolTipBudget.SetToolTip(Me.chkShowPercentDone, "Approve and prevent unauthorized editing")
        Me.chkShowPercentDone.UseVisualStyleBackColor = False
        '
        'MnuBud
        '
        Me.MnuBud.DesignerFlags = 1
        Me.MnuBud.ShowFullMenusDelay = 500
        Me.MnuBud.Style = CType(5, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UtpBud.DockedColumn = 0
        UtpBud.DockedRow = 0
        PopupMenuTool2.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[True]
        UtpBud.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool2})
        UtpBud.Text = "UtpBud"
        UtpBud.Visible = False
        Me.MnuBud.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UtpBud})
        PopupMenuTool1.SharedProps.Caption = "UtpBud"
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool17.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool23.InstanceProps.IsFirstInGroup = True
        ButtonTool40.InstanceProps.IsFirstInGroup = True
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool11, ButtonTool14, ButtonTool17, ButtonTool20, ButtonTool23, ButtonTool26, ButtonTool40, ButtonTool29})
        Appearance4.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool10.SharedProps.Caption = "&Help"
        ButtonTool10.SharedProps.Visible = False
        Appearance6.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool13.SharedProps.Caption = "&Print"
        Appearance12.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool16.SharedProps.Caption = "&Delete"
        Appearance13.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool19.SharedProps.Caption = "Delete &Estimate"
        Appearance14.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool22.SharedProps.Caption = "&New"
        Appearance15.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool25.SharedProps.Caption = "&Save"
        Appearance16.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool30.SharedProps.Caption = "&Close"
        Appearance17.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool38.SharedProps.Caption = "&Find"
        ButtonTool38.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Appearance18.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool42.SharedProps.Caption = "&Export to Excel"
        Me.MnuBud.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool10, ButtonTool13, ButtonTool16, ButtonTool19, ButtonTool22, ButtonTool25, ButtonTool30, ButtonTool38, ButtonTool42})
        '
        'frmEstimate_Fill_Panel
        '
        Me.frmEstimate_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        Me.MnuBud.SetContextMenuUltra(Me.frmEstimate_Fill_Panel, "UtpBud")
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.lnkHelp)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.chkShowPercentDone)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.chkApprove)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.lnkSearch)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.tabBudget)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.panelTop)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.dropdownExpense)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.dropdownActivity)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.mskMisc)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.Label13)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.lblBudgetTotal)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.lblActivityTot)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.lblExpenseTot)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.Label12)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.Label15)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.Label14)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.lblFake)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.cmbFS)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.Label5)
        Me.frmEstimate_Fill_Panel.Controls.Add(Me.cmbEFS)
        Me.frmEstimate_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmEstimate_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmEstimate_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmEstimate_Fill_Panel.Name = "frmEstimate_Fill_Panel"
        Me.frmEstimate_Fill_Panel.Size = New System.Drawing.Size(660, 391)
        Me.frmEstimate_Fill_Panel.TabIndex = 11
        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkHelp.Location = New System.Drawing.Point(588, 3)
        Me.lnkHelp.Name = "lnkHelp"
        Me.lnkHelp.Size = New System.Drawing.Size(67, 18)
        Me.lnkHelp.TabIndex = 31
        Me.lnkHelp.TabStop = True
        Me.lnkHelp.Text = "How Do I?"
        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabBudget
        '
        Me.tabBudget.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabBudget.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabBudget.Controls.Add(Me.TabPage1)
        Me.tabBudget.Controls.Add(Me.TabPage2)
        Me.tabBudget.Location = New System.Drawing.Point(2, 111)
        Me.tabBudget.Name = "tabBudget"
        Me.tabBudget.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabBudget.Size = New System.Drawing.Size(656, 177)
        Me.tabBudget.TabIndex = 505
        Me.tabBudget.TabLayoutStyle = CType(1, Infragistics.Win.UltraWinTabs.TabLayoutStyle)
        Me.tabBudget.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab3.Key = "Service   "
        UltraTab3.TabPage = Me.TabPage1
        UltraTab3.Text = "Service   "
        UltraTab4.Key = "Expense  "
        UltraTab4.TabPage = Me.TabPage2
        UltraTab4.Text = "Expense  "
        Me.tabBudget.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(652, 151)
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = CType(5, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        kHelp.InstanceProps.IsFirstInGroup = True
        kDelete.InstanceProps.IsFirstInGroup = True
        kEmail.InstanceProps.IsFirstInGroup = True
        kConvertBudget.InstanceProps.IsFirstInGroup = True
        kNew.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kGridFit, kHelp, kPrint, kDelete, kDeleteBudget, kEmail, kConvertBudget, kCreateInvoice, kAssign, kNew, kSave, kClose})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance10.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        kHelp1.SharedProps.AppearancesSmall.Appearance = Appearance10
        kHelp1.SharedProps.Caption = "&Help"
        kHelp1.SharedProps.Category = "Buttons"
        kHelp1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance11.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        kPrint1.SharedProps.AppearancesSmall.Appearance = Appearance11
        kPrint1.SharedProps.Caption = "&Print"
        kPrint1.SharedProps.Category = "Buttons"
        Appearance7.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        kDeleteBudget1.SharedProps.AppearancesSmall.Appearance = Appearance7
        kDeleteBudget1.SharedProps.Caption = "D&el Est"
        kDeleteBudget1.SharedProps.Category = "Buttons"
        Appearance8.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        kSave1.SharedProps.AppearancesSmall.Appearance = Appearance8
        kSave1.SharedProps.Caption = "&Save"
        kSave1.SharedProps.Category = "Buttons"
        kSave1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance9.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        kDelete1.SharedProps.AppearancesSmall.Appearance = Appearance9
        kDelete1.SharedProps.Caption = "&Delete"
        kDelete1.SharedProps.Category = "Buttons"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        kNew1.SharedProps.AppearancesSmall.Appearance = Appearance19
        kNew1.SharedProps.Caption = "&New"
        kNew1.SharedProps.Category = "Buttons"
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        kClose1.SharedProps.AppearancesSmall.Appearance = Appearance20
        kClose1.SharedProps.Caption = "&Close"
        kClose1.SharedProps.Category = "Buttons"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        kAutofit.SharedProps.AppearancesSmall.Appearance = Appearance21
        kAutofit.SharedProps.Caption = "Auto Fit"
        kAutofit.SharedProps.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        kAutofit.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        kCreateInvoice1.SharedProps.AppearancesSmall.Appearance = Appearance22
        kCreateInvoice1.SharedProps.Caption = "&Invoice"
        kCreateInvoice1.SharedProps.Category = "Buttons"
        kCreateInvoice1.SharedProps.ToolTipText = "Convert to Invoice"
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        kEmail1.SharedProps.AppearancesSmall.Appearance = Appearance23
        kEmail1.SharedProps.Caption = "E&mail"
        kEmail1.SharedProps.Category = "Buttons"
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        kConvertBudget1.SharedProps.AppearancesSmall.Appearance = Appearance24
        kConvertBudget1.SharedProps.Caption = "Budget"
        kConvertBudget1.SharedProps.Category = "Buttons"
        kConvertBudget1.SharedProps.ToolTipText = "Convert to Budget"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        kSendTo.SharedProps.AppearancesSmall.Appearance = Appearance25
        kSendTo.SharedProps.Caption = "Send To"
        kSendTo.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kCreateInvoice2, kConvertBudget2})
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        kBudget.SharedProps.AppearancesSmall.Appearance = Appearance26
        kBudget.SharedProps.Caption = "Budget"
        kBudget.SharedProps.ToolTipText = "Go to Budget Screen"
        Appearance27.Image = CType(resources.GetObject("Appearance27.Image"), Object)
        kAssign1.SharedProps.AppearancesSmall.Appearance = Appearance27
        kAssign1.SharedProps.Caption = "Assign"
        Appearance28.Image = CType(resources.GetObject("Appearance28.Image"), Object)
        kGridFit1.SharedProps.AppearancesSmall.Appearance = Appearance28
        kGridFit1.SharedProps.Caption = "Layout"
        kGridFit1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutofit1, kBestFit})
        Appearance29.Image = CType(resources.GetObject("Appearance29.Image"), Object)
        kBestFit1.SharedProps.AppearancesSmall.Appearance = Appearance29
        kBestFit1.SharedProps.Caption = "Best Fit"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kPrint1, kDeleteBudget1, kSave1, kDelete1, kNew1, kClose1, kAutofit, kCreateInvoice1, kEmail1, kConvertBudget1, kSendTo, kBudget, kAssign1, kGridFit1, kBestFit1})
        '
        '_frmEstimate_Toolbars_Dock_Area_Left
        '
        Me._frmEstimate_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEstimate_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEstimate_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEstimate_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEstimate_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmEstimate_Toolbars_Dock_Area_Left.Name = "_frmEstimate_Toolbars_Dock_Area_Left"
        Me._frmEstimate_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 391)
        Me._frmEstimate_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmEstimate_Toolbars_Dock_Area_Right
        '
        Me._frmEstimate_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEstimate_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEstimate_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEstimate_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEstimate_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(660, 50)
        Me._frmEstimate_Toolbars_Dock_Area_Right.Name = "_frmEstimate_Toolbars_Dock_Area_Right"
        Me._frmEstimate_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 391)
        Me._frmEstimate_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmEstimate_Toolbars_Dock_Area_Top
        '
        Me._frmEstimate_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEstimate_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEstimate_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmEstimate_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEstimate_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmEstimate_Toolbars_Dock_Area_Top.Name = "_frmEstimate_Toolbars_Dock_Area_Top"
        Me._frmEstimate_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(660, 50)
        Me._frmEstimate_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmEstimate_Toolbars_Dock_Area_Bottom
        '
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 441)
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.Name = "_frmEstimate_Toolbars_Dock_Area_Bottom"
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(660, 0)
        Me._frmEstimate_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem4, Me.MenuItem2, Me.MenuItem13, Me.MenuItem1, Me.MenuItem11, Me.MenuItem14, Me.MenuItem8, Me.MenuItem7})
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Text = "Create Estimate"
        Me.MenuItem17.Visible = False
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "Compute Taxes"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "Create an Invoice from Estimate"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "Change ID"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 5
        Me.MenuItem11.Text = "Change Labels"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 6
        Me.MenuItem14.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "Use Grids"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "Select Multiple Rows in a Grid"
        '
        'frmEstimate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(660, 441)
        Me.MnuBud.SetContextMenuUltra(Me, "UtpBud")
        Me.Controls.Add(Me.frmEstimate_Fill_Panel)
        Me.Controls.Add(Me._frmEstimate_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEstimate_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEstimate_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmEstimate_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(668, 468)
        Me.Name = "frmEstimate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Estimate"
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gridBudgetActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.gridBudgetExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelTop.ResumeLayout(False)
        Me.panelTop.PerformLayout()
        CType(Me.cmbBudgStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBudgetID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmpID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownExpense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dropdownActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MnuBud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmEstimate_Fill_Panel.ResumeLayout(False)
        Me.frmEstimate_Fill_Panel.PerformLayout()
        CType(Me.tabBudget, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBudget.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
