Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' The billing review as the main window's Billing menu opens it: due bills built from last month's unbilled time and
''' expenses, turned into invoices by Process (and Print &amp; Process, to the report stand-in), with its pop-ups, on a new
''' data file with one client, project (P1, hourly), employee, activity, time entry (2 h at 100) and expense entry (50).
''' </summary>
Public Class BillingReviewTests
    Inherits DataFileTest

    ' A day of last month, the period the screen bills by default.
    Private ReadOnly _day As Date = Today.AddDays(1 - Today.Day).AddMonths(-1).AddDays(9)
    ''' <summary>
    ''' The review opened by the last Refresh. Due and InDialog read it.
    ''' </summary>
    Private _f As frmBillRev

    ''' <summary>
    ''' The same setup as the other billing tests. 2 h at 100 make 200 of time, and with the 50
    ''' expense, 250 is due.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        ' What the start does after the data file opens.
        gp_GetReportDir()
        frmSettings.gp_GetDefInvNames()
        ' Before any invoice, LastInvNum reads {1000}, so the first bill is numbered 1001.
        gp_GetLastInvNum(-1)
        gs_Client_CusLabels(0) = "Client"
        gs_Project_CusLabels(0) = "Project"
        gs_Employee_CusLabels(0) = "Employee"
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Exec("INSERT INTO Activity (ActivityID, ActivityBillable) VALUES ('A1', -1)")
        Exec("INSERT INTO Expense (ExpID, ExpBillable) VALUES ('X1', -1)")
        ' P1's CliConID K1 is copied to the invoice, as the first test checks.
        Exec("INSERT INTO Project (ProjectID, ClientID, CliConID, EmployeeID, ProjectName, ProjectConType, ProjectStatus, Joint_Invoice) VALUES ('P1', 'C1', 'K1', 'E1', 'Office', 'Hourly', 'Active', 0)")
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours, TEBillRate, TEBill, TEPosted, TETax1, TETax2, TETax3, TEXtraWork, WUD) VALUES (?, 'E1', 'P1', 'A1', ?, 2, 100, -1, -1, 0, 0, 0, 0, 1)", Guid.NewGuid(), _day)
        Exec("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDate, ELUnits, ELCost, ELMarkup, ELChgAmt, ELBillable, ELPosted, ELTax1, ELTax2, ELTax3) VALUES (?, 'E1', 'P1', 'X1', ?, 1, 50, 0, 50, -1, -1, 0, 0, 0)", Guid.NewGuid(), _day)
        Answering("OK", Sub() frmMain.DefInstance.Show())
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>The value sql reads, as text.</summary>
    Private Shared Function Text(ByVal sql As String) As String
        ' Convert.ToString gives "" for Nothing or DBNull, so a null column compares with "".
        Return Convert.ToString(Scalar(sql))
    End Function

    ''' <summary>Clicks the review's tool pKey; once the dialog T it opens is ready, pWork does the user's part in it.</summary>
    Private Sub InDialog(Of T As Form)(ByVal pKey As String, ByVal pReady As Func(Of T, Boolean), ByVal pWork As Action(Of T))
        ' Click blocks until the tool's action ends, so the dialog is handled from a UI-thread
        ' timer. Every 20 ms, the first open T for which pReady holds is given to pWork, after
        ' Stop, so pWork runs once. pUser closes any other form that opens. If no T ever becomes
        ' ready, pWork never runs.
        Using tm As New Timer With {.Interval = 20}
            AddHandler tm.Tick, Sub()
                                    Dim d As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(pReady)
                                    If d Is Nothing Then Return
                                    tm.Stop()
                                    pWork(d)
                                End Sub
            tm.Start()
            Click(_f.TB, pKey, pUser:=Sub(f) If Not TypeOf f Is T Then f.Close())
        End Using
    End Sub

    ''' <summary>Opens the billing review from the menu and refreshes it for the projects pFrom to pTo.</summary>
    Private Function Refresh(ByVal pFrom As String, ByVal pTo As String, Optional ByVal pAnswer As String = "OK") As List(Of String)
        Dim m As frmMain = frmMain.DefInstance
        ' Calls the main window's tool-click handler directly with Billing Review, as a menu click
        ' does, and no message may appear.
        Assert.Empty(Answering("OK", Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools("mnuBilling"), PopupMenuTool).Tools("mnuBillingReview"), Nothing))))
        _f = frmBillRev.DefInstance
        _f.cmbViewBy.Text = "Project"
        _f.cmbProject.Text = pFrom
        _f.cmbProject2.Text = pTo
        ' Returns the messages raised by kRefresh, each answered with pAnswer.
        Return Click(_f.TB, "kRefresh", pAnswer)
    End Function

    ''' <summary>
    ''' The amount next due in row pRow of gridBR.
    ''' </summary>
    Private Function Due(ByVal pRow As Integer) As Decimal
        Return CDec(_f.gridBR.Rows(pRow).Cells("AmtNextDue").Value)
    End Function

    <Fact>
    Public Sub RefreshShowsTheBillAndProcessMakesTheInvoice()
        Assert.Empty(Refresh("P1", "P1"))
        Assert.Equal(1, _f.gridBR.Rows.Count)
        ' 2 h × 100 + 50 = 250.
        Assert.Equal(250D, Due(0))
        Assert.Empty(Click(_f.TB, "kBillSel"))
        ' Marking the row for billing assigns the next number, 1001.
        Assert.Equal("1001", _f.gridBR.Rows(0).Cells("Inv").Text)
        Assert.Empty(Click(_f.TB, "kProcess"))
        Assert.Equal("1001", Text("SELECT TransactionInvNum FROM TransactionTable"))
        Assert.Equal(250D, CDec(Text("SELECT TransactionInvBillAmt FROM TransactionTable")))
        ' ServiceAmt holds only the 200 of time. The 50 expense makes up the rest of the 250.
        Assert.Equal(200D, CDec(Text("SELECT ServiceAmt FROM TransactionTable")))
        Assert.Equal("K1", Text("SELECT CliConID FROM TransactionTable"))
        ' Each entry is marked P and tied to the invoice.
        Assert.Equal("1", Text("SELECT COUNT(*) FROM TimeEntry WHERE TEBillStatus = 'P' AND TransactionID = (SELECT TransactionID FROM TransactionTable)"))
        Assert.Equal("1", Text("SELECT COUNT(*) FROM ExpenseLog WHERE ELBilled = 'P' AND TransactionID = (SELECT TransactionID FROM TransactionTable)"))
        ' The last number is stored in braces.
        Assert.Equal("{1001}", Text("SELECT LastInvNum FROM Miscellaneous"))
        ' Billed entries are due no more.
        Assert.Equal(0, _f.gridBR.Rows.Count)
    End Sub

    <Fact>
    Public Sub PrintAndProcessPrintsTheInvoiceOnTheHourlyForm()
        Refresh("P1", "P1")
        Click(_f.TB, "kBillSel")
        ' The text that printing the hourly invoice writes. It is deleted first, so the read sees
        ' only this run.
        Dim printed As String = Path.Combine(Path.GetTempPath(), "Hourly Invoice(acc sum).print.txt")
        File.Delete(printed)
        ' The print dialog is answered with OK.
        Assert.Equal({"Print"}, Click(_f.TB, "kPrintPre"))
        Assert.Contains("Record selection: {TransactionTable.TransactionInvNum} = '1001'", File.ReadAllText(printed))
        ' Print & Process leaves the send flag at B.
        Assert.Equal("B", Text("SELECT TransactionInvSendBillFlag FROM TransactionTable"))
    End Sub

    <Fact>
    Public Sub PrintPreviewsTheReviewReportOfTheSelectedProject()
        Refresh("P1", "P1")
        ' Waits for more than one report, so that row 1 exists, and then previews that second
        ' report.
        InDialog(Of frmSelectReport)("kPrint", Function(s) s.gridReportList.Rows.Count > 1,
                                     Sub(s)
                                         s.gridReportList.ActiveRow = s.gridReportList.Rows(1)
                                         GetType(frmSelectReport).GetMethod("cmdPreview_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, Nothing)
                                     End Sub)
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        Assert.Equal("bill review.rpl", v.Text)
        ' The second line of the report's description holds a record selection limited to P1.
        Assert.StartsWith("Record selection: (({Project.ProjectID}='P1'))", CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe().Split(ChrW(10))(1))
    End Sub

    <Fact>
    Public Sub JointProjectsOfAClientShareOneDraftInvoice()
        ' P2 bills a recurring 500 monthly.
        Exec("INSERT INTO Project (ProjectID, ClientID, EmployeeID, ProjectName, ProjectConType, ProjectStatus, Joint_Invoice, ProjectBillSchedRecurrAmt, ProjectBillSchedFreq) VALUES ('P2', 'C1', 'E1', 'Upkeep', 'Recurring', 'Active', -1, 500, 'Monthly')")
        ' Makes P1 joint as well, so the two projects share one invoice.
        Exec("UPDATE Project SET Joint_Invoice = -1")
        ' An unposted hour (TEPosted 0). It is left out of the due amount, which stays 250 for P1.
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours, TEBillRate, TEBill, TEPosted, WUD) VALUES (?, 'E1', 'P1', 'A1', ?, 1, 100, -1, 0, 1)", Guid.NewGuid(), _day)
        ' The time not yet approved is named, and Yes previews the report of it.
        Dim shown As List(Of String) = Refresh("P1", "P2", "Yes")
        ' The only message names one unapproved record.
        Assert.Contains("found 1 Un-Approved Time Record(s)", Assert.Single(shown))
        Assert.Equal("Employee UnApproved Time and Expense.rpt", Application.OpenForms.OfType(Of frmRptView)().Single().Text)
        Assert.Equal({250D, 500D}, {Due(0), Due(1)})
        ' Column G reads 1 on both rows, so both are in the same group.
        Assert.Equal({"1", "1"}, {_f.gridBR.Rows(0).Cells("G").Text, _f.gridBR.Rows(1).Cells("G").Text})
        ' kSelect and then kBillSel mark both rows, which get the same number.
        Click(_f.TB, "kSelect")
        Click(_f.TB, "kBillSel")
        Assert.Equal({"1001", "1001"}, {_f.gridBR.Rows(0).Cells("Inv").Text, _f.gridBR.Rows(1).Cells("Inv").Text})
        Assert.Empty(Click(_f.TB, "kDraft"))
        ' Draft numbers are stored in angle brackets, and both rows are flagged as draft and
        ' joint.
        Assert.Equal("2", Text("SELECT COUNT(*) FROM TransactionTable WHERE TransactionInvNum = '<1001>' AND isDraft = -1 AND TransactionJointInv = -1"))
        ' 250 + 500.
        Assert.Equal(750D, CDec(Text("SELECT SUM(TransactionInvBillAmt) FROM TransactionTable")))
        ' A draft moves the last invoice number on no further.
        Assert.Equal("{1000}", Text("SELECT LastInvNum FROM Miscellaneous"))
    End Sub

    <Fact>
    Public Sub WeeklyRecurringBillTwoWeeksAfterTheLastInvoiceIsDueForTwoWeeks()
        Exec("INSERT INTO Project (ProjectID, ClientID, EmployeeID, ProjectName, ProjectConType, ProjectStatus, Joint_Invoice, ProjectBillSchedRecurrAmt, ProjectBillSchedFreq) VALUES ('P3', 'C1', 'E1', 'Cleaning', 'Recurring', 'Active', 0, 100, 'Weekly')")
        ' P3's last invoice was 14 days ago.
        Exec("INSERT INTO TransactionTable (TransactionID, TransactionDate, InvoiceDate, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt) VALUES (?, ?, ?, 'C1', 'P3', '900', 100)", Guid.NewGuid(), Today.AddDays(-14), Today.AddDays(-14))
        Refresh("P3", "P3")
        ' 14 days at weekly frequency is two periods of 100.
        Assert.Equal(200D, Due(0))
    End Sub

    <Fact>
    Public Sub ProjectWithAnApostropheInItsIDIsBilled()
        ' The doubled quote escapes the apostrophe in SQL, so the ID stored is O'Hara.
        Exec("INSERT INTO Project (ProjectID, ClientID, CliConID, EmployeeID, ProjectName, ProjectConType, ProjectStatus, Joint_Invoice) VALUES ('O''Hara', 'C1', 'K1', 'E1', 'Porch', 'Hourly', 'Active', 0)")
        Exec("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDate, TEHours, TEBillRate, TEBill, TEPosted, TETax1, TETax2, TETax3, TEXtraWork, WUD) VALUES (?, 'E1', 'O''Hara', 'A1', ?, 3, 100, -1, -1, 0, 0, 0, 0, 1)", Guid.NewGuid(), _day)
        ' The range A to Z takes in both projects. O'Hara's 3 h × 100 = 300 is listed before P1's
        ' 250.
        Assert.Empty(Refresh("A", "Z"))
        Assert.Equal("O'Hara 300|P1 250", String.Join("|", _f.gridBR.Rows.Cast(Of UltraGridRow).Select(Function(r) r.Cells("ProjectID").Text & " " & CDec(r.Cells("AmtNextDue").Value))))
    End Sub

    <Fact>
    Public Sub TimeExcludedInTheDetailLeavesTheBill()
        Refresh("P1", "P1")
        Click(_f.TB, "kTime")
        Dim d As frmMITD = frmMITD.DefInstance
        ' Excluding the only time row raises no message.
        Assert.Empty(Answering("OK", Sub() d.gridTD.Rows(0).Cells("Exclude").Value = True))
        Answering("OK", Sub() d.Close())
        ' The 200 of time leaves, and 50 remains.
        Assert.Equal(50D, Due(0))
        Click(_f.TB, "kBillSel")
        Click(_f.TB, "kProcess")
        Assert.Equal(50D, CDec(Text("SELECT TransactionInvBillAmt FROM TransactionTable")))
        Assert.Equal("P", Text("SELECT ELBilled FROM ExpenseLog"))
        ' The time stays unbilled: the review shows it due again.
        Assert.Equal("", Text("SELECT TransactionID FROM TimeEntry"))
        ' After processing, the review shows the 200 of time as due.
        Assert.Equal(200D, Due(0))
    End Sub

    <Fact>
    Public Sub BillableClearedOnExcludedTimeLeavesTheBill()
        Refresh("P1", "P1")
        Click(_f.TB, "kTime")
        Dim d As frmMITD = frmMITD.DefInstance
        Answering("OK", Sub() d.gridTD.Rows(0).Cells("Exclude").Value = True)
        ' Clearing TEBill on the excluded row raises no message and leaves the due amount at 50.
        Assert.Empty(Answering("OK", Sub() d.gridTD.Rows(0).Cells("TEBill").Value = False))
        Answering("OK", Sub() d.Close())
        Assert.Equal(50D, Due(0))
    End Sub

    <Fact>
    Public Sub WriteDownAndChangedRowsShapeTheInvoice()
        Refresh("P1", "P1")
        ' Waits until the dialog's Tag reads "Write Up". It then applies -10 % to every row
        ' through the private cmdSelAll_Click, updates and closes.
        InDialog(Of frmEditWUD)("kWUD", Function(w) CStr(w.Tag) = "Write Up",
                                Sub(w)
                                    w.optPercent.Checked = True
                                    w.txtWUDPercentage.Text = "-10"
                                    GetType(frmEditWUD).GetMethod("cmdSelAll_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(w, Nothing)
                                    w.btnUpdate.PerformClick()
                                    w.Close()
                                End Sub)
        ' 200 × 0.9 = 180, plus 50 = 230.
        Assert.Equal(230D, Due(0))
        InDialog(Of frmBRChange)("kChange", Function(c) True,
                                 Sub(c)
                                     c.chkInvNum.Checked = True
                                     ' The number is typed in braces, and the grid shows 2000
                                     ' without them.
                                     c.txtInvNum.Text = "{2000}"
                                     c.chkMemo.Checked = True
                                     c.txtMemo.Text = "Thank you"
                                     c.cmdOK.PerformClick()
                                 End Sub)
        Assert.Equal("2000", _f.gridBR.Rows(0).Cells("Inv").Text)
        Assert.Empty(Click(_f.TB, "kProcess"))
        Assert.Equal("2000", Text("SELECT TransactionInvNum FROM TransactionTable"))
        Assert.Equal(230D, CDec(Text("SELECT TransactionInvBillAmt FROM TransactionTable")))
        Assert.Equal("Thank you", Text("SELECT TransactionMemo FROM TransactionTable"))
        ' The write-down factor 0.9, compared to 6 decimal places.
        Assert.Equal(0.9, CDbl(Text("SELECT WUD FROM TimeEntry")), 6)
        Assert.Equal("{2000}", Text("SELECT LastInvNum FROM Miscellaneous"))
    End Sub

    <Fact>
    Public Sub AmountTypedForTaxedTimeSetsTheWriteDownBeforeTax()
        ' A 10 % tax on the time entry.
        Exec("UPDATE TimeEntry SET TETax1 = 10")
        Refresh("P1", "P1")
        InDialog(Of frmEditWUD)("kWUD", Function(w) CStr(w.Tag) = "Write Up",
                                Sub(w)
                                    ' 2 h at 100 with 10% tax come to 220; half of that is typed.
                                    w.gridTE.ActiveRow = w.gridTE.Rows(0)
                                    w.gridTE.Rows(0).Cells("TEAmount").Value = 110
                                    w.Close()
                                End Sub)
        ' 110 of the taxed 220 is half, so WUD is 0.5, which brings the pre-tax 200 down to 100.
        Assert.Equal(0.5, CDbl(Text("SELECT WUD FROM TimeEntry")), 6)
    End Sub

    <Fact>
    Public Sub ScheduledBillIsInvoicedOnce()
        ' A fixed-fee project with no time or expense.
        Exec("INSERT INTO Project (ProjectID, ClientID, EmployeeID, ProjectName, ProjectConType, ProjectStatus, Joint_Invoice) VALUES ('P4', 'C1', 'E1', 'Design', 'Fixed', 'Active', 0)")
        ' Bill 1 of 1000, dated three days ago, including expenses and extra work.
        Exec("INSERT INTO BillingScheduleDetail (BSDCounter, ProjectID, BSDBillNum, BSDAmount, BSDDate, BSDInclExp, BSDInclExtra, calc_BSDNetBill) VALUES (?, 'P4', 1, 1000, ?, -1, -1, 1000)", Guid.NewGuid(), Today.AddDays(-3))
        Refresh("P4", "P4")
        Assert.Equal(1000D, Due(0))
        Click(_f.TB, "kBillSel")
        Click(_f.TB, "kProcess")
        Assert.Equal("1001", Text("SELECT TransactionInvNum FROM TransactionTable"))
        ' The invoice records the schedule's bill number.
        Assert.Equal("1", Text("SELECT TransactionInvPPNum FROM TransactionTable"))
        ' The schedule line is marked P and tied to the invoice.
        Assert.Equal("P", Text("SELECT BSDStatus FROM BillingScheduleDetail WHERE TransactionID = (SELECT TransactionID FROM TransactionTable)"))
        Click(_f.TB, "kRefresh")
        ' Once billed, the line is no longer due.
        Assert.Equal(0, _f.gridBR.Rows.Count)
    End Sub

    <Fact>
    Public Sub InvoiceReviewListsTheInvoiceAndVoidsItBackToTheReview()
        Refresh("P1", "P1")
        Click(_f.TB, "kBillSel")
        Click(_f.TB, "kProcess")
        ' The link handler is private, so reflection calls it to open the invoice review.
        Assert.Empty(Answering("OK", Sub() GetType(frmBillRev).GetMethod("lblInvRev_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_f, {Nothing, Nothing})))
        Dim r As frmInvRev = frmInvRev.DefInstance
        Assert.Equal("1001", Assert.Single(r.dtInv.Rows.Cast(Of DataRow)())("Invoice"))
        ' Messages raised by voiding are answered OK.
        Answering("OK", Sub() r.fp_Void(False))
        Assert.Equal("0", Text("SELECT COUNT(*) FROM TransactionTable"))
        ' Time and expense go back to N, and their TransactionID is cleared.
        Assert.Equal("N N", Text("SELECT TEBillStatus & ' ' & (SELECT ELBilled FROM ExpenseLog) FROM TimeEntry WHERE TransactionID IS NULL"))
        Click(_f.TB, "kRefresh")
        Assert.Equal(250D, Due(0))
    End Sub

    <Fact>
    Public Sub ProcessWithNoBillMarkedMakesNoInvoice()
        Refresh("P1", "P1")
        ' The only message. No invoice is made, and the last number stays {1000}.
        Assert.Equal({"None of the 'B' Columns are checked for processing"}, Click(_f.TB, "kProcess"))
        Assert.Equal("0", Text("SELECT COUNT(*) FROM TransactionTable"))
        Assert.Equal("{1000}", Text("SELECT LastInvNum FROM Miscellaneous"))
    End Sub

    <Fact>
    Public Sub RetainerInvoiceIsMadeFromTheClientRowOfRetainerHistory()
        Menu("mnuBilling", "mnuRetainerH")
        Dim h As frmRetainerHistory = Application.OpenForms.OfType(Of frmRetainerHistory)().Single()
        ' The client row of Acme, which has project P1, is clicked.
        h.gridClient.ActiveRow = h.gridClient.Rows(0)
        ' An active client row enables the retainer invoice button.
        Assert.True(h.btnRetInvoice.Enabled)
        h.btnRetInvoice.PerformClick()
        Dim b As frmRetainerBilling = frmRetainerBilling.DefInstance
        ' The billing form opens on the client's project.
        Assert.Equal("P1", b.cmbProject.Text)
        b.txtAmount.Text = "300"
        Assert.Empty(Click(b.TB, "kSave"))
        ' The saved retainer row for the client, project and amount.
        Assert.Equal("C1 P1 300", Text("SELECT ClientID & ' ' & ProjectID & ' ' & TransactionInvBillAmt FROM RetainerHistory"))
    End Sub

    <Fact>
    Public Sub RetainerInvoiceIsMadeFromAProjectRowOpenedUnderItsClient()
        Menu("mnuBilling", "mnuRetainerH")
        Dim h As frmRetainerHistory = Application.OpenForms.OfType(Of frmRetainerHistory)().Single()
        Dim v As DataGridView = h.gridClient
        ' The user presses + on Acme's row, then clicks the project row P1 shown under it.
        GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, {New KeyEventArgs(Keys.Add)})
        ' A point 5 px inside row 1's displayed top: the project row shown under the expanded
        ' client.
        Dim a As New MouseEventArgs(MouseButtons.Left, 1, 5, v.GetRowDisplayRectangle(1, False).Top + 5, 0)
        ' Mouse down, up and click are raised in the order that a real click raises them.
        For Each m As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v, {a})
        Next
        ' Row 0 is still Acme's client row.
        Assert.Equal("C1", v.Rows(0).Cells("ClientID").FormattedValue)
        Assert.Equal("P1", h.txtProjID.Text)
        h.btnRetInvoice.PerformClick()
        Assert.Equal("P1", frmRetainerBilling.DefInstance.cmbProject.Text)
    End Sub

End Class
