' Fills in the shared report-filter form for whichever client report is picked on the toolbar,
' then shows it. The one handler reads the clicked tool's key and picks a Case. That Case writes
' the report's settings onto frmRptFilter.DefInstance: the .rpt file under gs_ReportDir, which
' check-box groups appear, which column the date range applies to, and up to three filter combos.
' Each combo gets a caption, the column it filters, its key column and the SELECT that fills it.
' All settings are assigned before the form is parented, shown and activated; nothing here runs
' the SQL or opens the report itself.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Resources

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "/////////MENU BAR ROUTINES/////////"

    '//////////////////////////////////////////////
    '//////////////////REPORT MENU BAR ITEMS (Client)
    '//////////////////////////////////////////////
    Public Sub mnuClientReports(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Scratch text for whichever combo query is being built. Each Case reassigns it and copies
        ' it straight into the matching rsSQL1, rsSQL2 or rsSQL3 property, so each copy must stay
        ' right after its own assignment or a combo would receive another list's query.
        Dim rsSQL1 As String

        'open report filter object and set visibility/ caption of controls
        With frmRptFilter.DefInstance
            ' The Case texts must match the toolbar tool keys exactly as the string comparison
            ' reads them. There is no Case Else, so an unknown key assigns nothing and still
            ' reaches the show steps below, with the form holding whatever values it already had.
            Select Case e.Tool.Key

                ' Client-only layout: only the client check-box group, a date range on
                ' Client.ClientSince and a single client combo are turned on.
                Case "mnuClient1"
                    'list active/inactive clients
                    .fs_ReportName = gs_ReportDir & "Client\Client List.rpt"
                    ' Every Case assigns all six group flags, so no group's visibility is carried
                    ' over from a previous report.
                    .blnClientsVisible = True
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "Client.ClientSince"
                    .dateCaption1 = "All Dates"
                    ' Every Case in this handler hides the second date range, so dateField1 is the
                    ' only date column ever supplied.
                    .dateVisible2 = False

                    ' Only the first combo is used here, so the other two are switched off
                    ' explicitly rather than left as a previous report set them.
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    ' The caption joins element 0 of the custom label array with a plural s. If
                    ' that element held Customer, this reads All Customers. The array needs at
                    ' least one element or the index fails.
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    ' Written as Table.Column; this is the column the chosen combo value is
                    ' matched against, here the client key.
                    .filterField1 = "Client.ClientID"


                    ' Names the key column of the query in rsSQL1. In every Case it is the first
                    ' column that query selects, so the two must be changed together.
                    .comboField1 = "ClientID"
                    ' Lists every client in ID order, with company and person names after the key
                    ' for display.
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

                ' Identical to the mnuClient1 settings except for the report file.
                Case "mnuClient2"
                    'list active/inactive clients detail 
                    .fs_ReportName = gs_ReportDir & "Client\Client List(detail).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "Client.ClientSince"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"


                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

                ' Expense report using all three combos: client, then employee, then expense item.
                ' The employee and item combos match Expenselog columns, while the client combo
                ' matches Client.ClientID.
                Case "mnuclient3"
                    '//Expenses By Client(Summary)- filtered by employee
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Expenses By Client(Summary).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    ' Billable, Billed and Approved all receive the same code. EL appears in the
                    ' cases whose date column is on Expenselog and TX in those dated on
                    ' TimeExpense, so the code follows the table of the date column.
                    .strBillable = "EL"
                    .blnBilledVisible = True
                    .strBilled = "EL"
                    .blnApprovedVisible = True
                    .strApproved = "EL"
                    ' OT is hidden and strOT is not assigned in this Case, so this method leaves
                    ' any earlier strOT value as it was.
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "Expenselog.ELDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"


                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

                    ' The second and third combos are enabled explicitly here. Cases that need
                    ' fewer combos set the unused filterVisible flags to False themselves.
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField2 = "Expenselog.EmployeeID"

                    .comboField2 = "EmployeeID"
                    ' Employee list in ID order with first and last name columns; the same query
                    ' text is reused wherever an employee combo appears.
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = True
                    ' For the item list the caption ends in Items instead of a plural s, so a
                    ' label of Expense gives All Expense Items.
                    .filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0) & " Items"
                    .filterField3 = "Expenselog.ExpID"


                    .comboField3 = "ExpID"
                    rsSQL1 = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                    .rsSQL3 = rsSQL1

                ' Both the client and project groups are hidden here, unlike mnuclient3. The three
                ' combos cover employee, project and expense item, all matched against Expenselog
                ' columns.
                Case "mnuclient4"
                    '//Expenses by Item
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Expenses By Item.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "EL"
                    .blnBilledVisible = True
                    .strBilled = "EL"
                    .blnApprovedVisible = True
                    .strApproved = "EL"
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "ExpenseLog.ELDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    ' Combo slots are positional rather than tied to a kind of list. Here slot 1
                    ' holds employees, whereas in mnuclient3 slot 1 holds clients.
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Expenselog.EmployeeID"


                    .comboField1 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField2 = "Expenselog.ProjectID"


                    .comboField2 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_ExpenseCode_CusLabels(0) & " Items"
                    .filterField3 = "Expenselog.ExpID"


                    .comboField3 = "ExpID"
                    rsSQL1 = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                    .rsSQL3 = rsSQL1

                ' Invoice register: the date range runs on TransactionTable.InvoiceDate, while the
                ' only combo is the client list matched against Client.ClientID.
                Case "mnuclient5"
                    '//Invoice Register by Client
                    .fs_ReportName = gs_ReportDir & "Billing\Invoice Register by Client.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"


                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

                ' Same settings as mnuclient5 apart from the report file.
                Case "mnuclient6"
                    '//Monthly Billing Summary
                    .fs_ReportName = gs_ReportDir & "Billing\Monthly Billing Summary.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"


                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

                ' Time-and-expense report. All four check-box groups are shown with code TX, and
                ' the combos cover project, client and employee. The client combo matches
                ' Project.ClientID, the client recorded on the project.
                Case "mnuclient7"
                    '//Project Time & Expense (By Client)
                    .fs_ReportName = gs_ReportDir & "Project\Project Time & Expense (By Client).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    ' Only the Cases dated on TimeExpense turn the OT group on and give it a code.
                    .blnOTVisible = True
                    .strOT = "TX"

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"


                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    ' The client list sits in the second slot here, after projects, so its caption
                    ' and field go in the slot-2 properties.
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"


                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"


                    .comboField3 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = rsSQL1

                ' Retainer history: dated by Payment.PayDate, while both combos match
                ' TransactionTable columns, project first and client second.
                Case "mnuclient8"
                    '//Retainer history report- filtered by client

                    .fs_ReportName = gs_ReportDir & "Payment\Retainer_History.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"


                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"


                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1

                    ' Only two lists apply, so the third combo is hidden.
                    .filterVisible3 = False

                ' Field for field the same as mnuclient7; only the report file differs.
                Case "mnuclient9"
                    '//Time & Expense Summarized by Client
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Time & Expense Summarized By Client(dd).rpt"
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

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"


                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"


                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"


                    .comboField3 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = rsSQL1


                ' Work-in-progress detail: like mnuclient9, except the Billed group is hidden and
                ' strBilled is not assigned here.
                Case "mnuclient10"
                    '//WIP Details by Client

                    .fs_ReportName = gs_ReportDir & "Billing\Work in Progress(Detail) By Client.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = False
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    .blnOTVisible = True
                    .strOT = "TX"

                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"


                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"


                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"


                    .comboField3 = "EmployeeID"
                    rsSQL1 = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = rsSQL1

                ' Transaction details: the same two-combo layout as mnuclient8, but the range runs
                ' on the invoice date rather than the payment date.
                Case "mnuclient11"
                    '//Client Transaction Details
                    .fs_ReportName = gs_ReportDir & "Client\Client Transaction Details.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"


                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"


                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = False

                ' Client payments: the client and project groups are shown, the single combo is
                ' the client list, and the range runs on TransactionTable.InvoiceDate.
                Case "mnuclient12"
                    '//Client Payments
                    .fs_ReportName = gs_ReportDir & "Client\Client Payments.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"


                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"

                    .rsSQL1 = rsSQL1


                ' Work in hand: the project group is shown but no range can be entered.
                Case "mnuclient13"
                    '//WorkInHandByClient
                    .fs_ReportName = gs_ReportDir & "Billing\Work In Hand By Client(dd).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False
                    ' The date range is hidden and dateField1 is not assigned in this Case, so it
                    ' keeps whatever value the form already held.
                    .dateVisible1 = False
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Project.ClientID"


                    .comboField1 = "ClientID"
                    ' Unlike the other client lists, this query omits ClientCompany and puts last
                    ' name before first name, so this combo receives a different column layout.
                    rsSQL1 = "SELECT ClientID, ClientLName, ClientFName FROM Client ORDER BY ClientID;"
                    .rsSQL1 = rsSQL1

                    ' One client combo only; the other two are turned off.
                    .filterVisible2 = False
                    .filterVisible3 = False
                ' Cash receipts: the same layout as mnuclient8, with Payment.PayDate for the range
                ' and project and client combos on TransactionTable.
                Case "mnuclient14"
                    '//Cash_Receipts_Journal_by_Client
                    .fs_ReportName = gs_ReportDir & "Payment\Cash Receipt Journal by Client.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"


                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"


                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1


                    .filterVisible3 = False

                ' Billing analysis: the range runs on the invoice date, with project and client
                ' combos matched against TransactionTable columns and no third combo.
                Case "mnuclient15"
                    '//Billing Analysis By Client
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Analysis by Client.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"

                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"

                    .comboField1 = "ProjectID"
                    rsSQL1 = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = rsSQL1

                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"

                    .comboField2 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = rsSQL1

                    .filterVisible3 = False

                ' Billed, paid and owed per client: the client-only layout of mnuClient1, with the
                ' client and project groups both shown and the range on Client.ClientSince.
                Case "mnuclient16"
                    .fs_ReportName = gs_ReportDir & "Client\ClientBilledPaidOwed.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False
                    .blnOTVisible = False

                    .dateVisible1 = True
                    .dateField1 = "Client.ClientSince"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False

                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField1 = "Client.ClientID"

                    .comboField1 = "ClientID"
                    rsSQL1 = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"

                    .rsSQL1 = rsSQL1
            End Select

            'user
            If Not gb_NonMdi Then
                ' When gb_NonMdi is False, the filter form opens inside this main window as an MDI
                ' child.
                frmRptFilter.DefInstance.MdiParent = Me
            Else
                ' In the non-MDI case it is a separate top-level window, so it gets its own
                ' taskbar button.
                frmRptFilter.DefInstance.ShowInTaskbar = True
            End If

            'show form
            .Show()
            ' Runs after Show and after every property above is assigned, so whatever it does sees
            ' this report's values, including the three combo queries.
            .fp_formActivate()
            ' The final step raises the filter form above other windows once it has been
            ' activated.
            .BringToFront()
        End With

    End Sub
#End Region


End Class
