Partial Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim popUpTC As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpTC")
        Dim popUpTimeCard As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTimeCard")
        Dim popUpTimeCard1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTimeCard")
        Dim Refresh1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim Assign1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Assign")
        Dim AssignAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Assign All")
        Dim Remove1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove")
        Dim RemoveAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove All")
        Dim CopyfromBudget1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy from Budget")
        Dim Print1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Assign As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Assign")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmprojectCtrl))
        Dim AssignAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Assign All")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Remove As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim RemoveAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Remove All")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim CopyfromBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy from Budget")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Print As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Refresh2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Layout As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Layout")
        Dim kClone As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kBudget As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBudget")
        Dim kSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim kCancel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim kDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim kNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClone1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kBudget1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBudget")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kDelete1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kSave1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kNew1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kCancel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Layout1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Layout")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim kAutofit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnlUnAssigned = New System.Windows.Forms.Panel
        Me.gridUnAssigned = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.cmbClassification = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlAssigned = New System.Windows.Forms.Panel
        Me.gridAssigned = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdRemoveAll = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdAddAll = New System.Windows.Forms.Button
        Me.radExpense = New System.Windows.Forms.RadioButton
        Me.radEmployee = New System.Windows.Forms.RadioButton
        Me.radActivity = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cmbIDTb2ForGrid = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmployeeIDTb2ForGrid = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProjectIDTb2ForGrid = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.grdEmployeeProjectData = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCtrlUnitsTb2 = New System.Windows.Forms.TextBox
        Me.txtCtrlHrsTb2 = New System.Windows.Forms.TextBox
        Me.lblTab2ExpenseID = New System.Windows.Forms.Label
        Me.cmbExpenseIDTb2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblTab2ActivityID = New System.Windows.Forms.Label
        Me.cmbActivityIDTb2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblTab2EmployeeID = New System.Windows.Forms.Label
        Me.cmbEmployeeIDTb2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblTab2ProjectID = New System.Windows.Forms.Label
        Me.cmbProjectIDTb2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.llblHowDoI = New System.Windows.Forms.LinkLabel
        Me.cmbFrom = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblViewBy = New System.Windows.Forms.Label
        Me.chkGroup = New System.Windows.Forms.CheckBox
        Me.cmbTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProjectID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkShowVendors = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbGroup = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.chkFromTo = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grpBxFilter = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.cmbViewBy = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbEmployeeID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.TBProjCtrl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.daPCtrl = New System.Data.OleDb.OleDbDataAdapter
        Me.cmdDelPCtrl = New System.Data.OleDb.OleDbCommand
        Me.cmdInsPCtrl = New System.Data.OleDb.OleDbCommand
        Me.cmdSelPCtrl = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdPCtrl = New System.Data.OleDb.OleDbCommand
        Me.ttPCtrl = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbrPCtrl = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.cmnuHowDoI = New System.Windows.Forms.ContextMenu
        Me.mnuHowDoI1 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI2 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI3 = New System.Windows.Forms.MenuItem
        Me.selCmdEmpProjData = New System.Data.OleDb.OleDbCommand
        Me.InsCmdEmpProjData = New System.Data.OleDb.OleDbCommand
        Me.updCmdEmpProjData = New System.Data.OleDb.OleDbCommand
        Me.DelCmdEmpProjData = New System.Data.OleDb.OleDbCommand
        Me.daEmpProjData = New System.Data.OleDb.OleDbDataAdapter
        Me.cmdSelEmpCtrl = New System.Data.OleDb.OleDbCommand
        Me.cmdInsEmpCtrl = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdEmpCtrl = New System.Data.OleDb.OleDbCommand
        Me.cmdDelEmpCtrl = New System.Data.OleDb.OleDbCommand
        Me.daEmpCtrl = New System.Data.OleDb.OleDbDataAdapter
        Me.UltraTabPageControl1.SuspendLayout()
        Me.pnlUnAssigned.SuspendLayout()
        CType(Me.gridUnAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClassification, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAssigned.SuspendLayout()
        CType(Me.gridAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.cmbIDTb2ForGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmployeeIDTb2ForGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProjectIDTb2ForGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEmployeeProjectData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbExpenseIDTb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbActivityIDTb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmployeeIDTb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProjectIDTb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProjectID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.grpBxFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBxFilter.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel1.SuspendLayout()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEmployeeID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBProjCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TBProjCtrl.SuspendLayout()
        CType(Me.tbrPCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.tbrPCtrl.SetContextMenuUltra(Me.UltraTabPageControl1, "popUpTimeCard")
        Me.UltraTabPageControl1.Controls.Add(Me.pnlUnAssigned)
        Me.UltraTabPageControl1.Controls.Add(Me.pnlAssigned)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdRemoveAll)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdRemove)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdAdd)
        Me.UltraTabPageControl1.Controls.Add(Me.cmdAddAll)
        Me.UltraTabPageControl1.Controls.Add(Me.radExpense)
        Me.UltraTabPageControl1.Controls.Add(Me.radEmployee)
        Me.UltraTabPageControl1.Controls.Add(Me.radActivity)
        Me.UltraTabPageControl1.Controls.Add(Me.Label11)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(722, 345)
        '
        'pnlUnAssigned
        '
        Me.pnlUnAssigned.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlUnAssigned.BackColor = System.Drawing.Color.Transparent
        Me.pnlUnAssigned.Controls.Add(Me.gridUnAssigned)
        Me.pnlUnAssigned.Controls.Add(Me.cmbClassification)
        Me.pnlUnAssigned.Controls.Add(Me.Label1)
        Me.pnlUnAssigned.Location = New System.Drawing.Point(2, 37)
        Me.pnlUnAssigned.Name = "pnlUnAssigned"
        Me.pnlUnAssigned.Size = New System.Drawing.Size(322, 305)
        Me.pnlUnAssigned.TabIndex = 46
        '
        'gridUnAssigned
        '
        Me.tbrPCtrl.SetContextMenuUltra(Me.gridUnAssigned, "popUpTimeCard")
        Me.gridUnAssigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridUnAssigned.Location = New System.Drawing.Point(0, 20)
        Me.gridUnAssigned.Name = "gridUnAssigned"
        Me.gridUnAssigned.Size = New System.Drawing.Size(322, 285)
        Me.gridUnAssigned.TabIndex = 10
        '
        'cmbClassification
        '
        Me.cmbClassification.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbClassification.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbClassification.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbClassification.Location = New System.Drawing.Point(49, 122)
        Me.cmbClassification.Name = "cmbClassification"
        Me.cmbClassification.Size = New System.Drawing.Size(104, 20)
        Me.cmbClassification.TabIndex = 44
        Me.cmbClassification.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.AliceBlue
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(322, 20)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "- Available Items -"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlAssigned
        '
        Me.pnlAssigned.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlAssigned.BackColor = System.Drawing.Color.Transparent
        Me.pnlAssigned.Controls.Add(Me.gridAssigned)
        Me.pnlAssigned.Controls.Add(Me.Label4)
        Me.pnlAssigned.Location = New System.Drawing.Point(384, 37)
        Me.pnlAssigned.Name = "pnlAssigned"
        Me.pnlAssigned.Size = New System.Drawing.Size(332, 305)
        Me.pnlAssigned.TabIndex = 45
        '
        'gridAssigned
        '
        Me.tbrPCtrl.SetContextMenuUltra(Me.gridAssigned, "popUpTimeCard")
        Me.gridAssigned.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridAssigned.Location = New System.Drawing.Point(0, 20)
        Me.gridAssigned.Name = "gridAssigned"
        Me.gridAssigned.Size = New System.Drawing.Size(332, 285)
        Me.gridAssigned.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.AliceBlue
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(332, 20)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "- Assigned Items -"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRemoveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveAll.Location = New System.Drawing.Point(337, 191)
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.Size = New System.Drawing.Size(37, 22)
        Me.cmdRemoveAll.TabIndex = 14
        Me.cmdRemoveAll.Text = "<<"
        Me.ttPCtrl.SetToolTip(Me.cmdRemoveAll, "Move All Items to the Available List ")
        Me.cmdRemoveAll.UseVisualStyleBackColor = False
        '
        'cmdRemove
        '
        Me.cmdRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.Location = New System.Drawing.Point(337, 228)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(37, 21)
        Me.cmdRemove.TabIndex = 13
        Me.cmdRemove.Text = "<"
        Me.ttPCtrl.SetToolTip(Me.cmdRemove, "Move the Selected Item to the Available List ")
        Me.cmdRemove.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(337, 113)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(37, 21)
        Me.cmdAdd.TabIndex = 11
        Me.cmdAdd.Text = ">"
        Me.ttPCtrl.SetToolTip(Me.cmdAdd, "Move the Selected Item to the Assigned List")
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdAddAll
        '
        Me.cmdAddAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddAll.Location = New System.Drawing.Point(337, 149)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(37, 22)
        Me.cmdAddAll.TabIndex = 12
        Me.cmdAddAll.Text = ">>"
        Me.ttPCtrl.SetToolTip(Me.cmdAddAll, " Move All Items to the Assigned List")
        Me.cmdAddAll.UseVisualStyleBackColor = False
        '
        'radExpense
        '
        Me.radExpense.BackColor = System.Drawing.Color.Transparent
        Me.radExpense.Location = New System.Drawing.Point(390, 13)
        Me.radExpense.Name = "radExpense"
        Me.radExpense.Size = New System.Drawing.Size(134, 17)
        Me.radExpense.TabIndex = 3
        Me.radExpense.Text = "Expense"
        Me.radExpense.UseVisualStyleBackColor = False
        '
        'radEmployee
        '
        Me.radEmployee.BackColor = System.Drawing.Color.Transparent
        Me.radEmployee.Location = New System.Drawing.Point(110, 13)
        Me.radEmployee.Name = "radEmployee"
        Me.radEmployee.Size = New System.Drawing.Size(134, 17)
        Me.radEmployee.TabIndex = 1
        Me.radEmployee.Text = "Employee"
        Me.radEmployee.UseVisualStyleBackColor = False
        '
        'radActivity
        '
        Me.radActivity.BackColor = System.Drawing.Color.Transparent
        Me.radActivity.Location = New System.Drawing.Point(250, 13)
        Me.radActivity.Name = "radActivity"
        Me.radActivity.Size = New System.Drawing.Size(134, 17)
        Me.radActivity.TabIndex = 2
        Me.radActivity.Text = "Activity"
        Me.radActivity.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(48, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Assign:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.cmbIDTb2ForGrid)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbEmployeeIDTb2ForGrid)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbProjectIDTb2ForGrid)
        Me.UltraTabPageControl2.Controls.Add(Me.grdEmployeeProjectData)
        Me.UltraTabPageControl2.Controls.Add(Me.Label8)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCtrlUnitsTb2)
        Me.UltraTabPageControl2.Controls.Add(Me.txtCtrlHrsTb2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblTab2ExpenseID)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbExpenseIDTb2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblTab2ActivityID)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbActivityIDTb2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblTab2EmployeeID)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbEmployeeIDTb2)
        Me.UltraTabPageControl2.Controls.Add(Me.lblTab2ProjectID)
        Me.UltraTabPageControl2.Controls.Add(Me.cmbProjectIDTb2)
        Me.UltraTabPageControl2.Controls.Add(Me.Label5)
        Me.UltraTabPageControl2.Controls.Add(Me.llblHowDoI)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(722, 370)
        '
        'cmbIDTb2ForGrid
        '
        Me.cmbIDTb2ForGrid.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbIDTb2ForGrid.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbIDTb2ForGrid.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbIDTb2ForGrid.Location = New System.Drawing.Point(231, 187)
        Me.cmbIDTb2ForGrid.Name = "cmbIDTb2ForGrid"
        Me.cmbIDTb2ForGrid.Size = New System.Drawing.Size(104, 20)
        Me.cmbIDTb2ForGrid.TabIndex = 43
        Me.cmbIDTb2ForGrid.Visible = False
        '
        'cmbEmployeeIDTb2ForGrid
        '
        Me.cmbEmployeeIDTb2ForGrid.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmployeeIDTb2ForGrid.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmployeeIDTb2ForGrid.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbEmployeeIDTb2ForGrid.Location = New System.Drawing.Point(285, 126)
        Me.cmbEmployeeIDTb2ForGrid.Name = "cmbEmployeeIDTb2ForGrid"
        Me.cmbEmployeeIDTb2ForGrid.Size = New System.Drawing.Size(167, 20)
        Me.cmbEmployeeIDTb2ForGrid.TabIndex = 42
        Me.cmbEmployeeIDTb2ForGrid.Visible = False
        '
        'cmbProjectIDTb2ForGrid
        '
        Me.cmbProjectIDTb2ForGrid.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbProjectIDTb2ForGrid.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProjectIDTb2ForGrid.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbProjectIDTb2ForGrid.Location = New System.Drawing.Point(100, 152)
        Me.cmbProjectIDTb2ForGrid.Name = "cmbProjectIDTb2ForGrid"
        Me.cmbProjectIDTb2ForGrid.Size = New System.Drawing.Size(465, 20)
        Me.cmbProjectIDTb2ForGrid.TabIndex = 41
        Me.cmbProjectIDTb2ForGrid.Visible = False
        '
        'grdEmployeeProjectData
        '
        Me.grdEmployeeProjectData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdEmployeeProjectData.DisplayLayout.MaxBandDepth = 2
        Me.grdEmployeeProjectData.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.grdEmployeeProjectData.Location = New System.Drawing.Point(3, 3)
        Me.grdEmployeeProjectData.Name = "grdEmployeeProjectData"
        Me.grdEmployeeProjectData.Size = New System.Drawing.Size(713, 367)
        Me.grdEmployeeProjectData.TabIndex = 40
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(398, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "Control Units:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Visible = False
        '
        'txtCtrlUnitsTb2
        '
        Me.txtCtrlUnitsTb2.AcceptsReturn = True
        Me.txtCtrlUnitsTb2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCtrlUnitsTb2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.txtCtrlUnitsTb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCtrlUnitsTb2.Location = New System.Drawing.Point(496, 62)
        Me.txtCtrlUnitsTb2.Name = "txtCtrlUnitsTb2"
        Me.txtCtrlUnitsTb2.Size = New System.Drawing.Size(86, 20)
        Me.txtCtrlUnitsTb2.TabIndex = 34
        Me.txtCtrlUnitsTb2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCtrlUnitsTb2.Visible = False
        '
        'txtCtrlHrsTb2
        '
        Me.txtCtrlHrsTb2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtCtrlHrsTb2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.txtCtrlHrsTb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCtrlHrsTb2.Location = New System.Drawing.Point(496, 35)
        Me.txtCtrlHrsTb2.Name = "txtCtrlHrsTb2"
        Me.txtCtrlHrsTb2.Size = New System.Drawing.Size(86, 20)
        Me.txtCtrlHrsTb2.TabIndex = 32
        Me.txtCtrlHrsTb2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCtrlHrsTb2.Visible = False
        '
        'lblTab2ExpenseID
        '
        Me.lblTab2ExpenseID.BackColor = System.Drawing.Color.Transparent
        Me.lblTab2ExpenseID.Location = New System.Drawing.Point(33, 64)
        Me.lblTab2ExpenseID.Name = "lblTab2ExpenseID"
        Me.lblTab2ExpenseID.Size = New System.Drawing.Size(79, 16)
        Me.lblTab2ExpenseID.TabIndex = 35
        Me.lblTab2ExpenseID.Text = "Expense ID:"
        Me.lblTab2ExpenseID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTab2ExpenseID.Visible = False
        '
        'cmbExpenseIDTb2
        '
        Appearance8.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbExpenseIDTb2.Appearance = Appearance8
        Me.cmbExpenseIDTb2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbExpenseIDTb2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbExpenseIDTb2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbExpenseIDTb2.Location = New System.Drawing.Point(117, 62)
        Me.cmbExpenseIDTb2.Name = "cmbExpenseIDTb2"
        Me.cmbExpenseIDTb2.Size = New System.Drawing.Size(271, 20)
        Me.cmbExpenseIDTb2.TabIndex = 33
        Me.cmbExpenseIDTb2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbExpenseIDTb2.Visible = False
        '
        'lblTab2ActivityID
        '
        Me.lblTab2ActivityID.BackColor = System.Drawing.Color.Transparent
        Me.lblTab2ActivityID.Location = New System.Drawing.Point(46, 37)
        Me.lblTab2ActivityID.Name = "lblTab2ActivityID"
        Me.lblTab2ActivityID.Size = New System.Drawing.Size(66, 16)
        Me.lblTab2ActivityID.TabIndex = 33
        Me.lblTab2ActivityID.Text = "Activity ID:"
        Me.lblTab2ActivityID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTab2ActivityID.Visible = False
        '
        'cmbActivityIDTb2
        '
        Appearance9.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbActivityIDTb2.Appearance = Appearance9
        Me.cmbActivityIDTb2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbActivityIDTb2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbActivityIDTb2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbActivityIDTb2.Location = New System.Drawing.Point(117, 35)
        Me.cmbActivityIDTb2.Name = "cmbActivityIDTb2"
        Me.cmbActivityIDTb2.Size = New System.Drawing.Size(271, 20)
        Me.cmbActivityIDTb2.TabIndex = 31
        Me.cmbActivityIDTb2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbActivityIDTb2.Visible = False
        '
        'lblTab2EmployeeID
        '
        Me.lblTab2EmployeeID.BackColor = System.Drawing.Color.Transparent
        Me.lblTab2EmployeeID.Location = New System.Drawing.Point(33, 10)
        Me.lblTab2EmployeeID.Name = "lblTab2EmployeeID"
        Me.lblTab2EmployeeID.Size = New System.Drawing.Size(79, 16)
        Me.lblTab2EmployeeID.TabIndex = 31
        Me.lblTab2EmployeeID.Text = "Employee ID:"
        Me.lblTab2EmployeeID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTab2EmployeeID.Visible = False
        '
        'cmbEmployeeIDTb2
        '
        Appearance10.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.cmbEmployeeIDTb2.Appearance = Appearance10
        Me.cmbEmployeeIDTb2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmployeeIDTb2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmployeeIDTb2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEmployeeIDTb2.Location = New System.Drawing.Point(117, 9)
        Me.cmbEmployeeIDTb2.Name = "cmbEmployeeIDTb2"
        Me.cmbEmployeeIDTb2.Size = New System.Drawing.Size(465, 20)
        Me.cmbEmployeeIDTb2.TabIndex = 30
        Me.cmbEmployeeIDTb2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbEmployeeIDTb2.Visible = False
        '
        'lblTab2ProjectID
        '
        Me.lblTab2ProjectID.BackColor = System.Drawing.Color.Transparent
        Me.lblTab2ProjectID.Location = New System.Drawing.Point(46, 11)
        Me.lblTab2ProjectID.Name = "lblTab2ProjectID"
        Me.lblTab2ProjectID.Size = New System.Drawing.Size(66, 16)
        Me.lblTab2ProjectID.TabIndex = 29
        Me.lblTab2ProjectID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTab2ProjectID.Visible = False
        '
        'cmbProjectIDTb2
        '
        Me.cmbProjectIDTb2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbProjectIDTb2.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProjectIDTb2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbProjectIDTb2.Location = New System.Drawing.Point(117, 9)
        Me.cmbProjectIDTb2.Name = "cmbProjectIDTb2"
        Me.cmbProjectIDTb2.Size = New System.Drawing.Size(121, 20)
        Me.cmbProjectIDTb2.TabIndex = 28
        Me.cmbProjectIDTb2.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(394, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Control Hrs:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Visible = False
        '
        'llblHowDoI
        '
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(913, 94)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(82, 16)
        Me.llblHowDoI.TabIndex = 27
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How Do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbFrom
        '
        Me.cmbFrom.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbFrom.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbFrom.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbFrom.Location = New System.Drawing.Point(84, 1)
        Me.cmbFrom.Name = "cmbFrom"
        Me.cmbFrom.Size = New System.Drawing.Size(206, 20)
        Me.cmbFrom.TabIndex = 5
        Me.cmbFrom.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblViewBy
        '
        Me.lblViewBy.BackColor = System.Drawing.Color.Transparent
        Me.lblViewBy.Location = New System.Drawing.Point(3, 18)
        Me.lblViewBy.Name = "lblViewBy"
        Me.lblViewBy.Size = New System.Drawing.Size(96, 16)
        Me.lblViewBy.TabIndex = 2
        Me.lblViewBy.Text = "Project ID:"
        Me.lblViewBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkGroup
        '
        Me.chkGroup.BackColor = System.Drawing.Color.Transparent
        Me.chkGroup.Location = New System.Drawing.Point(17, 28)
        Me.chkGroup.Name = "chkGroup"
        Me.chkGroup.Size = New System.Drawing.Size(61, 18)
        Me.chkGroup.TabIndex = 7
        Me.chkGroup.Text = "Group:"
        Me.chkGroup.UseVisualStyleBackColor = False
        '
        'cmbTo
        '
        Me.cmbTo.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbTo.Location = New System.Drawing.Point(411, 1)
        Me.cmbTo.Name = "cmbTo"
        Me.cmbTo.Size = New System.Drawing.Size(232, 20)
        Me.cmbTo.TabIndex = 6
        Me.cmbTo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbProjectID
        '
        Me.cmbProjectID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbProjectID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProjectID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbProjectID.Location = New System.Drawing.Point(105, 17)
        Me.cmbProjectID.Name = "cmbProjectID"
        Me.cmbProjectID.Size = New System.Drawing.Size(206, 20)
        Me.cmbProjectID.TabIndex = 0
        Me.cmbProjectID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkShowVendors
        '
        Me.chkShowVendors.BackColor = System.Drawing.Color.Transparent
        Me.chkShowVendors.Location = New System.Drawing.Point(411, 29)
        Me.chkShowVendors.Name = "chkShowVendors"
        Me.chkShowVendors.Size = New System.Drawing.Size(136, 16)
        Me.chkShowVendors.TabIndex = 9
        Me.chkShowVendors.Text = "Show Vendors"
        Me.chkShowVendors.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(381, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "To:"
        '
        'cmbGroup
        '
        Me.cmbGroup.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbGroup.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbGroup.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbGroup.Location = New System.Drawing.Point(84, 27)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(206, 20)
        Me.cmbGroup.TabIndex = 8
        Me.cmbGroup.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkFromTo
        '
        Me.chkFromTo.BackColor = System.Drawing.Color.Transparent
        Me.chkFromTo.Location = New System.Drawing.Point(17, 3)
        Me.chkFromTo.Name = "chkFromTo"
        Me.chkFromTo.Size = New System.Drawing.Size(61, 16)
        Me.chkFromTo.TabIndex = 4
        Me.chkFromTo.Text = "From:"
        Me.chkFromTo.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grpBxFilter)
        Me.Panel2.Controls.Add(Me.cmbViewBy)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblViewBy)
        Me.Panel2.Controls.Add(Me.cmbProjectID)
        Me.Panel2.Controls.Add(Me.cmbEmployeeID)
        Me.Panel2.Controls.Add(Me.TBProjCtrl)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(732, 441)
        Me.Panel2.TabIndex = 7
        '
        'grpBxFilter
        '
        Me.grpBxFilter.Controls.Add(Me.UltraExpandableGroupBoxPanel1)
        Me.grpBxFilter.Expanded = False
        Me.grpBxFilter.ExpandedSize = New System.Drawing.Size(669, 81)
        Me.grpBxFilter.Location = New System.Drawing.Point(18, 42)
        Me.grpBxFilter.Name = "grpBxFilter"
        Me.grpBxFilter.Size = New System.Drawing.Size(669, 21)
        Me.grpBxFilter.TabIndex = 33
        Me.grpBxFilter.Text = "Filter"
        Me.grpBxFilter.UseAppStyling = False
        '
        'UltraExpandableGroupBoxPanel1
        '
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkFromTo)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkShowVendors)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.Label3)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmbFrom)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmbTo)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.chkGroup)
        Me.UltraExpandableGroupBoxPanel1.Controls.Add(Me.cmbGroup)
        Me.UltraExpandableGroupBoxPanel1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        Me.UltraExpandableGroupBoxPanel1.Size = New System.Drawing.Size(663, 59)
        Me.UltraExpandableGroupBoxPanel1.TabIndex = 0
        Me.UltraExpandableGroupBoxPanel1.Visible = False
        '
        'cmbViewBy
        '
        Me.cmbViewBy.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbViewBy.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbViewBy.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbViewBy.Location = New System.Drawing.Point(432, 14)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.Size = New System.Drawing.Size(232, 20)
        Me.cmbViewBy.TabIndex = 32
        Me.cmbViewBy.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbViewBy.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(365, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 16)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "View By:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Visible = False
        '
        'cmbEmployeeID
        '
        Me.cmbEmployeeID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmployeeID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbEmployeeID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbEmployeeID.Location = New System.Drawing.Point(105, 17)
        Me.cmbEmployeeID.Name = "cmbEmployeeID"
        Me.cmbEmployeeID.Size = New System.Drawing.Size(206, 20)
        Me.cmbEmployeeID.TabIndex = 30
        Me.cmbEmployeeID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'TBProjCtrl
        '
        Me.TBProjCtrl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TBProjCtrl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TBProjCtrl.Controls.Add(Me.UltraTabPageControl1)
        Me.TBProjCtrl.Controls.Add(Me.UltraTabPageControl2)
        Me.TBProjCtrl.Location = New System.Drawing.Point(3, 69)
        Me.TBProjCtrl.Name = "TBProjCtrl"
        Me.TBProjCtrl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TBProjCtrl.Size = New System.Drawing.Size(726, 371)
        Me.TBProjCtrl.TabIndex = 28
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Assign"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Allocate"
        Me.TBProjCtrl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(722, 345)
        '
        'daPCtrl
        '
        Me.daPCtrl.DeleteCommand = Me.cmdDelPCtrl
        Me.daPCtrl.InsertCommand = Me.cmdInsPCtrl
        Me.daPCtrl.SelectCommand = Me.cmdSelPCtrl
        Me.daPCtrl.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ProjectControl", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ControlID", "ControlID"), New System.Data.Common.DataColumnMapping("ControlType", "ControlType"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("ProjectControlID", "ProjectControlID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("Classification", "Classification")})})
        Me.daPCtrl.UpdateCommand = Me.cmdUpdPCtrl
        '
        'cmdDelPCtrl
        '
        Me.cmdDelPCtrl.CommandText = "DELETE FROM ProjectControl WHERE ((ProjectControlID = ?))"
        Me.cmdDelPCtrl.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_ProjectControlID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProjectControlID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdInsPCtrl
        '
        Me.cmdInsPCtrl.CommandText = "INSERT INTO ProjectControl (ControlID, ControlType, LastUpdated, ProjectControlID" & _
            ", ProjectID, Classification) VALUES (?, ?, ?, ?, ?, ?)"
        Me.cmdInsPCtrl.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ControlID", System.Data.OleDb.OleDbType.VarWChar, 0, "ControlID"), New System.Data.OleDb.OleDbParameter("ControlType", System.Data.OleDb.OleDbType.SmallInt, 0, "ControlType"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("ProjectControlID", System.Data.OleDb.OleDbType.Guid, 0, "ProjectControlID"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("Classification", System.Data.OleDb.OleDbType.VarWChar, 0, "Classification")})
        '
        'cmdSelPCtrl
        '
        Me.cmdSelPCtrl.CommandText = "SELECT     ControlID, ControlType, LastUpdated, ProjectControlID, ProjectID, Cl" & _
            "assification" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         ProjectControl"
        '
        'cmdUpdPCtrl
        '
        Me.cmdUpdPCtrl.CommandText = "UPDATE ProjectControl SET ControlID = ?, ControlType = ?, LastUpdated = ?, Proje" & _
            "ctControlID = ?, ProjectID = ?, Classification = ? WHERE ((ProjectControlID = ?)" & _
            ")"
        Me.cmdUpdPCtrl.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ControlID", System.Data.OleDb.OleDbType.VarWChar, 0, "ControlID"), New System.Data.OleDb.OleDbParameter("ControlType", System.Data.OleDb.OleDbType.SmallInt, 0, "ControlType"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("ProjectControlID", System.Data.OleDb.OleDbType.Guid, 0, "ProjectControlID"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("Classification", System.Data.OleDb.OleDbType.VarWChar, 0, "Classification"), New System.Data.OleDb.OleDbParameter("Original_ProjectControlID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ProjectControlID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'tbrPCtrl
        '
        Me.tbrPCtrl.DesignerFlags = 1
        Me.tbrPCtrl.ShowFullMenusDelay = 500
        popUpTC.DockedColumn = 0
        popUpTC.DockedRow = 0
        popUpTC.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {popUpTimeCard})
        popUpTC.Text = "popUpTC"
        popUpTC.Visible = False
        Me.tbrPCtrl.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {popUpTC})
        popUpTimeCard1.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[False]
        popUpTimeCard1.SharedProps.Caption = "popUpTimeCard"
        Assign1.InstanceProps.IsFirstInGroup = True
        Remove1.InstanceProps.IsFirstInGroup = True
        CopyfromBudget1.InstanceProps.IsFirstInGroup = True
        Print1.InstanceProps.IsFirstInGroup = True
        popUpTimeCard1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Refresh1, Assign1, AssignAll1, Remove1, RemoveAll1, CopyfromBudget1, Print1})
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        Assign.SharedProps.AppearancesSmall.Appearance = Appearance1
        Assign.SharedProps.Caption = "&Assign"
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        AssignAll.SharedProps.AppearancesSmall.Appearance = Appearance2
        AssignAll.SharedProps.Caption = "Assig&n All"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        Remove.SharedProps.AppearancesSmall.Appearance = Appearance3
        Remove.SharedProps.Caption = "&Remove"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        RemoveAll.SharedProps.AppearancesSmall.Appearance = Appearance4
        RemoveAll.SharedProps.Caption = "Remo&ve All"
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        CopyfromBudget.SharedProps.AppearancesSmall.Appearance = Appearance5
        CopyfromBudget.SharedProps.Caption = "Copy fr&om Budget"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        Print.SharedProps.AppearancesSmall.Appearance = Appearance6
        Print.SharedProps.Caption = "&Print"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Refresh2.SharedProps.AppearancesSmall.Appearance = Appearance7
        Refresh2.SharedProps.Caption = "&Refresh"
        Me.tbrPCtrl.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {popUpTimeCard1, Assign, AssignAll, Remove, RemoveAll, CopyfromBudget, Print, Refresh2})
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
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        kClone.InstanceProps.IsFirstInGroup = True
        kHelp.InstanceProps.IsFirstInGroup = True
        kBudget.InstanceProps.IsFirstInGroup = True
        kSave.InstanceProps.IsFirstInGroup = True
        kClose.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Layout, kClone, kHelp, kPrint, kBudget, kSave, kCancel, kDelete, kNew, kClose})
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.Right
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        kHelp1.SharedProps.AppearancesSmall.Appearance = Appearance11
        kHelp1.SharedProps.Caption = "&Help"
        kHelp1.SharedProps.Category = "Buttons"
        kHelp1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        kHelp1.SharedProps.ToolTipText = "Display Help"
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        kPrint1.SharedProps.AppearancesSmall.Appearance = Appearance12
        kPrint1.SharedProps.Caption = "&Print"
        kPrint1.SharedProps.Category = "Buttons"
        kPrint1.SharedProps.ToolTipText = "View/Print the Project Control"
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        kClone1.SharedProps.AppearancesSmall.Appearance = Appearance13
        kClone1.SharedProps.Caption = "C&lone"
        kClone1.SharedProps.Category = "Buttons"
        kClone1.SharedProps.ToolTipText = "Click to Clone current settings to a Group"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        kClose1.SharedProps.AppearancesSmall.Appearance = Appearance14
        kClose1.SharedProps.Caption = "&Close"
        kClose1.SharedProps.Category = "Buttons"
        kClose1.SharedProps.ToolTipText = "Close Project Control"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        kAutofit.SharedProps.AppearancesSmall.Appearance = Appearance15
        kAutofit.SharedProps.Caption = "Autofit"
        kAutofit.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        kAutofit.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        kBudget1.SharedProps.AppearancesSmall.Appearance = Appearance16
        kBudget1.SharedProps.Caption = "From &Budget"
        kBudget1.SharedProps.ToolTipText = "Link a Budget to a selected Project"
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        kDelete1.SharedProps.AppearancesLarge.Appearance = Appearance17
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        kDelete1.SharedProps.AppearancesSmall.Appearance = Appearance18
        kDelete1.SharedProps.Caption = "&Delete"
        kDelete1.SharedProps.Visible = False
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        kSave1.SharedProps.AppearancesSmall.Appearance = Appearance19
        kSave1.SharedProps.Caption = "&Save"
        kSave1.SharedProps.Visible = False
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        kNew1.SharedProps.AppearancesSmall.Appearance = Appearance20
        kNew1.SharedProps.Caption = "&New"
        kNew1.SharedProps.ToolTipText = "set control hours"
        kNew1.SharedProps.Visible = False
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        kCancel1.SharedProps.AppearancesSmall.Appearance = Appearance21
        kCancel1.SharedProps.Caption = "Canc&el"
        kCancel1.SharedProps.Visible = False
        Appearance33.Image = CType(resources.GetObject("Appearance33.Image"), Object)
        kBestFit.SharedProps.AppearancesSmall.Appearance = Appearance33
        kBestFit.SharedProps.Caption = "BestFit"
        Appearance34.Image = CType(resources.GetObject("Appearance34.Image"), Object)
        Layout1.SharedProps.AppearancesSmall.Appearance = Appearance34
        Layout1.SharedProps.Caption = "Layout"
        Layout1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kAutofit1, kBestFit1})
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp1, kPrint1, kClone1, kClose1, kAutofit, kBudget1, kDelete1, kSave1, kNew1, kCancel1, kBestFit, Layout1})
        '
        '_frmprojectCtrl_Toolbars_Dock_Area_Left
        '
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.Name = "_frmprojectCtrl_Toolbars_Dock_Area_Left"
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 441)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmprojectCtrl_Toolbars_Dock_Area_Right
        '
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(732, 75)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.Name = "_frmprojectCtrl_Toolbars_Dock_Area_Right"
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 441)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmprojectCtrl_Toolbars_Dock_Area_Top
        '
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.Name = "_frmprojectCtrl_Toolbars_Dock_Area_Top"
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(732, 75)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmprojectCtrl_Toolbars_Dock_Area_Bottom
        '
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 516)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.Name = "_frmprojectCtrl_Toolbars_Dock_Area_Bottom"
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(732, 0)
        Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI1, Me.mnuHowDoI2, Me.mnuHowDoI3})
        '
        'mnuHowDoI1
        '
        Me.mnuHowDoI1.Index = 0
        Me.mnuHowDoI1.Text = "Assign Items to  projects"
        '
        'mnuHowDoI2
        '
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "Restrict Time and Expense"
        '
        'mnuHowDoI3
        '
        Me.mnuHowDoI3.Index = 2
        Me.mnuHowDoI3.Text = "Use Grids"
        '
        'selCmdEmpProjData
        '
        Me.selCmdEmpProjData.CommandText = "SELECT     EmployeeProjectData.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         EmployeeProjectData"
        '
        'InsCmdEmpProjData
        '
        Me.InsCmdEmpProjData.CommandText = "INSERT INTO EmployeeProjectData (LineID, EmployeeID, ProjectID, ID, Units, IsEx" & _
            "pense, LastUpdated) VALUES (?, ?, ?, ?, ?, ?, ?)"
        Me.InsCmdEmpProjData.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("LineID", System.Data.OleDb.OleDbType.Guid, 0, "LineID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.VarWChar, 0, "ID"), New System.Data.OleDb.OleDbParameter("Units", System.Data.OleDb.OleDbType.[Double], 0, "Units"), New System.Data.OleDb.OleDbParameter("IsExpense", System.Data.OleDb.OleDbType.SmallInt, 0, "IsExpense"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated")})
        '
        'updCmdEmpProjData
        '
        Me.updCmdEmpProjData.CommandText = "UPDATE EmployeeProjectData SET LineID = ?, EmployeeID = ?, ProjectID = ?, ID = ?" & _
            ", Units = ?, IsExpense = ?, LastUpdated = ? WHERE ((LineID = ?))"
        Me.updCmdEmpProjData.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("LineID", System.Data.OleDb.OleDbType.Guid, 0, "LineID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("ID", System.Data.OleDb.OleDbType.VarWChar, 0, "ID"), New System.Data.OleDb.OleDbParameter("Units", System.Data.OleDb.OleDbType.[Double], 0, "Units"), New System.Data.OleDb.OleDbParameter("IsExpense", System.Data.OleDb.OleDbType.SmallInt, 0, "IsExpense"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("Original_LineID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LineID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'DelCmdEmpProjData
        '
        Me.DelCmdEmpProjData.CommandText = "DELETE FROM EmployeeProjectData WHERE ((LineID = ?))"
        Me.DelCmdEmpProjData.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_LineID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "LineID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daEmpProjData
        '
        Me.daEmpProjData.DeleteCommand = Me.DelCmdEmpProjData
        Me.daEmpProjData.InsertCommand = Me.InsCmdEmpProjData
        Me.daEmpProjData.SelectCommand = Me.selCmdEmpProjData
        Me.daEmpProjData.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "EmployeeProjectData", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("LineID", "LineID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ID", "ID"), New System.Data.Common.DataColumnMapping("Units", "Units"), New System.Data.Common.DataColumnMapping("IsExpense", "IsExpense"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})
        Me.daEmpProjData.UpdateCommand = Me.updCmdEmpProjData
        '
        'cmdSelEmpCtrl
        '
        Me.cmdSelEmpCtrl.CommandText = "SELECT     EmployeeControlID, EmployeeID, ControlType, ControlID, LastUpdated" & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         EmployeeControl"
        '
        'cmdInsEmpCtrl
        '
        Me.cmdInsEmpCtrl.CommandText = "INSERT INTO EmployeeControl (EmployeeControlID, EmployeeID, ControlType, Control" & _
            "ID, LastUpdated) VALUES (?, ?, ?, ?, ?)"
        Me.cmdInsEmpCtrl.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("EmployeeControlID", System.Data.OleDb.OleDbType.Guid, 0, "EmployeeControlID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ControlType", System.Data.OleDb.OleDbType.SmallInt, 0, "ControlType"), New System.Data.OleDb.OleDbParameter("ControlID", System.Data.OleDb.OleDbType.VarWChar, 0, "ControlID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated")})
        '
        'cmdUpdEmpCtrl
        '
        Me.cmdUpdEmpCtrl.CommandText = "UPDATE EmployeeControl SET EmployeeControlID = ?, EmployeeID = ?, ControlType = " & _
            "?, ControlID = ?, LastUpdated = ? WHERE ((EmployeeControlID = ?))"
        Me.cmdUpdEmpCtrl.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("EmployeeControlID", System.Data.OleDb.OleDbType.Guid, 0, "EmployeeControlID"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ControlType", System.Data.OleDb.OleDbType.SmallInt, 0, "ControlType"), New System.Data.OleDb.OleDbParameter("ControlID", System.Data.OleDb.OleDbType.VarWChar, 0, "ControlID"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("Original_EmployeeControlID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeControlID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdDelEmpCtrl
        '
        Me.cmdDelEmpCtrl.CommandText = "DELETE FROM EmployeeControl WHERE ((EmployeeControlID = ?))"
        Me.cmdDelEmpCtrl.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_EmployeeControlID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "EmployeeControlID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daEmpCtrl
        '
        Me.daEmpCtrl.DeleteCommand = Me.cmdDelEmpCtrl
        Me.daEmpCtrl.InsertCommand = Me.cmdInsEmpCtrl
        Me.daEmpCtrl.SelectCommand = Me.cmdSelEmpCtrl
        Me.daEmpCtrl.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "EmployeeControl", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("EmployeeControlID", "EmployeeControlID"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ControlType", "ControlType"), New System.Data.Common.DataColumnMapping("ControlID", "ControlID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})
        Me.daEmpCtrl.UpdateCommand = Me.cmdUpdEmpCtrl
        '
        'frmprojectCtrl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(732, 516)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me._frmprojectCtrl_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmprojectCtrl_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmprojectCtrl_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmprojectCtrl_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(710, 550)
        Me.Name = "frmprojectCtrl"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Project Control"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.pnlUnAssigned.ResumeLayout(False)
        Me.pnlUnAssigned.PerformLayout()
        CType(Me.gridUnAssigned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClassification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAssigned.ResumeLayout(False)
        CType(Me.gridAssigned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.cmbIDTb2ForGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmployeeIDTb2ForGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProjectIDTb2ForGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEmployeeProjectData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbExpenseIDTb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbActivityIDTb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmployeeIDTb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProjectIDTb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProjectID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.grpBxFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBxFilter.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel1.PerformLayout()
        CType(Me.cmbViewBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEmployeeID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBProjCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TBProjCtrl.ResumeLayout(False)
        CType(Me.tbrPCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pnlUnAssigned As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlAssigned As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents cmdUpdPCtrl As System.Data.OleDb.OleDbCommand
    Friend WithEvents ttPCtrl As System.Windows.Forms.ToolTip
    Friend WithEvents _frmprojectCtrl_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmprojectCtrl_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmprojectCtrl_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmprojectCtrl_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents mnuHowDoI3 As System.Windows.Forms.MenuItem
    Friend WithEvents selCmdEmpProjData As System.Data.OleDb.OleDbCommand
    Friend WithEvents InsCmdEmpProjData As System.Data.OleDb.OleDbCommand
    Friend WithEvents updCmdEmpProjData As System.Data.OleDb.OleDbCommand
    Friend WithEvents DelCmdEmpProjData As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdSelEmpCtrl As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInsEmpCtrl As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdUpdEmpCtrl As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdDelEmpCtrl As System.Data.OleDb.OleDbCommand

End Class
