' Drives the navigator form's chart panel, its saved window layout and its permission-based menu
' state. Choosing a report or a year in the two drop-downs leads to fp_BuildChart. It runs the
' query mdlGProc builds, binds the resulting DataTable to Chart1 and sets the axis and tooltip
' formats by report name, or shows lblEmptyChart when no rows come back. Picking Earned Value
' turns cmbYear into a project picker, and picking any other report restores the year list, so
' each AfterCloseUp handler changes the combos before rebuilding the chart. fp_SetSecurity enables
' or greys icons and links from gi_MainSec, fp_DisplayCustomLabels renames labels from the custom
' label arrays, and closing the form saves its bounds and state through gf_SaveRegSetting.
Imports Infragistics.UltraChart.Shared.Styles
Imports Infragistics.UltraChart.Resources
Imports Infragistics.UltraChart.Resources.Appearance

Partial Public Class frmNavBM
	Inherits System.Windows.Forms.Form


#Region "MenuHighlighting"
	''' <summary>
	''' Tag works as a flag: 0 loads the glow image from fs_LoadPath and sets Tag to 1, so later
	''' MouseMove events over the icon skip the file load.
	''' </summary>
	Private Sub ImgChange_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ImgChange.MouseMove
		If sender.tag = 0 Then
			ImgChange.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Change_75x75_Glow.png"))
			lblChange.ForeColor = Color.OliveDrab
			' DoEvents lets the new image and label colour paint at once.
			Application.DoEvents()
			fb_GlowOn = True
			sender.tag = 1
		End If
	End Sub

	''' <summary>
	''' Same Tag-flag pattern as the Change icon, using the custom label glow image.
	''' </summary>
	Private Sub ImgCustomize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ImgCustomize.MouseMove
		If sender.tag = 0 Then
			ImgCustomize.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "custom_label_75x75_Glow.png"))
			lblCustomize.ForeColor = Color.OliveDrab
			Application.DoEvents()
			fb_GlowOn = True
			sender.tag = 1
		End If
	End Sub


#End Region


#Region " Form Procedures "

	Private Sub frmNavBM_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Application.DoEvents()

		' Only a normal window saves its bounds, with State "0". A maximized window saves only
		' State "2", so the last normal bounds stay stored. A minimized window saves neither
		' bounds nor state.
		If Me.WindowState <> FormWindowState.Maximized And Me.WindowState <> FormWindowState.Minimized Then
			GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
			GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
			GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
			GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
			GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
		ElseIf Me.WindowState = FormWindowState.Maximized Then
			GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
		End If
		' CInt(True) is -1 in Visual Basic, so a checked box is stored as -1 and an unchecked one
		' as 0.
		GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "chkDefault", CInt(chkDefault.Checked))

		' An unchecked box writes nothing here, so any DefaultNavigator value already stored under
		' GENERAL is left as it was.
		If chkDefault.Checked Then GetRegistrySettings.gf_SaveRegSetting("BQ90", "GENERAL", "DefaultNavigator", Me.Name)

		' Clears the main form's current navigator name and, when the usage object exists, ends
		' usage tracking for this form's name.
		frmMain.DefInstance.fs_CurrentNavigator = ""
		If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)

		Me.Dispose()
	End Sub

	Private Sub fp_BuildChart()
		Dim ls_query As String
		Dim lo_Rst As DataTable

		' Skipped while fb_FormLoading is set, so combo events raised during load do not run
		' queries.
		If fb_FormLoading Then Exit Sub

		Cursor.Current = Cursors.WaitCursor
		Application.DoEvents()

		Dim ls_year As String = cmbYear.Text
		' An empty year falls back to "2008", and that value is written back to both Text and
		' Value so the combo shows the year that was queried.
		If ls_year = "" Then
			ls_year = "2008"
			cmbYear.Text = "2008"
			cmbYear.Value = "2008"
		End If

		' For Earned Value, cmbYear holds a project ID (see cmbReportName_AfterCloseUp), so the
		' same text goes in as both the second and third argument. Other reports pass an empty
		' third argument.
		If cmbReportName.Text = "Earned Value" Then
			ls_query = mdlGProc.gf_GetChartQuery(cmbReportName.Text, ls_year, cmbYear.Text)
		Else
			ls_query = mdlGProc.gf_GetChartQuery(cmbReportName.Text, ls_year, "")
		End If
		lo_Rst = mdlGProc.gf_GetDataTable(ls_query, cnGlobal)
		' A null table and a table with no rows both end the same way: the chart is hidden and "No
		' Data Available" is shown.
		If Not lo_Rst Is Nothing Then
			If lo_Rst.Rows.Count > 0 Then
				Chart1.DataSource = lo_Rst
				Chart1.DataBind()
				Chart1.TitleTop.Text = cmbReportName.Text

				Chart1.Axis.X.Labels.SeriesLabels.Format = AxisSeriesLabelFormat.None
				Chart1.Axis.X.Labels.ItemFormat = AxisItemLabelFormat.Custom
				' Earned Value labels each item with vertical text. Every other report shows the
				' series label as an abbreviated month name, rotated 215 degrees.
				Select Case cmbReportName.Text
					Case "Earned Value"
						Chart1.Axis.X.Labels.ItemFormatString = "<ITEM_LABEL:>"
						Chart1.ColumnChart.ColumnSpacing = 1
						Chart1.Axis.X.Labels.OrientationAngle = 0
						Chart1.Axis.X.Labels.Orientation = TextOrientation.VerticalRightFacing
					Case Else
						Chart1.Axis.X.Labels.ResetHorizontalAlign()
						Chart1.Axis.X.Labels.ResetVerticalAlign()
						Chart1.Axis.X.Labels.ItemFormatString = "<SERIES_LABEL:MMM>"
						Chart1.Axis.X.Labels.Orientation = TextOrientation.Custom
						Chart1.Axis.X.Labels.OrientationAngle = 215
				End Select

				Chart1.Axis.Y.Labels.ItemFormat = AxisItemLabelFormat.Custom
				' The two hours reports format the axis and tooltips as plain numbers. Every other
				' report, Earned Value included, uses currency format.
				Select Case cmbReportName.Text
					Case "Billable Hours", "Non-Billable Hours"
						Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:n>"
						Chart1.Tooltips.FormatString = "<DATA_VALUE:n>"
					Case Else
						Chart1.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:c>"
						Chart1.Tooltips.FormatString = "<DATA_VALUE:c>"
				End Select

				Chart1.Data.ZeroAligned = True
				Chart1.Tooltips.HighlightFillColor = Color.DarkSeaGreen
				Chart1.Tooltips.HighlightOutlineColor = Color.SeaGreen
				Chart1.Tooltips.Format = TooltipStyle.Custom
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
		' Blanks the single column caption of the year/project drop-down.
		cmbYear.DisplayLayout.Bands(0).Columns(0).Header.Caption = ""
		mdlGProc.gp_SetColorScheme(sender, 0, 0, 0, 0, 10, 0)
	End Sub

	Private Sub cmbReportName_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbReportName.InitializeLayout
		cmbReportName.DisplayLayout.Bands(0).ColHeadersVisible = False
		' Makes the drop-down list as wide as the combo itself.
		cmbReportName.DropDownWidth = cmbReportName.Width
		mdlGProc.gp_SetColorScheme(sender, 1, 0, 0, 0, 10, 0)
	End Sub

	Private Sub cmbYear_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbYear.AfterCloseUp
		' UnBilled Time does not accept "All": the text is replaced with the current year before
		' the chart is built.
		If cmbReportName.Text = "UnBilled Time" And cmbYear.Text = "All" Then cmbYear.Text = Year(Now())
		fp_BuildChart()
	End Sub

	Private Sub cmbReportName_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReportName.AfterCloseUp
		Dim atmp As String()
		Dim lo_Rst As DataTable


		If cmbReportName.Text = "Earned Value" Then
			' Lists projects that have TE rows, or EL rows with TEBill = 0, grouped by project ID.
			' The HAVING clause keeps only groups whose largest ProjectConAmt is above 0.
			Dim ls_sql As String = "SELECT Project.ProjectID, " & _
										"Max(Project.ProjectName) AS Name " & _
										"FROM Project INNER JOIN TimeExpense " & _
										"ON Project.ProjectID = TimeExpense.ProjectID " & _
										"WHERE (((TimeExpense.DataTbl)='TE')) OR (((TimeExpense.DataTbl)='EL' And TEBill=0)) "
			' With security on and a user other than SUPERVISOR (compared case-insensitively), the
			' filter on the user's EmployeeID is added to both WHERE and HAVING. Single quotes in
			' the ID are doubled.
			If gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
				ls_sql &= "AND (Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
			End If
			ls_sql &= "GROUP BY Project.ProjectID " & _
										"HAVING(((Max(Project.ProjectConAmt)) > 0)) "
			If gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
				ls_sql &= "AND (Max(Project.EmployeeID) = '" & Replace(gs_UserID, "'", "''") & "') "
			End If
			ls_sql &= "ORDER BY Project.ProjectID;"

			lo_Rst = gf_GetDataTable(ls_sql, cnGlobal)
			' A null table is treated the same as an empty one.
			If lo_Rst IsNot Nothing AndAlso lo_Rst.Rows.Count > 0 Then
				' The project table replaces the year list as cmbYear's source. The first row's
				' first cell, the ProjectID, becomes the text that fp_BuildChart then sends.
				cmbYear.DataSource = lo_Rst
				cmbYear.Rows(0).Selected = True
				cmbYear.Text = cmbYear.Rows(0).Cells(0).Value
				lblYear.Text = "for " & gs_Project_CusLabels(0)
			Else
				' With no projects, the user is told, the report combo's first row is selected
				' again, and the handler exits without rebuilding the chart.
				MsgBox("There are no " + gs_Project_CusLabels(0) + "s available for this chart", MsgBoxStyle.Information, "Message")
				cmbReportName.Rows(0).Selected = True
				Exit Sub
			End If
		Else
			' A first row with more than one cell means cmbYear still holds the two-column project
			' table. The one-column year array replaces it, and the current year is selected.
			If cmbYear.Rows(0).Cells.Count > 1 Then
				'Since the combo was previously used for earned value, we need to reset the source
				atmp = {"All", "2011", "2010", "2009", "2008", "2007", "2006", "2005", "2004", "2003", "2002", "2001", "2000", "1999", "1998", "1997", "1996", "1995"}
				cmbYear.DataSource = atmp
				cmbYear.Text = Date.Today.Year
				lblYear.Text = "for Year"
			End If
		End If

		' Runs for every path that reaches here, after cmbYear has been set up for the chosen
		' report.
		fp_BuildChart()
	End Sub

	''' <summary>
	''' Together, this handler and pnlBM_MouseLeave clear _MouseDown, so a drag ends on release and
	''' also when the pointer leaves the panel.
	''' </summary>
	Private Sub pnlBM_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBM.MouseUp
		' ** Drop the form to its new location.
		_MouseDown = False
	End Sub

	Private Sub pnlBM_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlBM.MouseLeave
		' ** Just in case we left the form area, drop the form to
		' ** the position last dragged over within the form.
		_MouseDown = False
	End Sub

	Private Sub pnlBM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBM.MouseDown
		' ** Store the X/Y Coordinates of the mouse pointer right now, so
		' ** we can move the form accordingly when it is dragged.
		_StartXY = MousePosition
		_MouseDown = True
	End Sub

#End Region

	Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
		' Close raises FormClosed, whose handler saves the layout and disposes the form.
		Me.Close()
		Me.Dispose()
	End Sub

	Private Sub lblSendtoBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSendtoBack.Click
		Me.SendToBack()
	End Sub

	''' <summary>
	''' Applies the gi_MainSec entries to the navigator's icons, labels and links. With security off
	''' it exits at once, so the controls keep their designer state.
	''' </summary>
	Public Sub fp_SetSecurity()
		Dim iLoopCtr As Integer = 0
		Dim satmp As String()

		If Not gb_SecurityOn Then Exit Sub

		' ** turn off any top menu items that are not checked **
		On Error Resume Next

		' Index 0 is never visited. Indices whose Case is empty leave their controls untouched,
		' and the loop stops early once the index passes 46.
		For iLoopCtr = 1 To gi_MainSec.GetUpperBound(0)
			Select Case iLoopCtr
				Case 41

				Case 1

				Case 2

				Case 3

				Case 4
					' Or evaluates both sides. If either entry is 0, the report list is cut down
					' to the two hours reports and Billable Hours is selected.
					If gi_MainSec.GetValue(iLoopCtr) = 0 Or gi_BillReviewSec.GetValue(0) = 0 Then
						satmp = {"Billable Hours", "Non-Billable Hours"}
						cmbReportName.DataSource = satmp
						cmbReportName.Value = "Billable Hours"
						cmbReportName.Text = "Billable Hours"
					End If

				Case 5
					' CBool turns any nonzero entry into enabled. A disabled icon also gets its
					' grey image from fs_LoadPath.
					ImgBudget.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblBudget.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgBudget.Enabled Then ImgBudget.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "budget_75x75_Grey.png"))

				Case 6
					imgClient.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblClient.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not imgClient.Enabled Then imgClient.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "client_75x75_Grey.png"))

					ImgClientGroup.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblClientGroup.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgClientGroup.Enabled Then ImgClientGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Groups_75x75_Grey.png"))

				Case 7

				Case 8

				Case 9

				Case 10

				Case 11
					ImgSFS.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblSFS.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgSFS.Enabled Then ImgSFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "service_fee_sch_75x75_Grey.png"))

				Case 12
					ImgEFS.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblEFS.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgEFS.Enabled Then ImgEFS.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "expense_fee_sch_75x75_Grey.png"))

				Case 13

				Case 14

				Case 15
					lnk4.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))

				Case 16
					ImgProject.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblProject.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgProject.Enabled Then ImgProject.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_75x75_Grey.png"))
					ImgProjectGroup.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblProjectGroup.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgProjectGroup.Enabled Then ImgProjectGroup.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "projectGroups_75x75_Grey.png"))
					ImgProjectControl.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblEmployeeControl.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgProjectControl.Enabled Then ImgProjectControl.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "project_control_75x75_Grey.png"))

				' When reports are disabled, the icon is greyed and the whole panel is disabled.
				' Otherwise each report link takes its own gi_ReportsMenuStandardSec entry, with
				' lnkRpt1 and lnkRpt9 both reading index 5.
				Case 17 ' reports
					ImgReports.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblReports.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgReports.Enabled Then
						ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75_Grey.png"))
						pnlReports.Enabled = False
					Else
						pnlReports.Enabled = True
						lnkRpt1.Enabled = CBool(gi_ReportsMenuStandardSec(5))
						lnkRpt2.Enabled = CBool(gi_ReportsMenuStandardSec(8))
						lnkRpt3.Enabled = CBool(gi_ReportsMenuStandardSec(2))
						lnkRpt4.Enabled = CBool(gi_ReportsMenuStandardSec(7))
						lnkRpt5.Enabled = CBool(gi_ReportsMenuStandardSec(4))

						lnkRpt6.Enabled = CBool(gi_ReportsMenuStandardSec(10))
						lnkRpt7.Enabled = CBool(gi_ReportsMenuStandardSec(1))

						lnkRpt8.Enabled = CBool(gi_ReportsMenuStandardSec(6))
						lnkRpt9.Enabled = CBool(gi_ReportsMenuStandardSec(5))
					End If
				Case 18

				Case 19
					' This Case runs after Case 17, so entry 19 decides the final state of
					' ImgReports and lblReports. pnlReports keeps the setting made in Case 17.
					ImgReports.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblReports.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgReports.Enabled Then ImgReports.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Reports_75x75_Grey.png"))

				Case 20
					lnk3.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))

				Case 21

				Case 22
					'MAKE SURE UTILITIES -> CHANGE PASSWORD IS ENABLED
					If gi_UtilitiesSec.GetValue(4) <> 1 Or gi_MainSec.GetValue(22) <> 1 Then
						ImgChange.Enabled = False : lblChange.Enabled = False
						If Not ImgChange.Enabled Then ImgChange.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Change_75x75_Grey.png"))
					End If

				Case 23

				Case 24

				Case 25

				Case 26
					lnk2.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))

				Case 27
					ImgFind.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblFind.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgFind.Enabled Then ImgFind.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "Find_75x75_Grey.png"))

				Case 28

				Case 29

				Case 30
					' Entry 30 controls lnk5 as well as the Customize icon and label.
					lnk5.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					ImgCustomize.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblCustomize.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgCustomize.Enabled Then ImgCustomize.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "custom_label_75x75_Grey.png"))

				Case 31

				Case 32

				Case 33 ' Estimates
					ImgEstimate.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblEstimate.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgEstimate.Enabled Then ImgEstimate.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "estimate_75x75_Grey.png"))

				Case 34 ' Document Management
					ImgDM.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr)) : lblDM.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))
					If Not ImgDM.Enabled Then ImgDM.BackgroundImage = Image.FromFile(IO.Path.Combine(fs_LoadPath, "DocumentManagement_75x75_Grey.png"))

				Case 35

				Case 36
					lnk1.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))

				Case 37

				Case 38

				Case 39

				Case 40

				Case 41

				Case 42
					lnk6.Enabled = CBool(gi_MainSec.GetValue(iLoopCtr))

				Case Else
					' Values 43 to 46 fall through without effect. Anything above 46 ends the
					' loop.
					If iLoopCtr > 46 Then Exit For

			End Select
		Next iLoopCtr

	End Sub

	''' <summary>
	''' Each label is replaced only when its custom label is non-null and not blank. Otherwise the
	''' designer text stays.
	''' </summary>
	Friend Sub fp_DisplayCustomLabels()
		If gs_Client_CusLabels(0) IsNot Nothing Then
			If gs_Client_CusLabels(0).Trim() <> "" Then lblClient.Text = gs_Client_CusLabels(0) : lblClientGroup.Text = gs_Client_CusLabels(0) + " Group"
		End If
		If gs_Estimate_Cuslabels(0) IsNot Nothing Then
			If gs_Estimate_Cuslabels(0).Trim() <> "" Then lblEstimate.Text = gs_Estimate_Cuslabels(0)
		End If
		If gs_Project_CusLabels(0) IsNot Nothing Then
			' The employee control label is rebuilt from gs_Employee_CusLabels whenever the
			' project label is usable, without checking the employee label itself.
			If gs_Project_CusLabels(0).Trim() <> "" Then lblProject.Text = gs_Project_CusLabels(0) : lblProjectGroup.Text = gs_Project_CusLabels(0) + " Group" : lblEmployeeControl.Text = gs_Employee_CusLabels(0) + " Control"
		End If
		If gs_Budget_Cuslabels(0) IsNot Nothing Then
			If gs_Budget_Cuslabels(0).Trim() <> "" Then lblBudget.Text = gs_Budget_Cuslabels(0)
		End If
	End Sub
End Class
