Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	#Region "Employee Reports Menu"

	''' <summary>
	''' This is the Employee Reports menu handler. It picks the report file and filter layout for
	''' the clicked tool key, then shows the shared report-filter window.
	''' </summary>
	Sub mnuEmployeeReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

			' rsSQL is reused for every query, and each string is stored in its rsSQL slot right
			' after it is built.
			Dim rsSQL As String

			' DefInstance is one shared form, so values carry over from one report pick to the
			' next. A property a case does not assign keeps its earlier value. Approved and OT
			' codes, date fields, and filter captions, fields and queries are only overwritten in
			' the cases that make them visible. Lines that write frmRptFilter.DefInstance directly
			' reach the same object as this With target.
			With frmRptFilter.DefInstance
				' Keys are compared with binary string comparison under the default Option
				' Compare, so case matters: "mnuEmployee14" would not reach the "mnuemployee14"
				' branch. A key with no matching Case changes nothing here, and the form is shown
				' with whatever settings the previous pick left behind.
				Select Case (CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs)).Tool.Key

					' Cases mnuEmployee1 to 6, mnuEmployee12 and MnuEmpComTime differ only in the
					' report file. A change to their filter setup has to be repeated in each one.
					Case "mnuEmployee1"
						'Employee Report
						.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary.rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						' OT stays hidden here. Only mnuEmployee9 and mnuemployee14 set strOT.
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						' The caption comes from the user's custom label plus a plain "s". A label
						' of "Staff" gives "All Staffs".
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						' comboField1 names the key column returned by rsSQL1, and both use
						' EmployeeID. Changing one requires changing the other.
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee2"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary(weekly).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee3"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary(bi-weekly).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee4"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card Summary(monthly).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee5"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card(bi-weekly)(compact).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee6"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Time Card(bi-weekly).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					' Two keys share this case, and only the report file differs between them. The
					' Approved settings are repeated in both branches, so change them together or
					' the two reports will diverge.
					Case "mnuEmployee7", "mnuemployee15"

						'If e.tool.key is mnuEmployee7 then report name is "Employee\Employee Expenses.rpt"
						'If e.tool.key is mnuemployee15 then report name is "TimeExpense\Expenses By Item.rpt"
						If (CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs)).Tool.Key = "mnuemployee15" Then
							' This is an exact-case match on "mnuemployee15". The only other key
							' that reaches this case, "mnuEmployee7", takes the Else branch.
							.fs_ReportName = gs_ReportDir & "TimeExpense\Expenses By Item.rpt"

							'More configuration parameters for this report called from here
							.blnApprovedVisible = True
							.strApproved = "EL"
						Else
							.fs_ReportName = gs_ReportDir & "Employee\Employee Expenses.rpt"

							'More configuration parameters for this report called from here
							.blnApprovedVisible = True
							.strApproved = "EL"
						End If

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True
						' This case uses "EL" for Billable, Billed and Approved, where the
						' time-entry cases use "TE" and mnuemployee14 uses "TX". Keep all three
						' codes in step within a case.
						.strBillable = "EL"
						.blnBilledVisible = True
						.strBilled = "EL"
						.blnOTVisible = False

						'Expense date filter
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						' The date and filter fields name ExpenseLog columns here because these
						' reports draw on expense rows, not TimeEntry.
						.dateField1 = "ExpenseLog.ELDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "Expenselog.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "Expenselog.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						'Expense item filter enabled.
						.filterVisible3 = True

						.filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0) & " Items"
						.filterField3 = "Expenselog.ExpID"
						.comboField3 = "ExpID"

						rsSQL = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"

						.rsSQL3 = rsSQL


					Case "mnuEmployee8"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Analysis\A-Hours B-Hours Comparison.rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						' Approved is hidden for this report, so strApproved keeps whatever an
						' earlier pick set.
						.blnApprovedVisible = False
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee9"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "TimeExpense\Time Verification(with memo).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = True
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = True
						.strOT = "TE"
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee10"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Vac Sick Holiday Hours.rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = True
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = False
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee11"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Vac Sick Holiday(comparison).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = False
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee12"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Emp Weekly Time by Department.rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuEmployee13"

						'Employee Report
						.fs_ReportName = gs_ReportDir & "Employee\Employee Master File(detail).rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = False
						.blnBilledVisible = False
						.blnApprovedVisible = False
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = False
						' With both date filters hidden, dateCaption1 and dateField1 are not
						' reassigned and keep the previous report's values.
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "Employee.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						' Only the employee lookup is shown, and filters 2 and 3 keep their
						' previous fields and queries unused.
						.filterVisible2 = False

						.filterVisible3 = False

					Case "MnuEmpComTime"

						'Employee Report
						frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "Employee\Employee Comp Time.rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = False
						.blnBillableVisible = True 'Combined Billable for Time and Expense
						.strBillable = "TE"
						.blnBilledVisible = True 'Combined Billed for Time and Expense
						.strBilled = "TE"
						.blnApprovedVisible = True 'Combined Approved for Time and Expense
						.strApproved = "TE"
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						.dateField1 = "TimeEntry.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
						.filterField1 = "TimeEntry.EmployeeID"
						.comboField1 = "EmployeeID"

						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField2 = "TimeEntry.ProjectID"
						.comboField2 = "ProjectID"
						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

						.rsSQL2 = rsSQL

						.filterVisible3 = False

					Case "mnuemployee14"

						'Employee Report
						.fs_ReportName = gs_ReportDir & "Project\Employee Time and Expense.rpt"

						'Make sure form is setup according to report selected from this menu
						.fp_ResetCheckBoxes()
						' Only this case calls fp_ResetCheckBoxes, and every setting from here
						' down is applied after that call.
						.blnClientsVisible = False
						.blnProjectsVisible = True
						.blnBillableVisible = True
						.strBillable = "TX"
						.blnBilledVisible = True
						.strBilled = "TX"
						.blnApprovedVisible = True
						.strApproved = "TX"
						.blnOTVisible = True
						.strOT = "TX"
						' Only this report pre-checks the unapproved box, and it does so after
						' fp_ResetCheckBoxes, so the reset runs first. No other case here clears
						' the box, so it stays checked on the shared form for later picks.
						.chkUnApproved.Checked = True
						'Set up filters
						.dateVisible1 = True
						.dateCaption1 = "All Dates"
						' This report uses TimeExpense and Project columns rather than TimeEntry,
						' so its date, project, client and employee fields all point there.
						.dateField1 = "TimeExpense.TEDate"
						.dateVisible2 = False

						.filterVisible1 = True
						.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
						.filterField1 = "Project.ProjectID"
						.comboField1 = "ProjectID"

						rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "

						.rsSQL1 = rsSQL

						.filterVisible2 = True
						.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
						.filterField2 = "Project.ClientID"
						.comboField2 = "ClientID"
						rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "

						.rsSQL2 = rsSQL
						'Employee filter enabled
						.filterVisible3 = True
						.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
						' The employee filter is third here because filters 1 and 2 hold project
						' and client. filterField3, comboField3 and rsSQL3 must describe the same
						' lookup.
						.filterField3 = "TimeExpense.EmployeeID"
						.comboField3 = "EmployeeID"
						rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
						.rsSQL3 = rsSQL

					Case "mnuemployee16"

						'Employee Report
						.fs_ReportName = gs_ReportDir & "Billing\Work in hand by Project Manager.rpt"

						'Make sure form is setup according to report selected from this menu
						.blnClientsVisible = False
						.blnProjectsVisible = True
						.blnBillableVisible = False
						.blnBilledVisible = False
						.blnApprovedVisible = False
						.blnOTVisible = False
						'Set up filters
						.dateVisible1 = False
						.dateVisible2 = False

						.filterVisible1 = True
						' The caption is fixed text, not built from gs_Employee_CusLabels. The
						' filter applies to Project.EmployeeID rather than a time or expense row.
						.filterCaption1 = "All Managers"
						.filterField1 = "Project.EmployeeID"
						.comboField1 = "EmployeeID"

						' Unlike the other employee lists, this query returns the last name before
						' the first name.
						rsSQL = "SELECT EmployeeID, EmpLName, EmpFName FROM Employee ORDER BY EmployeeID;"

						.rsSQL1 = rsSQL

						.filterVisible2 = False

						.filterVisible3 = False

				End Select

				' In MDI mode the filter window becomes a child of this form. Otherwise it is a
				' separate top-level window with its own taskbar button.
				If gb_NonMdi = False Then
					frmRptFilter.DefInstance.MdiParent = Me
				Else
					frmRptFilter.DefInstance.ShowInTaskbar = True
				End If

				' Every setting above is assigned before Show and fp_formActivate, so both run
				' with this report's configuration.
				.Show()
				.fp_formActivate()
				' This brings the shared window to the top, even when it was already open behind
				' other windows.
				.BringToFront()

			End With

		End Sub


	#End Region

End Class
