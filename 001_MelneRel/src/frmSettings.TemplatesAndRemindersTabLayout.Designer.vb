Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        txtDIRNTE.Size = New System.Drawing.Size(234, 20)
        txtDIRNTE.TabIndex = 20
        cmdDIMan.BackColor = System.Drawing.Color.Transparent
        cmdDIMan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDIMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDIMan.Image = CType(resources.GetObject("cmdDIMan.Image"), System.Drawing.Image)
        cmdDIMan.Location = New System.Drawing.Point(307, 301)
        cmdDIMan.Name = "cmdDIMan"
        cmdDIMan.Size = New System.Drawing.Size(28, 20)
        cmdDIMan.TabIndex = 23
        ToolTipSYS.SetToolTip(Me.cmdDIMan, "Browse the Invoice Template List")
        cmdDIMan.UseVisualStyleBackColor = False
        txtDIMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDIMan.Location = New System.Drawing.Point(67, 301)
        txtDIMan.Name = "txtDIMan"
        txtDIMan.Size = New System.Drawing.Size(234, 20)
        txtDIMan.TabIndex = 22
        txtDIJoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDIJoint.Location = New System.Drawing.Point(67, 333)
        txtDIJoint.Name = "txtDIJoint"
        txtDIJoint.Size = New System.Drawing.Size(234, 20)
        txtDIJoint.TabIndex = 24
        cmdJoint.BackColor = System.Drawing.Color.Transparent
        cmdJoint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdJoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdJoint.Image = CType(resources.GetObject("cmdJoint.Image"), System.Drawing.Image)
        cmdJoint.Location = New System.Drawing.Point(307, 334)
        cmdJoint.Name = "cmdJoint"
        cmdJoint.Size = New System.Drawing.Size(28, 20)
        cmdJoint.TabIndex = 25
        ToolTipSYS.SetToolTip(Me.cmdJoint, "Browse the Invoice Template List")
        cmdJoint.UseVisualStyleBackColor = False
        Label22.BackColor = System.Drawing.Color.Transparent
        Label22.Location = New System.Drawing.Point(3, 175)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(65, 16)
        Label22.TabIndex = 43
        Label22.Text = "Overhead:"
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label24.BackColor = System.Drawing.Color.Transparent
        Label24.Location = New System.Drawing.Point(3, 239)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(65, 16)
        Label24.TabIndex = 45
        Label24.Text = "Recurring:"
        Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label25.BackColor = System.Drawing.Color.Transparent
        Label25.Location = New System.Drawing.Point(3, 271)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(65, 16)
        Label25.TabIndex = 46
        Label25.Text = "RNTE:"
        Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label26.BackColor = System.Drawing.Color.Transparent
        Label26.Location = New System.Drawing.Point(3, 303)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(65, 16)
        Label26.TabIndex = 47
        Label26.Text = "Manual:"
        Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label27.BackColor = System.Drawing.Color.Transparent
        Label27.Location = New System.Drawing.Point(3, 336)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(65, 16)
        Label27.TabIndex = 48
        Label27.Text = "Joint:"
        Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        txtDSHr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSHr.Location = New System.Drawing.Point(427, 77)
        txtDSHr.Name = "txtDSHr"
        txtDSHr.Size = New System.Drawing.Size(177, 20)
        txtDSHr.TabIndex = 28
        cmdDSRNTE.BackColor = System.Drawing.Color.Transparent
        cmdDSRNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSRNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSRNTE.Image = CType(resources.GetObject("cmdDSRNTE.Image"), System.Drawing.Image)
        cmdDSRNTE.Location = New System.Drawing.Point(609, 269)
        cmdDSRNTE.Name = "cmdDSRNTE"
        cmdDSRNTE.Size = New System.Drawing.Size(28, 20)
        cmdDSRNTE.TabIndex = 41
        ToolTipSYS.SetToolTip(Me.cmdDSRNTE, "Browse the Statement Template List")
        cmdDSRNTE.UseVisualStyleBackColor = False
        cmdDSHNTE.BackColor = System.Drawing.Color.Transparent
        cmdDSHNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSHNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSHNTE.Image = CType(resources.GetObject("cmdDSHNTE.Image"), System.Drawing.Image)
        cmdDSHNTE.Location = New System.Drawing.Point(609, 109)
        cmdDSHNTE.Name = "cmdDSHNTE"
        cmdDSHNTE.Size = New System.Drawing.Size(28, 20)
        cmdDSHNTE.TabIndex = 31
        ToolTipSYS.SetToolTip(Me.cmdDSHNTE, "Browse the Statement Template List")
        cmdDSHNTE.UseVisualStyleBackColor = False
        cmdDSMan.BackColor = System.Drawing.Color.Transparent
        cmdDSMan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSMan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSMan.Image = CType(resources.GetObject("cmdDSMan.Image"), System.Drawing.Image)
        cmdDSMan.Location = New System.Drawing.Point(609, 301)
        cmdDSMan.Name = "cmdDSMan"
        cmdDSMan.Size = New System.Drawing.Size(28, 20)
        cmdDSMan.TabIndex = 43
        ToolTipSYS.SetToolTip(Me.cmdDSMan, "Browse the Statement Template List")
        cmdDSMan.UseVisualStyleBackColor = False
        txtDSOH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSOH.Location = New System.Drawing.Point(427, 173)
        txtDSOH.Name = "txtDSOH"
        txtDSOH.Size = New System.Drawing.Size(177, 20)
        txtDSOH.TabIndex = 34
        txtDSHNTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSHNTE.Location = New System.Drawing.Point(427, 109)
        txtDSHNTE.Name = "txtDSHNTE"
        txtDSHNTE.Size = New System.Drawing.Size(177, 20)
        txtDSHNTE.TabIndex = 30
        txtDSRNTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSRNTE.Location = New System.Drawing.Point(427, 269)
        txtDSRNTE.Name = "txtDSRNTE"
        txtDSRNTE.Size = New System.Drawing.Size(177, 20)
        txtDSRNTE.TabIndex = 40
        cmdDSFix.BackColor = System.Drawing.Color.Transparent
        cmdDSFix.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSFix.Image = CType(resources.GetObject("cmdDSFix.Image"), System.Drawing.Image)
        cmdDSFix.Location = New System.Drawing.Point(609, 48)
        cmdDSFix.Name = "cmdDSFix"
        cmdDSFix.Size = New System.Drawing.Size(28, 20)
        cmdDSFix.TabIndex = 27
        ToolTipSYS.SetToolTip(Me.cmdDSFix, "Browse the Statement Template List")
        cmdDSFix.UseVisualStyleBackColor = False
        txtDSPr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSPr.Location = New System.Drawing.Point(427, 205)
        txtDSPr.Name = "txtDSPr"
        txtDSPr.Size = New System.Drawing.Size(177, 20)
        txtDSPr.TabIndex = 36
        cmdDSPr.BackColor = System.Drawing.Color.Transparent
        cmdDSPr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSPr.Image = CType(resources.GetObject("cmdDSPr.Image"), System.Drawing.Image)
        cmdDSPr.Location = New System.Drawing.Point(609, 205)
        cmdDSPr.Name = "cmdDSPr"
        cmdDSPr.Size = New System.Drawing.Size(28, 20)
        cmdDSPr.TabIndex = 37
        ToolTipSYS.SetToolTip(Me.cmdDSPr, "Browse the Statement Template List")
        cmdDSPr.UseVisualStyleBackColor = False
        cmdDSOH.BackColor = System.Drawing.Color.Transparent
        cmdDSOH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSOH.Image = CType(resources.GetObject("cmdDSOH.Image"), System.Drawing.Image)
        cmdDSOH.Location = New System.Drawing.Point(609, 173)
        cmdDSOH.Name = "cmdDSOH"
        cmdDSOH.Size = New System.Drawing.Size(28, 20)
        cmdDSOH.TabIndex = 35
        ToolTipSYS.SetToolTip(Me.cmdDSOH, "Browse the Statement Template List")
        cmdDSOH.UseVisualStyleBackColor = False
        cmdDSRe.BackColor = System.Drawing.Color.Transparent
        cmdDSRe.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSRe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSRe.Image = CType(resources.GetObject("cmdDSRe.Image"), System.Drawing.Image)
        cmdDSRe.Location = New System.Drawing.Point(609, 237)
        cmdDSRe.Name = "cmdDSRe"
        cmdDSRe.Size = New System.Drawing.Size(28, 20)
        cmdDSRe.TabIndex = 39
        ToolTipSYS.SetToolTip(Me.cmdDSRe, "Browse the Statement Template List")
        cmdDSRe.UseVisualStyleBackColor = False
        cmdDSMrk.BackColor = System.Drawing.Color.Transparent
        cmdDSMrk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSMrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSMrk.Image = CType(resources.GetObject("cmdDSMrk.Image"), System.Drawing.Image)
        cmdDSMrk.Location = New System.Drawing.Point(609, 141)
        cmdDSMrk.Name = "cmdDSMrk"
        cmdDSMrk.Size = New System.Drawing.Size(28, 20)
        cmdDSMrk.TabIndex = 33
        ToolTipSYS.SetToolTip(Me.cmdDSMrk, "Browse the Statement Template List")
        cmdDSMrk.UseVisualStyleBackColor = False
        txtDSRe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSRe.Location = New System.Drawing.Point(427, 237)
        txtDSRe.Name = "txtDSRe"
        txtDSRe.Size = New System.Drawing.Size(177, 20)
        txtDSRe.TabIndex = 38
        txtDSMrk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSMrk.Location = New System.Drawing.Point(427, 141)
        txtDSMrk.Name = "txtDSMrk"
        txtDSMrk.Size = New System.Drawing.Size(177, 20)
        txtDSMrk.TabIndex = 32
        cmdDSHr.BackColor = System.Drawing.Color.Transparent
        cmdDSHr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDSHr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDSHr.Image = CType(resources.GetObject("cmdDSHr.Image"), System.Drawing.Image)
        cmdDSHr.Location = New System.Drawing.Point(609, 77)
        cmdDSHr.Name = "cmdDSHr"
        cmdDSHr.Size = New System.Drawing.Size(28, 20)
        cmdDSHr.TabIndex = 29
        ToolTipSYS.SetToolTip(Me.cmdDSHr, "Browse the Statement Template List")
        cmdDSHr.UseVisualStyleBackColor = False
        txtDSMan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSMan.Location = New System.Drawing.Point(427, 301)
        txtDSMan.Name = "txtDSMan"
        txtDSMan.Size = New System.Drawing.Size(177, 20)
        txtDSMan.TabIndex = 42
        txtDSFix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtDSFix.Location = New System.Drawing.Point(427, 48)
        txtDSFix.Name = "txtDSFix"
        txtDSFix.Size = New System.Drawing.Size(177, 20)
        txtDSFix.TabIndex = 26
        Label28.BackColor = System.Drawing.Color.Transparent
        Label28.Location = New System.Drawing.Point(365, 271)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(58, 16)
        Label28.TabIndex = 55
        Label28.Text = "RNTE:"
        Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label29.BackColor = System.Drawing.Color.Transparent
        Label29.Location = New System.Drawing.Point(365, 111)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(58, 16)
        Label29.TabIndex = 51
        Label29.Text = "HNTE:"
        Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label30.BackColor = System.Drawing.Color.Transparent
        Label30.Location = New System.Drawing.Point(365, 303)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(58, 16)
        Label30.TabIndex = 56
        Label30.Text = "Manual:"
        Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label31.BackColor = System.Drawing.Color.Transparent
        Label31.Location = New System.Drawing.Point(365, 143)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(58, 16)
        Label31.TabIndex = 52
        Label31.Text = "Marketing:"
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label32.BackColor = System.Drawing.Color.Transparent
        Label32.Location = New System.Drawing.Point(365, 207)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(58, 16)
        Label32.TabIndex = 54
        Label32.Text = "Percent:"
        Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label33.BackColor = System.Drawing.Color.Transparent
        Label33.Location = New System.Drawing.Point(365, 239)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(58, 16)
        Label33.TabIndex = 57
        Label33.Text = "Recurring:"
        Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label34.BackColor = System.Drawing.Color.Transparent
        Label34.Location = New System.Drawing.Point(365, 175)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(58, 16)
        Label34.TabIndex = 53
        Label34.Text = "Overhead:"
        Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label35.BackColor = System.Drawing.Color.Transparent
        Label35.Location = New System.Drawing.Point(365, 50)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(58, 16)
        Label35.TabIndex = 49
        Label35.Text = "Fixed:"
        Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Label36.BackColor = System.Drawing.Color.Transparent
        Label36.Location = New System.Drawing.Point(365, 79)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(58, 16)
        Label36.TabIndex = 50
        Label36.Text = "Hourly:"
        Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        cmdDIFix.BackColor = System.Drawing.Color.Transparent
        cmdDIFix.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdDIFix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cmdDIFix.Image = CType(resources.GetObject("cmdDIFix.Image"), System.Drawing.Image)
        cmdDIFix.Location = New System.Drawing.Point(307, 45)
        cmdDIFix.Name = "cmdDIFix"
        cmdDIFix.Size = New System.Drawing.Size(28, 20)
        cmdDIFix.TabIndex = 7
        ToolTipSYS.SetToolTip(Me.cmdDIFix, "Browse the Invoice Template List")
        cmdDIFix.UseVisualStyleBackColor = False
        UltraTabPageControl9.Controls.Add(Label116)
        UltraTabPageControl9.Controls.Add(Label117)
        UltraTabPageControl9.Controls.Add(Panel4)
        UltraTabPageControl9.Controls.Add(Label114)
        UltraTabPageControl9.Controls.Add(Label115)
        UltraTabPageControl9.Controls.Add(Panel3)
        UltraTabPageControl9.Controls.Add(Label92)
        UltraTabPageControl9.Controls.Add(Label112)
        UltraTabPageControl9.Controls.Add(Panel1)
        UltraTabPageControl9.Controls.Add(Label52)
        UltraTabPageControl9.Controls.Add(Label53)
        UltraTabPageControl9.Controls.Add(Panel2)
        UltraTabPageControl9.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl9.Name = "UltraTabPageControl9"
        UltraTabPageControl9.Size = New System.Drawing.Size(647, 415)
        Label116.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label116.Location = New System.Drawing.Point(467, 210)
        Label116.Name = "Label116"
        Label116.Size = New System.Drawing.Size(142, 2)
        Label116.TabIndex = 41
        Label117.BackColor = System.Drawing.Color.Transparent
        Label117.ForeColor = System.Drawing.Color.MediumBlue
        Label117.Location = New System.Drawing.Point(353, 202)
        Label117.Name = "Label117"
        Label117.Size = New System.Drawing.Size(122, 16)
        Label117.TabIndex = 42
        Label117.Text = "MYOB Sync Reminder:"
        ToolTipSYS.SetToolTip(Me.Label117, "Office Accounting Sync Reminder")
        Panel4.BackColor = System.Drawing.Color.Transparent
        Panel4.Controls.Add(optMYOBStartup)
        Panel4.Controls.Add(cmbMYOBWeeklyOn)
        Panel4.Controls.Add(cmbMYOBDayOn)
        Panel4.Controls.Add(optMYOBExit)
        Panel4.Controls.Add(optMYOBDaily)
        Panel4.Controls.Add(optMYOBNever)
        Panel4.Controls.Add(optMYOBWeekly)
        Panel4.Controls.Add(optMYOBMonthly)
        Panel4.Location = New System.Drawing.Point(371, 224)
        Panel4.Name = "Panel4"
        Panel4.Size = New System.Drawing.Size(249, 147)
        Panel4.TabIndex = 3
        optMYOBStartup.Location = New System.Drawing.Point(21, 79)
        optMYOBStartup.Name = "optMYOBStartup"
        optMYOBStartup.Size = New System.Drawing.Size(78, 16)
        optMYOBStartup.TabIndex = 5
        optMYOBStartup.Text = "On Startup"
        cmbMYOBWeeklyOn.Items.AddRange(New Object() {"SUNDAY", "MONDAY", "TUESDAY", "WEDNESDAY", "THURSDAY", "FRIDAY", "SATURDAY"})
        cmbMYOBWeeklyOn.Location = New System.Drawing.Point(127, 6)
        cmbMYOBWeeklyOn.Name = "cmbMYOBWeeklyOn"
        cmbMYOBWeeklyOn.Size = New System.Drawing.Size(94, 21)
        cmbMYOBWeeklyOn.TabIndex = 1
        cmbMYOBWeeklyOn.Text = "SUNDAY"
        cmbMYOBDayOn.Location = New System.Drawing.Point(127, 28)
        cmbMYOBDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        cmbMYOBDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        cmbMYOBDayOn.Name = "cmbMYOBDayOn"
        cmbMYOBDayOn.Size = New System.Drawing.Size(44, 20)
        cmbMYOBDayOn.TabIndex = 3
        cmbMYOBDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        cmbMYOBDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        optMYOBExit.Location = New System.Drawing.Point(21, 55)
        optMYOBExit.Name = "optMYOBExit"
        optMYOBExit.Size = New System.Drawing.Size(59, 16)
        optMYOBExit.TabIndex = 4
        optMYOBExit.Text = "On Exit"
        optMYOBDaily.Location = New System.Drawing.Point(21, 103)
        optMYOBDaily.Name = "optMYOBDaily"
        optMYOBDaily.Size = New System.Drawing.Size(51, 16)
        optMYOBDaily.TabIndex = 6
        optMYOBDaily.Text = "Daily"
        optMYOBNever.Location = New System.Drawing.Point(21, 127)
        optMYOBNever.Name = "optMYOBNever"
        optMYOBNever.Size = New System.Drawing.Size(59, 16)
        optMYOBNever.TabIndex = 7
        optMYOBNever.Text = "Never"
        optMYOBWeekly.Checked = True
        optMYOBWeekly.Location = New System.Drawing.Point(21, 7)
        optMYOBWeekly.Name = "optMYOBWeekly"
        optMYOBWeekly.Size = New System.Drawing.Size(98, 16)
        optMYOBWeekly.TabIndex = 0
        optMYOBWeekly.TabStop = True
        optMYOBWeekly.Text = "Weekly On:"
        optMYOBMonthly.Location = New System.Drawing.Point(21, 31)
        optMYOBMonthly.Name = "optMYOBMonthly"
        optMYOBMonthly.Size = New System.Drawing.Size(106, 16)
        optMYOBMonthly.TabIndex = 2
        optMYOBMonthly.Text = "Monthly On Day:"
        Label114.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label114.Location = New System.Drawing.Point(142, 212)
        Label114.Name = "Label114"
        Label114.Size = New System.Drawing.Size(127, 2)
        Label114.TabIndex = 38
        Label115.BackColor = System.Drawing.Color.Transparent
        Label115.ForeColor = System.Drawing.Color.MediumBlue
        Label115.Location = New System.Drawing.Point(9, 202)
        Label115.Name = "Label115"
        Label115.Size = New System.Drawing.Size(142, 16)
        Label115.TabIndex = 39
        Label115.Text = "Peachtree Sync Reminder:"
        ToolTipSYS.SetToolTip(Me.Label115, "Office Accounting Sync Reminder")
        Panel3.BackColor = System.Drawing.Color.Transparent
        Panel3.Controls.Add(optPTStartup)
        Panel3.Controls.Add(cmbPTWeeklyOn)
        Panel3.Controls.Add(cmbPTDayOn)
        Panel3.Controls.Add(optPTExit)
        Panel3.Controls.Add(optPTDaily)
        Panel3.Controls.Add(optPTNever)
        Panel3.Controls.Add(optPTWeekly)
        Panel3.Controls.Add(optPTMonthly)
        Panel3.Location = New System.Drawing.Point(27, 224)
        Panel3.Name = "Panel3"
        Panel3.Size = New System.Drawing.Size(249, 147)
        Panel3.TabIndex = 2
        optPTStartup.Location = New System.Drawing.Point(21, 79)
        optPTStartup.Name = "optPTStartup"
        optPTStartup.Size = New System.Drawing.Size(78, 16)
        optPTStartup.TabIndex = 5
        optPTStartup.Text = "On Startup"
        cmbPTWeeklyOn.Items.AddRange(New Object() {"SUNDAY", "MONDAY", "TUESDAY", "WEDNESDAY", "THURSDAY", "FRIDAY", "SATURDAY"})
        cmbPTWeeklyOn.Location = New System.Drawing.Point(126, 6)
        cmbPTWeeklyOn.Name = "cmbPTWeeklyOn"
        cmbPTWeeklyOn.Size = New System.Drawing.Size(94, 21)
        cmbPTWeeklyOn.TabIndex = 1
        cmbPTWeeklyOn.Text = "SUNDAY"
        cmbPTDayOn.Location = New System.Drawing.Point(126, 29)
        cmbPTDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        cmbPTDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        cmbPTDayOn.Name = "cmbPTDayOn"
        cmbPTDayOn.Size = New System.Drawing.Size(44, 20)
        cmbPTDayOn.TabIndex = 3
        cmbPTDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        cmbPTDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        optPTExit.Location = New System.Drawing.Point(21, 55)
        optPTExit.Name = "optPTExit"
        optPTExit.Size = New System.Drawing.Size(59, 16)
        optPTExit.TabIndex = 4
        optPTExit.Text = "On Exit"
        optPTDaily.Location = New System.Drawing.Point(21, 103)
        optPTDaily.Name = "optPTDaily"
        optPTDaily.Size = New System.Drawing.Size(51, 16)
        optPTDaily.TabIndex = 6
        optPTDaily.Text = "Daily"
        optPTNever.Location = New System.Drawing.Point(21, 127)
        optPTNever.Name = "optPTNever"
        optPTNever.Size = New System.Drawing.Size(59, 16)
        optPTNever.TabIndex = 7
        optPTNever.Text = "Never"
        optPTWeekly.Checked = True
        optPTWeekly.Location = New System.Drawing.Point(21, 7)
        optPTWeekly.Name = "optPTWeekly"
        optPTWeekly.Size = New System.Drawing.Size(98, 16)
        optPTWeekly.TabIndex = 0
        optPTWeekly.TabStop = True
        optPTWeekly.Text = "Weekly On:"
        optPTMonthly.Location = New System.Drawing.Point(21, 31)
        optPTMonthly.Name = "optPTMonthly"
        optPTMonthly.Size = New System.Drawing.Size(106, 16)
        optPTMonthly.TabIndex = 2
        optPTMonthly.Text = "Monthly On Day:"
        Label92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label92.Location = New System.Drawing.Point(459, 28)
        Label92.Name = "Label92"
        Label92.Size = New System.Drawing.Size(150, 2)
        Label92.TabIndex = 34
        Label112.BackColor = System.Drawing.Color.Transparent
        Label112.ForeColor = System.Drawing.Color.MediumBlue
        Label112.Location = New System.Drawing.Point(353, 20)
        Label112.Name = "Label112"
        Label112.Size = New System.Drawing.Size(114, 16)
        Label112.TabIndex = 36
        Label112.Text = "OA Sync Reminder:"
        ToolTipSYS.SetToolTip(Me.Label112, "Office Accounting Sync Reminder")
        Panel1.BackColor = System.Drawing.Color.Transparent
        Panel1.Controls.Add(optSBAStartup)
        Panel1.Controls.Add(cmbSBAWeeklyOn)
        Panel1.Controls.Add(cmbSBADayOn)
        Panel1.Controls.Add(optSBAExit)
        Panel1.Controls.Add(optSBADaily)
        Panel1.Controls.Add(optSBANever)
        Panel1.Controls.Add(optSBAWeekly)
        Panel1.Controls.Add(optSBAMonthly)
        Panel1.Location = New System.Drawing.Point(371, 42)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(249, 147)
        Panel1.TabIndex = 1
        optSBAStartup.Location = New System.Drawing.Point(21, 72)
        optSBAStartup.Name = "optSBAStartup"
        optSBAStartup.Size = New System.Drawing.Size(78, 18)
        optSBAStartup.TabIndex = 5
        optSBAStartup.Text = "On Startup"
        cmbSBAWeeklyOn.Items.AddRange(New Object() {"SUNDAY", "MONDAY", "TUESDAY", "WEDNESDAY", "THURSDAY", "FRIDAY", "SATURDAY"})
        cmbSBAWeeklyOn.Location = New System.Drawing.Point(127, 6)
        cmbSBAWeeklyOn.Name = "cmbSBAWeeklyOn"
        cmbSBAWeeklyOn.Size = New System.Drawing.Size(94, 21)
        cmbSBAWeeklyOn.TabIndex = 1
        cmbSBAWeeklyOn.Text = "SUNDAY"
        cmbSBADayOn.Location = New System.Drawing.Point(127, 28)
        cmbSBADayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        cmbSBADayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        cmbSBADayOn.Name = "cmbSBADayOn"
        cmbSBADayOn.Size = New System.Drawing.Size(44, 20)
        cmbSBADayOn.TabIndex = 3
        cmbSBADayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        cmbSBADayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        optSBAExit.Location = New System.Drawing.Point(21, 52)
        optSBAExit.Name = "optSBAExit"
        optSBAExit.Size = New System.Drawing.Size(59, 16)
        optSBAExit.TabIndex = 4
        optSBAExit.Text = "On Exit"
        optSBADaily.Location = New System.Drawing.Point(21, 94)
        optSBADaily.Name = "optSBADaily"
        optSBADaily.Size = New System.Drawing.Size(51, 16)
        optSBADaily.TabIndex = 6
        optSBADaily.Text = "Daily"
        optSBANever.Location = New System.Drawing.Point(21, 116)
        optSBANever.Name = "optSBANever"
        optSBANever.Size = New System.Drawing.Size(59, 16)
        optSBANever.TabIndex = 7
        optSBANever.Text = "Never"
        optSBAWeekly.Checked = True
        optSBAWeekly.Location = New System.Drawing.Point(21, 8)
        optSBAWeekly.Name = "optSBAWeekly"
        optSBAWeekly.Size = New System.Drawing.Size(98, 16)
        optSBAWeekly.TabIndex = 0
        optSBAWeekly.TabStop = True
        optSBAWeekly.Text = "Weekly On:"
        optSBAMonthly.Location = New System.Drawing.Point(21, 29)
        optSBAMonthly.Name = "optSBAMonthly"
        optSBAMonthly.Size = New System.Drawing.Size(106, 16)
        optSBAMonthly.TabIndex = 2
        optSBAMonthly.Text = "Monthly On Day:"
        Label52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label52.Location = New System.Drawing.Point(149, 28)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(120, 2)
        Label52.TabIndex = 31
        Label53.BackColor = System.Drawing.Color.Transparent
        Label53.ForeColor = System.Drawing.Color.MediumBlue
        Label53.Location = New System.Drawing.Point(9, 20)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(148, 16)
        Label53.TabIndex = 33
        Label53.Text = "QuickBooks Sync Reminder:"
        ToolTipSYS.SetToolTip(Me.Label53, "QuickBooks Sync Reminder")
        Panel2.BackColor = System.Drawing.Color.Transparent
        Panel2.Controls.Add(optQBStartup)
        Panel2.Controls.Add(cmbQBWeeklyOn)
        Panel2.Controls.Add(cmbQBDayOn)
        Panel2.Controls.Add(optQBExit)
        Panel2.Controls.Add(optQBDaily)
        Panel2.Controls.Add(optQBNever)
        Panel2.Controls.Add(optQBWeekly)
        Panel2.Controls.Add(optQBMonthly)
        Panel2.Location = New System.Drawing.Point(27, 42)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(249, 147)
        Panel2.TabIndex = 0
        optQBStartup.Location = New System.Drawing.Point(21, 73)
        optQBStartup.Name = "optQBStartup"
        optQBStartup.Size = New System.Drawing.Size(80, 16)
        optQBStartup.TabIndex = 5
        optQBStartup.Text = "On Startup"
        cmbQBWeeklyOn.Items.AddRange(New Object() {"SUNDAY", "MONDAY", "TUESDAY", "WEDNESDAY", "THURSDAY", "FRIDAY", "SATURDAY"})
        cmbQBWeeklyOn.Location = New System.Drawing.Point(125, 6)
        cmbQBWeeklyOn.Name = "cmbQBWeeklyOn"
        cmbQBWeeklyOn.Size = New System.Drawing.Size(94, 21)
        cmbQBWeeklyOn.TabIndex = 1
        cmbQBWeeklyOn.Text = "SUNDAY"
        cmbQBDayOn.Location = New System.Drawing.Point(125, 28)
        cmbQBDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        cmbQBDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        cmbQBDayOn.Name = "cmbQBDayOn"
        cmbQBDayOn.Size = New System.Drawing.Size(44, 20)
        cmbQBDayOn.TabIndex = 3
        cmbQBDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        cmbQBDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        optQBExit.Location = New System.Drawing.Point(21, 51)
        optQBExit.Name = "optQBExit"
        optQBExit.Size = New System.Drawing.Size(61, 17)
        optQBExit.TabIndex = 4
        optQBExit.Text = "On Exit"
        optQBExit.TextAlign = System.Drawing.ContentAlignment.TopLeft
        optQBDaily.Location = New System.Drawing.Point(21, 94)
        optQBDaily.Name = "optQBDaily"
        optQBDaily.Size = New System.Drawing.Size(53, 17)
        optQBDaily.TabIndex = 6
        optQBDaily.Text = "Daily"
        optQBDaily.TextAlign = System.Drawing.ContentAlignment.TopLeft
        optQBNever.Location = New System.Drawing.Point(21, 116)
        optQBNever.Name = "optQBNever"
        optQBNever.Size = New System.Drawing.Size(57, 17)
        optQBNever.TabIndex = 7
        optQBNever.Text = "Never"
        optQBNever.TextAlign = System.Drawing.ContentAlignment.TopLeft
        optQBWeekly.Checked = True
        optQBWeekly.Location = New System.Drawing.Point(21, 7)
        optQBWeekly.Name = "optQBWeekly"
        optQBWeekly.Size = New System.Drawing.Size(98, 17)
        optQBWeekly.TabIndex = 0
        optQBWeekly.TabStop = True
        optQBWeekly.Text = "Weekly On:"
        optQBWeekly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        optQBMonthly.Location = New System.Drawing.Point(21, 29)
        optQBMonthly.Name = "optQBMonthly"
        optQBMonthly.Size = New System.Drawing.Size(106, 17)
        optQBMonthly.TabIndex = 2
        optQBMonthly.Text = "Monthly On Day:"
        optQBMonthly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        UltraTabPageControl6.Controls.Add(Label160)
        UltraTabPageControl6.Controls.Add(txtStandardHrsPerDay)
        UltraTabPageControl6.Controls.Add(Label159)
        UltraTabPageControl6.Controls.Add(txtStandardHrsPerWeek)
        UltraTabPageControl6.Controls.Add(Label158)
        UltraTabPageControl6.Controls.Add(Label157)
        UltraTabPageControl6.Controls.Add(cmdFilter)
        UltraTabPageControl6.Controls.Add(Label84)
        UltraTabPageControl6.Controls.Add(Label85)
        UltraTabPageControl6.Controls.Add(Label86)
        UltraTabPageControl6.Controls.Add(cmdDecimal)
        UltraTabPageControl6.Controls.Add(Label83)
        UltraTabPageControl6.Controls.Add(Label82)
        UltraTabPageControl6.Controls.Add(Label81)
        UltraTabPageControl6.Controls.Add(cmdGo)
        UltraTabPageControl6.Controls.Add(txtIR)
        UltraTabPageControl6.Controls.Add(ssDateFYBegin)
        UltraTabPageControl6.Controls.Add(Label56)
        UltraTabPageControl6.Controls.Add(Label57)
        UltraTabPageControl6.Controls.Add(Label59)
        UltraTabPageControl6.Controls.Add(ssDateFYEnd)
        UltraTabPageControl6.Controls.Add(Label60)
        UltraTabPageControl6.Controls.Add(Label61)
        UltraTabPageControl6.Controls.Add(Label62)
        UltraTabPageControl6.Controls.Add(txtIRDays)
        UltraTabPageControl6.Controls.Add(optApply2Nonblank)
        UltraTabPageControl6.Controls.Add(optApply2Blank)
        UltraTabPageControl6.Controls.Add(Label64)
        UltraTabPageControl6.Controls.Add(Label66)
        UltraTabPageControl6.Controls.Add(Label65)
        UltraTabPageControl6.Controls.Add(Label63)
        UltraTabPageControl6.Controls.Add(txtTax2Amt)
        UltraTabPageControl6.Controls.Add(txtTax1Amt)
        UltraTabPageControl6.Controls.Add(txtTax3Amt)
        UltraTabPageControl6.Controls.Add(Label71)
        UltraTabPageControl6.Controls.Add(Label67)
        UltraTabPageControl6.Controls.Add(Label68)
        UltraTabPageControl6.Controls.Add(Label69)
        UltraTabPageControl6.Controls.Add(cmbWeekBeginDay)
        UltraTabPageControl6.Controls.Add(Label58)
        UltraTabPageControl6.Controls.Add(Label54)
        UltraTabPageControl6.Controls.Add(Label55)
        UltraTabPageControl6.Controls.Add(Frame5)
        UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        UltraTabPageControl6.Name = "UltraTabPageControl6"
        UltraTabPageControl6.Size = New System.Drawing.Size(647, 415)
        Label160.BackColor = System.Drawing.Color.Transparent
        Label160.Location = New System.Drawing.Point(311, 306)
        Label160.Name = "Label160"
        Label160.Size = New System.Drawing.Size(165, 16)
        Label160.TabIndex = 47
        Label160.Text = "Employee standard hrs per day:"
        txtStandardHrsPerDay.AcceptsReturn = True
        txtStandardHrsPerDay.Location = New System.Drawing.Point(485, 301)
        txtStandardHrsPerDay.Name = "txtStandardHrsPerDay"
        txtStandardHrsPerDay.Size = New System.Drawing.Size(64, 20)
        txtStandardHrsPerDay.TabIndex = 46
        txtStandardHrsPerDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Label159.BackColor = System.Drawing.Color.Transparent
        Label159.Location = New System.Drawing.Point(306, 285)
        Label159.Name = "Label159"
        Label159.Size = New System.Drawing.Size(173, 16)
        Label159.TabIndex = 45
        Label159.Text = "Employee standard hrs per week:"
        txtStandardHrsPerWeek.Location = New System.Drawing.Point(485, 280)
        txtStandardHrsPerWeek.Name = "txtStandardHrsPerWeek"
        txtStandardHrsPerWeek.Size = New System.Drawing.Size(64, 20)
        txtStandardHrsPerWeek.TabIndex = 44
        txtStandardHrsPerWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Label158.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label158.Location = New System.Drawing.Point(421, 270)
        Label158.Name = "Label158"
        Label158.Size = New System.Drawing.Size(125, 2)
        Label158.TabIndex = 43
        Label157.BackColor = System.Drawing.Color.Transparent
        Label157.ForeColor = System.Drawing.Color.MediumBlue
        Label157.Location = New System.Drawing.Point(331, 264)
        Label157.Name = "Label157"
        Label157.Size = New System.Drawing.Size(92, 16)
        Label157.TabIndex = 42
        Label157.Text = "Standard Hours:"
        cmdFilter.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "Both Grids and Dropdowns"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "Grids Only"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "Dropdowns Only"
        cmdFilter.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        cmdFilter.Location = New System.Drawing.Point(429, 160)
        cmdFilter.Name = "cmdFilter"
        cmdFilter.Size = New System.Drawing.Size(166, 21)
        cmdFilter.TabIndex = 11
        cmdFilter.Text = "Both Grids and Dropdowns"
        Label84.BackColor = System.Drawing.Color.Transparent
        Label84.Location = New System.Drawing.Point(333, 164)
        Label84.Name = "Label84"
        Label84.Size = New System.Drawing.Size(96, 16)
        Label84.TabIndex = 41
        Label84.Text = "Apply Filters To :"
        Label84.TextAlign = System.Drawing.ContentAlignment.TopRight
        Label85.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Label85.Location = New System.Drawing.Point(447, 146)
        Label85.Name = "Label85"
        Label85.Size = New System.Drawing.Size(148, 2)
        Label85.TabIndex = 40
        Label86.BackColor = System.Drawing.Color.Transparent
        Label86.ForeColor = System.Drawing.Color.MediumBlue
        Label86.Location = New System.Drawing.Point(331, 138)
        Label86.Name = "Label86"
        Label86.Size = New System.Drawing.Size(120, 16)
        Label86.TabIndex = 39
        Label86.Text = "Choose Filter Settings:"
        cmdDecimal.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
    End Sub

End Class
