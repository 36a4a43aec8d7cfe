''' <summary>
''' The billing review's details pop-up: shows the figures of one billing-review row, which the
''' review copies into the public fields as display text before it shows the pop-up.
''' </summary>
Partial Public Class frmBRPopUp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are read only when the form loads, so they must be set before it is first
    ''' shown. Values assigned later are not displayed.
    ''' </summary>
    Public Joint, InvNum, PONum, ProjectID, PName, ClientID, Manager, Type, Amount, DueDate As String
    Public Billed, Paid, Owed, Hrs, Billable, Exp, RetPaid, RetAvailP, RetAvailC, Disc, Retainer As String
    Public NetBill, Bill, ServiceAmt, ExpAmt, ServiceTax, ExpTax, InvDate, ContactID, MST, MET As String
    Public Percent, TotalService, TotalExp, ServiceBilled, ExpBilled, FirstMemo, SecondMemo As String

    Private Sub frmBRPopUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appending "" turns a missing custom label into an empty string, so the label reads " ID"
        ' instead of throwing.
        Dim lsProject As String = gs_Project_CusLabels(0) & ""
        Dim lsClient As String = gs_Client_CusLabels(0) & ""
        Me.Text = "Invoice Details - " & ProjectID
        ' The list rows appear in the order of these calls. To move a row, reorder its call.
        fp_Add("Invoice #", InvNum)
        fp_Add("Invoice Date", InvDate)
        fp_Add("Bill", Bill)
        fp_Add("Joint Invoice", Joint)
        fp_Add("PO #", PONum)
        fp_Add(lsProject & " ID", ProjectID)
        fp_Add(lsProject & " Name", PName)
        fp_Add(lsClient & " ID", ClientID)
        fp_Add("Contact ID", ContactID)
        fp_Add("Manager", Manager)
        fp_Add("Contract Type", Type)
        fp_Add("Contract Amount", Amount)
        fp_Add("% Complete", Percent)
        fp_Add("Due Date", DueDate)
        fp_Add("Hours", Hrs)
        fp_Add("Total Service", TotalService)
        fp_Add("Total Expense", TotalExp)
        fp_Add("Amount Billable", Billable)
        fp_Add("Expenses", Exp)
        fp_Add("Service Amount", ServiceAmt)
        fp_Add("Expense Amount", ExpAmt)
        fp_Add("Service Tax", ServiceTax)
        fp_Add("Expense Tax", ExpTax)
        fp_Add("Main Service Tax", MST)
        fp_Add("Main Expense Tax", MET)
        fp_Add("Discount", Disc)
        fp_Add("Retainer Applied", Retainer)
        fp_Add("Net Bill", NetBill)
        fp_Add("Billed to Date", Billed)
        fp_Add("Service Billed to Date", ServiceBilled)
        fp_Add("Expense Billed to Date", ExpBilled)
        fp_Add("Paid to Date", Paid)
        fp_Add("Owed", Owed)
        fp_Add("Retainer Paid", RetPaid)
        ' The project and client custom labels keep these two retainer rows apart.
        fp_Add(lsProject & " Retainer Available", RetAvailP)
        fp_Add(lsClient & " Retainer Available", RetAvailC)
        fp_Add("Memo", FirstMemo)
        fp_Add("Memo 2", SecondMemo)
    End Sub

    ''' <summary>
    ''' Each call adds one row, with the caption in the first column and the value in the second.
    ''' Appending "" turns a field that was never set into an empty cell.
    ''' </summary>
    Private Sub fp_Add(ByVal pItem As String, ByVal pValue As String)
        lvDetails.Items.Add(New ListViewItem(New String() {pItem, pValue & ""}))
    End Sub

End Class
