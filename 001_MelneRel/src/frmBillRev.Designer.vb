Partial Class frmBillRev
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbViewBy As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblInvNum As System.Windows.Forms.Label
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbProject2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmp2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProject As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClient As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbEmp As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClient2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents gridBR As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pnlProjectList As System.Windows.Forms.Panel
    Friend WithEvents gridProjectList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblMinAmt As System.Windows.Forms.Label
    Friend WithEvents txtminBillAmt As System.Windows.Forms.TextBox
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmBillRev_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents lblPhasedInv As System.Windows.Forms.LinkLabel
    Friend WithEvents cboClientMgr As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cboClientMgr2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cboContractType As Infragistics.Win.UltraWinGrid.UltraCombo

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim kShowActiveOnly1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kShowActiveOnly")
        Dim kShowActiveOnly As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kShowActiveOnly")
        Dim kShowVendors1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kShowVendors")
        Dim kShowVendors As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kShowVendors")
        Dim kPercent1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kPercent")
        Dim kPercent As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kPercent")
        Dim kAutoFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kAutoFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit")
        Dim kChange1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChange")
        Dim kChange As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kChange")
        Dim kWUD1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kWUD")
        Dim kWUD As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kWUD")
        Dim kTime1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTime")
        Dim kTime As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTime")
        Dim kExp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExp")
        Dim kExp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kExp")
        Dim kMemo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim kMemo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kMemo")
        Dim kPrintPre1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrintPre")
        Dim kPrintPre As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrintPre")
        Dim kPrint1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim kDraft1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDraft")
        Dim kDraft As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDraft")
        Dim kAutoApplyRetainer1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoApplyRetainer")
        Dim kAutoApplyRetainer As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoApplyRetainer")
        Dim kBestFit1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit")
        Dim kBestFit As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit")
        Dim kClose1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim kRefresh1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim kRefresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")
        Dim kHelp1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kHelp As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim kGo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim kGo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim kSelect1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelect")
        Dim kSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSelect")
        Dim kBillSel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBillSel")
        Dim kBillSel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBillSel")
        Dim kProcess1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProcess")
        Dim kProcess As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kProcess")
        Dim kAdd1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAdd")
        Dim kAdd As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kAdd")
        Dim kDetails1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDetails")
        Dim kDetails As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDetails")
        Dim kCalc1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCalc")
        Dim kCalc As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCalc")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim Process1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Process")
        Dim Process As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Process")
        Dim BillSelected1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Bill Selected")
        Dim BillSelected As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Bill Selected")
        Dim TimeDetail1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Time Detail")
        Dim TimeDetail As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Time Detail")
        Dim ExpenseDetail1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Expense Detail")
        Dim ExpenseDetail As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Expense Detail")
        Dim Memo1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memo")
        Dim Memo As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Memo")
        Dim PrintPrc1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print/Prc")
        Dim PrintPrc As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print/Prc")
        Dim Print1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim Print As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")
        Dim DraftInv1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Draft Inv")
        Dim DraftInv As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Draft Inv")
        Dim Add1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Add As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Refresh1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim Refresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Refresh")
        Dim SelectAll1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim SelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Select All")
        Dim Search1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim Search As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Search")
        Dim SendtoExcel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim SendtoExcel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Send to Excel")
        Dim kInvoiceDetails1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kInvoiceDetails")
        Dim kInvoiceDetails As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kInvoiceDetails")
        Dim kBillFinal1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBillFinal")
        Dim kBillFinal As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBillFinal")
        Dim kFilterBySelection1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFilterBySelection")
        Dim kFilterBySelection As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kFilterBySelection")
        Dim popupBR1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popupBR")
        Dim popupBR As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popupBR")
        Me.cboContractType2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.btnClear = New Infragistics.Win.Misc.UltraButton
        Me.btnDone = New Infragistics.Win.Misc.UltraButton
        Me.lblFind = New System.Windows.Forms.Label
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.picFind = New System.Windows.Forms.PictureBox
        Me.lblHowDoI = New System.Windows.Forms.LinkLabel
        Me.cmnuHowDoI = New System.Windows.Forms.ContextMenu
        Me.mnuHowDoI1 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI2 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI3 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI4 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI5 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI6 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI7 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI8 = New System.Windows.Forms.MenuItem
        Me.mnuHowDoI9 = New System.Windows.Forms.MenuItem
        Me.cmbPeriod = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblCreateRetInv = New System.Windows.Forms.LinkLabel
        Me.lblInvRev = New System.Windows.Forms.LinkLabel
        Me._frmBillRev_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBillRev_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBillRev_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmBillRev_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.lblPercentComplete = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbViewBy = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblInvNum = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbProject2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmp2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbProject = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClient = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbEmp = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClient2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.gridBR = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.pnlProjectList = New System.Windows.Forms.Panel
        Me.gridProjectList = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.lblMinAmt = New System.Windows.Forms.Label
        Me.txtminBillAmt = New System.Windows.Forms.TextBox
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.frmBillRev_Fill_Panel = New System.Windows.Forms.Panel
        Me.lblPhasedInv = New System.Windows.Forms.LinkLabel
        Me.cboClientMgr = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboClientMgr2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboContractType = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.dropdownProj = New Infragistics.Win.UltraWinGrid.UltraDropDown
        Me.tbrBR = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.toolTipBR = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.GroupBox
        Me.cboCG2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboEG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboEG2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboPG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboPG2 = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cboCG = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.dateTo = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dateFrom = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.lblFrom = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblEmpProj = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.f_daTransaction = New System.Data.OleDb.OleDbDataAdapter
        Me.f_cmdTranSel = New System.Data.OleDb.OleDbCommand
        Me.f_cmdTranIns = New System.Data.OleDb.OleDbCommand
        Me.f_cmdTranUpd = New System.Data.OleDb.OleDbCommand
        Me.f_cmdTranDel = New System.Data.OleDb.OleDbCommand
        Me.f_BillSchedUpdCmd = New System.Data.OleDb.OleDbCommand
        Me.pnlProjectList.SuspendLayout()
        Me.frmBillRev_Fill_Panel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboContractType2
        '
        Me.cboContractType2.Location = New System.Drawing.Point(124, 97)
        Me.cboContractType2.Size = New System.Drawing.Size(150, 21)
        Me.cboContractType2.Name = "cboContractType2"
        Me.cboContractType2.DisplayMember = ""
        Me.cboContractType2.ValueMember = ""
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(8, 8)
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Text = "Clear"
        '
        'btnDone
        '
        Me.btnDone.Location = New System.Drawing.Point(8, 37)
        Me.btnDone.Size = New System.Drawing.Size(75, 23)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Text = "Done"
        '
        'lblFind
        '
        Me.lblFind.Location = New System.Drawing.Point(8, 66)
        Me.lblFind.Size = New System.Drawing.Size(110, 20)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Text = "Find:"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(124, 66)
        Me.txtFind.Size = New System.Drawing.Size(150, 20)
        Me.txtFind.Name = "txtFind"
        '
        'picFind
        '
        Me.picFind.Location = New System.Drawing.Point(280, 66)
        Me.picFind.Size = New System.Drawing.Size(20, 20)
        Me.picFind.Name = "picFind"
        '
        'lblHowDoI
        '
        Me.lblHowDoI.Location = New System.Drawing.Point(8, 8)
        Me.lblHowDoI.Size = New System.Drawing.Size(110, 20)
        Me.lblHowDoI.Name = "lblHowDoI"
        Me.lblHowDoI.Text = "How do I?"
        '
        'cmnuHowDoI
        '
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI1, Me.mnuHowDoI2, Me.mnuHowDoI3, Me.mnuHowDoI4, Me.mnuHowDoI5, Me.mnuHowDoI6, Me.mnuHowDoI7, Me.mnuHowDoI8, Me.mnuHowDoI9})
        Me.mnuHowDoI1.Index = 0
        Me.mnuHowDoI1.Text = "How Do I1"
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "How Do I2"
        Me.mnuHowDoI3.Index = 2
        Me.mnuHowDoI3.Text = "How Do I3"
        Me.mnuHowDoI4.Index = 3
        Me.mnuHowDoI4.Text = "How Do I4"
        Me.mnuHowDoI5.Index = 4
        Me.mnuHowDoI5.Text = "How Do I5"
        Me.mnuHowDoI6.Index = 5
        Me.mnuHowDoI6.Text = "How Do I6"
        Me.mnuHowDoI7.Index = 6
        Me.mnuHowDoI7.Text = "How Do I7"
        Me.mnuHowDoI8.Index = 7
        Me.mnuHowDoI8.Text = "How Do I8"
        Me.mnuHowDoI9.Index = 8
        Me.mnuHowDoI9.Text = "How Do I9"
        '
        'cmbPeriod
        '
        Me.cmbPeriod.Location = New System.Drawing.Point(124, 16)
        Me.cmbPeriod.Size = New System.Drawing.Size(150, 21)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.DisplayMember = ""
        Me.cmbPeriod.ValueMember = ""
        '
        'lblCreateRetInv
        '
        Me.lblCreateRetInv.Location = New System.Drawing.Point(760, 40)
        Me.lblCreateRetInv.Size = New System.Drawing.Size(160, 20)
        Me.lblCreateRetInv.Name = "lblCreateRetInv"
        Me.lblCreateRetInv.Text = "Create Retainer Invoice"
        '
        'lblInvRev
        '
        Me.lblInvRev.Location = New System.Drawing.Point(760, 66)
        Me.lblInvRev.Size = New System.Drawing.Size(110, 20)
        Me.lblInvRev.Name = "lblInvRev"
        Me.lblInvRev.Text = "Invoice Review"
        '
        '_frmBillRev_Toolbars_Dock_Area_Left
        '
        Me._frmBillRev_Toolbars_Dock_Area_Left.Name = "_frmBillRev_Toolbars_Dock_Area_Left"
        Me._frmBillRev_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmBillRev_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        '_frmBillRev_Toolbars_Dock_Area_Right
        '
        Me._frmBillRev_Toolbars_Dock_Area_Right.Name = "_frmBillRev_Toolbars_Dock_Area_Right"
        Me._frmBillRev_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmBillRev_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmBillRev_Toolbars_Dock_Area_Top
        '
        Me._frmBillRev_Toolbars_Dock_Area_Top.Name = "_frmBillRev_Toolbars_Dock_Area_Top"
        Me._frmBillRev_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmBillRev_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmBillRev_Toolbars_Dock_Area_Bottom
        '
        Me._frmBillRev_Toolbars_Dock_Area_Bottom.Name = "_frmBillRev_Toolbars_Dock_Area_Bottom"
        Me._frmBillRev_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmBillRev_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'lblPercentComplete
        '
        Me.lblPercentComplete.Location = New System.Drawing.Point(290, 97)
        Me.lblPercentComplete.Size = New System.Drawing.Size(110, 20)
        Me.lblPercentComplete.Name = "lblPercentComplete"
        Me.lblPercentComplete.Text = "Percent Complete"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(572, 43)
        Me.Label7.Size = New System.Drawing.Size(110, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = ""
        '
        'cmbViewBy
        '
        Me.cmbViewBy.Location = New System.Drawing.Point(124, 43)
        Me.cmbViewBy.Size = New System.Drawing.Size(150, 21)
        Me.cmbViewBy.Name = "cmbViewBy"
        Me.cmbViewBy.DisplayMember = ""
        Me.cmbViewBy.ValueMember = ""
        '
        'lblInvNum
        '
        Me.lblInvNum.Location = New System.Drawing.Point(572, 16)
        Me.lblInvNum.Size = New System.Drawing.Size(110, 20)
        Me.lblInvNum.Name = "lblInvNum"
        Me.lblInvNum.Text = "Inv Num"
        '
        'lblTo
        '
        Me.lblTo.Location = New System.Drawing.Point(290, 43)
        Me.lblTo.Size = New System.Drawing.Size(110, 20)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Period:"
        '
        'cmbProject2
        '
        Me.cmbProject2.Location = New System.Drawing.Point(124, 97)
        Me.cmbProject2.Size = New System.Drawing.Size(150, 21)
        Me.cmbProject2.Name = "cmbProject2"
        Me.cmbProject2.DisplayMember = ""
        Me.cmbProject2.ValueMember = ""
        '
        'cmbEmp2
        '
        Me.cmbEmp2.Location = New System.Drawing.Point(124, 97)
        Me.cmbEmp2.Size = New System.Drawing.Size(150, 21)
        Me.cmbEmp2.Name = "cmbEmp2"
        Me.cmbEmp2.DisplayMember = ""
        Me.cmbEmp2.ValueMember = ""
        '
        'cmbProject
        '
        Me.cmbProject.Location = New System.Drawing.Point(124, 70)
        Me.cmbProject.Size = New System.Drawing.Size(150, 21)
        Me.cmbProject.Name = "cmbProject"
        Me.cmbProject.DisplayMember = ""
        Me.cmbProject.ValueMember = ""
        '
        'cmbClient
        '
        Me.cmbClient.Location = New System.Drawing.Point(124, 70)
        Me.cmbClient.Size = New System.Drawing.Size(150, 21)
        Me.cmbClient.Name = "cmbClient"
        Me.cmbClient.DisplayMember = ""
        Me.cmbClient.ValueMember = ""
        '
        'cmbEmp
        '
        Me.cmbEmp.Location = New System.Drawing.Point(124, 70)
        Me.cmbEmp.Size = New System.Drawing.Size(150, 21)
        Me.cmbEmp.Name = "cmbEmp"
        Me.cmbEmp.DisplayMember = ""
        Me.cmbEmp.ValueMember = ""
        '
        'cmbClient2
        '
        Me.cmbClient2.Location = New System.Drawing.Point(124, 97)
        Me.cmbClient2.Size = New System.Drawing.Size(150, 21)
        Me.cmbClient2.Name = "cmbClient2"
        Me.cmbClient2.DisplayMember = ""
        Me.cmbClient2.ValueMember = ""
        '
        'gridBR
        '
        Me.gridBR.Location = New System.Drawing.Point(8, 168)
        Me.gridBR.Size = New System.Drawing.Size(1040, 580)
        Me.gridBR.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gridBR.Name = "gridBR"
        '
        'pnlProjectList
        '
        Me.pnlProjectList.Controls.Add(Me.btnClear)
        Me.pnlProjectList.Controls.Add(Me.btnDone)
        Me.pnlProjectList.Controls.Add(Me.lblFind)
        Me.pnlProjectList.Controls.Add(Me.txtFind)
        Me.pnlProjectList.Controls.Add(Me.picFind)
        Me.pnlProjectList.Controls.Add(Me.gridProjectList)
        Me.pnlProjectList.Location = New System.Drawing.Point(8, 412)
        Me.pnlProjectList.Size = New System.Drawing.Size(330, 322)
        Me.pnlProjectList.Name = "pnlProjectList"
        '
        'gridProjectList
        '
        Me.gridProjectList.Location = New System.Drawing.Point(8, 92)
        Me.gridProjectList.Size = New System.Drawing.Size(300, 200)
        Me.gridProjectList.Name = "gridProjectList"
        '
        'lblMinAmt
        '
        Me.lblMinAmt.Location = New System.Drawing.Point(290, 70)
        Me.lblMinAmt.Size = New System.Drawing.Size(110, 20)
        Me.lblMinAmt.Name = "lblMinAmt"
        Me.lblMinAmt.Text = "Minimum Bill Amount:"
        '
        'txtminBillAmt
        '
        Me.txtminBillAmt.Location = New System.Drawing.Point(406, 70)
        Me.txtminBillAmt.Size = New System.Drawing.Size(150, 20)
        Me.txtminBillAmt.Name = "txtminBillAmt"
        '
        'frmBillRev_Fill_Panel
        '
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.lblHowDoI)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.lblCreateRetInv)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.lblInvRev)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.gridBR)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.pnlProjectList)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.lblPhasedInv)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.dropdownProj)
        Me.frmBillRev_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frmBillRev_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmBillRev_Fill_Panel.Name = "frmBillRev_Fill_Panel"
        '
        'lblPhasedInv
        '
        Me.lblPhasedInv.Location = New System.Drawing.Point(924, 8)
        Me.lblPhasedInv.Size = New System.Drawing.Size(110, 20)
        Me.lblPhasedInv.Name = "lblPhasedInv"
        Me.lblPhasedInv.Text = "Phased Invoice"
        '
        'cboClientMgr
        '
        Me.cboClientMgr.Location = New System.Drawing.Point(124, 70)
        Me.cboClientMgr.Size = New System.Drawing.Size(150, 21)
        Me.cboClientMgr.Name = "cboClientMgr"
        Me.cboClientMgr.DisplayMember = ""
        Me.cboClientMgr.ValueMember = ""
        '
        'cboClientMgr2
        '
        Me.cboClientMgr2.Location = New System.Drawing.Point(124, 97)
        Me.cboClientMgr2.Size = New System.Drawing.Size(150, 21)
        Me.cboClientMgr2.Name = "cboClientMgr2"
        Me.cboClientMgr2.DisplayMember = ""
        Me.cboClientMgr2.ValueMember = ""
        '
        'cboContractType
        '
        Me.cboContractType.Location = New System.Drawing.Point(124, 70)
        Me.cboContractType.Size = New System.Drawing.Size(150, 21)
        Me.cboContractType.Name = "cboContractType"
        Me.cboContractType.DisplayMember = ""
        Me.cboContractType.ValueMember = ""
        '
        'dropdownProj
        '
        Me.dropdownProj.Name = "dropdownProj"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboContractType2)
        Me.Panel2.Controls.Add(Me.cmbPeriod)
        Me.Panel2.Controls.Add(Me.lblPercentComplete)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.cmbViewBy)
        Me.Panel2.Controls.Add(Me.lblInvNum)
        Me.Panel2.Controls.Add(Me.lblTo)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.cmbProject2)
        Me.Panel2.Controls.Add(Me.cmbEmp2)
        Me.Panel2.Controls.Add(Me.cmbProject)
        Me.Panel2.Controls.Add(Me.cmbClient)
        Me.Panel2.Controls.Add(Me.cmbEmp)
        Me.Panel2.Controls.Add(Me.cmbClient2)
        Me.Panel2.Controls.Add(Me.lblMinAmt)
        Me.Panel2.Controls.Add(Me.txtminBillAmt)
        Me.Panel2.Controls.Add(Me.cboClientMgr)
        Me.Panel2.Controls.Add(Me.cboClientMgr2)
        Me.Panel2.Controls.Add(Me.cboContractType)
        Me.Panel2.Controls.Add(Me.cboCG2)
        Me.Panel2.Controls.Add(Me.cboEG)
        Me.Panel2.Controls.Add(Me.cboEG2)
        Me.Panel2.Controls.Add(Me.cboPG)
        Me.Panel2.Controls.Add(Me.cboPG2)
        Me.Panel2.Controls.Add(Me.cboCG)
        Me.Panel2.Controls.Add(Me.dateTo)
        Me.Panel2.Controls.Add(Me.dateFrom)
        Me.Panel2.Controls.Add(Me.lblFrom)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.lblEmpProj)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(8, 34)
        Me.Panel2.Size = New System.Drawing.Size(734, 128)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Text = "View By"
        '
        'cboCG2
        '
        Me.cboCG2.Location = New System.Drawing.Point(124, 97)
        Me.cboCG2.Size = New System.Drawing.Size(150, 21)
        Me.cboCG2.Name = "cboCG2"
        Me.cboCG2.DisplayMember = ""
        Me.cboCG2.ValueMember = ""
        '
        'cboEG
        '
        Me.cboEG.Location = New System.Drawing.Point(124, 70)
        Me.cboEG.Size = New System.Drawing.Size(150, 21)
        Me.cboEG.Name = "cboEG"
        Me.cboEG.DisplayMember = ""
        Me.cboEG.ValueMember = ""
        '
        'cboEG2
        '
        Me.cboEG2.Location = New System.Drawing.Point(124, 97)
        Me.cboEG2.Size = New System.Drawing.Size(150, 21)
        Me.cboEG2.Name = "cboEG2"
        Me.cboEG2.DisplayMember = ""
        Me.cboEG2.ValueMember = ""
        '
        'cboPG
        '
        Me.cboPG.Location = New System.Drawing.Point(124, 70)
        Me.cboPG.Size = New System.Drawing.Size(150, 21)
        Me.cboPG.Name = "cboPG"
        Me.cboPG.DisplayMember = ""
        Me.cboPG.ValueMember = ""
        '
        'cboPG2
        '
        Me.cboPG2.Location = New System.Drawing.Point(124, 97)
        Me.cboPG2.Size = New System.Drawing.Size(150, 21)
        Me.cboPG2.Name = "cboPG2"
        Me.cboPG2.DisplayMember = ""
        Me.cboPG2.ValueMember = ""
        '
        'cboCG
        '
        Me.cboCG.Location = New System.Drawing.Point(124, 70)
        Me.cboCG.Size = New System.Drawing.Size(150, 21)
        Me.cboCG.Name = "cboCG"
        Me.cboCG.DisplayMember = ""
        Me.cboCG.ValueMember = ""
        '
        'dateTo
        '
        Me.dateTo.Location = New System.Drawing.Point(406, 43)
        Me.dateTo.Size = New System.Drawing.Size(110, 21)
        Me.dateTo.Name = "dateTo"
        '
        'dateFrom
        '
        Me.dateFrom.Location = New System.Drawing.Point(406, 16)
        Me.dateFrom.Size = New System.Drawing.Size(110, 21)
        Me.dateFrom.Name = "dateFrom"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(290, 16)
        Me.lblFrom.Size = New System.Drawing.Size(110, 20)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 97)
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = ""
        '
        'lblEmpProj
        '
        Me.lblEmpProj.Location = New System.Drawing.Point(8, 70)
        Me.lblEmpProj.Size = New System.Drawing.Size(110, 20)
        Me.lblEmpProj.Name = "lblEmpProj"
        Me.lblEmpProj.Text = "Emp Proj"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 43)
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "View By:"
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kShowActiveOnly1, kShowVendors1, kPercent1, kAutoFit1, kChange1, kWUD1, kTime1, kExp1, kMemo1, kPrintPre1, kPrint1, kDraft1, kAutoApplyRetainer1, kBestFit1, kClose1, kRefresh1, kHelp1, kGo1, kSelect1, kBillSel1, kProcess1, kAdd1, kDetails1, kCalc1})
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        kShowActiveOnly.SharedProps.Caption = "Show Active Only"
        kShowVendors.SharedProps.Caption = "Show Vendors"
        kPercent.SharedProps.Caption = "Percent"
        kAutoFit.SharedProps.Caption = "Auto Fit"
        kChange.SharedProps.Caption = "Change"
        kWUD.SharedProps.Caption = "WUD"
        kTime.SharedProps.Caption = "Time"
        kExp.SharedProps.Caption = "Exp"
        kMemo.SharedProps.Caption = "Memo"
        kPrintPre.SharedProps.Caption = "Print Pre"
        kPrint.SharedProps.Caption = "Print"
        kDraft.SharedProps.Caption = "Draft"
        kAutoApplyRetainer.SharedProps.Caption = "Auto Apply Retainer"
        kBestFit.SharedProps.Caption = "Best Fit"
        kClose.SharedProps.Caption = "Close"
        kRefresh.SharedProps.Caption = "Refresh"
        kHelp.SharedProps.Caption = "Help"
        kGo.SharedProps.Caption = "Go"
        kSelect.SharedProps.Caption = "Select"
        kBillSel.SharedProps.Caption = "Bill Sel"
        kProcess.SharedProps.Caption = "Process"
        kAdd.SharedProps.Caption = "Add"
        kDetails.SharedProps.Caption = "Details"
        kCalc.SharedProps.Caption = "Calc"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kShowActiveOnly, kShowVendors, kPercent, kAutoFit, kChange, kWUD, kTime, kExp, kMemo, kPrintPre, kPrint, kDraft, kAutoApplyRetainer, kBestFit, kClose, kRefresh, kHelp, kGo, kSelect, kBillSel, kProcess, kAdd, kDetails, kCalc})
        '
        'tbrBR
        '
        Me.tbrBR.DesignerFlags = 1
        Me.tbrBR.DockWithinContainer = Me
        Me.tbrBR.ShowFullMenusDelay = 500
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {popupBR1})
        UltraToolbar2.Visible = False
        UltraToolbar2.Text = "tbrBR"
        Me.tbrBR.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Process.SharedProps.Caption = "Process"
        BillSelected.SharedProps.Caption = "Bill Selected"
        TimeDetail.SharedProps.Caption = "Time Detail"
        ExpenseDetail.SharedProps.Caption = "Expense Detail"
        Memo.SharedProps.Caption = "Memo"
        PrintPrc.SharedProps.Caption = "Print/Prc"
        Print.SharedProps.Caption = "Print"
        DraftInv.SharedProps.Caption = "Draft Inv"
        Add.SharedProps.Caption = "Add"
        Refresh.SharedProps.Caption = "Refresh"
        SelectAll.SharedProps.Caption = "Select All"
        Search.SharedProps.Caption = "Search"
        SendtoExcel.SharedProps.Caption = "Send to Excel"
        kInvoiceDetails.SharedProps.Caption = "Invoice Details"
        kBillFinal.SharedProps.Caption = "Bill Final"
        kFilterBySelection.SharedProps.Caption = "Filter By Selection"
        popupBR.SharedProps.Caption = "popupBR"
        popupBR.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Process1, BillSelected1, TimeDetail1, ExpenseDetail1, Memo1, PrintPrc1, Print1, DraftInv1, Add1, Refresh1, SelectAll1, Search1, SendtoExcel1, kInvoiceDetails1, kBillFinal1, kFilterBySelection1})
        Me.tbrBR.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Process, BillSelected, TimeDetail, ExpenseDetail, Memo, PrintPrc, Print, DraftInv, Add, Refresh, SelectAll, Search, SendtoExcel, kInvoiceDetails, kBillFinal, kFilterBySelection, popupBR})
        Me.tbrBR.SetContextMenuUltra(Me.gridBR, "popupBR")
        '
        'f_daTransaction
        '
        Me.f_daTransaction.SelectCommand = Me.f_cmdTranSel
        Me.f_daTransaction.InsertCommand = Me.f_cmdTranIns
        Me.f_daTransaction.UpdateCommand = Me.f_cmdTranUpd
        Me.f_daTransaction.DeleteCommand = Me.f_cmdTranDel
        Me.f_daTransaction.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Transaction", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("calcAmtBillabletoDate", "calcAmtBillabletoDate"), New System.Data.Common.DataColumnMapping("calcAmtBilledtoDate", "calcAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcAmtCreditedtoDate", "calcAmtCreditedtoDate"), New System.Data.Common.DataColumnMapping("calcAmtOwedtoDate", "calcAmtOwedtoDate"), New System.Data.Common.DataColumnMapping("calcAmtPaidtoDate", "calcAmtPaidtoDate"), New System.Data.Common.DataColumnMapping("calcAmtWriteOfftoDate", "calcAmtWriteOfftoDate"), New System.Data.Common.DataColumnMapping("calcExpAmtBilledtoDate", "calcExpAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcExpTaxAmtBilledToDate", "calcExpTaxAmtBilledToDate"), New System.Data.Common.DataColumnMapping("calcExtraAmountBilledToDate", "calcExtraAmountBilledToDate"), New System.Data.Common.DataColumnMapping("calcHoursWorked", "calcHoursWorked"), New System.Data.Common.DataColumnMapping("calcLastBillAmt", "calcLastBillAmt"), New System.Data.Common.DataColumnMapping("calcLastBillDate", "calcLastBillDate"), New System.Data.Common.DataColumnMapping("calcLastBillInvNum", "calcLastBillInvNum"), New System.Data.Common.DataColumnMapping("calcLastBillPayAmt", "calcLastBillPayAmt"), New System.Data.Common.DataColumnMapping("calcMETBilledToDate", "calcMETBilledToDate"), New System.Data.Common.DataColumnMapping("calcMSTBilledToDate", "calcMSTBilledToDate"), New System.Data.Common.DataColumnMapping("calcProductAmtBilledtoDate", "calcProductAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcServiceAmtBilledtoDate", "calcServiceAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcServiceTaxAmtBilledtoDate", "calcServiceTaxAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcSubAmtBilledtoDate", "calcSubAmtBilledtoDate"), New System.Data.Common.DataColumnMapping("calcTotRetAmtApplied", "calcTotRetAmtApplied"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("CRA", "CRA"), New System.Data.Common.DataColumnMapping("CurrencyDataFormat", "CurrencyDataFormat"), New System.Data.Common.DataColumnMapping("CurrentMultiplier", "CurrentMultiplier"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("ExpAmt", "ExpAmt"), New System.Data.Common.DataColumnMapping("ExpTaxAmt", "ExpTaxAmt"), New System.Data.Common.DataColumnMapping("ExtraAmount", "ExtraAmount"), New System.Data.Common.DataColumnMapping("InvoiceDate", "InvoiceDate"), New System.Data.Common.DataColumnMapping("InvRetainerAmtApplied", "InvRetainerAmtApplied"), New System.Data.Common.DataColumnMapping("InvSendStatementFlag", "InvSendStatementFlag"), New System.Data.Common.DataColumnMapping("isDraft", "isDraft"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("LateFeeAmt", "LateFeeAmt"), New System.Data.Common.DataColumnMapping("LateFeeDate", "LateFeeDate"), New System.Data.Common.DataColumnMapping("MainExpenseTaxAmt", "MainExpenseTaxAmt"), New System.Data.Common.DataColumnMapping("MainServiceTaxAmt", "MainServiceTaxAmt"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("Other1", "Other1"), New System.Data.Common.DataColumnMapping("Other2", "Other2"), New System.Data.Common.DataColumnMapping("Other3", "Other3"), New System.Data.Common.DataColumnMapping("Other4", "Other4"), New System.Data.Common.DataColumnMapping("Other5", "Other5"), New System.Data.Common.DataColumnMapping("PayID", "PayID"), New System.Data.Common.DataColumnMapping("PayOldID", "PayOldID"), New System.Data.Common.DataColumnMapping("PercentComplete", "PercentComplete"), New System.Data.Common.DataColumnMapping("PRA", "PRA"), New System.Data.Common.DataColumnMapping("ProductAmt", "ProductAmt"), New System.Data.Common.DataColumnMapping("ProductTaxAmt", "ProductTaxAmt"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("PTTransactionID", "PTTransactionID"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("SelectionFlag", "SelectionFlag"), New System.Data.Common.DataColumnMapping("ServiceAmt", "ServiceAmt"), New System.Data.Common.DataColumnMapping("ServiceTaxAmt", "ServiceTaxAmt"), New System.Data.Common.DataColumnMapping("SubConsultantAmt", "SubConsultantAmt"), New System.Data.Common.DataColumnMapping("SubConsultantTaxAmt", "SubConsultantTaxAmt"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("TransactionDate", "TransactionDate"), New System.Data.Common.DataColumnMapping("TransactionID", "TransactionID"), New System.Data.Common.DataColumnMapping("TransactionInvBillAmt", "TransactionInvBillAmt"), New System.Data.Common.DataColumnMapping("TransactionInvDateFrom", "TransactionInvDateFrom"), New System.Data.Common.DataColumnMapping("TransactionInvDateTo", "TransactionInvDateTo"), New System.Data.Common.DataColumnMapping("TransactionInvDiscount", "TransactionInvDiscount"), New System.Data.Common.DataColumnMapping("TransactionInvLateFeeCalc", "TransactionInvLateFeeCalc"), New System.Data.Common.DataColumnMapping("TransactionInvNum", "TransactionInvNum"), New System.Data.Common.DataColumnMapping("TransactionInvPPNum", "TransactionInvPPNum"), New System.Data.Common.DataColumnMapping("TransactionInvSendBillFlag", "TransactionInvSendBillFlag"), New System.Data.Common.DataColumnMapping("TransactionInvStatus", "TransactionInvStatus"), New System.Data.Common.DataColumnMapping("TransactionJointInv", "TransactionJointInv"), New System.Data.Common.DataColumnMapping("TransactionManInv", "TransactionManInv"), New System.Data.Common.DataColumnMapping("TransactionManInvMiscAmt", "TransactionManInvMiscAmt"), New System.Data.Common.DataColumnMapping("TransactionManInvPaidToday", "TransactionManInvPaidToday"), New System.Data.Common.DataColumnMapping("TransactionMemo", "TransactionMemo"), New System.Data.Common.DataColumnMapping("TransactionMemo2", "TransactionMemo2"), New System.Data.Common.DataColumnMapping("TransactionPayAmtApplied", "TransactionPayAmtApplied"), New System.Data.Common.DataColumnMapping("TransactionPayLateFeeRecd", "TransactionPayLateFeeRecd"), New System.Data.Common.DataColumnMapping("TransNumOld", "TransNumOld"), New System.Data.Common.DataColumnMapping("UsedWUD", "UsedWUD"), New System.Data.Common.DataColumnMapping("VendorExpenseAmt", "VendorExpenseAmt"), New System.Data.Common.DataColumnMapping("VendorExpenseTaxAmt", "VendorExpenseTaxAmt"), New System.Data.Common.DataColumnMapping("VendorServiceAmt", "VendorServiceAmt"), New System.Data.Common.DataColumnMapping("VendorServiceTaxAmt", "VendorServiceTaxAmt")})})
        '
        'f_cmdTranSel
        '
        Me.f_cmdTranSel.CommandText = "SELECT calcAmtBillabletoDate, calcAmtBilledtoDate, calcAmtCreditedtoDate, calcAm" & _
            "tOwedtoDate, calcAmtPaidtoDate, calcAmtWriteOfftoDate, calcExpAmtBilledtoDate, c" & _
            "alcExpTaxAmtBilledToDate, calcExtraAmountBilledToDate, calcHoursWorked, calcLast" & _
            "BillAmt, calcLastBillDate, calcLastBillInvNum, calcLastBillPayAmt, calcMETBilled" & _
            "ToDate, calcMSTBilledToDate, calcProductAmtBilledtoDate, calcServiceAmtBilledtoD" & _
            "ate, calcServiceTaxAmtBilledtoDate, calcSubAmtBilledtoDate, calcTotRetAmtApplied" & _
            ", CliConID, ClientID, CRA, CurrencyDataFormat, CurrentMultiplier, EmployeeID, Ex" & _
            "pAmt, ExpTaxAmt, ExtraAmount, InvoiceDate, InvRetainerAmtApplied, InvSendStateme" & _
            "ntFlag, isDraft, LastUpdated, LateFeeAmt, LateFeeDate, MainExpenseTaxAmt, MainSe" & _
            "rviceTaxAmt, MessageOnInvoice, MYOBLinkID, Other1, Other2, Other3, Other4, Other" & _
            "5, PayID, PayOldID, PercentComplete, PRA, ProductAmt, ProductTaxAmt, ProjectID, " & _
            "PTLinkID, PTTransactionID, QBLinkID, SBALinkID, SelectionFlag, ServiceAmt, Servi" & _
            "ceTaxAmt, SubConsultantAmt, SubConsultantTaxAmt, TermID, TransactionDate, Transa" & _
            "ctionID, TransactionInvBillAmt, TransactionInvDateFrom, TransactionInvDateTo, Tr" & _
            "ansactionInvDiscount, TransactionInvLateFeeCalc, TransactionInvNum, TransactionI" & _
            "nvPPNum, TransactionInvSendBillFlag, TransactionInvStatus, TransactionJointInv, " & _
            "TransactionManInv, TransactionManInvMiscAmt, TransactionManInvPaidToday, Transac" & _
            "tionMemo, TransactionMemo2, TransactionPayAmtApplied, TransactionPayLateFeeRecd," & _
            " TransNumOld, UsedWUD, VendorExpenseAmt, VendorExpenseTaxAmt, VendorServiceAmt, " & _
            "VendorServiceTaxAmt FROM TransactionTable"
        '
        'f_cmdTranIns
        '
        Me.f_cmdTranIns.CommandText = "INSERT INTO TransactionTable (calcAmtBillabletoDate, calcAmtBilledtoDate, calcAm" & _
            "tCreditedtoDate, calcAmtOwedtoDate, calcAmtPaidtoDate, calcAmtWriteOfftoDate, ca" & _
            "lcExpAmtBilledtoDate, calcExpTaxAmtBilledToDate, calcExtraAmountBilledToDate, ca" & _
            "lcHoursWorked, calcLastBillAmt, calcLastBillDate, calcLastBillInvNum, calcLastBi" & _
            "llPayAmt, calcMETBilledToDate, calcMSTBilledToDate, calcProductAmtBilledtoDate, " & _
            "calcServiceAmtBilledtoDate, calcServiceTaxAmtBilledtoDate, calcSubAmtBilledtoDat" & _
            "e, calcTotRetAmtApplied, CliConID, ClientID, CRA, CurrencyDataFormat, CurrentMul" & _
            "tiplier, EmployeeID, ExpAmt, ExpTaxAmt, ExtraAmount, InvoiceDate, InvRetainerAmt" & _
            "Applied, InvSendStatementFlag, isDraft, LastUpdated, LateFeeAmt, LateFeeDate, Ma" & _
            "inExpenseTaxAmt, MainServiceTaxAmt, MessageOnInvoice, MYOBLinkID, Other1, Other2" & _
            ", Other3, Other4, Other5, PayID, PayOldID, PercentComplete, PRA, ProductAmt, Pro" & _
            "ductTaxAmt, ProjectID, PTLinkID, PTTransactionID, QBLinkID, SBALinkID, Selection" & _
            "Flag, ServiceAmt, ServiceTaxAmt, SubConsultantAmt, SubConsultantTaxAmt, TermID, " & _
            "TransactionDate, TransactionID, TransactionInvBillAmt, TransactionInvDateFrom, T" & _
            "ransactionInvDateTo, TransactionInvDiscount, TransactionInvLateFeeCalc, Transact" & _
            "ionInvNum, TransactionInvPPNum, TransactionInvSendBillFlag, TransactionInvStatus" & _
            ", TransactionJointInv, TransactionManInv, TransactionManInvMiscAmt, TransactionM" & _
            "anInvPaidToday, TransactionMemo, TransactionMemo2, TransactionPayAmtApplied, Tra" & _
            "nsactionPayLateFeeRecd, TransNumOld, UsedWUD, VendorExpenseAmt, VendorExpenseTax" & _
            "Amt, VendorServiceAmt, VendorServiceTaxAmt) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?" & _
            ", ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, " & _
            "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?," & _
            " ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Me.f_cmdTranIns.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("calcAmtBillabletoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBillabletoDate"), New System.Data.OleDb.OleDbParameter("calcAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtCreditedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtCreditedtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtOwedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtOwedtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtPaidtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtPaidtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtWriteOfftoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtWriteOfftoDate"), New System.Data.OleDb.OleDbParameter("calcExpAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcExpTaxAmtBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpTaxAmtBilledToDate"), New System.Data.OleDb.OleDbParameter("calcExtraAmountBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExtraAmountBilledToDate"), New System.Data.OleDb.OleDbParameter("calcHoursWorked", System.Data.OleDb.OleDbType.Double, 0, "calcHoursWorked"), New System.Data.OleDb.OleDbParameter("calcLastBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillAmt"), New System.Data.OleDb.OleDbParameter("calcLastBillDate", System.Data.OleDb.OleDbType.[Date], 0, "calcLastBillDate"), New System.Data.OleDb.OleDbParameter("calcLastBillInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "calcLastBillInvNum"), New System.Data.OleDb.OleDbParameter("calcLastBillPayAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillPayAmt"), New System.Data.OleDb.OleDbParameter("calcMETBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMETBilledToDate"), New System.Data.OleDb.OleDbParameter("calcMSTBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMSTBilledToDate"), New System.Data.OleDb.OleDbParameter("calcProductAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcProductAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcServiceAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcServiceTaxAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceTaxAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcSubAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcSubAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcTotRetAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "calcTotRetAmtApplied"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("CRA", System.Data.OleDb.OleDbType.Currency, 0, "CRA"), New System.Data.OleDb.OleDbParameter("CurrencyDataFormat", System.Data.OleDb.OleDbType.VarWChar, 0, "CurrencyDataFormat"), New System.Data.OleDb.OleDbParameter("CurrentMultiplier", System.Data.OleDb.OleDbType.SmallInt, 0, "CurrentMultiplier"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpAmt"), New System.Data.OleDb.OleDbParameter("ExpTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpTaxAmt"), New System.Data.OleDb.OleDbParameter("ExtraAmount", System.Data.OleDb.OleDbType.Currency, 0, "ExtraAmount"), New System.Data.OleDb.OleDbParameter("InvoiceDate", System.Data.OleDb.OleDbType.[Date], 0, "InvoiceDate"), New System.Data.OleDb.OleDbParameter("InvRetainerAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "InvRetainerAmtApplied"), New System.Data.OleDb.OleDbParameter("InvSendStatementFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "InvSendStatementFlag"), New System.Data.OleDb.OleDbParameter("isDraft", System.Data.OleDb.OleDbType.SmallInt, 0, "isDraft"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("LateFeeAmt", System.Data.OleDb.OleDbType.Currency, 0, "LateFeeAmt"), New System.Data.OleDb.OleDbParameter("LateFeeDate", System.Data.OleDb.OleDbType.[Date], 0, "LateFeeDate"), New System.Data.OleDb.OleDbParameter("MainExpenseTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainExpenseTaxAmt"), New System.Data.OleDb.OleDbParameter("MainServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainServiceTaxAmt"), New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 0, "MessageOnInvoice"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("Other1", System.Data.OleDb.OleDbType.VarWChar, 0, "Other1"), New System.Data.OleDb.OleDbParameter("Other2", System.Data.OleDb.OleDbType.VarWChar, 0, "Other2"), New System.Data.OleDb.OleDbParameter("Other3", System.Data.OleDb.OleDbType.VarWChar, 0, "Other3"), New System.Data.OleDb.OleDbParameter("Other4", System.Data.OleDb.OleDbType.VarWChar, 0, "Other4"), New System.Data.OleDb.OleDbParameter("Other5", System.Data.OleDb.OleDbType.VarWChar, 0, "Other5"), New System.Data.OleDb.OleDbParameter("PayID", System.Data.OleDb.OleDbType.Guid, 0, "PayID"), New System.Data.OleDb.OleDbParameter("PayOldID", System.Data.OleDb.OleDbType.Guid, 0, "PayOldID"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.SmallInt, 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("PRA", System.Data.OleDb.OleDbType.Currency, 0, "PRA"), New System.Data.OleDb.OleDbParameter("ProductAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductAmt"), New System.Data.OleDb.OleDbParameter("ProductTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductTaxAmt"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("PTTransactionID", System.Data.OleDb.OleDbType.Integer, 0, "PTTransactionID"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, "SelectionFlag"), New System.Data.OleDb.OleDbParameter("ServiceAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceAmt"), New System.Data.OleDb.OleDbParameter("ServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceTaxAmt"), New System.Data.OleDb.OleDbParameter("SubConsultantAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantAmt"), New System.Data.OleDb.OleDbParameter("SubConsultantTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantTaxAmt"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("TransactionDate", System.Data.OleDb.OleDbType.[Date], 0, "TransactionDate"), New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), New System.Data.OleDb.OleDbParameter("TransactionInvBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvBillAmt"), New System.Data.OleDb.OleDbParameter("TransactionInvDateFrom", System.Data.OleDb.OleDbType.[Date], 0, "TransactionInvDateFrom"), New System.Data.OleDb.OleDbParameter("TransactionInvDateTo", System.Data.OleDb.OleDbType.[Date], 0, "TransactionInvDateTo"), New System.Data.OleDb.OleDbParameter("TransactionInvDiscount", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvDiscount"), New System.Data.OleDb.OleDbParameter("TransactionInvLateFeeCalc", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvLateFeeCalc"), New System.Data.OleDb.OleDbParameter("TransactionInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvNum"), New System.Data.OleDb.OleDbParameter("TransactionInvPPNum", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionInvPPNum"), New System.Data.OleDb.OleDbParameter("TransactionInvSendBillFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvSendBillFlag"), New System.Data.OleDb.OleDbParameter("TransactionInvStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvStatus"), New System.Data.OleDb.OleDbParameter("TransactionJointInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionJointInv"), New System.Data.OleDb.OleDbParameter("TransactionManInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionManInv"), New System.Data.OleDb.OleDbParameter("TransactionManInvMiscAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvMiscAmt"), New System.Data.OleDb.OleDbParameter("TransactionManInvPaidToday", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvPaidToday"), New System.Data.OleDb.OleDbParameter("TransactionMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo"), New System.Data.OleDb.OleDbParameter("TransactionMemo2", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo2"), New System.Data.OleDb.OleDbParameter("TransactionPayAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayAmtApplied"), New System.Data.OleDb.OleDbParameter("TransactionPayLateFeeRecd", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayLateFeeRecd"), New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"), New System.Data.OleDb.OleDbParameter("UsedWUD", System.Data.OleDb.OleDbType.SmallInt, 0, "UsedWUD"), New System.Data.OleDb.OleDbParameter("VendorExpenseAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseAmt"), New System.Data.OleDb.OleDbParameter("VendorExpenseTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseTaxAmt"), New System.Data.OleDb.OleDbParameter("VendorServiceAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceAmt"), New System.Data.OleDb.OleDbParameter("VendorServiceTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceTaxAmt")})
        '
        'f_cmdTranUpd
        '
        Me.f_cmdTranUpd.CommandText = "UPDATE TransactionTable SET calcAmtBillabletoDate = ?, calcAmtBilledtoDate = ?, " & _
            "calcAmtCreditedtoDate = ?, calcAmtOwedtoDate = ?, calcAmtPaidtoDate = ?, calcAmt" & _
            "WriteOfftoDate = ?, calcExpAmtBilledtoDate = ?, calcExpTaxAmtBilledToDate = ?, c" & _
            "alcExtraAmountBilledToDate = ?, calcHoursWorked = ?, calcLastBillAmt = ?, calcLa" & _
            "stBillDate = ?, calcLastBillInvNum = ?, calcLastBillPayAmt = ?, calcMETBilledToD" & _
            "ate = ?, calcMSTBilledToDate = ?, calcProductAmtBilledtoDate = ?, calcServiceAmt" & _
            "BilledtoDate = ?, calcServiceTaxAmtBilledtoDate = ?, calcSubAmtBilledtoDate = ?," & _
            " calcTotRetAmtApplied = ?, CliConID = ?, ClientID = ?, CRA = ?, CurrencyDataForm" & _
            "at = ?, CurrentMultiplier = ?, EmployeeID = ?, ExpAmt = ?, ExpTaxAmt = ?, ExtraA" & _
            "mount = ?, InvoiceDate = ?, InvRetainerAmtApplied = ?, InvSendStatementFlag = ?," & _
            " isDraft = ?, LastUpdated = ?, LateFeeAmt = ?, LateFeeDate = ?, MainExpenseTaxAm" & _
            "t = ?, MainServiceTaxAmt = ?, MessageOnInvoice = ?, MYOBLinkID = ?, Other1 = ?, " & _
            "Other2 = ?, Other3 = ?, Other4 = ?, Other5 = ?, PayID = ?, PayOldID = ?, Percent" & _
            "Complete = ?, PRA = ?, ProductAmt = ?, ProductTaxAmt = ?, ProjectID = ?, PTLinkI" & _
            "D = ?, PTTransactionID = ?, QBLinkID = ?, SBALinkID = ?, SelectionFlag = ?, Serv" & _
            "iceAmt = ?, ServiceTaxAmt = ?, SubConsultantAmt = ?, SubConsultantTaxAmt = ?, Te" & _
            "rmID = ?, TransactionDate = ?, TransactionID = ?, TransactionInvBillAmt = ?, Tra" & _
            "nsactionInvDateFrom = ?, TransactionInvDateTo = ?, TransactionInvDiscount = ?, T" & _
            "ransactionInvLateFeeCalc = ?, TransactionInvNum = ?, TransactionInvPPNum = ?, Tr" & _
            "ansactionInvSendBillFlag = ?, TransactionInvStatus = ?, TransactionJointInv = ?," & _
            " TransactionManInv = ?, TransactionManInvMiscAmt = ?, TransactionManInvPaidToday" & _
            " = ?, TransactionMemo = ?, TransactionMemo2 = ?, TransactionPayAmtApplied = ?, T" & _
            "ransactionPayLateFeeRecd = ?, TransNumOld = ?, UsedWUD = ?, VendorExpenseAmt = ?" & _
            ", VendorExpenseTaxAmt = ?, VendorServiceAmt = ?, VendorServiceTaxAmt = ? WHERE (" & _
            "TransactionID = ?)"
        Me.f_cmdTranUpd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("calcAmtBillabletoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBillabletoDate"), New System.Data.OleDb.OleDbParameter("calcAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtCreditedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtCreditedtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtOwedtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtOwedtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtPaidtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtPaidtoDate"), New System.Data.OleDb.OleDbParameter("calcAmtWriteOfftoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcAmtWriteOfftoDate"), New System.Data.OleDb.OleDbParameter("calcExpAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcExpTaxAmtBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExpTaxAmtBilledToDate"), New System.Data.OleDb.OleDbParameter("calcExtraAmountBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcExtraAmountBilledToDate"), New System.Data.OleDb.OleDbParameter("calcHoursWorked", System.Data.OleDb.OleDbType.Double, 0, "calcHoursWorked"), New System.Data.OleDb.OleDbParameter("calcLastBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillAmt"), New System.Data.OleDb.OleDbParameter("calcLastBillDate", System.Data.OleDb.OleDbType.[Date], 0, "calcLastBillDate"), New System.Data.OleDb.OleDbParameter("calcLastBillInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "calcLastBillInvNum"), New System.Data.OleDb.OleDbParameter("calcLastBillPayAmt", System.Data.OleDb.OleDbType.Currency, 0, "calcLastBillPayAmt"), New System.Data.OleDb.OleDbParameter("calcMETBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMETBilledToDate"), New System.Data.OleDb.OleDbParameter("calcMSTBilledToDate", System.Data.OleDb.OleDbType.Currency, 0, "calcMSTBilledToDate"), New System.Data.OleDb.OleDbParameter("calcProductAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcProductAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcServiceAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcServiceTaxAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcServiceTaxAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcSubAmtBilledtoDate", System.Data.OleDb.OleDbType.Currency, 0, "calcSubAmtBilledtoDate"), New System.Data.OleDb.OleDbParameter("calcTotRetAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "calcTotRetAmtApplied"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("CRA", System.Data.OleDb.OleDbType.Currency, 0, "CRA"), New System.Data.OleDb.OleDbParameter("CurrencyDataFormat", System.Data.OleDb.OleDbType.VarWChar, 0, "CurrencyDataFormat"), New System.Data.OleDb.OleDbParameter("CurrentMultiplier", System.Data.OleDb.OleDbType.SmallInt, 0, "CurrentMultiplier"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 0, "EmployeeID"), New System.Data.OleDb.OleDbParameter("ExpAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpAmt"), New System.Data.OleDb.OleDbParameter("ExpTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ExpTaxAmt"), New System.Data.OleDb.OleDbParameter("ExtraAmount", System.Data.OleDb.OleDbType.Currency, 0, "ExtraAmount"), New System.Data.OleDb.OleDbParameter("InvoiceDate", System.Data.OleDb.OleDbType.[Date], 0, "InvoiceDate"), New System.Data.OleDb.OleDbParameter("InvRetainerAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "InvRetainerAmtApplied"), New System.Data.OleDb.OleDbParameter("InvSendStatementFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "InvSendStatementFlag"), New System.Data.OleDb.OleDbParameter("isDraft", System.Data.OleDb.OleDbType.SmallInt, 0, "isDraft"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("LateFeeAmt", System.Data.OleDb.OleDbType.Currency, 0, "LateFeeAmt"), New System.Data.OleDb.OleDbParameter("LateFeeDate", System.Data.OleDb.OleDbType.[Date], 0, "LateFeeDate"), New System.Data.OleDb.OleDbParameter("MainExpenseTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainExpenseTaxAmt"), New System.Data.OleDb.OleDbParameter("MainServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "MainServiceTaxAmt"), New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 0, "MessageOnInvoice"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.Integer, 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("Other1", System.Data.OleDb.OleDbType.VarWChar, 0, "Other1"), New System.Data.OleDb.OleDbParameter("Other2", System.Data.OleDb.OleDbType.VarWChar, 0, "Other2"), New System.Data.OleDb.OleDbParameter("Other3", System.Data.OleDb.OleDbType.VarWChar, 0, "Other3"), New System.Data.OleDb.OleDbParameter("Other4", System.Data.OleDb.OleDbType.VarWChar, 0, "Other4"), New System.Data.OleDb.OleDbParameter("Other5", System.Data.OleDb.OleDbType.VarWChar, 0, "Other5"), New System.Data.OleDb.OleDbParameter("PayID", System.Data.OleDb.OleDbType.Guid, 0, "PayID"), New System.Data.OleDb.OleDbParameter("PayOldID", System.Data.OleDb.OleDbType.Guid, 0, "PayOldID"), New System.Data.OleDb.OleDbParameter("PercentComplete", System.Data.OleDb.OleDbType.SmallInt, 0, "PercentComplete"), New System.Data.OleDb.OleDbParameter("PRA", System.Data.OleDb.OleDbType.Currency, 0, "PRA"), New System.Data.OleDb.OleDbParameter("ProductAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductAmt"), New System.Data.OleDb.OleDbParameter("ProductTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ProductTaxAmt"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("PTTransactionID", System.Data.OleDb.OleDbType.Integer, 0, "PTTransactionID"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("SelectionFlag", System.Data.OleDb.OleDbType.SmallInt, 0, "SelectionFlag"), New System.Data.OleDb.OleDbParameter("ServiceAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceAmt"), New System.Data.OleDb.OleDbParameter("ServiceTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "ServiceTaxAmt"), New System.Data.OleDb.OleDbParameter("SubConsultantAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantAmt"), New System.Data.OleDb.OleDbParameter("SubConsultantTaxAmt", System.Data.OleDb.OleDbType.Currency, 0, "SubConsultantTaxAmt"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("TransactionDate", System.Data.OleDb.OleDbType.[Date], 0, "TransactionDate"), New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), New System.Data.OleDb.OleDbParameter("TransactionInvBillAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvBillAmt"), New System.Data.OleDb.OleDbParameter("TransactionInvDateFrom", System.Data.OleDb.OleDbType.[Date], 0, "TransactionInvDateFrom"), New System.Data.OleDb.OleDbParameter("TransactionInvDateTo", System.Data.OleDb.OleDbType.[Date], 0, "TransactionInvDateTo"), New System.Data.OleDb.OleDbParameter("TransactionInvDiscount", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvDiscount"), New System.Data.OleDb.OleDbParameter("TransactionInvLateFeeCalc", System.Data.OleDb.OleDbType.Currency, 0, "TransactionInvLateFeeCalc"), New System.Data.OleDb.OleDbParameter("TransactionInvNum", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvNum"), New System.Data.OleDb.OleDbParameter("TransactionInvPPNum", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionInvPPNum"), New System.Data.OleDb.OleDbParameter("TransactionInvSendBillFlag", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvSendBillFlag"), New System.Data.OleDb.OleDbParameter("TransactionInvStatus", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionInvStatus"), New System.Data.OleDb.OleDbParameter("TransactionJointInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionJointInv"), New System.Data.OleDb.OleDbParameter("TransactionManInv", System.Data.OleDb.OleDbType.SmallInt, 0, "TransactionManInv"), New System.Data.OleDb.OleDbParameter("TransactionManInvMiscAmt", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvMiscAmt"), New System.Data.OleDb.OleDbParameter("TransactionManInvPaidToday", System.Data.OleDb.OleDbType.Currency, 0, "TransactionManInvPaidToday"), New System.Data.OleDb.OleDbParameter("TransactionMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo"), New System.Data.OleDb.OleDbParameter("TransactionMemo2", System.Data.OleDb.OleDbType.VarWChar, 0, "TransactionMemo2"), New System.Data.OleDb.OleDbParameter("TransactionPayAmtApplied", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayAmtApplied"), New System.Data.OleDb.OleDbParameter("TransactionPayLateFeeRecd", System.Data.OleDb.OleDbType.Currency, 0, "TransactionPayLateFeeRecd"), New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"), New System.Data.OleDb.OleDbParameter("UsedWUD", System.Data.OleDb.OleDbType.SmallInt, 0, "UsedWUD"), New System.Data.OleDb.OleDbParameter("VendorExpenseAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseAmt"), New System.Data.OleDb.OleDbParameter("VendorExpenseTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorExpenseTaxAmt"), New System.Data.OleDb.OleDbParameter("VendorServiceAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceAmt"), New System.Data.OleDb.OleDbParameter("VendorServiceTaxAmt", System.Data.OleDb.OleDbType.Double, 0, "VendorServiceTaxAmt"), New System.Data.OleDb.OleDbParameter("Original_TransactionID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransactionID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'f_cmdTranDel
        '
        Me.f_cmdTranDel.CommandText = "DELETE FROM TransactionTable WHERE (TransactionID = ?)"
        Me.f_cmdTranDel.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_TransactionID", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "TransactionID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'frmBillRev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1056, 810)
        Me.Controls.Add(Me.frmBillRev_Fill_Panel)
        Me.Controls.Add(Me._frmBillRev_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmBillRev_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmBillRev_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmBillRev_Toolbars_Dock_Area_Bottom)
        Me.Name = "frmBillRev"
        Me.Text = "Billing Review"
        Me.pnlProjectList.ResumeLayout(False)
        Me.frmBillRev_Fill_Panel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
