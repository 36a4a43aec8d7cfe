' Shows the billing navigator as a borderless, draggable window, built around a chart, icon
' shortcuts and link labels. The Load handler runs the setup in order: it restores the saved size
' and position, fills the year and report dropdowns, and loads the images. It then applies custom
' labels and security rights, and finally builds the chart if the user may see it. Icon MouseMove
' handlers show a glow image and mark the icon's Tag. The panel MouseMove handlers share fb_GlowOn
' and the Tags to put back the normal images. Clicks go to the main form's menu handlers through
' fp_ShowForm or to printed reports. On close, the bounds, window state and default-navigator
' choice are written back to the settings that Load reads.
#Region "Imports"
Imports Infragistics.UltraChart.Shared
Imports Infragistics.UltraChart.Shared.Styles
Imports Infragistics.UltraChart.Core
Imports Infragistics.UltraChart.Data
Imports Infragistics.UltraChart.Resources
Imports Infragistics.UltraChart.Resources.Appearance
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinToolbars
#End Region

''' <summary>
''' A single shared instance is reached through DefInstance. Closing the form disposes it, so the
''' next access to DefInstance builds a fresh form that runs Load again.
''' </summary>
Public Class frmNavBilling

    ''' <summary>
    ''' Holds the instance handed out by DefInstance. It is replaced whenever it is Nothing or
    ''' disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmNavBilling
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor for a new instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Set by every icon MouseMove. The panel MouseMove handlers reset images and label colours
    ''' only while this is True and then clear it, so the reset work runs once per exit from an icon
    ''' rather than on every mouse move.
    ''' </summary>
    Dim fb_GlowOn As Boolean
    ''' <summary>
    ''' Screen position of the mouse at the last drag step. pnlBilling_MouseMove compares against it
    ''' and then overwrites it.
    ''' </summary>
    Dim _StartXY As Point
    ''' <summary>
    ''' True between a mouse-down on pnlBilling and the matching mouse-up or leave. While it is
    ''' True, mouse moves over the panel drag the form.
    ''' </summary>
    Dim _MouseDown As Boolean
    ''' <summary>
    ''' While True, fp_BuildChart returns at once. Load sets it before filling the dropdowns and
    ''' clears it just before its own explicit chart build.
    ''' </summary>
    Dim fb_FormLoading As Boolean
    ''' <summary>
    ''' Folder holding every icon and panel image used here. File names are joined to it with
    ''' Path.Combine, and the glow and grey variants share the base names of the normal icons.
    ''' </summary>
    Dim fs_LoadPath As String = AppPath & "/Misc/Navigator"

    ''' <summary>
    ''' Creates the form on first use or after disposal and returns the same object until then. The
    ''' setter replaces the stored instance without closing or disposing the old one.
    ''' </summary>
    Public Shared Property DefInstance() As frmNavBilling
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmNavBilling()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmNavBilling)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' The paint styles are set after InitializeComponent. With user painting, full painting in
    ''' WM_PAINT and double buffering, swapping background images on hover or after a theme change
    ''' repaints without visible flicker.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    ''' <summary>
    ''' Reloads only the four themed panel backgrounds for the current theme and repaints. The
    ''' "Blue" theme uses the bare file names, and any other theme appends "_" and the theme name:
    ''' for a theme "Green", panel 1 loads "Billing_pnl_1_Green.jpg". Panels 1a to 1c and the icons
    ''' keep their current images.
    ''' </summary>
    Friend Sub BQRefresh()
        Dim ls_Temp As String
        If gs_CurrentTheme = "Blue" Then
            ls_Temp = ""
        Else
            ls_Temp = "_" & gs_CurrentTheme
        End If
        ' Image.FromFile throws if the themed file is absent. Nothing here catches that, so the
        ' exception reaches the caller and the later panels keep their old images.
        pnlBilling.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_1" & ls_Temp & ".jpg"))
        pnlReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_2" & ls_Temp & ".jpg"))
        pnlChart.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_3" & ls_Temp & ".jpg"))
        pnlLinks.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_4" & ls_Temp & ".jpg"))
        Me.Refresh()
    End Sub

