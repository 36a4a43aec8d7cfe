' Configures and opens the shared report-filter form for the QuickBooks sync reports chosen from
' the toolbar. A single handler reads the clicked tool's key and points the filter form at the
' matching Crystal Reports file under gs_ReportDir. It then sets which date picker and which of up
' to three combo filters the form shows, giving each filter a caption, a table-qualified field, a
' key column and the SQL that fills it. Captions are built from the user-configurable labels in
' the gs_*_CusLabels arrays. After the key is handled, the form is attached to this MDI window or
' given its own taskbar entry, then shown and activated.
Option Strict Off
Option Explicit On
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Shared
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinCalcManager
Imports Infragistics.Win.UltraWinPrintPreviewDialog
Imports Microsoft.Win32.SafeHandles
Imports System.Security
Imports CrystalDecisions.CrystalReports.Engine
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Common Export Methods"

    ''' <summary>
    ''' Handles clicks from the QuickBooks reports menu, and e.Tool.Key selects the report. A key
    ''' with no matching case changes none of the form's settings, so the form opens with whatever
    ''' an earlier report left on it.
    ''' </summary>
    Public Sub mnuQBReports(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' The filter form comes from DefInstance, so its properties carry over between reports.
        ' Every case below therefore sets all five visibility flags (dateVisible1/2 and
        ' filterVisible1/2/3), so each report decides every slot explicitly instead of inheriting
        ' one from an earlier report.
        Dim myfrm As frmRptFilter = frmRptFilter.DefInstance
        Dim rsSQL As String

        Select Case e.Tool.Key

            Case "MnuQbClient"
                ' Report paths are built by plain concatenation, so gs_ReportDir must end with a
                ' path separator for "QuickBooks\..." to land in its subfolder.
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Clients Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = True
                ' Date and filter fields use the report's Table.Column naming, while comboField
                ' holds the bare column name that appears in the rsSQL result.
                myfrm.dateField1 = "Client.ClientSince"
                myfrm.dateCaption1 = "All Dates"
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterVisible2 = False
                myfrm.filterVisible3 = False
                ' The caption takes element 0 of the label array and appends "s", so a label of
                ' "Client" gives "All Clients".
                myfrm.filterCaption1 = "All " & gs_Client_CusLabels(0) & "s"
                myfrm.filterField1 = "Client.ClientID"
                myfrm.comboField1 = "ClientID"
                ' Each combo query returns the ID column first, followed by the descriptive
                ' columns, and orders the rows by ID.
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID;"
                myfrm.rsSQL1 = rsSQL

            ' The employee report has no date filter and a single employee filter.
            Case "MnuQbEmployee"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Employees Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = False
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                myfrm.filterField1 = "Employee.EmployeeID"
                myfrm.comboField1 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = False
                myfrm.filterVisible3 = False

            ' The vendor report reuses the Employee table and the employee label; the IsSub test
            ' below selects which rows count as vendors.
            Case "MnuQbVendor"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Vendors Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = False
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Employee_CusLabels(0) & "s"
                myfrm.filterField1 = "Employee.EmployeeID"
                myfrm.comboField1 = "EmployeeID"
                ' IsSub = -1 keeps only rows whose Yes/No flag is true, because VB and Access
                ' store True as -1.
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee Where IsSub = -1 ORDER BY EmployeeID;"
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = False
                myfrm.filterVisible3 = False

            ' The project report has a start-date filter and uses all three combo slots, filtering
            ' projects by their own ID, their client and their managing employee.
            Case "MnuQbProject"
                frmRptFilter.DefInstance.fs_ReportName = gs_ReportDir & "QuickBooks\Projects Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = True
                myfrm.dateCaption1 = "All Start Dates"
                myfrm.dateField1 = "Project.ProjectStartDate"
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                myfrm.filterField1 = "Project.ProjectID"
                myfrm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = True
                myfrm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                myfrm.filterField2 = "Project.ClientID"
                myfrm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                myfrm.rsSQL2 = rsSQL
                ' The third slot uses the fixed caption "All Managers" instead of a custom label.
                myfrm.filterVisible3 = True
                myfrm.filterCaption3 = "All Managers"
                myfrm.filterField3 = "Project.EmployeeID"
                myfrm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                myfrm.rsSQL3 = rsSQL


            Case "MnuQbService"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Service Items Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = False
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterVisible2 = False
                myfrm.filterVisible3 = False
                ' Builds a plural for the activity label. When its last character is Y or y, that
                ' letter is dropped and "ies" is appended, so "Activity" becomes "Activ" + "ies" =
                ' "Activities". An empty label makes Substring throw, because the start index
                ' would be -1.
                If gs_ActivityCode_CusLabels(0).Substring(gs_ActivityCode_CusLabels(0).Length - 1, 1).ToUpper = "Y" Then
                    myfrm.filterCaption1 = "All " & gs_ActivityCode_CusLabels(0).Substring(0, (gs_ActivityCode_CusLabels(0).Length - 1)) & "ies"
                Else
                    ' Any other ending is used as it stands, with no plural suffix added.
                    myfrm.filterCaption1 = "All " & gs_ActivityCode_CusLabels(0)
                End If
                myfrm.filterField1 = "Activity.ActivityID"
                myfrm.comboField1 = "ActivityID"
                rsSQL = "SELECT ActivityID, ActivityDescription FROM Activity ORDER BY ActivityID;"
                myfrm.rsSQL1 = rsSQL


            Case "MnuQbExpense"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Expense Items Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = False
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterVisible2 = False
                myfrm.filterVisible3 = False
                ' This caption appends " Codes" rather than "s", so a label of "Expense" gives
                ' "All Expense Codes".
                myfrm.filterCaption1 = "All " & gs_ExpenseCode_CusLabels(0) & " Codes"
                myfrm.filterField1 = "Expense.ExpID"
                myfrm.comboField1 = "ExpID"
                rsSQL = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                myfrm.rsSQL1 = rsSQL


            ' The expense-log report is filtered by entry date, by project, and by the employee
            ' recorded on the project (Project.EmployeeID), with the employee label as that
            ' filter's caption.
            Case "MnuQbExpenses"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Expenses Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = True
                myfrm.dateCaption1 = "All Dates"
                myfrm.dateField1 = "ExpenseLog.ELDate"
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                myfrm.filterField1 = "Project.ProjectID"
                myfrm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = True
                myfrm.filterCaption2 = "All " & gs_Employee_CusLabels(0) & "s"
                myfrm.filterField2 = "Project.EmployeeID"
                myfrm.comboField2 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                myfrm.rsSQL2 = rsSQL
                myfrm.filterVisible3 = False


            ' The time-entry report uses the same three slots as the project report, but it is
            ' dated by TimeEntry.TEDate and its third slot is captioned with the employee label.
            Case "MnuQbTE"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Time Entries Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = True
                myfrm.dateCaption1 = "All Dates"
                myfrm.dateField1 = "TimeEntry.TEDate"
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                myfrm.filterField1 = "Project.ProjectID"
                myfrm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = True
                myfrm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                myfrm.filterField2 = "Project.ClientID"
                myfrm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                myfrm.rsSQL2 = rsSQL
                myfrm.filterVisible3 = True
                myfrm.filterCaption3 = "All " & gs_Employee_CusLabels(0) & "s"
                myfrm.filterField3 = "Project.EmployeeID"
                myfrm.comboField3 = "EmployeeID"
                rsSQL = "SELECT EmployeeID, EmpFName, EmpLname FROM Employee ORDER BY EmployeeID;"
                myfrm.rsSQL3 = rsSQL

            ' The invoice filters point at TransactionTable, so project and client are matched on
            ' the invoice's own columns rather than on the Project table.
            Case "MnuQbInvoice"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Invoices Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = True
                myfrm.dateField1 = "TransactionTable.InvoiceDate"
                myfrm.dateCaption1 = "All Dates"
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                myfrm.filterField1 = "TransactionTable.ProjectID"
                myfrm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = True
                myfrm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                myfrm.filterField2 = "TransactionTable.ClientID"
                myfrm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                myfrm.rsSQL2 = rsSQL
                myfrm.filterVisible3 = False

            Case "MnuQbPayment"
                myfrm.fs_ReportName = gs_ReportDir & "QuickBooks\Payments Synced with QuickBooks.rpt"
                myfrm.dateVisible1 = True
                ' Payments are dated by Payment.PayDate, while the project and client filters stay
                ' on TransactionTable columns.
                myfrm.dateField1 = "Payment.PayDate"
                myfrm.dateCaption1 = "All Dates"
                myfrm.dateVisible2 = False
                myfrm.filterVisible1 = True
                myfrm.filterCaption1 = "All " & gs_Project_CusLabels(0) & "s"
                myfrm.filterField1 = "TransactionTable.ProjectID"
                myfrm.comboField1 = "ProjectID"
                rsSQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID; "
                myfrm.rsSQL1 = rsSQL
                myfrm.filterVisible2 = True
                myfrm.filterCaption2 = "All " & gs_Client_CusLabels(0) & "s"
                myfrm.filterField2 = "TransactionTable.ClientID"
                myfrm.comboField2 = "ClientID"
                rsSQL = "SELECT ClientID, ClientCompany, ClientFName, ClientLName FROM Client ORDER BY ClientID; "
                myfrm.rsSQL2 = rsSQL
                myfrm.filterVisible3 = False
        End Select

        ' MdiParent is set before Show so the form opens inside this window. In non-MDI mode the
        ' form is a top-level window and gets its own taskbar button instead.
        If Not gb_NonMdi Then
            frmRptFilter.DefInstance.MdiParent = Me
        Else
            frmRptFilter.DefInstance.ShowInTaskbar = True
        End If

        myfrm.Show()
        ' fp_formActivate is called only after Show, once every property above has been set.
        ' BringToFront then raises the form above other windows.
        myfrm.fp_formActivate()
        myfrm.BringToFront()
        ' This only clears the local variable; the form itself stays open.
        myfrm = Nothing
    End Sub

#End Region

End Class
