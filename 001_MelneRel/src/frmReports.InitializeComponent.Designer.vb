Partial Class frmReports
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("ReportsPopUp")
        Dim New1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim PopUpReports As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopUpReports")
        Dim New4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Save1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim SaveAs1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save As")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Delete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Browse1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Browse")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Print2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Clear2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Preview1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preview")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopReports As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("PopUpReports")
        Dim New2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("New")
        Dim Save2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim SaveAs2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save As")
        Dim Delete2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Browse2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Browse")
        Dim Print4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Clear4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Clear")
        Dim Preview5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preview")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kSearch As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim kGO As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGO")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kClear As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim kPreview As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPreview")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClear1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClear")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPreview1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPreview")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSearch1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim kGO1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGO")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kExpand As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kExpand", "")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.OleDbDataAdapter1 = New System.Data.OleDb.OleDbDataAdapter
        Me.OleDbDeleteCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbInsertCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbSelectCommand1 = New System.Data.OleDb.OleDbCommand
        Me.OleDbUpdateCommand1 = New System.Data.OleDb.OleDbCommand
        Me.cmbDate1 = New System.Windows.Forms.ComboBox
        Me.cmbDate2 = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbQueryName = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdSaveAs = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.gridFileList = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cmbField6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.opt4o = New System.Windows.Forms.RadioButton
        Me.opt4a = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.opt1o = New System.Windows.Forms.RadioButton
        Me.opt1a = New System.Windows.Forms.RadioButton
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.opt2o = New System.Windows.Forms.RadioButton
        Me.opt2a = New System.Windows.Forms.RadioButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.opt3a = New System.Windows.Forms.RadioButton
        Me.opt3o = New System.Windows.Forms.RadioButton
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.opt5a = New System.Windows.Forms.RadioButton
        Me.opt5o = New System.Windows.Forms.RadioButton
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.opt6a = New System.Windows.Forms.RadioButton
        Me.opt6o = New System.Windows.Forms.RadioButton
        Me.cmbFrom6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFrom5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFrom4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbFrom3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo4 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo6 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo5 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbTo3 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbField1 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkAppend = New System.Windows.Forms.CheckBox
        Me.optQSa = New System.Windows.Forms.RadioButton
        Me.optQSo = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PopReports = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmReports_Fill_Panel = New System.Windows.Forms.Panel
        Me.dateTo2 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateFrom2 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateTo1 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateFrom1 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.llblHowDoI = New System.Windows.Forms.LinkLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtQuery = New System.Windows.Forms.RichTextBox
        Me._frmReports_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReports_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReports_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmReports_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmnuHowDoI = New System.Windows.Forms.ContextMenu
        Me.mnuHowDoI1 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI2 = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.ContextMenu
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.mnuRedo = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbQueryName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.cmbFrom6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmReports_Fill_Panel.SuspendLayout()
        CType(Me.dateTo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateFrom2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateTo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dateFrom1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Query", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("QueryID", "QueryID"), New System.Data.Common.DataColumnMapping("QueryName", "QueryName"), New System.Data.Common.DataColumnMapping("QueryString", "QueryString"), New System.Data.Common.DataColumnMapping("QueryAppend", "QueryAppend"), New System.Data.Common.DataColumnMapping("Q1On", "Q1On"), New System.Data.Common.DataColumnMapping("Q1And", "Q1And"), New System.Data.Common.DataColumnMapping("Q1Field", "Q1Field"), New System.Data.Common.DataColumnMapping("Q1From", "Q1From"), New System.Data.Common.DataColumnMapping("Q1To", "Q1To"), New System.Data.Common.DataColumnMapping("Q2On", "Q2On"), New System.Data.Common.DataColumnMapping("Q2And", "Q2And"), New System.Data.Common.DataColumnMapping("Q2Field", "Q2Field"), New System.Data.Common.DataColumnMapping("Q2From", "Q2From"), New System.Data.Common.DataColumnMapping("Q2To", "Q2To"), New System.Data.Common.DataColumnMapping("Q3On", "Q3On"), New System.Data.Common.DataColumnMapping("Q4On", "Q4On"), New System.Data.Common.DataColumnMapping("Q5On", "Q5On"), New System.Data.Common.DataColumnMapping("Q6On", "Q6On"), New System.Data.Common.DataColumnMapping("Q3And", "Q3And"), New System.Data.Common.DataColumnMapping("Q4And", "Q4And"), New System.Data.Common.DataColumnMapping("Q5And", "Q5And"), New System.Data.Common.DataColumnMapping("Q6And", "Q6And"), New System.Data.Common.DataColumnMapping("Q3Field", "Q3Field"), New System.Data.Common.DataColumnMapping("Q4Field", "Q4Field"), New System.Data.Common.DataColumnMapping("Q5Field", "Q5Field"), New System.Data.Common.DataColumnMapping("Q6Field", "Q6Field"), New System.Data.Common.DataColumnMapping("Q3From", "Q3From"), New System.Data.Common.DataColumnMapping("Q4From", "Q4From"), New System.Data.Common.DataColumnMapping("Q5From", "Q5From"), New System.Data.Common.DataColumnMapping("Q6From", "Q6From"), New System.Data.Common.DataColumnMapping("Q3To", "Q3To"), New System.Data.Common.DataColumnMapping("Q4To", "Q4To"), New System.Data.Common.DataColumnMapping("Q5To", "Q5To"), New System.Data.Common.DataColumnMapping("Q6To", "Q6To"), New System.Data.Common.DataColumnMapping("QueryReport", "QueryReport"), New System.Data.Common.DataColumnMapping("QSAnd", "QSAnd"), New System.Data.Common.DataColumnMapping("QSon", "QSon"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("Q1DateRage", "Q1DateRange"), New System.Data.Common.DataColumnMapping("Q2DateRage", "Q2DateRange")})})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM Query WHERE (QueryID = ?)"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_QueryID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = resources.GetString("OleDbInsertCommand1.CommandText")
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("Q1And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q1And"), New System.Data.OleDb.OleDbParameter("Q1Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1Field"), New System.Data.OleDb.OleDbParameter("Q1From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1From"), New System.Data.OleDb.OleDbParameter("Q1On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q1On"), New System.Data.OleDb.OleDbParameter("Q1To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1To"), New System.Data.OleDb.OleDbParameter("Q2And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q2And"), New System.Data.OleDb.OleDbParameter("Q2Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2Field"), New System.Data.OleDb.OleDbParameter("Q2From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2From"), New System.Data.OleDb.OleDbParameter("Q2On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q2On"), New System.Data.OleDb.OleDbParameter("Q2To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2To"), New System.Data.OleDb.OleDbParameter("Q3And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q3And"), New System.Data.OleDb.OleDbParameter("Q3Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3Field"), New System.Data.OleDb.OleDbParameter("Q3From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3From"), New System.Data.OleDb.OleDbParameter("Q3On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q3On"), New System.Data.OleDb.OleDbParameter("Q3To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3To"), New System.Data.OleDb.OleDbParameter("Q4And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q4And"), New System.Data.OleDb.OleDbParameter("Q4Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4Field"), New System.Data.OleDb.OleDbParameter("Q4From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4From"), New System.Data.OleDb.OleDbParameter("Q4On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q4On"), New System.Data.OleDb.OleDbParameter("Q4To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4To"), New System.Data.OleDb.OleDbParameter("Q5And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q5And"), New System.Data.OleDb.OleDbParameter("Q5Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5Field"), New System.Data.OleDb.OleDbParameter("Q5From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5From"), New System.Data.OleDb.OleDbParameter("Q5On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q5On"), New System.Data.OleDb.OleDbParameter("Q5To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5To"), New System.Data.OleDb.OleDbParameter("Q6And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q6And"), New System.Data.OleDb.OleDbParameter("Q6Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6Field"), New System.Data.OleDb.OleDbParameter("Q6From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6From"), New System.Data.OleDb.OleDbParameter("Q6On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q6On"), New System.Data.OleDb.OleDbParameter("Q6To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6To"), New System.Data.OleDb.OleDbParameter("QSAnd", System.Data.OleDb.OleDbType.SmallInt, 2, "QSAnd"), New System.Data.OleDb.OleDbParameter("QSon", System.Data.OleDb.OleDbType.SmallInt, 2, "QSon"), New System.Data.OleDb.OleDbParameter("QueryAppend", System.Data.OleDb.OleDbType.SmallInt, 2, "QueryAppend"), New System.Data.OleDb.OleDbParameter("QueryID", System.Data.OleDb.OleDbType.Guid, 0, "QueryID"), New System.Data.OleDb.OleDbParameter("QueryName", System.Data.OleDb.OleDbType.VarWChar, 50, "QueryName"), New System.Data.OleDb.OleDbParameter("QueryReport", System.Data.OleDb.OleDbType.VarWChar, 100, "QueryReport"), New System.Data.OleDb.OleDbParameter("QueryString", System.Data.OleDb.OleDbType.VarWChar, 0, "QueryString"), New System.Data.OleDb.OleDbParameter("Q1DateRange", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1DateRange"), New System.Data.OleDb.OleDbParameter("Q2DateRange", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2DateRange")})
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = resources.GetString("OleDbSelectCommand1.CommandText")
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("Q1And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q1And"), New System.Data.OleDb.OleDbParameter("Q1Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1Field"), New System.Data.OleDb.OleDbParameter("Q1From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1From"), New System.Data.OleDb.OleDbParameter("Q1On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q1On"), New System.Data.OleDb.OleDbParameter("Q1To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1To"), New System.Data.OleDb.OleDbParameter("Q2And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q2And"), New System.Data.OleDb.OleDbParameter("Q2Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2Field"), New System.Data.OleDb.OleDbParameter("Q2From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2From"), New System.Data.OleDb.OleDbParameter("Q2On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q2On"), New System.Data.OleDb.OleDbParameter("Q2To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2To"), New System.Data.OleDb.OleDbParameter("Q3And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q3And"), New System.Data.OleDb.OleDbParameter("Q3Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3Field"), New System.Data.OleDb.OleDbParameter("Q3From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3From"), New System.Data.OleDb.OleDbParameter("Q3On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q3On"), New System.Data.OleDb.OleDbParameter("Q3To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q3To"), New System.Data.OleDb.OleDbParameter("Q4And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q4And"), New System.Data.OleDb.OleDbParameter("Q4Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4Field"), New System.Data.OleDb.OleDbParameter("Q4From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4From"), New System.Data.OleDb.OleDbParameter("Q4On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q4On"), New System.Data.OleDb.OleDbParameter("Q4To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q4To"), New System.Data.OleDb.OleDbParameter("Q5And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q5And"), New System.Data.OleDb.OleDbParameter("Q5Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5Field"), New System.Data.OleDb.OleDbParameter("Q5From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5From"), New System.Data.OleDb.OleDbParameter("Q5On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q5On"), New System.Data.OleDb.OleDbParameter("Q5To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q5To"), New System.Data.OleDb.OleDbParameter("Q6And", System.Data.OleDb.OleDbType.SmallInt, 2, "Q6And"), New System.Data.OleDb.OleDbParameter("Q6Field", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6Field"), New System.Data.OleDb.OleDbParameter("Q6From", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6From"), New System.Data.OleDb.OleDbParameter("Q6On", System.Data.OleDb.OleDbType.SmallInt, 2, "Q6On"), New System.Data.OleDb.OleDbParameter("Q6To", System.Data.OleDb.OleDbType.VarWChar, 50, "Q6To"), New System.Data.OleDb.OleDbParameter("QSAnd", System.Data.OleDb.OleDbType.SmallInt, 2, "QSAnd"), New System.Data.OleDb.OleDbParameter("QSon", System.Data.OleDb.OleDbType.SmallInt, 2, "QSon"), New System.Data.OleDb.OleDbParameter("QueryAppend", System.Data.OleDb.OleDbType.SmallInt, 2, "QueryAppend"), New System.Data.OleDb.OleDbParameter("QueryID", System.Data.OleDb.OleDbType.Guid, 0, "QueryID"), New System.Data.OleDb.OleDbParameter("QueryName", System.Data.OleDb.OleDbType.VarWChar, 50, "QueryName"), New System.Data.OleDb.OleDbParameter("QueryReport", System.Data.OleDb.OleDbType.VarWChar, 100, "QueryReport"), New System.Data.OleDb.OleDbParameter("QueryString", System.Data.OleDb.OleDbType.VarWChar, 0, "QueryString"), New System.Data.OleDb.OleDbParameter("Q1DateRange", System.Data.OleDb.OleDbType.VarWChar, 50, "Q1DateRange"), New System.Data.OleDb.OleDbParameter("Q2DateRange", System.Data.OleDb.OleDbType.VarWChar, 50, "Q2DateRange"), New System.Data.OleDb.OleDbParameter("Original_QueryID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "QueryID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmbDate1
        '
        Me.cmbDate1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDate1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDate1.ItemHeight = 13
        Me.cmbDate1.Location = New System.Drawing.Point(461, 72)
        Me.cmbDate1.MaxDropDownItems = 12
        Me.cmbDate1.Name = "cmbDate1"
        Me.cmbDate1.Size = New System.Drawing.Size(137, 21)
        Me.cmbDate1.TabIndex = 2
        '
        'cmbDate2
        '
        Me.cmbDate2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDate2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDate2.ItemHeight = 13
        Me.cmbDate2.Location = New System.Drawing.Point(461, 100)
        Me.cmbDate2.MaxDropDownItems = 12
        Me.cmbDate2.Name = "cmbDate2"
        Me.cmbDate2.Size = New System.Drawing.Size(137, 21)
        Me.cmbDate2.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbQueryName)
        Me.GroupBox1.Controls.Add(Me.cmdNew)
        Me.GroupBox1.Controls.Add(Me.cmdSave)
        Me.GroupBox1.Controls.Add(Me.cmdSaveAs)
        Me.GroupBox1.Controls.Add(Me.cmdDelete)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 302)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(213, 100)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Memorized Reports: "
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Load:"
        '
        'cmbQueryName
        '
        Me.cmbQueryName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbQueryName.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbQueryName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbQueryName.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbQueryName.Location = New System.Drawing.Point(44, 18)
        Me.cmbQueryName.Name = "cmbQueryName"
        Me.cmbQueryName.Size = New System.Drawing.Size(158, 20)
        Me.cmbQueryName.TabIndex = 0
        Me.cmbQueryName.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNew.Location = New System.Drawing.Point(125, 42)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(76, 24)
        Me.cmdNew.TabIndex = 2
        Me.cmdNew.Text = "     New"
        Me.ToolTip1.SetToolTip(Me.cmdNew, "New Memorized Report")
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(44, 42)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(76, 24)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "      Save"
        Me.ToolTip1.SetToolTip(Me.cmdSave, "Save Memorized Report")
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAs.Enabled = False
        Me.cmdSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveAs.Image = CType(resources.GetObject("cmdSaveAs.Image"), System.Drawing.Image)
        Me.cmdSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveAs.Location = New System.Drawing.Point(125, 70)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(76, 24)
        Me.cmdSaveAs.TabIndex = 4
        Me.cmdSaveAs.Text = "Save As"
        Me.cmdSaveAs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdSaveAs, "Save Memorized Report as..")
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(44, 70)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(76, 24)
        Me.cmdDelete.TabIndex = 5
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Delete Memorized Report")
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdBrowse.Location = New System.Drawing.Point(138, 277)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(77, 24)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdBrowse, "Load Reports from a different Folder..")
        '
        'gridFileList
        '
        Me.gridFileList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridFileList.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridFileList.Location = New System.Drawing.Point(4, 4)
        Me.gridFileList.Name = "gridFileList"
        Me.gridFileList.Size = New System.Drawing.Size(215, 269)
        Me.gridFileList.TabIndex = 0
        Me.gridFileList.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'cmbField6
        '
        Me.cmbField6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbField6.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbField6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField6.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField6.Location = New System.Drawing.Point(319, 262)
        Me.cmbField6.Name = "cmbField6"
        Me.cmbField6.Size = New System.Drawing.Size(162, 20)
        Me.cmbField6.TabIndex = 23
        Me.cmbField6.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbField5
        '
        Me.cmbField5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbField5.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbField5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField5.Location = New System.Drawing.Point(319, 234)
        Me.cmbField5.Name = "cmbField5"
        Me.cmbField5.Size = New System.Drawing.Size(162, 20)
        Me.cmbField5.TabIndex = 19
        Me.cmbField5.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbField4
        '
        Me.cmbField4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbField4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbField4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField4.Location = New System.Drawing.Point(319, 206)
        Me.cmbField4.Name = "cmbField4"
        Me.cmbField4.Size = New System.Drawing.Size(162, 20)
        Me.cmbField4.TabIndex = 15
        Me.cmbField4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbField3
        '
        Me.cmbField3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbField3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbField3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField3.Location = New System.Drawing.Point(319, 178)
        Me.cmbField3.Name = "cmbField3"
        Me.cmbField3.Size = New System.Drawing.Size(162, 20)
        Me.cmbField3.TabIndex = 11
        Me.cmbField3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbField2
        '
        Me.cmbField2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbField2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField2.Location = New System.Drawing.Point(319, 100)
        Me.cmbField2.MaxDropDownItems = 12
        Me.cmbField2.Name = "cmbField2"
        Me.cmbField2.Size = New System.Drawing.Size(136, 22)
        Me.cmbField2.TabIndex = 6
        Me.cmbField2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.opt4o)
        Me.Panel4.Controls.Add(Me.opt4a)
        Me.Panel4.Location = New System.Drawing.Point(257, 204)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(56, 20)
        Me.Panel4.TabIndex = 20
        '
        'opt4o
        '
        Me.opt4o.Location = New System.Drawing.Point(38, 3)
        Me.opt4o.Name = "opt4o"
        Me.opt4o.Size = New System.Drawing.Size(15, 14)
        Me.opt4o.TabIndex = 1
        '
        'opt4a
        '
        Me.opt4a.Checked = True
        Me.opt4a.Location = New System.Drawing.Point(8, 3)
        Me.opt4a.Name = "opt4a"
        Me.opt4a.Size = New System.Drawing.Size(14, 14)
        Me.opt4a.TabIndex = 0
        Me.opt4a.TabStop = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.opt1o)
        Me.Panel1.Controls.Add(Me.opt1a)
        Me.Panel1.Location = New System.Drawing.Point(257, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(56, 20)
        Me.Panel1.TabIndex = 3
        '
        'opt1o
        '
        Me.opt1o.Location = New System.Drawing.Point(37, 3)
        Me.opt1o.Name = "opt1o"
        Me.opt1o.Size = New System.Drawing.Size(15, 14)
        Me.opt1o.TabIndex = 1
        '
        'opt1a
        '
        Me.opt1a.Checked = True
        Me.opt1a.Location = New System.Drawing.Point(8, 3)
        Me.opt1a.Name = "opt1a"
        Me.opt1a.Size = New System.Drawing.Size(14, 14)
        Me.opt1a.TabIndex = 0
        Me.opt1a.TabStop = True
        '
        'chk1
        '
        Me.chk1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk1.Location = New System.Drawing.Point(241, 75)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(14, 14)
        Me.chk1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(289, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(481, 2)
        Me.Label3.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(224, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Date Filters:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(289, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(483, 2)
        Me.Label6.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label5.Location = New System.Drawing.Point(224, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Other Filters:"
        '
        'chk3
        '
        Me.chk3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk3.Location = New System.Drawing.Point(241, 180)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(14, 14)
        Me.chk3.TabIndex = 10
        '
        'chk4
        '
        Me.chk4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk4.Location = New System.Drawing.Point(241, 208)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(14, 14)
        Me.chk4.TabIndex = 14
        '
        'chk5
        '
        Me.chk5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk5.Location = New System.Drawing.Point(241, 237)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(14, 14)
        Me.chk5.TabIndex = 18
        '
        'chk6
        '
        Me.chk6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk6.Location = New System.Drawing.Point(241, 266)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(14, 14)
        Me.chk6.TabIndex = 22
        '
        'chk2
        '
        Me.chk2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk2.Location = New System.Drawing.Point(241, 101)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(14, 14)
        Me.chk2.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.opt2o)
        Me.Panel2.Controls.Add(Me.opt2a)
        Me.Panel2.Location = New System.Drawing.Point(257, 98)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(58, 20)
        Me.Panel2.TabIndex = 8
        '
        'opt2o
        '
        Me.opt2o.Location = New System.Drawing.Point(37, 3)
        Me.opt2o.Name = "opt2o"
        Me.opt2o.Size = New System.Drawing.Size(15, 14)
        Me.opt2o.TabIndex = 1
        '
        'opt2a
        '
        Me.opt2a.Checked = True
        Me.opt2a.Location = New System.Drawing.Point(8, 3)
        Me.opt2a.Name = "opt2a"
        Me.opt2a.Size = New System.Drawing.Size(14, 14)
        Me.opt2a.TabIndex = 0
        Me.opt2a.TabStop = True
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.opt3a)
        Me.Panel3.Controls.Add(Me.opt3o)
        Me.Panel3.Location = New System.Drawing.Point(257, 176)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(56, 20)
        Me.Panel3.TabIndex = 13
        '
        'opt3a
        '
        Me.opt3a.Checked = True
        Me.opt3a.Location = New System.Drawing.Point(8, 4)
        Me.opt3a.Name = "opt3a"
        Me.opt3a.Size = New System.Drawing.Size(14, 14)
        Me.opt3a.TabIndex = 0
        Me.opt3a.TabStop = True
        '
        'opt3o
        '
        Me.opt3o.Location = New System.Drawing.Point(37, 4)
        Me.opt3o.Name = "opt3o"
        Me.opt3o.Size = New System.Drawing.Size(15, 14)
        Me.opt3o.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.opt5a)
        Me.Panel5.Controls.Add(Me.opt5o)
        Me.Panel5.Location = New System.Drawing.Point(257, 234)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(56, 20)
        Me.Panel5.TabIndex = 23
        '
        'opt5a
        '
        Me.opt5a.Checked = True
        Me.opt5a.Location = New System.Drawing.Point(8, 4)
        Me.opt5a.Name = "opt5a"
        Me.opt5a.Size = New System.Drawing.Size(14, 14)
        Me.opt5a.TabIndex = 0
        Me.opt5a.TabStop = True
        '
        'opt5o
        '
        Me.opt5o.Location = New System.Drawing.Point(38, 4)
        Me.opt5o.Name = "opt5o"
        Me.opt5o.Size = New System.Drawing.Size(15, 14)
        Me.opt5o.TabIndex = 1
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.Controls.Add(Me.opt6a)
        Me.Panel6.Controls.Add(Me.opt6o)
        Me.Panel6.Location = New System.Drawing.Point(257, 262)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(56, 20)
        Me.Panel6.TabIndex = 28
        '
        'opt6a
        '
        Me.opt6a.Checked = True
        Me.opt6a.Location = New System.Drawing.Point(8, 3)
        Me.opt6a.Name = "opt6a"
        Me.opt6a.Size = New System.Drawing.Size(14, 14)
        Me.opt6a.TabIndex = 0
        Me.opt6a.TabStop = True
        '
        'opt6o
        '
        Me.opt6o.Location = New System.Drawing.Point(37, 3)
        Me.opt6o.Name = "opt6o"
        Me.opt6o.Size = New System.Drawing.Size(15, 15)
        Me.opt6o.TabIndex = 1
        '
        'cmbFrom6
        '
        Me.cmbFrom6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFrom6.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFrom6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom6.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFrom6.Enabled = False
        Me.cmbFrom6.Location = New System.Drawing.Point(489, 262)
        Me.cmbFrom6.Name = "cmbFrom6"
        Me.cmbFrom6.Size = New System.Drawing.Size(136, 20)
        Me.cmbFrom6.TabIndex = 24
        Me.cmbFrom6.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbFrom5
        '
        Me.cmbFrom5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFrom5.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFrom5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFrom5.Enabled = False
        Me.cmbFrom5.Location = New System.Drawing.Point(489, 234)
        Me.cmbFrom5.Name = "cmbFrom5"
        Me.cmbFrom5.Size = New System.Drawing.Size(136, 20)
        Me.cmbFrom5.TabIndex = 20
        Me.cmbFrom5.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbFrom4
        '
        Me.cmbFrom4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFrom4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFrom4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFrom4.Enabled = False
        Me.cmbFrom4.Location = New System.Drawing.Point(489, 206)
        Me.cmbFrom4.Name = "cmbFrom4"
        Me.cmbFrom4.Size = New System.Drawing.Size(136, 20)
        Me.cmbFrom4.TabIndex = 16
        Me.cmbFrom4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbFrom3
        '
        Me.cmbFrom3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFrom3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFrom3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFrom3.Enabled = False
        Me.cmbFrom3.Location = New System.Drawing.Point(489, 178)
        Me.cmbFrom3.Name = "cmbFrom3"
        Me.cmbFrom3.Size = New System.Drawing.Size(136, 20)
        Me.cmbFrom3.TabIndex = 12
        Me.cmbFrom3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbTo4
        '
        Me.cmbTo4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTo4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTo4.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo4.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTo4.Enabled = False
        Me.cmbTo4.Location = New System.Drawing.Point(636, 206)
        Me.cmbTo4.Name = "cmbTo4"
        Me.cmbTo4.Size = New System.Drawing.Size(136, 20)
        Me.cmbTo4.TabIndex = 17
        Me.cmbTo4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbTo6
        '
        Me.cmbTo6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTo6.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTo6.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo6.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTo6.Enabled = False
        Me.cmbTo6.Location = New System.Drawing.Point(636, 262)
        Me.cmbTo6.Name = "cmbTo6"
        Me.cmbTo6.Size = New System.Drawing.Size(136, 20)
        Me.cmbTo6.TabIndex = 25
        Me.cmbTo6.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbTo5
        '
        Me.cmbTo5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTo5.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTo5.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo5.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTo5.Enabled = False
        Me.cmbTo5.Location = New System.Drawing.Point(636, 234)
        Me.cmbTo5.Name = "cmbTo5"
        Me.cmbTo5.Size = New System.Drawing.Size(136, 20)
        Me.cmbTo5.TabIndex = 21
        Me.cmbTo5.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbTo3
        '
        Me.cmbTo3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbTo3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTo3.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo3.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTo3.Enabled = False
        Me.cmbTo3.Location = New System.Drawing.Point(636, 178)
        Me.cmbTo3.Name = "cmbTo3"
        Me.cmbTo3.Size = New System.Drawing.Size(136, 20)
        Me.cmbTo3.TabIndex = 13
        Me.cmbTo3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbField1
        '
        Me.cmbField1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbField1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbField1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbField1.Location = New System.Drawing.Point(319, 72)
        Me.cmbField1.MaxDropDownItems = 12
        Me.cmbField1.Name = "cmbField1"
        Me.cmbField1.Size = New System.Drawing.Size(136, 22)
        Me.cmbField1.TabIndex = 1
        Me.cmbField1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkAppend
        '
        Me.chkAppend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAppend.Checked = True
        Me.chkAppend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAppend.Location = New System.Drawing.Point(397, 79)
        Me.chkAppend.Name = "chkAppend"
        Me.chkAppend.Size = New System.Drawing.Size(144, 18)
        Me.chkAppend.TabIndex = 29
        Me.chkAppend.Text = "Append to (E) Query"
        Me.ToolTip1.SetToolTip(Me.chkAppend, "Add the Query Filter to Existing Filters")
        '
        'optQSa
        '
        Me.optQSa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optQSa.Checked = True
        Me.optQSa.Location = New System.Drawing.Point(83, 79)
        Me.optQSa.Name = "optQSa"
        Me.optQSa.Size = New System.Drawing.Size(56, 18)
        Me.optQSa.TabIndex = 27
        Me.optQSa.TabStop = True
        Me.optQSa.Text = "AND"
        '
        'optQSo
        '
        Me.optQSo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optQSo.Location = New System.Drawing.Point(141, 79)
        Me.optQSo.Name = "optQSo"
        Me.optQSo.Size = New System.Drawing.Size(44, 18)
        Me.optQSo.TabIndex = 28
        Me.optQSo.Text = "OR"
        '
        'PopReports
        '
        Me.PopReports.DesignerFlags = 1
        Me.PopReports.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New1, PopUpReports})
        UltraToolbar1.Text = "ReportsPopUp"
        UltraToolbar1.Visible = False
        Me.PopReports.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        New4.SharedProps.AppearancesSmall.Appearance = Appearance1
        New4.SharedProps.Caption = "&New"
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        Save1.SharedProps.AppearancesSmall.Appearance = Appearance2
        Save1.SharedProps.Caption = "&Save"
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        SaveAs1.SharedProps.AppearancesSmall.Appearance = Appearance3
        SaveAs1.SharedProps.Caption = "Save &As"
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        Delete1.SharedProps.AppearancesSmall.Appearance = Appearance4
        Delete1.SharedProps.Caption = "&Delete"
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        Browse1.SharedProps.AppearancesSmall.Appearance = Appearance5
        Browse1.SharedProps.Caption = "&Browse"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        Print2.SharedProps.AppearancesSmall.Appearance = Appearance6
        Print2.SharedProps.Caption = "&Print"
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        Clear2.SharedProps.AppearancesSmall.Appearance = Appearance7
        Clear2.SharedProps.Caption = "&Clear"
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        Preview1.SharedProps.AppearancesSmall.Appearance = Appearance8
        Preview1.SharedProps.Caption = "Pre&view"
        PopReports.SharedProps.Caption = "PopUpReports"
        PopReports.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New2, Save2, SaveAs2, Delete2, Browse2, Print4, Clear4, Preview5})
        Me.PopReports.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {New4, Save1, SaveAs1, Delete1, Browse1, Print2, Clear2, Preview1, PopReports})
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(948, 32)
        kSearch.InstanceProps.Width = 181
        kHelp.InstanceProps.IsFirstInGroup = True
        kClear.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kSearch, kGO, kHelp, kPrint, kClear, kPreview, kClose})
        UltraToolbar2.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar2.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.LeftOfImage
        UltraToolbar2.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar2.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        kHelp1.SharedProps.AppearancesSmall.Appearance = Appearance15
        kHelp1.SharedProps.Caption = "&Help"
        kHelp1.SharedProps.Category = "Buttons"
        kHelp1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        kPrint1.SharedProps.AppearancesSmall.Appearance = Appearance16
        kPrint1.SharedProps.Caption = "&Print"
        kPrint1.SharedProps.Category = "Buttons"
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        kClear1.SharedProps.AppearancesSmall.Appearance = Appearance17
        kClear1.SharedProps.Caption = "C&lear"
        kClear1.SharedProps.Category = "Buttons"
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        kPreview1.SharedProps.AppearancesSmall.Appearance = Appearance18
        kPreview1.SharedProps.Caption = "Pre&view"
        kPreview1.SharedProps.Category = "Buttons"
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        kClose1.SharedProps.AppearancesSmall.Appearance = Appearance19
        kClose1.SharedProps.Caption = "&Close"
        kClose1.SharedProps.Category = "Buttons"
        kSearch1.SharedProps.Category = "Search"
        kSearch1.Text = "Search"
        Appearance20.Image = resources.GetObject("Appearance20.Image")
        kGO1.SharedProps.AppearancesSmall.Appearance = Appearance20
        kGO1.SharedProps.ToolTipText = "Find"
        Appearance21.Image = resources.GetObject("Appearance21.Image")
        kExpand.SharedProps.AppearancesSmall.Appearance = Appearance21
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kPrint1, kClear1, kPreview1, kClose1, kSearch1, kGO1, kExpand})
        '
        'frmReports_Fill_Panel
        '
        Me.frmReports_Fill_Panel.Controls.Add(Me.dateTo2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.dateFrom2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.dateTo1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.dateFrom1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmReports_Fill_Panel.Controls.Add(Me.UltraLabel2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.UltraLabel1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.GroupBox2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.gridFileList)
        Me.frmReports_Fill_Panel.Controls.Add(Me.GroupBox1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmdBrowse)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Label2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Label3)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.chk1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbDate1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbDate2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbField1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbField2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.chk2)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Label5)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Label6)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbField4)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbField3)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbTo3)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Panel4)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbTo6)
        Me.frmReports_Fill_Panel.Controls.Add(Me.chk3)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbTo4)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbFrom3)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbFrom4)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbFrom5)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbFrom6)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Panel6)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Panel5)
        Me.frmReports_Fill_Panel.Controls.Add(Me.Panel3)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbTo5)
        Me.frmReports_Fill_Panel.Controls.Add(Me.chk6)
        Me.frmReports_Fill_Panel.Controls.Add(Me.chk5)
        Me.frmReports_Fill_Panel.Controls.Add(Me.chk4)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbField6)
        Me.frmReports_Fill_Panel.Controls.Add(Me.cmbField5)
        Me.frmReports_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmReports_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmReports_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmReports_Fill_Panel.Name = "frmReports_Fill_Panel"
        Me.frmReports_Fill_Panel.Size = New System.Drawing.Size(782, 408)
        Me.frmReports_Fill_Panel.TabIndex = 0
        '
        'dateTo2
        '
        Me.dateTo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance22.BackColor = System.Drawing.Color.White
        Appearance22.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.dateTo2.Appearance = Appearance22
        Me.dateTo2.BackColor = System.Drawing.Color.White
        Me.dateTo2.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.dateTo2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateTo2.Location = New System.Drawing.Point(690, 100)
        Me.dateTo2.Name = "dateTo2"
        Me.dateTo2.Size = New System.Drawing.Size(82, 21)
        Me.dateTo2.TabIndex = 9
        Me.dateTo2.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'dateFrom2
        '
        Me.dateFrom2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.dateFrom2.Appearance = Appearance9
        Me.dateFrom2.BackColor = System.Drawing.Color.White
        Me.dateFrom2.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.dateFrom2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateFrom2.Location = New System.Drawing.Point(602, 100)
        Me.dateFrom2.Name = "dateFrom2"
        Me.dateFrom2.Size = New System.Drawing.Size(82, 21)
        Me.dateFrom2.TabIndex = 8
        Me.dateFrom2.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'dateTo1
        '
        Me.dateTo1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance10.BackColor = System.Drawing.Color.White
        Appearance10.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.dateTo1.Appearance = Appearance10
        Me.dateTo1.BackColor = System.Drawing.Color.White
        Me.dateTo1.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.dateTo1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateTo1.Location = New System.Drawing.Point(690, 72)
        Me.dateTo1.Name = "dateTo1"
        Me.dateTo1.Size = New System.Drawing.Size(82, 21)
        Me.dateTo1.TabIndex = 4
        Me.dateTo1.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'dateFrom1
        '
        Me.dateFrom1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance11.BackColor = System.Drawing.Color.White
        Appearance11.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.dateFrom1.Appearance = Appearance11
        Me.dateFrom1.BackColor = System.Drawing.Color.White
        Me.dateFrom1.DateTime = New Date(2005, 1, 12, 0, 0, 0, 0)
        Me.dateFrom1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.dateFrom1.Location = New System.Drawing.Point(602, 72)
        Me.dateFrom1.Name = "dateFrom1"
        Me.dateFrom1.Size = New System.Drawing.Size(82, 21)
        Me.dateFrom1.TabIndex = 3
        Me.dateFrom1.Value = New Date(2005, 1, 12, 0, 0, 0, 0)
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(695, 7)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(82, 16)
        Me.llblHowDoI.TabIndex = 51
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How Do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance12.BackColor = System.Drawing.Color.AliceBlue
        Appearance12.BackColor2 = System.Drawing.SystemColors.ControlLightLight
        Appearance12.BackHatchStyle = Infragistics.Win.BackHatchStyle.None
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance12
        Me.UltraLabel2.Location = New System.Drawing.Point(254, 150)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(520, 20)
        Me.UltraLabel2.TabIndex = 50
        Me.UltraLabel2.Text = " AND   OR                  Field:                                                  From:                                       To:"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance14.BackColor = System.Drawing.Color.AliceBlue
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlLightLight
        Appearance14.BackHatchStyle = Infragistics.Win.BackHatchStyle.None
        Appearance14.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance14
        Me.UltraLabel1.Location = New System.Drawing.Point(254, 46)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(520, 20)
        Me.UltraLabel1.TabIndex = 49
        Me.UltraLabel1.Text = " AND   OR             Field:                                                                                From:                      To:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtQuery)
        Me.GroupBox2.Controls.Add(Me.optQSa)
        Me.GroupBox2.Controls.Add(Me.chkAppend)
        Me.GroupBox2.Controls.Add(Me.optQSo)
        Me.GroupBox2.Location = New System.Drawing.Point(225, 300)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(551, 103)
        Me.GroupBox2.TabIndex = 48
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Custom Query String: "
        '
        'txtQuery
        '
        Me.txtQuery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuery.Location = New System.Drawing.Point(53, 20)
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.Size = New System.Drawing.Size(492, 55)
        Me.txtQuery.TabIndex = 30
        Me.txtQuery.Text = ""
        '
        '_frmReports_Toolbars_Dock_Area_Left
        '
        Me._frmReports_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmReports_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmReports_Toolbars_Dock_Area_Left.Name = "_frmReports_Toolbars_Dock_Area_Left"
        Me._frmReports_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 408)
        Me._frmReports_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmReports_Toolbars_Dock_Area_Right
        '
        Me._frmReports_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmReports_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(782, 50)
        Me._frmReports_Toolbars_Dock_Area_Right.Name = "_frmReports_Toolbars_Dock_Area_Right"
        Me._frmReports_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 408)
        Me._frmReports_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmReports_Toolbars_Dock_Area_Top
        '
        Me._frmReports_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmReports_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmReports_Toolbars_Dock_Area_Top.Name = "_frmReports_Toolbars_Dock_Area_Top"
        Me._frmReports_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(782, 50)
        Me._frmReports_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmReports_Toolbars_Dock_Area_Bottom
        '
        Me._frmReports_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmReports_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmReports_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmReports_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmReports_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 458)
        Me._frmReports_Toolbars_Dock_Area_Bottom.Name = "_frmReports_Toolbars_Dock_Area_Bottom"
        Me._frmReports_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(782, 0)
        Me._frmReports_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI1, Me.mnuHowDoI2})
        '
        'mnuHowDoI1
        '
        Me.mnuHowDoI1.Index = 0
        Me.mnuHowDoI1.Text = "Use Calendars"
        '
        'mnuHowDoI2
        '
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "Apply Report Filters"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.mnuRedo, Me.MenuItem4, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.MenuItem1, Me.mnuSelectAll})
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "&Undo"
        '
        'mnuRedo
        '
        Me.mnuRedo.Index = 1
        Me.mnuRedo.Text = "&Redo"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 3
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 4
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 5
        Me.mnuPaste.Text = "&Paste"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select &All"
        '
        'frmReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(782, 458)
        Me.PopReports.SetContextMenuUltra(Me, "PopUpReports")
        Me.Controls.Add(Me.frmReports_Fill_Panel)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmReports_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(790, 492)
        Me.Name = "frmReports"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Reports"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.cmbQueryName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFileList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.cmbFrom6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmReports_Fill_Panel.ResumeLayout(False)
        Me.frmReports_Fill_Panel.PerformLayout()
        CType(Me.dateTo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateFrom2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateTo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dateFrom1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
