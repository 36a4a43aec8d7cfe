' Routes billing, payment, accounting and project report commands from the main window's toolbar
' to one shared report filter form. The handler reads the clicked tool's key and points the form
' at a report file (.rpt) under gs_ReportDir. It then decides which of the form's option check
' boxes (client, project, billable, billed, approved, overtime) and which of its two date ranges
' and three list filters appear. Each list filter is a group of settings sharing a number:
' visibility, caption, the report field it filters, the combo column and the SQL that fills the
' list. The form is configured first and shown afterwards, either inside this window or as its own
' taskbar window depending on gb_NonMdi.
#Region "Imports"
Imports System.Runtime.InteropServices
Imports Crystal = CrystalDecisions.CrystalReports.Engine
Imports System.Collections.Specialized 'For HybridDictionary
Imports System.Collections.ObjectModel 'For ReadOnlyCollection(T)

Imports MelneRel.mdlText 'For getting labels...
Imports BQActivityWiz90.ActivityData 'Used for adding, editing, deleting Activity Codes
Imports BQClientWiz90.ClientData 'Used for adding, editing, deleting Clients
Imports BQCompanyWiz90.CompanyData 'Used for adding, editing, deleting Company Info
Imports BQEmployeeWiz90.EmployeeData 'Used for adding, editing, deleting employees (users)
Imports BQProjectWiz90.ProjectData 'Used for adding, editing, deleting projects
Imports BQSFSWiz90.SFSData 'Used for adding, editing, deleting Subconsultant Fee Schedule
Imports BQUserManagment90.UserData 'Used for adding, editing, deleting application users
Imports BQPhasedInv90.PhaseData 'Used for adding, editing, deleting party payments
Imports BQPhasedInv90.Billing 'Used for adding, editing, deleting party payments
Imports BQPhasedInv90.LaborCosts
Imports BQQBClient90Net.QBListClient 'For quick syncing clients with QB
Imports BQQBClient90Net.QBDuplicateClient 'For deleting duplicate clients
Imports BQQBClient90Net.QBDeleteClient 'For QB - deleting clients
Imports BQSBAWizard90.BQBLLData 'For synching company default info with De minimus
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on a toolbar click, and e.Tool.Key picks the report. There is no Case Else, so a key
    ''' that matches no Case skips all configuration but still reaches the display calls after End
    ''' Select. The form then opens with whatever settings it already held.
    ''' </summary>
    Public Sub mnuBillingReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Every setting below goes to the instance that DefInstance returned when the With began.
        ' A case sets only the properties it names, and any it leaves out keep the value that
        ' instance already holds. For that reason most cases restate every visibility flag rather
        ' than relying on earlier state.
        With frmRptFilter.DefInstance

            ' Each Case is its own block in VB, so the strSQL and strSQL2 declared inside one case
            ' are separate from those of the next and never clash.
            Select Case e.Tool.Key
                'NOTE: Any changes made here may affect the QB 1 MOnth Task Statement in mdlQB:TransactionListByPeriod and mdlQB:TransactionDetailByAccount
                Case "mnuClientPaymentDetails"
                    ' The relative path is appended straight onto gs_ReportDir with no separator
                    ' added, so gs_ReportDir must already end in one. For example, a directory
                    ' ending in a backslash gives ...\Payment\Client Payment Details.rpt.
                    .fs_ReportName = gs_ReportDir & "Payment\Client Payment Details.rpt"
                    ' Of the six option check boxes, only the project option is offered for this
                    ' report.
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    ' The single date range applies to the payment record's date, while the list
                    ' filters below use TransactionTable columns, so the report must draw on both
                    ' tables for every filter to resolve.
                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    ' Date range 2 is switched off in every case in this handler, so at most one
                    ' date field ever filters these reports.
                    .dateVisible2 = False
                    .filterVisible1 = True
                    ' Captions are built from element 0 of the custom label array plus an "s". If
                    ' that element holds "Job", the caption reads "All Jobs".
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    ' comboField1 names the first column selected by rsSQL1 below. In every case
                    ' here the combo field matches the leading column of its query, so change the
                    ' two together.
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    ' Slot 2 filters clients through TransactionTable.ClientID, the same table the
                    ' project slot uses.
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    ' Reassigning strSQL only rebinds the local variable. The project query
                    ' already passed to rsSQL1 is not touched, so one variable can carry both
                    ' queries in turn.
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    ' Slot 3 is switched off explicitly, so a list that an earlier report left
                    ' visible does not appear here.
                    .filterVisible3 = False


                ' Two keys share one setup and differ only in the report file chosen just below.
                Case "mnuVBStatus", "mnuVBStatusSummary"
                    If e.Tool.Key = "mnuVBStatus" Then
                        .fs_ReportName = gs_ReportDir & "Accounting\Vendor Bill Status(Detail).rpt"
                    Else
                        .fs_ReportName = gs_ReportDir & "Accounting\Vendor Bill Status(Summary).rpt"
                    End If
                    .blnClientsVisible = False
                    ' Neither the client nor the project option applies to these vendor bill
                    ' reports, and slots 1 and 2 are hidden too.
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    ' Both vendor bill reports range on the bill date, and the vendor list in slot
                    ' 3 is the only list filter shown.
                    .dateField1 = "VendorBill.BillDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = False
                    .filterVisible2 = False
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Vendor_CusLabels(0) & "s"
                    .filterField3 = "VendorBill.VendorID"
                    ' The vendor filter matches VendorBill.VendorID against values from the
                    ' EmployeeID column, so vendors are picked from rows of the Employee table.
                    .comboField3 = "EmployeeID"
                    ' Only Employee rows whose IsSub column equals -1 are listed, so other
                    ' employees cannot be picked as a vendor here.
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLName FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID; "
                    .rsSQL3 = strSQL2

                ' Open purchase orders share the vendor list with the bill reports but filter on
                ' PurchaseOrder.VendorID instead.
                Case "mnuOpenPO"
                    .fs_ReportName = gs_ReportDir & "Accounting\Open Purchase Orders.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    ' The date range is hidden for this report, yet dateField1 and dateCaption1
                    ' are still assigned, so they hold values even though no date range is
                    ' offered.
                    .dateVisible1 = False
                    .dateField1 = "VendorBill.BillDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = False
                    .filterVisible2 = False
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Vendor_CusLabels(0) & "s"
                    ' With slots 1 and 2 hidden, the vendor list in slot 3 is the only filter the
                    ' user sees for purchase orders.
                    .filterField3 = "PurchaseOrder.VendorID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLName FROM Employee WHERE IsSub = -1 ORDER BY EmployeeID; "
                    .rsSQL3 = strSQL2

                ' This uses the same filter layout as the plain invoice register further down, but
                ' points at the report file with cost. Both keep the client and project options
                ' visible.
                Case "mnuInvoiceRegisterCost"
                    .fs_ReportName = gs_ReportDir & "Billing\Invoice Register(with cost).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    ' The range runs on the invoice date, so transactions are picked by when they
                    ' were invoiced, not by any entry date.
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    .filterVisible3 = False

                ' The billing schedule is filtered by project attributes only: the date range
                ' applies to project start dates, and all three list filters read Project columns.
                Case "mnuBS"
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Schedule.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Start Dates"
                    .dateField1 = "Project.ProjectStartDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = True
                    ' Slot 3's caption is a fixed string rather than a custom label. Its list
                    ' holds every employee because no WHERE clause narrows the query, unlike the
                    ' vendor lists above.
                    .filterCaption3 = "All Managers"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2

                ' Only slot 1 is used, and it holds the manager list, so here slot 1 filters
                ' Project.EmployeeID rather than projects. Slots 2 and 3 are turned off.
                Case "mnuBilling1"
                    .fs_ReportName = gs_ReportDir & "Project\Project Manager Billing Analysis.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    ' Manager billing is ranged by invoice date from TransactionTable while
                    ' managers come from Project, so the report must join both tables.
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All Managers"
                    .filterField1 = "Project.EmployeeID"
                    .comboField1 = "EmployeeID"
                    .filterVisible2 = False
                    .filterVisible3 = False
                    Dim strSQL As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    .rsSQL1 = strSQL

                ' There is no date range and no option check box here: the default bill rate
                ' report filters only on Employee.EmployeeID.
                Case "mnuBilling2"
                    .fs_ReportName = gs_ReportDir & "Employee\Employee Default Bill Rate.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = False
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    Dim strSQL As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    ' This assigns through frmRptFilter.DefInstance directly rather than through
                    ' the With target. The effect is the same only while DefInstance hands back
                    ' the instance this With block captured.
                    frmRptFilter.DefInstance.rsSQL1 = strSQL

                ' This key ranges the write-up/write-down report on
                ' TransactionTable.TransactionDate. The project-summary key further down opens the
                ' same report file but ranges on InvoiceDate, so the two menu entries can return
                ' different rows for the same dates.
                Case "mnuBilling3"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUp-WriteDown.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.TransactionDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    .filterVisible3 = False

                Case "mnuBilling4"
                    ' The plain invoice register shows both client and project options and filters
                    ' TransactionTable by project and client within an invoice-date range.
                    .fs_ReportName = gs_ReportDir & "Billing\invoice register.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = False

                ' mnuBilling5 and mnuBilling6 open the same report. They differ only in which
                ' status box starts ticked and whether the approved option shows.
                Case "mnuBilling5"
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Project Time & Expense.rpt"
                    ' The reset runs before chkBilled is ticked below, so whatever it does to the
                    ' boxes cannot undo this case's starting choice.
                    .fp_ResetCheckBoxes()
                    .blnClientsVisible = False

                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    ' The billable, billed and approved strings all get the same value. The
                    ' approved string is assigned even though its option stays hidden in this
                    ' case.
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .strApproved = "TX"
                    .blnOTVisible = False
                    ' Only the Billed box is ticked by this key; mnuBilling6 ticks chkUnBilled
                    ' instead.
                    .chkBilled.Checked = True
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    ' Slot 2 is hidden, but its caption, field and query are not reassigned, so
                    ' they keep values from whichever report last set them. Only the visibility
                    ' flag stops them being offered.
                    .filterVisible2 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate" 'Added 4/19/2007
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TimeExpense.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    ' The employee list filters TimeExpense.EmployeeID, the same table as the date
                    ' and project filters, so all three act on one set of time and expense rows.
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2

                Case "mnuBilling6"
                    .fs_ReportName = gs_ReportDir & "TimeExpense\Project Time & Expense.rpt"
                    ' This uses the same reset-then-tick order as mnuBilling5, here ending with
                    ' chkUnBilled ticked by this case.
                    .fp_ResetCheckBoxes()
                    .blnClientsVisible = False

                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    ' Unlike mnuBilling5, the approved option is offered for the unbilled view.
                    .blnApprovedVisible = True
                    .strApproved = "TX"
                    .blnOTVisible = False
                    .chkUnBilled.Checked = True
                    .dateVisible1 = True
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TimeExpense.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2

                ' The two work-in-progress keys share an identical filter layout and differ only
                ' in the report file. Each shows the billable, approved and overtime options but
                ' not billed.
                Case "mnuBilling7"
                    .fs_ReportName = gs_ReportDir & "Billing\Work In Progress(dd).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = False
                    .blnApprovedVisible = True
                    .blnOTVisible = True
                    ' strOT is assigned only in the cases that show the overtime option, and cases
                    ' that hide it leave strOT as it was.
                    .strOT = "TX"
                    .dateVisible1 = True
                    .dateVisible2 = False 'TRUE changed on 9/21/2010
                    .filterVisible1 = True '<- This should always be the project filter when there are more than one. 4/17/07
                    .dateCaption1 = "All Dates" 'TRUE changed on 9/21/2010
                    .dateField1 = "TimeExpense.TEDate" 'Added 4/19/2007
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    ' The project and client lists filter on Project columns, while the date and
                    ' employee filters use TimeExpense columns, so the report has to carry both
                    ' tables for every filter to resolve.
                    .filterField1 = "Project.ProjectID" 'Last line added (2-13-2006)
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; " 'Last line added (2-13-2006)
                    .rsSQL1 = strSQL 'Last line added (2-13-2006)

                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "Project.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2

                Case "mnuBilling8"
                    ' This is the detail variant, with the same settings as the key above; only
                    ' the report file differs.
                    .fs_ReportName = gs_ReportDir & "Billing\Work In Progress(detail).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = False
                    .blnApprovedVisible = True
                    .blnOTVisible = True
                    .strOT = "TX"
                    .dateVisible1 = True
                    .dateVisible2 = False 'TRUE changed on 9/21/2010
                    .filterVisible1 = True '<- This should always be the project filter when there are more than one. 4/17/07
                    .dateCaption1 = "All Dates" 'TRUE changed on 9/21/2010
                    .dateField1 = "TimeExpense.TEDate" 'Added 4/19/2007
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField1 = "Project.ProjectID" 'Last line added (2-13-2006)
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; " 'Last line added (2-13-2006)
                    .rsSQL1 = strSQL 'Last line added (2-13-2006)

                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "Project.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)

                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2
                ' In the write-up/write-down by project report, the project and client options are
                ' hidden, but project and client list filters are still shown on TransactionTable
                ' columns.
                Case "mnuwuwdPrjDetails"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUpWriteDown (by project).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    .filterVisible3 = False
                Case "mnuwuwdPrjSummary"
                    ' This opens the same report file as mnuBilling3 with the same filters except
                    ' the date field, which is InvoiceDate here instead of TransactionDate.
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUp-WriteDown.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    .filterVisible3 = False
                ' Both employee write-up/write-down reports show the billable option with
                ' strBillable set to "TE", unlike the "TX" used by the time and expense reports.
                Case "mnuwuwdEmpSummary"
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUpWriteDown (by employee)(Summary).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    ' The date range reads TimeEntry.TeDate while the employee list filters
                    ' Employee.EmployeeID, so the report must contain both tables for the two
                    ' filters to apply.
                    .dateField1 = "TimeEntry.TeDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    Dim strSQL As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    .rsSQL1 = strSQL
                Case "mnuwuwdEmpDetails"
                    ' The detail report repeats the summary's settings exactly; only the report
                    ' file differs.
                    .fs_ReportName = gs_ReportDir & "Billing\WriteUpWriteDown (by employee)(Detail).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = False
                    .blnBillableVisible = True
                    .strBillable = "TE"
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TimeEntry.TeDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterVisible2 = False
                    .filterVisible3 = False
                    .filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField1 = "Employee.EmployeeID"
                    .comboField1 = "EmployeeID"
                    Dim strSQL As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID; "
                    .rsSQL1 = strSQL

                ' Client and project statements use the same invoice-date range and the same
                ' TransactionTable project and client lists; only the report file separates them.
                Case "mnuBSClient"
                    .fs_ReportName = gs_ReportDir & "Billing\Statement(by client).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = False

                Case "mnuBSProject"
                    .fs_ReportName = gs_ReportDir & "Billing\Statement(by project).rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = False


                ' Like the client payment details report at the top, both cash receipt journals
                ' range on Payment.PayDate but filter projects and clients through
                ' TransactionTable.
                Case "mnuPayments1"
                    .fs_ReportName = gs_ReportDir & "Payment\cash receipt journal.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    .filterVisible3 = False

                Case "mnuPayments2"
                    ' This has the same filter setup as mnuPayments1, and only the report file
                    ' differs, despite the client focus in its name.
                    .fs_ReportName = gs_ReportDir & "Payment\Cash Receipt Journal by Client.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "Payment.PayDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True 'Last line added (2-13-2006)
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s" 'Last line added (2-13-2006)
                    .filterField2 = "TransactionTable.ClientID" 'Last line added (2-13-2006)
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; " 'Last line added (2-13-2006)
                    .rsSQL2 = strSQL 'Last line added (2-13-2006)
                    .filterVisible3 = False

                Case "mnuTR"
                    ' The overtime option is hidden for this report, whatever the report opened
                    ' before it left.
                    .fs_ReportName = gs_ReportDir & "Payment\Tax Registry.rpt"
                    ' The tax registry shows both client and project options and ranges on invoice
                    ' date, with the usual TransactionTable project and client lists.
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = False

                Case "mnuPB"
                    ' Percentage billed reuses the billing schedule setup: a start-date range,
                    ' Project-table lists and an unfiltered employee list for managers.
                    .fs_ReportName = gs_ReportDir & "Billing\Percentage Billed.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateCaption1 = "All Start Dates"
                    .dateField1 = "Project.ProjectStartDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = True
                    .filterCaption3 = "All Managers"
                    .filterField3 = "Project.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2

                ' Posted time and expense with memo is the only report in this handler that shows
                ' the billable, billed and overtime options together, all set to "TX". The
                ' approved option stays hidden.
                Case "mnubilling17"
                    .fs_ReportName = gs_ReportDir & "Project\Project time & expense with memo(Posted).rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = True
                    .strBillable = "TX"
                    .blnBilledVisible = True
                    .strBilled = "TX"
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = True
                    .strOT = "TX"
                    .dateVisible1 = True
                    .dateCaption1 = "All Dates"
                    .dateField1 = "TimeExpense.TEDate"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    ' Project and client lists read Project columns while the employee list reads
                    ' TimeExpense, matching the work-in-progress layout.
                    .filterField1 = "Project.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "Project.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = True
                    .filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                    .filterField3 = "TimeExpense.EmployeeID"
                    .comboField3 = "EmployeeID"
                    Dim strSQL2 As String = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                    .rsSQL3 = strSQL2

                Case "mnubilling18"
                    ' The phased project billing analysis shows the project option, uses an
                    ' invoice-date range, and lists projects and clients from TransactionTable.
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Analysis for Phased Projects.rpt"
                    .blnClientsVisible = False
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = False

                Case "mnubilling19"
                    ' The phased project statement differs from the analysis above by also showing
                    ' the client option and by using its own report file.
                    .fs_ReportName = gs_ReportDir & "Billing\Billing Statement for Phased Project.rpt"
                    .blnClientsVisible = True
                    .blnProjectsVisible = True
                    .blnBillableVisible = False
                    .blnBilledVisible = False
                    .blnApprovedVisible = False 'This is default, no need to set it here.
                    .blnOTVisible = False
                    .dateVisible1 = True
                    .dateField1 = "TransactionTable.InvoiceDate"
                    .dateCaption1 = "All Dates"
                    .dateVisible2 = False
                    .filterVisible1 = True
                    .filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                    .filterField1 = "TransactionTable.ProjectID"
                    .comboField1 = "ProjectID"
                    Dim strSQL As String = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                    .rsSQL1 = strSQL
                    .filterVisible2 = True
                    .filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                    .filterField2 = "TransactionTable.ClientID"
                    .comboField2 = "ClientID"
                    strSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                    .rsSQL2 = strSQL
                    .filterVisible3 = False
            End Select

            'Show the form in his mdiparent
            If gb_NonMdi = False Then
                ' Setting MdiParent makes the filter form a child of this main window, so it is
                ' drawn inside it. This runs on every click, before Show.
                frmRptFilter.DefInstance.MdiParent = Me
            Else

                ' In non-MDI mode the form stands alone, so it gets its own taskbar button and can
                ' be reached like any top-level window.
                frmRptFilter.DefInstance.ShowInTaskbar = True

            End If
            ' Show comes only after every property above is set, so the form appears already
            ' configured for the chosen report.
            .Show()
            ' fp_formActivate is called after Show, so it acts on a form that is already displayed
            ' and carries this click's settings.
            .fp_formActivate()
            ' BringToFront raises the form above its sibling windows, so a filter form already
            ' open behind others from an earlier report comes forward.
            .BringToFront()

        End With
    End Sub

End Class
