Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem73 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem74 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem75 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem76 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem77 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem78 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem79 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem80 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem81 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem82 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem83 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem84 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim UltraToolbar8 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MnuSet")
        Dim Tool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnupSet")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("MnupSet")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Restore")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Help")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Restore")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Save")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Close")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ValueListItem85 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem86 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem87 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem88 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem89 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem90 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem91 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem92 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem93 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem94 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem95 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem96 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem97 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Label51.Location = New System.Drawing.Point(143, 195)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(114, 2)
        Label51.TabIndex = 22
        '
        'Label50
        '
        Label50.BackColor = System.Drawing.Color.Transparent
        Label50.ForeColor = System.Drawing.Color.MediumBlue
        Label50.Location = New System.Drawing.Point(7, 185)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(142, 16)
        Label50.TabIndex = 21
        Label50.Text = "Default Font for Memo Box:"
        Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdApplyTaxes
        '
        cmdApplyTaxes.BackColor = System.Drawing.Color.AliceBlue
        cmdApplyTaxes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdApplyTaxes.Image = CType(resources.GetObject("cmdApplyTaxes.Image"), System.Drawing.Image)
        cmdApplyTaxes.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        cmdApplyTaxes.Location = New System.Drawing.Point(569, 38)
        cmdApplyTaxes.Name = "cmdApplyTaxes"
        cmdApplyTaxes.Size = New System.Drawing.Size(49, 44)
        cmdApplyTaxes.TabIndex = 14
        cmdApplyTaxes.Text = "A&pply"
        cmdApplyTaxes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        ToolTipSYS.SetToolTip(cmdApplyTaxes, "Click to apply setting to existing data")
        cmdApplyTaxes.UseVisualStyleBackColor = False
        '
        'Label45
        '
        Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label45.Location = New System.Drawing.Point(347, 20)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(290, 2)
        Label45.TabIndex = 18
        '
        'Label46
        '
        Label46.BackColor = System.Drawing.Color.Transparent
        Label46.ForeColor = System.Drawing.Color.MediumBlue
        Label46.Location = New System.Drawing.Point(281, 10)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(70, 16)
        Label46.TabIndex = 17
        Label46.Text = "Apply Taxes:"
        Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMET
        '
        txtMET.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMET.Location = New System.Drawing.Point(483, 32)
        txtMET.Name = "txtMET"
        txtMET.Size = New System.Drawing.Size(54, 20)
        txtMET.TabIndex = 6
        txtMET.Text = "0"
        ToolTipSYS.SetToolTip(txtMET, "Global value should be specified in the Company screen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value is used" & _
                " for update only when you click on the Apply button.")
        '
        'lblMETAT
        '
        lblMETAT.BackColor = System.Drawing.Color.Transparent
        lblMETAT.Location = New System.Drawing.Point(283, 38)
        lblMETAT.Name = "lblMETAT"
        lblMETAT.Size = New System.Drawing.Size(194, 14)
        lblMETAT.TabIndex = 19
        lblMETAT.Text = "Main Expense Tax:"
        lblMETAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMSTAT
        '
        lblMSTAT.BackColor = System.Drawing.Color.Transparent
        lblMSTAT.Location = New System.Drawing.Point(283, 64)
        lblMSTAT.Name = "lblMSTAT"
        lblMSTAT.Size = New System.Drawing.Size(194, 14)
        lblMSTAT.TabIndex = 20
        lblMSTAT.Text = "Main Service Tax:"
        lblMSTAT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMST
        '
        txtMST.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtMST.Location = New System.Drawing.Point(483, 60)
        txtMST.Name = "txtMST"
        txtMST.Size = New System.Drawing.Size(54, 20)
        txtMST.TabIndex = 7
        txtMST.Text = "0"
        ToolTipSYS.SetToolTip(txtMST, "Global value should be specified in the Company screen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value is used" & _
                " for update only when you click on the Apply button." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'chkTETax1
        '
        chkTETax1.BackColor = System.Drawing.Color.Transparent
        chkTETax1.Location = New System.Drawing.Point(55, 32)
        chkTETax1.Name = "chkTETax1"
        chkTETax1.Size = New System.Drawing.Size(102, 16)
        chkTETax1.TabIndex = 0
        chkTETax1.Text = "Hide Tax 1 field"
        chkTETax1.UseVisualStyleBackColor = False
        '
        'Label39
        '
        Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label39.Location = New System.Drawing.Point(167, 18)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(90, 2)
        Label39.TabIndex = 13
        '
        'Label40
        '
        Label40.BackColor = System.Drawing.Color.Transparent
        Label40.ForeColor = System.Drawing.Color.MediumBlue
        Label40.Location = New System.Drawing.Point(3, 10)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(167, 16)
        Label40.TabIndex = 14
        Label40.Text = "Time Card Hide Tax Fields:"
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkTETax2
        '
        chkTETax2.BackColor = System.Drawing.Color.Transparent
        chkTETax2.Location = New System.Drawing.Point(55, 53)
        chkTETax2.Name = "chkTETax2"
        chkTETax2.Size = New System.Drawing.Size(102, 16)
        chkTETax2.TabIndex = 1
        chkTETax2.Text = "Hide Tax 2 field"
        chkTETax2.UseVisualStyleBackColor = False
        '
        'chkTETax3
        '
        chkTETax3.BackColor = System.Drawing.Color.Transparent
        chkTETax3.Location = New System.Drawing.Point(55, 74)
        chkTETax3.Name = "chkTETax3"
        chkTETax3.Size = New System.Drawing.Size(106, 16)
        chkTETax3.TabIndex = 2
        chkTETax3.Text = "Hide Tax 3 field"
        chkTETax3.UseVisualStyleBackColor = False
        '
        'Label42
        '
        Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label42.Location = New System.Drawing.Point(167, 104)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(90, 2)
        Label42.TabIndex = 11
        '
        'chkELTax2
        '
        chkELTax2.BackColor = System.Drawing.Color.Transparent
        chkELTax2.Location = New System.Drawing.Point(55, 139)
        chkELTax2.Name = "chkELTax2"
        chkELTax2.Size = New System.Drawing.Size(110, 16)
        chkELTax2.TabIndex = 4
        chkELTax2.Text = "Hide Tax 2 field"
        chkELTax2.UseVisualStyleBackColor = False
        '
        'chkELTax3
        '
        chkELTax3.BackColor = System.Drawing.Color.Transparent
        chkELTax3.Location = New System.Drawing.Point(55, 162)
        chkELTax3.Name = "chkELTax3"
        chkELTax3.Size = New System.Drawing.Size(110, 16)
        chkELTax3.TabIndex = 5
        chkELTax3.Text = "Hide Tax 3 field"
        chkELTax3.UseVisualStyleBackColor = False
        '
        'chkELTax1
        '
        chkELTax1.BackColor = System.Drawing.Color.Transparent
        chkELTax1.Location = New System.Drawing.Point(55, 116)
        chkELTax1.Name = "chkELTax1"
        chkELTax1.Size = New System.Drawing.Size(110, 16)
        chkELTax1.TabIndex = 3
        chkELTax1.Text = "Hide Tax 1 field"
        chkELTax1.UseVisualStyleBackColor = False
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.Transparent
        Label41.ForeColor = System.Drawing.Color.MediumBlue
        Label41.Location = New System.Drawing.Point(3, 94)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(167, 16)
        Label41.TabIndex = 12
        Label41.Text = "Expense Log Hide Tax Fields:"
        Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Label43.BackColor = System.Drawing.Color.Transparent
        Label43.ForeColor = System.Drawing.Color.MediumBlue
        Label43.Location = New System.Drawing.Point(281, 94)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(98, 16)
        Label43.TabIndex = 40
        Label43.Tag = ""
        Label43.Text = "Ceiling for Taxes :"
        Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl8
        '
        UltraTabPageControl8.Controls.Add(lblccSignup)
        UltraTabPageControl8.Controls.Add(txtCCAccountPwd)
        UltraTabPageControl8.Controls.Add(Label88)
        UltraTabPageControl8.Controls.Add(txtCCAccountID)
        UltraTabPageControl8.Controls.Add(Label87)
        UltraTabPageControl8.Controls.Add(Label37)
        UltraTabPageControl8.Controls.Add(txtCCAccountEmail)
        UltraTabPageControl8.Controls.Add(Label76)
        UltraTabPageControl8.Controls.Add(txtCCWebLink)
        UltraTabPageControl8.Controls.Add(Label77)
        UltraTabPageControl8.Controls.Add(chkShowCCOnInvoices)
        UltraTabPageControl8.Controls.Add(cmbCCCurrency)
        UltraTabPageControl8.Controls.Add(Label111)
        UltraTabPageControl8.Controls.Add(txtPayPalAccountEmail)
        UltraTabPageControl8.Controls.Add(Label94)
        UltraTabPageControl8.Controls.Add(txtPayPalWebLink)
        UltraTabPageControl8.Controls.Add(Label90)
        UltraTabPageControl8.Controls.Add(chkShowPayPalOnInvoices)
        UltraTabPageControl8.Controls.Add(lblPayPal)
        UltraTabPageControl8.Controls.Add(cmbPayPalCurrency)
        UltraTabPageControl8.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl8.Name = "UltraTabPageControl8"
        UltraTabPageControl8.Size = New System.Drawing.Size(647, 415)
        '
        'lblccSignup
        '
        lblccSignup.BackColor = System.Drawing.Color.Transparent
        lblccSignup.Cursor = System.Windows.Forms.Cursors.Hand
        lblccSignup.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblccSignup.ForeColor = System.Drawing.Color.MediumBlue
        lblccSignup.Image = CType(resources.GetObject("lblccSignup.Image"), System.Drawing.Image)
        lblccSignup.Location = New System.Drawing.Point(384, 153)
        lblccSignup.Name = "lblccSignup"
        lblccSignup.Size = New System.Drawing.Size(213, 100)
        lblccSignup.TabIndex = 0
        '
        'txtCCAccountPwd
        '
        txtCCAccountPwd.Location = New System.Drawing.Point(177, 204)
        txtCCAccountPwd.Name = "txtCCAccountPwd"
        txtCCAccountPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        txtCCAccountPwd.Size = New System.Drawing.Size(192, 20)
        txtCCAccountPwd.TabIndex = 4
        '
        'Label88
        '
        Label88.BackColor = System.Drawing.Color.Transparent
        Label88.Location = New System.Drawing.Point(60, 205)
        Label88.Name = "Label88"
        Label88.Size = New System.Drawing.Size(114, 16)
        Label88.TabIndex = 58
        Label88.Text = "Account Password: "
        Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCCAccountID
        '
        txtCCAccountID.Location = New System.Drawing.Point(177, 178)
        txtCCAccountID.Name = "txtCCAccountID"
        txtCCAccountID.Size = New System.Drawing.Size(192, 20)
        txtCCAccountID.TabIndex = 3
        '
        'Label87
        '
        Label87.BackColor = System.Drawing.Color.Transparent
        Label87.Location = New System.Drawing.Point(60, 179)
        Label87.Name = "Label87"
        Label87.Size = New System.Drawing.Size(114, 16)
        Label87.TabIndex = 56
        Label87.Text = "Account ID: "
        Label87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Label37.BackColor = System.Drawing.Color.Transparent
        Label37.Location = New System.Drawing.Point(60, 234)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(114, 16)
        Label37.TabIndex = 54
        Label37.Text = "Currency : "
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCCAccountEmail
        '
        txtCCAccountEmail.Location = New System.Drawing.Point(177, 146)
        txtCCAccountEmail.Name = "txtCCAccountEmail"
        txtCCAccountEmail.Size = New System.Drawing.Size(192, 20)
        txtCCAccountEmail.TabIndex = 2
        '
        'Label76
        '
        Label76.BackColor = System.Drawing.Color.Transparent
        Label76.Location = New System.Drawing.Point(60, 148)
        Label76.Name = "Label76"
        Label76.Size = New System.Drawing.Size(114, 16)
        Label76.TabIndex = 53
        Label76.Text = "Account Email : "
        Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCCWebLink
        '
        txtCCWebLink.Location = New System.Drawing.Point(177, 114)
        txtCCWebLink.Name = "txtCCWebLink"
        txtCCWebLink.Size = New System.Drawing.Size(420, 20)
        txtCCWebLink.TabIndex = 1
        txtCCWebLink.Text = "https://pay1.plugnpay.com/payment/pay.cgi?"
        '
        'Label77
        '
        Label77.BackColor = System.Drawing.Color.Transparent
        Label77.Location = New System.Drawing.Point(60, 116)
        Label77.Name = "Label77"
        Label77.Size = New System.Drawing.Size(114, 16)
        Label77.TabIndex = 52
        Label77.Text = "Innovative Web Link : "
        Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShowCCOnInvoices
        '
        chkShowCCOnInvoices.BackColor = System.Drawing.Color.Transparent
        chkShowCCOnInvoices.Location = New System.Drawing.Point(177, 88)
        chkShowCCOnInvoices.Name = "chkShowCCOnInvoices"
        chkShowCCOnInvoices.Size = New System.Drawing.Size(404, 20)
        chkShowCCOnInvoices.TabIndex = 0
        chkShowCCOnInvoices.Text = "Yes, include the Innovative Merchant Solutions link on invoices."
        chkShowCCOnInvoices.UseVisualStyleBackColor = False
        '
        'cmbCCCurrency
        '
        Appearance26.BackColor = System.Drawing.Color.White
        cmbCCCurrency.Appearance = Appearance26
        cmbCCCurrency.BackColor = System.Drawing.Color.White
        cmbCCCurrency.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbCCCurrency.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem73.DataValue = "AUD"
        ValueListItem73.DisplayText = "Australian Dollar"
        ValueListItem74.DataValue = "CAD"
        ValueListItem74.DisplayText = "Canadian Dollar"
        ValueListItem75.DataValue = "EUR"
        ValueListItem75.DisplayText = "Euro"
        ValueListItem76.DataValue = "GBP"
        ValueListItem76.DisplayText = "Pound Sterling"
        ValueListItem77.DataValue = "USD"
        ValueListItem77.DisplayText = "US Dollar"
        ValueListItem78.DataValue = "JPY"
        ValueListItem78.DisplayText = "Yen"
        cmbCCCurrency.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem73, ValueListItem74, ValueListItem75, ValueListItem76, ValueListItem77, ValueListItem78})
        cmbCCCurrency.Location = New System.Drawing.Point(177, 232)
        cmbCCCurrency.Name = "cmbCCCurrency"
        cmbCCCurrency.Size = New System.Drawing.Size(192, 21)
        cmbCCCurrency.TabIndex = 5
        cmbCCCurrency.Text = "USD"
        '
        'Label111
        '
        Label111.BackColor = System.Drawing.Color.Transparent
        Label111.Location = New System.Drawing.Point(60, 360)
        Label111.Name = "Label111"
        Label111.Size = New System.Drawing.Size(114, 16)
        Label111.TabIndex = 47
        Label111.Text = "Currency : "
        Label111.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPayPalAccountEmail
        '
        txtPayPalAccountEmail.Location = New System.Drawing.Point(177, 326)
        txtPayPalAccountEmail.Name = "txtPayPalAccountEmail"
        txtPayPalAccountEmail.Size = New System.Drawing.Size(192, 20)
        txtPayPalAccountEmail.TabIndex = 8
        '
        'Label94
        '
        Label94.BackColor = System.Drawing.Color.Transparent
        Label94.Location = New System.Drawing.Point(60, 328)
        Label94.Name = "Label94"
        Label94.Size = New System.Drawing.Size(114, 16)
        Label94.TabIndex = 45
        Label94.Text = "Account Email : "
        Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPayPalWebLink
        '
        txtPayPalWebLink.Location = New System.Drawing.Point(177, 294)
        txtPayPalWebLink.Name = "txtPayPalWebLink"
        txtPayPalWebLink.Size = New System.Drawing.Size(420, 20)
        txtPayPalWebLink.TabIndex = 7
        txtPayPalWebLink.Text = "https://www.paypal.com/cgi-bin/webscr?cmd=_xclick"
        '
        'Label90
        '
        Label90.BackColor = System.Drawing.Color.Transparent
        Label90.Location = New System.Drawing.Point(60, 296)
        Label90.Name = "Label90"
        Label90.Size = New System.Drawing.Size(114, 16)
        Label90.TabIndex = 41
        Label90.Text = "PayPal Web Link : "
        Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkShowPayPalOnInvoices
        '
        chkShowPayPalOnInvoices.BackColor = System.Drawing.Color.Transparent
        chkShowPayPalOnInvoices.Location = New System.Drawing.Point(177, 269)
        chkShowPayPalOnInvoices.Name = "chkShowPayPalOnInvoices"
        chkShowPayPalOnInvoices.Size = New System.Drawing.Size(404, 20)
        chkShowPayPalOnInvoices.TabIndex = 6
        chkShowPayPalOnInvoices.Text = "Yes, include the PayPal link on invoices."
        chkShowPayPalOnInvoices.UseVisualStyleBackColor = False
        '
        'lblPayPal
        '
        lblPayPal.BackColor = System.Drawing.Color.Transparent
        lblPayPal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPayPal.Location = New System.Drawing.Point(35, 16)
        lblPayPal.Name = "lblPayPal"
        lblPayPal.Size = New System.Drawing.Size(585, 60)
        lblPayPal.TabIndex = 0
        lblPayPal.Text = resources.GetString("lblPayPal.Text")
        '
        'cmbPayPalCurrency
        '
        Appearance27.BackColor = System.Drawing.Color.White
        cmbPayPalCurrency.Appearance = Appearance27
        cmbPayPalCurrency.BackColor = System.Drawing.Color.White
        cmbPayPalCurrency.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        cmbPayPalCurrency.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem79.DataValue = "AUD"
        ValueListItem79.DisplayText = "Australian Dollar"
        ValueListItem80.DataValue = "CAD"
        ValueListItem80.DisplayText = "Canadian Dollars"
        ValueListItem81.DataValue = "EUR"
        ValueListItem81.DisplayText = "Euro"
        ValueListItem82.DataValue = "GBP"
        ValueListItem82.DisplayText = "Pound Steerling"
        ValueListItem83.DataValue = "USD"
        ValueListItem83.DisplayText = "U.S. Dollar"
        ValueListItem84.DataValue = "JPY"
        ValueListItem84.DisplayText = "Yen"
        cmbPayPalCurrency.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem79, ValueListItem80, ValueListItem81, ValueListItem82, ValueListItem83, ValueListItem84})
        cmbPayPalCurrency.Location = New System.Drawing.Point(177, 358)
        cmbPayPalCurrency.Name = "cmbPayPalCurrency"
        cmbPayPalCurrency.Size = New System.Drawing.Size(192, 21)
        cmbPayPalCurrency.TabIndex = 9
        '
        'lnkHelp
        '
        lnkHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lnkHelp.BackColor = System.Drawing.Color.Transparent
        lnkHelp.DisabledLinkColor = System.Drawing.Color.Transparent
        lnkHelp.Image = CType(resources.GetObject("lnkHelp.Image"), System.Drawing.Image)
        lnkHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        lnkHelp.Location = New System.Drawing.Point(588, 6)
        lnkHelp.Name = "lnkHelp"
        lnkHelp.Size = New System.Drawing.Size(68, 18)
        lnkHelp.TabIndex = 31
        lnkHelp.TabStop = True
        lnkHelp.Text = "How Do I?"
        lnkHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Button1.BackColor = System.Drawing.Color.Transparent
        Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Button1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Button1.Location = New System.Drawing.Point(181, 92)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(42, 40)
        Button1.TabIndex = 4
        Button1.Text = "&Apply"
        Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        ToolTipSYS.SetToolTip(Button1, "Click to apply setting to existing data")
        Button1.UseVisualStyleBackColor = False
        '
        'Label156
        '
        Label156.BackColor = System.Drawing.Color.Transparent
        Label156.ForeColor = System.Drawing.Color.MediumBlue
        Label156.Location = New System.Drawing.Point(11, 254)
        Label156.Name = "Label156"
        Label156.Size = New System.Drawing.Size(158, 18)
        Label156.TabIndex = 27
        Label156.Text = "Application Backup Reminder:"
        ToolTipSYS.SetToolTip(Label156, "Application(BillQuick) Backup Reminder")
        '
        'MnuSet
        '
        MnuSet.DesignerFlags = 1
        MnuSet.ShowFullMenusDelay = 500
        MnuSet.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2007
        UltraToolbar8.DockedColumn = 0
        UltraToolbar8.DockedRow = 0
        Tool12.InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.True
        UltraToolbar8.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool12})
        UltraToolbar8.Text = "MnuSet"
        UltraToolbar8.Visible = False
        MnuSet.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar8})
        PopupMenuTool13.SharedProps.Caption = "MnupSet"
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21})
        Appearance10.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool22.SharedProps.Caption = "&Help"
        ButtonTool22.SharedProps.Visible = False
        Appearance11.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool23.SharedProps.Caption = "&Restore"
        Appearance12.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool24.SharedProps.Caption = "&Save"
        Appearance18.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool25.SharedProps.Caption = "&Close"
        MnuSet.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool13, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25})
        '
        'tabSettings
        '
        tabSettings.Controls.Add(UltraTabSharedControlsPage1)
        tabSettings.Controls.Add(UltraTabPageControl1)
        tabSettings.Controls.Add(UltraTabPageControl2)
        tabSettings.Controls.Add(UltraTabPageControl3)
        tabSettings.Controls.Add(UltraTabPageControl4)
        tabSettings.Controls.Add(UltraTabPageControl5)
        tabSettings.Controls.Add(UltraTabPageControl6)
        tabSettings.Controls.Add(UltraTabPageControl7)
        tabSettings.Controls.Add(UltraTabPageControl8)
        tabSettings.Controls.Add(UltraTabPageControl9)
        tabSettings.Controls.Add(UltraTabPageControl10)
        tabSettings.Location = New System.Drawing.Point(4, 4)
        tabSettings.Name = "tabSettings"
        tabSettings.SharedControlsPage = UltraTabSharedControlsPage1
        tabSettings.Size = New System.Drawing.Size(649, 438)
        tabSettings.TabIndex = 4
        tabSettings.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.SingleRowFixed
        UltraTab1.Key = "Display "
        UltraTab1.TabPage = UltraTabPageControl1
        UltraTab1.Tag = "478"
        UltraTab1.Text = "Grid"
        UltraTab2.Key = "Display 2"
        UltraTab2.TabPage = UltraTabPageControl2
        UltraTab2.Tag = "479"
        UltraTab2.Text = "Dropdown"
        UltraTab3.Key = "Time/Exp "
        UltraTab3.TabPage = UltraTabPageControl3
        UltraTab3.Tag = "480"
        UltraTab3.Text = "Time/Exp "
        UltraTab4.Key = "Activity"
        UltraTab4.TabPage = UltraTabPageControl10
        UltraTab4.Tag = "481"
        UltraTab4.Text = "Activity"
        UltraTab5.Key = "Templates "
        UltraTab5.TabPage = UltraTabPageControl4
        UltraTab5.Tag = "482"
        UltraTab5.Text = "Templates "
        UltraTab6.Key = "Reminders"
        UltraTab6.TabPage = UltraTabPageControl9
        UltraTab6.Tag = "483"
        UltraTab6.Text = "Reminders"
        UltraTab7.Key = "Other 1"
        UltraTab7.TabPage = UltraTabPageControl6
        UltraTab7.Tag = "484"
        UltraTab7.Text = "Options"
        UltraTab8.Key = "Misc "
        UltraTab8.TabPage = UltraTabPageControl5
        UltraTab8.Tag = "485"
        UltraTab8.Text = "Misc "
        UltraTab9.Key = "Other 2"
        UltraTab9.TabPage = UltraTabPageControl7
        UltraTab9.Tag = "486"
        UltraTab9.Text = "More"
        UltraTab10.Key = "PayPalSettings"
        UltraTab10.TabPage = UltraTabPageControl8
        UltraTab10.Tag = "487"
        UltraTab10.Text = "Merchant"
        tabSettings.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8, UltraTab9, UltraTab10})
        tabSettings.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        UltraTabSharedControlsPage1.Size = New System.Drawing.Size(647, 415)
        '
        'frmSettings_Fill_Panel
        '
        frmSettings_Fill_Panel.Controls.Add(lnkHelp)
        frmSettings_Fill_Panel.Controls.Add(tabSettings)
        frmSettings_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        frmSettings_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        frmSettings_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        frmSettings_Fill_Panel.Name = "frmSettings_Fill_Panel"
        frmSettings_Fill_Panel.Size = New System.Drawing.Size(659, 446)
        frmSettings_Fill_Panel.TabIndex = 0
        '
        'cmHelp
        '
        cmHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {MenuItem17, MenuItem4, MenuItem8, MenuItem1, MenuItem5, MenuItem6, MenuItem2, MenuItem3})
        '
        'MenuItem17
        '
        MenuItem17.Index = 0
        MenuItem17.Text = "Get Started in BillQuick"
        '
        'MenuItem4
        '
        MenuItem4.Index = 1
        MenuItem4.Text = "Backup Database"
        '
        'MenuItem8
        '
        MenuItem8.Index = 2
        MenuItem8.Text = "Change Invoice Format"
        '
        'MenuItem1
        '
        MenuItem1.Index = 3
        MenuItem1.Text = "Compute Taxes"
        '
        'MenuItem5
        '
        MenuItem5.Index = 4
        MenuItem5.Text = "Start/Stop Log Action Records"
        MenuItem5.Visible = False
        '
        'MenuItem6
        '
        MenuItem6.Index = 5
        MenuItem6.Text = "-"
        '
        'MenuItem2
        '
        MenuItem2.Index = 6
        MenuItem2.Text = "Use Calendars"
        '
        'MenuItem3
        '
        MenuItem3.Index = 7
        MenuItem3.Text = "Use Grids"
        '
        'Label134
        '
        Label134.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label134.Location = New System.Drawing.Point(421, 210)
        Label134.Name = "Label134"
        Label134.Size = New System.Drawing.Size(125, 2)
        Label134.TabIndex = 35
        '
        'UltraComboEditor1
        '
        UltraComboEditor1.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem85.DataValue = "ValueListItem0"
        ValueListItem85.DisplayText = "Both Grids and Dropdowns"
        ValueListItem86.DataValue = "ValueListItem1"
        ValueListItem86.DisplayText = "Grids Only"
        ValueListItem87.DataValue = "ValueListItem2"
        ValueListItem87.DisplayText = "Dropdowns Only"
        UltraComboEditor1.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem85, ValueListItem86, ValueListItem87})
        UltraComboEditor1.Location = New System.Drawing.Point(429, 160)
        UltraComboEditor1.Name = "UltraComboEditor1"
        UltraComboEditor1.Size = New System.Drawing.Size(166, 21)
        UltraComboEditor1.TabIndex = 11
        UltraComboEditor1.Text = "Both Grids and Dropdowns"
        '
        'Label135
        '
        Label135.BackColor = System.Drawing.Color.Transparent
        Label135.Location = New System.Drawing.Point(333, 164)
        Label135.Name = "Label135"
        Label135.Size = New System.Drawing.Size(96, 16)
        Label135.TabIndex = 41
        Label135.Text = "Apply Filters To :"
        Label135.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label136
        '
        Label136.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label136.Location = New System.Drawing.Point(447, 146)
        Label136.Name = "Label136"
        Label136.Size = New System.Drawing.Size(148, 2)
        Label136.TabIndex = 40
        '
        'Label137
        '
        Label137.BackColor = System.Drawing.Color.Transparent
        Label137.ForeColor = System.Drawing.Color.MediumBlue
        Label137.Location = New System.Drawing.Point(331, 138)
        Label137.Name = "Label137"
        Label137.Size = New System.Drawing.Size(120, 16)
        Label137.TabIndex = 39
        Label137.Text = "Choose Filter Settings:"
        '
        'UltraComboEditor2
        '
        UltraComboEditor2.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem88.DataValue = "ValueListItem0"
        ValueListItem88.DisplayText = "0"
        ValueListItem89.DataValue = "ValueListItem1"
        ValueListItem89.DisplayText = "1"
        ValueListItem90.DataValue = "ValueListItem2"
        ValueListItem90.DisplayText = "2"
        ValueListItem91.DataValue = "ValueListItem3"
        ValueListItem91.DisplayText = "3"
        ValueListItem92.DataValue = "ValueListItem4"
        ValueListItem92.DisplayText = "4"
        ValueListItem93.DataValue = "ValueListItem5"
        ValueListItem93.DisplayText = "5"
        ValueListItem94.DataValue = "ValueListItem6"
        ValueListItem94.DisplayText = "6"
        ValueListItem95.DataValue = "ValueListItem7"
        ValueListItem95.DisplayText = "7"
        ValueListItem96.DataValue = "ValueListItem8"
        ValueListItem96.DisplayText = "8"
        ValueListItem97.DataValue = "ValueListItem9"
        ValueListItem97.DisplayText = "9"
        UltraComboEditor2.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem88, ValueListItem89, ValueListItem90, ValueListItem91, ValueListItem92, ValueListItem93, ValueListItem94, ValueListItem95, ValueListItem96, ValueListItem97})
        UltraComboEditor2.Location = New System.Drawing.Point(495, 224)
        UltraComboEditor2.Name = "UltraComboEditor2"
        UltraComboEditor2.Size = New System.Drawing.Size(54, 21)
        UltraComboEditor2.TabIndex = 12
        UltraComboEditor2.Text = "2"
        '
        'Label138
        '
        Label138.BackColor = System.Drawing.Color.Transparent
        Label138.Location = New System.Drawing.Point(355, 228)
        Label138.Name = "Label138"
        Label138.Size = New System.Drawing.Size(138, 16)
        Label138.TabIndex = 36
        Label138.Text = "No. of digits after decimal :"
        '
        'Label139
        '
        Label139.BackColor = System.Drawing.Color.Transparent
        Label139.ForeColor = System.Drawing.Color.MediumBlue
        Label139.Location = New System.Drawing.Point(333, 202)
        Label139.Name = "Label139"
        Label139.Size = New System.Drawing.Size(92, 16)
        Label139.TabIndex = 34
        Label139.Text = "Decimal Format:"
        '
        'TextBox1
        '
        TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TextBox1.Location = New System.Drawing.Point(64, 66)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New System.Drawing.Size(70, 20)
        TextBox1.TabIndex = 0
        '
        'DateTimePicker1
        '
        DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        DateTimePicker1.Location = New System.Drawing.Point(461, 74)
        DateTimePicker1.Name = "DateTimePicker1"
        DateTimePicker1.Size = New System.Drawing.Size(98, 20)
        DateTimePicker1.TabIndex = 9
        DateTimePicker1.Value = New Date(2001, 1, 6, 0, 0, 0, 0)
        '
        'Label140
        '
        Label140.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label140.Location = New System.Drawing.Point(55, 34)
        Label140.Name = "Label140"
        Label140.Size = New System.Drawing.Size(170, 2)
        Label140.TabIndex = 20
        '
        'Label141
        '
        Label141.BackColor = System.Drawing.Color.Transparent
        Label141.ForeColor = System.Drawing.Color.MediumBlue
        Label141.Location = New System.Drawing.Point(11, 28)
        Label141.Name = "Label141"
        Label141.Size = New System.Drawing.Size(46, 16)
        Label141.TabIndex = 21
        Label141.Text = "Interest:"
        '
        'Label142
        '
        Label142.BackColor = System.Drawing.Color.Transparent
        Label142.Location = New System.Drawing.Point(359, 78)
        Label142.Name = "Label142"
        Label142.Size = New System.Drawing.Size(102, 16)
        Label142.TabIndex = 23
        Label142.Text = "First day of Year is:"
        '
        'DateTimePicker2
        '
        DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        DateTimePicker2.Location = New System.Drawing.Point(461, 98)
        DateTimePicker2.Name = "DateTimePicker2"
        DateTimePicker2.Size = New System.Drawing.Size(98, 20)
        DateTimePicker2.TabIndex = 10
        '
        'Label143
        '
        Label143.BackColor = System.Drawing.Color.Transparent
        Label143.Location = New System.Drawing.Point(359, 102)
        Label143.Name = "Label143"
        Label143.Size = New System.Drawing.Size(104, 16)
        Label143.TabIndex = 22
        Label143.Text = "Last day of Year is:"
        '
        'Label144
        '
        Label144.BackColor = System.Drawing.Color.Transparent
        Label144.Location = New System.Drawing.Point(66, 50)
        Label144.Name = "Label144"
        Label144.Size = New System.Drawing.Size(68, 16)
        Label144.TabIndex = 19
        Label144.Text = "% per month"
        '
        'Label145
        '
        Label145.BackColor = System.Drawing.Color.Transparent
        Label145.Location = New System.Drawing.Point(146, 50)
        Label145.Name = "Label145"
        Label145.Size = New System.Drawing.Size(64, 16)
        Label145.TabIndex = 18
        Label145.Text = "Days After"
        '
        'TextBox2
        '
        TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TextBox2.Location = New System.Drawing.Point(144, 66)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New System.Drawing.Size(66, 20)
        TextBox2.TabIndex = 1
        '
        'RadioButton1
        '
        RadioButton1.BackColor = System.Drawing.Color.Transparent
        RadioButton1.Location = New System.Drawing.Point(37, 114)
        RadioButton1.Name = "RadioButton1"
        RadioButton1.Size = New System.Drawing.Size(142, 16)
        RadioButton1.TabIndex = 3
        RadioButton1.Text = "Apply to non-blank rates"
        RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        RadioButton2.BackColor = System.Drawing.Color.Transparent
        RadioButton2.Checked = True
        RadioButton2.Location = New System.Drawing.Point(37, 92)
        RadioButton2.Name = "RadioButton2"
        RadioButton2.Size = New System.Drawing.Size(142, 16)
        RadioButton2.TabIndex = 2
        RadioButton2.TabStop = True
        RadioButton2.Text = "Apply to blank/zero rates"
        RadioButton2.UseVisualStyleBackColor = False
        '
        'Label146
        '
        Label146.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label146.Location = New System.Drawing.Point(53, 148)
        Label146.Name = "Label146"
        Label146.Size = New System.Drawing.Size(84, 2)
        Label146.TabIndex = 16
        '
        'Label147
        '
        Label147.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label147.Location = New System.Drawing.Point(409, 34)
        Label147.Name = "Label147"
        Label147.Size = New System.Drawing.Size(145, 2)
        Label147.TabIndex = 25
        '
        'Label148
        '
        Label148.BackColor = System.Drawing.Color.Transparent
        Label148.ForeColor = System.Drawing.Color.MediumBlue
        Label148.Location = New System.Drawing.Point(333, 28)
        Label148.Name = "Label148"
        Label148.Size = New System.Drawing.Size(78, 16)
        Label148.TabIndex = 26
        Label148.Text = "Date Settings:"
        '
        'Label149
        '
        Label149.BackColor = System.Drawing.Color.Transparent
        Label149.ForeColor = System.Drawing.Color.MediumBlue
        Label149.Location = New System.Drawing.Point(11, 142)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(42, 12)
        Label149.TabIndex = 17
        Label149.Text = "Taxes:"
        '
        'TextBox3
        '
        TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TextBox3.Location = New System.Drawing.Point(64, 196)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New System.Drawing.Size(70, 20)
        TextBox3.TabIndex = 6
        '
        'TextBox4
        '
        TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TextBox4.Location = New System.Drawing.Point(64, 172)
        TextBox4.Name = "TextBox4"
        TextBox4.Size = New System.Drawing.Size(70, 20)
        TextBox4.TabIndex = 5
        '
        'TextBox5
        '
        TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        TextBox5.Location = New System.Drawing.Point(64, 220)
        TextBox5.Name = "TextBox5"
        TextBox5.Size = New System.Drawing.Size(70, 20)
        TextBox5.TabIndex = 7
        '
        'Label150
        '
        Label150.BackColor = System.Drawing.Color.Transparent
        Label150.Location = New System.Drawing.Point(66, 156)
        Label150.Name = "Label150"
        Label150.Size = New System.Drawing.Size(81, 14)
        Label150.TabIndex = 12
        Label150.Text = "Percent (%)"
        '
        'Label151
        '
        Label151.BackColor = System.Drawing.Color.Transparent
        Label151.Location = New System.Drawing.Point(15, 174)
        Label151.Name = "Label151"
        Label151.Size = New System.Drawing.Size(42, 14)
        Label151.TabIndex = 13
        Label151.Text = "Rate 1:"
        '
        'Label152
        '
        Label152.BackColor = System.Drawing.Color.Transparent
        Label152.Location = New System.Drawing.Point(15, 200)
        Label152.Name = "Label152"
        Label152.Size = New System.Drawing.Size(42, 14)
        Label152.TabIndex = 14
        Label152.Text = "Rate 2:"
        '
        'Label153
        '
        Label153.BackColor = System.Drawing.Color.Transparent
        Label153.Location = New System.Drawing.Point(15, 222)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(42, 16)
    End Sub

End Class
