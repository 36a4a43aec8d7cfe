Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        lblBGColor1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblFGColor1.BackColor = System.Drawing.Color.White
        lblFGColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFGColor1.Location = New System.Drawing.Point(492, 203)
        Me.lblFGColor1.Name = "lblFGColor1"
        Me.lblFGColor1.Size = New System.Drawing.Size(30, 20)
        Me.lblFGColor1.TabIndex = 8
        Me.lblFGColor1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label113.BackColor = System.Drawing.Color.Transparent
        Me.Label113.Location = New System.Drawing.Point(244, 83)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(56, 16)
        Me.Label113.TabIndex = 43
        Me.Label113.Text = "Name:"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraTabPageControl3.Controls.Add(Me.Label133)
        Me.UltraTabPageControl3.Controls.Add(Me.chkMemoOnJournal)
        Me.UltraTabPageControl3.Controls.Add(Me.chkMemoOnInvoice)
        Me.UltraTabPageControl3.Controls.Add(Me.Label129)
        Me.UltraTabPageControl3.Controls.Add(Me.txtELDateLimitFro)
        Me.UltraTabPageControl3.Controls.Add(Me.Label130)
        Me.UltraTabPageControl3.Controls.Add(Me.Label131)
        Me.UltraTabPageControl3.Controls.Add(Me.txtELDateLimit)
        Me.UltraTabPageControl3.Controls.Add(Me.Label132)
        Me.UltraTabPageControl3.Controls.Add(Me.chkHNCEI2)
        Me.UltraTabPageControl3.Controls.Add(Me.Label119)
        Me.UltraTabPageControl3.Controls.Add(Me.txtTEDateLimitFro)
        Me.UltraTabPageControl3.Controls.Add(Me.Label126)
        Me.UltraTabPageControl3.Controls.Add(Me.Label125)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAllowZeroTE)
        Me.UltraTabPageControl3.Controls.Add(Me.chkHNCEI)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAllowNegativeTE)
        Me.UltraTabPageControl3.Controls.Add(Me.chkOTRates)
        Me.UltraTabPageControl3.Controls.Add(Me.chkIgnoreOT)
        Me.UltraTabPageControl3.Controls.Add(Me.chkbho)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdSkipTEEval)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAAEL)
        Me.UltraTabPageControl3.Controls.Add(Me.cmdAATE)
        Me.UltraTabPageControl3.Controls.Add(Me.txtTEDateLimit)
        Me.UltraTabPageControl3.Controls.Add(Me.txtSSTimeIncr)
        Me.UltraTabPageControl3.Controls.Add(Me.Label48)
        Me.UltraTabPageControl3.Controls.Add(Me.txtTETime)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAutoPost)
        Me.UltraTabPageControl3.Controls.Add(Me.Label72)
        Me.UltraTabPageControl3.Controls.Add(Me.Label73)
        Me.UltraTabPageControl3.Controls.Add(Me.ChkSkipTeEval)
        Me.UltraTabPageControl3.Controls.Add(Me.Label74)
        Me.UltraTabPageControl3.Controls.Add(Me.chkAutoPostEL)
        Me.UltraTabPageControl3.Controls.Add(Me.Label49)
        Me.UltraTabPageControl3.Controls.Add(Me.Label128)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(647, 415)
        Me.Label133.BackColor = System.Drawing.Color.Transparent
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label133.Location = New System.Drawing.Point(485, 241)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(94, 20)
        Me.Label133.TabIndex = 28
        Me.Label133.Text = "Minutes"
        Me.Label133.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkMemoOnJournal.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoOnJournal.Location = New System.Drawing.Point(363, 143)
        Me.chkMemoOnJournal.Name = "chkMemoOnJournal"
        Me.chkMemoOnJournal.Size = New System.Drawing.Size(279, 22)
        Me.chkMemoOnJournal.TabIndex = 27
        Me.chkMemoOnJournal.Text = "Add Time and Expense Memos to Journal."
        Me.chkMemoOnJournal.UseVisualStyleBackColor = False
        Me.chkMemoOnInvoice.BackColor = System.Drawing.Color.Transparent
        Me.chkMemoOnInvoice.Checked = True
        Me.chkMemoOnInvoice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMemoOnInvoice.Location = New System.Drawing.Point(33, 143)
        Me.chkMemoOnInvoice.Name = "chkMemoOnInvoice"
        Me.chkMemoOnInvoice.Size = New System.Drawing.Size(295, 22)
        Me.chkMemoOnInvoice.TabIndex = 26
        Me.chkMemoOnInvoice.Text = "Show Time and Expense Memos on Invoices"
        Me.chkMemoOnInvoice.UseVisualStyleBackColor = False
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label129.Location = New System.Drawing.Point(485, 373)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(94, 16)
        Me.Label129.TabIndex = 25
        Me.Label129.Text = "Days"
        Me.Label129.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtELDateLimitFro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtELDateLimitFro.Location = New System.Drawing.Point(428, 370)
        Me.txtELDateLimitFro.Name = "txtELDateLimitFro"
        Me.txtELDateLimitFro.Size = New System.Drawing.Size(51, 20)
        Me.txtELDateLimitFro.TabIndex = 20
        Me.txtELDateLimitFro.Text = "365"
        Me.txtELDateLimitFro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label130.BackColor = System.Drawing.Color.Transparent
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label130.Location = New System.Drawing.Point(30, 367)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(395, 22)
        Me.Label130.TabIndex = 19
        Me.Label130.Text = "Expense Entry should not be saved/deleted if date entered falls after"
        Me.Label130.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label131.BackColor = System.Drawing.Color.Transparent
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label131.Location = New System.Drawing.Point(485, 344)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(94, 20)
        Me.Label131.TabIndex = 22
        Me.Label131.Text = "Days"
        Me.Label131.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtELDateLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtELDateLimit.Location = New System.Drawing.Point(428, 344)
        Me.txtELDateLimit.Name = "txtELDateLimit"
        Me.txtELDateLimit.Size = New System.Drawing.Size(51, 20)
        Me.txtELDateLimit.TabIndex = 18
        Me.txtELDateLimit.Text = "365"
        Me.txtELDateLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label132.BackColor = System.Drawing.Color.Transparent
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label132.Location = New System.Drawing.Point(30, 344)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(395, 20)
        Me.Label132.TabIndex = 17
        Me.Label132.Text = "Expense Entry should not be saved/deleted if date entered falls before"
        Me.Label132.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHNCEI2.BackColor = System.Drawing.Color.Transparent
        Me.chkHNCEI2.Location = New System.Drawing.Point(33, 118)
        Me.chkHNCEI2.Name = "chkHNCEI2"
        Me.chkHNCEI2.Size = New System.Drawing.Size(295, 22)
        Me.chkHNCEI2.TabIndex = 6
        Me.chkHNCEI2.Text = "Hide Non-Billable Expense Entries on Invoice"
        Me.chkHNCEI2.UseVisualStyleBackColor = False
        Me.Label119.BackColor = System.Drawing.Color.Transparent
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label119.Location = New System.Drawing.Point(484, 313)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(94, 16)
        Me.Label119.TabIndex = 18
        Me.Label119.Text = "Days"
        Me.Label119.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtTEDateLimitFro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEDateLimitFro.Location = New System.Drawing.Point(428, 309)
        Me.txtTEDateLimitFro.Name = "txtTEDateLimitFro"
        Me.txtTEDateLimitFro.Size = New System.Drawing.Size(51, 20)
        Me.txtTEDateLimitFro.TabIndex = 16
        Me.txtTEDateLimitFro.Text = "365"
        Me.txtTEDateLimitFro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label126.BackColor = System.Drawing.Color.Transparent
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label126.Location = New System.Drawing.Point(30, 306)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(395, 23)
        Me.Label126.TabIndex = 15
        Me.Label126.Text = "Time Entry should not be saved/deleted if date entered falls after"
        Me.Label126.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label125.Location = New System.Drawing.Point(485, 283)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(94, 20)
        Me.Label125.TabIndex = 16
        Me.Label125.Text = "Days"
        Me.Label125.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAllowZeroTE.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowZeroTE.Checked = True
        Me.chkAllowZeroTE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowZeroTE.Location = New System.Drawing.Point(33, 68)
        Me.chkAllowZeroTE.Name = "chkAllowZeroTE"
        Me.chkAllowZeroTE.Size = New System.Drawing.Size(256, 22)
        Me.chkAllowZeroTE.TabIndex = 2
        Me.chkAllowZeroTE.Text = "Allow Zero-Hour Time Entry"
        Me.chkAllowZeroTE.UseVisualStyleBackColor = False
        Me.chkHNCEI.BackColor = System.Drawing.Color.Transparent
        Me.chkHNCEI.Location = New System.Drawing.Point(33, 93)
        Me.chkHNCEI.Name = "chkHNCEI"
        Me.chkHNCEI.Size = New System.Drawing.Size(308, 22)
        Me.chkHNCEI.TabIndex = 4
        Me.chkHNCEI.Text = "Hide Non-Billable Time Entries on Invoice"
        Me.chkHNCEI.UseVisualStyleBackColor = False
        Me.chkAllowNegativeTE.BackColor = System.Drawing.Color.Transparent
        Me.chkAllowNegativeTE.Location = New System.Drawing.Point(33, 43)
        Me.chkAllowNegativeTE.Name = "chkAllowNegativeTE"
        Me.chkAllowNegativeTE.Size = New System.Drawing.Size(216, 22)
        Me.chkAllowNegativeTE.TabIndex = 0
        Me.chkAllowNegativeTE.Text = "Allow Negative Time Entry."
        Me.chkAllowNegativeTE.UseVisualStyleBackColor = False
        Me.chkOTRates.BackColor = System.Drawing.Color.Transparent
        Me.chkOTRates.Location = New System.Drawing.Point(363, 118)
        Me.chkOTRates.Name = "chkOTRates"
        Me.chkOTRates.Size = New System.Drawing.Size(229, 22)
        Me.chkOTRates.TabIndex = 7
        Me.chkOTRates.Text = "Use Overtime Rates for Comp Time"
        Me.chkOTRates.UseVisualStyleBackColor = False
        Me.chkOTRates.Visible = False
        Me.chkIgnoreOT.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreOT.Location = New System.Drawing.Point(33, 168)
        Me.chkIgnoreOT.Name = "chkIgnoreOT"
        Me.chkIgnoreOT.Size = New System.Drawing.Size(464, 22)
        Me.chkIgnoreOT.TabIndex = 8
        Me.chkIgnoreOT.Text = "Ignore Vacation, Sick, Holiday and Comp Time When Calculating Over Time"
        Me.chkIgnoreOT.UseVisualStyleBackColor = False
        Me.chkbho.BackColor = System.Drawing.Color.Transparent
        Me.chkbho.Location = New System.Drawing.Point(485, 208)
        Me.chkbho.Name = "chkbho"
        Me.chkbho.Size = New System.Drawing.Size(157, 18)
        Me.chkbho.TabIndex = 13
        Me.chkbho.Text = "Apply to B-Hours Only"
        Me.chkbho.UseVisualStyleBackColor = False
        Me.cmdSkipTEEval.BackColor = System.Drawing.Color.Transparent
        Me.cmdSkipTEEval.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSkipTEEval.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSkipTEEval.Image = CType(resources.GetObject("cmdSkipTEEval.Image"), System.Drawing.Image)
        Me.cmdSkipTEEval.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSkipTEEval.Location = New System.Drawing.Point(598, 92)
        Me.cmdSkipTEEval.Name = "cmdSkipTEEval"
        Me.cmdSkipTEEval.Size = New System.Drawing.Size(36, 24)
        Me.cmdSkipTEEval.TabIndex = 5
        Me.cmdSkipTEEval.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdSkipTEEval, "Click to apply setting to existing data")
        Me.cmdSkipTEEval.UseVisualStyleBackColor = False
        Me.cmdAAEL.BackColor = System.Drawing.Color.Transparent
        Me.cmdAAEL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAAEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAAEL.Image = CType(resources.GetObject("cmdAAEL.Image"), System.Drawing.Image)
        Me.cmdAAEL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAAEL.Location = New System.Drawing.Point(598, 67)
        Me.cmdAAEL.Name = "cmdAAEL"
        Me.cmdAAEL.Size = New System.Drawing.Size(36, 24)
        Me.cmdAAEL.TabIndex = 3
        Me.cmdAAEL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdAAEL, "Click to apply setting to existing data")
        Me.cmdAAEL.UseVisualStyleBackColor = False
        Me.cmdAATE.BackColor = System.Drawing.Color.Transparent
        Me.cmdAATE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAATE.Image = CType(resources.GetObject("cmdAATE.Image"), System.Drawing.Image)
        Me.cmdAATE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAATE.Location = New System.Drawing.Point(598, 42)
        Me.cmdAATE.Name = "cmdAATE"
        Me.cmdAATE.Size = New System.Drawing.Size(36, 24)
        Me.cmdAATE.TabIndex = 1
        Me.cmdAATE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipSYS.SetToolTip(Me.cmdAATE, "Click to apply setting to existing data")
        Me.cmdAATE.UseVisualStyleBackColor = False
        Me.txtTEDateLimit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTEDateLimit.Location = New System.Drawing.Point(428, 283)
        Me.txtTEDateLimit.Name = "txtTEDateLimit"
        Me.txtTEDateLimit.Size = New System.Drawing.Size(51, 20)
        Me.txtTEDateLimit.TabIndex = 14
        Me.txtTEDateLimit.Text = "365"
        Me.txtTEDateLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSSTimeIncr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSSTimeIncr.Location = New System.Drawing.Point(428, 243)
        Me.txtSSTimeIncr.Name = "txtSSTimeIncr"
        Me.txtSSTimeIncr.Size = New System.Drawing.Size(51, 20)
        Me.txtSSTimeIncr.TabIndex = 12
        Me.txtSSTimeIncr.Text = "15"
        Me.txtSSTimeIncr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(30, 242)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(395, 23)
        Me.Label48.TabIndex = 11
        Me.Label48.Text = "Smallest Time Increment for Start and Stop Time:"
        Me.txtTETime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTETime.Location = New System.Drawing.Point(428, 206)
        Me.txtTETime.Name = "txtTETime"
        Me.txtTETime.Size = New System.Drawing.Size(51, 20)
        Me.txtTETime.TabIndex = 10
        Me.txtTETime.Text = "0:15"
        Me.txtTETime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.chkAutoPost.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoPost.Location = New System.Drawing.Point(363, 43)
        Me.chkAutoPost.Name = "chkAutoPost"
        Me.chkAutoPost.Size = New System.Drawing.Size(229, 22)
        Me.chkAutoPost.TabIndex = 1
        Me.chkAutoPost.Text = "Approve Time Entries Automatically"
        Me.chkAutoPost.UseVisualStyleBackColor = False
        Me.Label72.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label72.Location = New System.Drawing.Point(192, 26)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(410, 2)
        Me.Label72.TabIndex = 5
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(-10, 15)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(202, 18)
        Me.Label73.TabIndex = 6
        Me.Label73.Text = "Time Entry and Expense Log Settings:"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSkipTeEval.BackColor = System.Drawing.Color.Transparent
        Me.ChkSkipTeEval.Location = New System.Drawing.Point(363, 93)
        Me.ChkSkipTeEval.Name = "ChkSkipTeEval"
        Me.ChkSkipTeEval.Size = New System.Drawing.Size(229, 22)
        Me.ChkSkipTeEval.TabIndex = 5
        Me.ChkSkipTeEval.Text = "Skip Time and Expense Evaluation"
        Me.ChkSkipTeEval.UseVisualStyleBackColor = False
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(30, 203)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(395, 21)
        Me.Label74.TabIndex = 9
        Me.Label74.Text = "Smallest time increment for Time Entry(s) (e.g. 0:15 mins = 0.25):"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAutoPostEL.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoPostEL.Location = New System.Drawing.Point(363, 68)
        Me.chkAutoPostEL.Name = "chkAutoPostEL"
        Me.chkAutoPostEL.Size = New System.Drawing.Size(229, 22)
        Me.chkAutoPostEL.TabIndex = 3
        Me.chkAutoPostEL.Text = "Approve Expenses Automatically"
        Me.chkAutoPostEL.UseVisualStyleBackColor = False
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(30, 283)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(395, 23)
        Me.Label49.TabIndex = 13
        Me.Label49.Text = "Time Entry should not be saved/deleted if date entered falls before"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label128.AutoSize = True
        Me.Label128.BackColor = System.Drawing.Color.Transparent
        Me.Label128.Location = New System.Drawing.Point(434, 190)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(44, 13)
        Me.Label128.TabIndex = 19
        Me.Label128.Text = "HH:MM"
        Me.Label128.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipSYS.SetToolTip(Me.Label128, "Hour : Minute")
        Me.UltraTabPageControl10.Controls.Add(Me.Label44)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACCOMP)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACHOL)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACSICK)
        Me.UltraTabPageControl10.Controls.Add(Me.cmbDefaultACVAC)
        Me.UltraTabPageControl10.Controls.Add(Me.Label124)
        Me.UltraTabPageControl10.Controls.Add(Me.Label123)
        Me.UltraTabPageControl10.Controls.Add(Me.Label122)
        Me.UltraTabPageControl10.Controls.Add(Me.Label121)
        Me.UltraTabPageControl10.Controls.Add(Me.Label120)
        Me.UltraTabPageControl10.Controls.Add(Me.lblCustomizable)
        Me.UltraTabPageControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl10.Name = "UltraTabPageControl10"
        Me.UltraTabPageControl10.Size = New System.Drawing.Size(647, 415)
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(91, 77)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(498, 84)
        Me.Label44.TabIndex = 23
        Me.Label44.Text = resources.GetString("Label44.Text")
        Me.cmbDefaultACCOMP.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACCOMP.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDefaultACCOMP.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDefaultACCOMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACCOMP.Location = New System.Drawing.Point(185, 268)
        Me.cmbDefaultACCOMP.Name = "cmbDefaultACCOMP"
        Me.cmbDefaultACCOMP.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACCOMP.TabIndex = 3
        Me.cmbDefaultACHOL.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACHOL.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDefaultACHOL.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDefaultACHOL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACHOL.Location = New System.Drawing.Point(185, 238)
        Me.cmbDefaultACHOL.Name = "cmbDefaultACHOL"
        Me.cmbDefaultACHOL.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACHOL.TabIndex = 2
        Me.cmbDefaultACSICK.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACSICK.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDefaultACSICK.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDefaultACSICK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACSICK.Location = New System.Drawing.Point(185, 206)
        Me.cmbDefaultACSICK.Name = "cmbDefaultACSICK"
        Me.cmbDefaultACSICK.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACSICK.TabIndex = 1
        Me.cmbDefaultACVAC.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbDefaultACVAC.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbDefaultACVAC.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
        Me.cmbDefaultACVAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDefaultACVAC.Location = New System.Drawing.Point(185, 174)
        Me.cmbDefaultACVAC.Name = "cmbDefaultACVAC"
        Me.cmbDefaultACVAC.Size = New System.Drawing.Size(334, 20)
        Me.cmbDefaultACVAC.TabIndex = 0
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Location = New System.Drawing.Point(91, 268)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(88, 22)
        Me.Label124.TabIndex = 10
        Me.Label124.Text = "Comp Time :"
        Me.Label124.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label123.BackColor = System.Drawing.Color.Transparent
        Me.Label123.Location = New System.Drawing.Point(91, 236)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(88, 22)
        Me.Label123.TabIndex = 9
        Me.Label123.Text = "Holiday Time :"
        Me.Label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Location = New System.Drawing.Point(91, 204)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(88, 22)
        Me.Label122.TabIndex = 8
        Me.Label122.Text = "Sick Time :"
        Me.Label122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Location = New System.Drawing.Point(91, 172)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(88, 22)
        Me.Label121.TabIndex = 7
        Me.Label121.Text = "Vacation Time :"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label120.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label120.Location = New System.Drawing.Point(185, 52)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(450, 2)
        Me.Label120.TabIndex = 6
        Me.lblCustomizable.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomizable.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblCustomizable.Location = New System.Drawing.Point(7, 42)
        Me.lblCustomizable.Name = "lblCustomizable"
        Me.lblCustomizable.Size = New System.Drawing.Size(161, 16)
        Me.lblCustomizable.TabIndex = 0
        Me.lblCustomizable.Text = "Customizable Activity Codes :"
        Me.lblCustomizable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSRetainer)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSRetainer)
        Me.UltraTabPageControl4.Controls.Add(Me.Label118)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIFix)
        Me.UltraTabPageControl4.Controls.Add(Me.Label19)
        Me.UltraTabPageControl4.Controls.Add(Me.Label16)
        Me.UltraTabPageControl4.Controls.Add(Me.Label14)
        Me.UltraTabPageControl4.Controls.Add(Me.Label17)
        Me.UltraTabPageControl4.Controls.Add(Me.Label15)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIHr)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIHr)
        Me.UltraTabPageControl4.Controls.Add(Me.Label18)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.Label20)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.Label21)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIOH)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIOH)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIPr)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIPr)
        Me.UltraTabPageControl4.Controls.Add(Me.Label23)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIRe)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIRe)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIMan)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIMan)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDIJoint)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdJoint)
        Me.UltraTabPageControl4.Controls.Add(Me.Label22)
        Me.UltraTabPageControl4.Controls.Add(Me.Label24)
        Me.UltraTabPageControl4.Controls.Add(Me.Label25)
        Me.UltraTabPageControl4.Controls.Add(Me.Label26)
        Me.UltraTabPageControl4.Controls.Add(Me.Label27)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSHr)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSMan)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSOH)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSHNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSRNTE)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSFix)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSPr)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSPr)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSOH)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSRe)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSRe)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSMrk)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDSHr)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSMan)
        Me.UltraTabPageControl4.Controls.Add(Me.txtDSFix)
        Me.UltraTabPageControl4.Controls.Add(Me.Label28)
        Me.UltraTabPageControl4.Controls.Add(Me.Label29)
        Me.UltraTabPageControl4.Controls.Add(Me.Label30)
        Me.UltraTabPageControl4.Controls.Add(Me.Label31)
        Me.UltraTabPageControl4.Controls.Add(Me.Label32)
        Me.UltraTabPageControl4.Controls.Add(Me.Label33)
        Me.UltraTabPageControl4.Controls.Add(Me.Label34)
        Me.UltraTabPageControl4.Controls.Add(Me.Label35)
        Me.UltraTabPageControl4.Controls.Add(Me.Label36)
        Me.UltraTabPageControl4.Controls.Add(Me.cmdDIFix)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(647, 415)
        Me.txtDSRetainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDSRetainer.Location = New System.Drawing.Point(427, 334)
        Me.txtDSRetainer.Name = "txtDSRetainer"
        Me.txtDSRetainer.Size = New System.Drawing.Size(177, 20)
        Me.txtDSRetainer.TabIndex = 44
        Me.cmdDSRetainer.BackColor = System.Drawing.Color.Transparent
        Me.cmdDSRetainer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDSRetainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDSRetainer.Image = CType(resources.GetObject("cmdDSRetainer.Image"), System.Drawing.Image)
        Me.cmdDSRetainer.Location = New System.Drawing.Point(609, 334)
        Me.cmdDSRetainer.Name = "cmdDSRetainer"
        Me.cmdDSRetainer.Size = New System.Drawing.Size(28, 20)
        Me.cmdDSRetainer.TabIndex = 45
        Me.ToolTipSYS.SetToolTip(Me.cmdDSRetainer, "Browse the Invoice Template List")
        Me.cmdDSRetainer.UseVisualStyleBackColor = False
        Me.Label118.BackColor = System.Drawing.Color.Transparent
        Me.Label118.Location = New System.Drawing.Point(359, 336)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(63, 16)
        Me.Label118.TabIndex = 63
        Me.Label118.Text = "Retainer:"
        Me.Label118.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtDIFix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIFix.Location = New System.Drawing.Point(67, 45)
        Me.txtDIFix.Name = "txtDIFix"
        Me.txtDIFix.Size = New System.Drawing.Size(234, 20)
        Me.txtDIFix.TabIndex = 6
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(3, 47)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 16)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Fixed:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(140, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(190, 2)
        Me.Label16.TabIndex = 60
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label14.Location = New System.Drawing.Point(6, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(138, 18)
        Me.Label14.TabIndex = 38
        Me.Label14.Text = "Default Invoice Templates:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(493, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(140, 2)
        Me.Label17.TabIndex = 58
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label15.Location = New System.Drawing.Point(339, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(156, 18)
        Me.Label15.TabIndex = 59
        Me.Label15.Text = "Default Statement Templates:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIHr.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIHr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIHr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIHr.Image = CType(resources.GetObject("cmdDIHr.Image"), System.Drawing.Image)
        Me.cmdDIHr.Location = New System.Drawing.Point(307, 77)
        Me.cmdDIHr.Name = "cmdDIHr"
        Me.cmdDIHr.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIHr.TabIndex = 9
        Me.ToolTipSYS.SetToolTip(Me.cmdDIHr, "Browse the Invoice Template List")
        Me.cmdDIHr.UseVisualStyleBackColor = False
        Me.txtDIHr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIHr.Location = New System.Drawing.Point(67, 77)
        Me.txtDIHr.Name = "txtDIHr"
        Me.txtDIHr.Size = New System.Drawing.Size(234, 20)
        Me.txtDIHr.TabIndex = 8
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(3, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 16)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Hourly:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtDIHNTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIHNTE.Location = New System.Drawing.Point(67, 109)
        Me.txtDIHNTE.Name = "txtDIHNTE"
        Me.txtDIHNTE.Size = New System.Drawing.Size(234, 20)
        Me.txtDIHNTE.TabIndex = 10
        Me.cmdDIHNTE.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIHNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIHNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIHNTE.Image = CType(resources.GetObject("cmdDIHNTE.Image"), System.Drawing.Image)
        Me.cmdDIHNTE.Location = New System.Drawing.Point(307, 109)
        Me.cmdDIHNTE.Name = "cmdDIHNTE"
        Me.cmdDIHNTE.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIHNTE.TabIndex = 11
        Me.ToolTipSYS.SetToolTip(Me.cmdDIHNTE, "Browse the Invoice Template List")
        Me.cmdDIHNTE.UseVisualStyleBackColor = False
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(3, 111)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 16)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "HNTE:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIMrk.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIMrk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIMrk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIMrk.Image = CType(resources.GetObject("cmdDIMrk.Image"), System.Drawing.Image)
        Me.cmdDIMrk.Location = New System.Drawing.Point(307, 141)
        Me.cmdDIMrk.Name = "cmdDIMrk"
        Me.cmdDIMrk.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIMrk.TabIndex = 13
        Me.ToolTipSYS.SetToolTip(Me.cmdDIMrk, "Browse the Invoice Template List")
        Me.cmdDIMrk.UseVisualStyleBackColor = False
        Me.txtDIMrk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIMrk.Location = New System.Drawing.Point(67, 141)
        Me.txtDIMrk.Name = "txtDIMrk"
        Me.txtDIMrk.Size = New System.Drawing.Size(234, 20)
        Me.txtDIMrk.TabIndex = 12
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(3, 143)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 16)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "Marketing:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIOH.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIOH.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIOH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIOH.Image = CType(resources.GetObject("cmdDIOH.Image"), System.Drawing.Image)
        Me.cmdDIOH.Location = New System.Drawing.Point(307, 173)
        Me.cmdDIOH.Name = "cmdDIOH"
        Me.cmdDIOH.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIOH.TabIndex = 15
        Me.ToolTipSYS.SetToolTip(Me.cmdDIOH, "Browse the Invoice Template List")
        Me.cmdDIOH.UseVisualStyleBackColor = False
        Me.txtDIOH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIOH.Location = New System.Drawing.Point(67, 173)
        Me.txtDIOH.Name = "txtDIOH"
        Me.txtDIOH.Size = New System.Drawing.Size(234, 20)
        Me.txtDIOH.TabIndex = 14
        Me.txtDIPr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIPr.Location = New System.Drawing.Point(67, 205)
        Me.txtDIPr.Name = "txtDIPr"
        Me.txtDIPr.Size = New System.Drawing.Size(234, 20)
        Me.txtDIPr.TabIndex = 16
        Me.cmdDIPr.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIPr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIPr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIPr.Image = CType(resources.GetObject("cmdDIPr.Image"), System.Drawing.Image)
        Me.cmdDIPr.Location = New System.Drawing.Point(307, 205)
        Me.cmdDIPr.Name = "cmdDIPr"
        Me.cmdDIPr.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIPr.TabIndex = 17
        Me.ToolTipSYS.SetToolTip(Me.cmdDIPr, "Browse the Invoice Template List")
        Me.cmdDIPr.UseVisualStyleBackColor = False
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(3, 207)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(65, 16)
        Me.Label23.TabIndex = 44
        Me.Label23.Text = "Percent:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDIRe.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIRe.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIRe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIRe.Image = CType(resources.GetObject("cmdDIRe.Image"), System.Drawing.Image)
        Me.cmdDIRe.Location = New System.Drawing.Point(307, 237)
        Me.cmdDIRe.Name = "cmdDIRe"
        Me.cmdDIRe.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIRe.TabIndex = 19
        Me.ToolTipSYS.SetToolTip(Me.cmdDIRe, "Browse the Invoice Template List")
        Me.cmdDIRe.UseVisualStyleBackColor = False
        Me.txtDIRe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIRe.Location = New System.Drawing.Point(67, 237)
        Me.txtDIRe.Name = "txtDIRe"
        Me.txtDIRe.Size = New System.Drawing.Size(234, 20)
        Me.txtDIRe.TabIndex = 18
        Me.cmdDIRNTE.BackColor = System.Drawing.Color.Transparent
        Me.cmdDIRNTE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDIRNTE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDIRNTE.Image = CType(resources.GetObject("cmdDIRNTE.Image"), System.Drawing.Image)
        Me.cmdDIRNTE.Location = New System.Drawing.Point(307, 269)
        Me.cmdDIRNTE.Name = "cmdDIRNTE"
        Me.cmdDIRNTE.Size = New System.Drawing.Size(28, 20)
        Me.cmdDIRNTE.TabIndex = 21
        Me.ToolTipSYS.SetToolTip(Me.cmdDIRNTE, "Browse the Invoice Template List")
        Me.cmdDIRNTE.UseVisualStyleBackColor = False
        Me.txtDIRNTE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDIRNTE.Location = New System.Drawing.Point(67, 269)
        Me.txtDIRNTE.Name = "txtDIRNTE"
    End Sub

#End Region

End Class
