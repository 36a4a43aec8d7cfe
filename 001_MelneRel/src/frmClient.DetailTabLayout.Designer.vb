Partial Public Class frmClient
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance105 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClient))
        '
        'txtMessageOnInvoice
        '
        Me.txtMessageOnInvoice.Name = "txtMessageOnInvoice"
        Me.txtMessageOnInvoice.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessageOnInvoice.Size = New System.Drawing.Size(469, 48)
        Me.txtMessageOnInvoice.TabIndex = 52
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label26.Location = New System.Drawing.Point(4, 248)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(141, 14)
        Me.Label26.TabIndex = 50
        Me.Label26.Tag = ""
        Me.Label26.Text = "Message on Invoice:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTaxExempt
        '
        Me.chkTaxExempt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaxExempt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTaxExempt.Location = New System.Drawing.Point(21, 229)
        Me.chkTaxExempt.Name = "chkTaxExempt"
        Me.chkTaxExempt.Size = New System.Drawing.Size(160, 17)
        Me.chkTaxExempt.TabIndex = 11
        Me.chkTaxExempt.Text = "Exempt Item Taxes"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label13.Location = New System.Drawing.Point(4, 317)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 16)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Additional Contacts:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridClientContact
        '
        Me.gridClientContact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance70.BackColor = System.Drawing.Color.White
        Me.gridClientContact.DisplayLayout.Appearance = Appearance70
        Me.gridClientContact.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.gridClientContact.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridClientContact.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance71.ForeColor = System.Drawing.SystemColors.GrayText
        Me.gridClientContact.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance71
        Me.gridClientContact.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.gridClientContact.DisplayLayout.GroupByBox.Hidden = True
        Appearance72.BackColor = System.Drawing.SystemColors.Window
        Appearance72.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gridClientContact.DisplayLayout.Override.ActiveCellAppearance = Appearance72
        Appearance73.BackColor = System.Drawing.SystemColors.Window
        Me.gridClientContact.DisplayLayout.Override.CardAreaAppearance = Appearance73
        Me.gridClientContact.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.gridClientContact.DisplayLayout.Override.CellPadding = 0
        Appearance74.TextHAlignAsString = "Left"
        Me.gridClientContact.DisplayLayout.Override.HeaderAppearance = Appearance74
        Me.gridClientContact.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.gridClientContact.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance75.BackColor = System.Drawing.SystemColors.Window
        Me.gridClientContact.DisplayLayout.Override.RowAppearance = Appearance75
        Me.gridClientContact.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridClientContact.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.gridClientContact.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.gridClientContact.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.gridClientContact.Location = New System.Drawing.Point(7, 336)
        Me.gridClientContact.Name = "gridClientContact"
        Me.gridClientContact.Size = New System.Drawing.Size(469, 100)
        Me.gridClientContact.TabIndex = 17
        Me.gridClientContact.Text = "Client Contact"
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label22.Location = New System.Drawing.Point(2, 90)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 16)
        Me.Label22.TabIndex = 39
        Me.Label22.Text = "Terms / Currency:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(107, 99)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(140, 2)
        Me.Label24.TabIndex = 40
        '
        'lblTerms
        '
        Me.lblTerms.Location = New System.Drawing.Point(2, 110)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(88, 16)
        Me.lblTerms.TabIndex = 38
        Me.lblTerms.Text = "Payment Term:"
        Me.lblTerms.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCurrency
        '
        Me.cboCurrency.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboCurrency.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Appearance76.BackColor = System.Drawing.SystemColors.Window
        Appearance76.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboCurrency.DisplayLayout.Appearance = Appearance76
        Me.cboCurrency.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboCurrency.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance77.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance77.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance77.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance77.BorderColor = System.Drawing.SystemColors.Window
        Me.cboCurrency.DisplayLayout.GroupByBox.Appearance = Appearance77
        Appearance78.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboCurrency.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance78
        Me.cboCurrency.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance79.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance79.BackColor2 = System.Drawing.SystemColors.Control
        Appearance79.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance79.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboCurrency.DisplayLayout.GroupByBox.PromptAppearance = Appearance79
        Me.cboCurrency.DisplayLayout.MaxColScrollRegions = 1
        Me.cboCurrency.DisplayLayout.MaxRowScrollRegions = 1
        Appearance80.BackColor = System.Drawing.SystemColors.Window
        Appearance80.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCurrency.DisplayLayout.Override.ActiveCellAppearance = Appearance80
        Appearance81.BackColor = System.Drawing.SystemColors.Highlight
        Appearance81.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboCurrency.DisplayLayout.Override.ActiveRowAppearance = Appearance81
        Me.cboCurrency.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboCurrency.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance82.BackColor = System.Drawing.SystemColors.Window
        Me.cboCurrency.DisplayLayout.Override.CardAreaAppearance = Appearance82
        Appearance83.BorderColor = System.Drawing.Color.Silver
        Appearance83.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboCurrency.DisplayLayout.Override.CellAppearance = Appearance83
        Me.cboCurrency.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboCurrency.DisplayLayout.Override.CellPadding = 0
        Appearance84.BackColor = System.Drawing.SystemColors.Control
        Appearance84.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance84.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance84.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance84.BorderColor = System.Drawing.SystemColors.Window
        Me.cboCurrency.DisplayLayout.Override.GroupByRowAppearance = Appearance84
        Appearance85.TextHAlignAsString = "Left"
        Me.cboCurrency.DisplayLayout.Override.HeaderAppearance = Appearance85
        Me.cboCurrency.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboCurrency.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance86.BackColor = System.Drawing.SystemColors.Window
        Appearance86.BorderColor = System.Drawing.Color.Silver
        Me.cboCurrency.DisplayLayout.Override.RowAppearance = Appearance86
        Me.cboCurrency.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance87.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboCurrency.DisplayLayout.Override.TemplateAddRowAppearance = Appearance87
        Me.cboCurrency.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboCurrency.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboCurrency.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboCurrency.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboCurrency.Location = New System.Drawing.Point(91, 136)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Size = New System.Drawing.Size(156, 20)
        Me.cboCurrency.TabIndex = 8
        Me.cboCurrency.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cboTerms
        '
        Me.cboTerms.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboTerms.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Appearance88.BackColor = System.Drawing.SystemColors.Window
        Appearance88.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboTerms.DisplayLayout.Appearance = Appearance88
        Me.cboTerms.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboTerms.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance89.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance89.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance89.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance89.BorderColor = System.Drawing.SystemColors.Window
        Me.cboTerms.DisplayLayout.GroupByBox.Appearance = Appearance89
        Appearance90.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboTerms.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance90
        Me.cboTerms.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance91.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance91.BackColor2 = System.Drawing.SystemColors.Control
        Appearance91.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance91.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboTerms.DisplayLayout.GroupByBox.PromptAppearance = Appearance91
        Me.cboTerms.DisplayLayout.MaxColScrollRegions = 1
        Me.cboTerms.DisplayLayout.MaxRowScrollRegions = 1
        Appearance92.BackColor = System.Drawing.SystemColors.Window
        Appearance92.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTerms.DisplayLayout.Override.ActiveCellAppearance = Appearance92
        Appearance93.BackColor = System.Drawing.SystemColors.Highlight
        Appearance93.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboTerms.DisplayLayout.Override.ActiveRowAppearance = Appearance93
        Me.cboTerms.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboTerms.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance94.BackColor = System.Drawing.SystemColors.Window
        Me.cboTerms.DisplayLayout.Override.CardAreaAppearance = Appearance94
        Appearance95.BorderColor = System.Drawing.Color.Silver
        Appearance95.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboTerms.DisplayLayout.Override.CellAppearance = Appearance95
        Me.cboTerms.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboTerms.DisplayLayout.Override.CellPadding = 0
        Appearance96.BackColor = System.Drawing.SystemColors.Control
        Appearance96.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance96.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance96.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance96.BorderColor = System.Drawing.SystemColors.Window
        Me.cboTerms.DisplayLayout.Override.GroupByRowAppearance = Appearance96
        Appearance97.TextHAlignAsString = "Left"
        Me.cboTerms.DisplayLayout.Override.HeaderAppearance = Appearance97
        Me.cboTerms.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboTerms.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance98.BackColor = System.Drawing.SystemColors.Window
        Appearance98.BorderColor = System.Drawing.Color.Silver
        Me.cboTerms.DisplayLayout.Override.RowAppearance = Appearance98
        Me.cboTerms.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance99.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboTerms.DisplayLayout.Override.TemplateAddRowAppearance = Appearance99
        Me.cboTerms.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboTerms.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboTerms.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboTerms.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cboTerms.Location = New System.Drawing.Point(91, 108)
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.Size = New System.Drawing.Size(156, 20)
        Me.cboTerms.TabIndex = 7
        Me.cboTerms.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'cboSalt
        '
        Me.cboSalt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalt.Items.AddRange(New Object() {"Mr.", "Ms.", "Mrs.", "Dr."})
        Me.cboSalt.Location = New System.Drawing.Point(49, 38)
        Me.cboSalt.Name = "cboSalt"
        Me.cboSalt.Size = New System.Drawing.Size(50, 21)
        Me.cboSalt.TabIndex = 0
        '
        'MaskEdBox1
        '
        Appearance100.BackColor = System.Drawing.Color.White
        Me.MaskEdBox1.Appearance = Appearance100
        Me.MaskEdBox1.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.MaskEdBox1.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.MaskEdBox1.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.MaskEdBox1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.MaskEdBox1.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.MaskEdBox1.InputMask = "(999)-999-9999"
        Me.MaskEdBox1.Location = New System.Drawing.Point(52, 67)
        Me.MaskEdBox1.Name = "MaskEdBox1"
        Me.MaskEdBox1.Size = New System.Drawing.Size(135, 20)
        Me.MaskEdBox1.TabIndex = 4
        Me.MaskEdBox1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.MaskEdBox1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'MainServiceTax
        '
        Me.MainServiceTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainServiceTax.BackColor = System.Drawing.Color.White
        Me.MainServiceTax.Location = New System.Drawing.Point(116, 178)
        Me.MainServiceTax.Name = "MainServiceTax"
        Me.MainServiceTax.Size = New System.Drawing.Size(62, 20)
        Me.MainServiceTax.TabIndex = 12
        '
        'chkJoint_Invoice
        '
        Me.chkJoint_Invoice.Location = New System.Drawing.Point(314, 138)
        Me.chkJoint_Invoice.Name = "chkJoint_Invoice"
        Me.chkJoint_Invoice.Size = New System.Drawing.Size(152, 16)
        Me.chkJoint_Invoice.TabIndex = 10
        Me.chkJoint_Invoice.Text = "Default to Joint Invoice"
        '
        'Label57
        '
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label57.Location = New System.Drawing.Point(84, 17)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(387, 2)
        Me.Label57.TabIndex = 16
        '
        'Label56
        '
        Me.Label56.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label56.Location = New System.Drawing.Point(2, 9)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(76, 16)
        Me.Label56.TabIndex = 15
        Me.Label56.Text = "Main Contact:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFName
        '
        Me.txtFName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFName.BackColor = System.Drawing.Color.White
        Me.txtFName.Location = New System.Drawing.Point(105, 38)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(158, 20)
        Me.txtFName.TabIndex = 1
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(0, 40)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(51, 16)
        Me.Label58.TabIndex = 17
        Me.Label58.Text = "Name:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(102, 22)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(64, 16)
        Me.Label60.TabIndex = 18
        Me.Label60.Text = "First Name:"
        '
        'txtMI
        '
        Me.txtMI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMI.BackColor = System.Drawing.Color.White
        Me.txtMI.Location = New System.Drawing.Point(271, 38)
        Me.txtMI.Name = "txtMI"
        Me.txtMI.Size = New System.Drawing.Size(35, 20)
        Me.txtMI.TabIndex = 2
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(279, 22)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(24, 16)
        Me.Label62.TabIndex = 20
        Me.Label62.Text = "MI"
        '
        'txtLastName
        '
        Me.txtLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.BackColor = System.Drawing.Color.White
        Me.txtLastName.Location = New System.Drawing.Point(314, 38)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(153, 20)
        Me.txtLastName.TabIndex = 3
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(311, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(64, 16)
        Me.Label63.TabIndex = 21
        Me.Label63.Text = "Last Name:"
        '
        'txtExt
        '
        Me.txtExt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExt.BackColor = System.Drawing.Color.White
        Me.txtExt.Location = New System.Drawing.Point(222, 67)
        Me.txtExt.Name = "txtExt"
        Me.txtExt.Size = New System.Drawing.Size(67, 20)
        Me.txtExt.TabIndex = 5
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(188, 69)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(33, 16)
        Me.Label59.TabIndex = 27
        Me.Label59.Text = "Ext:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label65
        '
        Me.Label65.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label65.Location = New System.Drawing.Point(2, 162)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(44, 16)
        Me.Label65.TabIndex = 22
        Me.Label65.Text = "Taxes:"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label66
        '
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label66.Location = New System.Drawing.Point(42, 171)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(150, 2)
        Me.Label66.TabIndex = 23
        '
        'lblMST
        '
        Me.lblMST.Location = New System.Drawing.Point(4, 181)
        Me.lblMST.Name = "lblMST"
        Me.lblMST.Size = New System.Drawing.Size(111, 14)
        Me.lblMST.TabIndex = 24
        Me.lblMST.Text = "Main Service Tax:"
        Me.lblMST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MainExpenseTax
        '
        Me.MainExpenseTax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainExpenseTax.BackColor = System.Drawing.Color.White
        Me.MainExpenseTax.Location = New System.Drawing.Point(116, 202)
        Me.MainExpenseTax.Name = "MainExpenseTax"
        Me.MainExpenseTax.Size = New System.Drawing.Size(62, 20)
        Me.MainExpenseTax.TabIndex = 13
        '
        'lblMET
        '
        Me.lblMET.Location = New System.Drawing.Point(10, 205)
        Me.lblMET.Name = "lblMET"
        Me.lblMET.Size = New System.Drawing.Size(105, 14)
        Me.lblMET.TabIndex = 25
        Me.lblMET.Text = "Main Expense Tax:"
        Me.lblMET.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label71.Location = New System.Drawing.Point(294, 170)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(177, 2)
        Me.Label71.TabIndex = 32
        '
        'Label72
        '
        Me.Label72.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label72.Location = New System.Drawing.Point(208, 162)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(84, 16)
        Me.Label72.TabIndex = 26
        Me.Label72.Text = "Custom Fields:"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOther4
        '
        Me.txtOther4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther4.BackColor = System.Drawing.Color.White
        Me.txtOther4.Location = New System.Drawing.Point(294, 202)
        Me.txtOther4.Name = "txtOther4"
        Me.txtOther4.Size = New System.Drawing.Size(173, 20)
        Me.txtOther4.TabIndex = 15
        '
        'txtOther3
        '
        Me.txtOther3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther3.BackColor = System.Drawing.Color.White
        Me.txtOther3.Location = New System.Drawing.Point(294, 178)
        Me.txtOther3.Name = "txtOther3"
        Me.txtOther3.Size = New System.Drawing.Size(173, 20)
        Me.txtOther3.TabIndex = 14
        '
        'lblOther4
        '
        Me.lblOther4.Location = New System.Drawing.Point(215, 205)
        Me.lblOther4.Name = "lblOther4"
        Me.lblOther4.Size = New System.Drawing.Size(78, 14)
        Me.lblOther4.TabIndex = 30
        Me.lblOther4.Text = "Custom4:"
        Me.lblOther4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOther5
        '
        Me.txtOther5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOther5.BackColor = System.Drawing.Color.White
        Me.txtOther5.Location = New System.Drawing.Point(294, 226)
        Me.txtOther5.Name = "txtOther5"
        Me.txtOther5.Size = New System.Drawing.Size(173, 20)
        Me.txtOther5.TabIndex = 16
        '
        'lblOther3
        '
        Me.lblOther3.Location = New System.Drawing.Point(215, 181)
        Me.lblOther3.Name = "lblOther3"
        Me.lblOther3.Size = New System.Drawing.Size(78, 14)
        Me.lblOther3.TabIndex = 29
        Me.lblOther3.Text = "Custom3:"
        Me.lblOther3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOther5
        '
        Me.lblOther5.Location = New System.Drawing.Point(215, 229)
        Me.lblOther5.Name = "lblOther5"
        Me.lblOther5.Size = New System.Drawing.Size(78, 14)
        Me.lblOther5.TabIndex = 31
        Me.lblOther5.Text = "Custom5:"
        Me.lblOther5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label74
        '
        Me.Label74.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label74.Location = New System.Drawing.Point(344, 99)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(127, 2)
        Me.Label74.TabIndex = 34
        '
        'Label75
        '
        Me.Label75.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label75.Location = New System.Drawing.Point(256, 90)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(89, 16)
        Me.Label75.TabIndex = 33
        Me.Label75.Text = "Invoice Settings:"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEmail_Invoice
        '
        Me.chkEmail_Invoice.Location = New System.Drawing.Point(314, 110)
        Me.chkEmail_Invoice.Name = "chkEmail_Invoice"
        Me.chkEmail_Invoice.Size = New System.Drawing.Size(152, 16)
        Me.chkEmail_Invoice.TabIndex = 9
        Me.chkEmail_Invoice.Text = "Send Invoices Via Email"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(0, 69)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(51, 16)
        Me.Label64.TabIndex = 19
        Me.Label64.Text = "Phone:"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaskEdBox2
        '
        Appearance105.BackColor = System.Drawing.Color.White
        Me.MaskEdBox2.Appearance = Appearance105
        Me.MaskEdBox2.ClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.MaskEdBox2.DataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
        Me.MaskEdBox2.DisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        Me.MaskEdBox2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.MaskEdBox2.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.MaskEdBox2.InputMask = "(999)-999-9999"
        Me.MaskEdBox2.Location = New System.Drawing.Point(335, 67)
        Me.MaskEdBox2.Name = "MaskEdBox2"
        Me.MaskEdBox2.Size = New System.Drawing.Size(135, 20)
        Me.MaskEdBox2.TabIndex = 6
        Me.MaskEdBox2.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.MaskEdBox2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(293, 69)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(41, 16)
        Me.Label61.TabIndex = 28
        Me.Label61.Text = "Fax:"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCurrency
        '
        Me.lblCurrency.Location = New System.Drawing.Point(26, 138)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(64, 16)
        Me.lblCurrency.TabIndex = 37
        Me.lblCurrency.Text = "Currency:"
        Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(177, 178)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(18, 20)
        Me.Label107.TabIndex = 41
        Me.Label107.Tag = ""
        Me.Label107.Text = " %"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(177, 202)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 20)
        Me.Label8.TabIndex = 42
        Me.Label8.Tag = ""
        Me.Label8.Text = " %"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(486, 441)
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.tbrClient.SetContextMenuUltra(Me.GroupBox3, "popUpTimeCard")
        Me.GroupBox3.Controls.Add(Me.btnRefresh)
        Me.GroupBox3.Controls.Add(Me.btnPrint)
        Me.GroupBox3.Controls.Add(Me.lblNetAmtBilled)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cmbDate1b)
        Me.GroupBox3.Controls.Add(Me.cmbDate1a)
        Me.GroupBox3.Controls.Add(Me.Opt1FromDate)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cmbDate1)
        Me.GroupBox3.Controls.Add(Me.lblClientRet)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.lblNetLaborCost)
        Me.GroupBox3.Controls.Add(Me.lblExtraLaborCost)
        Me.GroupBox3.Controls.Add(Me.lblTotLbrCostAmt)
        Me.GroupBox3.Controls.Add(Me.lblNonReimbExpCost)
        Me.GroupBox3.Controls.Add(Me.lblReimbExpCost)
        Me.GroupBox3.Controls.Add(Me.lblTotalCost)
        Me.GroupBox3.Controls.Add(Me.lblTotExpCostAmt)
        Me.GroupBox3.Controls.Add(Me.lblaHours)
        Me.GroupBox3.Controls.Add(Me.lblTEHours)
        Me.GroupBox3.Controls.Add(Me.lblTotAmtBillable)
        Me.GroupBox3.Controls.Add(Me.lblRetainerPaid)
        Me.GroupBox3.Controls.Add(Me.lblTotalAmtOwed)
        Me.GroupBox3.Controls.Add(Me.lblTotAmtBilled)
        Me.GroupBox3.Controls.Add(Me.lblTotAmtPaid)
        Me.GroupBox3.Controls.Add(Me.lblNetLaborBillAmt)
        Me.GroupBox3.Controls.Add(Me.lblTotLbrBillAmt)
        Me.GroupBox3.Controls.Add(Me.lblExtraLaborAmt)
        Me.GroupBox3.Controls.Add(Me.lblTotExpBillAmt)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.Label49)
        Me.GroupBox3.Controls.Add(Me.Label50)
        Me.GroupBox3.Controls.Add(Me.Label51)
        Me.GroupBox3.Controls.Add(Me.Label52)
        Me.GroupBox3.Controls.Add(Me.Label53)
        Me.GroupBox3.Controls.Add(Me.Label54)
        Me.GroupBox3.Controls.Add(Me.Label55)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(483, 508)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'btnRefresh
        '
        Appearance56.Image = CType(resources.GetObject("Appearance56.Image"), Object)
        Me.btnRefresh.Appearance = Appearance56
        Me.btnRefresh.Location = New System.Drawing.Point(398, 366)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(78, 28)
        Me.btnRefresh.TabIndex = 72
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnPrint
        '
        Appearance57.Image = CType(resources.GetObject("Appearance57.Image"), Object)
        Me.btnPrint.Appearance = Appearance57
        Me.btnPrint.Location = New System.Drawing.Point(314, 366)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(78, 28)
        Me.btnPrint.TabIndex = 73
        Me.btnPrint.Text = "&Print"
        '
        'lblNetAmtBilled
        '
        Me.lblNetAmtBilled.BackColor = System.Drawing.Color.AliceBlue
        Me.lblNetAmtBilled.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetAmtBilled.Location = New System.Drawing.Point(356, 224)
        Me.lblNetAmtBilled.Name = "lblNetAmtBilled"
        Me.lblNetAmtBilled.Size = New System.Drawing.Size(120, 20)
        Me.lblNetAmtBilled.TabIndex = 68
        Me.lblNetAmtBilled.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(271, 228)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(81, 13)
        Me.Label23.TabIndex = 165
        Me.Label23.Text = "Billed (Pre-Tax):"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(9, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(464, 2)
        Me.Label21.TabIndex = 163
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(85, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(388, 2)
        Me.Label19.TabIndex = 162
        '
        'cmbDate1b
        '
        Appearance58.BackColor = System.Drawing.Color.White
        Me.cmbDate1b.Appearance = Appearance58
        Me.cmbDate1b.BackColor = System.Drawing.Color.White
        Me.cmbDate1b.DateTime = New Date(2008, 1, 1, 0, 0, 0, 0)
        Me.cmbDate1b.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate1b.Location = New System.Drawing.Point(369, 38)
        Me.cmbDate1b.Name = "cmbDate1b"
        Me.cmbDate1b.Size = New System.Drawing.Size(101, 21)
        Me.cmbDate1b.TabIndex = 51
        Me.cmbDate1b.Value = New Date(2008, 1, 1, 0, 0, 0, 0)
        '
        'cmbDate1a
        '
        Appearance59.BackColor = System.Drawing.Color.White
        Me.cmbDate1a.Appearance = Appearance59
        Me.cmbDate1a.BackColor = System.Drawing.Color.White
        Me.cmbDate1a.DateTime = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.cmbDate1a.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbDate1a.Location = New System.Drawing.Point(239, 38)
        Me.cmbDate1a.Name = "cmbDate1a"
        Me.cmbDate1a.Size = New System.Drawing.Size(101, 21)
        Me.cmbDate1a.TabIndex = 50
        Me.cmbDate1a.Value = New Date(2007, 1, 1, 0, 0, 0, 0)
        '
        'Opt1FromDate
        '
        Me.Opt1FromDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Opt1FromDate.Location = New System.Drawing.Point(182, 37)
        Me.Opt1FromDate.Name = "Opt1FromDate"
        Me.Opt1FromDate.Size = New System.Drawing.Size(53, 23)
        Me.Opt1FromDate.TabIndex = 49
        Me.Opt1FromDate.Text = "From:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(341, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 159
        Me.Label1.Text = "To:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(6, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label2.TabIndex = 157
        Me.Label2.Text = "Date Filters:"
        '
        'cmbDate1
        '
        Me.cmbDate1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDate1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDate1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDate1.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
        Me.cmbDate1.Location = New System.Drawing.Point(9, 38)
        Me.cmbDate1.Name = "cmbDate1"
        Me.cmbDate1.Size = New System.Drawing.Size(162, 22)
        Me.cmbDate1.TabIndex = 48
        Me.cmbDate1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'lblClientRet
        '
        Me.lblClientRet.BackColor = System.Drawing.Color.AliceBlue
        Me.lblClientRet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClientRet.Location = New System.Drawing.Point(117, 336)
        Me.lblClientRet.Name = "lblClientRet"
        Me.lblClientRet.Size = New System.Drawing.Size(122, 20)
        Me.lblClientRet.TabIndex = 61
        Me.lblClientRet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 340)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 13)
        Me.Label15.TabIndex = 155
        Me.Label15.Text = "Retainer Available:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNetLaborCost
        '
        Me.lblNetLaborCost.BackColor = System.Drawing.Color.AliceBlue
        Me.lblNetLaborCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetLaborCost.Location = New System.Drawing.Point(117, 84)
        Me.lblNetLaborCost.Name = "lblNetLaborCost"
        Me.lblNetLaborCost.Size = New System.Drawing.Size(122, 20)
        Me.lblNetLaborCost.TabIndex = 52
        Me.lblNetLaborCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExtraLaborCost
        '
        Me.lblExtraLaborCost.BackColor = System.Drawing.Color.AliceBlue
        Me.lblExtraLaborCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExtraLaborCost.Location = New System.Drawing.Point(117, 112)
        Me.lblExtraLaborCost.Name = "lblExtraLaborCost"
        Me.lblExtraLaborCost.Size = New System.Drawing.Size(122, 20)
        Me.lblExtraLaborCost.TabIndex = 53
        Me.lblExtraLaborCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotLbrCostAmt
        '
        Me.lblTotLbrCostAmt.BackColor = System.Drawing.Color.AliceBlue
    End Sub
End Class
