' Maps display captions to Crystal Reports field references, builds a card-payment link template,
' opens an invoice or payment report for a grid row, starts external processes and works out an
' employee's role. The routines do not call each other. They share module-level globals: the CC
' settings feed gs_Payment_Link_URL, the security flags and arrays gate report viewing, and
' cnGlobal is used for the role queries. Report viewing goes through gf_GetInvoiceTemplate and
' gp_PrintReport, with a Crystal selection formula built from the row's cells. Role lookup reads
' the numeric EmpRole code first and falls back to the EmpNSS text only when that code is not
' recognised.
Imports System.Data.SqlClient

Imports Microsoft.Office.Interop.Outlook


Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.DataDefModel.CommandObjectElement
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Documents.Excel
Imports Infragistics.Excel
Imports Infragistics.Shared
Imports Infragistics.Win.FormattedLinkLabel
Imports Infragistics.UltraChart.Core.Layers
Imports Infragistics.UltraChart.Data
Imports Infragistics.UltraChart.Core.Primitives
Imports Infragistics.UltraChart.Shared.Styles

Partial Friend Module mdlGProc
#Region "Functions to map Other Fields to Reports"


    ''' <summary>
    ''' Turns a caption such as "Payment Date" into a Crystal field reference such as
    ''' "{Payment.PayDate}". pFieldType is ByRef and is written only by the cases that set "Boolean"
    ''' or "Integer"; for every other caption it keeps whatever the caller passed in, so callers
    ''' should reset it before each call. A caption matching no case leaves the local String
    ''' unassigned, so the function returns Nothing.
    ''' </summary>
    Public Function gf_GetReportFieldName(ByVal pName As String, ByRef pFieldType As String) As Object
        Dim lsReportFieldName As String

        ' Select Case runs only the first case that matches, so a caption listed under two cases
        ' always gets the mapping and type of the earlier one.
        Select Case pName
            Case "Employee Date Hired"
                lsReportFieldName = "{Employee.EmpDateHired}"
            Case "Exp Log Date"
                lsReportFieldName = "{ExpenseLog.ELDate}"
            Case "Payment Date"
                lsReportFieldName = "{Payment.PayDate}"
            Case "Project Start Date"
                lsReportFieldName = "{Project.ProjectStartDate}"
            Case "Time Entry Date"
                lsReportFieldName = "{TimeEntry.TEDate}"
            Case "Transaction Date"
                lsReportFieldName = "{TransactionTable.TransactionDate}"
            Case "Invoice Date"
                lsReportFieldName = "{TransactionTable.InvoiceDate}"
            Case "Time Expense Date"
                lsReportFieldName = "{TimeExpense.TEDate}"
            Case "Activity ID"
                lsReportFieldName = "{Activity.ActivityID}"
            Case "Activity Billable"
                ' Only flag-like and ID columns set pFieldType here, which tells the caller how
                ' the field's values should be compared in a formula.
                pFieldType = "Boolean"
                lsReportFieldName = "{Activity.ActivityBillable}"
            Case "Activity Group"
                lsReportFieldName = "{ActivityGroup.AGID}"
            Case "Budget ID"
                lsReportFieldName = "{Budget.BudgetID}"
            Case "Client ID"
                lsReportFieldName = "{Client.ClientID}"
            Case "Client Zip Code"
                lsReportFieldName = "{Client.ClientZip}"
            Case "Client Group"
                lsReportFieldName = "{ClientGroup.CGID}"
            Case "Employee ID"
                lsReportFieldName = "{Employee.EmployeeID}"
            Case "Employee Department"
                lsReportFieldName = "{Employee.EmpDepartment}"
            Case "Employee Title"
                lsReportFieldName = "{Employee.EmpTitle}"
            Case "Employee Group"
                lsReportFieldName = "{EmployeeGroup.EGID}"
            Case "Expense ID"
                lsReportFieldName = "{Expense.ExpID}"
            Case "Expense Group"
                lsReportFieldName = "{ExpenseGroup.XGID}"
            Case "Exp Log Billable"
                pFieldType = "Boolean"
                lsReportFieldName = "{ExpenseLog.ELBillable}"
            Case "Exp Log Billed"
                lsReportFieldName = "{ExpenseLog.ELBilled}"
            Case "Exp Log Employee ID"
                lsReportFieldName = "{ExpenseLog.EmployeeID}"
            Case "Exp Log Expense ID"
                lsReportFieldName = "{ExpenseLog.ExpID}"
            Case "Exp Log Flag 1"
                pFieldType = "Boolean"
                lsReportFieldName = "{ExpenseLog.ELFlag1}"
            Case "Exp Log Flag 2"
                pFieldType = "Boolean"
                lsReportFieldName = "{ExpenseLog.ELFlag2}"
            Case "Exp Log Flag 3"
                pFieldType = "Boolean"
                lsReportFieldName = "{ExpenseLog.ELFlag3}"
            Case "Exp Log Posted"
                pFieldType = "Boolean"
                lsReportFieldName = "{ExpenseLog.ELPosted}"
            Case "Exp Log Project ID"
                lsReportFieldName = "{ExpenseLog.ProjectID}"
            Case "Fee Schedule ID"
                lsReportFieldName = "{FeeSchedule.FSID}"
            Case "Payment ID"
                pFieldType = "Integer"
                ' Payment and transaction pay IDs are marked "Integer", so callers can treat them
                ' as numbers rather than text.
                lsReportFieldName = "{Payment.PayID}"
            Case "Payment Client ID"
                lsReportFieldName = "{Payment.ClientID}"
            Case "Payment Retainer"
                pFieldType = "Boolean"
                lsReportFieldName = "{Payment.PayRetainer}"
            Case "Project ID"
                lsReportFieldName = "{Project.ProjectID}"
            Case "Project Budget ID"
                lsReportFieldName = "{Project.BudgetID}"
            Case "Project Client ID"
                lsReportFieldName = "{Project.ClientID}"
            Case "Project Contract Type"
                lsReportFieldName = "{Project.ProjectConType}"
            Case "Project Fee Schedule"
                lsReportFieldName = "{Project.FSID}"
            Case "Project Manager"
                lsReportFieldName = "{Project.EmployeeID}"
            Case "Project Status"
                lsReportFieldName = "{Project.ProjectStatus}"
            Case "Project Group"
                lsReportFieldName = "{ProjectGroup.PGID}"
            Case "Time Entry Activity ID"
                lsReportFieldName = "{TimeEntry.ActivityID}"
            Case "Time Entry Bill"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEBill}"
            Case "Time Entry Bill Status"
                lsReportFieldName = "{TimeEntry.TEBillStatus}"
            Case "Time Entry Employee ID"
                lsReportFieldName = "{TimeEntry.EmployeeID}"
            Case "Time Entry Extra Work"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEXtraWork}"
            Case "Time Entry Posted"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEPosted}"
            Case "Time Entry Flag 1"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEFlag1}"
            Case "Time Entry Flag 2"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEFlag2}"
            Case "Time Entry Flag 3"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEFlag3}"
            Case "Time Entry OT"
                pFieldType = "Boolean"
                lsReportFieldName = "{TimeEntry.TEOT}"
            Case "Time Entry Project ID"
                lsReportFieldName = "{TimeEntry.ProjectID}"
            Case "Time Entry Posted"
                lsReportFieldName = "{TimeEntry.TEPosted}"
            Case "Transaction Inv Num"
                lsReportFieldName = "{TransactionTable.TransactionInvNum}"
            Case "Transaction Pay ID"
                pFieldType = "Integer"
                lsReportFieldName = "{TransactionTable.PayID}"
            Case "Transaction Project ID"
                lsReportFieldName = "{TransactionTable.ProjectID}"
            Case "Parent Project ID"
                lsReportFieldName = "{Project.ParentProjectID}"
            Case "Time Expense Project ID"
                lsReportFieldName = "{TimeExpense.ProjectID}"
            Case "Time Expense Employee ID"
                lsReportFieldName = "{TimeExpense.EmployeeID}"
            Case "Employee Other1", "Employee Other2", "Employee Other3", "Employee Other4", "Employee Other5"
                ' Takes the caption's last character as the column suffix: "Employee Other3" gives
                ' "Employee Other3".Substring(14, 1) = "3", so the result is
                ' "{Employee.EmpOther3}". This only works because every listed caption ends in a
                ' single digit.
                lsReportFieldName = "{Employee.EmpOther" & pName.Substring(pName.Length - 1, 1) & "}"
            Case "Client Other1", "Client Other2", "Client Other3", "Client Other4", "Client Other5"
                lsReportFieldName = "{Client.ClientOther" & pName.Substring(pName.Length - 1, 1) & "}"
            Case "Project Other1", "Project Other2", "Project Other3", "Project Other4", "Project Other5", "Project Other6", "Project Other7"
                ' Project has seven Other columns, against five for Employee and Client; the same
                ' last-digit rule gives "Project Other7" -> "{Project.ProjectOther7}".
                lsReportFieldName = "{Project.ProjectOther" & pName.Substring(pName.Length - 1, 1) & "}"
            Case "Payment Method"
                lsReportFieldName = "{Payment.PayMethod}"
            Case "Time Expense Billable"
                ' In these later cases pFieldType is set after the field name; the order has no
                ' effect because the two assignments are independent.
                lsReportFieldName = "{TimeExpense.TEBill}"
                pFieldType = "Boolean"
            Case "Time Expense Bill Status"
                lsReportFieldName = "{TimeExpense.TEBillStatus}"
            Case "Time Expense Approved"
                lsReportFieldName = "{TimeExpense.TEPosted}"
                pFieldType = "Boolean"
            Case "Time Expense Overtime"
                lsReportFieldName = "{TimeExpense.TEOT}"
                pFieldType = "Boolean"
            Case "Time Expense is Vendor"
                lsReportFieldName = "{TimeExpense.IsSub}"
                pFieldType = "Boolean"
            Case "Time Expense Extra"
                lsReportFieldName = "{TimeExpense.TEXtraWork}"
                pFieldType = "Boolean"
            Case "Time Expense Flag 1"
                lsReportFieldName = "{TimeExpense.TEFlag1}"
                pFieldType = "Boolean"
            Case "Time Expense Flag 2"
                lsReportFieldName = "{TimeExpense.TEFlag2}"
                pFieldType = "Boolean"
            Case "Time Expense Flag 3"
                lsReportFieldName = "{TimeExpense.TEFlag3}"
                pFieldType = "Boolean"
            Case "Time Expense Approval Status"
                lsReportFieldName = "{TimeExpense.ApprovalStatus}"
            Case "Time Expense Memo Exists"
                lsReportFieldName = "{TimeExpense.TEMemoExists}"
                pFieldType = "Boolean"
            Case "Time Expense Bill Rate"
                lsReportFieldName = "{TimeExpense.TEBillRate}"
                pFieldType = "Integer"
            Case "Time Expense Cost Rate"
                lsReportFieldName = "{TimeExpense.TECostRate}"
                pFieldType = "Integer"
            Case "Time Expense Reimbursable"
                ' This caption reads from the ExpenseLog table, not from TimeExpense like its
                ' neighbours, so a report using it needs ExpenseLog in its data source.
                lsReportFieldName = "{ExpenseLog.Reimbursable}"
                pFieldType = "Boolean"
            Case "Expense Paid to Employee"
                lsReportFieldName = "{ExpenseLog.ELPaid}"
                pFieldType = "Boolean"
            Case "Expense is Product"
                lsReportFieldName = "{ExpenseLog.IsProduct}"
                pFieldType = "Boolean"
            Case "Activity Is Inactive"
                lsReportFieldName = "{Activity.IsInActive}"
                pFieldType = "Boolean"
            Case "Activity Active"
                lsReportFieldName = "{Activity.IsInActive}"
                pFieldType = "Boolean"
            Case "Expense Billable"
                lsReportFieldName = "{Expense.ExpBillable}"
                pFieldType = "Boolean"
            Case "Expense Is Inactive"
                lsReportFieldName = "{Expense.IsInActive}"
                pFieldType = "Boolean"
            Case "Time Expense Item"
                lsReportFieldName = "{TimeExpense.ActivityID}"

        End Select

        Return lsReportFieldName
    End Function


#End Region 'Functions to map Other Fields to Reports

#Region "Functions to create CC PaymentLinkURL"


    ''' <summary>
    ''' Builds the link template from the CC account settings. The bracketed tokens [ITEM_NUMBER],
    ''' [AMOUNT], [ITEM_NAME] and [TRANSACTIONID] are left as literal text for later substitution,
    ''' and [AMOUNT] appears twice (cost1 and card-amount), so both must be replaced. No separator
    ''' is inserted before "publisher-name=", so gs_CCWebLink must already end where a query
    ''' parameter can start.
    ''' </summary>
    Public Sub gp_CreatePlugNPay_PaymentLinkURL()
        gs_Payment_Link_URL = gs_CCWebLink & "publisher-name=" & gs_CCAccountID & "&publisher-email=" & gs_CCAccountEmail & "&item1=[ITEM_NUMBER]&cost1=[AMOUNT]&description=[ITEM_NAME]&card-amount=[AMOUNT]&currency=" & gs_CCCurrencyType & "&acct_code4=[TRANSACTIONID]"
    End Sub


