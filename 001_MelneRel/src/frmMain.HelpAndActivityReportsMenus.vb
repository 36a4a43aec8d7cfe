' Handles toolbar clicks from the main form's Help and Activity report menus, and picks its
' behaviour from each clicked tool's key. mnuHelp reuses the splash form as an about box, or opens
' help topics through gp_ShowHelp. mnuActivity fills in the shared frmRptFilter.DefInstance with a
' report file, option flags and codes, a date filter, and up to three combo filters, each with a
' record column, combo key column and SQL source. It then attaches the form to this window or to
' the taskbar and shows it. All of these settings are assigned before Show and fp_formActivate are
' called.
Option Strict Off
Option Explicit On


Imports CrystalDecisions.CrystalReports.Engine

Imports BQAutoComplete90
Imports BQInstrument90.Instrument
Imports System.Data.SqlClient
''' <summary>
''' The Class is used to show all Menus and submenus to the user
''' </summary>
''' <remarks></remarks>
Partial Class frmMain
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The help menu 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub mnuHelp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Only the about branch creates and uses this form reference.
        Dim frm As frmSplash
        Select Case e.Tool.Key

            ' The splash form acts as an about box here: isCalledFromMenu is set and the progress
            ' label and bar are hidden, so only the static content shows.
            Case "mnuHelpAbout"
                Me.Refresh()
                frm = New frmSplash
                If Not frm Is Nothing Then
                    frm.isCalledFromMenu = True
                    frm.Visible = False
                    frm.lblProgress.Visible = False
                    frm.pbLoad.Visible = False
                    frm.Visible = True
                    frm.Show()
                    frm.BringToFront()
                End If

            ' Any exception from gp_ShowHelp is caught and discarded, so a help failure leaves the
            ' menu click with no visible effect.
            Case "mnuHelpFAQ"
                Try
                    gp_ShowHelp(312, Me)
                Catch ex As Exception
                End Try

            Case "mnuHelpContents"
                ' The first status bar panel is cleared before the contents help opens; the FAQ
                ' branch leaves that panel unchanged.
                sbFrmMain.Items.Item(0).Text = ""
                Try
                    gp_ShowHelp(1, Me)
                Catch ex As Exception
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' The Activty Session
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub mnuActivity(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim lsSQL As String
        ' DefInstance is a single shared form, so properties set by an earlier click stay in
        ' place. A case that does not assign a property leaves the old value, which is why each
        ' case sets the visibility flags for every option and filter it hides.
        With frmRptFilter.DefInstance

            ' Keys are lower-cased, so these labels match regardless of case. An unmatched key
            ' changes no settings, but the form is still shown below with whatever the last call
            ' configured.
            Select Case e.Tool.Key.ToLower()
                Case "mnuactivitysummary", "mnuexpensesummary"
                    ' Activity summary and expense summary share one case. Only the report file,
                    ' the overtime option and the third filter differ between them; the expense
                    ' branch hides overtime and does not assign strOT.
                    If e.Tool.Key.ToLower() = "mnuactivitysummary" Then
                        'CR9 Change
                        .fs_ReportName = gs_ReportDir & "Activity\Activity summary.rpt"
                        .blnOTVisible = True
                        .strOT = "TX"
                    Else
                        .fs_ReportName = gs_ReportDir & "TimeExpense\Expense Summary.rpt"
                        .blnOTVisible = False
                    End If
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    ' The billable, billed and approved codes are passed to the filter form as
                    ' given. Each report here uses its own code: "TX", "EX", "ACT" or "TE".
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = True
                    .strApproved = "TX"

                    .dateVisible1 = True
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = True
                    .filterVisible3 = True

                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"

                    ' The caption is built from custom label 0 plus "s", so a label of "Project"
                    ' gives "All Projects".
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"

                    .filterField1 = "TimeExpense.ProjectID"
                    .comboField1 = "ProjectID"
                    lsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = lsSQL

                    .filterField2 = "TimeExpense.EmployeeID"
                    .comboField2 = "EmployeeID"
                    lsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL2 = lsSQL

                    .filterField3 = "TimeExpense.ActivityID"
                    ' "ID" matches the column alias in both SQL choices below, so one combo key
                    ' works for either activity or expense rows.
                    .comboField3 = "ID"

                    ''check if the report is activity summary or expense Summary to set fiter based on Activity / expense
                    If e.Tool.Key.ToLower() = "mnuactivitysummary" Then
                        ' Only the third filter limits rows to IsInActive = 0. The other filter
                        ' queries here list every row.
                        lsSQL = "SELECT ActivityID as ID, ActivityDescription as Description FROM Activity WHERE IsInActive = 0 ORDER BY ActivityID;"
                        .filterCaption3 = "All " & gs_ActivityCode_CusLabels(0)
                    Else
                        lsSQL = "SELECT ExpID as ID, ExpDescription as Description FROM Expense WHERE IsInActive = 0 "
                        lsSQL = lsSQL & "ORDER BY ExpID;"
                        .filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0)
                    End If
                    .rsSQL3 = lsSQL

                ' Expense codes uses only the first filter. The date filter, second and third
                ' filters, and the billed, approved and overtime options are hidden, so their
                ' older values on the shared form do not show.
                Case "mnuexpensecodes"
                    .fs_ReportName = gs_ReportDir & "Expense\Expense Codes.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "EX"
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = False
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False

                    .filterCaption1 = "All " & gs_ExpenseCode_CusLabels(0) & " Codes"

                    .filterField1 = "Expense.ExpID"
                    .comboField1 = "ExpID"
                    lsSQL = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                    .rsSQL1 = lsSQL

                Case "mnuactivitycode"
                    .fs_ReportName = gs_ReportDir & "Activity\Activity Codes Master File.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "ACT"
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = False
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False

                    ' Simple plural: when the label ends in Y or y, that letter is dropped and
                    ' "ies" is added. "Activity" becomes "All Activities", while "Task" stays "All
                    ' Task" because no "s" is added.
                    If gs_ActivityCode_CusLabels(0).Substring(gs_ActivityCode_CusLabels(0).Length - 1, 1).ToUpper() = "Y" Then
                        .filterCaption1 = "All " & gs_ActivityCode_CusLabels(0).Substring(0, gs_ActivityCode_CusLabels(0).Length - 1) & "ies"
                    Else
                        .filterCaption1 = "All " & gs_ActivityCode_CusLabels(0)
                    End If


                    .filterField1 = "Activity.ActivityID"
                    .comboField1 = "ActivityID"
                    lsSQL = "SELECT ActivityID, ActivityDescription FROM Activity ORDER BY ActivityID;"
                    .rsSQL1 = lsSQL

                Case "mnuactivity2"
                    ' This report filters on TimeEntry columns instead of TimeExpense, and it sets
                    ' only two filters.
                    .fs_ReportName = gs_ReportDir & "Project\Project Time Records(by emp-activity).rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = True
                    .filterVisible3 = False

                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"

                    .filterField1 = "TimeEntry.ProjectID"
                    .comboField1 = "ProjectID"
                    lsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = lsSQL

                    .filterField2 = "TimeEntry.EmployeeID"
                    .comboField2 = "EmployeeID"
                    lsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL2 = lsSQL

                Case "mnuactivity3"
                    ' Activity by project turns on all four options with code "TE", filters on
                    ' project in slot 1 and employee in slot 3, and hides slot 2.
                    .fs_ReportName = gs_ReportDir & "Activity\Activity  by Project.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = True
                    .strBilled = "TE"
                    .blnApprovedVisible = True
                    .strApproved = "TE"
                    .blnOTVisible = True
                    .strOT = "TE"

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeEntry.TEDate"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TimeEntry.ProjectID"
                    .comboField1 = "ProjectID"
                    lsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = lsSQL

                    .filterVisible2 = False
                    ' The client filter in slot 2 gets its caption, column and query even though
                    ' filterVisible2 is False above.
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    lsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = lsSQL

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeEntry.EmployeeID"
                    .comboField3 = "EmployeeID"
                    lsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = lsSQL

                ' The key "company5" opens the activity code groups report. None of the billable,
                ' billed, approved or overtime options are shown for it.
                Case "company5"
                    .fs_ReportName = gs_ReportDir & "Activity\Activity Code Groups.rpt"

                    .blnClientsVisible = False
                    .blnProjectsVisible = False

                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = False
                    .dateVisible2 = False

                    .filterVisible1 = True
                    ' Uses the same Y-to-"ies" plural rule as the activity code case.
                    If gs_ActivityCode_CusLabels(0).Substring(gs_ActivityCode_CusLabels(0).Length - 1, 1).ToUpper() = "Y" Then
                        .filterCaption1 = "All " & gs_ActivityCode_CusLabels(0).Substring(0, gs_ActivityCode_CusLabels(0).Length - 1) & "ies"
                    Else
                        .filterCaption1 = "All " & gs_ActivityCode_CusLabels(0)
                    End If

                    .filterField1 = "Activity.ActivityID"
                    .comboField1 = "ActivityID"
                    lsSQL = "SELECT ActivityID, ActivityDescription FROM Activity ORDER BY ActivityID;"
                    .rsSQL1 = lsSQL

                    .filterVisible2 = True
                    .filterCaption2 = "All AC Groups"
                    ' The group filter works on ActivityGroupDetail.AGID, while its choices come
                    ' from ActivityGroup.
                    .filterField2 = "ActivityGroupDetail.AGID"
                    .comboField2 = "AGID"
                    ' AGDesc is aliased as Group_Name for the combo's description column.
                    lsSQL = "SELECT AGID, AGDesc as Group_Name FROM ActivityGroup;"
                    .rsSQL2 = lsSQL

                    .filterVisible3 = False

            End Select

            ' When gb_NonMdi is False the filter form becomes an MDI child of this form. Otherwise
            ' it stays top-level and gets its own taskbar button.
            If gb_NonMdi = False Then
                frmRptFilter.DefInstance.MdiParent = Me
            Else
                frmRptFilter.DefInstance.ShowInTaskbar = True
            End If

            ' Show runs first, then fp_formActivate, then BringToFront, so the form is displayed
            ' with all the settings above already assigned.
            .Show()
            .fp_formActivate()
            .BringToFront()
        End With
    End Sub
End Class
