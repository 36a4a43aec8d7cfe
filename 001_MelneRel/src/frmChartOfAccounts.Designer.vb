<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartOfAccounts
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("keyTB")
        Dim TextBoxTool1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kFilter")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetFilter")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kShowDetailTab")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kFilter")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kFilter")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTBNew")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBack")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kShowDetailTab")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TextBoxTool1_1 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim PopupMenuTool5_1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim ButtonTool16_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim ButtonTool17_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetQB")
        Dim ButtonTool18_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetSBA")
        Dim ButtonTool15_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetQB")
        Dim ButtonTool18_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetSBA")
        Dim ButtonTool16_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool4_1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kFilter")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6_1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim ButtonTool4_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim PopupMenuTool3_1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5_1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool7_1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim ButtonTool9_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTBNew")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBack")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetFilter")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kPopupTB")
        Dim ButtonTool14_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool12_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBack")
        Dim ButtonTool9_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kTBNew")
        Dim ButtonTool13_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool11_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool7_3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kEdit")
        Dim ButtonTool5_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool3_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool2_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim PopupMenuTool3_2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kGridFit")
        Dim StateButtonTool7_2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBestFit", "")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChartOfAccounts))
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridChartOfAccounts = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.TabPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.TabPage2_Fill_Panel = New System.Windows.Forms.Panel
        Me.txtOpeningBalance = New Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbBalanceDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.chkIsActive = New System.Windows.Forms.CheckBox
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.txtAccountNo = New System.Windows.Forms.TextBox
        Me.lblAccName = New System.Windows.Forms.Label
        Me.cmbSubAccount = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbAccountType = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblAccNo = New System.Windows.Forms.Label
        Me.lblAccType = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.frmChartOfAccounts_Fill_Panel = New System.Windows.Forms.Panel
        Me.TabChartOfAccounts = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.cmdSelectChartOfAcc = New System.Data.OleDb.OleDbCommand
        Me.cmdInsertChartOfAcc = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdateChartOfAcc = New System.Data.OleDb.OleDbCommand
        Me.cmdDeleteChartOfAcc = New System.Data.OleDb.OleDbCommand
        Me.daChartOfAcc = New System.Data.OleDb.OleDbDataAdapter
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TabPage1.SuspendLayout()
        CType(Me.gridChartOfAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage2_Fill_Panel.SuspendLayout()
        CType(Me.txtOpeningBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBalanceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSubAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAccountType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabChartOfAccounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabChartOfAccounts.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gridChartOfAccounts)
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(606, 461)
        '
        'gridChartOfAccounts
        '
        Me.gridChartOfAccounts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB.SetContextMenuUltra(Me.gridChartOfAccounts, "kPopupTB")
        Me.gridChartOfAccounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridChartOfAccounts.Location = New System.Drawing.Point(3, 5)
        Me.gridChartOfAccounts.Name = "gridChartOfAccounts"
        Me.gridChartOfAccounts.Size = New System.Drawing.Size(600, 428)
        Me.gridChartOfAccounts.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabPage2_Fill_Panel)
        Me.TabPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(606, 436)
        '
        'TabPage2_Fill_Panel
        '
        Me.TabPage2_Fill_Panel.Controls.Add(Me.txtOpeningBalance)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label5)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.cmbBalanceDate)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label9)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label8)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.chkIsActive)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.txtAccountName)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.txtAccountNo)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.lblAccName)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.cmbSubAccount)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.cmbAccountType)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label10)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label7)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.lblAccNo)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.lblAccType)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.txtMemo)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label4)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label2)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label3)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label79)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label1)
        Me.TabPage2_Fill_Panel.Controls.Add(Me.Label78)
        Me.TabPage2_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage2_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.TabPage2_Fill_Panel.Name = "TabPage2_Fill_Panel"
        Me.TabPage2_Fill_Panel.Size = New System.Drawing.Size(606, 436)
        Me.TabPage2_Fill_Panel.TabIndex = 0
        '
        'txtOpeningBalance
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.txtOpeningBalance.Appearance = Appearance1
        Me.txtOpeningBalance.BackColor = System.Drawing.Color.White
        Me.txtOpeningBalance.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.txtOpeningBalance.Location = New System.Drawing.Point(197, 209)
        Me.txtOpeningBalance.Name = "txtOpeningBalance"
        Me.txtOpeningBalance.NumericType = Infragistics.Win.UltraWinEditors.NumericType.Double
        Me.txtOpeningBalance.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtOpeningBalance.Size = New System.Drawing.Size(275, 21)
        Me.txtOpeningBalance.TabIndex = 4
        Me.txtOpeningBalance.UseAppStyling = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(52, 332)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 19)
        Me.Label5.TabIndex = 530
        Me.Label5.Text = "Account Description:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbBalanceDate
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Me.cmbBalanceDate.Appearance = Appearance2
        Me.cmbBalanceDate.BackColor = System.Drawing.Color.White
        Me.cmbBalanceDate.DateTime = New Date(2005, 1, 31, 0, 0, 0, 0)
        Me.cmbBalanceDate.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbBalanceDate.Location = New System.Drawing.Point(197, 242)
        Me.cmbBalanceDate.Name = "cmbBalanceDate"
        Me.cmbBalanceDate.Size = New System.Drawing.Size(275, 19)
        Me.cmbBalanceDate.TabIndex = 5
        Me.cmbBalanceDate.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.cmbBalanceDate.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbBalanceDate.Value = New Date(2005, 1, 31, 0, 0, 0, 0)
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(72, 242)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 19)
        Me.Label9.TabIndex = 529
        Me.Label9.Text = "Balance As of:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(72, 209)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 19)
        Me.Label8.TabIndex = 529
        Me.Label8.Text = "Opening Balance:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIsActive
        '
        Me.chkIsActive.AutoSize = True
        Me.chkIsActive.BackColor = System.Drawing.Color.Transparent
        Me.chkIsActive.Location = New System.Drawing.Point(197, 279)
        Me.chkIsActive.Name = "chkIsActive"
        Me.chkIsActive.Size = New System.Drawing.Size(64, 17)
        Me.chkIsActive.TabIndex = 6
        Me.chkIsActive.Text = "Inactive"
        Me.chkIsActive.UseVisualStyleBackColor = False
        '
        'txtAccountName
        '
        Me.txtAccountName.BackColor = System.Drawing.SystemColors.Info
        Me.txtAccountName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtAccountName.Location = New System.Drawing.Point(197, 83)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(275, 20)
        Me.txtAccountName.TabIndex = 1
        '
        'txtAccountNo
        '
        Me.txtAccountNo.BackColor = System.Drawing.SystemColors.Info
        Me.txtAccountNo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtAccountNo.Location = New System.Drawing.Point(197, 119)
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(275, 20)
        Me.txtAccountNo.TabIndex = 2
        '
        'lblAccName
        '
        Me.lblAccName.BackColor = System.Drawing.Color.Transparent
        Me.lblAccName.Location = New System.Drawing.Point(87, 84)
        Me.lblAccName.Name = "lblAccName"
        Me.lblAccName.Size = New System.Drawing.Size(101, 19)
        Me.lblAccName.TabIndex = 525
        Me.lblAccName.Text = "Account Name:"
        Me.lblAccName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSubAccount
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Me.cmbSubAccount.Appearance = Appearance3
        Me.cmbSubAccount.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbSubAccount.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbSubAccount.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbSubAccount.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbSubAccount.Location = New System.Drawing.Point(197, 174)
        Me.cmbSubAccount.Name = "cmbSubAccount"
        Me.cmbSubAccount.Size = New System.Drawing.Size(275, 20)
        Me.cmbSubAccount.TabIndex = 3
        Me.cmbSubAccount.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbAccountType
        '
        Appearance4.BackColor = System.Drawing.SystemColors.Info
        Me.cmbAccountType.Appearance = Appearance4
        Me.cmbAccountType.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbAccountType.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Appearance5.BackColor = System.Drawing.SystemColors.Info
        Me.cmbAccountType.DisplayLayout.Appearance = Appearance5
        Me.cmbAccountType.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbAccountType.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbAccountType.Location = New System.Drawing.Point(197, 47)
        Me.cmbAccountType.Name = "cmbAccountType"
        Me.cmbAccountType.Size = New System.Drawing.Size(275, 20)
        Me.cmbAccountType.TabIndex = 0
        Me.cmbAccountType.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(109, 277)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 19)
        Me.Label10.TabIndex = 525
        Me.Label10.Text = "Status:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(102, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 19)
        Me.Label7.TabIndex = 525
        Me.Label7.Text = "Sub Account of:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccNo
        '
        Me.lblAccNo.BackColor = System.Drawing.Color.Transparent
        Me.lblAccNo.Location = New System.Drawing.Point(41, 120)
        Me.lblAccNo.Name = "lblAccNo"
        Me.lblAccNo.Size = New System.Drawing.Size(147, 19)
        Me.lblAccNo.TabIndex = 525
        Me.lblAccNo.Text = "Account Number:"
        Me.lblAccNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAccType
        '
        Me.lblAccType.BackColor = System.Drawing.Color.Transparent
        Me.lblAccType.Location = New System.Drawing.Point(109, 48)
        Me.lblAccType.Name = "lblAccType"
        Me.lblAccType.Size = New System.Drawing.Size(79, 19)
        Me.lblAccType.TabIndex = 525
        Me.lblAccType.Text = "Account Type:"
        Me.lblAccType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMemo
        '
        Me.txtMemo.AcceptsReturn = True
        Me.txtMemo.BackColor = System.Drawing.Color.White
        Me.txtMemo.Location = New System.Drawing.Point(197, 332)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMemo.Size = New System.Drawing.Size(275, 94)
        Me.txtMemo.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(141, 313)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label4.Size = New System.Drawing.Size(385, 2)
        Me.Label4.TabIndex = 523
        Me.Label4.Tag = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(141, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(385, 2)
        Me.Label2.TabIndex = 523
        Me.Label2.Tag = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(38, 307)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 20)
        Me.Label3.TabIndex = 522
        Me.Label3.Text = "Account Description"
        '
        'Label79
        '
        Me.Label79.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label79.Location = New System.Drawing.Point(91, 26)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label79.Size = New System.Drawing.Size(435, 2)
        Me.Label79.TabIndex = 523
        Me.Label79.Tag = ""
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Location = New System.Drawing.Point(38, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 20)
        Me.Label1.TabIndex = 522
        Me.Label1.Text = "Account Information"
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.Transparent
        Me.Label78.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label78.Location = New System.Drawing.Point(38, 21)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(56, 16)
        Me.Label78.TabIndex = 522
        Me.Label78.Text = "Account"
        '
        'frmChartOfAccounts_Fill_Panel
        '
        Me.frmChartOfAccounts_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmChartOfAccounts_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmChartOfAccounts_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmChartOfAccounts_Fill_Panel.Name = "frmChartOfAccounts_Fill_Panel"
        Me.frmChartOfAccounts_Fill_Panel.Size = New System.Drawing.Size(606, 461)
        Me.frmChartOfAccounts_Fill_Panel.TabIndex = 0
        '
        'TabChartOfAccounts
        '
        Me.TabChartOfAccounts.BackColorInternal = System.Drawing.Color.Transparent
        Me.TabChartOfAccounts.Controls.Add(Me.TabPage1)
        Me.TabChartOfAccounts.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabChartOfAccounts.Controls.Add(Me.TabPage2)
        Me.TabChartOfAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabChartOfAccounts.Location = New System.Drawing.Point(0, 50)
        Me.TabChartOfAccounts.Name = "TabChartOfAccounts"
        Me.TabChartOfAccounts.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabChartOfAccounts.Size = New System.Drawing.Size(606, 461)
        Me.TabChartOfAccounts.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.WindowsXPTaskbarToggleButton
        Me.TabChartOfAccounts.TabIndex = 506
        Me.TabChartOfAccounts.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.MultiLine
        Me.TabChartOfAccounts.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft
        UltraTab1.Key = "kGeneral"
        UltraTab1.TabPage = Me.TabPage1
        UltraTab1.Text = "General"
        UltraTab2.Key = "kNewAccount"
        UltraTab2.TabPage = Me.TabPage2
        UltraTab2.Text = "New Chart of Account"
        Me.TabChartOfAccounts.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.TabChartOfAccounts.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(606, 461)
        '
        'cmdSelectChartOfAcc
        '
        Me.cmdSelectChartOfAcc.CommandText = "SELECT AccountList.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM AccountList"
        '
        'cmdInsertChartOfAcc
        '
        Me.cmdInsertChartOfAcc.CommandText = resources.GetString("cmdInsertChartOfAcc.CommandText")
        Me.cmdInsertChartOfAcc.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("AccountID", System.Data.OleDb.OleDbType.VarWChar, 0, "AccountID"), New System.Data.OleDb.OleDbParameter("AccountTypeID", System.Data.OleDb.OleDbType.SmallInt, 0, "AccountTypeID"), New System.Data.OleDb.OleDbParameter("AccountName", System.Data.OleDb.OleDbType.VarWChar, 0, "AccountName"), New System.Data.OleDb.OleDbParameter("ParentAccountID", System.Data.OleDb.OleDbType.VarWChar, 0, "ParentAccountID"), New System.Data.OleDb.OleDbParameter("AccountDesc", System.Data.OleDb.OleDbType.VarWChar, 0, "AccountDesc"), New System.Data.OleDb.OleDbParameter("OpenBalance", System.Data.OleDb.OleDbType.Currency, 0, "OpenBalance"), New System.Data.OleDb.OleDbParameter("OpenBalanceDate", System.Data.OleDb.OleDbType.[Date], 0, "OpenBalanceDate"), New System.Data.OleDb.OleDbParameter("IsInActive", System.Data.OleDb.OleDbType.SmallInt, 0, "IsInActive"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID")})
        '
        'cmdUpdateChartOfAcc
        '
        Me.cmdUpdateChartOfAcc.CommandText = resources.GetString("cmdUpdateChartOfAcc.CommandText")
        Me.cmdUpdateChartOfAcc.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("AccountID", System.Data.OleDb.OleDbType.VarWChar, 0, "AccountID"), New System.Data.OleDb.OleDbParameter("AccountTypeID", System.Data.OleDb.OleDbType.SmallInt, 0, "AccountTypeID"), New System.Data.OleDb.OleDbParameter("AccountName", System.Data.OleDb.OleDbType.VarWChar, 0, "AccountName"), New System.Data.OleDb.OleDbParameter("ParentAccountID", System.Data.OleDb.OleDbType.VarWChar, 0, "ParentAccountID"), New System.Data.OleDb.OleDbParameter("AccountDesc", System.Data.OleDb.OleDbType.VarWChar, 0, "AccountDesc"), New System.Data.OleDb.OleDbParameter("OpenBalance", System.Data.OleDb.OleDbType.Currency, 0, "OpenBalance"), New System.Data.OleDb.OleDbParameter("OpenBalanceDate", System.Data.OleDb.OleDbType.[Date], 0, "OpenBalanceDate"), New System.Data.OleDb.OleDbParameter("IsInActive", System.Data.OleDb.OleDbType.SmallInt, 0, "IsInActive"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("Original_AccountID", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccountID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdDeleteChartOfAcc
        '
        Me.cmdDeleteChartOfAcc.CommandText = "DELETE FROM AccountList WHERE ((AccountID = ?))"
        Me.cmdDeleteChartOfAcc.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_AccountID", System.Data.OleDb.OleDbType.VarWChar, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "AccountID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daChartOfAcc
        '
        Me.daChartOfAcc.DeleteCommand = Me.cmdDeleteChartOfAcc
        Me.daChartOfAcc.InsertCommand = Me.cmdInsertChartOfAcc
        Me.daChartOfAcc.SelectCommand = Me.cmdSelectChartOfAcc
        Me.daChartOfAcc.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "AccountList", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("AccountID", "AccountID"), New System.Data.Common.DataColumnMapping("AccountTypeID", "AccountTypeID"), New System.Data.Common.DataColumnMapping("AccountName", "AccountName"), New System.Data.Common.DataColumnMapping("ParentAccountID", "ParentAccountID"), New System.Data.Common.DataColumnMapping("AccountDesc", "AccountDesc"), New System.Data.Common.DataColumnMapping("OpenBalance", "OpenBalance"), New System.Data.Common.DataColumnMapping("OpenBalanceDate", "OpenBalanceDate"), New System.Data.Common.DataColumnMapping("IsInActive", "IsInActive"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID")})})
        Me.daChartOfAcc.UpdateCommand = Me.cmdUpdateChartOfAcc
        '
        '_frmChartOfAccounts_Toolbars_Dock_Area_Left
        '
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.Name = "_frmChartOfAccounts_Toolbars_Dock_Area_Left"
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 461)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
        '
        'TB
        '
        Me.TB.DesignerFlags = 1
        Me.TB.DockWithinContainer = Me
        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)
        Me.TB.MdiMergeable = False
        Me.TB.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        Me.TB.SaveSettingsFormat = Infragistics.Win.SaveSettingsFormat.BinaryFormat
        Me.TB.ShowFullMenusDelay = 500
        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        TextBoxTool1.InstanceProps.Width = 156
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.RecentlyUsed = False
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {TextBoxTool1, ButtonTool1, PopupMenuTool3, ButtonTool2, ButtonTool3, PopupMenuTool1, ButtonTool4, ButtonTool5, ButtonTool6, StateButtonTool1, ButtonTool7, PopupMenuTool4, StateButtonTool6, PopupMenuTool5, StateButtonTool7, ButtonTool8, ButtonTool11, ButtonTool16, ButtonTool19, ButtonTool17, ButtonTool18, ButtonTool13, ButtonTool9, ButtonTool12, ButtonTool14})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.None
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance48.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance48
        ButtonTool20.SharedProps.Caption = "&Help"
        ButtonTool20.SharedProps.Category = "Buttons"
        ButtonTool20.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance49.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance49
        ButtonTool21.SharedProps.Caption = "&Print"
        ButtonTool21.SharedProps.Category = "Buttons"
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool11_1.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool11_1.SharedProps.Caption = "&Save"
        ButtonTool11_1.SharedProps.Category = "Buttons"
        ButtonTool11_1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        ButtonTool11_1.SharedProps.ToolTipText = "Save"
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool5_1.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool5_1.SharedProps.Caption = "&Delete"
        ButtonTool5_1.SharedProps.Category = "Buttons"
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool8_1.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool8_1.SharedProps.Caption = "&Group"
        ButtonTool8_1.SharedProps.Category = "Buttons"
        ButtonTool8_1.SharedProps.Enabled = False
        ButtonTool8_1.SharedProps.Visible = False
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool6_1.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool6_1.SharedProps.Caption = "&Details"
        ButtonTool6_1.SharedProps.Category = "Buttons"
        ButtonTool6_1.SharedProps.Visible = False
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool14_1.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool14_1.SharedProps.Caption = "&Close"
        ButtonTool14_1.SharedProps.Category = "Buttons"
        TextBoxTool1_1.SharedProps.Category = "Search"
        TextBoxTool1_1.SharedProps.Visible = False
        TextBoxTool1_1.Text = "Search"
        PopupMenuTool5_1.Settings.ShowToolTips = Infragistics.Win.DefaultableBoolean.[True]
        PopupMenuTool5_1.Settings.SideStripText = "Integrations"
        PopupMenuTool5_1.Settings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        PopupMenuTool5_1.SharedProps.AppearancesSmall.Appearance = Appearance12
        PopupMenuTool5_1.SharedProps.Caption = "Send To"
        PopupMenuTool5_1.SharedProps.Category = "Buttons"
        PopupMenuTool5_1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool5_1.SharedProps.ToolTipText = "Send Selected Record to . . ."
        ButtonTool17_1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5_1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool16_1, ButtonTool17_1, ButtonTool18_1})
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool15_1.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool15_1.SharedProps.Caption = "&QuickBooks"
        ButtonTool15_1.SharedProps.Category = "Buttons"
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool16_2.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool16_2.SharedProps.Caption = "&Microsoft OA"
        ButtonTool16_2.SharedProps.Category = "Buttons"
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance15
        StateButtonTool5.SharedProps.Caption = "Auto Fit"
        StateButtonTool5.SharedProps.Category = "Buttons"
        StateButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool5.SharedProps.ToolTipText = "Auto Fit Columns"
        StateButtonTool5.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Never
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance16
        StateButtonTool4.SharedProps.Caption = "Filters"
        StateButtonTool4.SharedProps.Category = "Buttons"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool4.SharedProps.Enabled = False
        StateButtonTool4.SharedProps.ToolTipText = "Filters (On/Off)"
        StateButtonTool4.SharedProps.Visible = False
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool13_1.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool13_1.SharedProps.Caption = "Canc&el"
        ButtonTool13_1.SharedProps.Category = "Buttons"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool2_1.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool2_1.SharedProps.Category = "Buttons"
        ButtonTool2_1.SharedProps.Visible = False
        ButtonTool17_2.SharedProps.Caption = "Reset QB Link ID"
        ButtonTool17_2.SharedProps.Category = "Buttons"
        ButtonTool18_2.SharedProps.Caption = "Reset OA Link ID"
        ButtonTool18_2.SharedProps.Category = "Buttons"
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool16_3.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool16_3.SharedProps.Caption = "Filter"
        ButtonTool16_3.SharedProps.Category = "Buttons"
        ButtonTool16_3.SharedProps.Enabled = False
        ButtonTool16_3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        ButtonTool16_3.SharedProps.ToolTipText = "Set Data Filters . . . "
        ButtonTool16_3.SharedProps.Visible = False
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        PopupMenuTool4_1.SharedProps.AppearancesLarge.Appearance = Appearance20
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        PopupMenuTool4_1.SharedProps.AppearancesSmall.Appearance = Appearance21
        PopupMenuTool4_1.SharedProps.Caption = "Filter"
        PopupMenuTool4_1.SharedProps.Category = "Buttons"
        PopupMenuTool4_1.SharedProps.Enabled = False
        PopupMenuTool4_1.SharedProps.Visible = False
        PopupMenuTool4_1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool6_1, ButtonTool4_1})
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        PopupMenuTool3_1.SharedProps.AppearancesSmall.Appearance = Appearance22
        PopupMenuTool3_1.SharedProps.Caption = "Layout"
        PopupMenuTool3_1.SharedProps.Category = "Buttons"
        PopupMenuTool3_1.SharedProps.ToolTipText = "Grid Layout"
        StateButtonTool5_1.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Never
        StateButtonTool7_1.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Never
        PopupMenuTool3_1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool5_1, StateButtonTool7_1})
        Appearance24.Image = CType(resources.GetObject("Appearance24.Image"), Object)
        ButtonTool9_1.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool9_1.SharedProps.Caption = "&New"
        ButtonTool9_1.SharedProps.Category = "Buttons"
        ButtonTool9_1.SharedProps.ToolTipText = "Create New Account"
        Appearance25.Image = CType(resources.GetObject("Appearance25.Image"), Object)
        ButtonTool12_1.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool12_1.SharedProps.Caption = "&Back"
        ButtonTool12_1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance26.Image = CType(resources.GetObject("Appearance26.Image"), Object)
        ButtonTool7_2.SharedProps.AppearancesSmall.Appearance = Appearance26
        ButtonTool7_2.SharedProps.Caption = "D&etails"
        ButtonTool7_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance37.Image = CType(resources.GetObject("Appearance37.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool10.SharedProps.Caption = "Filte&rs Off"
        ButtonTool10.SharedProps.Category = "Buttons"
        ButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F6
        ButtonTool10.SharedProps.ToolTipText = "Reset Column Filters"
        ButtonTool10.SharedProps.Visible = False
        PopupMenuTool2.SharedProps.Caption = "kPopupTB"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14_2, ButtonTool12_2, ButtonTool9_2, ButtonTool13_2, ButtonTool11_2, ButtonTool7_3, ButtonTool5_2, ButtonTool3_1, ButtonTool2_2, PopupMenuTool3_2})
        Appearance31.Image = CType(resources.GetObject("Appearance31.Image"), Object)
        StateButtonTool7_2.SharedProps.AppearancesSmall.Appearance = Appearance31
        StateButtonTool7_2.SharedProps.Caption = "Best Fit"
        StateButtonTool7_2.SharedProps.Category = "Buttons"
        StateButtonTool7_2.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Never
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool21, ButtonTool11_1, ButtonTool5_1, ButtonTool8_1, ButtonTool6_1, ButtonTool14_1, TextBoxTool1_1, PopupMenuTool5_1, ButtonTool15_1, ButtonTool16_2, StateButtonTool5, StateButtonTool4, ButtonTool13_1, ButtonTool2_1, ButtonTool17_2, ButtonTool18_2, ButtonTool16_3, PopupMenuTool4_1, PopupMenuTool3_1, ButtonTool9_1, ButtonTool12_1, ButtonTool7_2, ButtonTool10, PopupMenuTool2, StateButtonTool7_2})
        '
        '_frmChartOfAccounts_Toolbars_Dock_Area_Right
        '
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(606, 50)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.Name = "_frmChartOfAccounts_Toolbars_Dock_Area_Right"
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 461)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmChartOfAccounts_Toolbars_Dock_Area_Top
        '
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.Name = "_frmChartOfAccounts_Toolbars_Dock_Area_Top"
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(606, 50)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmChartOfAccounts_Toolbars_Dock_Area_Bottom
        '
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 511)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.Name = "_frmChartOfAccounts_Toolbars_Dock_Area_Bottom"
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(606, 0)
        Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmChartOfAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 511)
        Me.TB.SetContextMenuUltra(Me, "kPopupTB")
        Me.Controls.Add(Me.TabChartOfAccounts)
        Me.Controls.Add(Me.frmChartOfAccounts_Fill_Panel)
        Me.Controls.Add(Me._frmChartOfAccounts_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmChartOfAccounts_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmChartOfAccounts_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmChartOfAccounts_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(614, 545)
        Me.Name = "frmChartOfAccounts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Chart of Accounts"
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gridChartOfAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2_Fill_Panel.ResumeLayout(False)
        Me.TabPage2_Fill_Panel.PerformLayout()
        CType(Me.txtOpeningBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBalanceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSubAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAccountType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabChartOfAccounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabChartOfAccounts.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmChartOfAccounts_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents TabChartOfAccounts As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents TabPage1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents gridChartOfAccounts As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents TabPage2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkIsActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAccName As System.Windows.Forms.Label
    Friend WithEvents cmbSubAccount As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbAccountType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAccNo As System.Windows.Forms.Label
    Friend WithEvents lblAccType As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents cmbBalanceDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents cmdSelectChartOfAcc As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInsertChartOfAcc As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdUpdateChartOfAcc As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdDeleteChartOfAcc As System.Data.OleDb.OleDbCommand
    Friend WithEvents daChartOfAcc As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents TabPage2_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmChartOfAccounts_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChartOfAccounts_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChartOfAccounts_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmChartOfAccounts_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOpeningBalance As Infragistics.Win.UltraWinEditors.UltraNumericEditor
End Class