#End Region 'Functions to create CC PaymentLinkURL

#Region "Procedure to view Invoice or Payment"


    ''' <summary>
    ''' Opens the report for one grid row. A TranType containing "Invoice" or "Retainer Applied"
    ''' goes to the invoice branch; every other TranType is handled as a payment. A Nothing row does
    ''' nothing.
    ''' </summary>
    Public Sub gp_ShowInvoicePayment(ByVal pRow As UltraGridRow)
        Dim lsReportName As String
        Dim lsFormulae As String
        ' The one-element group name and value arrays are passed to gp_PrintReport unfilled in
        ' both branches.
        Dim lsGroupName(0) As String
        Dim lsGroupValue(0) As String

        ' The wait cursor is reset in Finally, which also runs after the Exit Sub returns in the
        ' permission checks, so the cursor is restored on every path.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            If Not pRow Is Nothing Then
                'Added 8/24/2010 security setting
                'If Invoice
                If pRow.Cells("TranType").Value.ToString.Contains("Invoice") Or pRow.Cells("TranType").Value.ToString.Contains("Retainer Applied") Then
                    ' The check applies only when security is on, and the SUPERVISOR user always
                    ' skips it. For invoices, access needs gi_InvRevSec(0) to be exactly 1.
                    If gb_SecurityOn Then
                        If mdlSecurity.gs_UserID.ToUpper <> "SUPERVISOR" Then
                            If gi_InvRevSec(0) <> 1 Then
                                MessageBox.Show("You do not have proper permission to view invoices.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    End If
                    'End added
                    lsReportName = gf_GetInvoiceTemplate(pRow.Cells("ProjectID").Value, pRow.Cells("Invoice").Value)
                    ' For invoice "1001" this gives ({TransactionTable.TransactionInvNum} =
                    ' '1001') AND IsNull({TransactionTable.PayID}), which keeps only transaction
                    ' rows for that invoice that carry no PayID.
                    lsFormulae = "({TransactionTable.TransactionInvNum} = '" & pRow.Cells("Invoice").Value & "') AND IsNull({TransactionTable.PayID})"
                    gp_PrintReport("PV", lsReportName, lsFormulae, 0, lsGroupName, lsGroupValue, "", False, "", False)
                Else
                    'Else is payment
                    If gb_SecurityOn Then
                        If mdlSecurity.gs_UserID.ToUpper <> "SUPERVISOR" Then
                            ' Unlike the invoice check, this one denies only when gi_PaymentSec(0)
                            ' is 0; any other value allows viewing.
                            If gi_PaymentSec(0) = 0 Then
                                MessageBox.Show("You do not have proper permission to view payments.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    End If
                    lsReportName = "Payment\Client Payment Details.rpt"
                    ' The TranID is wrapped in braces inside the quotes, so a TranID of X gives
                    ' ({Payment.PayID} = '{X}'). The report's PayID values must therefore be
                    ' stored in that braced text form.
                    lsFormulae = "({Payment.PayID} = '{" & pRow.Cells("TranID").Value.ToString & "}')"
                    gp_PrintReport("PV", lsReportName, lsFormulae, 0, lsGroupName, lsGroupValue, "", False, "", False)
                End If
                'end added
            End If
        Catch ex As System.Exception
            ' Any failure, such as calling ToString on a missing cell value or an error inside
            ' printing, is shown to the user in a message box and is not passed on to the caller.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


#End Region 'Procedure to view Invoice or Payment

#Region "Procedure to Run Executables"


    ''' <summary>
    ''' Starts the named program or document and returns at once without waiting for it.
    ''' Process.Start can return Nothing when no new process is started, hence the check. Dispose
    ''' only releases this side's process handle; the started program keeps running.
    ''' </summary>
    Public Sub gp_RunProcess(ByVal pProcessName As String)
        Dim pProcessInfo As New ProcessStartInfo(pProcessName)
        Dim proc As Process = Process.Start(pProcessInfo)
        If proc IsNot Nothing Then proc.Dispose()

    End Sub