#Region " Form Events "

    ''' <summary>
    ''' Step order matters. Sizing and dropdown setup happen while fb_FormLoading blocks chart
    ''' builds. Custom labels and security follow, because security may shrink the report list, and
    ''' only after that is the chart built.
    ''' </summary>
    Private Sub frmNavBilling_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim li_MinHeight As Integer
        Dim li_MinWidth As Integer
        Dim ls_Temp As String

        ' Set before the dropdowns get their data sources, so any chart rebuild reached during
        ' setup is skipped rather than querying with half-filled combos.
        fb_FormLoading = True

        If gs_CurrentTheme = "Blue" Then
            ls_Temp = "" ' Blue Theme image does not have tail extn. orig ones, look at img root folder
        Else
            ls_Temp = "_" & gs_CurrentTheme
        End If

        ' The chart stays hidden behind a placeholder until fp_BuildChart or the security check
        ' decides what to show.
        Chart1.Visible = False
        lblEmptyChart.Text = "Generating Data..."
        lblEmptyChart.Visible = True
        ' With no border there is no title bar. Moving the form relies on the pnlBilling drag
        ' handlers, and closing it relies on lblClose.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Left = 0
        Me.Top = 0


        ' The default minimum is 886 by 614. When the main form's client area is smaller in a
        ' dimension, that minimum becomes this form's own current client size in that dimension
        ' instead.
        li_MinWidth = 886
        li_MinHeight = 614
        If frmMain.DefInstance.ClientSize.Width < li_MinWidth Then
            li_MinWidth = ClientSize.Width

        End If
        If frmMain.DefInstance.ClientSize.Height < li_MinHeight Then
            li_MinHeight = ClientSize.Height
        End If

        ' A saved State of "2" is what the Closed handler writes for a maximized form. Otherwise
        ' the saved bounds are used, defaulting to the current position and the minimum size, and
        ' at 120 DPI the default width and height are multiplied by the fixed factors shown. The
        ' returned settings are converted to integers implicitly by SetBounds.
        If gf_GetRegSetting("BQ90", Me.Name, "State", "0") = "2" Then
            Me.WindowState = FormWindowState.Maximized
        Else
            If gi_CurrentDpi = 120 Then
                Me.SetBounds(gf_GetRegSetting("BQ90", Me.Name, "Left", Me.Left), _
                               gf_GetRegSetting("BQ90", Me.Name, "Top", Me.Top), _
                               gf_GetRegSetting("BQ90", Me.Name, "Width", CInt(li_MinWidth * 0.09633)), _
                               gf_GetRegSetting("BQ90", Me.Name, "height", CInt(li_MinHeight * 0.8566)))
            Else
                Me.SetBounds(gf_GetRegSetting("BQ90", Me.Name, "Left", Me.Left), _
                                gf_GetRegSetting("BQ90", Me.Name, "Top", Me.Top), _
                                gf_GetRegSetting("BQ90", Me.Name, "Width", li_MinWidth), _
                                gf_GetRegSetting("BQ90", Me.Name, "height", li_MinHeight))
            End If
        End If
        ' The Closed handler stores CInt(Checked), which is -1 for a checked box in VB and 0
        ' otherwise. Converting "-1" back to Boolean here gives True and "0" gives False.
        chkDefault.Checked = gf_GetRegSetting("BQ90", Me.Name, "chkDefault", "0")

        ' Negative saved coordinates are pulled back to 0, so the form cannot open with its
        ' top-left corner off the main area.
        If Me.Top < 0 Then Me.Top = 0
        If Me.Left < 0 Then Me.Left = 0

        ' Applied after the saved bounds, so a saved size smaller than the minimum computed above
        ' is enlarged. For example, a saved width of 500 against a minimum of 886 becomes 886.
        If me.width <li_MinWidth then me.width =li_MinWidth 
        If me.height <li_MinHeight then me.height =li_MinHeight 
        ' VB array bounds are inclusive, so year_Arr(16) holds 17 entries and report_Arr(5) holds
        ' six. Years are listed newest first, so the combo opens on the most recent one.
        Dim year_Arr(16) As String
        Dim report_Arr(5) As String


        year_Arr(0) = "2011"
        year_Arr(1) = "2010"
        year_Arr(2) = "2009"
        year_Arr(3) = "2008"
        year_Arr(4) = "2007"
        year_Arr(5) = "2006"
        year_Arr(6) = "2005"
        year_Arr(7) = "2004"
        year_Arr(8) = "2003"
        year_Arr(9) = "2002"
        year_Arr(10) = "2001"
        year_Arr(11) = "2000"
        year_Arr(12) = "1999"
        year_Arr(13) = "1998"
        year_Arr(14) = "1997"
        year_Arr(15) = "1996"
        year_Arr(16) = "1995"

        Me.cmbYear.DataSource = year_Arr


        ' These names are passed as they are to gf_GetChartQuery and compared in fp_BuildChart's
        ' Select Case. A renamed entry would change both the query chosen and the axis format.
        report_Arr(0) = "Monthly Cash Flow"
        report_Arr(1) = "Monthly Billing"
        report_Arr(2) = "UnBilled Time"
        ' The fourth entry is built from the employee custom label with "s" appended, so its text
        ' follows the site's own naming.
        report_Arr(3) = "Top Ten " & gs_Employee_CusLabels(0) & "s"
        report_Arr(4) = "Billable Hours"
        report_Arr(5) = "Non-Billable Hours"
        Me.cmbReportName.DataSource = report_Arr
        ' Text and Value are both set so that the shown text and the selected value agree before
        ' fp_BuildChart reads cmbReportName.Text.
        Me.cmbReportName.Text = "Monthly Cash Flow"
        Me.cmbReportName.Value = "Monthly Cash Flow"

        ' These are the normal, non-glowing icons. The hover handlers swap them for the "_Glow"
        ' files, and fp_SetSecurity swaps them for the "_Grey" files when an icon is disabled.
        ImgTimeExp.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "time_expense_75x75.png"))
        ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75.png"))
        ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75.png"))
        ImgProcessInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "billing_review_75x75.png"))
        ImgManualInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "manual_invoice_75x75.png"))
        ImgReviewInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75.png"))
        ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75.png"))

        ImgPayment.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75.png"))
        ImgRetainer.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Retainer_75x75.png"))
        ImgInvWiz.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Invoice_wizard_75x75.png"))
        ImgMessages.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Messages_75x75.png"))

        ' Only panels 1, 2, 3 and 4 take the theme suffix. Panels 1a, 1b and 1c use the same files
        ' for every theme, which is why BQRefresh leaves them alone.
        pnlBilling.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_1" & ls_Temp & ".jpg"))
        pnlBilling1a.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_1a.jpg"))
        pnlBilling1b.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_1b.jpg"))

        pnlBilling1c.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_1c.jpg"))
        pnlReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_2" & ls_Temp & ".jpg"))

        pnlChart.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_3" & ls_Temp & ".jpg"))

        pnlLinks.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Billing_pnl_4" & ls_Temp & ".jpg"))
        ' Lets the form paint its images before the label, security and chart steps run. The flag
        ' is cleared only afterwards, so the fp_BuildChart call below is the first that actually
        ' queries.
        Application.DoEvents()
        fb_FormLoading = False

        ' Labels are set first, so that fp_SetSecurity's enabling and disabling applies to the
        ' final captions.
        fp_DisplayCustomLabels()

        ' Must run before fp_BuildChart. When billing preparation is denied, it swaps the report
        ' list to the two hours reports, and the chart then builds from "Billable Hours" rather
        ' than a billing report.
        fp_SetSecurity()

        ' Chart access is governed by gi_NavigatorSec(5) being 1. Any other value leaves a message
        ' in place of the chart and locks both dropdowns, so no later query can run from them.
        If (gi_NavigatorSec(5) = 1) Then
            fp_BuildChart()
            ' fp_BuildChart already shows or hides the chart. This check only keeps the chart
            ' visible when the placeholder was hidden, meaning data was found.
            If lblEmptyChart.Visible = False Then
                Chart1.Visible = True
            End If
        Else
            lblEmptyChart.Text = "No Acess to Charts"
            cmbReportName.Enabled = False
            cmbYear.Enabled = False
            lblEmptyChart.Visible = True
            Chart1.Visible = False
        End If

        ' Usage tracking starts here and is paired with EndUsageTrack in the Closed handler. Both
        ' are skipped when the global tracker is Nothing.
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Handles two jobs on the main panel. It clears any icon glow once the pointer is back over
    ''' the panel, and it moves the form while a drag is in progress.
    ''' </summary>
    Private Sub pnlBilling_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBilling.MouseMove
        ' Resets all eleven icons, not only the ones near the panel, but only enabled ones. A
        ' disabled icon is skipped, so it keeps the grey image set by fp_SetSecurity.
        If fb_GlowOn = True Then
            If ImgTimeExp.Enabled = True Then
                ImgTimeExp.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "time_expense_75x75.png"))
            End If
            If ImgEstimate.Enabled = True Then
                ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75.png"))
            End If
            If ImgBudget.Enabled = True Then
                ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75.png"))
            End If
            If ImgProcessInv.Enabled = True Then
                ImgProcessInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "billing_review_75x75.png"))
            End If
            If ImgManualInv.Enabled = True Then
                ImgManualInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "manual_invoice_75x75.png"))
            End If
            If ImgReviewInv.Enabled = True Then
                ImgReviewInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75.png"))
            End If
            If ImgReports.Enabled = True Then
                ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75.png"))
            End If
            If ImgPayment.Enabled = True Then
                ImgPayment.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75.png"))
            End If
            If ImgRetainer.Enabled = True Then
                ImgRetainer.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Retainer_75x75.png"))
            End If
            If ImgInvWiz.Enabled = True Then
                ImgInvWiz.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Invoice_wizard_75x75.png"))
            End If
            If ImgMessages.Enabled = True Then
                ImgMessages.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Messages_75x75.png"))
            End If

            ' Putting Tag back to 0 re-arms each icon's MouseMove handler, so the next hover loads
            ' the glow image again.
            If ImgTimeExp.Enabled = True Then
                ImgTimeExp.Tag = 0
            End If
            If ImgEstimate.Enabled = True Then
                ImgEstimate.Tag = 0
            End If
            If ImgBudget.Enabled = True Then
                ImgBudget.Tag = 0
            End If
            If ImgProcessInv.Enabled = True Then
                ImgProcessInv.Tag = 0
            End If
            If ImgManualInv.Enabled = True Then
                ImgManualInv.Tag = 0
            End If
            If ImgReviewInv.Enabled = True Then
                ImgReviewInv.Tag = 0
            End If
            If ImgReports.Enabled = True Then
                ImgReports.Tag = 0
            End If
            If ImgPayment.Enabled = True Then
                ImgPayment.Tag = 0
            End If
            If ImgRetainer.Enabled = True Then
                ImgRetainer.Tag = 0
            End If
            If ImgInvWiz.Enabled = True Then
                ImgInvWiz.Tag = 0
            End If
            If ImgMessages.Enabled = True Then
                ImgMessages.Tag = 0
            End If


            ' Every caption goes back to DimGray whether or not its icon is enabled. lblCredit is
            ' the caption paired with ImgInvWiz.
            lblTimeExp.ForeColor = Color.DimGray
            lblEstimate.ForeColor = Color.DimGray
            lblBudget.ForeColor = Color.DimGray
            lblProcessInv.ForeColor = Color.DimGray
            lblManualInv.ForeColor = Color.DimGray
            lblReviewInv.ForeColor = Color.DimGray
            lblReports.ForeColor = Color.DimGray
            lblPayment.ForeColor = Color.DimGray
            lblRetainer.ForeColor = Color.DimGray
            lblCredit.ForeColor = Color.DimGray
            lblMessages.ForeColor = Color.DimGray
            ' Repaints the restored images before fb_GlowOn is cleared, so this block runs once
            ' per return to the panel.
            Application.DoEvents()
            fb_GlowOn = False
        End If

        ' Moves the form by how far the screen mouse position has moved since the last event, then
        ' records the new position so the moves do not add up twice. From (100,200) to (110,195),
        ' the form shifts 10 right and 5 up.
        If _MouseDown = True Then
            Dim lx As Integer = MousePosition.X - _StartXY.X
            Dim ly As Integer = MousePosition.Y - _StartXY.Y
            _StartXY = MousePosition
            ' Layout is suspended around both coordinate changes so they are applied as one move.
            Me.SuspendLayout()
            Me.Left += lx
            Me.Top += ly
            Me.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' The Tag works as a per-icon "already glowing" mark. The glow file is loaded only on the
    ''' first move over the icon and not on each later move, while fb_GlowOn is set on every move so
    ''' the panel handlers know there is something to reset.
    ''' </summary>
    Private Sub ImgTimeExp_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgTimeExp.MouseMove
        ' sender is late bound here, so Tag is compared numerically. The string "1" written below
        ' is not equal to 0, and the 0 written by the panel handlers is.
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgTimeExp.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "time_expense_75x75_Glow.png"))
            lblTimeExp.ForeColor = Color.OliveDrab
            ' Forces the glow image and green caption to paint at once rather than after the rest
            ' of the mouse messages.
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    ''' <summary>
    ''' Same glow pattern as ImgTimeExp_MouseMove, with the estimate image and caption.
    ''' </summary>
    Private Sub ImgEstimate_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgEstimate.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75_Glow.png"))
            lblEstimate.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    Private Sub ImgBudget_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgBudget.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75_Glow.png"))
            lblBudget.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    Private Sub ImgProcessInv_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgProcessInv.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgProcessInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "billing_review_75x75_Glow.png"))
            lblProcessInv.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    ''' <summary>
    ''' Same glow pattern for the manual invoice icon.
    ''' </summary>
    Private Sub ImgManualInv_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgManualInv.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgManualInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "manual_invoice_75x75_Glow.png"))
            lblManualInv.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    Private Sub ImgReviewInv_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgReviewInv.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgReviewInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75_Glow.png"))
            lblReviewInv.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    Private Sub ImgReports_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgReports.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75_Glow.png"))
            lblReports.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    Private Sub ImgPayment_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgPayment.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgPayment.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75_Glow.png"))
            lblPayment.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    Private Sub ImgRetainer_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgRetainer.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgRetainer.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Retainer_75x75_Glow.png"))
            lblRetainer.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    ''' <summary>
    ''' The invoice wizard icon pairs with the caption lblCredit, here and in its Click handler.
    ''' </summary>
    Private Sub ImgInvWiz_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgInvWiz.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgInvWiz.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Invoice_wizard_75x75_Glow.png"))
            lblCredit.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    ''' <summary>
    ''' Same glow pattern for the messages icon and caption.
    ''' </summary>
    Private Sub ImgMessages_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles ImgMessages.MouseMove
        If sender.Tag = 0 Then
            sender.Tag = "1"
            ImgMessages.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Messages_75x75_Glow.png"))
            lblMessages.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub
    ''' <summary>
    ''' Bounds are saved only in the normal window state, and a maximized form saves State "2"
    ''' alone. A minimized form writes neither bounds nor state, so the previously saved values stay
    ''' in force for the next Load.
    ''' </summary>
    Private Sub frmNavBilling_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.WindowState <> FormWindowState.Maximized And Me.WindowState <> FormWindowState.Minimized Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If
        ' CInt(True) is -1, which Load converts back to True when it reads the check box setting.
        gf_SaveRegSetting("BQ90", Me.Name, "chkDefault", CInt(chkDefault.Checked))
        ' DefaultNavigator is written only when the box is checked. Unchecking it leaves whatever
        ' default is already stored.
        If chkDefault.Checked = True Then
            gf_SaveRegSetting("BQ90", "GENERAL", "DefaultNavigator", Me.Name)
        End If
        ' Clears the main form's record of the open navigator, so that it reflects that no
        ' navigator is current.
        frmMain.DefInstance.fs_CurrentNavigator = ""

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        ' Disposing here makes IsDisposed true, so DefInstance builds a new form with a full Load
        ' the next time it is used.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Ends a drag when the button is released over the panel.
    ''' </summary>
    Private Sub pnlBilling_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBilling.MouseUp
        _MouseDown = False
    End Sub

    ''' <summary>
    ''' Also ends a drag when the pointer leaves the panel, so a release made elsewhere cannot leave
    ''' the form following the mouse.
    ''' </summary>
    Private Sub pnlBilling_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBilling.MouseLeave
        _MouseDown = False
    End Sub

    ''' <summary>
    ''' Records the screen position (Control.MousePosition), not e.Location. Panel-relative
    ''' coordinates would shift as the form itself moves, while screen coordinates keep the deltas
    ''' correct.
    ''' </summary>
    Private Sub pnlBilling_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBilling.MouseDown
        _StartXY = MousePosition
        _MouseDown = True
    End Sub
#End Region

#Region " Functions "

    ''' <summary>
    ''' Queries the chart data for the selected report and year and binds it, or shows "No Data
    ''' Available" when the result is Nothing or has no rows. It sets the wait cursor while it runs.
    ''' </summary>
    Private Sub fp_BuildChart()
        Dim lds_Chart As DataTable
        Dim ls_SQLString As String
        Dim ls_Year As String
        ' Returns during Load's setup. Load calls this again once fb_FormLoading is cleared.
        If fb_FormLoading = True Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        ls_Year = cmbYear.Text
        ' An empty year falls back to a fixed default, written back to both Text and Value so the
        ' combo shows the year that was actually queried.
        If ls_Year = "" Then
            ls_Year = "2008"
            cmbYear.Text = "2008"
            cmbYear.Value = "2008"
        End If

        ' The query text comes from the report name and year, with an empty third argument, and
        ' runs on the shared connection cnGlobal.
        ls_SQLString = gf_GetChartQuery(cmbReportName.Text, ls_Year, "")
        lds_Chart = gf_GetDataTable(ls_SQLString, cnGlobal)
        If lds_Chart IsNot Nothing Then
            If lds_Chart.Rows.Count > 0 Then
                Chart1.DataSource = lds_Chart
                Chart1.DataBind()
                Chart1.TitleTop.Text = cmbReportName.Text
                ' X labels come from the series labels, are drawn at a custom angle of 225
                ' degrees, and show the month as an abbreviated name through the "MMM" pattern.
                Chart1.Axis.X.Labels.SeriesLabels.Format = CType(0, AxisSeriesLabelFormat)
                Chart1.Axis.X.Labels.Orientation = TextOrientation.Custom
                Chart1.Axis.X.Labels.OrientationAngle = 225

                Chart1.Axis.X.Labels.ItemFormat = CType(4, AxisItemLabelFormat)
                Chart1.Axis.X.Labels.ItemFormatString = "<SERIES_LABEL:MMM>"


                Chart1.Axis.Y.Labels.ItemFormat = CType(4, AxisItemLabelFormat)
                ' The two hours reports use the number format "n", so 1234.5 shows as 1,234.50.
                ' Every other report uses the currency format "c" in the current culture, applied
                ' to both the Y axis and the tooltips.
                Select Case cmbReportName.Text
                    Case "Billable Hours", "Non-Billable Hours"
                        Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:n>"
                        Chart1.Tooltips.FormatString = "<DATA_VALUE:n>"
                    Case Else
                        Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:c>"
                        Chart1.Tooltips.FormatString = "<DATA_VALUE:c>"
                End Select
                ' Keeps zero on the value axis even when all values are far from it.
                Chart1.Data.ZeroAligned = True
                Chart1.Tooltips.HighlightFillColor = Color.DarkSeaGreen
                Chart1.Tooltips.HighlightOutlineColor = Color.SeaGreen
                Chart1.Tooltips.Format = CType(4, TooltipStyle)

                ' The placeholder is hidden only on the data path. Load's visibility check relies
                ' on that.
                Chart1.Visible = True
                lblEmptyChart.Visible = False
            Else
                Chart1.Visible = False
                lblEmptyChart.Visible = True
                lblEmptyChart.Text = "No Data Available"
            End If
        Else
            Chart1.Visible = False
            lblEmptyChart.Visible = True
            lblEmptyChart.Text = "No Data Available"
        End If
        ' Restored only on normal completion. Nothing here catches a failure in the query or the
        ' binding.
        Cursor.Current = Cursors.Default
    End Sub
    
    ''' <summary>
    ''' Blanks the year combo's single column header and applies the shared colour scheme.
    ''' </summary>
    Private Sub cmbYear_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbYear.InitializeLayout
        Me.cmbYear.DisplayLayout.Bands(0).Columns(0).Header.Caption = ""
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
    End Sub
 
    ''' <summary>
    ''' Rebuilds only when the dropdown list closes, so typing into the combo alone does not
    ''' requery.
    ''' </summary>
    Private Sub cmbReportName_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReportName.AfterCloseUp
        fp_BuildChart()
    End Sub
    ''' <summary>
    ''' Closing raises FormClosed, which saves the settings and disposes the form before this
    ''' Dispose call runs.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Sends this navigator behind the other windows without closing it.
    ''' </summary>
    Private Sub lblSendtoBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSendtoBack.Click
        Me.SendToBack()
    End Sub

    ''' <summary>
    ''' Time and expense opens another navigator through the main form, with the key "frmNavTE",
    ''' rather than a menu form.
    ''' </summary>
    Private Sub ImgTimeExp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgTimeExp.Click, lblTimeExp.Click
        frmMain.DefInstance.fp_LoadNavigator("frmNavTE", "")
    End Sub
    ''' <summary>
    ''' Finds the tool by key in the main form's menu and invokes the menu handler for its group
    ''' with a synthetic click. A key with no matching tool does nothing. Keys not listed, such as
    ''' "kMessages", "mnuViewFee" or "mnuViewActivity", fall to mnuView. Layout is suspended and the
    ''' wait cursor shown while the target form opens.
    ''' </summary>
    Private Sub fp_ShowForm(ByVal mnuItem As String)
        Dim mnutool As ToolBase
        Cursor.Current = Cursors.WaitCursor
        Me.SuspendLayout()
        With frmMain.DefInstance
            mnutool = .MainMenu.Tools.Item(mnuItem)
            If mnutool IsNot Nothing Then
                Select Case mnuItem
                    ' Project-related keys go to mnuProjects.
                    Case "mnuProjectsBudget", "mnuDocManagement", "mnuProjectsEstimate", "mnuProjectsReview", "mnuProjectControl"
                        .mnuProjects(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                    ' Time-entry and expense keys go to mnuTimeExp.
                    Case "mnuSheetView", "mnuCalendarView", "mnuViewTimer", "mnuProjectsExpense"
                        .mnuTimeExp(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                    ' Invoicing, payment and retainer keys go to mnuBilling.
                    Case "mnuBillingInvoiceReview", "mnuBillingReview", "mnuBillingApply", "mnuBillingManInv", "mnuRetainerH"
                        .mnuBilling(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                    Case "mnuMoreReports"
                        .mnuReports(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                    ' The remaining single keys each route to their own group: reports, settings
                    ' and wizards.
                    Case "kCurrencyMultiplier"
                        .mnuSettings(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                    Case "mnuBAWWiz"
                        .mnuWizards(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                    Case Else
                        .mnuView(.MainMenu, New ToolClickEventArgs(mnutool, Nothing))
                End Select
            End If
        End With
        Me.ResumeLayout()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each icon shares its Click handler with its caption, so clicking either opens the same form.
    ''' </summary>
    Private Sub ImgEstimate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgEstimate.Click, lblEstimate.Click
        fp_ShowForm("mnuProjectsEstimate")
    End Sub
    Private Sub ImgBudget_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgBudget.Click, lblBudget.Click
        fp_ShowForm("mnuProjectsBudget")
    End Sub
    Private Sub ImgProcessInv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgProcessInv.Click, lblProcessInv.Click
        fp_ShowForm("mnuBillingReview")
    End Sub
    Private Sub ImgManualInv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgManualInv.Click, lblManualInv.Click
        fp_ShowForm("mnuBillingManInv")
    End Sub
    Private Sub ImgReviewInv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgReviewInv.Click, lblReviewInv.Click
        fp_ShowForm("mnuBillingInvoiceReview")
    End Sub
    Private Sub ImgReports_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgReports.Click, lblReports.Click
        fp_ShowForm("mnuMoreReports")
    End Sub
    Private Sub ImgPayment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgPayment.Click, lblPayment.Click
        fp_ShowForm("mnuBillingApply")
    End Sub
    Private Sub ImgRetainer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgRetainer.Click, lblRetainer.Click
        fp_ShowForm("mnuRetainerH")
    End Sub
    Private Sub ImgInvWiz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgInvWiz.Click, lblCredit.Click
        fp_ShowForm("mnuBAWWiz")
    End Sub
    Private Sub ImgMessages_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImgMessages.Click, lblMessages.Click
        fp_ShowForm("kMessages")
    End Sub

    ''' <summary>
    ''' The four fee schedule and code links reach mnuView through fp_ShowForm's Case Else.
    ''' </summary>
    Private Sub lnk1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk1.LinkClicked
        fp_ShowForm("mnuViewFee")
    End Sub
    Private Sub lnk2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk2.LinkClicked
        fp_ShowForm("mnuViewFeeExp")
    End Sub
    Private Sub lnk3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk3.LinkClicked
        fp_ShowForm("mnuViewActivity")
    End Sub
    Private Sub lnk4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk4.LinkClicked
        fp_ShowForm("mnuViewExpense")
    End Sub
    ''' <summary>
    ''' Opens the grouping form for activities. An open grouping form is closed first, and
    ''' gs_GroupingType is set before showing, so the form opens in activity mode with the custom
    ''' activity label in its title. Any error goes to gp_ErrHandler under the context name given.
    ''' </summary>
    Private Sub lnk5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk5.LinkClicked
        On Error GoTo ShowActivityGroup_Err
        ' Unload frmGrouping if it is already loaded.
        If frmMain.DefInstance.IsLoaded("frmGrouping", False) Then frmGrouping.DefInstance.Close()
        gs_GroupingType = "ACTIVITY"

        ' Open the activity group form
        frmGrouping.DefInstance.MdiParent = frmMain.DefInstance
        frmGrouping.DefInstance.Text = gs_ActivityCode_CusLabels(0) & " Groups"
        frmGrouping.DefInstance.txtGroupName.Focus()
        frmGrouping.DefInstance.Show()
        Exit Sub

ShowActivityGroup_Err:
        With Err()
            gp_ErrHandler(.Number, ErrorToString(), "frmActivity_cmdGrouping_Click", False, True)
        End With
    End Sub

    ''' <summary>
    ''' Same sequence as lnk5 but for employee groups, and with no error handler, so failures
    ''' propagate to the caller.
    ''' </summary>
    Private Sub lnk6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk6.LinkClicked
        ' Unload frmGrouping if it is already loaded.
        If frmMain.DefInstance.IsLoaded("frmGrouping", False) Then frmGrouping.DefInstance.Close()
        gs_GroupingType = "EMPLOYEE"

        ' Open the employee group form
        frmGrouping.DefInstance.MdiParent = frmMain.DefInstance
        frmGrouping.DefInstance.Text = gs_Employee_CusLabels(0) & " Group"
        frmGrouping.DefInstance.Show()

    End Sub
    ''' <summary>
    ''' Opens the currency multiplier setting, routed through mnuSettings.
    ''' </summary>
    Private Sub lnk7_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk7.LinkClicked
        fp_ShowForm("kCurrencyMultiplier")
    End Sub

    ''' <summary>
    ''' Every link label gets the same hover look: blue at 9 points, switched back to midnight blue
    ''' at 8 points by the MouseLeave handler below. A new Font keeps the family and style of the
    ''' current one.
    ''' </summary>
    Private Sub lnkRpt1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkRpt1.MouseHover, lnkRpt2.MouseHover, lnkRpt3.MouseHover, lnkRpt4.MouseHover, lnkRpt6.MouseHover, lnkRpt7.MouseHover, lnk1.MouseHover, lnk2.MouseHover _
    , lnk3.MouseHover, lnk4.MouseHover, lnk5.MouseHover, lnk6.MouseHover, lnk7.MouseHover, lnkRpt5.MouseHover
        With CType(sender, LinkLabel)
            .LinkColor = Color.Blue ' color when mouse over
            .Font = New Font(.Font.FontFamily, 9, .Font.Style)
        End With
    End Sub

    Private Sub lnkRpt1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkRpt1.MouseLeave, lnkRpt2.MouseLeave, lnkRpt3.MouseLeave, lnkRpt4.MouseLeave, lnkRpt6.MouseLeave, lnkRpt7.MouseLeave, lnk1.MouseLeave, lnk2.MouseLeave _
    , lnk3.MouseLeave, lnk4.MouseLeave, lnk5.MouseLeave, lnk6.MouseLeave, lnk7.MouseLeave, lnkRpt5.MouseLeave
        With CType(sender, LinkLabel)
            .LinkColor = Color.MidnightBlue ' color when its default
            .Font = New Font(.Font.FontFamily, 8, .Font.Style)
        End With

    End Sub
    ''' <summary>
    ''' Each report link stores its report file name in Tag. The late-bound Tag picks the
    ''' one-argument fp_ShowReport overload, so no date filter is applied.
    ''' </summary>
    Private Sub lnkRpt1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkRpt7.Click, lnkRpt6.Click, lnkRpt4.Click, lnkRpt3.Click, lnkRpt2.Click, lnkRpt1.Click
        fp_ShowReport(sender.tag)
    End Sub
    ''' <summary>
    ''' Previews the report found at gs_ReportDir plus the given file name, with an empty selection
    ''' formula. On Error Resume Next means a missing or failing report is ignored, and the cursor
    ''' is still reset.
    ''' </summary>
    Private Sub fp_ShowReport(ByVal sReportName As String)
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        gp_PrintReport("PV", gs_ReportDir & "\" & sReportName, "", 0, Nothing, Nothing, "", True, "", False)
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Previews a report filtered to a Sunday-to-Saturday week chosen by the calling control's
    ''' name. DayOfWeek counts Sunday as 0. On a Wednesday (3), the current week starts today minus
    ''' 3, and last week starts at the previous Wednesday (today minus 7) minus 3. Each end date is
    ''' its start plus 6 days.
    ''' </summary>
    Private Sub fp_ShowReport(ByVal sReportName As String, ByVal objName As String)
        
        Dim ldt_WeekStart As Date
        Dim ldt_WeekEnd As Date
        Dim sDateString As String
        ldt_WeekStart = DateAdd(DateInterval.Day, -7, Now)
        ldt_WeekStart = DateAdd(DateInterval.Day, ldt_WeekStart.DayOfWeek * -1, ldt_WeekStart)
        ldt_WeekEnd = DateAdd(DateInterval.Day, 6, ldt_WeekStart)
        Dim ldt_WeekStart1 As Date
        Dim ldt_WeekEnd1 As Date
        ldt_WeekStart1 = DateAdd(DateInterval.Day, Date.Today.DayOfWeek * -1, Date.Today)
        ldt_WeekEnd1 = DateAdd(DateInterval.Day, 6, ldt_WeekStart1)
        ' base report date on frame object name
        On Error Resume Next 
        ' "lnkRpt2" and "lnkRpt4" select last week, and "lnkRpt2b" and "lnkRpt4b" select the
        ' current week. Any other name gives an empty formula, meaning no date filter. Only the
        ' year, month and day go into the formula, so the time of day from Now does not matter.
        Select Case objName
            Case "lnkRpt2"
                sDateString = "{TimeEntry.TEDate} >= Date(" & ldt_WeekStart.Year & "," & CStr(ldt_WeekStart.Month) & "," & CStr(ldt_WeekStart.Day) & ") " & _
                                   "AND {TimeEntry.TEDate} <= Date(" & ldt_WeekEnd.Year & "," & CStr(ldt_WeekEnd.Month) & "," & CStr(ldt_WeekEnd.Day) & ") "
            Case "lnkRpt2b"
                sDateString = "{TimeEntry.TEDate} >= Date(" & ldt_WeekStart1.Year & "," & CStr(ldt_WeekStart1.Month) & "," & CStr(ldt_WeekStart1.Day) & ") " & _
                                   "AND {TimeEntry.TEDate} <= Date(" & ldt_WeekEnd1.Year & "," & CStr(ldt_WeekEnd1.Month) & "," & CStr(ldt_WeekEnd1.Day) & ") "
            Case "lnkRpt4"
                sDateString = "{TimeEntry.TEDate} >= Date(" & ldt_WeekStart.Year & "," & CStr(ldt_WeekStart.Month) & "," & CStr(ldt_WeekStart.Day) & ") " & _
                                   "AND {TimeEntry.TEDate} <= Date(" & ldt_WeekEnd.Year & "," & CStr(ldt_WeekEnd.Month) & "," & CStr(ldt_WeekEnd.Day) & ") "
            Case "lnkRpt4b"
                sDateString = "{TimeEntry.TEDate} >= Date(" & ldt_WeekStart1.Year & "," & CStr(ldt_WeekStart1.Month) & "," & CStr(ldt_WeekStart1.Day) & ") " & _
                                   "AND {TimeEntry.TEDate} <= Date(" & ldt_WeekEnd1.Year & "," & CStr(ldt_WeekEnd1.Month) & "," & CStr(ldt_WeekEnd1.Day) & ") "
            Case Else
                sDateString = ""

        End Select

        Cursor.Current = Cursors.WaitCursor
        gp_PrintReport("PV", gs_ReportDir & "\" & sReportName, sDateString, 0, Nothing, Nothing, "", True, "", False)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables, disables and greys the controls from the rights arrays, driven by the index into
    ''' gi_MainSec. It does nothing when security is off.
    ''' </summary>
    Sub fp_SetSecurity()
        Dim i As Integer
        If gb_SecurityOn = False Then
            Exit Sub
        End If
        ' Any failing assignment, such as a missing image file or an index beyond another rights
        ' array, is skipped and the loop carries on.
        On Error Resume Next
        ' Starts at index 1. Indices with no case, or an empty case, leave their controls as
        ' designed. Assigning a right to Enabled converts 0 to False and any other value to True.
        For i = 1 To gi_MainSec.GetUpperBound(0)
            Select Case i
                Case 1
                     lnk3.Enabled = gi_MainSec(i)
                    ' The activity group link needs right 1 plus activity rights 0 and 5. Any one
                    ' of them being "0" disables it.
                    If gi_MainSec(i) = "0" Or gi_ActivitySec(5) = "0" Or gi_ActivitySec(0) = "0" Then
                       lnk5.Enabled = False
                    Else
                        lnk5.Enabled = True
                    End If
                Case 2
                Case 3
                Case 4 'Prepare Billing
                    ' Billing preparation: when allowed, the three invoicing icons and two of
                    ' their captions follow gi_BillReviewSec(2). When denied, they are disabled
                    ' and the chart list is cut to the two hours reports, so Load's chart build
                    ' starts on "Billable Hours".
                    If gi_MainSec(i) <> 0 Then
                        ImgProcessInv.Enabled = gi_BillReviewSec(2)
                        lblProcessInv.Enabled = gi_BillReviewSec(2)
                        ImgManualInv.Enabled = gi_BillReviewSec(2)
                        lblManualInv.Enabled = gi_BillReviewSec(2)
                        ImgInvWiz.Enabled = gi_BillReviewSec(2)
                        ImgInvWiz.Enabled = gi_BillReviewSec(2)
                    Else
                        ImgProcessInv.Enabled = False
                        lblProcessInv.Enabled = False
                        ImgManualInv.Enabled = False
                        lblManualInv.Enabled = False
                        ImgInvWiz.Enabled = False
                        ImgInvWiz.Enabled = False
                        Dim objList2(1) As String
                        objList2(0) = "Billable Hours"
                        objList2(1) = "Non-Billable Hours"
                        Me.cmbReportName.DataSource = objList2
                        Me.cmbReportName.Value = "Billable Hours"
                        Me.cmbReportName.Text = "Billable Hours"
                    End If
                    ' Disabled icons get their grey image. The glow reset code skips disabled
                    ' icons, so the grey image stays.
                    If ImgProcessInv.Enabled = False Then
                        ImgProcessInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "billing_review_75x75_Grey.png"))
                    End If
                    If ImgManualInv.Enabled = False Then
                        ImgManualInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "manual_invoice_75x75_Grey.png"))
                    End If
                     If ImgInvWiz.Enabled = False Then
                        ImgInvWiz.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Invoice_wizard_75x75_Grey.png"))
                    End If

                Case 5 'Budget
                    ImgBudget.Enabled = gi_MainSec(i)
                    lblBudget.Enabled = gi_MainSec(i)
                    If ImgBudget.Enabled = False Then
                        ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75_Grey.png"))
                    End If

                Case 6
                Case 7

                ' Time and expense follows right 8 directly.
                Case 8 'Time and Expense
                    ImgTimeExp.Enabled = gi_MainSec(i)
                    lblTimeExp.Enabled = gi_MainSec(i)
                    If ImgTimeExp.Enabled = False Then
                        ImgTimeExp.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "time_expense_75x75_Grey.png"))
                    End If

                ' The employee group link takes employee right 5 but is forced off when right 9 is
                ' 0.
                Case 9
                    lnk6.Enabled = gi_EmployeeSec(5)
                    If gi_MainSec(i) = 0 Then
                        lnk6.Enabled = False
                    End If
                Case 10

                Case 11
                    lnk1.Enabled = gi_MainSec(i)
                Case 12
                    lnk2.Enabled = gi_MainSec(i)
                Case 13
                    ImgReviewInv.Enabled = gi_MainSec(i)
                    lblReviewInv.Enabled = gi_MainSec(i)
                    If ImgReviewInv.Enabled = False Then
                        ImgReviewInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75_Grey.png"))
                    End If
                Case 14 'Payment
                    ImgPayment.Enabled = gi_MainSec(i)
                    lblPayment.Enabled = gi_MainSec(i)
                    If ImgPayment.Enabled = False Then
                        ImgPayment.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75_Grey.png"))
                    End If
                Case 15

                Case 16
                Case 17

                Case 18
                ' Reports: when denied, the whole report panel is disabled. When allowed, each
                ' report link follows its own standard-report right, and links 4 and 5 follow
                ' right 19 itself.
                Case 19 'Reports
                    ImgReports.Enabled = gi_MainSec(i)
                    lblReports.Enabled = gi_MainSec(i)
                    If ImgReports.Enabled = False Then
                        ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75_Grey.png"))
                        pnlReports.Enabled = False
                    Else
                        pnlReports.Enabled = True
                        lnkRpt1.Enabled = gi_ReportsMenuStandardSec(7)
                        lnkRpt2.Enabled = gi_ReportsMenuStandardSec(6)
                        lnkRpt3.Enabled = gi_ReportsMenuStandardSec(7)
                        lnkRpt4.Enabled = gi_MainSec(19)
                        lnkRpt5.Enabled = gi_MainSec(19)
                        lnkRpt6.Enabled = gi_ReportsMenuStandardSec(7)
                    End If
                Case 20


                Case 21
                    lnk4.Enabled = gi_MainSec(i)
                Case 22

                Case 23

                Case 24

                Case 25

                Case 26

                Case 27

                Case 28

                Case 29

                Case 30

                Case 31

                Case 32

                Case 33

                    ImgEstimate.Enabled = gi_MainSec(i)
                    lblEstimate.Enabled = gi_MainSec(i)
                    If ImgEstimate.Enabled = False Then
                        ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75_Grey.png"))
                    End If
                Case 34

                Case 35

                Case 36
                    ' The currency multiplier link follows right 36.
                    lnk7.Enabled = gi_MainSec(i)
                Case 37
                    ImgMessages.Enabled = gi_MainSec(i)
                    lblMessages.Enabled = gi_MainSec(i)
                    If ImgMessages.Enabled = False Then
                        ImgMessages.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75_Grey.png"))
                    End If
                Case 38

                Case 39
                    ImgRetainer.Enabled = gi_MainSec(i)
                    lblRetainer.Enabled = gi_MainSec(i)
                    If ImgRetainer.Enabled = False Then
                        ImgRetainer.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Retainer_75x75_Grey.png"))
                    End If

                Case 40

                ' Right 41 is applied after case 4, so it overrides case 4's setting of the
                ' invoice wizard icon. It also sets that icon's caption lblCredit.
                Case 41
                    ImgInvWiz.Enabled = gi_MainSec(i)
                    lblCredit.Enabled = gi_MainSec(i)
                    If ImgInvWiz.Enabled = False Then
                        ImgInvWiz.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75_Grey.png"))
                    End If
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Replaces the designer captions with the site's custom names. Each label array's first
    ''' element is used only when it is non-Nothing and not blank. An activity label "Task" gives
    ''' "Task Fee Schedule", "Task" and "Task Group" on the three activity links, plus "Bill By
    ''' Task".
    ''' </summary>
    Friend Sub fp_DisplayCustomLabels()
        'Change the label to match setup
        If gs_Estimate_Cuslabels(0) Is Nothing = False Then
            If gs_Estimate_Cuslabels(0).Trim <> "" Then
                lblEstimate.Text = gs_Estimate_Cuslabels(0)
            End If
        End If
        If gs_Budget_Cuslabels(0) Is Nothing = False Then
            If gs_Budget_Cuslabels(0).Trim <> "" Then
                lblBudget.Text = gs_Budget_Cuslabels(0)
            End If
        End If
        If gs_ActivityCode_CusLabels(0) Is Nothing = False Then
            If gs_ActivityCode_CusLabels(0).Trim <> "" Then
                lnk1.Text = gs_ActivityCode_CusLabels(0) & " Fee Schedule"
                lnk3.Text = gs_ActivityCode_CusLabels(0)
                lnk5.Text = gs_ActivityCode_CusLabels(0) & " Group"
                lnkRpt7.Text = "Bill By " & gs_ActivityCode_CusLabels(0)
            End If
        End If
        If gs_ExpenseCode_CusLabels(0) Is Nothing = False Then
            If gs_ExpenseCode_CusLabels(0).Trim <> "" Then
                lnk2.Text = gs_ExpenseCode_CusLabels(0) & " Fee Schedule"
                lnk4.Text = gs_ExpenseCode_CusLabels(0)
            End If
        End If
        If gs_Employee_CusLabels(0) Is Nothing = False Then
            If gs_Employee_CusLabels(0).Trim <> "" Then
                lnk6.Text = gs_Employee_CusLabels(0) & " Group"
            End If
        End If
        If gs_Client_CusLabels(0) Is Nothing = False Then
            If gs_Client_CusLabels(0).Trim <> "" Then
                lnkRpt3.Text = gs_Client_CusLabels(0) & " Retainer Summary"
                lnkRpt5.Text = "Work In Hand by " & gs_Client_CusLabels(0) & " (dd)"
            End If
        End If
        If gs_Project_CusLabels(0) Is Nothing = False Then
            If gs_Project_CusLabels(0).Trim <> "" Then
                ' Also appends the activity label without checking it. A Nothing activity label
                ' concatenates as an empty string, which leaves a caption ending in "by ".
                lnkRpt6.text = gs_Project_CusLabels(0) & " Time Records by " & gs_ActivityCode_CusLabels(0)
            End If
        End If

    End Sub
   
    ''' <summary>
    ''' Hides the column headers and opens the dropdown at the same width as the control, then
    ''' applies the shared colour scheme.
    ''' </summary>
    Private Sub cmbReportName_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbReportName.InitializeLayout
        Me.cmbReportName.DisplayLayout.Bands(0).ColHeadersVisible = False
        sender.DropDownWidth = sender.Width
        gp_SetColorScheme(sender, True, False, False, False, 10, 0)

    End Sub

    ''' <summary>
    ''' Choosing a year rebuilds the chart with the current report name.
    ''' </summary>
    Private Sub cmbYear_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYear.AfterCloseUp
        fp_BuildChart()
    End Sub

#End Region


    ''' <summary>
    ''' Restores only the three icons grouped with this panel: time and expense, estimate and
    ''' budget. Their Tags and captions are reset, then fb_GlowOn is cleared.
    ''' </summary>
    Private Sub pnlBilling1a_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBilling1a.MouseMove
        If fb_GlowOn = True Then
            If ImgTimeExp.Enabled = True Then
                ImgTimeExp.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "time_expense_75x75.png"))
            End If
            If ImgEstimate.Enabled = True Then
                ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75.png"))
            End If
            If ImgBudget.Enabled = True Then
                ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75.png"))
            End If
            
            If ImgTimeExp.Enabled = True Then
                ImgTimeExp.Tag = 0
            End If
            If ImgEstimate.Enabled = True Then
                ImgEstimate.Tag = 0
            End If
            If ImgBudget.Enabled = True Then
                ImgBudget.Tag = 0
            End If
           
            lblTimeExp.ForeColor = Color.DimGray
            lblEstimate.ForeColor = Color.DimGray
            lblBudget.ForeColor = Color.DimGray
           
            Application.DoEvents()
            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' Restores the four invoicing and report icons grouped with this panel, only when they are
    ''' enabled, then clears fb_GlowOn.
    ''' </summary>
    Private Sub pnlBilling1b_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBilling1b.MouseMove
        If fb_GlowOn = True Then
           
            If ImgProcessInv.Enabled = True Then
                ImgProcessInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "billing_review_75x75.png"))
            End If
            If ImgManualInv.Enabled = True Then
                ImgManualInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "manual_invoice_75x75.png"))
            End If
            If ImgReviewInv.Enabled = True Then
                ImgReviewInv.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75.png"))
            End If
            If ImgReports.Enabled = True Then
                ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75.png"))
            End If
            
            
            If ImgProcessInv.Enabled = True Then
                ImgProcessInv.Tag = 0
            End If
            If ImgManualInv.Enabled = True Then
                ImgManualInv.Tag = 0
            End If
            If ImgReviewInv.Enabled = True Then
                ImgReviewInv.Tag = 0
            End If
            If ImgReports.Enabled = True Then
                ImgReports.Tag = 0
            End If
           

           
            lblProcessInv.ForeColor = Color.DimGray
            lblManualInv.ForeColor = Color.DimGray
            lblReviewInv.ForeColor = Color.DimGray
            lblReports.ForeColor = Color.DimGray
            Application.DoEvents()
            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' Restores the payment, retainer, invoice wizard and messages icons. lblCredit is the caption
    ''' paired with ImgInvWiz.
    ''' </summary>
    Private Sub pnlBilling1c_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBilling1c.MouseMove
        If fb_GlowOn = True Then
            If ImgPayment.Enabled = True Then
                ImgPayment.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75.png"))
            End If
            If ImgRetainer.Enabled = True Then
                ImgRetainer.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Retainer_75x75.png"))
            End If
            If ImgInvWiz.Enabled = True Then
                ImgInvWiz.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Invoice_wizard_75x75.png"))
            End If
            If ImgMessages.Enabled = True Then
                ImgMessages.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Messages_75x75.png"))
            End If
            If ImgPayment.Enabled = True Then
                ImgPayment.Tag = 0
            End If
            If ImgRetainer.Enabled = True Then
                ImgRetainer.Tag = 0
            End If
            If ImgInvWiz.Enabled = True Then
                ImgInvWiz.Tag = 0
            End If
            If ImgMessages.Enabled = True Then
                ImgMessages.Tag = 0
            End If
            lblPayment.ForeColor = Color.DimGray
            lblRetainer.ForeColor = Color.DimGray
            lblCredit.ForeColor = Color.DimGray
            lblMessages.ForeColor = Color.DimGray
            Application.DoEvents()
            fb_GlowOn = False
        End If
    End Sub
End Class
