' Runs a navigator form whose load step restores its saved layout from registry settings, loads
' themed panel backgrounds and icon images from fs_LoadPath, and then fills the tree, labels,
' security and, optionally, the chart. fb_FormLoading is True while the load step applies
' settings, so fp_BuildChart returns at once until the flag is cleared just before the form is
' shown. After that, the chart is built by the load step when auto-load is checked, and again
' whenever either combo closes. Closing writes the geometry, window state and checkbox values back
' to the same keys that loading reads. Each icon's MouseMove handler swaps in a glow image, using
' the icon's Tag as a flag, and sets fb_GlowOn.
Option Strict Off
Option Explicit On
Imports BQExpenseWiz90
Imports BQProjectWiz90

Imports BQCompanyWiz90
Imports BQCCProcess90
Imports BQActivityWiz90
Imports BQClientWiz90
Imports BQEmployeeWiz90
Imports BQInvoicesToLedesExportWiz90

Imports C1.Win.C1Spell
Imports Infragistics.Win.UltraWinToolbars
Imports System.Runtime.InteropServices
Partial Public Class frmNavCompany
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reapplies the current theme to the six main panels. "Blue" maps to no suffix, so Blue gives
    ''' "Company_Pnl_1.jpg", while a theme named "Dark" would give "Company_Pnl_1_Dark.jpg".
    ''' pnlCompany1a and pnlCompany1b are not touched here.
    ''' </summary>
    Friend Sub BQRefresh()
        Dim ls_Theme As String
        If gs_CurrentTheme = "Blue" Then
            ls_Theme = ""
        Else
            ls_Theme = "_" & gs_CurrentTheme

        End If

        ' Image.FromFile throws if the themed file does not exist in fs_LoadPath, so every theme
        ' needs all six panel images.
        pnlCompany.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_1" & ls_Theme & ".jpg"))
        pnlUtilities.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_2" & ls_Theme & ".jpg"))
        pnlChart.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_3" & ls_Theme & ".jpg"))
        pnlWorkflow.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_4" & ls_Theme & ".jpg"))
        pnlReports.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_5" & ls_Theme & ".jpg"))
        pnlSpotlight.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_6" & ls_Theme & ".jpg"))
        ' Forces an immediate repaint so the new backgrounds appear without waiting for the next
        ' paint cycle.
        Me.Refresh()

    End Sub
    Private Sub frmNavCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' While this flag is True, fp_BuildChart returns immediately, so no chart query runs while
        ' combos and panels are being set up.
        fb_FormLoading = True
        Dim li_NormalWidth, li_NormalHeight As Integer
        Dim ls_Theme As String

        If gs_CurrentTheme = "Blue" Then
            ls_Theme = ""
        Else
            ls_Theme = "_" & gs_CurrentTheme

        End If
        ' The chart stays hidden behind the placeholder label until fp_BuildChart binds data and
        ' hides the label.
        Chart1.Visible = False
        lblEmptyChart.Visible = True
        lblEmptyChart.Text = "Generating Chart.."
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Centres a 900x632 frame in the main form's client area, then shifts it 50 px up and
        ' left; for example, a client width of 1200 gives (1200-900)/2-50 = 100.
        Me.Left = CInt((frmMain.DefInstance.ClientSize.Width - 900) / 2) - 50
        Me.Top = CInt((frmMain.DefInstance.ClientSize.Height - 632) / 2) - 50
        li_NormalWidth = 900
        li_NormalHeight = 632

        ' If the main form is smaller than 900x632, the minimum size falls back to this form's
        ' current client size.
        If frmMain.DefInstance.ClientSize.Width < li_NormalWidth Then
            li_NormalWidth = Me.ClientSize.Width
        End If

        If frmMain.DefInstance.ClientSize.Height < li_NormalHeight Then
            li_NormalHeight = Me.ClientSize.Height
        End If

        ' State "2" is what closing writes for a maximized window; any other saved state restores
        ' the saved Left/Top/Width/height, using the computed position and size as defaults.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "State", "0") <> "2" Then
            ' At 120 DPI the default width and height are scaled by these factors, so a height of
            ' 632 becomes CInt(632*0.8566) = 541; saved values still take precedence.
            If gi_CurrentDpi = 120 Then
                Me.SetBounds((CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Left", CStr(Me.Left)))), (CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Top", CStr(Me.Top)))), (CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Width", CStr(CInt(li_NormalWidth * 0.09633))))), (CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "height", CStr(CInt(li_NormalHeight * 0.8566))))))
            Else

                Me.SetBounds((CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Left", CStr(Me.Left)))), (CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Top", CStr(Me.Top)))), (CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "Width", CStr(li_NormalWidth)))), (CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "height", CStr(li_NormalHeight)))))
            End If
        Else
            ' For a saved maximized state, no saved bounds are applied and the window state is set
            ' to Normal.
            Me.WindowState = FormWindowState.Normal
        End If

        ' Negative saved positions are clamped to 0 so the form's top-left corner stays on the
        ' main window.
        If Me.Top < 0 Then
            Me.Top = 0
        End If

        If Me.Left < 0 Then
            Me.Left = 0
        End If

        ' Enforces the minimum size worked out above, whatever size was restored.
        If Me.Width < li_NormalWidth Then
            Me.Width = li_NormalWidth
        End If

        If Me.Height < li_NormalHeight Then
            Me.Height = li_NormalHeight
        End If
        ' With Option Strict Off the stored strings convert implicitly to Boolean; closing saves
        ' CInt(Checked), which is -1 for True and 0 for False, so the values round-trip.
        chkAutoLoad.Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "chkAutoLoad", "-1")
        chkViewbyProject.Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "chkViewbyProject", "0")
        ' The checkbox caption uses the first custom project label, so it follows the user's
        ' renamed terminology.
        chkViewbyProject.Text = "View by " & gs_Project_CusLabels(0)


        chkDefault.Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "chkDefault", "0")

        cmbYear.DataSource = New String() {"2011", "2010", "2009", "2008", "2007", "2006", "2005", "2004", "2003", "2002", "2001", "2000", "1999", "1998", "1997", "1996", "1995"}
        ' The names in this list are passed straight to gf_GetChartQuery; "Billable Hours" and
        ' "Non-Billable Hours" must match the Select Case in fp_BuildChart to get numeric rather
        ' than currency formatting.
        cmbReportName.DataSource = New String() {"Monthly Cash Flow", "Monthly Billing", "Monthly Aging", "Billable Hours", "Non-Billable Hours"}
        cmbReportName.Text = "Monthly Aging"
        cmbReportName.Value = "Monthly Aging"

        ' Each icon starts with its plain 75x75 image; the MouseMove handlers below replace it
        ' with the matching "_Glow" file.
        ImgEmployee.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "employees_75x75.png"))
        ImgAC.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "activity_codes_75x75.png"))
        ImgBackup.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "backup_75x75.png"))
        imgClient.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75.png"))
        ImgEC.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_codes_75x75.png"))
        ImgIR.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75.png"))
        ImgSecurity.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Permissions_75x75.png"))
        ImgPayment.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75.png"))
        IMgProject.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75.png"))
        IMgRestore.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "restore_75x75.png"))
        ImgTutorial.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Tutorial_75x75.png"))
        ImgVendor.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Vendor_75x75.png"))
        ImgCompany.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_75x75.png"))

        ' The same themed file names as BQRefresh; only the 1a and 1b panels use fixed, unthemed
        ' images.
        pnlCompany.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_1" & ls_Theme & ".jpg"))
        pnlCompany1a.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_1a.jpg"))
        pnlCompany1b.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_1b.jpg"))
        pnlUtilities.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_2" & ls_Theme & ".jpg"))
        pnlChart.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_3" & ls_Theme & ".jpg"))
        pnlWorkflow.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_4" & ls_Theme & ".jpg"))
        pnlReports.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_5" & ls_Theme & ".jpg"))
        pnlSpotlight.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_Pnl_6" & ls_Theme & ".jpg"))

        ' A fold tag of "-" means expanded (up arrow, height 632). Any other value collapses the
        ' bottom: the reports and spotlight panels are hidden, Tag becomes "+", and the height
        ' becomes 528. Either height overrides the one restored above.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlFoldBottomTag", "-") = "-" Then

            pnlFoldBottom.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "up.png"))
            Me.Height = 632
        Else
            pnlFoldBottom.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "down.png"))
            pnlReports.Visible = False
            pnlSpotlight.Visible = False
            pnlFoldBottom.Tag = "+"
            Me.Height = 528
        End If

        ' The side fold works the same way: "-" keeps width 900, while anything else hides the
        ' spotlight, utilities and workflow panels and narrows the form to 700.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlFoldSideTag", "-") = "-" Then


            pnlFoldSide.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "left.png"))
            Me.Width = 900
        Else
            pnlFoldSide.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "right.png"))
            pnlSpotlight.Visible = False
            pnlUtilities.Visible = False
            pnlWorkflow.Visible = False
            pnlFoldSide.Tag = "+"
            Me.Width = 700
        End If

        ' Panel positions fall back to their designer values when nothing is saved; the returned
        ' strings convert implicitly to integers.
        pnlReports.Top = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlReportsTop", CStr(pnlReports.Top))
        pnlSpotlight.Top = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlSpotlightTop", CStr(pnlSpotlight.Top))
        pnlSpotlight.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlSpotlightLeft", CStr(pnlSpotlight.Left))

        pnlUtilities.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlUtilitiesLeft", CStr(pnlUtilities.Left))
        pnlWorkflow.Left = GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "pnlWorkflowLeft", CStr(pnlWorkflow.Left))


        ' Lets pending messages run before the loading flag is cleared, so layout changes finish
        ' before any chart build can proceed.
        Application.DoEvents()
        fb_FormLoading = False
        Me.Show()

        gp_ShowRptList()
        ' On the JET provider the Timeentry row count is checked first. Under 30000 rows the tree
        ' is filled and errors from it are discarded; otherwise lblTERefresh is shown and the tree
        ' is left empty. An empty count result skips both branches.
        If gs_DataProvider = "JET" Then
            Dim sSql As String

            sSql = "SELECT COUNT(*) FROM Timeentry;"
            Dim li_recCount As String
            li_recCount = gf_ExecuteQueryScalar(sSql, cnGlobal)

            If li_recCount <> "" Then
                If CDbl(li_recCount) < 30000 Then
                    lblTERefresh.Visible = False
                    Try
                        fp_FillTreeNode()
                    Catch ex As Exception

                    End Try
                Else
                    lblTERefresh.Visible = True

                End If

            End If
        Else
            ' On other providers the tree is always filled, and any exception from it propagates
            ' out of the load handler.
            lblTERefresh.Visible = False

            fp_FillTreeNode()
        End If
        fp_DisplayCustomLabels()
        fp_SetSecurity()
        ' Slot 4 of gi_NavigatorSec controls chart access; without it, both combos are disabled
        ' and only the message label shows.
        If gi_NavigatorSec(4) = 1 Then
            If chkAutoLoad.Checked = True Then
                ' fp_BuildChart hides lblEmptyChart only when rows were returned, so the label's
                ' visibility tells whether the chart has data.
                fp_BuildChart()
                If lblEmptyChart.Visible = False Then
                    Chart1.Visible = True
                End If
            Else
                ' Without auto-load the year is preset to the current year, but nothing is queried
                ' until a combo is closed.
                cmbYear.Text = Date.Today.Year
                cmbYear.Value = Date.Today.Year
                lblEmptyChart.Text = "Select a Year to View Chart"

            End If

        Else
            lblEmptyChart.Text = "No Acess to Charts"
            cmbReportName.Enabled = False
            cmbYear.Enabled = False
            lblEmptyChart.Visible = True
            Chart1.Visible = False

        End If

        fp_LoadLinkLables()

        ' Paired with EndUsageTrack in the close handler, using the same form name.
        If Not objBQInstrumentGlobal Is Nothing Then
            Call objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

    Private Sub frmNavCompany_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form is hidden and pending messages are processed before the settings are written.
        Me.Visible = False
        Application.DoEvents()
        ' A normal window saves its bounds and State "0"; a maximized window saves only State "2",
        ' leaving the previous bounds for the next normal restore; a minimized window writes
        ' neither.
        If Not Me.WindowState = FormWindowState.Maximized And Not Me.WindowState = FormWindowState.Minimized Then
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "Top", Me.Top)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "Height", Me.Height)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "Width", Me.Width)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "Left", Me.Left)
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "State", "2")
        End If

        ' CInt of a Boolean gives -1 or 0, which matches the "-1" and "0" defaults read during
        ' load.
        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "chkAutoLoad", CInt(chkAutoLoad.Checked))
        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "chkViewbyProject", CInt(chkViewbyProject.Checked))

        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Name, "chkDefault", CInt(chkDefault.Checked))

        ' The default-navigator entry is written only when the box is checked; unchecking it
        ' leaves any existing value unchanged.
        If chkDefault.Checked = True Then
            Call GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "DefaultNavigator", Name)
        End If

        ' Clears the main form's record of the open navigator now that this one is closing.
        frmMain.DefInstance.fs_CurrentNavigator = ""

        '-- Record form close event
        If Not objBQInstrumentGlobal Is Nothing Then
            Call objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        ' Disposes the form, which also releases the images loaded into its controls.
        Dispose()
    End Sub

    ''' <summary>
    ''' Builds the chart for the selected report and year: it fetches a DataTable through
    ''' gf_GetChartQuery and binds it to Chart1, or shows "No Data Available". It does nothing while
    ''' fb_FormLoading is set.
    ''' </summary>
    Private Sub fp_BuildChart()
        Dim ldt_DataTable As DataTable
        Dim ls_Year As String
        Dim ls_gSql As String

        If fb_FormLoading = True Then Return
        ' The wait cursor is reset only at the end, so an exception from the query leaves it in
        ' place.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' Appending "" turns a Nothing text into an empty string so the check below covers both.
        ls_Year = cmbYear.Text & ""
        ' An empty year falls back to the current year and is written back to the combo so the
        ' display matches the query.
        If ls_Year = "" Then
            ls_Year = Date.Today.Year
            cmbYear.Text = ls_Year
            cmbYear.Value = ls_Year
        End If

        ls_gSql = gf_GetChartQuery(cmbReportName.Text, ls_Year, "")
        ldt_DataTable = gf_GetDataTable(ls_gSql, cnGlobal)
        ' Both a Nothing result and a table with zero rows lead to the same "No Data Available"
        ' state.
        If ldt_DataTable Is Nothing = False Then
            If ldt_DataTable.Rows.Count > 0 Then

                lblEmptyChart.Visible = False
                Chart1.DataSource = ldt_DataTable
                Chart1.DataBind()
                Chart1.TitleTop.Text = cmbReportName.Text

                ' X labels show each series label formatted as a short month name, rotated to 225
                ' degrees so the labels fit.
                Chart1.Axis.X.Labels.SeriesLabels.Format = Infragistics.UltraChart.Shared.Styles.AxisSeriesLabelFormat.None

                Chart1.Axis.X.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.Custom

                Chart1.Axis.X.Labels.OrientationAngle = 225

                Chart1.Axis.X.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.Custom

                Chart1.Axis.X.Labels.ItemFormatString = "<SERIES_LABEL:MMM>"

                Chart1.Axis.Y.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.Custom
                Dim ls_ReportName As String
                ls_ReportName = cmbReportName.Text
                Select Case ls_ReportName

                    ' Hour reports use plain number formatting; every other report name, including
                    ' any unmatched text, uses currency.
                    Case "Billable Hours", "Non-Billable Hours"
                        Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:n>"
                        Chart1.Tooltips.FormatString = "<DATA_VALUE:n>"
                    Case Else
                        Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:c>"
                        Chart1.Tooltips.FormatString = "<DATA_VALUE:c>"
                End Select
                ' Keeps zero on the value axis so bars are measured from zero rather than from the
                ' smallest value.
                Chart1.Data.ZeroAligned = True

                Chart1.Tooltips.HighlightFillColor = Color.DarkSeaGreen

                Chart1.Tooltips.HighlightOutlineColor = Color.SeaGreen

                Chart1.Tooltips.Format = Infragistics.UltraChart.Shared.Styles.TooltipStyle.Custom
                ' Visibility is set here, so the load handler's own check of lblEmptyChart only
                ' repeats this result.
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
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmbYear_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbYear.InitializeLayout

        ' Change the header caption.
        cmbYear.DisplayLayout.Bands(0).Columns(0).Header.Caption = ""

        ' The first flag passed to gp_SetColorScheme differs from the one cmbReportName uses; both
        ' use size 10.
        gp_SetColorScheme(sender, False, False, False, False, 10, 0)
    End Sub

    Private Sub cmbReportName_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbReportName.InitializeLayout

        ' Hides the column headers so the dropdown list shows only the report names.
        Me.cmbReportName.DisplayLayout.Bands(0).ColHeadersVisible = False

        ' Set the width to the full width of the combo box.
        cmbReportName.DropDownWidth = cmbReportName.Width

        gp_SetColorScheme(sender, True, False, False, False, 10, 0)
    End Sub

    Private Sub cmbYear_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYear.AfterCloseUp
        ' Closing either combo rebuilds the chart with whatever year and report are now selected.
        fp_BuildChart()
    End Sub

    Private Sub cmbReportName_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReportName.AfterCloseUp
        ' Same rebuild as the year combo, so changing the report applies the current year too.
        fp_BuildChart()
    End Sub

    Private Sub ImgEmployee_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgEmployee.MouseMove
        ' Tag is compared with 0 so the glow image is loaded from disk only while Tag is still 0;
        ' setting it to "1" stops repeated file loads on every mouse move.
        If ImgEmployee.Tag = 0 Then
            ImgEmployee.Tag = "1"
            ImgEmployee.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "employees_75x75_Glow.png"))
            lblEmployee.ForeColor = Color.OliveDrab
            ' Lets the swapped image and label colour repaint at once, before further mouse events
            ' are handled.
            Application.DoEvents()
        End If
        ' fb_GlowOn is set on every move, even when the icon is already glowing.
        fb_GlowOn = True
    End Sub

    Private Sub ImgAC_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgAC.MouseMove
        ' Same glow pattern as the employee icon, using the activity-code image and lblAC.
        If ImgAC.Tag = 0 Then
            ImgAC.Tag = "1"
            ImgAC.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "activity_codes_75x75_Glow.png"))
            lblAC.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgBackup_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgBackup.MouseMove
        ' Same glow pattern, using the backup image and lblBackup.
        If ImgBackup.Tag = 0 Then
            ImgBackup.Tag = "1"
            ImgBackup.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "backup_75x75_Glow.png"))
            lblBackup.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub imgClient_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles imgClient.MouseMove
        ' Same glow pattern, using the client image and lblClient.
        If imgClient.Tag = 0 Then
            imgClient.Tag = "1"
            imgClient.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75_Glow.png"))
            lblClient.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgEC_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgEC.MouseMove
        ' Same glow pattern, using the expense-code image and lblEC.
        If ImgEC.Tag = 0 Then
            ImgEC.Tag = "1"
            ImgEC.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_codes_75x75_Glow.png"))
            lblEC.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgIR_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgIR.MouseMove
        ' Same glow pattern, using the invoice-review image and lblIR.
        If ImgIR.Tag = 0 Then
            ImgIR.Tag = "1"
            ImgIR.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "invoice_review_75x75_Glow.png"))
            lblIR.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgSecurity_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgSecurity.MouseMove
        ' Same glow pattern; the file name is "Permissions", matching the name loaded for
        ' ImgSecurity at startup.
        If ImgSecurity.Tag = 0 Then
            ImgSecurity.Tag = "1"
            ImgSecurity.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Permissions_75x75_Glow.png"))
            lblSecurity.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgPayment_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgPayment.MouseMove
        ' Same glow pattern, using the payment image and lblPayment.
        If ImgPayment.Tag = 0 Then
            ImgPayment.Tag = "1"
            ImgPayment.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "payment_75x75_Glow.png"))
            lblPayment.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub IMgProject_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles IMgProject.MouseMove
        ' Same glow pattern, using the project image and lblProject.
        If IMgProject.Tag = 0 Then
            IMgProject.Tag = "1"
            IMgProject.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75_Glow.png"))
            lblProject.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub IMgRestore_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles IMgRestore.MouseMove
        ' Same glow pattern, using the restore image and lblRestore.
        If IMgRestore.Tag = 0 Then
            IMgRestore.Tag = "1"
            IMgRestore.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "restore_75x75_Glow.png"))
            lblRestore.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgTutorial_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgTutorial.MouseMove
        ' Same glow pattern, using the tutorial image and lblTutorial.
        If ImgTutorial.Tag = 0 Then
            ImgTutorial.Tag = "1"
            ImgTutorial.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Tutorial_75x75_Glow.png"))
            lblTutorial.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgVendor_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgVendor.MouseMove
        ' Same glow pattern, using the vendor image and lblVendor.
        If ImgVendor.Tag = 0 Then
            ImgVendor.Tag = "1"
            ImgVendor.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Vendor_75x75_Glow.png"))
            lblVendor.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

    Private Sub ImgCompany_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ImgCompany.MouseMove
        ' Same glow pattern, using the company image and lblCompany; a missing "_Glow" file would
        ' throw from Image.FromFile here as in every other handler.
        If ImgCompany.Tag = 0 Then
            ImgCompany.Tag = "1"
            ImgCompany.BackgroundImage = System.Drawing.Image.FromFile(IO.Path.Combine(fs_LoadPath, "Company_75x75_Glow.png"))
            lblCompany.ForeColor = Color.OliveDrab
            Application.DoEvents()
        End If
        fb_GlowOn = True
    End Sub

End Class
