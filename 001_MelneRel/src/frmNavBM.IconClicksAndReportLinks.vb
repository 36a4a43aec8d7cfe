' Routes clicks on this navigation form's icons, labels and link labels to other parts of the
' application. Most clicks pass a main-menu tool key to fp_ShowForm, which finds that tool on
' frmMain's MainMenu and calls the matching frmMain menu handler as if the tool itself had been
' clicked. The two grouping icons skip the menu and open frmGrouping directly, after first setting
' the shared gs_GroupingType. Report links pass their Tag to fp_ShowReport, which prints the named
' report file from gs_ReportDir. Hover and leave handlers restyle every link, and fp_SetLinkFont
' disposes whichever font ends up unused.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Printing
Partial Public Class frmNavBM
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shows the wait cursor and suspends layout for the whole call, and restores both at the end.
	''' If the tool lookup gives Nothing, no handler runs and only the cursor and layout change.
	''' </summary>
	Private Sub fp_ShowForm(ByVal mnuItem As String)
		
		Dim tl As Infragistics.Win.UltraWinToolbars.ToolBase
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Me.SuspendLayout()

		With frmMain.DefInstance
			
			' See if the main menu holds a tool with this name
			tl = .MainMenu.Tools(mnuItem)
			
			If Not tl Is Nothing Then
				
				' Picks the frmMain handler for the menu group the key belongs to. For example,
				' "mnuChange" goes to mnuUtilities. Keys not listed, such as "mnuViewClient",
				' "mnuViewFee", "mnuViewFeeExp" and "mnuViewReminders", fall through to mnuView.
				Select Case mnuItem
					
					Case "mnuProjectsBudget", "mnuDocManagement", "mnuProjectsEstimate", "mnuProjectsReview"
						
                        ' Passing MainMenu as the sender and the found tool in new
                        ' ToolClickEventArgs gives the handler the same inputs a real click on
                        ' that tool would give.
                        .mnuProjects(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tl, Nothing))
						
					Case "mnuEditFind", "mnuSecurity"
						
                        .mnuFile(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tl, Nothing))
						
					Case "mnuChange"
						
                        .mnuUtilities(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tl, Nothing))
						
					Case "mnuMoreReports"
						
                        .mnuReports(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tl, Nothing))
						
					' "mnuCustomLabel" is reached both from ImgCustomize and from lnk5, so both
					' routes end here.
					Case "kCurrencyMultiplier", "mnuSettingsSystem", "mnuSettingsPreferences", "kAutoComplete", "mnuCustomLabel", "mnuEmpControl"
						
                        .mnuSettings(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tl, Nothing))
						
					Case Else
						
						.mnuView(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tl, Nothing))
				End Select
				
			End If
		End With
		
		Me.ResumeLayout()
		System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub
	
	Private Sub ImgBudget_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblBudget.Click, ImgBudget.Click
		fp_ShowForm("mnuProjectsBudget")
	End Sub
	
	Private Sub ImgChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblChange.Click, ImgChange.Click
		fp_ShowForm("mnuChange")
	End Sub
	
	Private Sub ImgClient_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblClient.Click, imgClient.Click
		
		fp_ShowForm("mnuViewClient")
		
	End Sub
	
    Private Sub ImgClientGroup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImgClientGroup.Click, lblClientGroup.Click
        ' With exactly one paid user the grouping feature is refused. The message joins the first
        ' custom client label with gs_LiteMsg, and the handler returns before any form is touched.
        If gvi_NumOfPaidUsers = 1 Then
            System.Windows.Forms.MessageBox.Show("The " + gs_Client_CusLabels(0) + " Grouping feature" + gs_LiteMsg, "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        ' A grouping form that is already loaded is closed before gs_GroupingType is changed and
        ' the form is shown again as an MDI child of frmMain.
        If frmMain.DefInstance.IsLoaded("frmGrouping", False) Then
            frmGrouping.DefInstance.Close()
        End If
        ' This must be set before Show, so the value is already in place when the form opens. The
        ' project handler below sets "PROJECT" at the same point.
        gs_GroupingType = "CLIENT"
        With frmGrouping.DefInstance
            .MdiParent = frmMain.DefInstance
            ' The caption comes from the custom label. For example, a first label of "Customer"
            ' gives "Customer Groups".
            .Text = gs_Client_CusLabels(0) + " Groups"
            .Show()
            .BringToFront()
        End With
    End Sub
	
	Private Sub ImgDM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDM.Click, ImgDM.Click
		fp_ShowForm("mnuDocManagement")
	End Sub
	
	Private Sub ImgEFS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblEFS.Click, ImgEFS.Click
		fp_ShowForm("mnuViewFeeExp")
	End Sub
	
	Private Sub ImgEstimate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblEstimate.Click, ImgEstimate.Click
		fp_ShowForm("mnuProjectsEstimate")
	End Sub
	
	Private Sub ImgFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblFind.Click, ImgFind.Click
		fp_ShowForm("mnuEditFind")
	End Sub
	
	Private Sub ImgProject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblProject.Click, ImgProject.Click
		fp_ShowForm("mnuProjectsReview")
	End Sub
	
	Private Sub ImgProjectControl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblEmployeeControl.Click, ImgProjectControl.Click
		fp_ShowForm("mnuEmpControl")
	End Sub
	
    ''' <summary>
    ''' Mirrors the client grouping handler. The only differences are the project labels in the
    ''' message and caption and the "PROJECT" grouping type.
    ''' </summary>
    Private Sub ImgProjectGroup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImgProjectGroup.Click, lblProjectGroup.Click
        If gvi_NumOfPaidUsers = 1 Then
            System.Windows.Forms.MessageBox.Show("The " + gs_Project_CusLabels(0) + " Grouping feature" + gs_LiteMsg, "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        If frmMain.DefInstance.IsLoaded("frmGrouping", False) Then
            frmGrouping.DefInstance.Close()
        End If
        gs_GroupingType = "PROJECT"
        With frmGrouping.DefInstance
            .MdiParent = frmMain.DefInstance
            .Text = gs_Project_CusLabels(0) + " Groups"
            .Show()
            .BringToFront()
        End With
    End Sub
	
	Private Sub ImgReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReports.Click, ImgReports.Click
		fp_ShowForm("mnuMoreReports")
	End Sub
	
	Private Sub ImgCustomize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCustomize.Click, ImgCustomize.Click
		fp_ShowForm("mnuCustomLabel")
	End Sub
	
	Private Sub ImgSFS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblSFS.Click, ImgSFS.Click
		fp_ShowForm("mnuViewFee")
	End Sub
	
	Private Sub lnk1_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk1.LinkClicked
		fp_ShowForm("kCurrencyMultiplier")
	End Sub
	
	Private Sub lnk2_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk2.LinkClicked
		fp_ShowForm("mnuViewReminders")
	End Sub
	
	Private Sub lnk3_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk3.LinkClicked
		fp_ShowForm("mnuSettingsSystem")
	End Sub
	
	Private Sub lnk4_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk4.LinkClicked
		fp_ShowForm("mnuSettingsPreferences")
	End Sub
	
	Private Sub lnk5_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk5.LinkClicked
		fp_ShowForm("mnuCustomLabel")
	End Sub
	
	Private Sub lnk6_LinkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk6.LinkClicked
		fp_ShowForm("kAutoComplete")
	End Sub
	
	''' <summary>
	''' On Error Resume Next means a failure inside gp_PrintReport is passed over silently, so the
	''' cursor is still reset afterwards. The path is the report directory plus a backslash plus the
	''' name; a name of "Sales.rpt" with gs_ReportDir "C:\R" gives "C:\R\Sales.rpt".
	''' </summary>
	Private Sub fp_ShowReport(ByVal sReportName As String)

		On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		gp_PrintReport("PV", gs_ReportDir & "\" & sReportName, "", 0S, Nothing, Nothing, "", True, "", False)
		
		System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub
	
	''' <summary>
	''' One handler serves all nine report links, and each link's Tag holds its report file name.
	''' Reading .tag from a plain Object depends on late binding, which Option Strict Off allows.
	''' </summary>
	Private Sub lnkRpt1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lnkRpt7.Click, lnkRpt6.Click, lnkRpt5.Click, lnkRpt4.Click, lnkRpt3.Click, lnkRpt2.Click, lnkRpt1.Click, lnkRpt9.Click, lnkRpt8.Click
		fp_ShowReport(eventSender.tag)
	End Sub
	
	''' <summary>
	''' Covers the nine report links and lnk1 to lnk6. On hover the link turns bright blue and grows
	''' to 9 point, keeping its family and style. The assignment from Object to LinkLabel relies on
	''' Option Strict Off.
	''' </summary>
	Private Sub lnkRpt1_MouseHover(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lnkRpt7.MouseHover, lnk5.MouseHover, lnk4.MouseHover, lnk3.MouseHover, lnk2.MouseHover, lnk1.MouseHover, lnkRpt6.MouseHover, lnkRpt5.MouseHover, lnkRpt4.MouseHover, lnkRpt3.MouseHover, lnkRpt2.MouseHover, lnkRpt1.MouseHover, lnkRpt9.MouseHover, lnkRpt8.MouseHover, lnk6.MouseHover
		Dim lb As LinkLabel
		
		lb = eventSender
		lb.LinkColor = System.Drawing.Color.Blue
		fp_SetLinkFont(lb, New System.Drawing.Font(lb.Font.FontFamily, 9, lb.Font.Style))
		
	End Sub
	
	''' <summary>
	''' Undoes the hover styling: the colour goes back to MidnightBlue and the size back to 8 point.
	''' </summary>
	Private Sub lnkRpt1_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lnkRpt7.MouseLeave, lnk5.MouseLeave, lnk4.MouseLeave, lnk3.MouseLeave, lnk2.MouseLeave, lnk1.MouseLeave, lnkRpt6.MouseLeave, lnkRpt5.MouseLeave, lnkRpt4.MouseLeave, lnkRpt3.MouseLeave, lnkRpt2.MouseLeave, lnkRpt1.MouseLeave, lnkRpt9.MouseLeave, lnkRpt8.MouseLeave, lnk6.MouseLeave
		Dim lb As LinkLabel
		
		lb = eventSender
		lb.LinkColor = System.Drawing.Color.MidnightBlue
		fp_SetLinkFont(lb, New System.Drawing.Font(lb.Font.FontFamily, 8, lb.Font.Style))
		
	End Sub

	''' <summary>
	''' Swaps a label's font without leaking the font that is no longer used.
	''' </summary>
	Private Sub fp_SetLinkFont(ByVal lb As LinkLabel, ByVal newFont As System.Drawing.Font)
		Dim oldFont As System.Drawing.Font = lb.Font
		lb.Font = newFont
		' The reference check finds out whether the label actually kept newFont. If it did not,
		' the new font is unused and is disposed at once.
		If Not lb.Font Is newFont Then
			newFont.Dispose()
		ElseIf Not lb.Parent Is Nothing AndAlso Not oldFont Is lb.Parent.Font Then
			oldFont.Dispose()
		End If
	End Sub
End Class
