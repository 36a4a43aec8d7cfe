Partial Class frmClient
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar8 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("TBFilter")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim StateButtonTool7 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kAutoFit", "")
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kClearAll")
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraToolbar9 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("kTB")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim FontListTool1 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim ComboBoxTool2 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kBold", "")
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool8 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kItalics", "")
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool9 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kUnderline", "")
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool10 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("kStrikeout", "")
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim FontListTool2 As Infragistics.Win.UltraWinToolbars.FontListTool = New Infragistics.Win.UltraWinToolbars.FontListTool("kFontList")
        Dim Appearance140 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("kFontSize")
        Dim ValueList4 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim ValueListItem34 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem35 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem36 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem37 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem38 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem39 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem40 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem41 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem42 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem43 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem44 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem45 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kSpell")
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCut")
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCopy")
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kPaste")
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kUndo")
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRedo")
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kLeft")
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kCenter")
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kRight")
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("kBullet")
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClient))
        lblTotLbrCostAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotLbrCostAmt.Location = New System.Drawing.Point(117, 140)
        Me.lblTotLbrCostAmt.Name = "lblTotLbrCostAmt"
        Me.lblTotLbrCostAmt.Size = New System.Drawing.Size(122, 20)
        Me.lblTotLbrCostAmt.TabIndex = 54
        Me.lblTotLbrCostAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        lblNonReimbExpCost.BackColor = System.Drawing.Color.AliceBlue
        lblNonReimbExpCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNonReimbExpCost.Location = New System.Drawing.Point(117, 168)
        Me.lblNonReimbExpCost.Name = "lblNonReimbExpCost"
        Me.lblNonReimbExpCost.Size = New System.Drawing.Size(122, 20)
        Me.lblNonReimbExpCost.TabIndex = 55
        Me.lblNonReimbExpCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        lblReimbExpCost.BackColor = System.Drawing.Color.AliceBlue
        lblReimbExpCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReimbExpCost.Location = New System.Drawing.Point(117, 196)
        Me.lblReimbExpCost.Name = "lblReimbExpCost"
        Me.lblReimbExpCost.Size = New System.Drawing.Size(122, 20)
        Me.lblReimbExpCost.TabIndex = 56
        Me.lblReimbExpCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        lblTotalCost.BackColor = System.Drawing.Color.AliceBlue
        lblTotalCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalCost.Location = New System.Drawing.Point(117, 252)
        Me.lblTotalCost.Name = "lblTotalCost"
        Me.lblTotalCost.Size = New System.Drawing.Size(122, 20)
        Me.lblTotalCost.TabIndex = 58
        Me.lblTotalCost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotExpCostAmt.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotExpCostAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotExpCostAmt.Location = New System.Drawing.Point(117, 224)
        Me.lblTotExpCostAmt.Name = "lblTotExpCostAmt"
        Me.lblTotExpCostAmt.Size = New System.Drawing.Size(122, 20)
        Me.lblTotExpCostAmt.TabIndex = 57
        Me.lblTotExpCostAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblaHours.BackColor = System.Drawing.Color.AliceBlue
        Me.lblaHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblaHours.Location = New System.Drawing.Point(117, 280)
        Me.lblaHours.Name = "lblaHours"
        Me.lblaHours.Size = New System.Drawing.Size(122, 20)
        Me.lblaHours.TabIndex = 59
        Me.lblaHours.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        lblTEHours.BackColor = System.Drawing.Color.AliceBlue
        lblTEHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTEHours.Location = New System.Drawing.Point(117, 308)
        Me.lblTEHours.Name = "lblTEHours"
        Me.lblTEHours.Size = New System.Drawing.Size(122, 20)
        Me.lblTEHours.TabIndex = 60
        Me.lblTEHours.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotAmtBillable.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotAmtBillable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotAmtBillable.Location = New System.Drawing.Point(356, 196)
        Me.lblTotAmtBillable.Name = "lblTotAmtBillable"
        Me.lblTotAmtBillable.Size = New System.Drawing.Size(120, 20)
        Me.lblTotAmtBillable.TabIndex = 67
        Me.lblTotAmtBillable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRetainerPaid.BackColor = System.Drawing.Color.AliceBlue
        Me.lblRetainerPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRetainerPaid.Location = New System.Drawing.Point(117, 364)
        Me.lblRetainerPaid.Name = "lblRetainerPaid"
        Me.lblRetainerPaid.Size = New System.Drawing.Size(122, 20)
        Me.lblRetainerPaid.TabIndex = 62
        Me.lblRetainerPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotalAmtOwed.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotalAmtOwed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalAmtOwed.Location = New System.Drawing.Point(356, 308)
        Me.lblTotalAmtOwed.Name = "lblTotalAmtOwed"
        Me.lblTotalAmtOwed.Size = New System.Drawing.Size(120, 20)
        Me.lblTotalAmtOwed.TabIndex = 71
        Me.lblTotalAmtOwed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotAmtBilled.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotAmtBilled.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotAmtBilled.Location = New System.Drawing.Point(356, 252)
        Me.lblTotAmtBilled.Name = "lblTotAmtBilled"
        Me.lblTotAmtBilled.Size = New System.Drawing.Size(120, 20)
        Me.lblTotAmtBilled.TabIndex = 69
        Me.lblTotAmtBilled.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotAmtPaid.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotAmtPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotAmtPaid.Location = New System.Drawing.Point(356, 280)
        Me.lblTotAmtPaid.Name = "lblTotAmtPaid"
        Me.lblTotAmtPaid.Size = New System.Drawing.Size(120, 20)
        Me.lblTotAmtPaid.TabIndex = 70
        Me.lblTotAmtPaid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNetLaborBillAmt.BackColor = System.Drawing.Color.AliceBlue
        Me.lblNetLaborBillAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNetLaborBillAmt.Location = New System.Drawing.Point(356, 84)
        Me.lblNetLaborBillAmt.Name = "lblNetLaborBillAmt"
        Me.lblNetLaborBillAmt.Size = New System.Drawing.Size(120, 20)
        Me.lblNetLaborBillAmt.TabIndex = 63
        Me.lblNetLaborBillAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotLbrBillAmt.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotLbrBillAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotLbrBillAmt.Location = New System.Drawing.Point(356, 140)
        Me.lblTotLbrBillAmt.Name = "lblTotLbrBillAmt"
        Me.lblTotLbrBillAmt.Size = New System.Drawing.Size(120, 20)
        Me.lblTotLbrBillAmt.TabIndex = 65
        Me.lblTotLbrBillAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblExtraLaborAmt.BackColor = System.Drawing.Color.AliceBlue
        Me.lblExtraLaborAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExtraLaborAmt.Location = New System.Drawing.Point(356, 112)
        Me.lblExtraLaborAmt.Name = "lblExtraLaborAmt"
        Me.lblExtraLaborAmt.Size = New System.Drawing.Size(120, 20)
        Me.lblExtraLaborAmt.TabIndex = 64
        Me.lblExtraLaborAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotExpBillAmt.BackColor = System.Drawing.Color.AliceBlue
        Me.lblTotExpBillAmt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotExpBillAmt.Location = New System.Drawing.Point(356, 168)
        Me.lblTotExpBillAmt.Name = "lblTotExpBillAmt"
        Me.lblTotExpBillAmt.Size = New System.Drawing.Size(120, 20)
        Me.lblTotExpBillAmt.TabIndex = 66
        Me.lblTotExpBillAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(7, 116)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(106, 13)
        Me.Label39.TabIndex = 31
        Me.Label39.Text = "Xtra Hrs x Cost Rate:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(25, 144)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 13)
        Me.Label40.TabIndex = 32
        Me.Label40.Text = "Total Labor Cost:"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(26, 172)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(87, 13)
        Me.Label41.TabIndex = 29
        Me.Label41.Text = "Non-Billable Exp:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(55, 256)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(58, 13)
        Me.Label42.TabIndex = 30
        Me.Label42.Text = "Total Cost:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(48, 284)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(65, 13)
        Me.Label43.TabIndex = 33
        Me.Label43.Text = "Total Hours:"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(25, 200)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(88, 13)
        Me.Label44.TabIndex = 36
        Me.Label44.Text = "Billable Exp Cost:"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(34, 228)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(79, 13)
        Me.Label45.TabIndex = 37
        Me.Label45.Text = "Total Exp Cost:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(35, 312)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(78, 13)
        Me.Label46.TabIndex = 34
        Me.Label46.Text = "Total B- Hours:"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(288, 144)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(64, 13)
        Me.Label47.TabIndex = 35
        Me.Label47.Text = "Total Labor:"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(249, 172)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(103, 13)
        Me.Label48.TabIndex = 22
        Me.Label48.Text = "Billable Exp Amount:"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(276, 88)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(76, 13)
        Me.Label49.TabIndex = 23
        Me.Label49.Text = "Hrs x Bill Rate:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(39, 368)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(74, 13)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "Retainer Paid:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(273, 284)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(79, 13)
        Me.Label51.TabIndex = 21
        Me.Label51.Text = "Total Amt Paid:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(258, 200)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(94, 13)
        Me.Label52.TabIndex = 24
        Me.Label52.Text = "Total Labor + Exp:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(254, 116)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(98, 13)
        Me.Label53.TabIndex = 27
        Me.Label53.Text = "Xtra Hrs x Bill Rate:"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(266, 312)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(86, 13)
        Me.Label54.TabIndex = 28
        Me.Label54.Text = "Total Amt Owed:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(269, 256)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(83, 13)
        Me.Label55.TabIndex = 25
        Me.Label55.Text = "Total Amt Billed:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(29, 88)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(84, 13)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "Hrs x Cost Rate:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        UltraTabPageControl4.Controls.Add(Me.grdTransactionHistory)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(486, 441)
        Me.grdTransactionHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance61.BackColor = System.Drawing.Color.White
        Me.grdTransactionHistory.DisplayLayout.Appearance = Appearance61
        Me.grdTransactionHistory.Location = New System.Drawing.Point(5, 3)
        Me.grdTransactionHistory.Name = "grdTransactionHistory"
        Me.grdTransactionHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdTransactionHistory.Size = New System.Drawing.Size(477, 508)
        Me.grdTransactionHistory.TabIndex = 1
        lblShowMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblShowMemo.Cursor = System.Windows.Forms.Cursors.Hand
        lblShowMemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblShowMemo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblShowMemo.Location = New System.Drawing.Point(332, 494)
        Me.lblShowMemo.Name = "lblShowMemo"
        Me.lblShowMemo.Size = New System.Drawing.Size(77, 13)
        Me.lblShowMemo.TabIndex = 24
        Me.lblShowMemo.Text = "Show Memo"
        Me.lblShowMemo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        TBFilter.DesignerFlags = 1
        TBFilter.ImageSizeSmall = New System.Drawing.Size(24, 24)
        TBFilter.LockToolbars = True
        TBFilter.ShowFullMenusDelay = 500
        TBFilter.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar8.DockedColumn = 0
        UltraToolbar8.DockedRow = 0
        ButtonTool42.InstanceProps.IsFirstInGroup = True
        UltraToolbar8.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool42})
        UltraToolbar8.Text = "TBFilter"
        TBFilter.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar8})
        TBFilter.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        TBFilter.ToolbarSettings.CaptionPlacement = Infragistics.Win.TextPlacement.RightOfImage
        TBFilter.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        TBFilter.ToolbarSettings.ToolDisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance65.Image = CType(resources.GetObject("Appearance61.Image"), Object)
        StateButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance65
        StateButtonTool7.SharedProps.ToolTipText = "AutoFit Columns"
        Appearance66.Image = CType(resources.GetObject("Appearance62.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance66
        ButtonTool43.SharedProps.Caption = "Cl&ear All"
        ButtonTool43.SharedProps.Spring = True
        ButtonTool43.SharedProps.ToolTipText = "Clear All"
        Me.TBFilter.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool7, ButtonTool43})
        Me.chkActiveOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkActiveOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkActiveOnly.Location = New System.Drawing.Point(8, 491)
        Me.chkActiveOnly.Name = "chkActiveOnly"
        Me.chkActiveOnly.Size = New System.Drawing.Size(224, 18)
        Me.chkActiveOnly.TabIndex = 23
        Me.chkActiveOnly.Text = "Show Active Clients Only"
        Me.chkActiveOnly.UseVisualStyleBackColor = False
        gridClient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrClient.SetContextMenuUltra(Me.gridClient, "popUpTimeCard")
        Me.gridClient.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.gridClient.Location = New System.Drawing.Point(4, 7)
        Me.gridClient.Name = "gridClient"
        Me.gridClient.Size = New System.Drawing.Size(326, 474)
        Me.gridClient.TabIndex = 21
        lblMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblMemo.BackColor = System.Drawing.Color.Transparent
        Me.lblMemo.Location = New System.Drawing.Point(370, 459)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(59, 15)
        Me.lblMemo.TabIndex = 10
        Me.lblMemo.Text = "Memo:"
        Me.lblMemo.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMemo.Visible = False
        frmClient_Fill_Panel.BackColor = System.Drawing.Color.Transparent
        frmClient_Fill_Panel.Controls.Add(Me.frmClient_Fill_Panel_Fill_Panel)
        frmClient_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        frmClient_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmClient_Fill_Panel.Location = New System.Drawing.Point(0, 50)
        Me.frmClient_Fill_Panel.Name = "frmClient_Fill_Panel"
        Me.frmClient_Fill_Panel.Size = New System.Drawing.Size(827, 516)
        Me.frmClient_Fill_Panel.TabIndex = 0
        frmClient_Fill_Panel_Fill_Panel.Controls.Add(Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel)
        frmClient_Fill_Panel_Fill_Panel.Controls.Add(Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left)
        frmClient_Fill_Panel_Fill_Panel.Controls.Add(Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Right)
        frmClient_Fill_Panel_Fill_Panel.Controls.Add(Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Top)
        frmClient_Fill_Panel_Fill_Panel.Controls.Add(Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Bottom)
        frmClient_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        frmClient_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmClient_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmClient_Fill_Panel_Fill_Panel.Name = "frmClient_Fill_Panel_Fill_Panel"
        Me.frmClient_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(827, 516)
        Me.frmClient_Fill_Panel_Fill_Panel.TabIndex = 0
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.lblShowMemo)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.llblHowDoI)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.ssTabClient)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.lblMemo)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.gridClient)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.chkActiveOnly)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.txtCliMemo)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Controls.Add(Me.txtMemoFake)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Name = "frmClient_Fill_Panel_Fill_Panel_Fill_Panel"
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.Size = New System.Drawing.Size(827, 516)
        Me.frmClient_Fill_Panel_Fill_Panel_Fill_Panel.TabIndex = 0
        Me.llblHowDoI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llblHowDoI.Image = CType(resources.GetObject("llblHowDoI.Image"), System.Drawing.Image)
        Me.llblHowDoI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llblHowDoI.Location = New System.Drawing.Point(741, 6)
        Me.llblHowDoI.Name = "llblHowDoI"
        Me.llblHowDoI.Size = New System.Drawing.Size(76, 16)
        Me.llblHowDoI.TabIndex = 25
        Me.llblHowDoI.TabStop = True
        Me.llblHowDoI.Text = "How Do I?"
        Me.llblHowDoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ssTabClient.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ssTabClient.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.ssTabClient.Controls.Add(Me.UltraTabPageControl1)
        Me.ssTabClient.Controls.Add(Me.UltraTabPageControl2)
        Me.ssTabClient.Controls.Add(Me.UltraTabPageControl3)
        Me.ssTabClient.Controls.Add(Me.UltraTabPageControl4)
        Me.ssTabClient.Location = New System.Drawing.Point(332, 5)
        Me.ssTabClient.Name = "ssTabClient"
        Me.ssTabClient.SharedControlsPage = UltraTabSharedControlsPage1
        Me.ssTabClient.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.ssTabClient.Size = New System.Drawing.Size(490, 475)
        Me.ssTabClient.TabIndex = 0
        UltraTab1.Key = "General"
        UltraTab1.TabPage = UltraTabPageControl1
        UltraTab1.Text = "General"
        UltraTab3.Key = "Other"
        UltraTab3.TabPage = UltraTabPageControl3
        UltraTab3.Text = "Detail"
        UltraTab2.Key = "Account"
        UltraTab2.TabPage = UltraTabPageControl2
        UltraTab2.Text = "Account"
        UltraTab4.Key = "History"
        UltraTab4.TabPage = UltraTabPageControl4
        UltraTab4.Text = "History"
        Me.ssTabClient.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab3, UltraTab2, UltraTab4})
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(486, 449)
        Me.txtCliMemo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCliMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCliMemo.HideSelection = False
        Me.txtCliMemo.Location = New System.Drawing.Point(435, 460)
        Me.txtCliMemo.Name = "txtCliMemo"
        Me.txtCliMemo.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.txtCliMemo.Size = New System.Drawing.Size(378, 44)
        Me.txtCliMemo.TabIndex = 22
        Me.txtCliMemo.Text = ""
        Me.txtCliMemo.Visible = False
        Me.txtMemoFake.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemoFake.Location = New System.Drawing.Point(434, 459)
        Me.txtMemoFake.Multiline = True
        Me.txtMemoFake.Name = "txtMemoFake"
        Me.txtMemoFake.Size = New System.Drawing.Size(384, 49)
        Me.txtMemoFake.TabIndex = 26
        Me.txtMemoFake.Visible = False
        _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        _frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Name = "_frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left"
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 516)
        Me._frmClient_Fill_Panel_Fill_Panel_Toolbars_Dock_Area_Left.ToolbarsManager = Me.TBSpell
        TBSpell.DesignerFlags = 1
        TBSpell.DockWithinContainer = Me.frmClient_Fill_Panel_Fill_Panel
        TBSpell.FloatingToolbarFadeDelay = 10
        TBSpell.ImageListSmall = Me.ImageList1
        TBSpell.MdiMergeable = False
        TBSpell.RuntimeCustomizationOptions = Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions.None
        TBSpell.ShowFullMenusDelay = 500
        TBSpell.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar9.DockedColumn = 0
        UltraToolbar9.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Floating
        UltraToolbar9.DockedRow = 0
        UltraToolbar9.FloatingLocation = New System.Drawing.Point(32, 450)
        UltraToolbar9.FloatingSize = New System.Drawing.Size(288, 46)
        ButtonTool57.InstanceProps.IsFirstInGroup = True
        ButtonTool58.InstanceProps.IsFirstInGroup = True
        ButtonTool61.InstanceProps.IsFirstInGroup = True
        StateButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool39.InstanceProps.IsFirstInGroup = True
        ButtonTool41.InstanceProps.IsFirstInGroup = True
        ComboBoxTool2.InstanceProps.Width = 45
        UltraToolbar9.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool57, ButtonTool58, ButtonTool59, _
                                                                                                   ButtonTool60, ButtonTool61, ButtonTool62, _
                                                                                                   StateButtonTool2, StateButtonTool3, _
                                                                                                   StateButtonTool4, StateButtonTool1, _
                                                                                                   ButtonTool39, ButtonTool40, ButtonTool41, _
                                                                                                   ButtonTool44, FontListTool1, ComboBoxTool2})
        UltraToolbar9.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockRight = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar9.Settings.CaptionPlacement = Infragistics.Win.TextPlacement.BelowImage
        UltraToolbar9.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar9.Text = "TB"
        UltraToolbar9.Visible = False
        TBSpell.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar9})
        TBSpell.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        TBSpell.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[True]
        TBSpell.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[True]
        Appearance86.Image = 0
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance86
        StateButtonTool6.SharedProps.Caption = "Bold"
        StateButtonTool6.SharedProps.CustomizerCaption = "Bold"
        StateButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Appearance87.Image = 5
        StateButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance87
        StateButtonTool8.SharedProps.Caption = "Italics"
        StateButtonTool8.SharedProps.CustomizerCaption = "Italics"
        StateButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Appearance88.Image = 15
        StateButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance88
        StateButtonTool9.SharedProps.Caption = "Underline"
        StateButtonTool9.SharedProps.CustomizerCaption = "Underline"
        StateButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Appearance90.Image = 13
        StateButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance90
        StateButtonTool10.SharedProps.Caption = "Strikeout"
        StateButtonTool10.SharedProps.CustomizerCaption = "Strikeout"
        Appearance140.FontData.Name = "Arial"
        FontListTool2.EditAppearance = Appearance140
        FontListTool2.SharedProps.Caption = "Font"
        FontListTool2.SharedProps.CustomizerCaption = "Font"
        ComboBoxTool1.SharedProps.Caption = "Size"
        ComboBoxTool1.SharedProps.CustomizerCaption = "Size"
        ValueListItem34.DataValue = CType("8", Object)
        ValueListItem34.DisplayText = ""
        ValueListItem35.DataValue = CType("10", Object)
        ValueListItem35.DisplayText = ""
        ValueListItem36.DataValue = CType("12", Object)
        ValueListItem36.DisplayText = ""
        ValueListItem37.DataValue = CType("14", Object)
        ValueListItem37.DisplayText = ""
        ValueListItem38.DataValue = CType("16", Object)
        ValueListItem38.DisplayText = ""
        ValueListItem39.DataValue = CType("18", Object)
        ValueListItem39.DisplayText = ""
        ValueListItem40.DataValue = CType("20", Object)
        ValueListItem40.DisplayText = ""
        ValueListItem41.DataValue = CType("22", Object)
        ValueListItem41.DisplayText = ""
        ValueListItem42.DataValue = CType("24", Object)
        ValueListItem42.DisplayText = ""
        ValueListItem43.DataValue = CType("26", Object)
        ValueListItem43.DisplayText = ""
        ValueListItem44.DataValue = CType("28", Object)
        ValueListItem44.DisplayText = ""
        ValueListItem45.DataValue = CType("30", Object)
        ValueListItem45.DisplayText = ""
        ValueList4.ValueListItems.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem34, ValueListItem35, ValueListItem36, _
                                                                                 ValueListItem37, ValueListItem38, ValueListItem39, _
                                                                                 ValueListItem40, ValueListItem41, ValueListItem42, _
                                                                                 ValueListItem43, ValueListItem44, ValueListItem45})
        ComboBoxTool1.ValueList = ValueList4
        Appearance67.Image = 12
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance67
        ButtonTool45.SharedProps.Caption = "Spell Check"
        ButtonTool45.SharedProps.CustomizerCaption = "Spell Check"
        ButtonTool45.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F7
        Appearance68.Image = 2
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = Appearance68
        ButtonTool46.SharedProps.Caption = "Cut"
        ButtonTool46.SharedProps.CustomizerCaption = "Cut"
        Appearance69.Image = 1
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance69
        ButtonTool47.SharedProps.Caption = "Copy"
        ButtonTool47.SharedProps.CustomizerCaption = "Copy"
        Appearance70.Image = 7
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance70
        ButtonTool48.SharedProps.Caption = "Paste"
        ButtonTool48.SharedProps.CustomizerCaption = "Paste"
        Appearance71.Image = 14
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance71
        ButtonTool49.SharedProps.Caption = "Undo"
        ButtonTool49.SharedProps.CustomizerCaption = "Undo"
        Appearance72.Image = 9
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance72
        ButtonTool50.SharedProps.Caption = "Redo"
        ButtonTool50.SharedProps.CustomizerCaption = "Redo"
        Appearance73.Image = 17
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance73
        ButtonTool51.SharedProps.Caption = "Left Align"
        ButtonTool51.SharedProps.CustomizerCaption = "Left Align"
        ButtonTool51.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Appearance74.Image = 18
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance74
        ButtonTool52.SharedProps.Caption = "Center Align"
        ButtonTool52.SharedProps.CustomizerCaption = "Center Align"
        ButtonTool52.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance75.Image = 19
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance75
        ButtonTool53.SharedProps.Caption = "Right Align"
        ButtonTool53.SharedProps.CustomizerCaption = "Right Align"
        ButtonTool53.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance76.Image = 20
        ButtonTool54.SharedProps.AppearancesSmall.Appearance = Appearance76
        ButtonTool54.SharedProps.Caption = "Bullet"
        ButtonTool54.SharedProps.CustomizerCaption = "Bullet"
        Me.TBSpell.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool6, StateButtonTool8, StateButtonTool9, _
                                                                                    StateButtonTool10, FontListTool2, ComboBoxTool1, _
                                                                                    ButtonTool45, ButtonTool46, ButtonTool47, _
                                                                                    ButtonTool48, ButtonTool49, ButtonTool50, _
                                                                                    ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54})
        ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ImageList1.TransparentColor = System.Drawing.Color.Transparent
        ImageList1.Images.SetKeyName(0, "")
        ImageList1.Images.SetKeyName(1, "")
        ImageList1.Images.SetKeyName(2, "")
        ImageList1.Images.SetKeyName(3, "")
        ImageList1.Images.SetKeyName(4, "")
        ImageList1.Images.SetKeyName(5, "")
        ImageList1.Images.SetKeyName(6, "")
        ImageList1.Images.SetKeyName(7, "")
        ImageList1.Images.SetKeyName(8, "")
        ImageList1.Images.SetKeyName(9, "")
        ImageList1.Images.SetKeyName(10, "")
        ImageList1.Images.SetKeyName(11, "")
        ImageList1.Images.SetKeyName(12, "")
        ImageList1.Images.SetKeyName(13, "")
        ImageList1.Images.SetKeyName(14, "")

    End Sub

End Class
