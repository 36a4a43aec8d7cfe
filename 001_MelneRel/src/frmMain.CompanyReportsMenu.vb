' Opens the report filter dialog, set up for whichever company or accounting report was chosen
' from the toolbar. The clicked tool's key picks a Select Case branch. Each branch sets the report
' file path on the shared frmRptFilter.DefInstance and decides which option flags, date ranges and
' lookup filters the dialog shows. For each shown filter it also sets the database field the
' filter applies to and the SQL that fills its list. After the Select, the dialog is hosted either
' as an MDI child or as a standalone taskbar window, then shown and activated. Any setting a
' branch leaves unassigned keeps the value it already had on that instance.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Toolbar click handler; only e.Tool.Key is read, and it selects the report.
	''' </summary>
	Public Sub mnuCompanyReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		
		Dim strSQL As String
		' The dialog is fetched once, and every branch configures this same object before it is
		' shown at the end.
		Dim frm As frmRptFilter = frmRptFilter.DefInstance
		
		' A key with no matching Case skips all configuration, but the dialog is still shown with
		' whatever settings it already had.
		Select Case e.Tool.Key
			
			Case "mnuProfitandLoss"
				
				' The path joins gs_ReportDir with a relative subfolder and file name, so
				' gs_ReportDir must already end in a path separator for the result to be valid.
				frm.fs_ReportName = gs_ReportDir & "Company\Profit & Loss.rpt"
				' These six flags switch off the client, project, billable, billed, approved and
				' OT options, which this report does not use.
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				' dateField1 names the table.column the date range is applied to; Profit & Loss
				' filters on TimeExpense.TEDate, while the time-based reports below use
				' TimeEntry.TEDate.
				frm.dateVisible1 = True
				frm.dateCaption1 = "All Dates"
				frm.dateField1 = "TimeExpense.TEDate"
			    frm.dateVisible2 = False
			    frm.filterVisible1 = False
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				
			Case "mnuCoA"
				
				' Chart of Accounts hides every flag, date and filter, so only the report path
				' matters.
				frm.fs_ReportName = gs_ReportDir & "Accounting\Chart of Accounts.rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = False
				frm.dateVisible2 = False
				frm.filterVisible1 = False
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				
			Case "company1"
				
				frm.fs_ReportName = gs_ReportDir & "Billing\Fee Schedule List.rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = False
				frm.dateVisible2 = False
				' filterField1 is the report column being filtered, and comboField1 is the column
				' of the rsSQL1 result used as its value; here both refer to the fee schedule ID
				' FSID.
				frm.filterVisible1 = True
				frm.filterCaption1 = "All Fee Schedules"
				frm.filterField1 = "FeeScheduleDetail.FSID"
				frm.comboField1 = "FSID"
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				' Only schedules whose status is NULL or 'Active' are offered, ordered by ID.
				strSQL = "SELECT FSID, FSName FROM FeeSchedule WHERE (status IS NULL OR status = 'Active') ORDER BY FSID;"
				frm.rsSQL1 = strSQL
				
			Case "company2"
				
				' The report name is set through DefInstance and everything else through frm, so
				' this branch relies on both referring to the same dialog.
				frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Company\Expense Fee Schedule List.rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = False
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterCaption1 = "All EFS"
				frm.filterField1 = "FeeScheduleDetailExp.FSExpID"
				frm.comboField1 = "FSExpID"
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				strSQL = "SELECT FSExpID, FSName FROM FeeScheduleExp  WHERE (status IS NULL OR status = 'Active') ORDER BY FSExpID;"
				frm.rsSQL1 = strSQL
				
			Case "company3"
				
				frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Billing\Graph-Employee Billable Time.rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = True
				frm.dateCaption1 = "All Dates"
				frm.dateField1 = "TimeEntry.TEDate"
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				' The caption is built from the first custom employee label plus "s"; a label of
				' "Consultant" gives "All Consultants".
				frm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
				frm.filterField1 = "TimeEntry.EmployeeID"
				frm.comboField1 = "EmployeeID"
				strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				frm.rsSQL1 = strSQL
				' This report offers a second, project filter on TimeEntry.ProjectID, with its own
				' field, combo column and query in the *2 properties.
				frm.filterVisible2 = True
				frm.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
				frm.filterField2 = "TimeEntry.ProjectID"
				frm.comboField2 = "ProjectID"
				strSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
				frm.rsSQL2 = strSQL
				frm.filterVisible3 = False
				
			Case "company4"
				
				' Same employee and date setup as the billable-time graph, but without the project
				' filter.
				frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Billing\Graph-Employee Non-Billable Time.rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = True
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				frm.dateCaption1 = "All Dates"
				frm.dateField1 = "TimeEntry.TEDate"
				frm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
				frm.filterField1 = "TimeEntry.EmployeeID"
				frm.comboField1 = "EmployeeID"
				strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				frm.rsSQL1 = strSQL
				
			Case "company6"
				
				frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Company\Staff Performance Report(dd).rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = True
				frm.blnBillableVisible = False
				frm.blnBilledVisible = True
				' Turning on the billed option goes with strBilled, here "TE"; the same value is
				' used in every branch that turns it on.
				frm.strBilled = "TE"
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = True
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				frm.dateCaption1 = "All Dates"
				frm.dateField1 = "TimeEntry.TEDate"
				frm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
				frm.filterField1 = "TimeEntry.EmployeeID"
				frm.comboField1 = "EmployeeID"
				strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				frm.rsSQL1 = strSQL
				
			' Both payroll keys share every setting except the report file chosen just below.
			Case "company7", "company10"
				
				'Two versions of the payroll report; the menu item chosen decides which one is used
				
				If e.Tool.Key = "company10" Then
					
					frm.fs_ReportName = gs_ReportDir & "Company\Payroll by Department.rpt"
					
				Else
					
					frm.fs_ReportName = gs_ReportDir & "Company\Payroll_Report.rpt"
					
				End If
				
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = True
				' Payroll is the only branch that shows the billable option, so it is also the
				' only one that sets strBillable.
				frm.strBillable = "TE"
				frm.blnBilledVisible = True
				frm.strBilled = "TE"
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = True
				frm.dateCaption1 = "All Dates"
				frm.dateField1 = "TimeEntry.TEDate"
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
				frm.filterField1 = "TimeEntry.EmployeeID"
				frm.comboField1 = "EmployeeID"
				strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				frm.rsSQL1 = strSQL
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				
			Case "company8"
				
				' Work In Hand has no date range and filters on Project.ProjectID, not on a
				' TimeEntry column.
				frm.fs_ReportName = gs_ReportDir & "Billing\Work In Hand(dd).rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = True
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = False
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
				frm.filterField1 = "Project.ProjectID"
				frm.comboField1 = "ProjectID"
				strSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
				frm.rsSQL1 = strSQL
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				
			Case "company9"
				
				' Uses the same employee and project filters as the billable-time graph, plus the
				' project and billed options.
				frm.fs_ReportName = gs_ReportDir & "Company\Staff Performance (by Project).rpt"
				frm.blnClientsVisible = False
				frm.blnProjectsVisible = True
				frm.blnBillableVisible = False
				frm.blnBilledVisible = True
				frm.strBilled = "TE"
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = True
				frm.dateCaption1 = "All Dates"
				frm.dateField1 = "TimeEntry.TEDate"
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
				frm.filterField1 = "TimeEntry.EmployeeID"
				frm.comboField1 = "EmployeeID"
				strSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
				frm.rsSQL1 = strSQL
				frm.filterVisible2 = True
				frm.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
				frm.filterField2 = "TimeEntry.ProjectID"
				frm.comboField2 = "ProjectID"
				strSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
				frm.rsSQL2 = strSQL
				frm.filterVisible3 = False
				
			Case "company11"
				
				' This branch points at a Word template (.doc) rather than a .rpt file.
				frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "WordTemplate\FirstNotice.doc"
				frm.blnClientsVisible = True
				frm.blnProjectsVisible = True
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				' Date and second-filter captions, fields and queries are assigned below even
				' though their controls stay hidden for this key.
				frm.dateVisible1 = False
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				frm.dateCaption1 = "All Invoice Dates"
				frm.dateField1 = "TransactionTable.InvoiceDate"
				frm.dateCaption2 = "All Transaction Dates"
				frm.dateField2 = "TransactionTable.TransactionDate"
				frm.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
				frm.filterField1 = "Client.ClientID"
				frm.comboField1 = "ClientID"
				strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
				frm.rsSQL1 = strSQL
				frm.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
				frm.filterField2 = "Project.ProjectID"
				frm.comboField2 = "ProjectID"
				strSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
				frm.rsSQL2 = strSQL
				
			Case "company12"
				
				frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Company\Retainer status by client.rpt"
				frm.blnClientsVisible = True
				frm.blnProjectsVisible = False
				frm.blnBillableVisible = False
				frm.blnBilledVisible = False
				frm.blnApprovedVisible = False
				frm.blnOTVisible = False
				frm.dateVisible1 = True
				frm.dateVisible2 = False
				frm.filterVisible1 = True
				frm.filterVisible2 = False
				frm.filterVisible3 = False
				frm.dateCaption1 = "All Dates"
				' The date range applies to Payment.PayDate, while the client filter uses
				' TransactionTable.ClientID.
				frm.dateField1 = "Payment.PayDate"
				frm.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
				frm.filterField1 = "TransactionTable.ClientID"
				frm.comboField1 = "ClientID"
				strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
				frm.rsSQL1 = strSQL
				
		End Select 
		
		' gb_NonMdi decides how the dialog is hosted: inside this main form as an MDI child, or as
		' its own window listed in the taskbar.
		If Not gb_NonMdi Then
			frmRptFilter.DefInstance.MdiParent = Me
		Else
			frmRptFilter.DefInstance.ShowInTaskbar = True
		End If
		
		' Show, then BringToFront, then fp_formActivate, so the dialog runs its activation step
		' only after it is visible and on top.
		frm.Show()
		frm.BringToFront()
		frm.fp_formActivate()
		
		' Only the local reference is cleared; the dialog stays open through DefInstance.
		frm = Nothing
		
	End Sub
End Class
