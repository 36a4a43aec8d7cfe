Option Strict Off
Option Explicit On

Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()

        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim SearchTool2 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBatchChange")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kContacts")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClone")
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGroup")
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kNew")
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim SearchTool3 As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("kSearch")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("kSendTo")
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetQB")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetSBA")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kQuickBooks")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSBA")
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutofit", "")
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kFilters", "")
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kGo")
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kContacts")
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetQB")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kResetSBA")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSetFilter")
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBatchChange")
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("popUpTC")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("popUpTimeCard")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClient))
        ImageList1.Images.SetKeyName(15, "")
        ImageList1.Images.SetKeyName(16, "")
        ImageList1.Images.SetKeyName(17, "")
        ImageList1.Images.SetKeyName(18, "")
        ImageList1.Images.SetKeyName(19, "")
        ImageList1.Images.SetKeyName(20, "")
        ImageList1.Images.SetKeyName(21, "")
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(827, 0)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Name = "_frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right"
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 516)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TBSpell
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Name = "_frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top"
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(827, 0)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TBSpell
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 516)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Name = "_frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom"
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(827, 0)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TBSpell
        Me.cmnuHowDoI.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHowDoI10, Me.mnuHowDoI2, Me.mnuHowDoI5, Me.mnuHowDoI7, Me.mnuHowDoI3, Me.mnuHowDoI4, Me.mnuHowDoI6, Me.mnuHowDoI1, Me.mnuHowDoI13, Me.mnuHowDoI8, Me.mnuHowDoI9, Me.mnuHowDoI12, Me.mnuHowDoI11, Me.mnuHowDoI14, Me.mnuHowDoI15})
        Me.mnuHowDoI10.Index = 0
        Me.mnuHowDoI10.Text = "Create Clients"
        Me.mnuHowDoI2.Index = 1
        Me.mnuHowDoI2.Text = "Automatically Create Projects for Client"
        Me.mnuHowDoI5.Index = 2
        Me.mnuHowDoI5.Text = "Group Clients"
        Me.mnuHowDoI7.Index = 3
        Me.mnuHowDoI7.Text = "Add Contacts"
        Me.mnuHowDoI3.Index = 4
        Me.mnuHowDoI3.Text = "Compute Taxes"
        Me.mnuHowDoI4.Index = 5
        Me.mnuHowDoI4.Text = "Create Joint Invoices"
        Me.mnuHowDoI6.Index = 6
        Me.mnuHowDoI6.Text = "Email Invoices"
        Me.mnuHowDoI1.Index = 7
        Me.mnuHowDoI1.Text = "Apply Filters"
        Me.mnuHowDoI13.Index = 8
        Me.mnuHowDoI13.Text = "View Client Email"
        Me.mnuHowDoI8.Index = 9
        Me.mnuHowDoI8.Text = "Use Calendars"
        Me.mnuHowDoI9.Index = 10
        Me.mnuHowDoI9.Text = "Use Grids"
        Me.mnuHowDoI12.Index = 11
        Me.mnuHowDoI12.Text = "Change Labels"
        Me.mnuHowDoI11.Index = 12
        Me.mnuHowDoI11.Text = "Archive Client Data"
        Me.mnuHowDoI14.Index = 13
        Me.mnuHowDoI14.Text = "Change IDs"
        Me.mnuHowDoI15.Index = 14
        Me.mnuHowDoI15.Text = "Delete Clients"
        '
        'OleDbSelectCommand1
        '
        Me.OleDbSelectCommand1.CommandText = resources.GetString("OleDbSelectCommand1.CommandText")
        '
        'OleDbInsertCommand1
        '
        Me.OleDbInsertCommand1.CommandText = resources.GetString("OleDbInsertCommand1.CommandText")
        Me.OleDbInsertCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ClientCity", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientCity"), New System.Data.OleDb.OleDbParameter("ClientCompany", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientCompany"), New System.Data.OleDb.OleDbParameter("ClientCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "ClientCountry"), New System.Data.OleDb.OleDbParameter("ClientEmail", System.Data.OleDb.OleDbType.VarWChar, 150, "ClientEmail"), New System.Data.OleDb.OleDbParameter("ClientFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientFax"), New System.Data.OleDb.OleDbParameter("ClientFedID", System.Data.OleDb.OleDbType.VarWChar, 9, "ClientFedID"), New System.Data.OleDb.OleDbParameter("ClientFName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientFName"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"), New System.Data.OleDb.OleDbParameter("ClientLName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientLName"), New System.Data.OleDb.OleDbParameter("ClientMainExt", System.Data.OleDb.OleDbType.VarWChar, 5, "ClientMainExt"), New System.Data.OleDb.OleDbParameter("ClientMainFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainFax"), New System.Data.OleDb.OleDbParameter("ClientMainPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainPhone"), New System.Data.OleDb.OleDbParameter("ClientMainSalt", System.Data.OleDb.OleDbType.VarWChar, 4, "ClientMainSalt"), New System.Data.OleDb.OleDbParameter("ClientMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientMemo"), New System.Data.OleDb.OleDbParameter("ClientMI", System.Data.OleDb.OleDbType.VarWChar, 1, "ClientMI"), New System.Data.OleDb.OleDbParameter("ClientOther1", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther1"), New System.Data.OleDb.OleDbParameter("ClientOther2", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther2"), New System.Data.OleDb.OleDbParameter("ClientOther3", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther3"), New System.Data.OleDb.OleDbParameter("ClientOther4", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther4"), New System.Data.OleDb.OleDbParameter("ClientOther5", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther5"), New System.Data.OleDb.OleDbParameter("ClientPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientPhone"), New System.Data.OleDb.OleDbParameter("ClientSince", System.Data.OleDb.OleDbType.[DBDate], 0, "ClientSince"), New System.Data.OleDb.OleDbParameter("ClientState", System.Data.OleDb.OleDbType.VarWChar, 3, "ClientState"), New System.Data.OleDb.OleDbParameter("ClientStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet"), New System.Data.OleDb.OleDbParameter("ClientStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet2"), New System.Data.OleDb.OleDbParameter("ClientURL", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientURL"), New System.Data.OleDb.OleDbParameter("ClientZip", System.Data.OleDb.OleDbType.VarWChar, 10, "ClientZip"), New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, "CurrencyID"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.[Double], 0, "MainExpenseTax"), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.[Double], 0, "MainServiceTax"), New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 255, "MessageOnInvoice"), New System.Data.OleDb.OleDbParameter("MobileNumber", System.Data.OleDb.OleDbType.VarWChar, 25, "MobileNumber"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("NoTax", System.Data.OleDb.OleDbType.SmallInt, 0, "NoTax"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 15, "Status"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("UseAddr", System.Data.OleDb.OleDbType.SmallInt, 0, "UseAddr")})
        '
        'OleDbUpdateCommand1
        '
        Me.OleDbUpdateCommand1.CommandText = resources.GetString("OleDbUpdateCommand1.CommandText")
        Me.OleDbUpdateCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("ClientCity", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientCity"), New System.Data.OleDb.OleDbParameter("ClientCompany", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientCompany"), New System.Data.OleDb.OleDbParameter("ClientCountry", System.Data.OleDb.OleDbType.VarWChar, 35, "ClientCountry"), New System.Data.OleDb.OleDbParameter("ClientEmail", System.Data.OleDb.OleDbType.VarWChar, 150, "ClientEmail"), New System.Data.OleDb.OleDbParameter("ClientFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientFax"), New System.Data.OleDb.OleDbParameter("ClientFedID", System.Data.OleDb.OleDbType.VarWChar, 9, "ClientFedID"), New System.Data.OleDb.OleDbParameter("ClientFName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientFName"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, "ClientID"), New System.Data.OleDb.OleDbParameter("ClientLName", System.Data.OleDb.OleDbType.VarWChar, 45, "ClientLName"), New System.Data.OleDb.OleDbParameter("ClientMainExt", System.Data.OleDb.OleDbType.VarWChar, 5, "ClientMainExt"), New System.Data.OleDb.OleDbParameter("ClientMainFax", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainFax"), New System.Data.OleDb.OleDbParameter("ClientMainPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientMainPhone"), New System.Data.OleDb.OleDbParameter("ClientMainSalt", System.Data.OleDb.OleDbType.VarWChar, 4, "ClientMainSalt"), New System.Data.OleDb.OleDbParameter("ClientMemo", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientMemo"), New System.Data.OleDb.OleDbParameter("ClientMI", System.Data.OleDb.OleDbType.VarWChar, 1, "ClientMI"), New System.Data.OleDb.OleDbParameter("ClientOther1", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther1"), New System.Data.OleDb.OleDbParameter("ClientOther2", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther2"), New System.Data.OleDb.OleDbParameter("ClientOther3", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther3"), New System.Data.OleDb.OleDbParameter("ClientOther4", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther4"), New System.Data.OleDb.OleDbParameter("ClientOther5", System.Data.OleDb.OleDbType.VarWChar, 50, "ClientOther5"), New System.Data.OleDb.OleDbParameter("ClientPhone", System.Data.OleDb.OleDbType.VarWChar, 25, "ClientPhone"), New System.Data.OleDb.OleDbParameter("ClientSince", System.Data.OleDb.OleDbType.[DBDate], 0, "ClientSince"), New System.Data.OleDb.OleDbParameter("ClientState", System.Data.OleDb.OleDbType.VarWChar, 3, "ClientState"), New System.Data.OleDb.OleDbParameter("ClientStreet", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet"), New System.Data.OleDb.OleDbParameter("ClientStreet2", System.Data.OleDb.OleDbType.VarWChar, 55, "ClientStreet2"), New System.Data.OleDb.OleDbParameter("ClientURL", System.Data.OleDb.OleDbType.VarWChar, 75, "ClientURL"), New System.Data.OleDb.OleDbParameter("ClientZip", System.Data.OleDb.OleDbType.VarWChar, 10, "ClientZip"), New System.Data.OleDb.OleDbParameter("CurrencyID", System.Data.OleDb.OleDbType.Guid, 0, "CurrencyID"), New System.Data.OleDb.OleDbParameter("Email_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Email_Invoice"), New System.Data.OleDb.OleDbParameter("EmployeeID", System.Data.OleDb.OleDbType.VarWChar, 65, "EmployeeID"), New System.Data.OleDb.OleDbParameter("Joint_Invoice", System.Data.OleDb.OleDbType.SmallInt, 0, "Joint_Invoice"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("MainExpenseTax", System.Data.OleDb.OleDbType.[Double], 0, "MainExpenseTax"), New System.Data.OleDb.OleDbParameter("MainServiceTax", System.Data.OleDb.OleDbType.[Double], 0, "MainServiceTax"), New System.Data.OleDb.OleDbParameter("MessageOnInvoice", System.Data.OleDb.OleDbType.VarWChar, 255, "MessageOnInvoice"), New System.Data.OleDb.OleDbParameter("MobileNumber", System.Data.OleDb.OleDbType.VarWChar, 25, "MobileNumber"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("NoTax", System.Data.OleDb.OleDbType.SmallInt, 0, "NoTax"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.Guid, 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 36, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.Guid, 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("Status", System.Data.OleDb.OleDbType.VarWChar, 15, "Status"), New System.Data.OleDb.OleDbParameter("TermID", System.Data.OleDb.OleDbType.Guid, 0, "TermID"), New System.Data.OleDb.OleDbParameter("UseAddr", System.Data.OleDb.OleDbType.SmallInt, 0, "UseAddr"), New System.Data.OleDb.OleDbParameter("Original_ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ClientID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDeleteCommand1
        '
        Me.OleDbDeleteCommand1.CommandText = "DELETE FROM Client WHERE (ClientID = ?)"
        Me.OleDbDeleteCommand1.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_ClientID", System.Data.OleDb.OleDbType.VarWChar, 65, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ClientID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'OleDbDataAdapter1
        '
        Me.OleDbDataAdapter1.DeleteCommand = Me.OleDbDeleteCommand1
        Me.OleDbDataAdapter1.InsertCommand = Me.OleDbInsertCommand1
        Me.OleDbDataAdapter1.SelectCommand = Me.OleDbSelectCommand1
        Me.OleDbDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "Client", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ClientCity", "ClientCity"), New System.Data.Common.DataColumnMapping("ClientCompany", "ClientCompany"), New System.Data.Common.DataColumnMapping("ClientCountry", "ClientCountry"), New System.Data.Common.DataColumnMapping("ClientEmail", "ClientEmail"), New System.Data.Common.DataColumnMapping("ClientFax", "ClientFax"), New System.Data.Common.DataColumnMapping("ClientFedID", "ClientFedID"), New System.Data.Common.DataColumnMapping("ClientFName", "ClientFName"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("ClientLName", "ClientLName"), New System.Data.Common.DataColumnMapping("ClientMainExt", "ClientMainExt"), New System.Data.Common.DataColumnMapping("ClientMainFax", "ClientMainFax"), New System.Data.Common.DataColumnMapping("ClientMainPhone", "ClientMainPhone"), New System.Data.Common.DataColumnMapping("ClientMainSalt", "ClientMainSalt"), New System.Data.Common.DataColumnMapping("ClientMemo", "ClientMemo"), New System.Data.Common.DataColumnMapping("ClientMI", "ClientMI"), New System.Data.Common.DataColumnMapping("ClientOther1", "ClientOther1"), New System.Data.Common.DataColumnMapping("ClientOther2", "ClientOther2"), New System.Data.Common.DataColumnMapping("ClientOther3", "ClientOther3"), New System.Data.Common.DataColumnMapping("ClientOther4", "ClientOther4"), New System.Data.Common.DataColumnMapping("ClientOther5", "ClientOther5"), New System.Data.Common.DataColumnMapping("ClientPhone", "ClientPhone"), New System.Data.Common.DataColumnMapping("ClientSince", "ClientSince"), New System.Data.Common.DataColumnMapping("ClientState", "ClientState"), New System.Data.Common.DataColumnMapping("ClientStreet", "ClientStreet"), New System.Data.Common.DataColumnMapping("ClientStreet2", "ClientStreet2"), New System.Data.Common.DataColumnMapping("ClientURL", "ClientURL"), New System.Data.Common.DataColumnMapping("ClientZip", "ClientZip"), New System.Data.Common.DataColumnMapping("CurrencyID", "CurrencyID"), New System.Data.Common.DataColumnMapping("Email_Invoice", "Email_Invoice"), New System.Data.Common.DataColumnMapping("EmployeeID", "EmployeeID"), New System.Data.Common.DataColumnMapping("Joint_Invoice", "Joint_Invoice"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("MainExpenseTax", "MainExpenseTax"), New System.Data.Common.DataColumnMapping("MainServiceTax", "MainServiceTax"), New System.Data.Common.DataColumnMapping("MessageOnInvoice", "MessageOnInvoice"), New System.Data.Common.DataColumnMapping("MobileNumber", "MobileNumber"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID"), New System.Data.Common.DataColumnMapping("NoTax", "NoTax"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("Status", "Status"), New System.Data.Common.DataColumnMapping("TermID", "TermID"), New System.Data.Common.DataColumnMapping("UseAddr", "UseAddr")})})
        Me.OleDbDataAdapter1.UpdateCommand = Me.OleDbUpdateCommand1
        '
        'C1Spell1
        '
        Me.C1Spell1.CustomDictFiles = Nothing
        Me.C1Spell1.DialogChangedWord = ""
        Me.C1Spell1.DialogProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.C1Spell1.DialogProp.Location = New System.Drawing.Point(0, 0)
        Me.C1Spell1.DialogProp.Title = "Spelling Check"
        Me.C1Spell1.IntegerTag = 0
        Me.C1Spell1.MainDictFile = ""
        Me.C1Spell1.Tag = ""
        Me.C1Spell1.UnderlineColor = System.Drawing.Color.Red
        Me._frmClient_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmClient_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmClient_Toolbars_Dock_Area_Left.Name = "_frmClient_Toolbars_Dock_Area_Left"
        Me._frmClient_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 516)
        Me._frmClient_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        '
        'UltraToolbar1
        '
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingSize = New System.Drawing.Size(948, 32)
        SearchTool2.InstanceProps.Width = 109
        ButtonTool35.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        ButtonTool28.InstanceProps.IsFirstInGroup = True
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SearchTool2, ButtonTool29, ButtonTool35, StateButtonTool1, StateButtonTool2, ButtonTool30, ButtonTool26, ButtonTool28, ButtonTool55, ButtonTool25, ButtonTool31, ButtonTool33, ButtonTool32, ButtonTool34, ButtonTool24, ButtonTool23, ButtonTool27})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.SideLeft
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        Me.TB.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance58.Image = CType(resources.GetObject("Appearance63.Image"), Object)
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance58
        ButtonTool36.SharedProps.Caption = "&Help"
        ButtonTool36.SharedProps.Category = "Buttons"
        ButtonTool36.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance59.Image = CType(resources.GetObject("Appearance64.Image"), Object)
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance59
        ButtonTool37.SharedProps.Caption = "&Print"
        ButtonTool37.SharedProps.Category = "Buttons"
        Appearance60.Image = CType(resources.GetObject("Appearance65.Image"), Object)
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance60
        ButtonTool38.SharedProps.Caption = "C&lone"
        ButtonTool38.SharedProps.Category = "Buttons"
        Appearance61.Image = CType(resources.GetObject("Appearance66.Image"), Object)
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance61
        ButtonTool39.SharedProps.Caption = "Sa&ve"
        ButtonTool39.SharedProps.Category = "Buttons"
        ButtonTool39.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Appearance62.Image = CType(resources.GetObject("Appearance67.Image"), Object)
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance62
        ButtonTool40.SharedProps.Caption = "&Delete"
        ButtonTool40.SharedProps.Category = "Buttons"
        ButtonTool40.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Appearance63.Image = CType(resources.GetObject("Appearance68.Image"), Object)
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance63
        ButtonTool41.SharedProps.Caption = "&Group"
        ButtonTool41.SharedProps.Category = "Buttons"
        Appearance64.Image = CType(resources.GetObject("Appearance69.Image"), Object)
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance64
        ButtonTool42.SharedProps.Caption = "&New"
        ButtonTool42.SharedProps.Category = "Buttons"
        Appearance65.Image = CType(resources.GetObject("Appearance70.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance65
        ButtonTool43.SharedProps.Caption = "&Close"
        ButtonTool43.SharedProps.Category = "Buttons"
        SearchTool3.SharedProps.Category = "Search"
        SearchTool3.Text = "Search"
        Appearance66.Image = CType(resources.GetObject("Appearance71.Image"), Object)
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance66
        ButtonTool44.SharedProps.Caption = "Send To"
        ButtonTool44.SharedProps.ToolTipText = "Send Selected Record to . . ."
        ButtonTool48.InstanceProps.IsFirstInGroup = True
        ButtonTool44.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool45, ButtonTool46, ButtonTool48, ButtonTool51})
        Appearance67.Image = CType(resources.GetObject("Appearance72.Image"), Object)
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance67
        ButtonTool47.SharedProps.Caption = "QuickBooks"
        Appearance68.Image = CType(resources.GetObject("Appearance73.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance68
        ButtonTool49.SharedProps.Caption = "Microsoft OA"
        Appearance69.Image = CType(resources.GetObject("Appearance74.Image"), Object)
        StateButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance69
        StateButtonTool3.SharedProps.Caption = "Auto Fit"
        StateButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool3.SharedProps.ToolTipText = "Auto Fit Columns"
        Appearance74.Image = CType(resources.GetObject("Appearance75.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance74
        StateButtonTool4.SharedProps.Caption = "Filters"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool4.SharedProps.ToolTipText = "Filters (On/Off)"
        Appearance75.Image = CType(resources.GetObject("Appearance76.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance75
        ButtonTool50.SharedProps.Caption = "Ca&ncel"
        ButtonTool50.SharedProps.Enabled = False
        Appearance76.Image = CType(resources.GetObject("Appearance77.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance76
        Appearance77.Image = CType(resources.GetObject("Appearance78.Image"), Object)
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance77
        ButtonTool53.SharedProps.Caption = "C&ontacts"
        ButtonTool54.SharedProps.Caption = "Reset QB Link ID"
        ButtonTool59.SharedProps.Caption = "Reset OA Link ID"
        Appearance78.Image = CType(resources.GetObject("Appearance79.Image"), Object)
        ButtonTool56.SharedProps.AppearancesSmall.Appearance = Appearance78
        ButtonTool56.SharedProps.Caption = "Filter..."
        ButtonTool56.SharedProps.ToolTipText = "Set Data Filters . . . "
        Appearance79.Image = CType(resources.GetObject("Appearance90.Image"), Object)
        ButtonTool57.SharedProps.AppearancesSmall.Appearance = Appearance79
        ButtonTool57.SharedProps.Caption = "Change"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, SearchTool3, ButtonTool44, ButtonTool47, ButtonTool49, StateButtonTool3, StateButtonTool4, ButtonTool50, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool59, ButtonTool56, ButtonTool57})
        Me._frmClient_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmClient_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(827, 50)
        Me._frmClient_Toolbars_Dock_Area_Right.Name = "_frmClient_Toolbars_Dock_Area_Right"
        Me._frmClient_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 516)
        Me._frmClient_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        Me._frmClient_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmClient_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmClient_Toolbars_Dock_Area_Top.Name = "_frmClient_Toolbars_Dock_Area_Top"
        Me._frmClient_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(827, 50)
        Me._frmClient_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        Me._frmClient_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmClient_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(191, Byte), CType(219, Byte), CType(255, Byte))
        Me._frmClient_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmClient_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 566)
        Me._frmClient_Toolbars_Dock_Area_Bottom.Name = "_frmClient_Toolbars_Dock_Area_Bottom"
        Me._frmClient_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(827, 0)
        Me._frmClient_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'tbrClient
        '
        Me.tbrClient.DesignerFlags = 1
        Me.tbrClient.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.tbrClient.ShowFullMenusDelay = 500
        '
        'UltraToolbar2
        '
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.FloatingSize = New System.Drawing.Size(102, 22)
        UltraToolbar2.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool58})
        UltraToolbar2.Text = "popUpTC"
        UltraToolbar2.Visible = False
        Me.tbrClient.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})

    End Sub

#End Region

End Class