#End Region 'Procedure to Run Executables

#Region "Functions to get my role"


    ''' <summary>
    ''' Returns one of four role names: "Principal", "Billing", "Time and Expense" or "Default". An
    ''' omitted or empty pEmployeeID means the current user, gs_UserID.
    ''' </summary>
    Public Function gf_GetMyRole(Optional ByVal pEmployeeID As String = "") As String
        Dim lsSql As String
        Dim lsReturn As String

        If pEmployeeID = "" Then pEmployeeID = gs_UserID

        'Added 5/14/2012
        If pEmployeeID.ToUpper = "SUPERVISOR" Then
            ' SUPERVISOR is matched without regard to case and returns "Default" before any
            ' database query is made.
            Return "Default"
        End If
        'End added

        lsSql = "SELECT EmpRole FROM Employee WHERE EmployeeID = '" & pEmployeeID.Replace("'", "''") & "';"
        lsReturn = gf_ExecuteQueryScalar(lsSql, cnGlobal)

        ' Only the codes "1", "2" and "3" decide the role here. Any other result, including an
        ' empty or unset EmpRole, falls through to the EmpNSS lookup below.
        Select Case lsReturn
            Case "1"
                Return "Principal"
            Case "2"
                Return "Billing"
            Case "3"
                Return "Time and Expense"
        End Select

        ' The second query reads EmpNSS for the same employee and maps its text labels onto the
        ' same role names. For example, EmpNSS "Manager Level Access" gives "Principal".
        lsSql = "SELECT EmpNSS FROM Employee WHERE EmployeeID = '" & pEmployeeID.Replace("'", "''") & "';"
        lsReturn = gf_ExecuteQueryScalar(lsSql, cnGlobal)

        ' Two EmpNSS labels map to "Time and Expense" and two map to "Principal". Text that
        ' matches none of the labels, or an employee with no row, ends as "Default".
        Select Case lsReturn
            Case "Time and Expense Only", "Time Entry Only"
                Return "Time and Expense"
            Case "Principal", "Manager Level Access"
                Return "Principal"
            Case "Billing Only"
                Return "Billing"
            Case Else
                Return "Default"
        End Select

    End Function


#End Region 'Functions to get my role

End Module
