<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOOther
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
        Dim Tab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOOther))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOk")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kHelp")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPrint")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSave")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kDelete")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClose")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCancel")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kOk")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.rtfShipToAddress = New System.Windows.Forms.TextBox
        Me.cmbClientContact = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbClientID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblShipToAddress = New System.Windows.Forms.Label
        Me.cmbProjectID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblShipToAdd = New System.Windows.Forms.Label
        Me.cmbShipTo = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.lblShipTo = New System.Windows.Forms.Label
        Me.cmbVendorID = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbPO = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.txtPO = New System.Windows.Forms.TextBox
        Me.lblVendorID = New System.Windows.Forms.Label
        Me.lblDivider = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtPODate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.lblDate = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.gridOpenPO = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.TBGeneral = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.daPoDetail = New System.Data.OleDb.OleDbDataAdapter
        Me.cmdDelPoDetail = New System.Data.OleDb.OleDbCommand
        Me.cmdInsPoDetail = New System.Data.OleDb.OleDbCommand
        Me.cmdSelPoDetail = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdPoDetail = New System.Data.OleDb.OleDbCommand
        Me.daPO = New System.Data.OleDb.OleDbDataAdapter
        Me.cmdDelPO = New System.Data.OleDb.OleDbCommand
        Me.cmdInsPO = New System.Data.OleDb.OleDbCommand
        Me.cmdSelPO = New System.Data.OleDb.OleDbCommand
        Me.cmdUpdPO = New System.Data.OleDb.OleDbCommand
        Me._frmPOOther_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.TB = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmPOOther_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPOOther_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmPOOther_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.cmbClientContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClientID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbProjectID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbShipTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVendorID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtPODate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.gridOpenPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TBGeneral.SuspendLayout()
        CType(Me.TB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.rtfShipToAddress)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbClientContact)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbClientID)
        Me.UltraTabPageControl1.Controls.Add(Me.lblShipToAddress)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbProjectID)
        Me.UltraTabPageControl1.Controls.Add(Me.lblShipToAdd)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbShipTo)
        Me.UltraTabPageControl1.Controls.Add(Me.lblShipTo)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbVendorID)
        Me.UltraTabPageControl1.Controls.Add(Me.cmbPO)
        Me.UltraTabPageControl1.Controls.Add(Me.txtPO)
        Me.UltraTabPageControl1.Controls.Add(Me.lblVendorID)
        Me.UltraTabPageControl1.Controls.Add(Me.lblDivider)
        Me.UltraTabPageControl1.Controls.Add(Me.Label1)
        Me.UltraTabPageControl1.Controls.Add(Me.dtPODate)
        Me.UltraTabPageControl1.Controls.Add(Me.lblDate)
        Me.UltraTabPageControl1.Controls.Add(Me.Label3)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(412, 296)
        '
        'rtfShipToAddress
        '
        Me.rtfShipToAddress.Location = New System.Drawing.Point(110, 192)
        Me.rtfShipToAddress.Multiline = True
        Me.rtfShipToAddress.Name = "rtfShipToAddress"
        Me.rtfShipToAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.rtfShipToAddress.Size = New System.Drawing.Size(281, 87)
        Me.rtfShipToAddress.TabIndex = 30
        '
        'cmbClientContact
        '
        Me.cmbClientContact.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbClientContact.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbClientContact.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbClientContact.Location = New System.Drawing.Point(110, 127)
        Me.cmbClientContact.Name = "cmbClientContact"
        Me.cmbClientContact.Size = New System.Drawing.Size(281, 20)
        Me.cmbClientContact.TabIndex = 28
        Me.cmbClientContact.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbClientID
        '
        Me.cmbClientID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbClientID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbClientID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbClientID.Location = New System.Drawing.Point(110, 127)
        Me.cmbClientID.Name = "cmbClientID"
        Me.cmbClientID.Size = New System.Drawing.Size(281, 20)
        Me.cmbClientID.TabIndex = 26
        Me.cmbClientID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblShipToAddress
        '
        Me.lblShipToAddress.AutoSize = True
        Me.lblShipToAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblShipToAddress.Location = New System.Drawing.Point(22, 192)
        Me.lblShipToAddress.Name = "lblShipToAddress"
        Me.lblShipToAddress.Size = New System.Drawing.Size(87, 13)
        Me.lblShipToAddress.TabIndex = 18
        Me.lblShipToAddress.Text = "Ship to Address :"
        Me.lblShipToAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbProjectID
        '
        Me.cmbProjectID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbProjectID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbProjectID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbProjectID.Location = New System.Drawing.Point(110, 127)
        Me.cmbProjectID.Name = "cmbProjectID"
        Me.cmbProjectID.Size = New System.Drawing.Size(281, 20)
        Me.cmbProjectID.TabIndex = 13
        Me.cmbProjectID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblShipToAdd
        '
        Me.lblShipToAdd.BackColor = System.Drawing.Color.Transparent
        Me.lblShipToAdd.Location = New System.Drawing.Point(15, 129)
        Me.lblShipToAdd.Name = "lblShipToAdd"
        Me.lblShipToAdd.Size = New System.Drawing.Size(94, 17)
        Me.lblShipToAdd.TabIndex = 12
        Me.lblShipToAdd.Text = "Project ID :"
        Me.lblShipToAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbShipTo
        '
        Me.cmbShipTo.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbShipTo.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbShipTo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbShipTo.Location = New System.Drawing.Point(110, 101)
        Me.cmbShipTo.Name = "cmbShipTo"
        Me.cmbShipTo.Size = New System.Drawing.Size(281, 20)
        Me.cmbShipTo.TabIndex = 11
        Me.cmbShipTo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblShipTo
        '
        Me.lblShipTo.BackColor = System.Drawing.Color.Transparent
        Me.lblShipTo.Location = New System.Drawing.Point(15, 103)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(94, 17)
        Me.lblShipTo.TabIndex = 10
        Me.lblShipTo.Text = "Ship To :"
        Me.lblShipTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbVendorID
        '
        Me.cmbVendorID.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbVendorID.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbVendorID.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbVendorID.Location = New System.Drawing.Point(110, 75)
        Me.cmbVendorID.Name = "cmbVendorID"
        Me.cmbVendorID.Size = New System.Drawing.Size(281, 20)
        Me.cmbVendorID.TabIndex = 9
        Me.cmbVendorID.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cmbPO
        '
        Me.cmbPO.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPO.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbPO.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbPO.Location = New System.Drawing.Point(110, 10)
        Me.cmbPO.Name = "cmbPO"
        Me.cmbPO.Size = New System.Drawing.Size(281, 20)
        Me.cmbPO.TabIndex = 8
        Me.cmbPO.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'txtPO
        '
        Me.txtPO.BackColor = System.Drawing.SystemColors.Window
        Me.txtPO.Location = New System.Drawing.Point(110, 36)
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(281, 20)
        Me.txtPO.TabIndex = 7
        Me.txtPO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVendorID
        '
        Me.lblVendorID.BackColor = System.Drawing.Color.Transparent
        Me.lblVendorID.Location = New System.Drawing.Point(15, 77)
        Me.lblVendorID.Name = "lblVendorID"
        Me.lblVendorID.Size = New System.Drawing.Size(94, 17)
        Me.lblVendorID.TabIndex = 6
        Me.lblVendorID.Text = "Vendor ID :"
        Me.lblVendorID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDivider
        '
        Me.lblDivider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDivider.Location = New System.Drawing.Point(-7, 62)
        Me.lblDivider.Name = "lblDivider"
        Me.lblDivider.Size = New System.Drawing.Size(418, 2)
        Me.lblDivider.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Clone for P.O No :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtPODate
        '
        Me.dtPODate.DateTime = New Date(2007, 10, 8, 0, 0, 0, 0)
        Me.dtPODate.Location = New System.Drawing.Point(110, 153)
        Me.dtPODate.Name = "dtPODate"
        Me.dtPODate.Size = New System.Drawing.Size(281, 21)
        Me.dtPODate.TabIndex = 1
        Me.dtPODate.Value = New Date(2007, 10, 8, 0, 0, 0, 0)
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Location = New System.Drawing.Point(68, 155)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(41, 17)
        Me.lblDate.TabIndex = 0
        Me.lblDate.Text = "Date :"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(18, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 17)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "New P. O No :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.gridOpenPO)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(412, 296)
        '
        'gridOpenPO
        '
        Me.gridOpenPO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridOpenPO.Cursor = System.Windows.Forms.Cursors.Default
        Me.gridOpenPO.DisplayLayout.LoadStyle = Infragistics.Win.UltraWinGrid.LoadStyle.LoadOnDemand
        Me.gridOpenPO.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.gridOpenPO.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.gridOpenPO.Location = New System.Drawing.Point(6, 20)
        Me.gridOpenPO.Name = "gridOpenPO"
        Me.gridOpenPO.Size = New System.Drawing.Size(395, 268)
        Me.gridOpenPO.TabIndex = 22
        Me.gridOpenPO.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        '
        'TBGeneral
        '
        Me.TBGeneral.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TBGeneral.Controls.Add(Me.UltraTabPageControl1)
        Me.TBGeneral.Controls.Add(Me.UltraTabPageControl2)
        Me.TBGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TBGeneral.Location = New System.Drawing.Point(0, 50)
        Me.TBGeneral.Name = "TBGeneral"
        Me.TBGeneral.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TBGeneral.Size = New System.Drawing.Size(412, 296)
        Me.TBGeneral.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.VisualStudio2005
        Me.TBGeneral.TabIndex = 1
        Tab1.TabPage = Me.UltraTabPageControl1
        Tab1.Text = "tab1"
        Tab2.TabPage = Me.UltraTabPageControl2
        Tab2.Text = "tab2"
        Me.TBGeneral.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab1, Tab2})
        Me.TBGeneral.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(412, 296)
        '
        'daPoDetail
        '
        Me.daPoDetail.DeleteCommand = Me.cmdDelPoDetail
        Me.daPoDetail.InsertCommand = Me.cmdInsPoDetail
        Me.daPoDetail.SelectCommand = Me.cmdSelPoDetail
        Me.daPoDetail.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "PurchaseOrderDetail", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("PODetailID", "PODetailID"), New System.Data.Common.DataColumnMapping("POID", "POID"), New System.Data.Common.DataColumnMapping("ItemID", "ItemID"), New System.Data.Common.DataColumnMapping("ItemType", "ItemType"), New System.Data.Common.DataColumnMapping("Description", "Description"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("Units", "Units"), New System.Data.Common.DataColumnMapping("Rate", "Rate"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID")})})
        Me.daPoDetail.UpdateCommand = Me.cmdUpdPoDetail
        '
        'cmdDelPoDetail
        '
        Me.cmdDelPoDetail.CommandText = "DELETE FROM PurchaseOrderDetail WHERE ((PODetailID = ?))"
        Me.cmdDelPoDetail.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_PODetailID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PODetailID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdInsPoDetail
        '
        Me.cmdInsPoDetail.CommandText = resources.GetString("cmdInsPoDetail.CommandText")
        Me.cmdInsPoDetail.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("PODetailID", System.Data.OleDb.OleDbType.[Guid], 0, "PODetailID"), New System.Data.OleDb.OleDbParameter("POID", System.Data.OleDb.OleDbType.[Guid], 0, "POID"), New System.Data.OleDb.OleDbParameter("ItemID", System.Data.OleDb.OleDbType.VarWChar, 0, "ItemID"), New System.Data.OleDb.OleDbParameter("ItemType", System.Data.OleDb.OleDbType.[Integer], 0, "ItemType"), New System.Data.OleDb.OleDbParameter("Description", System.Data.OleDb.OleDbType.VarWChar, 0, "Description"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("Units", System.Data.OleDb.OleDbType.[Double], 0, "Units"), New System.Data.OleDb.OleDbParameter("Rate", System.Data.OleDb.OleDbType.Currency, 0, "Rate"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.[Guid], 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.[Guid], 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID")})
        '
        'cmdSelPoDetail
        '
        Me.cmdSelPoDetail.CommandText = "SELECT     PurchaseOrderDetail.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         PurchaseOrderDetail"
        '
        'cmdUpdPoDetail
        '
        Me.cmdUpdPoDetail.CommandText = resources.GetString("cmdUpdPoDetail.CommandText")
        Me.cmdUpdPoDetail.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("PODetailID", System.Data.OleDb.OleDbType.[Guid], 0, "PODetailID"), New System.Data.OleDb.OleDbParameter("POID", System.Data.OleDb.OleDbType.[Guid], 0, "POID"), New System.Data.OleDb.OleDbParameter("ItemID", System.Data.OleDb.OleDbType.VarWChar, 0, "ItemID"), New System.Data.OleDb.OleDbParameter("ItemType", System.Data.OleDb.OleDbType.[Integer], 0, "ItemType"), New System.Data.OleDb.OleDbParameter("Description", System.Data.OleDb.OleDbType.VarWChar, 0, "Description"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("Units", System.Data.OleDb.OleDbType.[Double], 0, "Units"), New System.Data.OleDb.OleDbParameter("Rate", System.Data.OleDb.OleDbType.Currency, 0, "Rate"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.[Guid], 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.[Guid], 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("Original_PODetailID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "PODetailID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'daPO
        '
        Me.daPO.DeleteCommand = Me.cmdDelPO
        Me.daPO.InsertCommand = Me.cmdInsPO
        Me.daPO.SelectCommand = Me.cmdSelPO
        Me.daPO.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "PurchaseOrder", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("POID", "POID"), New System.Data.Common.DataColumnMapping("PONumber", "PONumber"), New System.Data.Common.DataColumnMapping("PODate", "PODate"), New System.Data.Common.DataColumnMapping("VendorID", "VendorID"), New System.Data.Common.DataColumnMapping("ClientID", "ClientID"), New System.Data.Common.DataColumnMapping("ProjectID", "ProjectID"), New System.Data.Common.DataColumnMapping("CliConID", "CliConID"), New System.Data.Common.DataColumnMapping("ShipToType", "ShipToType"), New System.Data.Common.DataColumnMapping("ShipToAddress", "ShipToAddress"), New System.Data.Common.DataColumnMapping("ApprovedBy", "ApprovedBy"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated"), New System.Data.Common.DataColumnMapping("POMemo", "POMemo"), New System.Data.Common.DataColumnMapping("QBLinkID", "QBLinkID"), New System.Data.Common.DataColumnMapping("SBALinkID", "SBALinkID"), New System.Data.Common.DataColumnMapping("PTLinkID", "PTLinkID"), New System.Data.Common.DataColumnMapping("MYOBLinkID", "MYOBLinkID")})})
        Me.daPO.UpdateCommand = Me.cmdUpdPO
        '
        'cmdDelPO
        '
        Me.cmdDelPO.CommandText = "DELETE FROM PurchaseOrder WHERE ((POID = ?))"
        Me.cmdDelPO.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("Original_POID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "POID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'cmdInsPO
        '
        Me.cmdInsPO.CommandText = resources.GetString("cmdInsPO.CommandText")
        Me.cmdInsPO.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("POID", System.Data.OleDb.OleDbType.[Guid], 0, "POID"), New System.Data.OleDb.OleDbParameter("PONumber", System.Data.OleDb.OleDbType.VarWChar, 0, "PONumber"), New System.Data.OleDb.OleDbParameter("PODate", System.Data.OleDb.OleDbType.[Date], 0, "PODate"), New System.Data.OleDb.OleDbParameter("VendorID", System.Data.OleDb.OleDbType.VarWChar, 0, "VendorID"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("ShipToType", System.Data.OleDb.OleDbType.SmallInt, 0, "ShipToType"), New System.Data.OleDb.OleDbParameter("ShipToAddress", System.Data.OleDb.OleDbType.LongVarWChar, 0, "ShipToAddress"), New System.Data.OleDb.OleDbParameter("ApprovedBy", System.Data.OleDb.OleDbType.VarWChar, 0, "ApprovedBy"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("POMemo", System.Data.OleDb.OleDbType.LongVarWChar, 0, "POMemo"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.[Guid], 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.[Guid], 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID")})
        '
        'cmdSelPO
        '
        Me.cmdSelPO.CommandText = "SELECT     PurchaseOrder.*" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM         PurchaseOrder"
        '
        'cmdUpdPO
        '
        Me.cmdUpdPO.CommandText = resources.GetString("cmdUpdPO.CommandText")
        Me.cmdUpdPO.Parameters.AddRange(New System.Data.OleDb.OleDbParameter() {New System.Data.OleDb.OleDbParameter("POID", System.Data.OleDb.OleDbType.[Guid], 0, "POID"), New System.Data.OleDb.OleDbParameter("PONumber", System.Data.OleDb.OleDbType.VarWChar, 0, "PONumber"), New System.Data.OleDb.OleDbParameter("PODate", System.Data.OleDb.OleDbType.[Date], 0, "PODate"), New System.Data.OleDb.OleDbParameter("VendorID", System.Data.OleDb.OleDbType.VarWChar, 0, "VendorID"), New System.Data.OleDb.OleDbParameter("ClientID", System.Data.OleDb.OleDbType.VarWChar, 0, "ClientID"), New System.Data.OleDb.OleDbParameter("ProjectID", System.Data.OleDb.OleDbType.VarWChar, 0, "ProjectID"), New System.Data.OleDb.OleDbParameter("CliConID", System.Data.OleDb.OleDbType.VarWChar, 0, "CliConID"), New System.Data.OleDb.OleDbParameter("ShipToType", System.Data.OleDb.OleDbType.SmallInt, 0, "ShipToType"), New System.Data.OleDb.OleDbParameter("ShipToAddress", System.Data.OleDb.OleDbType.LongVarWChar, 0, "ShipToAddress"), New System.Data.OleDb.OleDbParameter("ApprovedBy", System.Data.OleDb.OleDbType.VarWChar, 0, "ApprovedBy"), New System.Data.OleDb.OleDbParameter("LastUpdated", System.Data.OleDb.OleDbType.[Date], 0, "LastUpdated"), New System.Data.OleDb.OleDbParameter("POMemo", System.Data.OleDb.OleDbType.LongVarWChar, 0, "POMemo"), New System.Data.OleDb.OleDbParameter("QBLinkID", System.Data.OleDb.OleDbType.VarWChar, 0, "QBLinkID"), New System.Data.OleDb.OleDbParameter("SBALinkID", System.Data.OleDb.OleDbType.[Guid], 0, "SBALinkID"), New System.Data.OleDb.OleDbParameter("PTLinkID", System.Data.OleDb.OleDbType.[Guid], 0, "PTLinkID"), New System.Data.OleDb.OleDbParameter("MYOBLinkID", System.Data.OleDb.OleDbType.[Integer], 0, "MYOBLinkID"), New System.Data.OleDb.OleDbParameter("Original_POID", System.Data.OleDb.OleDbType.[Guid], 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "POID", System.Data.DataRowVersion.Original, Nothing)})
        '
        '_frmPOOther_Toolbars_Dock_Area_Left
        '
        Me._frmPOOther_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPOOther_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPOOther_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmPOOther_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPOOther_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmPOOther_Toolbars_Dock_Area_Left.Name = "_frmPOOther_Toolbars_Dock_Area_Left"
        Me._frmPOOther_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 296)
        Me._frmPOOther_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TB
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
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Text = "TB"
        Me.TB.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.TB.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool18.SharedProps.Caption = "&Help"
        ButtonTool18.SharedProps.Category = "Buttons"
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F1
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool19.SharedProps.Caption = "&Print"
        ButtonTool19.SharedProps.Category = "Buttons"
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool20.SharedProps.Caption = "&Save"
        ButtonTool20.SharedProps.Category = "Buttons"
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool21.SharedProps.Caption = "&Delete"
        ButtonTool21.SharedProps.Category = "Buttons"
        ButtonTool21.SharedProps.Visible = False
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool22.SharedProps.Caption = "&Close"
        ButtonTool22.SharedProps.Category = "Buttons"
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool16.SharedProps.Caption = "Canc&el"
        ButtonTool16.SharedProps.Enabled = False
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool23.SharedProps.Caption = "&Ok"
        Me.TB.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool16, ButtonTool23})
        '
        '_frmPOOther_Toolbars_Dock_Area_Right
        '
        Me._frmPOOther_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPOOther_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPOOther_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmPOOther_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPOOther_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(412, 50)
        Me._frmPOOther_Toolbars_Dock_Area_Right.Name = "_frmPOOther_Toolbars_Dock_Area_Right"
        Me._frmPOOther_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 296)
        Me._frmPOOther_Toolbars_Dock_Area_Right.ToolbarsManager = Me.TB
        '
        '_frmPOOther_Toolbars_Dock_Area_Top
        '
        Me._frmPOOther_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPOOther_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPOOther_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmPOOther_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPOOther_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmPOOther_Toolbars_Dock_Area_Top.Name = "_frmPOOther_Toolbars_Dock_Area_Top"
        Me._frmPOOther_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(412, 50)
        Me._frmPOOther_Toolbars_Dock_Area_Top.ToolbarsManager = Me.TB
        '
        '_frmPOOther_Toolbars_Dock_Area_Bottom
        '
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 346)
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.Name = "_frmPOOther_Toolbars_Dock_Area_Bottom"
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(412, 0)
        Me._frmPOOther_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.TB
        '
        'frmPOOther
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(412, 346)
        Me.Controls.Add(Me.TBGeneral)
        Me.Controls.Add(Me._frmPOOther_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmPOOther_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmPOOther_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmPOOther_Toolbars_Dock_Area_Bottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(420, 380)
        Me.Name = "frmPOOther"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.cmbClientContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClientID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbProjectID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbShipTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVendorID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtPODate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.gridOpenPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TBGeneral.ResumeLayout(False)
        CType(Me.TB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TBGeneral As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents cmbClientContact As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbClientID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblShipToAddress As System.Windows.Forms.Label
    Friend WithEvents cmbProjectID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblShipToAdd As System.Windows.Forms.Label
    Friend WithEvents cmbShipTo As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Friend WithEvents cmbVendorID As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbPO As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents lblVendorID As System.Windows.Forms.Label
    Friend WithEvents lblDivider As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtPODate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents gridOpenPO As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmPOOther_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPOOther_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPOOther_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmPOOther_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents daPoDetail As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents cmdDelPoDetail As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInsPoDetail As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdSelPoDetail As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdUpdPoDetail As System.Data.OleDb.OleDbCommand
    Friend WithEvents daPO As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents cmdDelPO As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdInsPO As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdSelPO As System.Data.OleDb.OleDbCommand
    Friend WithEvents cmdUpdPO As System.Data.OleDb.OleDbCommand
    Friend WithEvents rtfShipToAddress As System.Windows.Forms.TextBox
End Class
