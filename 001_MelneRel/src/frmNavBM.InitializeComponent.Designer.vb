Partial Class frmNavBM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim appearance1 As Infragistics.UltraChart.Resources.Appearance.PaintElement = New Infragistics.UltraChart.Resources.Appearance.PaintElement
        Dim gradienteffect1 As Infragistics.UltraChart.Resources.Appearance.GradientEffect = New Infragistics.UltraChart.Resources.Appearance.GradientEffect
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNavBM))
        Me.pnlBM = New System.Windows.Forms.Panel
        Me.lblReports = New System.Windows.Forms.Label
        Me.lblEFS = New System.Windows.Forms.Label
        Me.lblProjectGroup = New System.Windows.Forms.Label
        Me.lblProject = New System.Windows.Forms.Label
        Me.lblEstimate = New System.Windows.Forms.Label
        Me.lblClientGroup = New System.Windows.Forms.Label
        Me.lblClient = New System.Windows.Forms.Label
        Me.pnlChart = New System.Windows.Forms.Panel
        Me.lblYear = New System.Windows.Forms.Label
        Me.cmbReportName = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.cmbYear = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.Chart1 = New Infragistics.Win.UltraWinChart.UltraChart
        Me.lblEmptyChart = New System.Windows.Forms.Label
        Me.pnlLinks = New System.Windows.Forms.Panel
        Me.lnk6 = New System.Windows.Forms.LinkLabel
        Me.lnk5 = New System.Windows.Forms.LinkLabel
        Me.lnk4 = New System.Windows.Forms.LinkLabel
        Me.lnk3 = New System.Windows.Forms.LinkLabel
        Me.lnk2 = New System.Windows.Forms.LinkLabel
        Me.lnk1 = New System.Windows.Forms.LinkLabel
        Me.pnlTools = New System.Windows.Forms.Panel
        Me.lblCustomize = New System.Windows.Forms.Label
        Me.lblChange = New System.Windows.Forms.Label
        Me.lblFind = New System.Windows.Forms.Label
        Me.lblDM = New System.Windows.Forms.Label
        Me.ImgCustomize = New System.Windows.Forms.Panel
        Me.ImgChange = New System.Windows.Forms.Panel
        Me.ImgFind = New System.Windows.Forms.Panel
        Me.ImgDM = New System.Windows.Forms.Panel
        Me.lblClose = New System.Windows.Forms.Label
        Me.lblSendtoBack = New System.Windows.Forms.Label
        Me.pnlReports = New System.Windows.Forms.Panel
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.lnkRpt9 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt8 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt7 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt6 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt5 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt4 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt3 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt2 = New System.Windows.Forms.LinkLabel
        Me.lnkRpt1 = New System.Windows.Forms.LinkLabel
        Me.pnlBM1a = New System.Windows.Forms.Panel
        Me.ImgClientGroup = New System.Windows.Forms.Panel
        Me.imgClient = New System.Windows.Forms.Panel
        Me.ImgEstimate = New System.Windows.Forms.Panel
        Me.pnlBM1b = New System.Windows.Forms.Panel
        Me.lblBudget = New System.Windows.Forms.Label
        Me.ImgProjectGroup = New System.Windows.Forms.Panel
        Me.ImgBudget = New System.Windows.Forms.Panel
        Me.ImgProject = New System.Windows.Forms.Panel
        Me.pnlBM1c = New System.Windows.Forms.Panel
        Me.lblEmployeeControl = New System.Windows.Forms.Label
        Me.lblSFS = New System.Windows.Forms.Label
        Me.ImgReports = New System.Windows.Forms.Panel
        Me.ImgProjectControl = New System.Windows.Forms.Panel
        Me.ImgEFS = New System.Windows.Forms.Panel
        Me.ImgSFS = New System.Windows.Forms.Panel
        Me.pnlChart.SuspendLayout()
        CType(Me.cmbReportName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLinks.SuspendLayout()
        Me.pnlTools.SuspendLayout()
        Me.pnlReports.SuspendLayout()
        Me.pnlBM1a.SuspendLayout()
        Me.pnlBM1b.SuspendLayout()
        Me.pnlBM1c.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBM
        '
        Me.pnlBM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlBM.Location = New System.Drawing.Point(0, 0)
        Me.pnlBM.Name = "pnlBM"
        Me.pnlBM.Size = New System.Drawing.Size(692, 284)
        Me.pnlBM.TabIndex = 0
        '
        'lblReports
        '
        Me.lblReports.BackColor = System.Drawing.Color.Transparent
        Me.lblReports.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReports.ForeColor = System.Drawing.Color.DimGray
        Me.lblReports.Location = New System.Drawing.Point(125, 201)
        Me.lblReports.Name = "lblReports"
        Me.lblReports.Size = New System.Drawing.Size(90, 16)
        Me.lblReports.TabIndex = 19
        Me.lblReports.Text = "Reports"
        Me.lblReports.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblEFS
        '
        Me.lblEFS.BackColor = System.Drawing.Color.Transparent
        Me.lblEFS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEFS.ForeColor = System.Drawing.Color.DimGray
        Me.lblEFS.Location = New System.Drawing.Point(125, 93)
        Me.lblEFS.Name = "lblEFS"
        Me.lblEFS.Size = New System.Drawing.Size(89, 24)
        Me.lblEFS.TabIndex = 18
        Me.lblEFS.Text = "Expense Fee Schedule"
        Me.lblEFS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProjectGroup
        '
        Me.lblProjectGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblProjectGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectGroup.ForeColor = System.Drawing.Color.DimGray
        Me.lblProjectGroup.Location = New System.Drawing.Point(81, 205)
        Me.lblProjectGroup.Name = "lblProjectGroup"
        Me.lblProjectGroup.Size = New System.Drawing.Size(116, 16)
        Me.lblProjectGroup.TabIndex = 15
        Me.lblProjectGroup.Text = "Project Groups"
        Me.lblProjectGroup.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblProject
        '
        Me.lblProject.BackColor = System.Drawing.Color.Transparent
        Me.lblProject.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProject.ForeColor = System.Drawing.Color.DimGray
        Me.lblProject.Location = New System.Drawing.Point(3, 142)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(88, 16)
        Me.lblProject.TabIndex = 13
        Me.lblProject.Text = "Projects"
        Me.lblProject.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEstimate
        '
        Me.lblEstimate.BackColor = System.Drawing.Color.Transparent
        Me.lblEstimate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstimate.ForeColor = System.Drawing.Color.DimGray
        Me.lblEstimate.Location = New System.Drawing.Point(86, 72)
        Me.lblEstimate.Name = "lblEstimate"
        Me.lblEstimate.Size = New System.Drawing.Size(93, 16)
        Me.lblEstimate.TabIndex = 12
        Me.lblEstimate.Text = "Estimate"
        Me.lblEstimate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblClientGroup
        '
        Me.lblClientGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblClientGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClientGroup.ForeColor = System.Drawing.Color.DimGray
        Me.lblClientGroup.Location = New System.Drawing.Point(67, 213)
        Me.lblClientGroup.Name = "lblClientGroup"
        Me.lblClientGroup.Size = New System.Drawing.Size(132, 16)
        Me.lblClientGroup.TabIndex = 11
        Me.lblClientGroup.Text = "Client Groups"
        Me.lblClientGroup.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblClient
        '
        Me.lblClient.BackColor = System.Drawing.Color.Transparent
        Me.lblClient.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClient.ForeColor = System.Drawing.Color.DimGray
        Me.lblClient.Location = New System.Drawing.Point(4, 141)
        Me.lblClient.Name = "lblClient"
        Me.lblClient.Size = New System.Drawing.Size(85, 16)
        Me.lblClient.TabIndex = 10
        Me.lblClient.Text = "Client"
        Me.lblClient.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlChart
        '
        Me.pnlChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlChart.Controls.Add(Me.lblYear)
        Me.pnlChart.Controls.Add(Me.cmbReportName)
        Me.pnlChart.Controls.Add(Me.cmbYear)
        Me.pnlChart.Controls.Add(Me.Chart1)
        Me.pnlChart.Controls.Add(Me.lblEmptyChart)
        Me.pnlChart.Location = New System.Drawing.Point(0, 286)
        Me.pnlChart.Name = "pnlChart"
        Me.pnlChart.Size = New System.Drawing.Size(691, 217)
        Me.pnlChart.TabIndex = 1
        '
        'lblYear
        '
        Me.lblYear.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblYear.Location = New System.Drawing.Point(424, 41)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(104, 16)
        Me.lblYear.TabIndex = 37
        Me.lblYear.Text = "for Year"
        Me.lblYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbReportName
        '
        Me.cmbReportName.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbReportName.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbReportName.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbReportName.DropDownWidth = 184
        Me.cmbReportName.LimitToList = True
        Me.cmbReportName.Location = New System.Drawing.Point(256, 40)
        Me.cmbReportName.Name = "cmbReportName"
        Me.cmbReportName.Size = New System.Drawing.Size(160, 20)
        Me.cmbReportName.TabIndex = 36
        '
        'cmbYear
        '
        Me.cmbYear.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbYear.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbYear.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.cmbYear.LimitToList = True
        Me.cmbYear.Location = New System.Drawing.Point(539, 40)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(125, 20)
        Me.cmbYear.TabIndex = 35
        '
        'Chart1
        '
        Me.Chart1.Axis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        appearance1.ElementType = Infragistics.UltraChart.Shared.Styles.PaintElementType.None
        appearance1.Fill = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.Chart1.Axis.PE = appearance1
        Me.Chart1.Axis.X.Extent = 25
        Me.Chart1.Axis.X.Labels.Flip = True
        Me.Chart1.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.Chart1.Axis.X.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.Chart1.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Custom
        Me.Chart1.Axis.X.Labels.OrientationAngle = 225
        Me.Chart1.Axis.X.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.Chart1.Axis.X.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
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
        Me.Chart1.Axis.X2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
        Me.Chart1.Axis.X2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.Chart1.Axis.X2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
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
        Me.Chart1.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.##>"
        Me.Chart1.Axis.Y.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.Chart1.Axis.Y.Labels.SeriesLabels.FormatString = ""
        Me.Chart1.Axis.Y.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.Chart1.Axis.Y.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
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
        Me.Chart1.Axis.Y2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.Chart1.Axis.Y2.Labels.SeriesLabels.FormatString = ""
        Me.Chart1.Axis.Y2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.Chart1.Axis.Y2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Horizontal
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
        Me.Chart1.Axis.Z.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.Chart1.Axis.Z.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.Chart1.Axis.Z.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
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
        Me.Chart1.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.Chart1.Axis.Z2.Labels.SeriesLabels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.Chart1.Axis.Z2.Labels.SeriesLabels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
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
        Me.Chart1.Effects.Effects.Add(gradienteffect1)
        Me.Chart1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chart1.Location = New System.Drawing.Point(15, 32)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(664, 176)
        Me.Chart1.TabIndex = 4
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
        Me.lblEmptyChart.Location = New System.Drawing.Point(256, 88)
        Me.lblEmptyChart.Name = "lblEmptyChart"
        Me.lblEmptyChart.Size = New System.Drawing.Size(240, 24)
        Me.lblEmptyChart.TabIndex = 39
        Me.lblEmptyChart.Text = "No Data for the Selected Chart"
        Me.lblEmptyChart.Visible = False
        '
        'pnlLinks
        '
        Me.pnlLinks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlLinks.Controls.Add(Me.lnk6)
        Me.pnlLinks.Controls.Add(Me.lnk5)
        Me.pnlLinks.Controls.Add(Me.lnk4)
        Me.pnlLinks.Controls.Add(Me.lnk3)
        Me.pnlLinks.Controls.Add(Me.lnk2)
        Me.pnlLinks.Controls.Add(Me.lnk1)
        Me.pnlLinks.Location = New System.Drawing.Point(692, 287)
        Me.pnlLinks.Name = "pnlLinks"
        Me.pnlLinks.Size = New System.Drawing.Size(199, 217)
        Me.pnlLinks.TabIndex = 2
        '
        'lnk6
        '
        Me.lnk6.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk6.BackColor = System.Drawing.Color.Transparent
        Me.lnk6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk6.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk6.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk6.Location = New System.Drawing.Point(22, 180)
        Me.lnk6.Name = "lnk6"
        Me.lnk6.Size = New System.Drawing.Size(160, 16)
        Me.lnk6.TabIndex = 21
        Me.lnk6.TabStop = True
        Me.lnk6.Tag = "http://www.vendor.example"
        Me.lnk6.Text = "Manage AutoComplete List"
        Me.lnk6.UseCompatibleTextRendering = True
        '
        'lnk5
        '
        Me.lnk5.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk5.BackColor = System.Drawing.Color.Transparent
        Me.lnk5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk5.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk5.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk5.Location = New System.Drawing.Point(22, 152)
        Me.lnk5.Name = "lnk5"
        Me.lnk5.Size = New System.Drawing.Size(160, 16)
        Me.lnk5.TabIndex = 20
        Me.lnk5.TabStop = True
        Me.lnk5.Tag = "http://www.vendor.example"
        Me.lnk5.Text = "Customize BillQuick"
        Me.lnk5.UseCompatibleTextRendering = True
        '
        'lnk4
        '
        Me.lnk4.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk4.BackColor = System.Drawing.Color.Transparent
        Me.lnk4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk4.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk4.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk4.Location = New System.Drawing.Point(22, 124)
        Me.lnk4.Name = "lnk4"
        Me.lnk4.Size = New System.Drawing.Size(160, 16)
        Me.lnk4.TabIndex = 19
        Me.lnk4.TabStop = True
        Me.lnk4.Tag = "http://www.vendor.example"
        Me.lnk4.Text = "BillQuick User Preferences"
        Me.lnk4.UseCompatibleTextRendering = True
        '
        'lnk3
        '
        Me.lnk3.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk3.BackColor = System.Drawing.Color.Transparent
        Me.lnk3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk3.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk3.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk3.Location = New System.Drawing.Point(22, 96)
        Me.lnk3.Name = "lnk3"
        Me.lnk3.Size = New System.Drawing.Size(160, 16)
        Me.lnk3.TabIndex = 18
        Me.lnk3.TabStop = True
        Me.lnk3.Tag = "http://www.vendor.example"
        Me.lnk3.Text = "BillQuick Global Settings"
        Me.lnk3.UseCompatibleTextRendering = True
        '
        'lnk2
        '
        Me.lnk2.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk2.BackColor = System.Drawing.Color.Transparent
        Me.lnk2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk2.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk2.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk2.Location = New System.Drawing.Point(22, 68)
        Me.lnk2.Name = "lnk2"
        Me.lnk2.Size = New System.Drawing.Size(160, 16)
        Me.lnk2.TabIndex = 17
        Me.lnk2.TabStop = True
        Me.lnk2.Tag = "http://www.vendor.example"
        Me.lnk2.Text = "View All Reminders"
        Me.lnk2.UseCompatibleTextRendering = True
        '
        'lnk1
        '
        Me.lnk1.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk1.BackColor = System.Drawing.Color.Transparent
        Me.lnk1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnk1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnk1.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnk1.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnk1.Location = New System.Drawing.Point(22, 40)
        Me.lnk1.Name = "lnk1"
        Me.lnk1.Size = New System.Drawing.Size(160, 16)
        Me.lnk1.TabIndex = 16
        Me.lnk1.TabStop = True
        Me.lnk1.Tag = "http://www.vendor.example"
        Me.lnk1.Text = "Client Currency Manager"
        Me.lnk1.UseCompatibleTextRendering = True
        '
        'pnlTools
        '
        Me.pnlTools.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlTools.Controls.Add(Me.lblCustomize)
        Me.pnlTools.Controls.Add(Me.lblChange)
        Me.pnlTools.Controls.Add(Me.lblFind)
        Me.pnlTools.Controls.Add(Me.lblDM)
        Me.pnlTools.Controls.Add(Me.ImgCustomize)
        Me.pnlTools.Controls.Add(Me.ImgChange)
        Me.pnlTools.Controls.Add(Me.ImgFind)
        Me.pnlTools.Controls.Add(Me.ImgDM)
        Me.pnlTools.Controls.Add(Me.lblClose)
        Me.pnlTools.Controls.Add(Me.lblSendtoBack)
        Me.pnlTools.Location = New System.Drawing.Point(692, 0)
        Me.pnlTools.Name = "pnlTools"
        Me.pnlTools.Size = New System.Drawing.Size(199, 284)
        Me.pnlTools.TabIndex = 3
        '
        'lblCustomize
        '
        Me.lblCustomize.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomize.ForeColor = System.Drawing.Color.DimGray
        Me.lblCustomize.Location = New System.Drawing.Point(112, 136)
        Me.lblCustomize.Name = "lblCustomize"
        Me.lblCustomize.Size = New System.Drawing.Size(72, 16)
        Me.lblCustomize.TabIndex = 14
        Me.lblCustomize.Text = "Customize"
        Me.lblCustomize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChange
        '
        Me.lblChange.BackColor = System.Drawing.Color.Transparent
        Me.lblChange.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChange.ForeColor = System.Drawing.Color.DimGray
        Me.lblChange.Location = New System.Drawing.Point(21, 254)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(67, 16)
        Me.lblChange.TabIndex = 13
        Me.lblChange.Text = "Change"
        Me.lblChange.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFind
        '
        Me.lblFind.BackColor = System.Drawing.Color.Transparent
        Me.lblFind.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFind.ForeColor = System.Drawing.Color.DimGray
        Me.lblFind.Location = New System.Drawing.Point(112, 254)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Size = New System.Drawing.Size(75, 16)
        Me.lblFind.TabIndex = 12
        Me.lblFind.Text = "Find"
        Me.lblFind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDM
        '
        Me.lblDM.BackColor = System.Drawing.Color.Transparent
        Me.lblDM.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDM.ForeColor = System.Drawing.Color.DimGray
        Me.lblDM.Location = New System.Drawing.Point(8, 129)
        Me.lblDM.Name = "lblDM"
        Me.lblDM.Size = New System.Drawing.Size(99, 31)
        Me.lblDM.TabIndex = 11
        Me.lblDM.Text = "Document Management"
        Me.lblDM.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ImgCustomize
        '
        Me.ImgCustomize.BackColor = System.Drawing.Color.Transparent
        Me.ImgCustomize.Location = New System.Drawing.Point(112, 48)
        Me.ImgCustomize.Name = "ImgCustomize"
        Me.ImgCustomize.Size = New System.Drawing.Size(75, 75)
        Me.ImgCustomize.TabIndex = 50
        '
        'ImgChange
        '
        Me.ImgChange.BackColor = System.Drawing.Color.Transparent
        Me.ImgChange.Location = New System.Drawing.Point(16, 176)
        Me.ImgChange.Name = "ImgChange"
        Me.ImgChange.Size = New System.Drawing.Size(75, 75)
        Me.ImgChange.TabIndex = 49
        '
        'ImgFind
        '
        Me.ImgFind.BackColor = System.Drawing.Color.Transparent
        Me.ImgFind.Location = New System.Drawing.Point(112, 176)
        Me.ImgFind.Name = "ImgFind"
        Me.ImgFind.Size = New System.Drawing.Size(75, 75)
        Me.ImgFind.TabIndex = 48
        '
        'ImgDM
        '
        Me.ImgDM.BackColor = System.Drawing.Color.Transparent
        Me.ImgDM.Location = New System.Drawing.Point(16, 48)
        Me.ImgDM.Name = "ImgDM"
        Me.ImgDM.Size = New System.Drawing.Size(75, 75)
        Me.ImgDM.TabIndex = 47
        '
        'lblClose
        '
        Me.lblClose.BackColor = System.Drawing.Color.Transparent
        Me.lblClose.Location = New System.Drawing.Point(160, 8)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(16, 16)
        Me.lblClose.TabIndex = 46
        '
        'lblSendtoBack
        '
        Me.lblSendtoBack.BackColor = System.Drawing.Color.Transparent
        Me.lblSendtoBack.Image = CType(resources.GetObject("lblSendtoBack.Image"), System.Drawing.Image)
        Me.lblSendtoBack.Location = New System.Drawing.Point(137, 8)
        Me.lblSendtoBack.Name = "lblSendtoBack"
        Me.lblSendtoBack.Size = New System.Drawing.Size(16, 16)
        Me.lblSendtoBack.TabIndex = 45
        '
        'pnlReports
        '
        Me.pnlReports.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlReports.Controls.Add(Me.chkDefault)
        Me.pnlReports.Controls.Add(Me.lnkRpt9)
        Me.pnlReports.Controls.Add(Me.lnkRpt8)
        Me.pnlReports.Controls.Add(Me.lnkRpt7)
        Me.pnlReports.Controls.Add(Me.lnkRpt6)
        Me.pnlReports.Controls.Add(Me.lnkRpt5)
        Me.pnlReports.Controls.Add(Me.lnkRpt4)
        Me.pnlReports.Controls.Add(Me.lnkRpt3)
        Me.pnlReports.Controls.Add(Me.lnkRpt2)
        Me.pnlReports.Controls.Add(Me.lnkRpt1)
        Me.pnlReports.Location = New System.Drawing.Point(0, 505)
        Me.pnlReports.Name = "pnlReports"
        Me.pnlReports.Size = New System.Drawing.Size(890, 124)
        Me.pnlReports.TabIndex = 4
        '
        'chkDefault
        '
        Me.chkDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDefault.BackColor = System.Drawing.Color.Transparent
        Me.chkDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDefault.ForeColor = System.Drawing.Color.SteelBlue
        Me.chkDefault.Location = New System.Drawing.Point(819, 99)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(67, 16)
        Me.chkDefault.TabIndex = 50
        Me.chkDefault.Text = "Default"
        Me.chkDefault.UseVisualStyleBackColor = False
        '
        'lnkRpt9
        '
        Me.lnkRpt9.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt9.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt9.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt9.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt9.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt9.Location = New System.Drawing.Point(624, 88)
        Me.lnkRpt9.Name = "lnkRpt9"
        Me.lnkRpt9.Size = New System.Drawing.Size(256, 16)
        Me.lnkRpt9.TabIndex = 30
        Me.lnkRpt9.TabStop = True
        Me.lnkRpt9.Tag = "Billing\Work In Hand(dd).rpt"
        Me.lnkRpt9.Text = "Work-in-hand Report"
        Me.lnkRpt9.UseCompatibleTextRendering = True
        '
        'lnkRpt8
        '
        Me.lnkRpt8.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt8.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt8.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt8.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt8.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt8.Location = New System.Drawing.Point(624, 64)
        Me.lnkRpt8.Name = "lnkRpt8"
        Me.lnkRpt8.Size = New System.Drawing.Size(256, 16)
        Me.lnkRpt8.TabIndex = 29
        Me.lnkRpt8.TabStop = True
        Me.lnkRpt8.Tag = "Billing\Work In Progress(dd).rpt"
        Me.lnkRpt8.Text = "Work-in-Progress Report"
        Me.lnkRpt8.UseCompatibleTextRendering = True
        '
        'lnkRpt7
        '
        Me.lnkRpt7.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt7.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt7.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt7.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt7.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt7.Location = New System.Drawing.Point(624, 40)
        Me.lnkRpt7.Name = "lnkRpt7"
        Me.lnkRpt7.Size = New System.Drawing.Size(256, 16)
        Me.lnkRpt7.TabIndex = 28
        Me.lnkRpt7.TabStop = True
        Me.lnkRpt7.Tag = "Aging\Aging Report(Summary)(dd).rpt"
        Me.lnkRpt7.Text = "Aging Report as of Today"
        Me.lnkRpt7.UseCompatibleTextRendering = True
        '
        'lnkRpt6
        '
        Me.lnkRpt6.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt6.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt6.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt6.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt6.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt6.Location = New System.Drawing.Point(328, 88)
        Me.lnkRpt6.Name = "lnkRpt6"
        Me.lnkRpt6.Size = New System.Drawing.Size(280, 16)
        Me.lnkRpt6.TabIndex = 27
        Me.lnkRpt6.TabStop = True
        Me.lnkRpt6.Tag = "Billing\GrossMargin.rpt"
        Me.lnkRpt6.Text = "Gross Margins Report"
        Me.lnkRpt6.UseCompatibleTextRendering = True
        '
        'lnkRpt5
        '
        Me.lnkRpt5.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt5.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt5.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt5.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt5.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt5.Location = New System.Drawing.Point(328, 64)
        Me.lnkRpt5.Name = "lnkRpt5"
        Me.lnkRpt5.Size = New System.Drawing.Size(280, 16)
        Me.lnkRpt5.TabIndex = 26
        Me.lnkRpt5.TabStop = True
        Me.lnkRpt5.Tag = "Company\Staff Performance Report(dd).rpt"
        Me.lnkRpt5.Text = "Staff Performance Report"
        Me.lnkRpt5.UseCompatibleTextRendering = True
        '
        'lnkRpt4
        '
        Me.lnkRpt4.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt4.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt4.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt4.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt4.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt4.Location = New System.Drawing.Point(328, 40)
        Me.lnkRpt4.Name = "lnkRpt4"
        Me.lnkRpt4.Size = New System.Drawing.Size(280, 16)
        Me.lnkRpt4.TabIndex = 25
        Me.lnkRpt4.TabStop = True
        Me.lnkRpt4.Tag = "Employee\Employee Master File(detail).rpt"
        Me.lnkRpt4.Text = "Employee Master File List"
        Me.lnkRpt4.UseCompatibleTextRendering = True
        '
        'lnkRpt3
        '
        Me.lnkRpt3.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt3.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt3.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt3.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt3.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt3.Location = New System.Drawing.Point(24, 88)
        Me.lnkRpt3.Name = "lnkRpt3"
        Me.lnkRpt3.Size = New System.Drawing.Size(280, 16)
        Me.lnkRpt3.TabIndex = 24
        Me.lnkRpt3.TabStop = True
        Me.lnkRpt3.Tag = "Activity\Activity Codes Master File.rpt"
        Me.lnkRpt3.Text = "Activity Master List"
        Me.lnkRpt3.UseCompatibleTextRendering = True
        '
        'lnkRpt2
        '
        Me.lnkRpt2.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt2.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt2.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt2.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt2.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt2.Location = New System.Drawing.Point(24, 64)
        Me.lnkRpt2.Name = "lnkRpt2"
        Me.lnkRpt2.Size = New System.Drawing.Size(280, 16)
        Me.lnkRpt2.TabIndex = 23
        Me.lnkRpt2.TabStop = True
        Me.lnkRpt2.Tag = "Project\Project Master File(detail).rpt"
        Me.lnkRpt2.Text = "Project Master File Report"
        Me.lnkRpt2.UseCompatibleTextRendering = True
        '
        'lnkRpt1
        '
        Me.lnkRpt1.ActiveLinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt1.BackColor = System.Drawing.Color.Transparent
        Me.lnkRpt1.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(143, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.lnkRpt1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnkRpt1.LinkArea = New System.Windows.Forms.LinkArea(0, 50)
        Me.lnkRpt1.LinkColor = System.Drawing.Color.MidnightBlue
        Me.lnkRpt1.Location = New System.Drawing.Point(24, 40)
        Me.lnkRpt1.Name = "lnkRpt1"
        Me.lnkRpt1.Size = New System.Drawing.Size(280, 16)
        Me.lnkRpt1.TabIndex = 22
        Me.lnkRpt1.TabStop = True
        Me.lnkRpt1.Tag = "Client\Client List(detail).rpt"
        Me.lnkRpt1.Text = "Client Master File Report"
        Me.lnkRpt1.UseCompatibleTextRendering = True
        '
        'pnlBM1a
        '
        Me.pnlBM1a.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlBM1a.Controls.Add(Me.lblClientGroup)
        Me.pnlBM1a.Controls.Add(Me.lblClient)
        Me.pnlBM1a.Controls.Add(Me.ImgClientGroup)
        Me.pnlBM1a.Controls.Add(Me.imgClient)
        Me.pnlBM1a.Controls.Add(Me.lblEstimate)
        Me.pnlBM1a.Controls.Add(Me.ImgEstimate)
        Me.pnlBM1a.Location = New System.Drawing.Point(12, 39)
        Me.pnlBM1a.Name = "pnlBM1a"
        Me.pnlBM1a.Size = New System.Drawing.Size(202, 234)
        Me.pnlBM1a.TabIndex = 5
        '
        'ImgClientGroup
        '
        Me.ImgClientGroup.BackColor = System.Drawing.Color.Transparent
        Me.ImgClientGroup.Location = New System.Drawing.Point(96, 138)
        Me.ImgClientGroup.Name = "ImgClientGroup"
        Me.ImgClientGroup.Size = New System.Drawing.Size(75, 75)
        Me.ImgClientGroup.TabIndex = 15
        '
        'imgClient
        '
        Me.imgClient.BackColor = System.Drawing.Color.Transparent
        Me.imgClient.Location = New System.Drawing.Point(6, 72)
        Me.imgClient.Name = "imgClient"
        Me.imgClient.Size = New System.Drawing.Size(75, 75)
        Me.imgClient.TabIndex = 14
        '
        'ImgEstimate
        '
        Me.ImgEstimate.BackColor = System.Drawing.Color.Transparent
        Me.ImgEstimate.Location = New System.Drawing.Point(96, 0)
        Me.ImgEstimate.Name = "ImgEstimate"
        Me.ImgEstimate.Size = New System.Drawing.Size(75, 75)
        Me.ImgEstimate.TabIndex = 13
        '
        'pnlBM1b
        '
        Me.pnlBM1b.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlBM1b.Controls.Add(Me.lblProject)
        Me.pnlBM1b.Controls.Add(Me.lblProjectGroup)
        Me.pnlBM1b.Controls.Add(Me.lblBudget)
        Me.pnlBM1b.Controls.Add(Me.ImgProjectGroup)
        Me.pnlBM1b.Controls.Add(Me.ImgBudget)
        Me.pnlBM1b.Controls.Add(Me.ImgProject)
        Me.pnlBM1b.Location = New System.Drawing.Point(213, 39)
        Me.pnlBM1b.Name = "pnlBM1b"
        Me.pnlBM1b.Size = New System.Drawing.Size(202, 234)
        Me.pnlBM1b.TabIndex = 6
        '
        'lblBudget
        '
        Me.lblBudget.BackColor = System.Drawing.Color.Transparent
        Me.lblBudget.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBudget.ForeColor = System.Drawing.Color.DimGray
        Me.lblBudget.Location = New System.Drawing.Point(91, 86)
        Me.lblBudget.Name = "lblBudget"
        Me.lblBudget.Size = New System.Drawing.Size(101, 16)
        Me.lblBudget.TabIndex = 17
        Me.lblBudget.Text = "Budget"
        Me.lblBudget.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ImgProjectGroup
        '
        Me.ImgProjectGroup.BackColor = System.Drawing.Color.Transparent
        Me.ImgProjectGroup.Location = New System.Drawing.Point(106, 125)
        Me.ImgProjectGroup.Name = "ImgProjectGroup"
        Me.ImgProjectGroup.Size = New System.Drawing.Size(75, 75)
        Me.ImgProjectGroup.TabIndex = 20
        '
        'ImgBudget
        '
        Me.ImgBudget.BackColor = System.Drawing.Color.Transparent
        Me.ImgBudget.Location = New System.Drawing.Point(106, 11)
        Me.ImgBudget.Name = "ImgBudget"
        Me.ImgBudget.Size = New System.Drawing.Size(75, 75)
        Me.ImgBudget.TabIndex = 19
        '
        'ImgProject
        '
        Me.ImgProject.BackColor = System.Drawing.Color.Transparent
        Me.ImgProject.Location = New System.Drawing.Point(10, 72)
        Me.ImgProject.Name = "ImgProject"
        Me.ImgProject.Size = New System.Drawing.Size(75, 75)
        Me.ImgProject.TabIndex = 18
        '
        'pnlBM1c
        '
        Me.pnlBM1c.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlBM1c.Controls.Add(Me.lblReports)
        Me.pnlBM1c.Controls.Add(Me.lblEmployeeControl)
        Me.pnlBM1c.Controls.Add(Me.lblEFS)
        Me.pnlBM1c.Controls.Add(Me.lblSFS)
        Me.pnlBM1c.Controls.Add(Me.ImgReports)
        Me.pnlBM1c.Controls.Add(Me.ImgProjectControl)
        Me.pnlBM1c.Controls.Add(Me.ImgEFS)
        Me.pnlBM1c.Controls.Add(Me.ImgSFS)
        Me.pnlBM1c.Location = New System.Drawing.Point(459, 39)
        Me.pnlBM1c.Name = "pnlBM1c"
        Me.pnlBM1c.Size = New System.Drawing.Size(223, 234)
        Me.pnlBM1c.TabIndex = 7
        '
        'lblEmployeeControl
        '
        Me.lblEmployeeControl.BackColor = System.Drawing.Color.Transparent
        Me.lblEmployeeControl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmployeeControl.ForeColor = System.Drawing.Color.DimGray
        Me.lblEmployeeControl.Location = New System.Drawing.Point(2, 203)
        Me.lblEmployeeControl.Name = "lblEmployeeControl"
        Me.lblEmployeeControl.Size = New System.Drawing.Size(109, 16)
        Me.lblEmployeeControl.TabIndex = 23
        Me.lblEmployeeControl.Text = "Employee Control"
        Me.lblEmployeeControl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSFS
        '
        Me.lblSFS.BackColor = System.Drawing.Color.Transparent
        Me.lblSFS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSFS.ForeColor = System.Drawing.Color.DimGray
        Me.lblSFS.Location = New System.Drawing.Point(8, 93)
        Me.lblSFS.Name = "lblSFS"
        Me.lblSFS.Size = New System.Drawing.Size(91, 24)
        Me.lblSFS.TabIndex = 21
        Me.lblSFS.Text = "Service Fee Schedule"
        Me.lblSFS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImgReports
        '
        Me.ImgReports.BackColor = System.Drawing.Color.Transparent
        Me.ImgReports.Location = New System.Drawing.Point(132, 126)
        Me.ImgReports.Name = "ImgReports"
        Me.ImgReports.Size = New System.Drawing.Size(75, 75)
        Me.ImgReports.TabIndex = 27
        '
        'ImgProjectControl
        '
        Me.ImgProjectControl.BackColor = System.Drawing.Color.Transparent
        Me.ImgProjectControl.Location = New System.Drawing.Point(16, 126)
        Me.ImgProjectControl.Name = "ImgProjectControl"
        Me.ImgProjectControl.Size = New System.Drawing.Size(75, 75)
        Me.ImgProjectControl.TabIndex = 26
        '
        'ImgEFS
        '
        Me.ImgEFS.BackColor = System.Drawing.Color.Transparent
        Me.ImgEFS.Location = New System.Drawing.Point(132, 13)
        Me.ImgEFS.Name = "ImgEFS"
        Me.ImgEFS.Size = New System.Drawing.Size(75, 75)
        Me.ImgEFS.TabIndex = 25
        '
        'ImgSFS
        '
        Me.ImgSFS.BackColor = System.Drawing.Color.Transparent
        Me.ImgSFS.Location = New System.Drawing.Point(15, 13)
        Me.ImgSFS.Name = "ImgSFS"
        Me.ImgSFS.Size = New System.Drawing.Size(75, 75)
        Me.ImgSFS.TabIndex = 24
        '
        'frmNavBM
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(890, 630)
        Me.Controls.Add(Me.pnlBM1c)
        Me.Controls.Add(Me.pnlBM1b)
        Me.Controls.Add(Me.pnlBM1a)
        Me.Controls.Add(Me.pnlReports)
        Me.Controls.Add(Me.pnlTools)
        Me.Controls.Add(Me.pnlLinks)
        Me.Controls.Add(Me.pnlChart)
        Me.Controls.Add(Me.pnlBM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNavBM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Business Management"
        Me.pnlChart.ResumeLayout(False)
        Me.pnlChart.PerformLayout()
        CType(Me.cmbReportName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLinks.ResumeLayout(False)
        Me.pnlTools.ResumeLayout(False)
        Me.pnlReports.ResumeLayout(False)
        Me.pnlBM1a.ResumeLayout(False)
        Me.pnlBM1b.ResumeLayout(False)
        Me.pnlBM1c.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
