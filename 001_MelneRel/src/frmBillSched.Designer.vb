Partial Class frmBillSched
    Inherits System.Windows.Forms.Form


    '------------------------------------------------------------------------------
    '                   Handles for this Form & Child Controls
    '------------------------------------------------------------------------------

    Friend WithEvents f_daBillSched As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents f_BillSchedDelCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_BillSchedInsCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_BillSchedSelCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents f_BillSchedUpdCmd As System.Data.OleDb.OleDbCommand
    Friend WithEvents ToolTipBS As System.Windows.Forms.ToolTip

#Region " Windows Form Designer generated code "

    '------------------------------------------------------------------------------
    '                   Boiler plate code from Windows Form Designer
    '------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '##################################################################################
        '##              LOAD COMPONENTS
        '##################################################################################
        Me.components = New System.ComponentModel.Container
        '##################################################################################
        '##              LOAD LOCAL VARIABLES
        '##################################################################################
        Dim Appearance31 As New Infragistics.Win.Appearance

        Dim BillSched As New Infragistics.Win.UltraWinToolbars.UltraToolbar("UtBs")

        Dim UtpBS As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpBS")

        Dim ADStoolBar As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("UtpBS")

        Dim Help_AT As New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")

        Dim Print_AT As New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")

        Dim Delete_AT As New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")

        Dim Export As New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")

        Dim kBillingReview As New Infragistics.Win.UltraWinToolbars.ButtonTool("kBillingReview")

        Dim Close_AT As New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")

        Dim Help_ADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")

        Dim Appearance2 As New Infragistics.Win.Appearance

        Dim Print_ADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("Print")

        Dim Appearance3 As New Infragistics.Win.Appearance

        Dim Delete_ADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")

        Dim Appearance4 As New Infragistics.Win.Appearance

        Dim Close_ADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")

        Dim Appearance5 As New Infragistics.Win.Appearance

        Dim Export_ADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")

        Dim Appearance6 As New Infragistics.Win.Appearance

        Dim kBillingReview_ADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kBillingReview")

        Dim Appearance32 As New Infragistics.Win.Appearance

        Dim UltraTab2 As New Infragistics.Win.UltraWinTabControl.UltraTab

        Dim UltraToolbar1 As New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")

        Dim UtpOtherJournal As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")

        Dim kAutofitADS As New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")

        Dim kHelpADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")

        Dim kPrintADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")

        Dim kDeleteADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")

        Dim kRefreshADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")

        Dim kCloseADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")

        Dim kHelp As New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")

        Dim Appearance15 As New Infragistics.Win.Appearance

        Dim kPrint As New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")

        Dim Appearance16 As New Infragistics.Win.Appearance

        Dim kDelete As New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")

        Dim Appearance17 As New Infragistics.Win.Appearance

        Dim kClose As New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")

        Dim Appearance18 As New Infragistics.Win.Appearance

        Dim kSendTo As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")

        Dim Appearance19 As New Infragistics.Win.Appearance

        Dim kQuickBooksADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")

        Dim kSBAADS As New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")

        Dim kQuickBooks As New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")

        Dim Appearance20 As New Infragistics.Win.Appearance

        Dim kSBA As New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")

        Dim Appearance21 As New Infragistics.Win.Appearance

        Dim kAutofit As New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")

        Dim Appearance22 As New Infragistics.Win.Appearance

        Dim kRefresh As New Infragistics.Win.UltraWinToolbars.ButtonTool("kRefresh")

        Dim Appearance12 As New Infragistics.Win.Appearance
        '##################################################################################
        '##              APPLY RESOURCES
        '##################################################################################
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBillSched))

        '##################################################################################
        '##              APPLY PARAMETERS
        '##################################################################################
        Me.TabPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl

        Me.Panel2 = New System.Windows.Forms.Panel

        Me.Label7 = New System.Windows.Forms.Label

        Me.Label1 = New System.Windows.Forms.Label

        Me.lblRet = New System.Windows.Forms.Label

        Me.lblNet = New System.Windows.Forms.Label

        Me.lblAmt = New System.Windows.Forms.Label

        Me.Label10 = New System.Windows.Forms.Label

        Me.Label14 = New System.Windows.Forms.Label

        Me.Label5 = New System.Windows.Forms.Label

        Me.lblAmtPerc = New System.Windows.Forms.Label

        Me.lblRetPerc = New System.Windows.Forms.Label

        Me.Label8 = New System.Windows.Forms.Label

        Me.Label13 = New System.Windows.Forms.Label

        Me.gridProgPay = New Infragistics.Win.UltraWinGrid.UltraGrid

        Me.lblTotNetAmt = New System.Windows.Forms.Label

        Me.lblProjectID = New System.Windows.Forms.Label

        Me.lblProjectConRetainer = New System.Windows.Forms.Label

        Me.Label9 = New System.Windows.Forms.Label

        Me.Label3 = New System.Windows.Forms.Label

        Me.Label4 = New System.Windows.Forms.Label

        Me.Label2 = New System.Windows.Forms.Label

        Me.cmbBSID = New Infragistics.Win.UltraWinGrid.UltraCombo

        Me.lblProjectConAmt = New System.Windows.Forms.Label

        Me.lblProjectConType = New System.Windows.Forms.Label

        Me.f_daBillSched = New System.Data.OleDb.OleDbDataAdapter

        Me.f_BillSchedDelCmd = New System.Data.OleDb.OleDbCommand

        Me.f_BillSchedInsCmd = New System.Data.OleDb.OleDbCommand

        Me.f_BillSchedSelCmd = New System.Data.OleDb.OleDbCommand

        Me.f_BillSchedUpdCmd = New System.Data.OleDb.OleDbCommand

        Me.ToolTipBS = New System.Windows.Forms.ToolTip(Me.components)

        Me.MnuBS = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)

        Me.TabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl

        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage

        Me.lblSeacrch = New System.Windows.Forms.LinkLabel

        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)

        Me.frmBillSched_Fill_Panel = New System.Windows.Forms.Panel

        Me.lnkHelp = New System.Windows.Forms.LinkLabel

        Me.cmHelp = New System.Windows.Forms.ContextMenu

        Me.MenuItem17 = New System.Windows.Forms.MenuItem

        Me.MenuItem4 = New System.Windows.Forms.MenuItem

        Me.MenuItem14 = New System.Windows.Forms.MenuItem

        Me.MenuItem3 = New System.Windows.Forms.MenuItem

        Me.MenuItem8 = New System.Windows.Forms.MenuItem

        Me._frmBillSched_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

        Me._frmBillSched_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

        Me._frmBillSched_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

        Me._frmBillSched_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

        Me.TabPage1.SuspendLayout()

        Me.Panel2.SuspendLayout()

        CType(Me.gridProgPay, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.cmbBSID, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.MnuBS, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.TabControl1.SuspendLayout()

        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.frmBillSched_Fill_Panel.SuspendLayout()

        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)

        Me.TabPage1.Controls.Add(Me.gridProgPay)

        Me.TabPage1.Controls.Add(Me.lblTotNetAmt)

        Me.TabPage1.Controls.Add(Me.lblProjectID)

        Me.TabPage1.Controls.Add(Me.lblProjectConRetainer)

        Me.TabPage1.Controls.Add(Me.Label9)

        Me.TabPage1.Controls.Add(Me.Label3)

        Me.TabPage1.Controls.Add(Me.Label4)

        Me.TabPage1.Controls.Add(Me.Label2)

        Me.TabPage1.Controls.Add(Me.cmbBSID)

        Me.TabPage1.Controls.Add(Me.lblProjectConAmt)

        Me.TabPage1.Controls.Add(Me.lblProjectConType)

        Me.TabPage1.Location = New System.Drawing.Point(1, 22)

        Me.TabPage1.Name = "TabPage1"

        Me.TabPage1.Size = New System.Drawing.Size(636, 373)

        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)

        Me.Panel2.BackColor = System.Drawing.Color.Transparent

        Me.Panel2.Controls.Add(Me.Label7)

        Me.Panel2.Controls.Add(Me.Label1)

        Me.Panel2.Controls.Add(Me.lblRet)

        Me.Panel2.Controls.Add(Me.lblNet)

        Me.Panel2.Controls.Add(Me.lblAmt)

        Me.Panel2.Controls.Add(Me.Label10)

        Me.Panel2.Controls.Add(Me.Label14)

        Me.Panel2.Controls.Add(Me.Label5)

        Me.Panel2.Controls.Add(Me.lblAmtPerc)

        Me.Panel2.Controls.Add(Me.lblRetPerc)

        Me.Panel2.Controls.Add(Me.Label8)

        Me.Panel2.Controls.Add(Me.Label13)

        Me.Panel2.Location = New System.Drawing.Point(4, 314)

        Me.Panel2.Name = "Panel2"

        Me.Panel2.Size = New System.Drawing.Size(632, 60)

        Me.Panel2.TabIndex = 6

        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D

        Me.Label7.Location = New System.Drawing.Point(138, 8)

        Me.Label7.Name = "Label7"

        Me.Label7.Size = New System.Drawing.Size(486, 2)

        Me.Label7.TabIndex = 9

        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent

        Me.Label1.Location = New System.Drawing.Point(6, -1)

        Me.Label1.Name = "Label1"

        Me.Label1.Size = New System.Drawing.Size(138, 16)

        Me.Label1.TabIndex = 10

        Me.Label1.Text = "Scheduled Bills Summary"

        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft

        '
        'lblRet
        '
        Me.lblRet.BackColor = System.Drawing.Color.White

        Me.lblRet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblRet.Location = New System.Drawing.Point(324, 24)

        Me.lblRet.Name = "lblRet"

        Me.lblRet.Size = New System.Drawing.Size(74, 20)

        Me.lblRet.TabIndex = 3

        Me.lblRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'lblNet
        '
        Me.lblNet.BackColor = System.Drawing.Color.White

        Me.lblNet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblNet.Location = New System.Drawing.Point(540, 24)

        Me.lblNet.Name = "lblNet"

        Me.lblNet.Size = New System.Drawing.Size(80, 20)

        Me.lblNet.TabIndex = 4

        Me.lblNet.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'lblAmt
        '
        Me.lblAmt.BackColor = System.Drawing.Color.White

        Me.lblAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblAmt.Location = New System.Drawing.Point(61, 24)

        Me.lblAmt.Name = "lblAmt"

        Me.lblAmt.Size = New System.Drawing.Size(74, 20)

        Me.lblAmt.TabIndex = 0

        Me.lblAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent

        Me.Label10.Location = New System.Drawing.Point(232, 28)

        Me.Label10.Name = "Label10"

        Me.Label10.Size = New System.Drawing.Size(92, 12)

        Me.Label10.TabIndex = 5

        Me.Label10.Text = "Retainer Amount:"

        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        Me.ToolTipBS.SetToolTip(Me.Label10, "Retainer")

        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent

        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        Me.Label14.Location = New System.Drawing.Point(468, 28)

        Me.Label14.Name = "Label14"

        Me.Label14.Size = New System.Drawing.Size(70, 12)

        Me.Label14.TabIndex = 5

        Me.Label14.Text = "Net Amount:"

        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent

        Me.Label5.Location = New System.Drawing.Point(15, 28)

        Me.Label5.Name = "Label5"

        Me.Label5.Size = New System.Drawing.Size(46, 12)

        Me.Label5.TabIndex = 5

        Me.Label5.Text = "Amount:"

        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomRight

        Me.ToolTipBS.SetToolTip(Me.Label5, "Amount")

        '
        'lblAmtPerc
        '
        Me.lblAmtPerc.BackColor = System.Drawing.Color.White

        Me.lblAmtPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblAmtPerc.Location = New System.Drawing.Point(139, 24)

        Me.lblAmtPerc.Name = "lblAmtPerc"

        Me.lblAmtPerc.Size = New System.Drawing.Size(58, 20)

        Me.lblAmtPerc.TabIndex = 1

        Me.lblAmtPerc.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'lblRetPerc
        '
        Me.lblRetPerc.BackColor = System.Drawing.Color.White

        Me.lblRetPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblRetPerc.Location = New System.Drawing.Point(402, 24)

        Me.lblRetPerc.Name = "lblRetPerc"

        Me.lblRetPerc.Size = New System.Drawing.Size(58, 20)

        Me.lblRetPerc.TabIndex = 9

        Me.lblRetPerc.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent

        Me.Label8.Location = New System.Drawing.Point(201, 28)

        Me.Label8.Name = "Label8"

        Me.Label8.Size = New System.Drawing.Size(18, 12)

        Me.Label8.TabIndex = 2

        Me.Label8.Text = "%"

        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomLeft

        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent

        Me.Label13.Location = New System.Drawing.Point(471, 28)

        Me.Label13.Name = "Label13"

        Me.Label13.Size = New System.Drawing.Size(16, 14)

        Me.Label13.TabIndex = 5

        Me.Label13.Text = "%"

        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft

        '
        'gridProgPay
        '
        Me.gridProgPay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)

        Me.gridProgPay.Location = New System.Drawing.Point(2, 84)

        Me.gridProgPay.Name = "gridProgPay"

        Me.gridProgPay.Size = New System.Drawing.Size(632, 224)

        Me.gridProgPay.TabIndex = 5

        Me.gridProgPay.TabStop = False

        '
        'lblTotNetAmt
        '
        Me.lblTotNetAmt.BackColor = System.Drawing.Color.White

        Me.lblTotNetAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblTotNetAmt.Location = New System.Drawing.Point(526, 54)

        Me.lblTotNetAmt.Name = "lblTotNetAmt"

        Me.lblTotNetAmt.Size = New System.Drawing.Size(92, 20)

        Me.lblTotNetAmt.TabIndex = 4

        '
        'lblProjectID
        '
        Me.lblProjectID.BackColor = System.Drawing.Color.Transparent

        Me.lblProjectID.Location = New System.Drawing.Point(4, 18)

        Me.lblProjectID.Name = "lblProjectID"

        Me.lblProjectID.Size = New System.Drawing.Size(105, 20)

        Me.lblProjectID.TabIndex = 5

        Me.lblProjectID.Text = "Project ID:"

        Me.lblProjectID.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'lblProjectConRetainer
        '
        Me.lblProjectConRetainer.BackColor = System.Drawing.Color.White

        Me.lblProjectConRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblProjectConRetainer.Location = New System.Drawing.Point(358, 54)

        Me.lblProjectConRetainer.Name = "lblProjectConRetainer"

        Me.lblProjectConRetainer.Size = New System.Drawing.Size(96, 20)

        Me.lblProjectConRetainer.TabIndex = 3

        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent

        Me.Label9.Location = New System.Drawing.Point(456, 54)

        Me.Label9.Name = "Label9"

        Me.Label9.Size = New System.Drawing.Size(68, 20)

        Me.Label9.TabIndex = 5

        Me.Label9.Text = "Net Billable:"

        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent

        Me.Label3.Location = New System.Drawing.Point(268, 24)

        Me.Label3.Name = "Label3"

        Me.Label3.Size = New System.Drawing.Size(88, 12)

        Me.Label3.TabIndex = 5

        Me.Label3.Text = "Contract Type:"

        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        Me.ToolTipBS.SetToolTip(Me.Label3, "Contract Type")

        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent

        Me.Label4.Location = New System.Drawing.Point(264, 56)

        Me.Label4.Name = "Label4"

        Me.Label4.Size = New System.Drawing.Size(94, 12)

        Me.Label4.TabIndex = 5

        Me.Label4.Text = "Retainer Amount:"

        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        Me.ToolTipBS.SetToolTip(Me.Label4, "Project Retainer Amount")

        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent

        Me.Label2.Location = New System.Drawing.Point(4, 52)

        Me.Label2.Name = "Label2"

        Me.Label2.Size = New System.Drawing.Size(105, 20)

        Me.Label2.TabIndex = 5

        Me.Label2.Text = "Contract Amount:"

        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        Me.ToolTipBS.SetToolTip(Me.Label2, "Project Contract Amount")

        '
        'cmbBSID
        '
        Appearance31.BackColor = System.Drawing.Color.White

        Me.cmbBSID.Appearance = Appearance31

        Me.cmbBSID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid

        Me.cmbBSID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal

        Me.cmbBSID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005

        Me.cmbBSID.Location = New System.Drawing.Point(112, 20)

        Me.cmbBSID.Name = "cmbBSID"

        Me.cmbBSID.Size = New System.Drawing.Size(140, 20)

        Me.cmbBSID.TabIndex = 0

        '
        'lblProjectConAmt
        '
        Me.lblProjectConAmt.BackColor = System.Drawing.Color.White

        Me.lblProjectConAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblProjectConAmt.Location = New System.Drawing.Point(112, 52)

        Me.lblProjectConAmt.Name = "lblProjectConAmt"

        Me.lblProjectConAmt.Size = New System.Drawing.Size(140, 20)

        Me.lblProjectConAmt.TabIndex = 2

        '
        'lblProjectConType
        '
        Me.lblProjectConType.BackColor = System.Drawing.Color.White

        Me.lblProjectConType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle

        Me.lblProjectConType.Location = New System.Drawing.Point(358, 18)

        Me.lblProjectConType.Name = "lblProjectConType"

        Me.lblProjectConType.Size = New System.Drawing.Size(260, 20)

        Me.lblProjectConType.TabIndex = 1

        '
        'f_daBillSched
        '
        Me.f_daBillSched.DeleteCommand = Me.f_BillSchedDelCmd

        Me.f_daBillSched.InsertCommand = Me.f_BillSchedInsCmd

        Me.f_daBillSched.SelectCommand = Me.f_BillSchedSelCmd

        Me.f_daBillSched.UpdateCommand = Me.f_BillSchedUpdCmd

        '
        'f_BillSchedDelCmd
        '
        Me.f_BillSchedDelCmd.CommandText = "DELETE FROM BillingScheduleDetail WHERE (BSDCounter = ?)"

        Me.f_BillSchedDelCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_BSDCounter", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BSDCounter", System.Data.DataRowVersion.Original, Nothing)})

        '
        'f_BillSchedInsCmd
        '
        Me.f_BillSchedInsCmd.CommandText = resources.GetString("f_BillSchedInsCmd.CommandText")

        Me.f_BillSchedInsCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("BSDAmount", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BSDAmount", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDBillNum", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "BSDBillNum", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDBillSchedAmtPerc", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BSDBillSchedAmtPerc", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDCounter", System.Data.OleDb.OleDbType.Guid, 0, "BSDCounter"), New System.Data.OleDb.OleDbParameter("BSDDate", System.Data.OleDb.OleDbType.DBDate, 0, "BSDDate"), New System.Data.OleDb.OleDbParameter("BSDInclExp", System.Data.OleDb.OleDbType.SmallInt, 2, "BSDInclExp"), New System.Data.OleDb.OleDbParameter("BSDInclExtra", System.Data.OleDb.OleDbType.SmallInt, 2, "BSDInclExtra"), New System.Data.OleDb.OleDbParameter("BSDNotes", System.Data.OleDb.OleDbType.VarWChar, 0, "BSDNotes"), New System.Data.OleDb.OleDbParameter("BSDPercent", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BSDPercent", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDRetainerAppliedAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BSDRetainerAppliedAmt", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDRetainerAppliedPerc", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BSDRetainerAppliedPerc", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDStatus", System.Data.OleDb.OleDbType.VarWChar, 4, "BSDStatus"), New System.Data.OleDb.OleDbParameter("BSShowNotesonInv", System.Data.OleDb.OleDbType.SmallInt, 2, "BSShowNotesonInv"), New System.Data.OleDb.OleDbParameter("calc_BSDNetBill", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_BSDNetBill", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"), New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld")})

        '
        'f_BillSchedSelCmd
        '
        Me.f_BillSchedSelCmd.CommandText = resources.GetString("f_BillSchedSelCmd.CommandText")

        '
        'f_BillSchedUpdCmd
        '
        Me.f_BillSchedUpdCmd.CommandText = resources.GetString("f_BillSchedUpdCmd.CommandText")

        Me.f_BillSchedUpdCmd.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("BSDAmount", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BSDAmount", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDBillNum", System.Data.OleDb.OleDbType.SmallInt, 0, System.Data.ParameterDirection.Input, False, CType(5, Byte), CType(0, Byte), "BSDBillNum", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDBillSchedAmtPerc", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BSDBillSchedAmtPerc", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDCounter", System.Data.OleDb.OleDbType.Guid, 0, "BSDCounter"), New System.Data.OleDb.OleDbParameter("BSDDate", System.Data.OleDb.OleDbType.DBDate, 0, "BSDDate"), New System.Data.OleDb.OleDbParameter("BSDInclExp", System.Data.OleDb.OleDbType.SmallInt, 2, "BSDInclExp"), New System.Data.OleDb.OleDbParameter("BSDInclExtra", System.Data.OleDb.OleDbType.SmallInt, 2, "BSDInclExtra"), New System.Data.OleDb.OleDbParameter("BSDNotes", System.Data.OleDb.OleDbType.VarWChar, 0, "BSDNotes"), New System.Data.OleDb.OleDbParameter("BSDPercent", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BSDPercent", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDRetainerAppliedAmt", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "BSDRetainerAppliedAmt", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDRetainerAppliedPerc", System.Data.OleDb.OleDbType.[Double], 0, System.Data.ParameterDirection.Input, False, CType(15, Byte), CType(0, Byte), "BSDRetainerAppliedPerc", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("BSDStatus", System.Data.OleDb.OleDbType.VarWChar, 4, "BSDStatus"), New System.Data.OleDb.OleDbParameter("BSShowNotesonInv", System.Data.OleDb.OleDbType.SmallInt, 2, "BSShowNotesonInv"), New System.Data.OleDb.OleDbParameter("calc_BSDNetBill", System.Data.OleDb.OleDbType.[Currency], 0, System.Data.ParameterDirection.Input, False, CType(19, Byte), CType(0, Byte), "calc_BSDNetBill", System.Data.DataRowVersion.Current, Nothing), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 65, "ProjectID"), New System.Data.OleDb.OleDbParameter("TransactionID", System.Data.OleDb.OleDbType.Guid, 0, "TransactionID"), New System.Data.OleDb.OleDbParameter("TransNumOld", System.Data.OleDb.OleDbType.Guid, 0, "TransNumOld"), New System.Data.OleDb.OleDbParameter("Original_BSDCounter", System.Data.OleDb.OleDbType.Guid, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "BSDCounter", System.Data.DataRowVersion.Original, Nothing)})

        '
        'MnuBS
        '
        Me.MnuBS.DesignerFlags = 1

        Me.MnuBS.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)

        Me.MnuBS.ShowFullMenusDelay = 500

        Me.MnuBS.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003

        BillSched.DockedColumn = 0

        BillSched.DockedRow = 0

        UtpBS.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.[True]

        BillSched.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UtpBS})

        BillSched.Text = "UtBs"

        BillSched.Visible = False

        Me.MnuBS.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {BillSched})

        ADStoolBar.SharedProps.Caption = "UtpBS"

        Print_AT.InstanceProps.IsFirstInGroup = True

        Delete_AT.InstanceProps.IsFirstInGroup = True

        Export.InstanceProps.IsFirstInGroup = True

        Close_AT.InstanceProps.IsFirstInGroup = True

        ADStoolBar.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Help_AT, Print_AT, Delete_AT, Export, kBillingReview, Close_AT})

        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)

        Help_ADS.SharedProps.AppearancesSmall.Appearance = Appearance2

        Help_ADS.SharedProps.Caption = "&Help"

        Help_ADS.SharedProps.Visible = False

        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)

        Print_ADS.SharedProps.AppearancesSmall.Appearance = Appearance3

        Print_ADS.SharedProps.Caption = "&Print"

        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)

        Delete_ADS.SharedProps.AppearancesSmall.Appearance = Appearance4

        Delete_ADS.SharedProps.Caption = "&Delete"

        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)

        Close_ADS.SharedProps.AppearancesSmall.Appearance = Appearance5

        Close_ADS.SharedProps.Caption = "&Close"

        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)

        Export_ADS.SharedProps.AppearancesSmall.Appearance = Appearance6

        Export_ADS.SharedProps.Caption = "&Export to Excel"

        Appearance32.Image = CType(resources.GetObject("Appearance36.Image"), Object)

        kBillingReview_ADS.SharedProps.AppearancesSmall.Appearance = Appearance32

        kBillingReview_ADS.SharedProps.Caption = "Billing Review"

        Me.MnuBS.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ADStoolBar, Help_ADS, Print_ADS, Delete_ADS, Close_ADS, Export_ADS, kBillingReview_ADS})

        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)

        Me.MnuBS.SetContextMenuUltra(Me.TabControl1, "UtpBS")

        Me.TabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)

        Me.TabControl1.Controls.Add(Me.TabPage1)

        Me.TabControl1.Location = New System.Drawing.Point(1, 5)

        Me.TabControl1.Name = "TabControl1"

        Me.TabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1

        Me.TabControl1.Size = New System.Drawing.Size(638, 396)

        Me.TabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Dotnet

        Me.TabControl1.TabIndex = 505

        Me.TabControl1.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowCompressed

        Me.TabControl1.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.TopLeft

        UltraTab2.Key = "Billing Schedule"

        UltraTab2.TabPage = Me.TabPage1

        UltraTab2.Text = "Billing Schedule"

        Me.TabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab2})

        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)

        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"

        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(636, 373)

        '
        'lblSeacrch
        '
        Me.lblSeacrch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)

        Me.lblSeacrch.BackColor = System.Drawing.Color.Transparent

        Me.lblSeacrch.Image = CType(resources.GetObject("lblSeacrch.Image"), System.Drawing.Image)

        Me.lblSeacrch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft

        Me.lblSeacrch.Location = New System.Drawing.Point(513, 55)

        Me.lblSeacrch.Name = "lblSeacrch"

        Me.lblSeacrch.Size = New System.Drawing.Size(46, 18)

        Me.lblSeacrch.TabIndex = 3

        Me.lblSeacrch.TabStop = True

        Me.lblSeacrch.Text = "Find"

        Me.lblSeacrch.TextAlign = System.Drawing.ContentAlignment.MiddleRight

        '
        'TB
        '
        Me.TB.DesignerFlags = 1

        Me.TB.DockWithinContainer = Me

        Me.TB.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)

        Me.TB.ImageSizeSmall = New System.Drawing.Size(24, 24)

        Me.TB.MdiMergeable = False

        Me.TB.ShowFullMenusDelay = 500

        Me.TB.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003

        UltraToolbar1.DockedColumn = 0

        UltraToolbar1.DockedRow = 0

        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)

        UtpOtherJournal.InstanceProps.IsFirstInGroup = True

        kAutofitADS.InstanceProps.IsFirstInGroup = True

        kHelpADS.InstanceProps.IsFirstInGroup = True

        kDeleteADS.InstanceProps.IsFirstInGroup = True

        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UtpOtherJournal, kAutofitADS, kHelpADS, kPrintADS, kDeleteADS, kRefreshADS, kCloseADS})

        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]

        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]

        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]

        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]

        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.LeftOfInput

        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]

        UltraToolbar1.Text = "TB"

        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})

        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText

        Appearance15.Image = CType(resources.GetObject("Appearance7.Image"), Object)

        kHelp.SharedProps.AppearancesSmall.Appearance = Appearance15

        kHelp.SharedProps.Caption = "&Help"

        kHelp.SharedProps.Category = "Buttons"

        kHelp.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1

        Appearance16.Image = CType(resources.GetObject("Appearance8.Image"), Object)

        kPrint.SharedProps.AppearancesSmall.Appearance = Appearance16

        kPrint.SharedProps.Caption = "&Print"

        kPrint.SharedProps.Category = "Buttons"

        Appearance17.Image = CType(resources.GetObject("Appearance9.Image"), Object)

        kDelete.SharedProps.AppearancesSmall.Appearance = Appearance17

        kDelete.SharedProps.Caption = "&Delete"

        kDelete.SharedProps.Category = "Buttons"

        Appearance18.Image = CType(resources.GetObject("Appearance10.Image"), Object)

        kClose.SharedProps.AppearancesSmall.Appearance = Appearance18

        kClose.SharedProps.Caption = "&Close"

        kClose.SharedProps.Category = "Buttons"

        Appearance19.Image = CType(resources.GetObject("Appearance11.Image"), Object)

        kSendTo.SharedProps.AppearancesSmall.Appearance = Appearance19

        kSendTo.SharedProps.ToolTipText = "Send Selected Record to . . ."

        kSendTo.SharedProps.Visible = False

        kSendTo.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kQuickBooksADS, kSBAADS})

        Appearance20.Image = CType(resources.GetObject("Appearance12.Image"), Object)

        kQuickBooks.SharedProps.AppearancesSmall.Appearance = Appearance20

        kQuickBooks.SharedProps.Caption = "&QuickBooks"

        Appearance21.Image = CType(resources.GetObject("Appearance13.Image"), Object)

        kSBA.SharedProps.AppearancesSmall.Appearance = Appearance21

        kSBA.SharedProps.Caption = "&Microsoft OA"

        Appearance22.Image = CType(resources.GetObject("Appearance14.Image"), Object)

        kAutofit.SharedProps.AppearancesSmall.Appearance = Appearance22

        kAutofit.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways

        kAutofit.SharedProps.ToolTipText = "Auto Fit Columns"

        Appearance12.Image = CType(resources.GetObject("Appearance15.Image"), Object)

        kRefresh.SharedProps.AppearancesSmall.Appearance = Appearance12

        kRefresh.SharedProps.Caption = "&Refresh"

        kRefresh.SharedProps.Category = "Buttons"

        kRefresh.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5

        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {kHelp, kPrint, kDelete, kClose, kSendTo, kQuickBooks, kSBA, kAutofit, kRefresh})

        '
        'frmBillSched_Fill_Panel
        '
        Me.frmBillSched_Fill_Panel.Controls.Add(Me.TabControl1)

        Me.frmBillSched_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default

        Me.frmBillSched_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill

        Me.frmBillSched_Fill_Panel.Location = New System.Drawing.Point(0, 50)

        Me.frmBillSched_Fill_Panel.Name = "frmBillSched_Fill_Panel"

        Me.frmBillSched_Fill_Panel.Size = New System.Drawing.Size(640, 403)

        Me.frmBillSched_Fill_Panel.TabIndex = 0

        '
        'lnkHelp
        '
        Me.lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)

        Me.lnkHelp.BackColor = System.Drawing.Color.Transparent

        Me.lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)

        Me.lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight

        Me.lnkHelp.Location = New System.Drawing.Point(566, 55)

        Me.lnkHelp.Name = "lnkHelp"

        Me.lnkHelp.Size = New System.Drawing.Size(67, 18)

        Me.lnkHelp.TabIndex = 32

        Me.lnkHelp.TabStop = True

        Me.lnkHelp.Text = "How Do I?"

        Me.lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft

        '
        'cmHelp
        '
        Me.cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem4, Me.MenuItem14, Me.MenuItem3, Me.MenuItem8})

        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0

        Me.MenuItem17.Text = "Create a Billing Schedule"

        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1

        Me.MenuItem4.Text = "Generate Invoices"

        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2

        Me.MenuItem14.Text = "-"

        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3

        Me.MenuItem3.Text = "Use Calendars"

        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4

        Me.MenuItem8.Text = "Use Grids"

        '
        '_frmBillSched_Toolbars_Dock_Area_Left
        '
        Me._frmBillSched_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping

        Me._frmBillSched_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))

        Me._frmBillSched_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left

        Me._frmBillSched_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText

        Me._frmBillSched_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)

        Me._frmBillSched_Toolbars_Dock_Area_Left.Name = "_frmBillSched_Toolbars_Dock_Area_Left"

        Me._frmBillSched_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 403)

        Me._frmBillSched_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB

        '
        '_frmBillSched_Toolbars_Dock_Area_Right
        '
        Me._frmBillSched_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping

        Me._frmBillSched_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))

        Me._frmBillSched_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right

        Me._frmBillSched_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText

        Me._frmBillSched_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(640, 50)

        Me._frmBillSched_Toolbars_Dock_Area_Right.Name = "_frmBillSched_Toolbars_Dock_Area_Right"

        Me._frmBillSched_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 403)

        Me._frmBillSched_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB

        '
        '_frmBillSched_Toolbars_Dock_Area_Top
        '
        Me._frmBillSched_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping

        Me._frmBillSched_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))

        Me._frmBillSched_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top

        Me._frmBillSched_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText

        Me._frmBillSched_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)

        Me._frmBillSched_Toolbars_Dock_Area_Top.Name = "_frmBillSched_Toolbars_Dock_Area_Top"

        Me._frmBillSched_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(640, 50)

        Me._frmBillSched_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB

        '
        '_frmBillSched_Toolbars_Dock_Area_Bottom
        '
        Me._frmBillSched_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 453)

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.Name = "_frmBillSched_Toolbars_Dock_Area_Bottom"

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(640, 0)

        Me._frmBillSched_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB

        '
        'frmBillSched
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)

        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font

        Me.BackColor = System.Drawing.Color.WhiteSmoke

        Me.ClientSize = New System.Drawing.Size(640, 453)

        Me.MnuBS.SetContextMenuUltra(Me, "UtpBS")

        Me.Controls.Add(Me.lblSeacrch)

        Me.Controls.Add(Me.lnkHelp)

        Me.Controls.Add(Me.frmBillSched_Fill_Panel)

        Me.Controls.Add(Me._frmBillSched_Toolbars_Dock_Area_Left)

        Me.Controls.Add(Me._frmBillSched_Toolbars_Dock_Area_Right)

        Me.Controls.Add(Me._frmBillSched_Toolbars_Dock_Area_Top)

        Me.Controls.Add(Me._frmBillSched_Toolbars_Dock_Area_Bottom)

        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)

        Me.MinimumSize = New System.Drawing.Size(648, 480)

        Me.Name = "frmBillSched"

        Me.ShowInTaskbar = False

        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show

        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual

        Me.Text = "Billing Schedule"

        Me.TabPage1.ResumeLayout(False)

        Me.TabPage1.PerformLayout()

        Me.Panel2.ResumeLayout(False)

        CType(Me.gridProgPay, System.ComponentModel.ISupportInitialize).EndInit()

        CType(Me.cmbBSID, System.ComponentModel.ISupportInitialize).EndInit()

        CType(Me.MnuBS, System.ComponentModel.ISupportInitialize).EndInit()

        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()

        Me.TabControl1.ResumeLayout(False)

        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()

        Me.frmBillSched_Fill_Panel.ResumeLayout(False)

        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
