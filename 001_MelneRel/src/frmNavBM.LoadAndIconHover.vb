' Sets up a borderless navigation form and gives its icons a hover "glow" effect. On load it
' restores the saved window bounds from the registry, fills the two combo boxes and loads the
' panel and icon images. It then applies custom labels and security and builds the chart if the
' user has access. The glow works through shared state. An icon's MouseMove swaps in a "_Glow"
' image, colours its label OliveDrab, sets the icon's Tag to 1 and sets fb_GlowOn. A panel's
' MouseMove, seeing fb_GlowOn, restores the normal images and labels for its own group of icons,
' resets their Tags to 0 and clears the flag. The Tags must be 0 before any hover happens, which
' the Load handler ensures.
Option Explicit On

Partial Public Class frmNavBM
    Inherits System.Windows.Forms.Form

#Region " Procedures "

#Region " Not Cleaned up "

    ''' <summary>
    ''' Reapplies the theme backgrounds to the five main panels after gs_CurrentTheme changes, then
    ''' repaints. "Blue" maps to the unsuffixed file; any other theme appends "_" and its name, so a
    ''' theme "Green" loads "BM_pnl1_Green.jpg". The sub-panels pnlBM1a to pnlBM1c and the icons are
    ''' left alone because their images carry no theme suffix.
    ''' </summary>
    Friend Sub BQRefresh()
        Dim s_Theme As String
        Dim s_Suffix As String

        'Picture boxes
        'If gs_Theme has already been inited ot sometging meaningfull
        'Set BackgroundImage to that theme images
        s_Theme = gs_CurrentTheme
        If s_Theme = "Blue" Then
            s_Suffix = ""
        Else
            s_Suffix = "_" & s_Theme
        End If

        ' Image.FromFile throws if the themed file is not in fs_LoadPath, so every theme name
        ' needs all five BM_pnl files.
        pnlBM.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl1" & s_Suffix & ".jpg"))
        pnlTools.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl2" & s_Suffix & ".jpg"))
        pnlChart.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl3" & s_Suffix & ".jpg"))
        pnlLinks.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl4" & s_Suffix & ".jpg"))
        pnlReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl5" & s_Suffix & ".jpg"))

        ' Refresh invalidates the form and its children and repaints them at once, so the new
        ' backgrounds show immediately.
        Refresh()

    End Sub

    Private Sub frmNavBM_Load( _
              ByVal sender As System.Object, _
              ByVal e As System.EventArgs) _
       Handles MyBase.Load

        'fb_FormLoading is used when cmbYear has Text_Changed
        'Text_Changed event fires 3 times.
        'Set a toggle to ignore the 1st two events.
        fb_FormLoading = True
        ' Same suffix rule as BQRefresh; the two must stay in step or Load and a later theme
        ' refresh would pick different files.
        Dim s_Suffix As String
        If gs_CurrentTheme = "Blue" Then
            s_Suffix = ""
        Else
            s_Suffix = "_" & gs_CurrentTheme
        End If

        ' Placeholder shown while the chart is hidden. The chart is revealed below only if
        ' fp_BuildChart has hidden this label.
        lblEmptyChart.Visible = True
        lblEmptyChart.Text = "Generating Data..."
        Chart1.Visible = False

        'Window state
        FormBorderStyle = FormBorderStyle.None
        ' Origin becomes the fallback position passed to the registry reads when no Left/Top has
        ' been saved.
        Left = 0
        Top = 0

        ' Default and minimum size of the form: 890 by 632.
        Dim i_MinDefWidth As Integer = 890
        Dim i_MinDefHeight As Integer = 632

        ' If the main window's client area is narrower than 890, the minimum falls back to this
        ' form's own designer ClientSize width instead; the height check below does the same.
        If frmMain.DefInstance.ClientSize.Width < i_MinDefWidth _
        Then i_MinDefWidth = ClientSize.Width

        If frmMain.DefInstance.ClientSize.Height < i_MinDefHeight _
        Then i_MinDefHeight = ClientSize.Height

        ' A saved "State" of "2" means the form was maximized; any other value, including the
        ' default "0", restores saved bounds. The registry returns strings, which are converted
        ' implicitly to SetBounds' integer parameters.
        If (GetRegistrySettings.gf_GetRegSetting _
            ("BQ90", Name, "State", "0")) <> "2" Then
            ' At 120 DPI the default size is scaled from the minimum: 890 * 0.09633 gives
            ' CInt(85.73) = 86 wide and 632 * 0.8566 gives CInt(541.37) = 541 high. These defaults
            ' apply only when nothing is saved, and the width and height clamps below then raise
            ' them to the minimum.
            If gi_CurrentDpi = 120 Then
                SetBounds _
                    (GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "Left", CStr(Left)), _
                    GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "Top", CStr(Top)), _
                    GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "Width", CStr(CInt(i_MinDefWidth * 0.09633))), _
                    GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "height", CStr(CInt(i_MinDefHeight * 0.8566))))
            Else
                ' At any other DPI the default size is the minimum size itself.
                SetBounds _
                    (GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "Left", CStr(Left)), _
                    GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "Top", CStr(Top)), _
                    GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "Width", CStr(i_MinDefWidth)), _
                    GetRegistrySettings.gf_GetRegSetting _
                        ("BQ90", Name, "height", CStr(i_MinDefHeight)))
            End If
        Else
            ' When maximized, saved Left/Top/Width/Height are not read at all.
            WindowState = FormWindowState.Maximized
        End If

        ' Clamps keep the form's top-left corner from going off-screen and keep it no smaller than
        ' the minimum, whatever the registry held.
        If Top < 0 Then Top = 0
        If Left < 0 Then Left = 0
        If Width < i_MinDefWidth Then Width = i_MinDefWidth
        If Height < i_MinDefHeight Then Height = i_MinDefHeight

        ' CBool on the stored string: "0" gives False and "1" gives True; a non-numeric,
        ' non-boolean string would throw InvalidCastException.
        chkDefault.Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Name, "chkDefault", "0"))

        ' cmbYear drop down
        Dim as_Year() As String = {"All", "2011", "2010", "2009", "2008", "2007", "2006", "2005", _
                                "2004", "2003", "2002", "2001", "2000", "1999", "1998", _
                                "1997", "1996", "1995"}
        ' The year list is fixed in code, so newer years have to be added to the array by hand.
        cmbYear.DataSource = as_Year

        ' cmbReportName drop down
        Dim RptChoice() As String = {"Top Ten " & gs_Client_CusLabels(0) & "s", _
                                     "Top Ten " & gs_Project_CusLabels(0) & "s", _
                                     "UnBilled Time", "Billable Hours", _
                                     "Non-Billable Hours", "Earned Value"}

        ' The first two entries are built from custom label 0 plus "s", so a client label "Client"
        ' yields "Top Ten Clients".
        cmbReportName.DataSource = RptChoice
        ' Text and Value are both set to exactly the first list entry so fp_BuildChart, which keys
        ' off cmbReportName, starts on the first report; the strings must match the array entry
        ' character for character.
        cmbReportName.Text = "Top Ten " & gs_Client_CusLabels(0) & "s"
        cmbReportName.Value = "Top Ten " & gs_Client_CusLabels(0) & "s"


        ' Tag 0 means the icon shows its normal image and 1 means it shows its glow image. Every
        ' icon MouseMove handler tests this, so it must be set before any hover.
        imgClient.Tag = 0
        ImgEstimate.Tag = 0
        ImgClientGroup.Tag = 0
        ImgProject.Tag = 0
        ImgBudget.Tag = 0
        ImgProjectGroup.Tag = 0
        ImgSFS.Tag = 0
        ImgEFS.Tag = 0
        ImgProjectControl.Tag = 0
        ImgReports.Tag = 0
        ImgDM.Tag = 0
        ImgFind.Tag = 0
        ImgChange.Tag = 0
        ImgCustomize.Tag = 0

        ' Normal, unthemed icon images; the panel MouseMove handlers reload these same file names
        ' to undo a glow.
        imgClient.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75.png"))
        ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75.png"))
        ImgClientGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Groups_75x75.png"))
        ImgProject.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75.png"))
        ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75.png"))
        ImgProjectGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "projectGroups_75x75.png"))
        ImgSFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "service_fee_sch_75x75.png"))
        ImgEFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_fee_sch_75x75.png"))
        ImgProjectControl.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_control_75x75.png"))
        ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75.png"))
        ImgDM.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "DocumentManagement_75x75.png"))
        ImgFind.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Find_75x75.png"))
        ImgChange.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Change_75x75.png"))
        ImgCustomize.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "custom_label_75x75.png"))
        ' Themed main panels follow the suffix rule; sub-panels 1a to 1c always use their single
        ' unthemed file.
        pnlBM.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl1" & s_Suffix & ".jpg"))
        pnlBM1a.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl1a.jpg"))
        pnlBM1b.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl1b.jpg"))
        pnlBM1c.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl1c.jpg"))
        pnlTools.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl2" & s_Suffix & ".jpg"))
        pnlChart.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl3" & s_Suffix & ".jpg"))
        pnlLinks.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl4" & s_Suffix & ".jpg"))
        pnlReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "BM_pnl5" & s_Suffix & ".jpg"))

        ' Pumps pending messages so the loaded images and the "Generating Data..." label paint
        ' while fb_FormLoading is still True, before the work below runs.
        Application.DoEvents()

        'Reset toggle
        fb_FormLoading = False

        'Apply Custom Labels and Security Settings
        gp_ShowRptList()
        ' The hover handlers restore normal images only for icons whose Enabled is True, so an
        ' icon disabled during this setup keeps whatever image it has at that point.
        fp_DisplayCustomLabels()
        fp_SetSecurity()

        'Build Chart
        'fp_BuildChart  keys off  cmbReportName
        If gi_NavigatorSec(7) = 1 Then
            ' fp_BuildChart signals data by hiding lblEmptyChart; if the label stays visible the
            ' chart stays hidden.
            fp_BuildChart()
            'Only show chart if data was returned
            If lblEmptyChart.Visible = False Then Chart1.Visible = True
        Else
            lblEmptyChart.Text = "No Acess to Charts"
            cmbReportName.Enabled = False
            cmbYear.Enabled = False
            lblEmptyChart.Visible = True
            Chart1.Visible = False
        End If

        'Track usage
        If (objBQInstrumentGlobal Is Nothing) = False Then _
            objBQInstrumentGlobal.StartUsageTrack(Name)

        Tag = "Business Management"

    End Sub

    ''' <summary>
    ''' Does two jobs. It clears a glow on any of the ten business icons (not the four tools icons)
    ''' once the pointer reaches the panel, and it drags the borderless form.
    ''' </summary>
    Private Sub pnlBM_MouseMove(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pnlBM.MouseMove
        ' fb_GlowOn makes the image reload happen once after a glow, rather than on every mouse
        ' move over the panel.
        If fb_GlowOn = True Then
            If imgClient.Enabled = True Then _
            imgClient.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75.png"))
            If ImgEstimate.Enabled = True Then _
            ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75.png"))
            If ImgClientGroup.Enabled = True Then _
            ImgClientGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Groups_75x75.png"))
            If ImgProject.Enabled = True Then _
            ImgProject.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75.png"))
            If ImgBudget.Enabled = True Then _
            ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75.png"))
            If ImgProjectGroup.Enabled = True Then _
            ImgProjectGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "projectGroups_75x75.png"))
            If ImgSFS.Enabled = True Then _
            ImgSFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "service_fee_sch_75x75.png"))
            If ImgEFS.Enabled = True Then _
            ImgEFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_fee_sch_75x75.png"))
            If ImgProjectControl.Enabled = True Then _
            ImgProjectControl.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_control_75x75.png"))
            If ImgReports.Enabled = True Then _
            ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75.png"))

            ' Resetting Tag to 0 re-arms each icon's handler so the next hover glows again. Tags
            ' are reset even for disabled icons whose image was not swapped.
            imgClient.Tag = 0
            ImgEstimate.Tag = 0
            ImgClientGroup.Tag = 0
            ImgProject.Tag = 0
            ImgBudget.Tag = 0
            ImgProjectGroup.Tag = 0
            ImgSFS.Tag = 0
            ImgEFS.Tag = 0
            ImgProjectControl.Tag = 0
            ImgReports.Tag = 0

            lblClient.ForeColor = Color.DimGray
            lblEstimate.ForeColor = Color.DimGray
            lblClientGroup.ForeColor = Color.DimGray
            lblProject.ForeColor = Color.DimGray
            lblBudget.ForeColor = Color.DimGray
            lblProjectGroup.ForeColor = Color.DimGray
            lblSFS.ForeColor = Color.DimGray
            lblEFS.ForeColor = Color.DimGray
            lblEmployeeControl.ForeColor = Color.DimGray
            lblReports.ForeColor = Color.DimGray

            Application.DoEvents()
            fb_GlowOn = False
        End If

        ' Drag uses the shared _MouseDown flag and _StartXY point. Example: start (100,100) and
        ' cursor now (110,95) give an offset of (10,-5), so the form moves 10 right and 5 up.
        ' _StartXY becomes (110,95) so the next move measures from there.
        If _MouseDown Then
            ' MousePosition is in screen coordinates, so moving the form under the cursor does not
            ' distort the next offset the way panel-relative e.Location would.
            Dim offsetX As Integer = MousePosition.X - _StartXY.X
            Dim offsetY As Integer = MousePosition.Y - _StartXY.Y

            _StartXY = MousePosition

            ' Suspending layout lets the Left and Top changes apply together before layout
            ' resumes.
            SuspendLayout()

            Left += offsetX
            Top += offsetY

            ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Covers the client, estimate and client-group icons only. fb_GlowOn is cleared whichever icon
    ''' set it, but only this group's images and labels are restored here.
    ''' </summary>
    Private Sub pnlBM1a_MouseMove(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pnlBM1a.MouseMove
        If fb_GlowOn = True Then
            If imgClient.Enabled = True Then _
            imgClient.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75.png"))
            If ImgEstimate.Enabled = True Then _
            ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75.png"))
            If ImgClientGroup.Enabled = True Then _
            ImgClientGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Groups_75x75.png"))

            imgClient.Tag = 0
            ImgEstimate.Tag = 0
            ImgClientGroup.Tag = 0

            lblClient.ForeColor = Color.DimGray
            lblEstimate.ForeColor = Color.DimGray
            lblClientGroup.ForeColor = Color.DimGray

            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the project, budget and project-group icons only.
    ''' </summary>
    Private Sub pnlBM1b_MouseMove(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pnlBM1b.MouseMove
        If fb_GlowOn = True Then

            If ImgProject.Enabled = True Then _
            ImgProject.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75.png"))
            If ImgBudget.Enabled = True Then _
            ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75.png"))
            If ImgProjectGroup.Enabled = True Then _
            ImgProjectGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "projectGroups_75x75.png"))

            ImgProject.Tag = 0
            ImgBudget.Tag = 0
            ImgProjectGroup.Tag = 0

            lblProject.ForeColor = Color.DimGray
            lblBudget.ForeColor = Color.DimGray
            lblProjectGroup.ForeColor = Color.DimGray

            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the fee-schedule, project-control and reports icons; ImgProjectControl
    ''' pairs with lblEmployeeControl, as in the glow handler.
    ''' </summary>
    Private Sub pnlBM1c_MouseMove(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pnlBM1c.MouseMove
        If fb_GlowOn = True Then

            If ImgSFS.Enabled = True Then _
            ImgSFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "service_fee_sch_75x75.png"))
            If ImgEFS.Enabled = True Then _
            ImgEFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_fee_sch_75x75.png"))
            If ImgProjectControl.Enabled = True Then _
            ImgProjectControl.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_control_75x75.png"))
            If ImgReports.Enabled = True Then _
            ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75.png"))

            ImgSFS.Tag = 0
            ImgEFS.Tag = 0
            ImgProjectControl.Tag = 0
            ImgReports.Tag = 0

            lblSFS.ForeColor = Color.DimGray
            lblEFS.ForeColor = Color.DimGray
            lblEmployeeControl.ForeColor = Color.DimGray
            lblReports.ForeColor = Color.DimGray

            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' The only handler here that restores the four tools icons; unlike pnlBM it does not drag the
    ''' form.
    ''' </summary>
    Private Sub pnlTools_MouseMove(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pnlTools.MouseMove
        If fb_GlowOn = True Then

            If ImgDM.Enabled = True Then _
            ImgDM.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "DocumentManagement_75x75.png"))
            If ImgFind.Enabled = True Then _
            ImgFind.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Find_75x75.png"))
            If ImgChange.Enabled = True Then _
            ImgChange.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Change_75x75.png"))
            If ImgCustomize.Enabled = True Then _
            ImgCustomize.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "custom_label_75x75.png"))
            ImgDM.Tag = 0
            ImgFind.Tag = 0
            ImgChange.Tag = 0
            ImgCustomize.Tag = 0

            lblDM.ForeColor = Color.DimGray
            lblFind.ForeColor = Color.DimGray
            lblChange.ForeColor = Color.DimGray
            lblCustomize.ForeColor = Color.DimGray

            Application.DoEvents()
            fb_GlowOn = False
        End If
    End Sub

    ''' <summary>
    ''' Common icon pattern. While Tag is 0 it loads the glow image, colours the label, pumps
    ''' messages so the change paints at once, sets fb_GlowOn and sets Tag to 1. Further moves over
    ''' the same icon then do nothing until a panel handler resets the Tag. sender.tag relies on
    ''' late binding.
    ''' </summary>
    Private Sub ImgClient_MouseMove(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles imgClient.MouseMove
        If sender.tag = 0 Then
            imgClient.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75_Glow.png"))
            lblClient.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the estimate icon and its label.
    ''' </summary>
    Private Sub ImgEstimate_MouseMove(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgEstimate.MouseMove
        If sender.tag = 0 Then
            ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75_Glow.png"))
            lblEstimate.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the client-group icon; pnlBM and pnlBM1a undo it.
    ''' </summary>
    Private Sub ImgClientGroup_MouseMove(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles ImgClientGroup.MouseMove
        If sender.tag = 0 Then
            ImgClientGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Groups_75x75_Glow.png"))
            lblClientGroup.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the project icon; pnlBM and pnlBM1b undo it.
    ''' </summary>
    Private Sub ImgProject_MouseMove(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgProject.MouseMove
        If sender.tag = 0 Then
            ImgProject.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75_Glow.png"))
            lblProject.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the budget icon.
    ''' </summary>
    Private Sub ImgBudget_MouseMove(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgBudget.MouseMove
        If sender.tag = 0 Then
            ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75_Glow.png"))
            lblBudget.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the project-group icon.
    ''' </summary>
    Private Sub ImgProjectGroup_MouseMove(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgProjectGroup.MouseMove
        If sender.tag = 0 Then
            ImgProjectGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "projectGroups_75x75_Glow.png"))
            lblProjectGroup.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the service fee schedule icon; pnlBM and pnlBM1c undo it.
    ''' </summary>
    Private Sub ImgSFS_MouseMove(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgSFS.MouseMove
        If sender.tag = 0 Then
            ImgSFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "service_fee_sch_75x75_Glow.png"))
            lblSFS.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the expense fee schedule icon.
    ''' </summary>
    Private Sub ImgEFS_MouseMove(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgEFS.MouseMove
        If sender.tag = 0 Then
            ImgEFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_fee_sch_75x75_Glow.png"))
            lblEFS.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern; the icon's label is lblEmployeeControl, which the restore handlers also
    ''' reset.
    ''' </summary>
    Private Sub ImgProjectControl_MouseMove(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgProjectControl.MouseMove
        If sender.tag = 0 Then
            ImgProjectControl.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_control_75x75_Glow.png"))
            lblEmployeeControl.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the reports icon.
    ''' </summary>
    Private Sub ImgReports_MouseMove(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgReports.MouseMove
        If sender.tag = 0 Then
            ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75_Glow.png"))
            lblReports.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for a tools icon; only pnlTools restores it.
    ''' </summary>
    Private Sub ImgDM_MouseMove(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgDM.MouseMove
        If sender.tag = 0 Then
            ImgDM.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "DocumentManagement_75x75_Glow.png"))
            lblDM.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

    ''' <summary>
    ''' Same glow pattern for the find icon, which pnlTools also restores.
    ''' </summary>
    Private Sub ImgFind_MouseMove(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ImgFind.MouseMove
        If sender.tag = 0 Then
            ImgFind.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Find_75x75_Glow.png"))
            lblFind.ForeColor = Color.OliveDrab
            Application.DoEvents()
            fb_GlowOn = True
            sender.tag = 1
        End If
    End Sub

#End Region

#End Region

End Class
