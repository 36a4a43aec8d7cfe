Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.SqlClient
Imports PrintingLibrary
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.IO
Imports System.Data.SqlServerCe
Imports Infragistics.Win
Imports Microsoft.Win32
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports BQDynamicSearchWiz90
Imports BQRepository90
Imports BQPhasedInv90
Imports BQProjectWiz90
Imports BQCompanyWiz90
Imports BQInvoicesToLedesExportWiz90
Imports BQQBWizard90
Imports BQSBAWizard90
Imports Infragistics.Win.UltraWinCalcManager
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Project Menu Event Handler"
    ''' <summary>
    ''' Handler for the project, budget and billing report tools. It loads the filter form with the
    ''' report file, the checkboxes and their source codes, one date range and up to three list
    ''' filters, then shows it. Filter slot N is described by filterCaptionN, filterFieldN (a
    ''' table-qualified column), comboFieldN and rsSQLN. In every case, comboFieldN is the first
    ''' column that rsSQLN selects, so the two must change together.
    ''' </summary>
    Public Sub mnuProjectReports(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        ' rsSQL is a scratch holder that is reused for each slot's list query. Each rsSQLN
        ' assignment keeps the string value it has at that moment. Because a .NET String cannot be
        ' changed in place, giving rsSQL a new query for the next slot leaves the earlier rsSQLN
        ' as it was.
        Dim rsSQL As String
        ' Declared as frmRptFilter, so the report members used below are bound to that type:
        ' fs_ReportName, the visibility flags, the checkbox codes, chkOT and fp_ResetCheckBoxes.
        ' This holds even though Option Strict is Off in this file and would allow late binding.
        Dim loForm As frmRptFilter

        ' loForm is whatever DefInstance returns. Later statements address
        ' frmRptFilter.DefInstance directly instead of loForm, so both must be the same object.
        ' Any property a case leaves unassigned keeps the value the form held before this call,
        ' usually from the last report opened through it.
        loForm = frmRptFilter.DefInstance

        ' There is no Case Else, so a tool key not listed here still shows the filter window, set
        ' up only by what it held before. Select Case compares strings under the project's Option
        ' Compare setting. Under the default binary comparison, the lowercase "mnuproject" keys
        ' further down match only tools whose Key has the same casing.
        Select Case e.Tool.Key
            ' mnuBudgetforPhased also assigns strApproved and strOT, even though their checkboxes
            ' are hidden. The other cases that hide a checkbox, such as mnuProject2 and
            ' mnuProject4, leave that checkbox's code untouched.
            Case "mnuBudgetforPhased"
                ' gs_ReportDir is joined to the subfolder by plain concatenation, so it must end
                ' with a path separator. Without one, the directory name and "Budget" would run
                ' together into a single folder name.
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Budget\Budget Comparison (By Phase).rpt"
                ' The checkbox flags are independent of the list filters. Here the project
                ' checkbox is shown alongside the project list. In contrast, mnuProject5 and
                ' mnuProject8 show the project list but hide the project checkbox, and
                ' mnuProject12 hides both checkboxes while still listing projects.
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                ' "TE" is used for all four codes in this case. This matches the TimeEntry columns
                ' named by the date field and by the project filter below.
                loForm.strBillable = "TE"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TE"
                loForm.blnApprovedVisible = False
                loForm.strApproved = "TE"
                loForm.blnOTVisible = False
                loForm.strOT = "TE"
                loForm.dateVisible1 = False
                ' Every case in this Select sets dateVisible2 to False, so the second date range
                ' is never offered from this menu. No case here assigns a caption or field for it
                ' either.
                loForm.dateVisible2 = False
                ' Only the project list is shown for this report. The date field and captions
                ' assigned below belong to controls whose visible flags are False.
                loForm.filterVisible1 = True
                loForm.filterVisible2 = False
                loForm.filterVisible3 = False
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeEntry.TEDate"
                ' Captions are built from the custom label with a literal "s" appended. For
                ' example, a project label of "Job" gives "All Jobs".
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                loForm.filterCaption2 = "All Items"
                ' The project filter here is tested against TimeEntry.ProjectID. mnuProject2 and
                ' mnuProject14 use Project.ProjectID instead, although all three fill the list
                ' with the same Project query.
                loForm.filterField1 = "TimeEntry.ProjectID"
                loForm.comboField1 = "ProjectID"
                ' The list is ordered by ProjectID, so entries appear in ID order, not by name.
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
            ' mnuProject1 opens Billing Schedule with all four checkboxes hidden and no checkbox
            ' codes assigned. Its date range and its three lists all name Project columns, so the
            ' selections offered are the project start date, the project ID, the client and the
            ' manager.
            Case "mnuProject1"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Billing\Billing Schedule.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                ' The caption says "Start Dates" because dateField1 on the next line is
                ' Project.ProjectStartDate. Every case in this handler that uses that field pairs
                ' it with this caption, and every other date field is paired with "All Dates".
                loForm.dateCaption1 = "All Start Dates"
                loForm.dateField1 = "Project.ProjectStartDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                ' Slot 2 here is the client list. Its caption uses the client custom label in the
                ' same "All ...s" pattern as the project caption, with the "s" added as a plain
                ' literal.
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                ' The client list also carries company and name columns. ClientID, its first
                ' column, is the one named in comboField2.
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                ' "All Managers" is a fixed caption, not a custom label. It is used wherever
                ' filter 3 is Project.EmployeeID. Reports whose filter 3 is an EmployeeID column
                ' of TimeExpense, TimeEntry or ExpenseLog use the employee label instead.
                loForm.filterCaption3 = "All Managers"
                ' filterField3 names Project.EmployeeID for this slot. The list itself comes from
                ' the whole Employee table, so it includes employees who manage no project.
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                ' The employee query returns first and last names after EmployeeID. EmployeeID
                ' stays the first column so that it lines up with comboField3.
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuProject2 assigns exactly the same flags, codes and filter settings as
            ' mnuProject14. The two differ only in the report file each opens.
            Case "mnuProject2"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Budget\budget_comparison.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                ' Billable and Billed are shown with "TE" codes, although the only filter column
                ' set for this report is Project.ProjectID and no date range is shown.
                loForm.blnBillableVisible = True
                loForm.strBillable = "TE"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TE"
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = False
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = False
                loForm.filterVisible3 = False
            ' mnuProject3 uses the same date field and the same three Project-column filters as
            ' mnuProject1. It differs in showing the billable and billed checkboxes with "TX"
            ' codes, and the client checkbox as well.
            Case "mnuProject3"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Overbudget Projects.rpt"
                ' Unlike most project reports here, this one sets blnClientsVisible to True
                ' alongside the project checkbox.
                loForm.blnClientsVisible = True
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                ' In this case the codes are "TX" while the date field is
                ' Project.ProjectStartDate, not a TimeExpense column. The same pairing appears in
                ' mnuProject5.
                loForm.strBillable = "TX"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TX"
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Start Dates"
                loForm.dateField1 = "Project.ProjectStartDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All Managers"
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            Case "mnuProject4"
                ' Budget Details opens with every date range and list filter flag set to False. No
                ' field, caption or query is assigned here, so those properties keep earlier
                ' values behind hidden controls.
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Budget\Budget Details.rpt"
                loForm.blnClientsVisible = False
                ' The project checkbox is the only control this case makes visible. Every checkbox
                ' code, date range and list filter is left as it was set before.
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = False
                loForm.dateVisible2 = False
                loForm.filterVisible1 = False
                loForm.filterVisible2 = False
                loForm.filterVisible3 = False
            ' mnuProject5 hides the project checkbox but still shows the project list, together
            ' with the client and manager lists. The billable and billed checkboxes carry "TX"
            ' codes.
            Case "mnuProject5"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Management(active).rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = False
                loForm.blnBillableVisible = True
                loForm.strBillable = "TX"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TX"
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Start Dates"
                loForm.dateField1 = "Project.ProjectStartDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All Managers"
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuProject15 shows all four checkboxes, each with a "TX" code, together with all
            ' three list filters and one date range.
            Case "mnuProject15"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Account Details.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                loForm.strBillable = "TX"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TX"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "TX"
                ' The overtime checkbox is shown here. Each case that shows it also assigns strOT
                ' in the same case.
                loForm.blnOTVisible = True
                loForm.strOT = "TX"
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Dates"
                ' Here the date and employee filters use TimeExpense columns, while the project
                ' and client filters use Project columns.
                loForm.dateField1 = "TimeExpense.TEDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All Managers"
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuProject12 opens Account Transaction. It shows no checkboxes and only two lists,
            ' project and client. Slot 3 is hidden.
            Case "mnuProject12"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Billing\Account Transaction.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = False
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                ' Both the date range and the lists filter on TransactionTable columns, while the
                ' list contents come from Project and Client. The filter therefore relies on
                ' TransactionTable.ProjectID and ClientID holding the same IDs as those tables.
                loForm.dateVisible1 = True
                ' The date range for this report is tested against TransactionTable.InvoiceDate.
                ' It is still captioned "All Dates", like every date field other than the project
                ' start date.
                loForm.dateField1 = "TransactionTable.InvoiceDate"
                loForm.dateCaption1 = "All Dates"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "TransactionTable.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "TransactionTable.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                ' With slot 3 hidden, filterField3, comboField3 and rsSQL3 are not assigned here
                ' and keep the values from whichever report set them last.
                loForm.filterVisible3 = False
            ' mnuProject6 (Project List), mnuProject7 and mnuProject1 assign the same flags, date
            ' field and three filters. They differ only in fs_ReportName, so a filter change meant
            ' for all three must be made in each case.
            Case "mnuProject6"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project List.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Start Dates"
                loForm.dateField1 = "Project.ProjectStartDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All Managers"
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuProject7 matches mnuProject6 and mnuProject1 in every setting except the report
            ' file.
            Case "mnuProject7"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Master File(detail).rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Start Dates"
                loForm.dateField1 = "Project.ProjectStartDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All Managers"
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuProject8 uses TimeEntry columns throughout and shows all four checkboxes with
            ' "TE" codes. It hides the project checkbox while still showing the project list.
            ' mnuProject10 has the same settings, except that it shows the project checkbox and
            ' also passes caption 2 through Replace.
            Case "mnuProject8"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Time Records(by emp-activity).rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = False
                loForm.blnBillableVisible = True
                loForm.strBillable = "TE"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TE"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "TE"
                loForm.blnOTVisible = True
                loForm.strOT = "TE"
                loForm.dateVisible1 = True
                loForm.dateVisible2 = False
                ' Slot 2 here is the employee list on TimeEntry.EmployeeID rather than clients,
                ' and slot 3 is hidden. What a slot filters varies from report to report.
                loForm.filterVisible1 = True
                loForm.filterVisible2 = True
                loForm.filterVisible3 = False
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeEntry.TEDate"
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                loForm.filterField1 = "TimeEntry.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                ' The employee filter is tested against TimeEntry.EmployeeID. Its list comes from
                ' the Employee table, with EmployeeID first to match comboField2.
                loForm.filterField2 = "TimeEntry.EmployeeID"
                loForm.comboField2 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL2 = rsSQL
            ' These two keys share one Case. The branches assign identical settings and differ
            ' only in fs_ReportName, so a filter change in one branch needs the same change in the
            ' other.
            Case "mnuProject9", "mnuProject16"
                ' The key is tested again inside the shared Case. Only "mnuProject9" and
                ' "mnuProject16" can reach this line, so the Else branch runs only for
                ' "mnuProject16". Both this test and Select Case compare under the same Option
                ' Compare setting.
                If e.Tool.Key = "mnuProject9" Then
                    loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Time & Expense.rpt"
                    loForm.blnClientsVisible = False
                    loForm.blnProjectsVisible = True
                    loForm.blnBillableVisible = True
                    loForm.strBillable = "TX"
                    loForm.blnBilledVisible = True
                    loForm.strBilled = "TX"
                    loForm.blnApprovedVisible = True
                    loForm.strApproved = "TX"
                    loForm.blnOTVisible = True
                    loForm.strOT = "TX"
                    loForm.dateVisible1 = True
                    loForm.dateCaption1 = "All Dates"
                    ' TimeExpense.TEDate is paired with the "TX" codes above, and filter 3 below
                    ' also uses TimeExpense.
                    loForm.dateField1 = "TimeExpense.TEDate"
                    loForm.dateVisible2 = False
                    loForm.filterVisible1 = True
                    loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    loForm.filterField1 = "Project.ProjectID"
                    loForm.comboField1 = "ProjectID"
                    rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    loForm.rsSQL1 = rsSQL
                    loForm.filterVisible2 = True
                    loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    loForm.filterField2 = "Project.ClientID"
                    loForm.comboField2 = "ClientID"
                    rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    loForm.rsSQL2 = rsSQL
                    loForm.filterVisible3 = True
                    ' Filter 3 is the employee list on TimeExpense.EmployeeID and is captioned
                    ' with the employee custom label, not as managers.
                    loForm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    loForm.filterField3 = "TimeExpense.EmployeeID"
                    loForm.comboField3 = "EmployeeID"
                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    loForm.rsSQL3 = rsSQL
                Else
                    ' mnuProject16 opens the with-memo version of the Project Time & Expense
                    ' report. Every other setting matches the mnuProject9 branch, and also
                    ' mnuproject19.
                    loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Time & Expense(with memo).rpt"
                    loForm.blnClientsVisible = False
                    loForm.blnProjectsVisible = True
                    loForm.blnBillableVisible = True
                    loForm.strBillable = "TX"
                    loForm.blnBilledVisible = True
                    loForm.strBilled = "TX"
                    loForm.blnApprovedVisible = True
                    loForm.strApproved = "TX"
                    loForm.blnOTVisible = True
                    loForm.strOT = "TX"
                    loForm.dateVisible1 = True
                    loForm.dateCaption1 = "All Dates"
                    loForm.dateField1 = "TimeExpense.TEDate"
                    loForm.dateVisible2 = False
                    loForm.filterVisible1 = True
                    loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    loForm.filterField1 = "Project.ProjectID"
                    loForm.comboField1 = "ProjectID"
                    rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    loForm.rsSQL1 = rsSQL
                    loForm.filterVisible2 = True
                    loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    loForm.filterField2 = "Project.ClientID"
                    loForm.comboField2 = "ClientID"
                    rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    loForm.rsSQL2 = rsSQL
                    loForm.filterVisible3 = True
                    loForm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    loForm.filterField3 = "TimeExpense.EmployeeID"
                    loForm.comboField3 = "EmployeeID"
                    rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    loForm.rsSQL3 = rsSQL
                End If
            ' mnuProject10 filters on TimeEntry columns for the date, the project and the
            ' employee, and shows all four checkboxes with "TE" codes.
            Case "mnuProject10"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Time Records.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                ' "TE" matches the TimeEntry.TEDate date field and the TimeEntry filter fields
                ' used by this report.
                loForm.strBillable = "TE"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TE"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "TE"
                loForm.blnOTVisible = True
                loForm.strOT = "TE"
                loForm.dateVisible1 = True
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterVisible2 = True
                loForm.filterVisible3 = False
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeEntry.TEDate"
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "TimeEntry.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                ' Replace works on the caption just built, substituting each "Employee" it finds
                ' with the label. It uses the default binary comparison, so the match is
                ' case-sensitive. For a label of "Staff", the caption "All Staffs" contains no
                ' "Employee" and stays the same.
                loForm.filterCaption2 = Replace(loForm.filterCaption2, "Employee", gs_Employee_CusLabels(0))
                loForm.filterField2 = "TimeEntry.EmployeeID"
                loForm.comboField2 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL2 = rsSQL
            ' mnuProject13 filters on TimeEntry date, project and employee columns but shows no
            ' checkboxes beyond the project one. None of its checkbox codes are assigned, so they
            ' keep earlier values.
            Case "mnuProject13"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Control Hours Comparison.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterVisible2 = True
                loForm.filterVisible3 = False
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeEntry.TEDate"
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "TimeEntry.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                ' This is the same Replace step as in mnuProject10. A label without the exact text
                ' "Employee" leaves the caption unchanged.
                loForm.filterCaption2 = Replace(loForm.filterCaption2, "Employee", gs_Employee_CusLabels(0))
                loForm.filterField2 = "TimeEntry.EmployeeID"
                loForm.comboField2 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL2 = rsSQL
            ' mnuProject11 hides the overtime checkbox and does not assign strOT. Its project and
            ' client filters use Project columns, while its employee filter uses ExpenseLog.
            Case "mnuProject11"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Expense.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                ' This is an expense-only report, so all three checkbox codes are "EL", matching
                ' the ExpenseLog.ELDate date field. Where a date field is set in the time reports,
                ' "TE" goes with TimeEntry.TEDate and "TX" with TimeExpense.TEDate.
                loForm.strBillable = "EL"
                loForm.blnBilledVisible = True
                loForm.strBilled = "EL"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "EL"
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "ExpenseLog.ELDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                ' The employee filter here is tested against ExpenseLog.EmployeeID. This matches
                ' the ExpenseLog.ELDate date field and the "EL" codes set above.
                loForm.filterField3 = "ExpenseLog.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuProject14 repeats the settings of mnuProject2 exactly and opens a different
            ' report file.
            Case "mnuProject14"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Budget\Budget Comparison Summary.rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                loForm.strBillable = "TE"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TE"
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = False
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = False
                loForm.filterVisible3 = False
            ' This key is lowercase, as are mnuproject18 to mnuproject20. mnuproject17 shows both
            ' the client and the project checkboxes, as mnuProject3 does, and hides the billable
            ' and billed checkboxes.
            Case "mnuproject17"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Due Date.rpt"
                loForm.blnClientsVisible = True
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = False
                loForm.blnBilledVisible = False
                loForm.blnApprovedVisible = False
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                ' The date range applies to Project.ProjectStartDate, hence the "All Start Dates"
                ' caption, although the report file concerns due dates.
                loForm.dateCaption1 = "All Start Dates"
                loForm.dateField1 = "Project.ProjectStartDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All Managers"
                loForm.filterField3 = "Project.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL

            ' mnuproject18 is the only case that calls fp_ResetCheckBoxes and the only one that
            ' sets a checkbox's Checked state. Its project and client filters use Project columns,
            ' while its date and employee filters use TimeEntry.
            Case "mnuproject18"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Time Records by Activity Code.rpt"
                ' chkOT is checked after this reset call, so whatever the reset does to the
                ' checkboxes, this report opens with chkOT checked. With the two lines swapped,
                ' the overtime state would be left to the reset.
                loForm.fp_ResetCheckBoxes()
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                loForm.strBillable = "TE"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TE"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "TE"
                loForm.blnOTVisible = True
                loForm.strOT = "TE"
                ' No other case here sets chkOT.Checked. Opening another report afterwards through
                ' this handler therefore does not undo the checked state set here.
                loForm.chkOT.Checked = True
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeEntry.TEDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                ' Filter 3 is the employee list on TimeEntry.EmployeeID, matching the
                ' TimeEntry.TEDate date field and the "TE" checkbox codes.
                loForm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                loForm.filterField3 = "TimeEntry.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL

            ' This report file sits under the TimeExpense folder rather than Project, although it
            ' is opened from this menu.
            Case "mnuproject19"
                ' mnuproject19 assigns the same settings as mnuProject9 and mnuProject16. Only the
                ' report file differs.
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "TimeExpense\Time & Expense Summarized By Project(dd).rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                loForm.strBillable = "TX"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TX"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "TX"
                loForm.blnOTVisible = True
                loForm.strOT = "TX"
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeExpense.TEDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                loForm.filterField3 = "TimeExpense.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
            ' mnuproject20 matches mnuProject9 except for two things: it hides the overtime
            ' checkbox, leaving strOT unassigned, and it passes captions 1 and 2 through Replace.
            Case "mnuproject20"
                loForm.fs_ReportName = mdlGDecl.gs_ReportDir & "Project\Project Profitability(Summary).rpt"
                loForm.blnClientsVisible = False
                loForm.blnProjectsVisible = True
                loForm.blnBillableVisible = True
                loForm.strBillable = "TX"
                loForm.blnBilledVisible = True
                loForm.strBilled = "TX"
                loForm.blnApprovedVisible = True
                loForm.strApproved = "TX"
                loForm.blnOTVisible = False
                loForm.dateVisible1 = True
                loForm.dateCaption1 = "All Dates"
                loForm.dateField1 = "TimeExpense.TEDate"
                loForm.dateVisible2 = False
                loForm.filterVisible1 = True
                loForm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                ' Replace substitutes the label for each case-sensitive "Project" in the caption.
                ' For a label of "Job", the caption "All Jobs" contains no "Project" and is kept
                ' as it is. For a label of "Project", the result is again "All Projects".
                loForm.filterCaption1 = Replace(loForm.filterCaption1, "Project", gs_Project_CusLabels(0))
                loForm.filterField1 = "Project.ProjectID"
                loForm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                loForm.rsSQL1 = rsSQL
                loForm.filterVisible2 = True
                loForm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                ' The caption is read back through frmRptFilter.DefInstance rather than loForm. It
                ' sees the value assigned on the line above only because both refer to the same
                ' form instance.
                loForm.filterCaption2 = Replace(frmRptFilter.DefInstance.filterCaption2, "Client", gs_Client_CusLabels(0))
                loForm.filterField2 = "Project.ClientID"
                loForm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                loForm.rsSQL2 = rsSQL
                loForm.filterVisible3 = True
                loForm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                ' The employee filter here uses TimeExpense.EmployeeID, matching the
                ' TimeExpense.TEDate date field and the "TX" codes.
                loForm.filterField3 = "TimeExpense.EmployeeID"
                loForm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                loForm.rsSQL3 = rsSQL
        End Select

        ' In MDI mode the filter window opens inside this main form. Otherwise it is a separate
        ' top-level window, so it gets its own taskbar button. Both settings are applied before
        ' Show.
        If Not gb_NonMdi Then
            ' MdiParent is assigned on every call, before Show. In Windows Forms, this requires
            ' frmMain to be an MDI container; otherwise the assignment throws.
            frmRptFilter.DefInstance.MdiParent = Me
        Else
            ' In non-MDI mode, MdiParent is not touched here, so the window's parent setting is
            ' whatever the form already had.
            frmRptFilter.DefInstance.ShowInTaskbar = True
        End If
        ' Show opens the filter window without blocking, so this handler carries on and returns
        ' while the window stays open. If the window is already visible, it stays open and takes
        ' on the properties assigned above.
        loForm.Show()
        ' fp_formActivate is called only after Show, and after every property above has been
        ' assigned for the chosen report.
        loForm.fp_formActivate()
        ' BringToFront raises the filter window above its siblings. This matters when the window
        ' was already open behind others, for example after a second report is chosen from the
        ' menu.
        loForm.BringToFront()
        ' This only drops the local reference. The window shown above stays open.
        loForm = Nothing

    End Sub

#End Region


End Class
