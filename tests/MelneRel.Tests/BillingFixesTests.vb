Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports MelneRel

''' <summary>
''' Billing on a new data file with one client, an hourly project (P1, contract 10000), an employee and
''' last month's posted billable time (6 h and 1 h at 100) and expense (15): schedule lines, Exclude All in the time and
''' expense details, the payment list's project view and void payments, manual invoice descriptions, the retainer invoice.
''' </summary>
Public Class BillingFixesTests
    Inherits DataFileTest

    ''' <summary>
    ''' The tenth day of last month. AddDays(1 - Today.Day) goes back to the 1st of this month (on
    ''' the 23rd it adds -22), AddMonths(-1) moves to the 1st of last month, and AddDays(9) moves to
    ''' the 10th. The entries therefore fall in the last-month period that the review bills.
    ''' </summary>
    Private ReadOnly _day As Date = Today.AddDays(1 - Today.Day).AddMonths(-1).AddDays(9)
    ''' <summary>
    ''' Set by Review and then used by Process. It stays Nothing in tests that never call Review.
    ''' </summary>
    Private _f As frmBillRev

    ''' <summary>
    ''' Runs before each test on a new data file. It reads the report directory, the default invoice
    ''' names and the last invoice number, and sets the labels that the screens show for client,
    ''' project and employee. It then inserts the records and shows the main window, answering its
    ''' message with OK.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetReportDir()
        frmSettings.gp_GetDefInvNames()
        gp_GetLastInvNum(-1)
        gs_Client_CusLabels(0) = "Client"
        gs_Project_CusLabels(0) = "Project"
        gs_Employee_CusLabels(0) = "Employee"
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityBillable) VALUES ('A1', -1)")
        Exec("INSERT INTO Expense (ExpID, ExpBillable) VALUES ('X1', -1)")
        ' P1 carries a contract of 10000, which the schedule test works its percentage from, and
        ' no retainer.
        Exec("INSERT INTO Project (ProjectID, ClientID, CliConID, EmployeeID, ProjectName, ProjectConType, ProjectStatus, Joint_Invoice, ProjectConAmt, ProjectConRetainer) VALUES ('P1', 'C1', 'K1', 'E1', 'Office', 'Hourly', 'Active', 0, 10000, 0)")
        ' Two posted, billable entries at rate 100. Their 6 h and 1 h make 700 of time, and with
        ' the 15 expense below, 715 is due.
        For Each ld_Hours As Double In {6, 1}
            Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours, TEBillRate, TEBill, TEPosted, TETax1, TETax2, TETax3, TEXtraWork, WUD) VALUES (?, 'E1', 'P1', 'A1', ?, ?, 100, -1, -1, 0, 0, 0, 0, 1)", Guid.NewGuid(), _day, ld_Hours)
        Next
        Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDate, ELUnits, ELCost, ELMarkup, ELChgAmt, ELBillable, ELPosted, ELTax1, ELTax2, ELTax3) VALUES (?, 'E1', 'P1', 'X1', ?, 1, 15, 0, 15, -1, -1, 0, 0, 0)", Guid.NewGuid(), _day)
        Answering("OK", Sub() frmMain.DefInstance.Show())
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>
    ''' Reads one value through Scalar as text. Convert.ToString turns Nothing or DBNull into an
    ''' empty string, which the asserts on unlinked rows compare with "".
    ''' </summary>
    Private Shared Function Text(ByVal sql As String) As String
        Return Convert.ToString(Scalar(sql))
    End Function

    ''' <summary>Opens the billing review from the Billing menu on P1 and refreshes it.</summary>
    Private Sub Review()
        Menu("mnuBilling", "mnuBillingReview")
        _f = frmBillRev.DefInstance
        _f.cmbViewBy.Text = "Project"
        _f.cmbProject.Text = "P1"
        _f.cmbProject2.Text = "P1"
        ' Fills gridBR for the range P1 to P1 chosen above.
        Click(_f.TB, "kRefresh")
    End Sub

    ''' <summary>Bills and processes the review's row, then reads what the invoice holds.</summary>
    Private Function Process() As Decimal()
        ' kBillSel marks the row before kProcess, and processing must raise no message. The result
        ' holds the bill total, the time amount and the expense amount. With one row in
        ' TransactionTable, each Scalar reads that invoice.
        Click(_f.TB, "kBillSel")
        Assert.Empty(Click(_f.TB, "kProcess"))
        Return {CDec(Text("SELECT TransactionInvBillAmt FROM TransactionTable")), CDec(Text("SELECT ServiceAmt FROM TransactionTable")), CDec(Text("SELECT ExpAmt FROM TransactionTable"))}
    End Function

    ''' <summary>Types pText into the cell pColumn of the row pRow in the cell's editor, tabs on and goes to the next row, as the user does.</summary>
    Private Function TypeAndLeave(ByVal g As DataGridView, ByVal pRow As Integer, ByVal pColumn As String, ByVal pText As String) As List(Of String)
        ' Messages raised while typing are answered OK, and the list that Answering returns is
        ' passed back for the caller to check.
        Return Answering("OK", Sub()
                                   g.Focus()
                                   g.CurrentCell = g.Rows(pRow).Cells(pColumn)
                                   g.BeginEdit(True)
                                   g.EditingControl.Text = pText
                                   g.EndEdit()
                                   ' Moving the current cell to the next row is what leaves the
                                   ' edited row, so that its row-leave handling runs. A row after
                                   ' pRow must exist.
                                   g.CurrentCell = g.Rows(pRow + 1).Cells(pColumn)
                               End Sub)
    End Function

    ''' <summary>Picks the row pValue from the drop-down of pCombo and closes it, as the user does.</summary>
    Private Function Pick(ByVal pCombo As UltraCombo, ByVal pValue As Object) As List(Of String)
        Return Answering("OK", Sub()
                                   pCombo.Value = pValue
                                   ' OnDropDownClosed is protected, so it is reached by
                                   ' reflection. It raises DropDownClosed after the value is set,
                                   ' as closing the list does.
                                   GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pCombo, {EventArgs.Empty})
                               End Sub)
    End Function

    <Fact>
    Public Sub ScheduleLineTypedAndLeftIsSaved()
        Menu("mnuBilling", "mnuBillingSchedule")
        Dim f As frmBillSched = frmBillSched.DefInstance
        Assert.Equal("P1", f.cmbBSID.Text)
        Dim g As UltraGrid = f.gridProgPay
        ' 3000 typed in the blank line; leaving the line saves it as bill 1, 30 % of the contract.
        Assert.Empty(TypeAndLeave(g, 0, "BSDAmount", "3000"))
        ' 3000 of the 10000 contract is 30 percent, stored on bill 1 of P1.
        Assert.Equal(30.0, CDbl(Scalar("SELECT BSDPercent FROM BillingScheduleDetail WHERE BSDBillNum = 1 AND BSDAmount = 3000 AND ProjectID = 'P1'")))
        Assert.Equal(FormatCurrency(3000, 2), f.lblAmt.Text)
    End Sub

    <Fact>
    Public Sub TimeExcludeAllLeavesTheTimeOutOfTheBillAndUnbilled()
        Review()
        ' 700 of time plus 15 of expense.
        Assert.Equal(715D, CDec(_f.gridBR.Rows(0).Cells("AmtNextDue").Value))
        Click(_f.TB, "kTime")
        Dim d As frmMITD = frmMITD.DefInstance
        ' kXAll marks every time row as excluded, and no message may appear.
        Assert.Empty(Click(d.TB, "kXAll"))
        ' Closing the detail hands the exclusion back to the review. Any message is answered OK.
        Answering("OK", Sub() d.Close())
        ' Only the expense is due and billed; the time stays unbilled.
        Assert.Equal(15D, CDec(_f.gridBR.Rows(0).Cells("AmtNextDue").Value))
        ' 15 billed, 0 of time, 15 of expense.
        Assert.Equal({15D, 0D, 15D}, Process())
        ' Both time entries keep a null TransactionID, so neither is tied to the invoice.
        Assert.Equal("2", Text("SELECT COUNT(*) FROM TimeEntry WHERE TransactionID IS NULL"))
    End Sub

    <Fact>
    Public Sub ExpenseExcludeAllLeavesTheExpenseOutOfTheBillAndUnbilled()
        Review()
        Click(_f.TB, "kExp")
        Dim d As frmMIED = frmMIED.DefInstance
        Assert.Empty(Click(d.TB, "kXAll"))
        Answering("OK", Sub() d.Close())
        ' Without the 15 expense, only the 700 of time is due.
        Assert.Equal(700D, CDec(_f.gridBR.Rows(0).Cells("AmtNextDue").Value))
        Assert.Equal({700D, 700D, 0D}, Process())
        ' An empty text means the expense's TransactionID is null.
        Assert.Equal("", Text("SELECT TransactionID FROM ExpenseLog"))
        Assert.NotEqual("P", Text("SELECT ELBilled FROM ExpenseLog"))
    End Sub

    <Fact>
    Public Sub ProjectViewListsTheProjectsPaymentsAndShowVoidListsAVoidedOne()
        Dim ll_Multiplier As Single, ls_Format As String = ""
        ' The values left in ll_Multiplier and ls_Format are stored on the invoice row below.
        gp_subGetCurMF("", ll_Multiplier, ls_Format)
        ' A manual, non-draft invoice 1001 of 500 on P1, which the payments are applied to.
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionDate, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, TransactionInvDiscount, InvRetainerAmtApplied, TransactionManInv, IsDraft, CurrentMultiplier, CurrencyDataFormat) VALUES (?, ?, ?, 'C1', 'P1', '1001', 500, 0, 0, -1, 0, ?, ?)", Guid.NewGuid(), Today, Today, ll_Multiplier, ls_Format)
        ' Sets the stored setting FRMINVREV_VOIDINVOICES to True before the payment screen opens.
        Exec("INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('FRMINVREV_VOIDINVOICES', 'True')")
        Menu("mnuBilling", "mnuBillingApply")
        Dim f As frmPayment = frmPayment.DefInstance
        ' Two payments for C1, 300 and then 100. For each, the client is picked again, the amount
        ' is applied to the first row of gridP, and the payment is saved.
        For Each ls_Amount As String In {"300", "100"}
            Pick(f.cmbClient, "C1")
            Answering("OK", Sub()
                                f.mskPayAmt.Text = ls_Amount
                                ' Control.OnLeave is protected, so reflection raises Leave on the
                                ' amount box, as tabbing out does.
                                GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.mskPayAmt, {EventArgs.Empty})
                                ' The applied cell is made active before its value is set, as when
                                ' the user types in it.
                                f.gridP.ActiveCell = f.gridP.Rows(0).Cells("AmtApplied")
                                f.gridP.Rows(0).Cells("AmtApplied").Value = ls_Amount
                            End Sub)
            Click(f.TB, "kSave")
        Next
        ' The payment of 100 is voided.
        Pick(f.cmbPay, Scalar("SELECT PayID FROM Payment WHERE PayAmt = 100"))
        ' The delete question is answered Yes.
        Click(f.TB, "kDelete", "Yes")
        ' The project view of P1 lists its payment; the client view with void payments lists the voided one too.
        Pick(f.cmbProj, "P1")
        ' Index 1 is the project view. It lists only the 300 payment, not the voided 100.
        f.cmbViewBy.SelectedIndex = 1
        Assert.Equal({"300"}, f.cmbPay.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("PayAmt").Text))
        f.cmbViewBy.SelectedIndex = 0
        Pick(f.cmbClient, "C1")
        f.chkShowVoid.Checked = True
        ' With chkShowVoid already on, checking chkClient lists the client's payments, and no
        ' message may appear.
        Assert.Empty(Answering("OK", Sub() f.chkClient.Checked = True))
        ' Each row gives IsVoid and then the amount. The list is sorted so that the grid's row
        ' order does not matter: "0 300" comes before "1 100".
        Assert.Equal({"0 300", "1 100"}, f.cmbPay.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("IsVoid").Text & " " & r.Cells("PayAmt").Text).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub ManualInvoiceKeepsTheLineDescriptions()
        Menu("mnuBilling", "mnuBillingManInv")
        ' Single fails unless exactly one manual invoice form is open.
        Dim f As frmManInv = Application.OpenForms.OfType(Of frmManInv)().Single()
        ' Picking P1 raises a question, which is answered Yes.
        Answering("Yes", Sub()
                             f.cmbProj.Value = "P1"
                             GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.cmbProj, {EventArgs.Empty})
                         End Sub)
        ' The line is typed cell by cell in the grid's editor.
        Dim g As DataGridView = f.gridManInv
        ' Each pair is a column name and the text typed into it.
        For Each ls_Cell As String() In {({"Description", "Design consultation"}), ({"Amount", "500"}), ({"Taxpercent", "10"})}
            g.CurrentCell = g.Rows(0).Cells(ls_Cell(0))
            g.BeginEdit(True)
            g.EditingControl.Text = ls_Cell(1)
            g.EndEdit()
        Next
        ' The private Leave handler is called directly, with no sender or arguments, so the typed
        ' line is taken in as leaving the grid does.
        GetType(frmManInv).GetMethod("gridManInv_Leave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
        ' The third argument closes each form that opens while processing.
        Answering("Yes", Sub() ToolClick(f.TB, "kProcess"), Sub(d) d.Close())
        ' The stored description ends in a space, and it is compared exactly.
        Assert.Equal("Design consultation ", Text("SELECT ManInvDetailDesc FROM ManInvDetail WHERE ManInvLineNum = 0"))
        ' 500 plus 10 % tax makes 550.
        Assert.Equal(550D, CDec(Text("SELECT TransactionInvBillAmt FROM TransactionTable WHERE TransactionManInv = -1")))
    End Sub

    <Fact>
    Public Sub RetainerInvoiceIsPreviewedOnItsReport()
        ' A retainer of 250 for C1 and P1, dated today.
        Exec("INSERT INTO RetainerHistory (TransactionID, ClientID, ProjectID, EmployeeID, InvoiceDate, TransactionInvBillAmt, TransactionMemo) VALUES (?, 'C1', 'P1', 'E1', ?, 250, '')", Guid.NewGuid(), Today)
        Menu("mnuBilling", "mnuRetainerH")
        Dim h As frmRetainerHistory = Application.OpenForms.OfType(Of frmRetainerHistory)().Single()
        h.gridRHReceived.Rows(0).Selected = True
        Dim ll_Shown As List(Of String)
        ' The report list opens: Retainer Invoice, its first report, is previewed.
        Using tm As New Timer With {.Interval = 20}
            ' Click returns only when printing ends, so the user's part runs from Tick on the UI
            ' message loop. Every 20 ms it looks for a report list with rows loaded. It stops the
            ' timer first so that it runs once, and then previews row 0.
            AddHandler tm.Tick, Sub()
                                    Dim s As frmSelectReport = Application.OpenForms.OfType(Of frmSelectReport)().FirstOrDefault(Function(x) x.gridReportList.Rows.Count > 0)
                                    If s Is Nothing Then Return
                                    tm.Stop()
                                    s.gridReportList.ActiveRow = s.gridReportList.Rows(0)
                                    GetType(frmSelectReport).GetMethod("cmdPreview_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, Nothing)
                                End Sub
            tm.Start()
            ' pUser closes every other form that opens and leaves the report list to the timer.
            ll_Shown = Click(h.TBPayment, "kPrint", pUser:=Sub(x) If Not TypeOf x Is frmSelectReport Then x.Close())
        End Using
        Assert.Empty(ll_Shown)
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        ' The viewer's caption is the report's file name.
        Assert.Equal("Retainer Invoice.rpt", v.Text)
    End Sub

    <Fact>
    Public Sub RetainerInvoiceIsEmailedWithTheBodyTypedAndNoWarning()
        ' Gives the client an address, so the mail has a recipient.
        Exec("UPDATE Client SET ClientEmail = 'ap@acme.test'")
        Exec("INSERT INTO RetainerHistory (TransactionID, ClientID, ProjectID, EmployeeID, InvoiceDate, TransactionInvBillAmt, TransactionMemo) VALUES (?, 'C1', 'P1', 'E1', ?, 250, '')", Guid.NewGuid(), Today)
        Menu("mnuBilling", "mnuRetainerH")
        Dim h As frmRetainerHistory = Application.OpenForms.OfType(Of frmRetainerHistory)().Single()
        h.gridRHReceived.Rows(0).Selected = True
        ' Retainer Invoice picked, OK; Yes to change the body, which is typed, OK.
        Dim ll_Shown As List(Of String) = Click(h.TBPayment, "kEmail", "Yes", Sub(x)
                                                                                ' pUser sees each form that is shown. On the report
                                                                                ' list, once its rows are loaded, it previews row 0.
                                                                                ' On the email form, it types the body only while
                                                                                ' the body is empty, so a second call types nothing.
                                                                                Dim s As frmSelectReport = TryCast(x, frmSelectReport)
                                                                                Dim m As frmEmail = TryCast(x, frmEmail)
                                                                                If s IsNot Nothing AndAlso s.Visible AndAlso s.gridReportList.Rows.Count > 0 Then
                                                                                    s.gridReportList.ActiveRow = s.gridReportList.Rows(0)
                                                                                    GetType(frmSelectReport).GetMethod("cmdPreview_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, Nothing)
                                                                                ElseIf m IsNot Nothing AndAlso m.Visible AndAlso m.txtEmailBody.Text = "" Then
                                                                                    m.txtEmailBody.Text = "Retainer due"
                                                                                    ' BeginInvoke posts the OK click to run after this
                                                                                    ' callback returns, not inside it.
                                                                                    m.BeginInvoke(Sub() ToolClick(m.TB, "kOK"))
                                                                                End If
                                                                            End Sub)
        ' The body question is the only message, so no warning was raised.
        Assert.Equal({"Would you like to change the body of the Email for the selected Invoices?"}, ll_Shown)
        ' The mail is written to a text file in the temp folder, and its first line names the
        ' client's address.
        Assert.StartsWith("To: ap@acme.test", File.ReadAllText(Path.Combine(Path.GetTempPath(), "Retainer Invoice.mail.txt")))
    End Sub

End Class
