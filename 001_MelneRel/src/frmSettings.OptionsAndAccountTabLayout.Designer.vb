Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem1.DataValue = "ValueListItem0"
        ValueListItem1.DisplayText = "0"
        ValueListItem2.DataValue = "ValueListItem1"
        ValueListItem2.DisplayText = "1"
        ValueListItem3.DataValue = "ValueListItem2"
        ValueListItem3.DisplayText = "2"
        ValueListItem4.DataValue = "ValueListItem3"
        ValueListItem4.DisplayText = "3"
        ValueListItem5.DataValue = "ValueListItem4"
        ValueListItem5.DisplayText = "4"
        ValueListItem6.DataValue = "ValueListItem5"
        ValueListItem6.DisplayText = "5"
        ValueListItem7.DataValue = "ValueListItem6"
        ValueListItem7.DisplayText = "6"
        ValueListItem8.DataValue = "ValueListItem7"
        ValueListItem8.DisplayText = "7"
        ValueListItem9.DataValue = "ValueListItem8"
        ValueListItem9.DisplayText = "8"
        ValueListItem10.DataValue = "ValueListItem9"
        ValueListItem10.DisplayText = "9"
        Me.cmdDecimal.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3, ValueListItem4, ValueListItem5, ValueListItem6, ValueListItem7, ValueListItem8, ValueListItem9, ValueListItem10})
        Me.cmdDecimal.Location = New System.Drawing.Point(495, 224)
        Me.cmdDecimal.Name = "cmdDecimal"
        Me.cmdDecimal.Size = New System.Drawing.Size(54, 21)
        Me.cmdDecimal.TabIndex = 12
        Me.cmdDecimal.Text = "2"
        '
        'Label83
        '
        Me.Label83.BackColor = System.Drawing.Color.Transparent
        Me.Label83.Location = New System.Drawing.Point(355, 228)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(138, 16)
        Me.Label83.TabIndex = 36
        Me.Label83.Text = "No. of digits after decimal :"
        '
        'Label82
        '
        Me.Label82.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label82.Location = New System.Drawing.Point(421, 210)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(125, 2)
        Me.Label82.TabIndex = 35
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label81.Location = New System.Drawing.Point(333, 202)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(92, 16)
        Me.Label81.TabIndex = 34
        Me.Label81.Text = "Decimal Format:"
        '
        'cmdGo
        '
        Me.cmdGo.BackColor = System.Drawing.Color.Transparent
        Me.cmdGo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.Image = CType(resources.GetObject("cmdGo.Image"), System.Drawing.Image)
        Me.cmdGo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdGo.Location = New System.Drawing.Point(181, 92)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(42, 40)
        Me.cmdGo.TabIndex = 4
        Me.cmdGo.Text = "&Apply"
        Me.cmdGo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.cmdGo, "Click to apply setting to existing data")
        Me.cmdGo.UseVisualStyleBackColor = False
        '
        'txtIR
        '
        Me.txtIR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIR.Location = New System.Drawing.Point(64, 66)
        Me.txtIR.Name = "txtIR"
        Me.txtIR.Size = New System.Drawing.Size(70, 20)
        Me.txtIR.TabIndex = 0
        '
        'ssDateFYBegin
        '
        Me.ssDateFYBegin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ssDateFYBegin.Location = New System.Drawing.Point(461, 74)
        Me.ssDateFYBegin.Name = "ssDateFYBegin"
        Me.ssDateFYBegin.Size = New System.Drawing.Size(98, 20)
        Me.ssDateFYBegin.TabIndex = 9
        Me.ssDateFYBegin.Value = New Date(2001, 1, 6, 0, 0, 0, 0)
        '
        'Label56
        '
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label56.Location = New System.Drawing.Point(55, 34)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(170, 2)
        Me.Label56.TabIndex = 20
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label57.Location = New System.Drawing.Point(11, 28)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(46, 16)
        Me.Label57.TabIndex = 21
        Me.Label57.Text = "Interest:"
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(359, 78)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(102, 16)
        Me.Label59.TabIndex = 23
        Me.Label59.Text = "First day of Year is:"
        '
        'ssDateFYEnd
        '
        Me.ssDateFYEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.ssDateFYEnd.Location = New System.Drawing.Point(461, 98)
        Me.ssDateFYEnd.Name = "ssDateFYEnd"
        Me.ssDateFYEnd.Size = New System.Drawing.Size(98, 20)
        Me.ssDateFYEnd.TabIndex = 10
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(359, 102)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(104, 16)
        Me.Label60.TabIndex = 22
        Me.Label60.Text = "Last day of Year is:"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(66, 50)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(68, 16)
        Me.Label61.TabIndex = 19
        Me.Label61.Text = "% per month"
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(146, 50)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(64, 16)
        Me.Label62.TabIndex = 18
        Me.Label62.Text = "Days After"
        '
        'txtIRDays
        '
        Me.txtIRDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIRDays.Location = New System.Drawing.Point(144, 66)
        Me.txtIRDays.Name = "txtIRDays"
        Me.txtIRDays.Size = New System.Drawing.Size(66, 20)
        Me.txtIRDays.TabIndex = 1
        '
        'optApply2Nonblank
        '
        Me.optApply2Nonblank.BackColor = System.Drawing.Color.Transparent
        Me.optApply2Nonblank.Location = New System.Drawing.Point(37, 114)
        Me.optApply2Nonblank.Name = "optApply2Nonblank"
        Me.optApply2Nonblank.Size = New System.Drawing.Size(142, 16)
        Me.optApply2Nonblank.TabIndex = 3
        Me.optApply2Nonblank.Text = "Apply to non-blank rates"
        Me.optApply2Nonblank.UseVisualStyleBackColor = False
        '
        'optApply2Blank
        '
        Me.optApply2Blank.BackColor = System.Drawing.Color.Transparent
        Me.optApply2Blank.Checked = True
        Me.optApply2Blank.Location = New System.Drawing.Point(37, 92)
        Me.optApply2Blank.Name = "optApply2Blank"
        Me.optApply2Blank.Size = New System.Drawing.Size(142, 16)
        Me.optApply2Blank.TabIndex = 2
        Me.optApply2Blank.TabStop = True
        Me.optApply2Blank.Text = "Apply to blank/zero rates"
        Me.optApply2Blank.UseVisualStyleBackColor = False
        '
        'Label64
        '
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label64.Location = New System.Drawing.Point(53, 148)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(84, 2)
        Me.Label64.TabIndex = 16
        '
        'Label66
        '
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label66.Location = New System.Drawing.Point(409, 34)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(145, 2)
        Me.Label66.TabIndex = 25
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label65.Location = New System.Drawing.Point(333, 28)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(78, 16)
        Me.Label65.TabIndex = 26
        Me.Label65.Text = "Date Settings:"
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label63.Location = New System.Drawing.Point(11, 142)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(42, 12)
        Me.Label63.TabIndex = 17
        Me.Label63.Text = "Taxes:"
        '
        'txtTax2Amt
        '
        Me.txtTax2Amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax2Amt.Location = New System.Drawing.Point(64, 196)
        Me.txtTax2Amt.Name = "txtTax2Amt"
        Me.txtTax2Amt.Size = New System.Drawing.Size(70, 20)
        Me.txtTax2Amt.TabIndex = 6
        '
        'txtTax1Amt
        '
        Me.txtTax1Amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax1Amt.Location = New System.Drawing.Point(64, 172)
        Me.txtTax1Amt.Name = "txtTax1Amt"
        Me.txtTax1Amt.Size = New System.Drawing.Size(70, 20)
        Me.txtTax1Amt.TabIndex = 5
        '
        'txtTax3Amt
        '
        Me.txtTax3Amt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTax3Amt.Location = New System.Drawing.Point(64, 220)
        Me.txtTax3Amt.Name = "txtTax3Amt"
        Me.txtTax3Amt.Size = New System.Drawing.Size(70, 20)
        Me.txtTax3Amt.TabIndex = 7
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Location = New System.Drawing.Point(66, 156)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(81, 14)
        Me.Label71.TabIndex = 12
        Me.Label71.Text = "Percent (%)"
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Location = New System.Drawing.Point(15, 174)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(42, 14)
        Me.Label67.TabIndex = 13
        Me.Label67.Text = "Rate 1:"
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Location = New System.Drawing.Point(15, 200)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(42, 14)
        Me.Label68.TabIndex = 14
        Me.Label68.Text = "Rate 2:"
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Location = New System.Drawing.Point(15, 222)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(42, 16)
        Me.Label69.TabIndex = 15
        Me.Label69.Text = "Rate 3:"
        '
        'cmbWeekBeginDay
        '
        Me.cmbWeekBeginDay.Items.AddRange(New Object() {"SUNDAY", "MONDAY", "TUESDAY", "WEDNESDAY", "THURSDAY", "FRIDAY", "SATURDAY"})
        Me.cmbWeekBeginDay.Location = New System.Drawing.Point(461, 52)
        Me.cmbWeekBeginDay.Name = "cmbWeekBeginDay"
        Me.cmbWeekBeginDay.Size = New System.Drawing.Size(98, 21)
        Me.cmbWeekBeginDay.TabIndex = 8
        Me.cmbWeekBeginDay.Text = "SUNDAY"
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(359, 54)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(106, 16)
        Me.Label58.TabIndex = 24
        Me.Label58.Text = "First day of Week is:"
        '
        'Label54
        '
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label54.Location = New System.Drawing.Point(161, 264)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(90, 2)
        Me.Label54.TabIndex = 28
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label55.Location = New System.Drawing.Point(11, 254)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(158, 18)
        Me.Label55.TabIndex = 27
        Me.Label55.Text = "Application Backup Reminder:"
        Me.ToolTipSYS.SetToolTip(Me.Label55, "Application(BillQuick) Backup Reminder")
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me.cmbWeeklyOn)
        Me.Frame5.Controls.Add(Me.cmbDayOn)
        Me.Frame5.Controls.Add(Me.optExit)
        Me.Frame5.Controls.Add(Me.optDaily)
        Me.Frame5.Controls.Add(Me.optNever)
        Me.Frame5.Controls.Add(Me.optWeekly)
        Me.Frame5.Controls.Add(Me.optMonthly)
        Me.Frame5.Location = New System.Drawing.Point(27, 272)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(238, 134)
        Me.Frame5.TabIndex = 2
        '
        'cmbWeeklyOn
        '
        Me.cmbWeeklyOn.Items.AddRange(New Object() {"SUNDAY", "MONDAY", "TUESDAY", "WEDNESDAY", "THURSDAY", "FRIDAY", "SATURDAY"})
        Me.cmbWeeklyOn.Location = New System.Drawing.Point(126, 8)
        Me.cmbWeeklyOn.Name = "cmbWeeklyOn"
        Me.cmbWeeklyOn.Size = New System.Drawing.Size(94, 21)
        Me.cmbWeeklyOn.TabIndex = 1
        Me.cmbWeeklyOn.Text = "SUNDAY"
        '
        'cmbDayOn
        '
        Me.cmbDayOn.Location = New System.Drawing.Point(126, 30)
        Me.cmbDayOn.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.cmbDayOn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbDayOn.Name = "cmbDayOn"
        Me.cmbDayOn.Size = New System.Drawing.Size(44, 20)
        Me.cmbDayOn.TabIndex = 3
        Me.cmbDayOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbDayOn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optExit
        '
        Me.optExit.Location = New System.Drawing.Point(22, 55)
        Me.optExit.Name = "optExit"
        Me.optExit.Size = New System.Drawing.Size(98, 16)
        Me.optExit.TabIndex = 4
        Me.optExit.Text = "On Exit"
        '
        'optDaily
        '
        Me.optDaily.Location = New System.Drawing.Point(22, 78)
        Me.optDaily.Name = "optDaily"
        Me.optDaily.Size = New System.Drawing.Size(98, 16)
        Me.optDaily.TabIndex = 5
        Me.optDaily.Text = "Daily"
        '
        'optNever
        '
        Me.optNever.Location = New System.Drawing.Point(22, 101)
        Me.optNever.Name = "optNever"
        Me.optNever.Size = New System.Drawing.Size(98, 16)
        Me.optNever.TabIndex = 6
        Me.optNever.Text = "Never"
        '
        'optWeekly
        '
        Me.optWeekly.Checked = True
        Me.optWeekly.Location = New System.Drawing.Point(22, 9)
        Me.optWeekly.Name = "optWeekly"
        Me.optWeekly.Size = New System.Drawing.Size(98, 16)
        Me.optWeekly.TabIndex = 0
        Me.optWeekly.TabStop = True
        Me.optWeekly.Text = "Weekly On:"
        '
        'optMonthly
        '
        Me.optMonthly.Location = New System.Drawing.Point(22, 32)
        Me.optMonthly.Name = "optMonthly"
        Me.optMonthly.Size = New System.Drawing.Size(106, 16)
        Me.optMonthly.TabIndex = 2
        Me.optMonthly.Text = "Monthly On Day:"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox2)
        Me.UltraTabPageControl5.Controls.Add(Me.GroupBox1)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(647, 415)
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblUserID)
        Me.GroupBox2.Controls.Add(Me.txtOldPwd)
        Me.GroupBox2.Controls.Add(Me.Label96)
        Me.GroupBox2.Controls.Add(Me.txtNewPwd1)
        Me.GroupBox2.Controls.Add(Me.txtNewPwd2)
        Me.GroupBox2.Controls.Add(Me.cmdChange)
        Me.GroupBox2.Controls.Add(Me.Label97)
        Me.GroupBox2.Controls.Add(Me.Label98)
        Me.GroupBox2.Location = New System.Drawing.Point(464, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(160, 383)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Database Password : "
        '
        'lblUserID
        '
        Me.lblUserID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblUserID.Location = New System.Drawing.Point(14, 266)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(134, 61)
        Me.lblUserID.TabIndex = 13
        Me.lblUserID.Visible = False
        '
        'txtOldPwd
        '
        Me.txtOldPwd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtOldPwd.Location = New System.Drawing.Point(14, 72)
        Me.txtOldPwd.Name = "txtOldPwd"
        Me.txtOldPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPwd.Size = New System.Drawing.Size(134, 20)
        Me.txtOldPwd.TabIndex = 0
        '
        'Label96
        '
        Me.Label96.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label96.Location = New System.Drawing.Point(14, 56)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(134, 16)
        Me.Label96.TabIndex = 12
        Me.Label96.Text = "Current Password:"
        '
        'txtNewPwd1
        '
        Me.txtNewPwd1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtNewPwd1.Location = New System.Drawing.Point(14, 123)
        Me.txtNewPwd1.Name = "txtNewPwd1"
        Me.txtNewPwd1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd1.Size = New System.Drawing.Size(134, 20)
        Me.txtNewPwd1.TabIndex = 1
        '
        'txtNewPwd2
        '
        Me.txtNewPwd2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtNewPwd2.Location = New System.Drawing.Point(14, 168)
        Me.txtNewPwd2.Name = "txtNewPwd2"
        Me.txtNewPwd2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd2.Size = New System.Drawing.Size(134, 20)
        Me.txtNewPwd2.TabIndex = 2
        '
        'cmdChange
        '
        Me.cmdChange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdChange.BackColor = System.Drawing.Color.AliceBlue
        Me.cmdChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChange.Image = CType(resources.GetObject("cmdChange.Image"), System.Drawing.Image)
        Me.cmdChange.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChange.Location = New System.Drawing.Point(58, 219)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(90, 33)
        Me.cmdChange.TabIndex = 3
        Me.cmdChange.Text = "Chan&ge "
        Me.cmdChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdChange, "Click to change password")
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'Label97
        '
        Me.Label97.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label97.Location = New System.Drawing.Point(14, 107)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(134, 16)
        Me.Label97.TabIndex = 11
        Me.Label97.Text = "New Password:"
        '
        'Label98
        '
        Me.Label98.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label98.Location = New System.Drawing.Point(14, 152)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(134, 16)
        Me.Label98.TabIndex = 10
        Me.Label98.Text = "New Password (verify) :"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtLogLocation)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.btnLogLocation)
        Me.GroupBox1.Controls.Add(Me.txtAgingPr)
        Me.GroupBox1.Controls.Add(Me.Label80)
        Me.GroupBox1.Controls.Add(Me.txtMinInvAmt)
        Me.GroupBox1.Controls.Add(Me.Label79)
        Me.GroupBox1.Controls.Add(Me.Label78)
        Me.GroupBox1.Controls.Add(Me.chkAutoInvoiceNum)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.txtLastProjectID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkAutoProjectID)
        Me.GroupBox1.Controls.Add(Me.chkLogEvents)
        Me.GroupBox1.Controls.Add(Me.txtLastInvNum)
        Me.GroupBox1.Controls.Add(Me.Label91)
        Me.GroupBox1.Controls.Add(Me.Label89)
        Me.GroupBox1.Controls.Add(Me.txtAutoRuns)
        Me.GroupBox1.Controls.Add(Me.txtLocbackupdir)
        Me.GroupBox1.Controls.Add(Me.Label93)
        Me.GroupBox1.Controls.Add(Me.cmdbackupdir)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 383)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        '
        'txtLogLocation
        '
        Me.txtLogLocation.Location = New System.Drawing.Point(30, 128)
        Me.txtLogLocation.Name = "txtLogLocation"
        Me.txtLogLocation.Size = New System.Drawing.Size(368, 20)
        Me.txtLogLocation.TabIndex = 2
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(28, 110)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(98, 16)
        Me.Label38.TabIndex = 34
        Me.Label38.Text = "Log file Location :"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLogLocation
        '
        Me.btnLogLocation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLogLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLogLocation.Image = CType(resources.GetObject("btnLogLocation.Image"), System.Drawing.Image)
        Me.btnLogLocation.Location = New System.Drawing.Point(402, 127)
        Me.btnLogLocation.Name = "btnLogLocation"
        Me.btnLogLocation.Size = New System.Drawing.Size(24, 23)
        Me.btnLogLocation.TabIndex = 3
        Me.btnLogLocation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.btnLogLocation, "Browse")
        '
        'txtAgingPr
        '
        Me.txtAgingPr.Location = New System.Drawing.Point(210, 277)
        Me.txtAgingPr.Name = "txtAgingPr"
        Me.txtAgingPr.Size = New System.Drawing.Size(112, 20)
        Me.txtAgingPr.TabIndex = 6
        Me.txtAgingPr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(113, 275)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(94, 18)
        Me.Label80.TabIndex = 28
        Me.Label80.Text = "Aging Period:       "
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMinInvAmt
        '
        Me.txtMinInvAmt.Location = New System.Drawing.Point(210, 253)
        Me.txtMinInvAmt.Name = "txtMinInvAmt"
        Me.txtMinInvAmt.Size = New System.Drawing.Size(112, 20)
        Me.txtMinInvAmt.TabIndex = 5
        Me.txtMinInvAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(92, 253)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(115, 18)
        Me.Label79.TabIndex = 26
        Me.Label79.Text = "Minimum Bill Amount:"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label78
        '
        Me.Label78.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label78.Location = New System.Drawing.Point(28, 172)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(398, 28)
        Me.Label78.TabIndex = 4
        Me.Label78.Text = "Auto Increment Last Printed Invoice number. Enter the value to be incremented with" & _
            "in curly brackets, e.g. DES{1000}"
        '
        'chkAutoInvoiceNum
        '
        Me.chkAutoInvoiceNum.Location = New System.Drawing.Point(10, 172)
        Me.chkAutoInvoiceNum.Name = "chkAutoInvoiceNum"
        Me.chkAutoInvoiceNum.Size = New System.Drawing.Size(16, 18)
        Me.chkAutoInvoiceNum.TabIndex = 23
        Me.chkAutoInvoiceNum.Text = "Auto Create New Invoice #:"
        Me.chkAutoInvoiceNum.Visible = False
        '
        'Label47
        '
        Me.Label47.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label47.Location = New System.Drawing.Point(28, 307)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(398, 28)
        Me.Label47.TabIndex = 8
        Me.Label47.Text = "Auto Increment Project Codes. Enter the value to be incremented within curly brac" & _
            "kets, e.g. 2003-{0078}-R"
        '
        'txtLastProjectID
        '
        Me.txtLastProjectID.Location = New System.Drawing.Point(221, 341)
        Me.txtLastProjectID.Name = "txtLastProjectID"
        Me.txtLastProjectID.Size = New System.Drawing.Size(112, 20)
        Me.txtLastProjectID.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 343)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 18)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Last Project Code Used:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAutoProjectID
        '
        Me.chkAutoProjectID.Location = New System.Drawing.Point(9, 311)
        Me.chkAutoProjectID.Name = "chkAutoProjectID"
        Me.chkAutoProjectID.Size = New System.Drawing.Size(17, 16)
        Me.chkAutoProjectID.TabIndex = 19
        '
        'chkLogEvents
        '
        Me.chkLogEvents.ForeColor = System.Drawing.Color.MediumBlue
        Me.chkLogEvents.Location = New System.Drawing.Point(10, 88)
        Me.chkLogEvents.Name = "chkLogEvents"
        Me.chkLogEvents.Size = New System.Drawing.Size(210, 18)
        Me.chkLogEvents.TabIndex = 2
        Me.chkLogEvents.Text = "Automatically log actions to a log file."
        Me.chkLogEvents.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'txtLastInvNum
        '
        Me.txtLastInvNum.Location = New System.Drawing.Point(30, 230)
        Me.txtLastInvNum.Name = "txtLastInvNum"
        Me.txtLastInvNum.Size = New System.Drawing.Size(368, 20)
        Me.txtLastInvNum.TabIndex = 4
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(27, 214)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(117, 12)
        Me.Label91.TabIndex = 18
        Me.Label91.Text = "Last Printed Invoice #:"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(30, 60)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(200, 12)
        Me.Label89.TabIndex = 4
        Me.Label89.Text = "Number of uses prior to running repair:"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAutoRuns
        '
        Me.txtAutoRuns.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoRuns.Location = New System.Drawing.Point(260, 56)
        Me.txtAutoRuns.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtAutoRuns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtAutoRuns.Name = "txtAutoRuns"
        Me.txtAutoRuns.Size = New System.Drawing.Size(55, 20)
        Me.txtAutoRuns.TabIndex = 1
        Me.txtAutoRuns.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAutoRuns.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'txtLocbackupdir
        '
        Me.txtLocbackupdir.Location = New System.Drawing.Point(32, 28)
        Me.txtLocbackupdir.Name = "txtLocbackupdir"
        Me.txtLocbackupdir.Size = New System.Drawing.Size(368, 20)
        Me.txtLocbackupdir.TabIndex = 0
        '
        'Label93
        '
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label93.Location = New System.Drawing.Point(30, 8)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(84, 16)
        Me.Label93.TabIndex = 3
        Me.Label93.Text = "Backup Folder:"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdbackupdir
        '
        Me.cmdbackupdir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdbackupdir.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdbackupdir.Image = CType(resources.GetObject("cmdbackupdir.Image"), System.Drawing.Image)
        Me.cmdbackupdir.Location = New System.Drawing.Point(404, 26)
        Me.cmdbackupdir.Name = "cmdbackupdir"
        Me.cmdbackupdir.Size = New System.Drawing.Size(24, 23)
        Me.cmdbackupdir.TabIndex = 1
        Me.cmdbackupdir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTipSYS.SetToolTip(Me.cmdbackupdir, "Browse")
        '
        'UltraTabPageControl7
        '
        Me.UltraTabPageControl7.Controls.Add(Me.GroupBox3)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMETCeiling)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMETCT)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMSTCT)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMSTCeiling)
        Me.UltraTabPageControl7.Controls.Add(Me.Label127)
        Me.UltraTabPageControl7.Controls.Add(Me.cmbFontList)
        Me.UltraTabPageControl7.Controls.Add(Me.Label75)
        Me.UltraTabPageControl7.Controls.Add(Me.cmdCreate)
        Me.UltraTabPageControl7.Controls.Add(Me.txtAutoFolder)
        Me.UltraTabPageControl7.Controls.Add(Me.Label70)
        Me.UltraTabPageControl7.Controls.Add(Me.cmbFontSize)
        Me.UltraTabPageControl7.Controls.Add(Me.chkMemoFont)
        Me.UltraTabPageControl7.Controls.Add(Me.Label51)
        Me.UltraTabPageControl7.Controls.Add(Me.Label50)
        Me.UltraTabPageControl7.Controls.Add(Me.cmdApplyTaxes)
        Me.UltraTabPageControl7.Controls.Add(Me.Label45)
        Me.UltraTabPageControl7.Controls.Add(Me.Label46)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMET)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMETAT)
        Me.UltraTabPageControl7.Controls.Add(Me.lblMSTAT)
        Me.UltraTabPageControl7.Controls.Add(Me.txtMST)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTETax1)
        Me.UltraTabPageControl7.Controls.Add(Me.Label39)
        Me.UltraTabPageControl7.Controls.Add(Me.Label40)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTETax2)
        Me.UltraTabPageControl7.Controls.Add(Me.chkTETax3)
        Me.UltraTabPageControl7.Controls.Add(Me.Label42)
        Me.UltraTabPageControl7.Controls.Add(Me.chkELTax2)
        Me.UltraTabPageControl7.Controls.Add(Me.chkELTax3)
        Me.UltraTabPageControl7.Controls.Add(Me.chkELTax1)
        Me.UltraTabPageControl7.Controls.Add(Me.Label41)
        Me.UltraTabPageControl7.Controls.Add(Me.Label43)
        Me.UltraTabPageControl7.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl7.Name = "UltraTabPageControl7"
        Me.UltraTabPageControl7.Size = New System.Drawing.Size(647, 415)
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.chkPreprintStatement)
        Me.GroupBox3.Controls.Add(Me.chkVoidInvoice)
        Me.GroupBox3.Controls.Add(Me.chkAutoApplyRetainer)
        Me.GroupBox3.Controls.Add(Me.chkBillingThrough)
        Me.GroupBox3.Controls.Add(Me.chkContractAmounttax)
        Me.GroupBox3.Controls.Add(Me.ToMemo2CheckBox)
        Me.GroupBox3.Controls.Add(Me.chkQBDelete)
        Me.GroupBox3.Controls.Add(Me.WUDReverseCheckBox)
        Me.GroupBox3.Controls.Add(Me.chkAutoComplete)
        Me.GroupBox3.Controls.Add(Me.ChkHideLocation)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 262)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(627, 148)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Additional Rules:"
        '
        'chkPreprintStatement
        '
        Me.chkPreprintStatement.BackColor = System.Drawing.Color.Transparent
        Me.chkPreprintStatement.Location = New System.Drawing.Point(378, 121)
        Me.chkPreprintStatement.Name = "chkPreprintStatement"
        Me.chkPreprintStatement.Size = New System.Drawing.Size(243, 18)
        Me.chkPreprintStatement.TabIndex = 9
        Me.chkPreprintStatement.Text = "Print Statement for posted invoices"
        Me.ToolTipSYS.SetToolTip(Me.chkPreprintStatement, "Applies to Invoices")
        Me.chkPreprintStatement.UseVisualStyleBackColor = False
        '
        'chkVoidInvoice
        '
        Me.chkVoidInvoice.BackColor = System.Drawing.Color.Transparent
        Me.chkVoidInvoice.Location = New System.Drawing.Point(378, 19)
        Me.chkVoidInvoice.Name = "chkVoidInvoice"
        Me.chkVoidInvoice.Size = New System.Drawing.Size(243, 18)
        Me.chkVoidInvoice.TabIndex = 8
        Me.chkVoidInvoice.Text = "Void Invoices/Payments on Deletion"
        Me.ToolTipSYS.SetToolTip(Me.chkVoidInvoice, "Applies to Invoices")
        Me.chkVoidInvoice.UseVisualStyleBackColor = False
        '
        'chkAutoApplyRetainer
        '
        Me.chkAutoApplyRetainer.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoApplyRetainer.Location = New System.Drawing.Point(378, 94)
        Me.chkAutoApplyRetainer.Name = "chkAutoApplyRetainer"
        Me.chkAutoApplyRetainer.Size = New System.Drawing.Size(243, 18)
        Me.chkAutoApplyRetainer.TabIndex = 7
        Me.chkAutoApplyRetainer.Text = "Auto Apply Retainer"
        Me.ToolTipSYS.SetToolTip(Me.chkAutoApplyRetainer, "Applies to Billing Review ")
        Me.chkAutoApplyRetainer.UseVisualStyleBackColor = False
        '
        'chkBillingThrough
        '
        Me.chkBillingThrough.BackColor = System.Drawing.Color.Transparent
        Me.chkBillingThrough.Location = New System.Drawing.Point(378, 69)
        Me.chkBillingThrough.Name = "chkBillingThrough"
        Me.chkBillingThrough.Size = New System.Drawing.Size(243, 18)
        Me.chkBillingThrough.TabIndex = 6
        Me.chkBillingThrough.Text = "Show Billing Through on Invoices"
        Me.ToolTipSYS.SetToolTip(Me.chkBillingThrough, "Applies to Billing Review From and To Dates")
        Me.chkBillingThrough.UseVisualStyleBackColor = False
        '
        'chkContractAmounttax
        '
        Me.chkContractAmounttax.BackColor = System.Drawing.Color.Transparent
        Me.chkContractAmounttax.Checked = True
        Me.chkContractAmounttax.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkContractAmounttax.Location = New System.Drawing.Point(6, 19)
        Me.chkContractAmounttax.Name = "chkContractAmounttax"
        Me.chkContractAmounttax.Size = New System.Drawing.Size(306, 18)
        Me.chkContractAmounttax.TabIndex = 0
        Me.chkContractAmounttax.Text = "Contract Amount Includes Taxes"
        Me.ToolTipSYS.SetToolTip(Me.chkContractAmounttax, "Applies to Billing Review when user updates Percent Complete value.")
        Me.chkContractAmounttax.UseVisualStyleBackColor = False
        '
        'ToMemo2CheckBox
        '
        Me.ToMemo2CheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ToMemo2CheckBox.Location = New System.Drawing.Point(378, 44)
        Me.ToMemo2CheckBox.Name = "ToMemo2CheckBox"
        Me.ToMemo2CheckBox.Size = New System.Drawing.Size(243, 18)
        Me.ToMemo2CheckBox.TabIndex = 5
        Me.ToMemo2CheckBox.Text = "Show Project Memo on Invoices"
        Me.ToolTipSYS.SetToolTip(Me.ToMemo2CheckBox, "Applies to Billing Review when user updates Percent Complete value.")
        Me.ToMemo2CheckBox.UseVisualStyleBackColor = False
        '
        'chkQBDelete
        '
        Me.chkQBDelete.BackColor = System.Drawing.Color.Transparent
        Me.chkQBDelete.Location = New System.Drawing.Point(6, 94)
        Me.chkQBDelete.Name = "chkQBDelete"
        Me.chkQBDelete.Size = New System.Drawing.Size(366, 20)
        Me.chkQBDelete.TabIndex = 3
        Me.chkQBDelete.Text = "Delete Records in QuickBooks When Deleted in BillQuick"
        Me.chkQBDelete.UseVisualStyleBackColor = False
        '
        'WUDReverseCheckBox
        '
        Me.WUDReverseCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.WUDReverseCheckBox.Checked = True
        Me.WUDReverseCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WUDReverseCheckBox.Location = New System.Drawing.Point(6, 69)
        Me.WUDReverseCheckBox.Name = "WUDReverseCheckBox"
        Me.WUDReverseCheckBox.Size = New System.Drawing.Size(363, 18)
        Me.WUDReverseCheckBox.TabIndex = 2
        Me.WUDReverseCheckBox.Text = "Reverse Write-Up/ Write-Down when Invoice reversed"
        Me.ToolTipSYS.SetToolTip(Me.WUDReverseCheckBox, "Applies to Billing Review when user updates Percent Complete value.")
        Me.WUDReverseCheckBox.UseVisualStyleBackColor = False
        '
        'chkAutoComplete
        '
        Me.chkAutoComplete.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoComplete.Location = New System.Drawing.Point(6, 44)
        Me.chkAutoComplete.Name = "chkAutoComplete"
        Me.chkAutoComplete.Size = New System.Drawing.Size(306, 18)
        Me.chkAutoComplete.TabIndex = 1
        Me.chkAutoComplete.Text = "Mark Projects Completed When Billed 100%"
        Me.chkAutoComplete.UseVisualStyleBackColor = False
        '
        'ChkHideLocation
        '
        Me.ChkHideLocation.BackColor = System.Drawing.Color.Transparent
        Me.ChkHideLocation.Location = New System.Drawing.Point(6, 121)
        Me.ChkHideLocation.Name = "ChkHideLocation"
        Me.ChkHideLocation.Size = New System.Drawing.Size(351, 18)
        Me.ChkHideLocation.TabIndex = 4
        Me.ChkHideLocation.Text = "Do Not Display Database Location in Status Bar"
        Me.ChkHideLocation.UseVisualStyleBackColor = False
        '
        'txtMETCeiling
        '
        Me.txtMETCeiling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMETCeiling.Location = New System.Drawing.Point(483, 114)
        Me.txtMETCeiling.Name = "txtMETCeiling"
        Me.txtMETCeiling.Size = New System.Drawing.Size(54, 20)
        Me.txtMETCeiling.TabIndex = 8
        Me.txtMETCeiling.Text = "0"
        '
        'lblMETCT
        '
        Me.lblMETCT.BackColor = System.Drawing.Color.Transparent
        Me.lblMETCT.Location = New System.Drawing.Point(283, 118)
        Me.lblMETCT.Name = "lblMETCT"
        Me.lblMETCT.Size = New System.Drawing.Size(194, 14)
        Me.lblMETCT.TabIndex = 38
        Me.lblMETCT.Text = "Main Expense Tax :"
        Me.lblMETCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMSTCT
        '
        Me.lblMSTCT.BackColor = System.Drawing.Color.Transparent
        Me.lblMSTCT.Location = New System.Drawing.Point(283, 144)
        Me.lblMSTCT.Name = "lblMSTCT"
        Me.lblMSTCT.Size = New System.Drawing.Size(194, 14)
        Me.lblMSTCT.TabIndex = 39
        Me.lblMSTCT.Text = "Main Service Tax :"
        Me.lblMSTCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMSTCeiling
        '
        Me.txtMSTCeiling.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMSTCeiling.Location = New System.Drawing.Point(483, 140)
        Me.txtMSTCeiling.Name = "txtMSTCeiling"
        Me.txtMSTCeiling.Size = New System.Drawing.Size(54, 20)
        Me.txtMSTCeiling.TabIndex = 9
        Me.txtMSTCeiling.Text = "0"
        '
        'Label127
        '
        Me.Label127.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label127.Location = New System.Drawing.Point(373, 101)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(264, 2)
        Me.Label127.TabIndex = 34
        '
        'cmbFontList
        '
        Me.cmbFontList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontList.Location = New System.Drawing.Point(77, 209)
        Me.cmbFontList.Name = "cmbFontList"
        Me.cmbFontList.Size = New System.Drawing.Size(182, 21)
        Me.cmbFontList.TabIndex = 11
        '
        'Label75
        '
        Me.Label75.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label75.Location = New System.Drawing.Point(401, 192)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(235, 2)
        Me.Label75.TabIndex = 30
        Me.Label75.Visible = False
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.Color.Transparent
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Image = CType(resources.GetObject("cmdCreate.Image"), System.Drawing.Image)
        Me.cmdCreate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCreate.Location = New System.Drawing.Point(562, 235)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(75, 28)
        Me.cmdCreate.TabIndex = 14
        Me.cmdCreate.Text = "Create"
        Me.cmdCreate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdCreate, "Create Folder")
        Me.cmdCreate.UseVisualStyleBackColor = False
        Me.cmdCreate.Visible = False
        '
        'txtAutoFolder
        '
        Me.txtAutoFolder.BackColor = System.Drawing.Color.GhostWhite
        Me.txtAutoFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoFolder.Location = New System.Drawing.Point(312, 209)
        Me.txtAutoFolder.Name = "txtAutoFolder"
        Me.txtAutoFolder.ReadOnly = True
        Me.txtAutoFolder.Size = New System.Drawing.Size(327, 20)
        Me.txtAutoFolder.TabIndex = 13
        Me.txtAutoFolder.Visible = False
        '
        'Label70
        '
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label70.Location = New System.Drawing.Point(281, 185)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(122, 16)
        Me.Label70.TabIndex = 29
        Me.Label70.Tag = ""
        Me.Label70.Text = "Create Folder For PDF:"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label70.Visible = False
        '
        'cmbFontSize
        '
        Me.cmbFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "30"})
        Me.cmbFontSize.Location = New System.Drawing.Point(25, 209)
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(46, 21)
        Me.cmbFontSize.TabIndex = 10
        '
        'chkMemoFont
        '
        Me.chkMemoFont.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoFont.Location = New System.Drawing.Point(25, 231)
        Me.chkMemoFont.Name = "chkMemoFont"
        Me.chkMemoFont.Size = New System.Drawing.Size(265, 25)
        Me.chkMemoFont.TabIndex = 12
        Me.chkMemoFont.Text = "Do not allow users to change Memo Font "
        Me.chkMemoFont.UseVisualStyleBackColor = False
        '
        'Label51
        '
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    End Sub

End Class
