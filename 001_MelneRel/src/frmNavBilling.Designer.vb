<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavBilling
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
        Dim Effect1 As Infragistics.UltraChart.Resources.Appearance.GradientEffect
Dim PaintElement1 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
Effect1 = New Infragistics.UltraChart.Resources.Appearance.GradientEffect
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNavBilling))
Me.pnlBilling1a = New System.Windows.Forms.Panel
Me.lblBudget = New System.Windows.Forms.Label
Me.lblEstimate = New System.Windows.Forms.Label
Me.lblTimeExp = New System.Windows.Forms.Label
Me.ImgBudget = New System.Windows.Forms.Panel
Me.ImgEstimate = New System.Windows.Forms.Panel
Me.ImgTimeExp = New System.Windows.Forms.Panel
Me.pnlBilling1b = New System.Windows.Forms.Panel
Me.lblReviewInv = New System.Windows.Forms.Label
Me.ImgReviewInv = New System.Windows.Forms.Panel
Me.lblReports = New System.Windows.Forms.Label
Me.ImgReports = New System.Windows.Forms.Panel
Me.lblManualInv = New System.Windows.Forms.Label
Me.ImgManualInv = New System.Windows.Forms.Panel
Me.lblProcessInv = New System.Windows.Forms.Label
Me.ImgProcessInv = New System.Windows.Forms.Panel
Me.pnlBilling1c = New System.Windows.Forms.Panel
Me.lblMessages = New System.Windows.Forms.Label
Me.lblRetainer = New System.Windows.Forms.Label
Me.lblCredit = New System.Windows.Forms.Label
Me.lblPayment = New System.Windows.Forms.Label
Me.ImgMessages = New System.Windows.Forms.Panel
Me.ImgRetainer = New System.Windows.Forms.Panel
Me.ImgInvWiz = New System.Windows.Forms.Panel
Me.ImgPayment = New System.Windows.Forms.Panel
Me.pnlReports = New System.Windows.Forms.Panel
Me.lnkRpt5 = New System.Windows.Forms.LinkLabel
Me.lnkRpt1 = New System.Windows.Forms.LinkLabel
Me.lnkRpt6 = New System.Windows.Forms.LinkLabel
Me.lnkRpt4 = New System.Windows.Forms.LinkLabel
Me.lnkRpt3 = New System.Windows.Forms.LinkLabel
Me.lnkRpt2 = New System.Windows.Forms.LinkLabel
Me.lnkRpt7 = New System.Windows.Forms.LinkLabel
Me.pnlChart = New System.Windows.Forms.Panel
Me.Label13 = New System.Windows.Forms.Label
Me.cmbReportName = New Infragistics.Win.UltraWinGrid.UltraCombo
Me.cmbYear = New Infragistics.Win.UltraWinGrid.UltraCombo
Me.Chart1 = New Infragistics.Win.UltraWinChart.UltraChart
Me.lblEmptyChart = New System.Windows.Forms.Label
Me.pnlLinks = New System.Windows.Forms.Panel
Me.lnk7 = New System.Windows.Forms.LinkLabel
Me.lnk6 = New System.Windows.Forms.LinkLabel
Me.lnk5 = New System.Windows.Forms.LinkLabel
Me.lnk4 = New System.Windows.Forms.LinkLabel
Me.lnk3 = New System.Windows.Forms.LinkLabel
Me.lnk2 = New System.Windows.Forms.LinkLabel
Me.lnk1 = New System.Windows.Forms.LinkLabel
Me.pnlBilling = New System.Windows.Forms.Panel
Me.lblClose = New System.Windows.Forms.Label
Me.lblSendtoBack = New System.Windows.Forms.Label
Me.chkDefault = New System.Windows.Forms.CheckBox
Me.pnlBilling1a.SuspendLayout()
Me.pnlBilling1b.SuspendLayout()
Me.pnlBilling1c.SuspendLayout()
Me.pnlReports.SuspendLayout()
Me.pnlChart.SuspendLayout()
CType(Me.cmbReportName, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.cmbYear, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.pnlLinks.SuspendLayout()
Me.pnlBilling.SuspendLayout()
Me.SuspendLayout()
'
'pnlBilling1a
'
Me.pnlBilling1a.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlBilling1a.Controls.Add(Me.lblBudget)
Me.pnlBilling1a.Controls.Add(Me.lblEstimate)
Me.pnlBilling1a.Controls.Add(Me.lblTimeExp)
Me.pnlBilling1a.Controls.Add(Me.ImgBudget)
Me.pnlBilling1a.Controls.Add(Me.ImgEstimate)
Me.pnlBilling1a.Controls.Add(Me.ImgTimeExp)
Me.pnlBilling1a.Location = New System.Drawing.Point(14, 40)
Me.pnlBilling1a.Name = "pnlBilling1a"
Me.pnlBilling1a.Size = New System.Drawing.Size(206, 266)
Me.pnlBilling1a.TabIndex = 0
'
'lblBudget
'
Me.lblBudget.BackColor = System.Drawing.Color.Transparent
Me.lblBudget.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblBudget.ForeColor = System.Drawing.Color.DimGray
Me.lblBudget.Location = New System.Drawing.Point(100, 240)
Me.lblBudget.Name = "lblBudget"
Me.lblBudget.Size = New System.Drawing.Size(86, 12)
Me.lblBudget.TabIndex = 23
Me.lblBudget.Text = "Budget"
Me.lblBudget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblEstimate
'
Me.lblEstimate.BackColor = System.Drawing.Color.Transparent
Me.lblEstimate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblEstimate.ForeColor = System.Drawing.Color.DimGray
Me.lblEstimate.Location = New System.Drawing.Point(108, 76)
Me.lblEstimate.Name = "lblEstimate"
Me.lblEstimate.Size = New System.Drawing.Size(78, 16)
Me.lblEstimate.TabIndex = 21
Me.lblEstimate.Text = "Estimate"
Me.lblEstimate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblTimeExp
'
Me.lblTimeExp.BackColor = System.Drawing.Color.Transparent
Me.lblTimeExp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblTimeExp.ForeColor = System.Drawing.Color.DimGray
Me.lblTimeExp.Location = New System.Drawing.Point(8, 160)
Me.lblTimeExp.Name = "lblTimeExp"
Me.lblTimeExp.Size = New System.Drawing.Size(78, 28)
Me.lblTimeExp.TabIndex = 19
Me.lblTimeExp.Text = "Time && Expense"
Me.lblTimeExp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'ImgBudget
'
Me.ImgBudget.BackColor = System.Drawing.Color.Transparent
Me.ImgBudget.Location = New System.Drawing.Point(108, 166)
Me.ImgBudget.Name = "ImgBudget"
Me.ImgBudget.Size = New System.Drawing.Size(78, 75)
Me.ImgBudget.TabIndex = 22
Me.ImgBudget.Tag = "0"
'
'ImgEstimate
'
Me.ImgEstimate.BackColor = System.Drawing.Color.Transparent
Me.ImgEstimate.Location = New System.Drawing.Point(110, 6)
Me.ImgEstimate.Name = "ImgEstimate"
Me.ImgEstimate.Size = New System.Drawing.Size(78, 75)
Me.ImgEstimate.TabIndex = 20
Me.ImgEstimate.Tag = "0"
'
'ImgTimeExp
'
Me.ImgTimeExp.BackColor = System.Drawing.Color.Transparent
Me.ImgTimeExp.Location = New System.Drawing.Point(12, 86)
Me.ImgTimeExp.Name = "ImgTimeExp"
Me.ImgTimeExp.Size = New System.Drawing.Size(75, 75)
Me.ImgTimeExp.TabIndex = 18
Me.ImgTimeExp.Tag = "0"
'
'pnlBilling1b
'
Me.pnlBilling1b.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlBilling1b.Controls.Add(Me.lblReviewInv)
Me.pnlBilling1b.Controls.Add(Me.ImgReviewInv)
Me.pnlBilling1b.Controls.Add(Me.lblReports)
Me.pnlBilling1b.Controls.Add(Me.ImgReports)
Me.pnlBilling1b.Controls.Add(Me.lblManualInv)
Me.pnlBilling1b.Controls.Add(Me.ImgManualInv)
Me.pnlBilling1b.Controls.Add(Me.lblProcessInv)
Me.pnlBilling1b.Controls.Add(Me.ImgProcessInv)
Me.pnlBilling1b.Location = New System.Drawing.Point(296, 40)
Me.pnlBilling1b.Name = "pnlBilling1b"
Me.pnlBilling1b.Size = New System.Drawing.Size(292, 266)
Me.pnlBilling1b.TabIndex = 1
'
'lblReviewInv
'
Me.lblReviewInv.BackColor = System.Drawing.Color.Transparent
Me.lblReviewInv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblReviewInv.ForeColor = System.Drawing.Color.DimGray
Me.lblReviewInv.Location = New System.Drawing.Point(191, 159)
Me.lblReviewInv.Name = "lblReviewInv"
Me.lblReviewInv.Size = New System.Drawing.Size(92, 16)
Me.lblReviewInv.TabIndex = 31
Me.lblReviewInv.Text = "Review Invoices"
Me.lblReviewInv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'ImgReviewInv
'
Me.ImgReviewInv.BackColor = System.Drawing.Color.Transparent
Me.ImgReviewInv.Location = New System.Drawing.Point(200, 86)
Me.ImgReviewInv.Name = "ImgReviewInv"
Me.ImgReviewInv.Size = New System.Drawing.Size(75, 75)
Me.ImgReviewInv.TabIndex = 30
Me.ImgReviewInv.Tag = "0"
'
'lblReports
'
Me.lblReports.BackColor = System.Drawing.Color.Transparent
Me.lblReports.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblReports.ForeColor = System.Drawing.Color.DimGray
Me.lblReports.Location = New System.Drawing.Point(100, 240)
Me.lblReports.Name = "lblReports"
Me.lblReports.Size = New System.Drawing.Size(78, 12)
Me.lblReports.TabIndex = 29
Me.lblReports.Text = "Reports"
Me.lblReports.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'ImgReports
'
Me.ImgReports.BackColor = System.Drawing.Color.Transparent
Me.ImgReports.Location = New System.Drawing.Point(100, 166)
Me.ImgReports.Name = "ImgReports"
Me.ImgReports.Size = New System.Drawing.Size(75, 75)
Me.ImgReports.TabIndex = 28
Me.ImgReports.Tag = "0"
'
'lblManualInv
'
Me.lblManualInv.BackColor = System.Drawing.Color.Transparent
Me.lblManualInv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblManualInv.ForeColor = System.Drawing.Color.DimGray
Me.lblManualInv.Location = New System.Drawing.Point(92, 76)
Me.lblManualInv.Name = "lblManualInv"
Me.lblManualInv.Size = New System.Drawing.Size(98, 18)
Me.lblManualInv.TabIndex = 27
Me.lblManualInv.Text = "Manual Invoice"
Me.lblManualInv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'ImgManualInv
'
Me.ImgManualInv.BackColor = System.Drawing.Color.Transparent
Me.ImgManualInv.Location = New System.Drawing.Point(100, 6)
Me.ImgManualInv.Name = "ImgManualInv"
Me.ImgManualInv.Size = New System.Drawing.Size(75, 75)
Me.ImgManualInv.TabIndex = 26
Me.ImgManualInv.Tag = "0"
'
'lblProcessInv
'
Me.lblProcessInv.BackColor = System.Drawing.Color.Transparent
Me.lblProcessInv.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblProcessInv.ForeColor = System.Drawing.Color.DimGray
Me.lblProcessInv.Location = New System.Drawing.Point(8, 159)
Me.lblProcessInv.Name = "lblProcessInv"
Me.lblProcessInv.Size = New System.Drawing.Size(90, 16)
Me.lblProcessInv.TabIndex = 25
Me.lblProcessInv.Text = "Billing Review"
Me.lblProcessInv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'ImgProcessInv
'
Me.ImgProcessInv.BackColor = System.Drawing.Color.Transparent
Me.ImgProcessInv.Location = New System.Drawing.Point(8, 86)
Me.ImgProcessInv.Name = "ImgProcessInv"
Me.ImgProcessInv.Size = New System.Drawing.Size(75, 75)
Me.ImgProcessInv.TabIndex = 24
Me.ImgProcessInv.Tag = "0"
'
'pnlBilling1c
'
Me.pnlBilling1c.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlBilling1c.Controls.Add(Me.lblMessages)
Me.pnlBilling1c.Controls.Add(Me.lblRetainer)
Me.pnlBilling1c.Controls.Add(Me.lblCredit)
Me.pnlBilling1c.Controls.Add(Me.lblPayment)
Me.pnlBilling1c.Controls.Add(Me.ImgMessages)
Me.pnlBilling1c.Controls.Add(Me.ImgRetainer)
Me.pnlBilling1c.Controls.Add(Me.ImgInvWiz)
Me.pnlBilling1c.Controls.Add(Me.ImgPayment)
Me.pnlBilling1c.Location = New System.Drawing.Point(648, 40)
Me.pnlBilling1c.Name = "pnlBilling1c"
Me.pnlBilling1c.Size = New System.Drawing.Size(224, 266)
Me.pnlBilling1c.TabIndex = 2
'
'lblMessages
'
Me.lblMessages.BackColor = System.Drawing.Color.Transparent
Me.lblMessages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblMessages.ForeColor = System.Drawing.Color.DimGray
Me.lblMessages.Location = New System.Drawing.Point(129, 228)
Me.lblMessages.Name = "lblMessages"
Me.lblMessages.Size = New System.Drawing.Size(78, 12)
Me.lblMessages.TabIndex = 33
Me.lblMessages.Text = "Messages"
Me.lblMessages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblRetainer
'
Me.lblRetainer.BackColor = System.Drawing.Color.Transparent
Me.lblRetainer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblRetainer.ForeColor = System.Drawing.Color.DimGray
Me.lblRetainer.Location = New System.Drawing.Point(22, 228)
Me.lblRetainer.Name = "lblRetainer"
Me.lblRetainer.Size = New System.Drawing.Size(78, 12)
Me.lblRetainer.TabIndex = 31
Me.lblRetainer.Text = "Retainers"
Me.lblRetainer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblCredit
'
Me.lblCredit.BackColor = System.Drawing.Color.Transparent
Me.lblCredit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblCredit.ForeColor = System.Drawing.Color.DimGray
Me.lblCredit.Location = New System.Drawing.Point(123, 98)
Me.lblCredit.Name = "lblCredit"
Me.lblCredit.Size = New System.Drawing.Size(86, 18)
Me.lblCredit.TabIndex = 29
Me.lblCredit.Text = "Invoice Wizard"
Me.lblCredit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'lblPayment
'
Me.lblPayment.BackColor = System.Drawing.Color.Transparent
Me.lblPayment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblPayment.ForeColor = System.Drawing.Color.DimGray
Me.lblPayment.Location = New System.Drawing.Point(20, 98)
Me.lblPayment.Name = "lblPayment"
Me.lblPayment.Size = New System.Drawing.Size(78, 18)
Me.lblPayment.TabIndex = 27
Me.lblPayment.Text = "Payments"
Me.lblPayment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
'
'ImgMessages
'
Me.ImgMessages.BackColor = System.Drawing.Color.Transparent
Me.ImgMessages.Location = New System.Drawing.Point(133, 152)
Me.ImgMessages.Name = "ImgMessages"
Me.ImgMessages.Size = New System.Drawing.Size(75, 75)
Me.ImgMessages.TabIndex = 32
Me.ImgMessages.Tag = "0"
'
'ImgRetainer
'
Me.ImgRetainer.BackColor = System.Drawing.Color.Transparent
Me.ImgRetainer.Location = New System.Drawing.Point(24, 152)
Me.ImgRetainer.Name = "ImgRetainer"
Me.ImgRetainer.Size = New System.Drawing.Size(75, 75)
Me.ImgRetainer.TabIndex = 30
Me.ImgRetainer.Tag = "0"
'
'ImgInvWiz
'
Me.ImgInvWiz.BackColor = System.Drawing.Color.Transparent
Me.ImgInvWiz.Location = New System.Drawing.Point(127, 24)
Me.ImgInvWiz.Name = "ImgInvWiz"
Me.ImgInvWiz.Size = New System.Drawing.Size(75, 75)
Me.ImgInvWiz.TabIndex = 28
Me.ImgInvWiz.Tag = "0"
'
'ImgPayment
'
Me.ImgPayment.BackColor = System.Drawing.Color.Transparent
Me.ImgPayment.Location = New System.Drawing.Point(20, 24)
Me.ImgPayment.Name = "ImgPayment"
Me.ImgPayment.Size = New System.Drawing.Size(75, 75)
Me.ImgPayment.TabIndex = 26
Me.ImgPayment.Tag = "0"
'
'pnlReports
'
Me.pnlReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlReports.Controls.Add(Me.lnkRpt5)
Me.pnlReports.Controls.Add(Me.lnkRpt1)
Me.pnlReports.Controls.Add(Me.lnkRpt6)
Me.pnlReports.Controls.Add(Me.lnkRpt4)
Me.pnlReports.Controls.Add(Me.lnkRpt3)
Me.pnlReports.Controls.Add(Me.lnkRpt2)
Me.pnlReports.Controls.Add(Me.lnkRpt7)
Me.pnlReports.Location = New System.Drawing.Point(-2, 314)
Me.pnlReports.Name = "pnlReports"
Me.pnlReports.Size = New System.Drawing.Size(262, 302)
Me.pnlReports.TabIndex = 3
'
'lnkRpt5
'
Me.lnkRpt5.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt5.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt5.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt5.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt5.Location = New System.Drawing.Point(24, 194)
Me.lnkRpt5.Name = "lnkRpt5"
Me.lnkRpt5.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt5.TabIndex = 41
Me.lnkRpt5.TabStop = True
Me.lnkRpt5.Tag = "Billing\Work In Hand(dd).rpt"
Me.lnkRpt5.Text = "Work-in-hand Report"
Me.lnkRpt5.UseCompatibleTextRendering = True
'
'lnkRpt1
'
Me.lnkRpt1.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt1.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt1.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt1.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt1.Location = New System.Drawing.Point(24, 42)
Me.lnkRpt1.Name = "lnkRpt1"
Me.lnkRpt1.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt1.TabIndex = 40
Me.lnkRpt1.TabStop = True
Me.lnkRpt1.Tag = "Billing\Work In Progress(dd).rpt"
Me.lnkRpt1.Text = "Work-in-Progress Report"
Me.lnkRpt1.UseCompatibleTextRendering = True
'
'lnkRpt6
'
Me.lnkRpt6.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt6.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt6.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt6.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt6.Location = New System.Drawing.Point(24, 232)
Me.lnkRpt6.Name = "lnkRpt6"
Me.lnkRpt6.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt6.TabIndex = 39
Me.lnkRpt6.TabStop = True
Me.lnkRpt6.Tag = "Project\Project Time Records by Activity Code.rpt"
Me.lnkRpt6.Text = "Project Time Records by Activity Code"
Me.lnkRpt6.UseCompatibleTextRendering = True
'
'lnkRpt4
'
Me.lnkRpt4.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt4.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt4.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt4.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt4.Location = New System.Drawing.Point(24, 156)
Me.lnkRpt4.Name = "lnkRpt4"
Me.lnkRpt4.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt4.TabIndex = 37
Me.lnkRpt4.TabStop = True
Me.lnkRpt4.Tag = "Billing\Taxes.rpt"
Me.lnkRpt4.Text = "Taxes by Client State"
Me.lnkRpt4.UseCompatibleTextRendering = True
'
'lnkRpt3
'
Me.lnkRpt3.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt3.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt3.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt3.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt3.Location = New System.Drawing.Point(24, 118)
Me.lnkRpt3.Name = "lnkRpt3"
Me.lnkRpt3.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt3.TabIndex = 36
Me.lnkRpt3.TabStop = True
Me.lnkRpt3.Tag = "Client\Client Retainer Summary.rpt"
Me.lnkRpt3.Text = "Client Retainer Summary"
Me.lnkRpt3.UseCompatibleTextRendering = True
'
'lnkRpt2
'
Me.lnkRpt2.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt2.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt2.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt2.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt2.Location = New System.Drawing.Point(24, 80)
Me.lnkRpt2.Name = "lnkRpt2"
Me.lnkRpt2.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt2.TabIndex = 35
Me.lnkRpt2.TabStop = True
Me.lnkRpt2.Tag = "Billing\Account Transaction.rpt"
Me.lnkRpt2.Text = "Account Transaction Report"
Me.lnkRpt2.UseCompatibleTextRendering = True
'
'lnkRpt7
'
Me.lnkRpt7.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnkRpt7.BackColor = System.Drawing.Color.Transparent
Me.lnkRpt7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnkRpt7.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnkRpt7.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnkRpt7.Location = New System.Drawing.Point(24, 270)
Me.lnkRpt7.Name = "lnkRpt7"
Me.lnkRpt7.Size = New System.Drawing.Size(212, 16)
Me.lnkRpt7.TabIndex = 39
Me.lnkRpt7.TabStop = True
Me.lnkRpt7.Tag = "Billing\Bill By Activity.rpt"
Me.lnkRpt7.Text = "Bill By Activity"
Me.lnkRpt7.UseCompatibleTextRendering = True
'
'pnlChart
'
Me.pnlChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlChart.Controls.Add(Me.Label13)
Me.pnlChart.Controls.Add(Me.cmbReportName)
Me.pnlChart.Controls.Add(Me.cmbYear)
Me.pnlChart.Controls.Add(Me.Chart1)
Me.pnlChart.Controls.Add(Me.lblEmptyChart)
Me.pnlChart.Location = New System.Drawing.Point(262, 314)
Me.pnlChart.Name = "pnlChart"
Me.pnlChart.Size = New System.Drawing.Size(374, 302)
Me.pnlChart.TabIndex = 4
'
'Label13
'
Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
Me.Label13.Location = New System.Drawing.Point(214, 32)
Me.Label13.Name = "Label13"
Me.Label13.Size = New System.Drawing.Size(48, 16)
Me.Label13.TabIndex = 39
Me.Label13.Text = "for Year"
'
'cmbReportName
'
Me.cmbReportName.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
Me.cmbReportName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
Me.cmbReportName.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
Me.cmbReportName.DropDownWidth = 184
Me.cmbReportName.LimitToList = True
Me.cmbReportName.Location = New System.Drawing.Point(52, 30)
Me.cmbReportName.Name = "cmbReportName"
Me.cmbReportName.Size = New System.Drawing.Size(156, 20)
Me.cmbReportName.TabIndex = 38
'
'cmbYear
'
Me.cmbYear.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
Me.cmbYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
Me.cmbYear.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
Me.cmbYear.LimitToList = True
Me.cmbYear.Location = New System.Drawing.Point(268, 30)
Me.cmbYear.Name = "cmbYear"
Me.cmbYear.Size = New System.Drawing.Size(80, 20)
Me.cmbYear.TabIndex = 37
'
'Chart1
'
Me.Chart1.Axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
PaintElement1.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
PaintElement1.Fill = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
Me.Chart1.Axis.PE = PaintElement1
Me.Chart1.Axis.X.Extent = 25
Me.Chart1.Axis.X.Labels.Flip = True
Me.Chart1.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
Me.Chart1.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Custom
Me.Chart1.Axis.X.Labels.OrientationAngle = 225
Me.Chart1.Axis.X.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.X.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.X.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.X.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.X.MajorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.X.MajorGridLines.Color = System.Drawing.Color.Gainsboro
Me.Chart1.Axis.X.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.X.MajorGridLines.Visible = True
Me.Chart1.Axis.X.MinorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.X.MinorGridLines.Color = System.Drawing.Color.LightGray
Me.Chart1.Axis.X.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.X.MinorGridLines.Visible = False
Me.Chart1.Axis.X.Visible = True
Me.Chart1.Axis.X2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
Me.Chart1.Axis.X2.Labels.ItemFormatString = "<ITEM_LABEL>"
Me.Chart1.Axis.X2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
Me.Chart1.Axis.X2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.X2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.X2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.X2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.X2.MajorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.X2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
Me.Chart1.Axis.X2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.X2.MajorGridLines.Visible = True
Me.Chart1.Axis.X2.MinorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.X2.MinorGridLines.Color = System.Drawing.Color.LightGray
Me.Chart1.Axis.X2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.X2.MinorGridLines.Visible = False
Me.Chart1.Axis.X2.Visible = False
Me.Chart1.Axis.Y.Extent = 55
Me.Chart1.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
Me.Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
Me.Chart1.Axis.Y.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.Y.Labels.SeriesLabels.FormatString = ""
Me.Chart1.Axis.Y.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Y.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
Me.Chart1.Axis.Y.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Y.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Y.MajorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Y.MajorGridLines.Color = System.Drawing.Color.Gainsboro
Me.Chart1.Axis.Y.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Y.MajorGridLines.Visible = True
Me.Chart1.Axis.Y.MinorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Y.MinorGridLines.Color = System.Drawing.Color.LightGray
Me.Chart1.Axis.Y.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Y.MinorGridLines.Visible = False
Me.Chart1.Axis.Y.Visible = True
Me.Chart1.Axis.Y2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.Y2.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
Me.Chart1.Axis.Y2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.Y2.Labels.SeriesLabels.FormatString = ""
Me.Chart1.Axis.Y2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.Y2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
Me.Chart1.Axis.Y2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Y2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Y2.MajorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Y2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
Me.Chart1.Axis.Y2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Y2.MajorGridLines.Visible = True
Me.Chart1.Axis.Y2.MinorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Y2.MinorGridLines.Color = System.Drawing.Color.LightGray
Me.Chart1.Axis.Y2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Y2.MinorGridLines.Visible = False
Me.Chart1.Axis.Y2.Visible = False
Me.Chart1.Axis.Z.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.Z.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
Me.Chart1.Axis.Z.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.Z.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.Z.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.Z.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Z.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Z.MajorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Z.MajorGridLines.Color = System.Drawing.Color.Gainsboro
Me.Chart1.Axis.Z.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Z.MajorGridLines.Visible = True
Me.Chart1.Axis.Z.MinorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Z.MinorGridLines.Color = System.Drawing.Color.LightGray
Me.Chart1.Axis.Z.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Z.MinorGridLines.Visible = False
Me.Chart1.Axis.Z.Visible = False
Me.Chart1.Axis.Z2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.Z2.Labels.ItemFormatString = ""
Me.Chart1.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.Z2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
Me.Chart1.Axis.Z2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
Me.Chart1.Axis.Z2.Labels.SeriesLabels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Z2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
Me.Chart1.Axis.Z2.MajorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Z2.MajorGridLines.Color = System.Drawing.Color.Gainsboro
Me.Chart1.Axis.Z2.MajorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Z2.MajorGridLines.Visible = True
Me.Chart1.Axis.Z2.MinorGridLines.AlphaLevel = CType(255, Byte)
Me.Chart1.Axis.Z2.MinorGridLines.Color = System.Drawing.Color.LightGray
Me.Chart1.Axis.Z2.MinorGridLines.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dot
Me.Chart1.Axis.Z2.MinorGridLines.Visible = False
Me.Chart1.Axis.Z2.Visible = False
Me.Chart1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
Me.Chart1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
Me.Chart1.Border.Color = System.Drawing.Color.Gray
Me.Chart1.Border.CornerRadius = 5
Me.Chart1.ColorModel.AlphaLevel = CType(150, Byte)
Me.Chart1.ColorModel.ColorBegin = System.Drawing.Color.DarkSeaGreen
Me.Chart1.ColorModel.ColorEnd = System.Drawing.Color.SeaGreen
Me.Chart1.ColorModel.ModelStyle = Infragistics.UltraChart.Shared.Styles.ColorModels.CustomLinear
Me.Chart1.Data.EmptyStyle.LineStyle.DrawStyle = Infragistics.UltraChart.Shared.Styles.LineDrawStyle.Dash
Me.Chart1.Effects.Effects.Add(Effect1)
Me.Chart1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Chart1.Location = New System.Drawing.Point(8, 28)
Me.Chart1.Name = "Chart1"
Me.Chart1.Size = New System.Drawing.Size(356, 266)
Me.Chart1.TabIndex = 43
Me.Chart1.TitleBottom.Visible = False
Me.Chart1.TitleTop.Extent = 20
Me.Chart1.TitleTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
Me.Chart1.TitleTop.FontColor = System.Drawing.Color.Empty
Me.Chart1.TitleTop.Margins.Bottom = 0
Me.Chart1.TitleTop.Margins.Left = 0
Me.Chart1.TitleTop.Margins.Right = 0
Me.Chart1.TitleTop.Margins.Top = 0
Me.Chart1.Tooltips.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
'
'lblEmptyChart
'
Me.lblEmptyChart.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEmptyChart.ForeColor = System.Drawing.SystemColors.GrayText
Me.lblEmptyChart.Location = New System.Drawing.Point(67, 140)
Me.lblEmptyChart.Name = "lblEmptyChart"
Me.lblEmptyChart.Size = New System.Drawing.Size(240, 24)
Me.lblEmptyChart.TabIndex = 41
Me.lblEmptyChart.Text = "No Data for the Selected Chart"
Me.lblEmptyChart.Visible = False
'
'pnlLinks
'
Me.pnlLinks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlLinks.Controls.Add(Me.chkDefault)
Me.pnlLinks.Controls.Add(Me.lnk7)
Me.pnlLinks.Controls.Add(Me.lnk6)
Me.pnlLinks.Controls.Add(Me.lnk5)
Me.pnlLinks.Controls.Add(Me.lnk4)
Me.pnlLinks.Controls.Add(Me.lnk3)
Me.pnlLinks.Controls.Add(Me.lnk2)
Me.pnlLinks.Controls.Add(Me.lnk1)
Me.pnlLinks.Location = New System.Drawing.Point(634, 314)
Me.pnlLinks.Name = "pnlLinks"
Me.pnlLinks.Size = New System.Drawing.Size(256, 302)
Me.pnlLinks.TabIndex = 5
'
'lnk7
'
Me.lnk7.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk7.BackColor = System.Drawing.Color.Transparent
Me.lnk7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lnk7.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk7.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk7.Location = New System.Drawing.Point(33, 270)
Me.lnk7.Name = "lnk7"
Me.lnk7.Size = New System.Drawing.Size(160, 16)
Me.lnk7.TabIndex = 29
Me.lnk7.TabStop = True
Me.lnk7.Tag = "http://www.company.example"
Me.lnk7.Text = "Client Currency Manager"
Me.lnk7.UseCompatibleTextRendering = True
'
'lnk6
'
Me.lnk6.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk6.BackColor = System.Drawing.Color.Transparent
Me.lnk6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk6.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk6.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk6.Location = New System.Drawing.Point(33, 232)
Me.lnk6.Name = "lnk6"
Me.lnk6.Size = New System.Drawing.Size(160, 16)
Me.lnk6.TabIndex = 27
Me.lnk6.TabStop = True
Me.lnk6.Tag = "http://www.company.example"
Me.lnk6.Text = "Employee Group"
Me.lnk6.UseCompatibleTextRendering = True
'
'lnk5
'
Me.lnk5.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk5.BackColor = System.Drawing.Color.Transparent
Me.lnk5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk5.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk5.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk5.Location = New System.Drawing.Point(33, 194)
Me.lnk5.Name = "lnk5"
Me.lnk5.Size = New System.Drawing.Size(160, 16)
Me.lnk5.TabIndex = 26
Me.lnk5.TabStop = True
Me.lnk5.Tag = "http://www.company.example"
Me.lnk5.Text = "Activity Group"
Me.lnk5.UseCompatibleTextRendering = True
'
'lnk4
'
Me.lnk4.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk4.BackColor = System.Drawing.Color.Transparent
Me.lnk4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk4.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk4.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk4.Location = New System.Drawing.Point(33, 156)
Me.lnk4.Name = "lnk4"
Me.lnk4.Size = New System.Drawing.Size(160, 16)
Me.lnk4.TabIndex = 25
Me.lnk4.TabStop = True
Me.lnk4.Tag = "http://www.company.example"
Me.lnk4.Text = "Expense Codes"
Me.lnk4.UseCompatibleTextRendering = True
'
'lnk3
'
Me.lnk3.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk3.BackColor = System.Drawing.Color.Transparent
Me.lnk3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk3.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk3.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk3.Location = New System.Drawing.Point(33, 118)
Me.lnk3.Name = "lnk3"
Me.lnk3.Size = New System.Drawing.Size(160, 16)
Me.lnk3.TabIndex = 24
Me.lnk3.TabStop = True
Me.lnk3.Tag = "http://www.company.example"
Me.lnk3.Text = "Activity Codes"
Me.lnk3.UseCompatibleTextRendering = True
'
'lnk2
'
Me.lnk2.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk2.BackColor = System.Drawing.Color.Transparent
Me.lnk2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk2.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk2.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk2.Location = New System.Drawing.Point(33, 80)
Me.lnk2.Name = "lnk2"
Me.lnk2.Size = New System.Drawing.Size(160, 16)
Me.lnk2.TabIndex = 23
Me.lnk2.TabStop = True
Me.lnk2.Tag = "http://www.company.example"
Me.lnk2.Text = "Expense Fee Schedule"
Me.lnk2.UseCompatibleTextRendering = True
'
'lnk1
'
Me.lnk1.ActiveLinkColor = System.Drawing.Color.DimGray
Me.lnk1.BackColor = System.Drawing.Color.Transparent
Me.lnk1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.lnk1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lnk1.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
Me.lnk1.LinkColor = System.Drawing.Color.MidnightBlue
Me.lnk1.Location = New System.Drawing.Point(33, 42)
Me.lnk1.Name = "lnk1"
Me.lnk1.Size = New System.Drawing.Size(160, 16)
Me.lnk1.TabIndex = 22
Me.lnk1.TabStop = True
Me.lnk1.Tag = "http://www.company.example"
Me.lnk1.Text = "Service Fee Schedule"
Me.lnk1.UseCompatibleTextRendering = True
'
'pnlBilling
'
Me.pnlBilling.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
Me.pnlBilling.Controls.Add(Me.lblClose)
Me.pnlBilling.Controls.Add(Me.lblSendtoBack)
Me.pnlBilling.Location = New System.Drawing.Point(-2, -2)
Me.pnlBilling.Name = "pnlBilling"
Me.pnlBilling.Size = New System.Drawing.Size(890, 318)
Me.pnlBilling.TabIndex = 6
'
'lblClose
'
Me.lblClose.BackColor = System.Drawing.Color.Transparent
Me.lblClose.Location = New System.Drawing.Point(852, 10)
Me.lblClose.Name = "lblClose"
Me.lblClose.Size = New System.Drawing.Size(16, 16)
Me.lblClose.TabIndex = 50
'
'lblSendtoBack
'
Me.lblSendtoBack.BackColor = System.Drawing.Color.Transparent
Me.lblSendtoBack.Image = CType(resources.GetObject("lblSendtoBack.Image"), System.Drawing.Image)
Me.lblSendtoBack.Location = New System.Drawing.Point(824, 9)
Me.lblSendtoBack.Name = "lblSendtoBack"
Me.lblSendtoBack.Size = New System.Drawing.Size(16, 16)
Me.lblSendtoBack.TabIndex = 49
'
'chkDefault
'
Me.chkDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.chkDefault.BackColor = System.Drawing.Color.Transparent
Me.chkDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkDefault.ForeColor = System.Drawing.Color.SteelBlue
Me.chkDefault.Location = New System.Drawing.Point(186, 281)
Me.chkDefault.Name = "chkDefault"
Me.chkDefault.Size = New System.Drawing.Size(67, 16)
Me.chkDefault.TabIndex = 52
Me.chkDefault.Text = "Default"
Me.chkDefault.UseVisualStyleBackColor = False
'
'frmNavBilling
'
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
Me.BackColor = System.Drawing.Color.WhiteSmoke
Me.ClientSize = New System.Drawing.Size(886, 614)
Me.Controls.Add(Me.pnlBilling1b)
Me.Controls.Add(Me.pnlBilling1a)
Me.Controls.Add(Me.pnlBilling1c)
Me.Controls.Add(Me.pnlBilling)
Me.Controls.Add(Me.pnlLinks)
Me.Controls.Add(Me.pnlChart)
Me.Controls.Add(Me.pnlReports)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Name = "frmNavBilling"
Me.Text = "Billing"
Me.pnlBilling1a.ResumeLayout(False)
Me.pnlBilling1b.ResumeLayout(False)
Me.pnlBilling1c.ResumeLayout(False)
Me.pnlReports.ResumeLayout(False)
Me.pnlChart.ResumeLayout(False)
Me.pnlChart.PerformLayout()
CType(Me.cmbReportName, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.cmbYear, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
Me.pnlLinks.ResumeLayout(False)
Me.pnlBilling.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbReportName As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbYear As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lnkRpt6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTimeExp As System.Windows.Forms.Label
    Friend WithEvents ImgTimeExp As System.Windows.Forms.Panel
    Friend WithEvents lblEstimate As System.Windows.Forms.Label
    Friend WithEvents ImgEstimate As System.Windows.Forms.Panel
    Friend WithEvents lblBudget As System.Windows.Forms.Label
    Friend WithEvents ImgBudget As System.Windows.Forms.Panel
    Friend WithEvents lblProcessInv As System.Windows.Forms.Label
    Friend WithEvents ImgProcessInv As System.Windows.Forms.Panel
    Friend WithEvents lblManualInv As System.Windows.Forms.Label
    Friend WithEvents ImgManualInv As System.Windows.Forms.Panel
    Friend WithEvents lblReviewInv As System.Windows.Forms.Label
    Friend WithEvents ImgReviewInv As System.Windows.Forms.Panel
    Friend WithEvents lblPayment As System.Windows.Forms.Label
    Friend WithEvents ImgPayment As System.Windows.Forms.Panel
    Friend WithEvents lblCredit As System.Windows.Forms.Label
    Friend WithEvents lblRetainer As System.Windows.Forms.Label
    Friend WithEvents ImgRetainer As System.Windows.Forms.Panel
    Friend WithEvents lblMessages As System.Windows.Forms.Label
    Friend WithEvents ImgMessages As System.Windows.Forms.Panel
    Friend WithEvents pnlBilling As System.Windows.Forms.Panel
    Friend WithEvents pnlReports As System.Windows.Forms.Panel
    Friend WithEvents pnlChart As System.Windows.Forms.Panel
    Friend WithEvents pnlLinks As System.Windows.Forms.Panel
    Friend WithEvents lnk6 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblReports As System.Windows.Forms.Label
    Friend WithEvents ImgReports As System.Windows.Forms.Panel
    Friend WithEvents pnlBilling1a As System.Windows.Forms.Panel
    Friend WithEvents pnlBilling1b As System.Windows.Forms.Panel
    Friend WithEvents pnlBilling1c As System.Windows.Forms.Panel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblSendtoBack As System.Windows.Forms.Label
    Friend WithEvents lblEmptyChart As System.Windows.Forms.Label
    Friend WithEvents lnkRpt1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRpt7 As System.Windows.Forms.LinkLabel
    Friend WithEvents Chart1 As Infragistics.Win.UltraWinChart.UltraChart
    Friend WithEvents lnk7 As System.Windows.Forms.LinkLabel
    Friend WithEvents ImgInvWiz As System.Windows.Forms.Panel
End Class
