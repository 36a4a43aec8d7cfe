Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO

Imports Microsoft.Win32
Imports System.Security.Permissions

Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Data.SqlClient

Imports BQMYOB = BQMYOBIntegration90
Imports BQPT = BQPTIntegration90
Imports BQSBA = BQSBAIntegration90

Partial Public Class frmMain

#Region "Menu Related"


    ''' <summary>
    ''' Rewrites menu captions, toolbar tooltips and explorer-bar texts from element 0 of each
    ''' gs_*_CusLabels array. Each category is handled independently. A label that is Nothing or
    ''' blank leaves that category's items with their current text. Each array must have at
    ''' least one element, or the read at index 0 throws.
    ''' </summary>
    Friend Sub fp_DisplayCustomLabels()
        ' Each local captures a caption or tooltip as it stood on entry, and later serves as the
        ' search text in Replace. Go by the source tool, not the name: l_expBarGrp_Estimate holds
        ' the mnuProjectsBudget caption, l_expBarGrp_Other holds mnuCompany, and
        ' l_Estimate_Description_CustomMenu holds mnuProjectsEstimate. The locals are filled fresh
        ' on every call, so between calls only the captions and tooltips themselves carry the
        ' previous labels.
        Dim l_expBarGrp_Employee, l_expBarGrp_Client, l_expBarGrp_Activity, l_expBarGrp_Expense, l_expBarGrp_Vendor, l_expBarGrp_Activities, _
             l_expBarGrp_Other, l_expBarGrp_Project, l_expBarGrp_Budget, _
             l_expBarGrp_Estimate, l_Estimate_Description_CustomMenu As String
        ' The whole body is one Try block, so an exception in any category stops every category
        ' after it. The Finally below still resumes painting.
        Try
            ' Processes pending window messages before captions are read. Other event handlers
            ' can run during this call, so UI state may change while this method is in
            ' progress.
            Application.DoEvents()
            ' Members written with a leading dot belong to DefInstance. The few written without
            ' one resolve against the instance running this method.
            With DefInstance
                ' These reads must run before any caption changes. Each one holds the text
                ' currently shown for a category and later becomes the search text for
                ' Replace. mnuEmployee, mnuExpWizard, mnuCompany, mnuProject,
                ' mnuProjectsBudget, mnuProjectsEstimate and the kVendor tooltip are all
                ' overwritten further down. Reading them afterwards would search for the new
                ' label. Because the words come from live captions rather than fixed text,
                ' calling this again after a label change swaps the previous custom word for
                ' the new one.
                l_expBarGrp_Employee = .MainMenu.Tools("mnuEmployee").SharedProps.Caption
                ' The client block overwrites menuClient as well, so this read must also stay
                ' ahead of that block. The read is from menuClient, though the client block also
                ' sets mnuClient to the bare label.
                l_expBarGrp_Client = .MainMenu.Tools("menuClient").SharedProps.Caption
                l_expBarGrp_Budget = MainMenu.Tools("mnuQBSendTimeEntries").SharedProps.Caption
                l_expBarGrp_Activities = .MainMenu.Tools("mnuProjectsExpense").SharedProps.Caption
                ' The vendor search word comes from the kVendor tooltip on toolbar index 1, not
                ' from a menu caption. It is searched only in mnuChangeVendorID inside the
                ' employee block. The vendor block later sets that tooltip to the bare label, so
                ' the next call searches for that label.
                l_expBarGrp_Vendor = .MainMenu.Toolbars(1).Tools("kVendor").SharedProps.ToolTipText
                ' The activity block overwrites mnuQBSendActivity, so its text is captured here
                ' first. It is the search word for mnuChangeActivityID, mnuactivity2,
                ' mnuactivity3, mnuImportAC and company5.
                l_expBarGrp_Activity = .MainMenu.Tools("mnuQBSendActivity").SharedProps.Caption
                ' The expense-code word taken from mnuExpWizard is searched in mnuChangeExpenseID,
                ' mnuEmployee7 and four integration captions in the expense-code block.
                l_expBarGrp_Expense = .MainMenu.Tools("mnuExpWizard").SharedProps.Caption
                l_expBarGrp_Other = .MainMenu.Tools("mnuCompany").SharedProps.Caption
                l_expBarGrp_Project = .MainMenu.Tools("mnuProject").SharedProps.Caption
                ' This whole caption is the search text for the budget label in the employee
                ' block. mnuProjectsBudget is itself one of the targets, so an unchanged caption
                ' becomes exactly the label: "Budget" with label "Plan" gives "Plan".
                l_expBarGrp_Estimate = .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption
                ' Only mnuChangeEstimateID searches for this word. That happens in the estimate
                ' block, after mnuProjectsEstimate itself has been given the new label, which is
                ' why it must be read here.
                l_Estimate_Description_CustomMenu = .MainMenu.Tools("mnuProjectsEstimate").SharedProps.Caption

                ' Holds toolbar repainting until the EndUpdate in Finally, so the many caption
                ' changes below redraw once instead of one by one.
                .MainMenu.BeginUpdate()
                ' A Nothing or whitespace-only label leaves every employee caption as it is.
                ' Most categories below use the same check.
                If gs_Employee_CusLabels(0) IsNot Nothing AndAlso gs_Employee_CusLabels(0).Trim <> "" Then
                    ' Only the default word is pluralised: "Employee" gives "2. Employees".
                    ' Any other label is shown as entered, e.g. "Staff" gives "2. Staff". The
                    ' "2. " prefix keeps the item's numbering.
                    If gs_Employee_CusLabels(0) = "Employee" Then
                        .MainMenu.Tools("mnuViewEmployee").SharedProps.Caption = "2. " + gs_Employee_CusLabels(0) + "s"
                    Else
                        .MainMenu.Tools("mnuViewEmployee").SharedProps.Caption = "2. " + gs_Employee_CusLabels(0)
                    End If
                    .MainMenu.Tools("menuEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                    .MainMenu.Tools("mnuEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                    ' Strings.Replace swaps every occurrence of the earlier employee caption
                    ' and compares case-sensitively by default. A caption that spells the word
                    ' in another case, or without an "&" that mnuEmployee's caption carries,
                    ' stays unchanged. Example: if mnuEmployee read "Employee" and the label
                    ' is "Staff", a caption "Employee Hours" becomes "Staff Hours".
                    .MainMenu.Tools("mnuEmployee1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee1").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee2").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee3").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee4").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    ' mnuEmployee7 is edited twice: here for the employee word, and again in the
                    ' expense-code block for the expense word. A caption naming both terms ends
                    ' with both labels. With search words "Employee" and "Expense" and labels
                    ' "Staff" and "Cost", "Employee Expense" becomes "Staff Expense" here and
                    ' "Staff Cost" later.
                    .MainMenu.Tools("mnuEmployee7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee7").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee10").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee10").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee11").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee11").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee12").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee12").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuEmployee13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee13").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    ' 968
                    .MainMenu.Tools("MnuEmpComTime").SharedProps.Caption = Replace(.MainMenu.Tools("MnuEmpComTime").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    ' Replace returns the caption unchanged when the search word is absent, so an
                    ' item that never mentions the captured employee word keeps its text.
                    .MainMenu.Tools("mnuChangeEmployeeID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeEmployeeID").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    ' These nested checks sit inside the employee block, so they run only when the
                    ' employee label is set too. If the employee label is blank, the budget,
                    ' vendor, expense and activity captions in this group keep their text even
                    ' when their own labels are set. Each nested check repeats its own category's
                    ' Nothing-or-blank test.
                    If gs_Budget_Cuslabels(0) IsNot Nothing AndAlso gs_Budget_Cuslabels(0).Trim <> "" Then
                        ' When a budget label is set, this result does not last. The project block
                        ' may run Replace on mnuProjectsBudget again, and the budget block near
                        ' the end sets it to the bare label.
                        .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption, l_expBarGrp_Estimate, gs_Budget_Cuslabels(0))
                        ' mnuProject2 to mnuProject4 get the budget word swapped here and the
                        ' project word swapped later in the project block. With search words
                        ' "Budget" and "Project" and labels "Plan" and "Job", "Project Budget"
                        ' becomes "Project Plan" here and "Job Plan" afterwards.
                        .MainMenu.Tools("mnuProject2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject2").SharedProps.Caption, l_expBarGrp_Estimate, gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuProject3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject3").SharedProps.Caption, l_expBarGrp_Estimate, gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuProject4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject4").SharedProps.Caption, l_expBarGrp_Estimate, gs_Budget_Cuslabels(0))
                        .MainMenu.Tools("mnuChangeBudgetID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeBudgetID").SharedProps.Caption, l_expBarGrp_Estimate, gs_Budget_Cuslabels(0))
                    End If
                    If gs_Vendor_CusLabels(0) IsNot Nothing AndAlso gs_Vendor_CusLabels(0).Trim <> "" Then
                        ' Example: with the tooltip "Vendor" captured on entry and label
                        ' "Supplier", "Change Vendor ID" becomes "Change Supplier ID".
                        .MainMenu.Tools("mnuChangeVendorID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeVendorID").SharedProps.Caption, l_expBarGrp_Vendor, gs_Vendor_CusLabels(0))
                    End If
                    If gs_ExpenseCode_CusLabels(0) IsNot Nothing AndAlso gs_ExpenseCode_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuChangeExpenseID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeExpenseID").SharedProps.Caption, l_expBarGrp_Expense, gs_ExpenseCode_CusLabels(0))
                    End If
                    If gs_ActivityCode_CusLabels(0) IsNot Nothing AndAlso gs_ActivityCode_CusLabels(0).Trim <> "" Then
                        .MainMenu.Tools("mnuChangeActivityID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeActivityID").SharedProps.Caption, l_expBarGrp_Activity, gs_ActivityCode_CusLabels(0))
                    End If
                    ' These send and get items take the bare label, so any wording around the
                    ' employee word is dropped.
                    .MainMenu.Tools("mnuQBSendEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)
                    .MainMenu.Tools("mnuQBSendEmployee").SharedProps.Caption = gs_Employee_CusLabels(0)

                    'employee//Data Entry
                    .MainMenu.Tools("mnuBilling2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBilling2").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuwuwdEmpSummary").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdEmpSummary").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuwuwdEmpDetails").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdEmpDetails").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("company3").SharedProps.Caption = Replace(.MainMenu.Tools("company3").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("company4").SharedProps.Caption = Replace(.MainMenu.Tools("company4").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuanalysis1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis1").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuemployee14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuemployee14").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuemployee15").SharedProps.Caption = Replace(.MainMenu.Tools("mnuemployee15").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))

                    ' Explorer-bar texts and tooltips are set to the bare label rather than
                    ' built with Replace, so their designed wording is lost once a label is
                    ' set.
                    .MainExpBar.GetItemByKey("EmployeeW").Text = gs_Employee_CusLabels(0)
                    .MainMenu.Toolbars(1).Tools("kEmp").SharedProps.ToolTipText = gs_Employee_CusLabels(0)
                    'INtegration Tab on BillQuick
                    .MainMenu.Tools("mnuSendToSBAEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAEmployees").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromSBAEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromSBAEmployees").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuSendToPTEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTEmployees").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromPTEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromPTEmployees").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuSendToMYOBEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBEmployees").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromMYOBEmployees").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBEmployees").SharedProps.Caption, l_expBarGrp_Employee, gs_Employee_CusLabels(0))
                End If

                ' The client block follows the employee block's pattern but searches for the
                ' menuClient caption captured on entry.
                If gs_Client_CusLabels(0) IsNot Nothing AndAlso gs_Client_CusLabels(0).Trim <> "" Then
                    ' Same rule as the employee item: "Client" gives "3. Clients", any other
                    ' label is used as entered with the "3. " prefix.
                    If gs_Client_CusLabels(0) = "Client" Then
                        .MainMenu.Tools("mnuViewClient").SharedProps.Caption = "3. " + gs_Client_CusLabels(0) + "s"
                    Else
                        .MainMenu.Tools("mnuViewClient").SharedProps.Caption = "3. " + gs_Client_CusLabels(0)
                    End If
                    ' menuClient, the source of the client search word, gets the bare label here,
                    ' so on the next call this label becomes the search text.
                    .MainMenu.Tools("menuClient").SharedProps.Caption = gs_Client_CusLabels(0)
                    .MainMenu.Tools("mnuClient").SharedProps.Caption = gs_Client_CusLabels(0)
                    .MainMenu.Tools("mnuClient1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuClient1").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuClient2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuClient2").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuChangeClientID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeClientID").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    ' These two take the bare label rather than going through Replace.
                    .MainMenu.Tools("mnuQBSendClients").SharedProps.Caption = gs_Client_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFCustomers").SharedProps.Caption = gs_Client_CusLabels(0)
                    .MainMenu.Tools("mnuBSClient").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBSClient").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient3").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient4").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient5").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient5").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient6").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient6").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient7").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient8").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient8").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient9").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient9").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient10").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient10").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient11").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient11").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient12").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient12").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient13").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient14").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient15").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient15").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuclient16").SharedProps.Caption = Replace(.MainMenu.Tools("mnuclient16").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    ' The tooltip and both explorer-bar items, looked up by the keys "Client" and
                    ' "ClientW", take the bare label. The lookups use keys rather than text, so
                    ' they still find the items after their Text has changed.
                    .MainMenu.Toolbars(1).Tools("kClient").SharedProps.ToolTipText = gs_Client_CusLabels(0)
                    .MainExpBar.GetItemByKey("Client").Text = gs_Client_CusLabels(0)
                    .MainExpBar.GetItemByKey("ClientW").Text = gs_Client_CusLabels(0)

                    'INtegration Tab on BillQuick
                    .MainMenu.Tools("mnuSendToSBAClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAClients").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromSBAClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromSBAClients").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuSendToPTClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTClients").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromPTClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromPTClients").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuSendToMYOBClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBClients").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromMYOBClients").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBClients").SharedProps.Caption, l_expBarGrp_Client, gs_Client_CusLabels(0))
                End If

                'Time Entry
                If gs_TimeEntry_CusLabels(0) IsNot Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then
                    ' Time-entry captions are set outright, so no earlier caption is needed as
                    ' search text for this category.
                    .MainMenu.Tools("mnuQBSendTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    .MainMenu.Toolbars(1).Tools("kTE").SharedProps.ToolTipText = gs_TimeEntry_CusLabels(0)
                    .MainExpBar.GetItemByKey("Time Entry").Text = gs_TimeEntry_CusLabels(0)
                    ' All the time-entry integration items take the bare label, so they show
                    ' identical text except the one with a fixed lead-in.
                    .MainMenu.Tools("mnuSendToSBATimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromSBATimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    .MainMenu.Tools("mnuSendToPTTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromPTTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    .MainMenu.Tools("mnuSendToMYOBTimeEntries").SharedProps.Caption = gs_TimeEntry_CusLabels(0)
                    ' A fixed lead-in stays in front: label "Hours" gives "Activity Slips as
                    ' Hours".
                    .MainMenu.Tools("mnuGetFromMYOBTimeEntries").SharedProps.Caption = "Activity Slips as " & gs_TimeEntry_CusLabels(0)
                End If


                'Expense Log
                If gs_ExpenseLog_CusLabels(0) IsNot Nothing AndAlso gs_ExpenseLog_CusLabels(0).Trim <> "" Then
                    ' mnuQBSendExpense is set here and again in the expense-code block, which runs
                    ' later. When both labels are set, it ends with the expense-code label.
                    .MainMenu.Tools("mnuProjectsExpense").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                    .MainMenu.Tools("mnuQBSendExpense").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFJobExp").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                    ' The toolbar tooltip and the explorer item keyed "Expense Log" take the bare
                    ' label.
                    .MainMenu.Toolbars(1).Tools("kEL").SharedProps.ToolTipText = gs_ExpenseLog_CusLabels(0)
                    .MainExpBar.GetItemByKey("Expense Log").Text = gs_ExpenseLog_CusLabels(0)
                    ' This block renames only these two get items. The other expense integration
                    ' captions are handled by Replace in the expense-code block.
                    .MainMenu.Tools("mnuGetFromSBAExpenses").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromPTExpenses").SharedProps.Caption = gs_ExpenseLog_CusLabels(0)
                End If

                'Vendor
                If gs_Vendor_CusLabels(0) IsNot Nothing AndAlso gs_Vendor_CusLabels(0).Trim <> "" Then
                    ' Trim is applied only to these comparisons, so " Vendor " still gets the
                    ' default caption. The "&" in "8. &Vendor" makes V the access key. A
                    ' custom label has an access key only if it contains its own "&".
                    If gs_Vendor_CusLabels(0).Trim = "Vendor" Then
                        .MainMenu.Tools("mnuVendors").SharedProps.Caption = "8. &Vendor"
                    Else
                        .MainMenu.Tools("mnuVendors").SharedProps.Caption = "8. " + gs_Vendor_CusLabels(0)
                    End If

                    ' This overwrites the tooltip captured on entry as the vendor search word, so
                    ' a later call searches for this label instead.
                    .MainMenu.Toolbars(1).Tools("kVendor").SharedProps.ToolTipText = gs_Vendor_CusLabels(0)

                    'INtegration Tab on BillQuick
                    .MainMenu.Tools("mnuSendToSBAVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromSBAVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)

                    .MainMenu.Tools("mnuSendToPTVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromPTVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    .MainMenu.Tools("mnuSendToMYOBVendors").SharedProps.Caption = gs_Vendor_CusLabels(0)
                    ' A fixed lead-in stays in front: label "Payee" gives "Suppliers as Payee".
                    .MainMenu.Tools("mnuGetFromMYOBVendors").SharedProps.Caption = "Suppliers as " & gs_Vendor_CusLabels(0)
                    ' Written without the leading dot, so this targets the running instance's
                    ' MainMenu rather than DefInstance.
                    MainMenu.Tools("kVendorBills").SharedProps.Caption = gs_Vendor_CusLabels(0) & " Bills"
                End If

                'Activity Code
                If gs_ActivityCode_CusLabels(0) IsNot Nothing AndAlso gs_ActivityCode_CusLabels(0).Trim <> "" Then
                    ' mnuactivity shows the bare label. mnuactivity2 and mnuactivity3 keep their
                    ' wording, because Replace searches only for the word captured from
                    ' mnuQBSendActivity.
                    .MainMenu.Tools("mnuactivity").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    .MainMenu.Tools("mnuactivity2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuactivity2").SharedProps.Caption, l_expBarGrp_Activity, gs_ActivityCode_CusLabels(0))
                    .MainMenu.Tools("mnuactivity3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuactivity3").SharedProps.Caption, l_expBarGrp_Activity, gs_ActivityCode_CusLabels(0))
                    ' The label is followed by a fixed suffix, e.g. "Phase" gives "Phase
                    ' Master File".
                    .MainMenu.Tools("mnuActivityCode").SharedProps.Caption = gs_ActivityCode_CusLabels(0) + " Master File"
                    .MainMenu.Tools("mnuACWizard").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    ' "Activity" gives "4. Activity Codes". Any other label is shown as
                    ' entered after "4. ".
                    If gs_ActivityCode_CusLabels(0) = "Activity" Then
                        .MainMenu.Tools("mnuViewActivity").SharedProps.Caption = "4. " + gs_ActivityCode_CusLabels(0) + " Codes"
                    Else
                        .MainMenu.Tools("mnuViewActivity").SharedProps.Caption = "4. " + gs_ActivityCode_CusLabels(0)
                    End If
                    ' From here on mnuQBSendActivity holds the label, so the next call uses it as
                    ' the activity search word.
                    .MainMenu.Tools("mnuQBSendActivity").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFActivity").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    ' mnuImportAC and company5 get the same word swap and keep the rest of their
                    ' captions.
                    .MainMenu.Tools("mnuImportAC").SharedProps.Caption = Replace(.MainMenu.Tools("mnuImportAC").SharedProps.Caption, l_expBarGrp_Activity, gs_ActivityCode_CusLabels(0))
                    .MainMenu.Tools("company5").SharedProps.Caption = Replace(.MainMenu.Tools("company5").SharedProps.Caption, l_expBarGrp_Activity, gs_ActivityCode_CusLabels(0))
                    ' The tooltip, the explorer item keyed "Activity" and the integration items
                    ' below take the bare label.
                    .MainMenu.Toolbars(1).Tools("kAC").SharedProps.ToolTipText = gs_ActivityCode_CusLabels(0)
                    .MainExpBar.GetItemByKey("Activity").Text = gs_ActivityCode_CusLabels(0)
                    .MainMenu.Tools("mnuSendToSBAActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    .MainMenu.Tools("mnuSendToPTActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    .MainMenu.Tools("mnuSendToMYOBActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                    .MainMenu.Tools("mnuGetFromMYOBActivities").SharedProps.Caption = gs_ActivityCode_CusLabels(0)
                End If

                'Expense Code
                If gs_ExpenseCode_CusLabels(0) IsNot Nothing AndAlso gs_ExpenseCode_CusLabels(0).Trim <> "" Then
                    ' A fixed suffix is added: label "Cost" gives "Cost Code Master File".
                    .MainMenu.Tools("mnuExpenseCodes").SharedProps.Caption = gs_ExpenseCode_CusLabels(0) + " Code Master File"
                    ' Only the default word gets " Codes" appended, giving "5. Expense Codes".
                    ' Label "Cost" gives "5. Cost".
                    If gs_ExpenseCode_CusLabels(0) = "Expense" Then
                        .MainMenu.Tools("mnuViewExpense").SharedProps.Caption = "5. " + gs_ExpenseCode_CusLabels(0) + " Codes"
                    Else
                        .MainMenu.Tools("mnuViewExpense").SharedProps.Caption = "5. " + gs_ExpenseCode_CusLabels(0)
                    End If
                    ' mnuExpWizard was the source of the expense search word, so setting it here
                    ' makes this label the search text on the next call.
                    .MainMenu.Tools("mnuExpWizard").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
                    .MainMenu.Tools("mnuQBSendExpense").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFExpCodes").SharedProps.Caption = gs_ExpenseCode_CusLabels(0)
                    ' This Replace runs whether or not the employee block ran, and it searches
                    ' whatever text mnuEmployee7 holds by now.
                    .MainMenu.Tools("mnuEmployee7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuEmployee7").SharedProps.Caption, l_expBarGrp_Expense, gs_ExpenseCode_CusLabels(0))
                    .MainMenu.Toolbars(1).Tools("kEC").SharedProps.ToolTipText = gs_ExpenseCode_CusLabels(0)
                    .MainExpBar.GetItemByKey("Expense").Text = gs_ExpenseCode_CusLabels(0)
                    ' These four integration captions keep their wording. Only the expense word is
                    ' swapped, unlike the bare-label integration items in other blocks.
                    .MainMenu.Tools("mnuSendToPTExpenseItems").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTExpenseItems").SharedProps.Caption, l_expBarGrp_Expense, gs_ExpenseCode_CusLabels(0))
                    .MainMenu.Tools("mnuSendToMYOBExpenseItems").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBExpenseItems").SharedProps.Caption, l_expBarGrp_Expense, gs_ExpenseCode_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromMYOBExpenses").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBExpenses").SharedProps.Caption, l_expBarGrp_Expense, gs_ExpenseCode_CusLabels(0))
                    .MainMenu.Tools("mnuSendToSBAExpenseItems").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAExpenseItems").SharedProps.Caption, l_expBarGrp_Expense, gs_ExpenseCode_CusLabels(0))
                End If

                'Company
                If gs_Company_CusLabels(0) IsNot Nothing AndAlso gs_Company_CusLabels(0).Trim <> "" Then
                    ' mnuCompany supplied the company search word on entry and is overwritten
                    ' here, so the next call searches for this label.
                    .MainMenu.Tools("mnuCompany").SharedProps.Caption = gs_Company_CusLabels(0)
                    .MainMenu.Tools("mnuSettingsCompany").SharedProps.Caption = "1. " + gs_Company_CusLabels(0)
                    ' Example: if mnuCompany read "Company" and the label is "Firm", a caption
                    ' "New Company" becomes "New Firm".
                    .MainMenu.Tools("mnuFileNew").SharedProps.Caption = Replace(.MainMenu.Tools("mnuFileNew").SharedProps.Caption, l_expBarGrp_Other, gs_Company_CusLabels(0))
                    .MainMenu.Tools("mnuFileOpen").SharedProps.Caption = Replace(.MainMenu.Tools("mnuFileOpen").SharedProps.Caption, l_expBarGrp_Other, gs_Company_CusLabels(0))
                    .MainMenu.Toolbars(1).Tools("kCompany").SharedProps.ToolTipText = gs_Company_CusLabels(0)
                End If

                'project
                If gs_Project_CusLabels(0) IsNot Nothing AndAlso gs_Project_CusLabels(0).Trim <> "" Then
                    ' The Trim <> "" check above guarantees at least one character, so
                    ' Substring(0, 1) stays in range. A leading "&" is added so the top-level
                    ' menu gets an access key on its first letter, e.g. "Job" becomes "&Job".
                    ' A label that already starts with "&" is used as entered.
                    If gs_Project_CusLabels(0).Substring(0, 1) <> "&" Then
                        .MainMenu.Tools("mnuProjects").SharedProps.Caption = "&" & gs_Project_CusLabels(0)
                    Else
                        .MainMenu.Tools("mnuProjects").SharedProps.Caption = gs_Project_CusLabels(0)
                    End If
                    ' mnuProject supplied the project search word on entry. It and menuProject now
                    ' take the bare label.
                    .MainMenu.Tools("mnuProject").SharedProps.Caption = gs_Project_CusLabels(0)
                    .MainMenu.Tools("menuProject").SharedProps.Caption = gs_Project_CusLabels(0)
                    ' A fixed prefix is added: "Job" gives "Create/Review Job".
                    .MainMenu.Tools("mnuProjectsReview").SharedProps.Caption = "Create/Review " + gs_Project_CusLabels(0)
                    ' This Replace result is overwritten later in this block, where
                    ' mnuProjectControl is rebuilt as the label plus " Control".
                    .MainMenu.Tools("mnuProjectControl").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProjectControl").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    ' mnuProjectsBudget may already hold the budget label from the employee block,
                    ' and the budget block below may set it again. Its final text therefore
                    ' depends on which labels are set.
                    .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuChangeProjectID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeProjectID").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuQBSendProjects").SharedProps.Caption = gs_Project_CusLabels(0)
                    .MainMenu.Tools("mnuQBGetFJobs").SharedProps.Caption = gs_Project_CusLabels(0)
                    .MainMenu.Tools("mnuBilling1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBilling1").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuwuwdPrjSummary").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdPrjSummary").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuwuwdPrjDetails").SharedProps.Caption = Replace(.MainMenu.Tools("mnuwuwdPrjDetails").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuBSProject").SharedProps.Caption = Replace(.MainMenu.Tools("mnuBSProject").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    ' mnuProject1 to mnuProject16 and the items after them keep their wording.
                    ' Only the captured project word is swapped, with the same case-sensitive
                    ' match as elsewhere.
                    .MainMenu.Tools("mnuProject1").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject1").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject2").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject3").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject4").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject4").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject5").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject5").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject6").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject6").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject7").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject7").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject8").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject8").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject9").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject9").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject10").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject10").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject11").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject11").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject12").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject12").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject13").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject13").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject14").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject14").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject15").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject15").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuProject16").SharedProps.Caption = Replace(.MainMenu.Tools("mnuProject16").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuanalysis2").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis2").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuanalysis3").SharedProps.Caption = Replace(.MainMenu.Tools("mnuanalysis3").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuproject17").SharedProps.Caption = Replace(.MainMenu.Tools("mnuproject17").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuproject18").SharedProps.Caption = Replace(.MainMenu.Tools("mnuproject18").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuproject20").SharedProps.Caption = Replace(.MainMenu.Tools("mnuproject20").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnubilling18").SharedProps.Caption = Replace(.MainMenu.Tools("mnubilling18").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnubilling19").SharedProps.Caption = Replace(.MainMenu.Tools("mnubilling19").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuemployee16").SharedProps.Caption = Replace(.MainMenu.Tools("mnuemployee16").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    ' The tooltip and both explorer items, keyed "Project" and "ProjectW", take
                    ' the bare label.
                    .MainMenu.Toolbars(1).Tools("kProj").SharedProps.ToolTipText = gs_Project_CusLabels(0)
                    .MainExpBar.GetItemByKey("Project").Text = gs_Project_CusLabels(0)
                    .MainExpBar.GetItemByKey("ProjectW").Text = gs_Project_CusLabels(0)

                    ' Label "Job" gives "Job Control" for both the caption and the kProjCtrl
                    ' tooltip, whatever the Replace above produced.
                    .MainMenu.Tools("mnuProjectControl").SharedProps.Caption = gs_Project_CusLabels(0) & " Control"
                    .MainMenu.Toolbars(1).Tools("kProjCtrl").SharedProps.ToolTipText = gs_Project_CusLabels(0) & " Control"
                    'INtegration Tab on BillQuick
                    .MainMenu.Tools("mnuSendToSBAProjects").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToSBAProjects").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuSendToPTProjects").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToPTProjects").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuSendToMYOBProjects").SharedProps.Caption = Replace(.MainMenu.Tools("mnuSendToMYOBProjects").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    .MainMenu.Tools("mnuGetFromMYOBJobs").SharedProps.Caption = Replace(.MainMenu.Tools("mnuGetFromMYOBJobs").SharedProps.Caption, l_expBarGrp_Project, gs_Project_CusLabels(0))
                    ' Built from the label each time, so the result does not depend on the
                    ' caption's current text.
                    .MainMenu.Tools("mnuProjectJournal").SharedProps.Caption = gs_Project_CusLabels(0) + " Journal"
                End If

                ' This block runs after the employee and project blocks, so when a budget label is
                ' set, mnuProjectsBudget ends as that bare label whatever those blocks wrote.
                If gs_Budget_Cuslabels(0) IsNot Nothing AndAlso gs_Budget_Cuslabels(0).Trim <> "" Then
                    .MainMenu.Tools("mnuProjectsBudget").SharedProps.Caption = gs_Budget_Cuslabels(0)
                    .MainMenu.Toolbars(1).Tools("kBudget").SharedProps.ToolTipText = gs_Budget_Cuslabels(0)
                End If

                ' The estimate search word was captured from mnuProjectsEstimate before the line
                ' below overwrites it, so the Replace can still find the old word.
                If gs_Estimate_Cuslabels(0) IsNot Nothing AndAlso gs_Estimate_Cuslabels(0).Trim <> "" Then
                    .MainMenu.Tools("mnuProjectsEstimate").SharedProps.Caption = gs_Estimate_Cuslabels(0)
                    .MainMenu.Toolbars(1).Tools("kEstimate").SharedProps.ToolTipText = gs_Estimate_Cuslabels(0)
                    ' Example: if mnuProjectsEstimate read "Estimate" and the label is "Quote",
                    ' "Change Estimate ID" becomes "Change Quote ID".
                    .MainMenu.Tools("mnuChangeEstimateID").SharedProps.Caption = Replace(.MainMenu.Tools("mnuChangeEstimateID").SharedProps.Caption, l_Estimate_Description_CustomMenu, gs_Estimate_Cuslabels(0))
                End If

                ' Both purchase-order items are written without the leading dot, like
                ' kVendorBills, and are built only from the label, not from their current text.
                If gs_PO_Cuslabels(0) IsNot Nothing AndAlso gs_PO_Cuslabels(0).Trim <> "" Then
                    MainMenu.Tools("kPurchaseOrder").SharedProps.Caption = gs_PO_Cuslabels(0)
                    ' Built from the label with a fixed prefix, e.g. "Requisition" gives "View
                    ' Existing Requisition".
                    MainMenu.Tools("kViewExistingPO").SharedProps.Caption = "View Existing " & gs_PO_Cuslabels(0)
                End If
            End With
        Catch ex As Exception
            ' Any exception lands here, such as an empty label array read at index 0. Nothing
            ' after the failing line is applied.
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' In Finally so the toolbars resume painting even when a step throws. Any
            ' exception ends all remaining updates, and the categories after the failing line
            ' keep their previous text.
            DefInstance.MainMenu.EndUpdate()
            ' Lets the repaint queued by EndUpdate happen before control returns to the
            ' caller.
            Application.DoEvents()
        End Try
    End Sub

#End Region

End Class
