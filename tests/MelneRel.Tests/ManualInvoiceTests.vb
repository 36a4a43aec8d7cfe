Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>The manual invoice job (Billing, Manual Invoice) on a new data file, as the main window's menu starts it.</summary>
Public Class ManualInvoiceTests
    Inherits DataFileTest

    Public Sub New()
        ' The base constructor runs first; the rest of this constructor repeats what the program
        ' does once a data file is open.
        MyBase.New()
        ' The test assembly's folder, without its trailing separator, becomes the program's path
        ' before the reads below run.
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        ' What the program reads from the data file when it opens one.
        gp_GetReportDir()
        frmSettings.gp_GetDefInvNames()
        ' The last invoice number is read once here; the suffix test changes the stored value and
        ' reads it again.
        gp_GetLastInvNum(-1)
        gp_FloodCustomLabels("ALL")
        ' Showing the main window can open message boxes, which are answered OK. Any other modal
        ' window goes to PressOK.
        Answering("OK", Sub() frmMain.DefInstance.Show(), AddressOf PressOK)
        ' This is cleared only after Show, so that Menu's calls to MainMenu_ToolClick are not
        ' ignored.
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>The user's part in a modal window that is no message box: it is kept by its title and answered with its OK, else closed.</summary>
    Private Sub PressOK(ByVal f As Form)
        _shown.Add(f.Text)
        ' OK is matched with its mnemonic ampersand removed. A window with no OK button is closed
        ' instead.
        Dim b As Button = Buttons(f).FirstOrDefault(Function(x) x.Text.Replace("&", "") = "OK")
        If b Is Nothing Then f.Close() Else b.PerformClick()
    End Sub

    ''' <summary>Clicks the tool pKey of the manual invoice's toolbar.</summary>
    Private Overloads Function Click(ByVal f As frmManInv, ByVal pKey As String, Optional ByVal pAnswer As String = "OK") As List(Of String)
        ' TB_ToolClick is a private instance method, so it is found by reflection. It is invoked
        ' with the toolbar and a click built from the tool pKey, as the toolbar would raise it.
        Dim m As MethodInfo = GetType(frmManInv).GetMethod("TB_ToolClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return Answering(pAnswer, Sub() m.Invoke(f, {f.TB, New ToolClickEventArgs(f.TB.Tools(pKey), Nothing)}), AddressOf PressOK)
    End Function

    Private Overloads Function Menu(ByVal pKey As String) As List(Of String)
        Dim m As frmMain = frmMain.DefInstance
        ' Only tools of the Billing popup menu can be reached through this Menu overload.
        Return Answering("OK", Sub() m.MainMenu_ToolClick(m.MainMenu, New ToolClickEventArgs(CType(m.MainMenu.Tools("mnuBilling"), PopupMenuTool).Tools(pKey), Nothing)), AddressOf PressOK)
    End Function

    ''' <summary>Opens the manual invoice from the Billing menu and picks the project pID from its list (the list closes up on it).</summary>
    Private Function NewInvoice(ByVal pID As String) As frmManInv
        ' Each call inserts client C1 and project P1, so each test calls NewInvoice once.
        Scalar("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Scalar("INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('P1', 'C1', 'Build', 'Active')")
        Menu("mnuBillingManInv")
        ' Single fails unless the menu handler left exactly one open manual invoice form.
        Dim f As frmManInv = Application.OpenForms.OfType(Of frmManInv)().Single()
        ' Passing Nothing leaves the project unpicked, which the refusal test needs for its first
        ' message.
        If pID IsNot Nothing Then CloseUp(f.cmbProj, pID)
        Return f
    End Function

    ''' <summary>Sets the combo pCombo to pValue (unless Nothing) and closes its list up, as a pick from the list does.</summary>
    Private Function CloseUp(ByVal pCombo As Infragistics.Win.UltraWinGrid.UltraCombo, ByVal pValue As Object) As List(Of String)
        ' When pValue is Nothing the combo keeps its current value or selected row, as when a row
        ' of the invoice list was selected directly.
        If pValue IsNot Nothing Then pCombo.Value = pValue
        ' Closing the list up can ask a question, which is answered Yes. Run finds
        ' OnDropDownClosed on whichever base type of the combo declares it.
        Return Answering("Yes", Sub() Run(pCombo, "OnDropDownClosed", EventArgs.Empty), AddressOf PressOK)
    End Function

    ''' <summary>Types a line into the row pRow of the grid, cell by cell, and leaves the grid.</summary>
    Private Shared Sub Line(ByVal f As frmManInv, ByVal pRow As Integer, ByVal pText As String, ByVal pAmount As Decimal, ByVal pTax As Double, Optional ByVal pExpense As Boolean = False)
        Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = f.gridManInv.Rows(pRow)
        ' The row is made active before its cells are set, so the form's cell events see it as the
        ' current row.
        f.gridManInv.ActiveRow = r
        r.Cells("Description").Value = pText
        r.Cells("Amount").Value = pAmount
        r.Cells("Taxpercent").Value = pTax
        If pExpense Then r.Cells("ExpFlag").Value = True
        ' The form's Leave handler is called directly, with Nothing as sender and arguments, as
        ' the user's last step out of the grid.
        Run(f, "gridManInv_Leave", Nothing, Nothing)
    End Sub

    ''' <summary>Picks the item pItem (a service or expense) for the row pRow from the list of its Item cell, as the user does.</summary>
    Private Shared Sub Pick(ByVal f As frmManInv, ByVal pRow As Integer, ByVal pItem As String)
        Dim g As DataGridView = f.gridManInv
        ' The Item cell is made current and put in edit mode with its text selected. The ID typed
        ' into the editing control is committed by EndEdit, as a pick from the list is.
        g.CurrentCell = g.Rows(pRow).Cells("ManInvItemID")
        g.BeginEdit(True)
        g.EditingControl.Text = pItem
        g.EndEdit()
    End Sub

    ''' <summary>Types pText into the amount box pBox (focus comes and goes, as the user does).</summary>
    Private Shared Sub Amount(ByVal f As frmManInv, ByVal pBox As TextBox, ByVal pText As String)
        ' The handlers are found by name, so they must be called the box's name plus _Enter and
        ' _Leave; for example, mskDisc runs mskDisc_Enter and then mskDisc_Leave.
        Run(f, pBox.Name & "_Enter", Nothing, Nothing)
        pBox.Text = pText
        Run(f, pBox.Name & "_Leave", Nothing, Nothing)
    End Sub

    Private Shared Sub Run(ByVal pObject As Object, ByVal pMethod As String, ParamArray pArgs() As Object)
        Dim t As Type = pObject.GetType()
        ' DeclaredOnly makes each step look only at the type that declares the method, so the
        ' search climbs from the runtime type to the first base declaring it. If no type declares
        ' the name, t becomes Nothing past Object and the loop throws.
        While t.GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) Is Nothing
            t = t.BaseType
        End While
        ' If the name is overloaded on that type, GetMethod with a name only throws
        ' AmbiguousMatchException.
        t.GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Invoke(pObject, pArgs)
    End Sub

    ''' <summary>The first row of sql, numbers as Decimal.</summary>
    Private Shared Function Row(ByVal sql As String) As Object()
        ' A connection of its own is opened on the current connect string, apart from the
        ' program's cnGlobal.
        Using cn As New OleDbConnection(gs_ConnectString), cmd As New OleDbCommand(sql, cn)
            cn.Open()
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                ' A query with no rows fails the test, with the SQL as the message.
                Assert.True(rd.Read(), sql)
                Dim values(rd.FieldCount - 1) As Object
                rd.GetValues(values)
                ' Double and Decimal values become Decimal, so they compare equal to the D
                ' literals of the tests; for example, a Double of 3 becomes 3D. Strings, integers
                ' and DBNull are left as they are.
                Return values.Select(Function(v) If(TypeOf v Is Double OrElse TypeOf v Is Decimal, CObj(CDec(v)), v)).ToArray()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub ManualInvoiceIsProcessedWithItsPaymentAndShownInTheInvoiceReview()
        ' This posted, unbilled time entry is what makes processing ask about un-billed entries;
        ' it is the entry then marked P and joined to the invoice.
        Scalar("INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, TEDate, TEHours, TEBillRate, TEPosted, TEBillStatus) VALUES (?, 'E1', 'P1', ?, 2, 50, -1, 'N')", Guid.NewGuid(), Today)
        Scalar("INSERT INTO Activity (ActivityID, ActivityDescription, AC_BillRate, IsInActive) VALUES ('A1', 'Design', 1000, 0)")
        Dim f As frmManInv = NewInvoice("P1")
        ' The proposed number follows the stored last one. After processing, the stored value has
        ' its counting part in braces and the next proposed number is 1002.
        Assert.Equal("1001", f.txtInv.Text)
        ' The service picked from the list brings its description and rate.
        Pick(f, 0, "A1")
        ' Row 0's tax is set without a Leave of its own; the Leave run by the next Line is the
        ' first one after it.
        f.gridManInv.Rows(0).Cells("Taxpercent").Value = 10
        Line(f, 1, "Travel", 200, 0, True)
        Amount(f, f.mskDisc, "100")
        Amount(f, f.mskPaidToday, "500")
        ' 1000 plus 100 tax plus 200 less 100 discount bills 1200; less the 500 paid today, 700 is
        ' due.
        Assert.Equal(FormatCurrency(700), f.lblBalDue.Text)
        ' Processing's question is answered Yes, and it must be the only message shown.
        Assert.StartsWith("All un-billed Time and Expense Entries", Click(f, "kProcess", "Yes").Single())
        ' 1000 + 10% tax + 200 - 100 discount; what was paid today is a payment and its transaction.
        Assert.Equal({"1001", 1200D, 1000D, 100D, 200D, 100D, "C1"}, Row("SELECT TransactionInvNum, TransactionInvBillAmt, ServiceAmt, ServiceTaxAmt, ExpAmt, TransactionInvDiscount, ClientID FROM TransactionTable WHERE TransactionManInv = -1"))
        Assert.Equal({500D, "C1"}, Row("SELECT PayAmt, ClientID FROM Payment"))
        Assert.Equal({"1001", 500D}, Row("SELECT TransactionInvNum, TransactionPayAmtApplied FROM TransactionTable WHERE PayID IS NOT NULL"))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM ManInvDetail")))
        Assert.Equal({"A1", "Design ", 1000D}, Row("SELECT ManInvItemID, ManInvDetailDesc, ManInvDetailAmt FROM ManInvDetail WHERE ManInvLineNum = 0"))
        Assert.Equal({"P", "1001"}, Row("SELECT TEBillStatus, TransactionInvNum FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransactionID = TransactionTable.TransactionID"))
        Assert.Equal("{1001}", Scalar("SELECT LastInvNum FROM Miscellaneous"))
        Assert.Equal("1002", f.txtInv.Text)
        Menu("mnuBillingInvoiceReview")
        ' The invoice review lists exactly one invoice, the one just processed.
        Dim g As Infragistics.Win.UltraWinGrid.UltraGrid = Application.OpenForms.OfType(Of frmInvRev)().Single().gridInv
        Assert.Equal("1001", g.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Single().Cells("Invoice").Text)
    End Sub

    <Fact>
    Public Sub LineAmountOfNoughtIsTaken()
        ' The screen sets a nought amount to "0" within the grid's BeforeCellUpdate; it raised the event again and again.
        Dim f As frmManInv = NewInvoice("P1")
        ' Amount 0 goes through the grid's cell update; the test can only finish if that update
        ' does not keep raising itself.
        Line(f, 0, "Fee", 0, 0)
        Assert.Equal(0D, CDec(f.gridManInv.Rows(0).Cells("Amount").Value))
    End Sub

    <Fact>
    Public Sub ProcessingIsRefusedWithoutAProjectOrUnderANumberTypedTwice()
        Dim f As frmManInv = NewInvoice(Nothing)
        ' With no project picked, processing gives this one refusal and nothing else.
        Assert.Equal({"You must enter a Project ID before processing/Printing an invoice."}, Click(f, "kProcess", "Yes"))
        CloseUp(f.cmbProj, "P1")
        Line(f, 0, "Fee", 300, 0)
        ' This processes invoice 1001 at 300, so 1001 is taken for the next attempt.
        Click(f, "kProcess", "Yes")
        ' The next invoice of the same project: a number typed twice is refused, a blank one is picked.
        CloseUp(f.cmbProj, "P1")
        f.txtInv.Text = "1001"
        Line(f, 0, "Fee", 400, 0)
        Assert.StartsWith("You have entered a duplicate invoice number.", Click(f, "kProcess", "Yes").Single())
        ' A blank number makes processing take the next free one, 1002, for the 400 line.
        f.txtInv.Text = ""
        Click(f, "kProcess", "Yes")
        ' The query skips the first invoice, so the first row it returns is the second one.
        Assert.Equal({"1002", 400D, "P1"}, Row("SELECT TransactionInvNum, TransactionInvBillAmt, ProjectID FROM TransactionTable WHERE TransactionInvNum <> '1001'"))
    End Sub

    <Fact>
    Public Sub InvoiceOpenedFromTheListAndProcessedAgainReplacesTheOldOne()
        Dim f As frmManInv = NewInvoice("P1")
        Line(f, 0, "Fee", 300, 0)
        Click(f, "kProcess", "Yes")
        ' The number combo's drop-down is run first, as the user opens its list, before a row of
        ' it is selected.
        Run(f.txtInv, "OnDropDown", EventArgs.Empty)
        ' Row 0 is the invoice 1001 just processed, the only one that exists.
        f.txtInv.SelectedRow = f.txtInv.Rows(0)
        CloseUp(f.txtInv, Nothing)
        ' Closing up on that row loads its project, number and 300 total back into the screen.
        Assert.Equal({"P1", "1001", FormatCurrency(300)}, {f.cmbProj.Text, f.txtInv.Text, f.lblTotal.Text})
        Line(f, 0, "Fee", 400, 0)
        ' Processing under the same number warns first; answering Yes replaces the old invoice,
        ' leaving one transaction of 400 and the last number unchanged.
        Assert.StartsWith("BillQuick has detected that an invoice with same number already exists", Click(f, "kProcess", "Yes")(0))
        Assert.Equal({"1001", 400D}, Row("SELECT TransactionInvNum, TransactionInvBillAmt FROM TransactionTable"))
        Assert.Equal("{1001}", Scalar("SELECT LastInvNum FROM Miscellaneous"))
    End Sub

    <Fact>
    Public Sub AutoFillMakesTheLinesOfTheUnbilledTimeAndExpenseInTheDates()
        Dim ls_TE As String = "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDescription, TEDate, TEHours, TEBillRate, TEBill, WUD, TETax1, TETax2, TETax3, TEPosted, TEBillStatus) VALUES (?, 'E1', 'P1', 'A1', ?, ?, ?, 50, -1, 1, ?, 0, 0, -1, 'N')"
        Scalar(ls_TE, Guid.NewGuid(), "Drawing", Today, 2, 10)
        ' This entry is 60 days old, before the 30-day range set below, so auto-fill skips it and
        ' it stays N.
        Scalar(ls_TE, Guid.NewGuid(), "Earlier", Today.AddDays(-60), 9, 0)
        Scalar("INSERT INTO ExpenseLog (ELID, EmployeeID, ProjectID, ExpID, ELDescription, ELDate, ELCost, ELUnits, ELMarkup, ELChgAmt, ELBillable, WUD, ELTax1, ELTax2, ELTax3, ELPosted, ELBilled) VALUES (?, 'E1', 'P1', 'X1', 'Taxi', ?, 20, 2, 0, 40, -1, 1, 0, 0, 0, -1, 'N')", Guid.NewGuid(), Today)
        Dim f As frmManInv = NewInvoice("P1")
        f.DateFrom.Value = Today.AddDays(-30)
        f.DateTo.Value = Today
        ' The options group is expanded so its dates and the Auto Fill button are on the screen,
        ' as the user sees them.
        f.grpOptions.Expanded = True
        Answering("Yes", Sub() f.cmdAutoFill.PerformClick(), AddressOf PressOK)
        Assert.Equal({"Drawing", "Taxi"}, f.gridManInv.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Select(Function(r) r.Cells("Description").Text).Where(Function(x) x <> ""))
        ' 2 h at 50 with 10% tax, and the expense of 40.
        Assert.Equal({FormatCurrency(150), FormatCurrency(10)}, {f.lblTotal.Text, f.lblTaxTot.Text})
        ' Processing stores the same 150, 10 tax and 40 expense.
        Click(f, "kProcess", "Yes")
        Assert.Equal({150D, 10D, 40D}, Row("SELECT TransactionInvBillAmt, ServiceTaxAmt, ExpAmt FROM TransactionTable"))
        Assert.Equal("N", Scalar("SELECT TEBillStatus FROM TimeEntry WHERE TEDescription = 'Earlier'"))
    End Sub

    <Fact>
    Public Sub BudgetPickedMakesItsLinesWithTheTaxOnTheDonePartAndTheBilledLine()
        Scalar("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('B1', 'Active', 0)")
        Scalar("INSERT INTO BudgetActivity (BAID, BudgetID, ActivityID, BADescription, BAHours, BARate, PercentComplete) VALUES (?, 'B1', 'A1', 'Design', 10, 100, 50)", Guid.NewGuid())
        Dim f As frmManInv = NewInvoice("P1")
        ' The project's service tax is set after the screen opens but before the budget is picked,
        ' so the pick reads 8.
        Scalar("UPDATE Project SET MainServiceTax = 8 WHERE ProjectID = 'P1'")
        ' Picking the budget shows no message and no window.
        Assert.Empty(CloseUp(f.cmbBudget, "B1"))
        ' 10 h at 100, half done: 500 and 8% service tax on it.
        Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = f.gridManInv.Rows(0)
        ' The Amount cell keeps the full 1000; the tax of 40 is 8% of the done 500, and the total
        ' is 500 plus 40.
        Assert.Equal({1000D, 8D, 40D, 540D}, {CDec(r.Cells("Amount").Value), CDec(r.Cells("Taxpercent").Value), CDec(r.Cells("TaxAmt").Value), CDec(r.Cells("TotalAmt").Value)})
        ' The second line is the one for the amount already billed.
        Assert.Equal("Less Amount Billed", f.gridManInv.Rows(1).Cells("Description").Text)
    End Sub

    <Fact>
    Public Sub EstimatePickedTaxesTheMarkedUpDonePartOfAnExpense()
        Scalar("INSERT INTO Budget (BudgetID, Status, IsEstimate) VALUES ('E1', 'Active', -1)")
        Scalar("INSERT INTO BudgetExpense (BEID, BudgetID, ExpID, BEDescription, BEUnits, BEAmt, BEMarkup, BETax1_Rate, PercentComplete) VALUES (?, 'E1', 'X1', 'Prints', 5, 20, 10, 10, 50)", Guid.NewGuid())
        Dim f As frmManInv = NewInvoice("P1")
        CloseUp(f.cmbEstimate, "E1")
        ' 5 at 20, half done: 50, marked up 10% to 55, and 10% tax on that.
        Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = f.gridManInv.Rows(0)
        ' The line holds the marked-up done part of 55; its tax is 5.5 and its total 55 plus 5.5.
        Assert.Equal({55D, 5.5D, 60.5D}, {CDec(r.Cells("Amount").Value), CDec(r.Cells("TaxAmt").Value), CDec(r.Cells("TotalAmt").Value)})
    End Sub

    <Fact>
    Public Sub PrintPreviewsTheProcessedInvoiceOnTheDefaultManualInvoice()
        Dim f As frmManInv = NewInvoice("P1")
        Line(f, 0, "Fee", 300, 0)
        ' Print processes the invoice first; that gives it number 1001 and sets its send flag to
        ' B.
        Click(f, "kPrint", "Yes")
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        ' The report source's description names the report file and the record selection it was
        ' given.
        Dim ls_Shown As String = CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe()
        Assert.Contains("Manual Invoices\Manual Invoice.rpc", ls_Shown)
        Assert.Contains("Record selection: {TransactionTable.TransactionInvNum} = '1001'", ls_Shown)
        Assert.Equal("B", Scalar("SELECT TransactionInvSendBillFlag FROM TransactionTable"))
    End Sub

    <Fact>
    Public Sub TimeDetailsEditAnEntryAndKeepAnExcludedOneOutOfTheInvoice()
        Dim ls_TE As String = "INSERT INTO TimeEntry (TEID, EmployeeID, ProjectID, ActivityID, TEDescription, TEDate, TEHours, TEBillRate, TEBill, WUD, TETax1, TETax2, TETax3, TEPosted, TEBillStatus) VALUES (?, 'E1', 'P1', 'A1', ?, ?, ?, 50, -1, 1, 0, 0, 0, -1, 'N')"
        Scalar(ls_TE, Guid.NewGuid(), "Drawing", Today, 2)
        Scalar(ls_TE, Guid.NewGuid(), "Meeting", Today, 1)
        Dim f As frmManInv = NewInvoice("P1")
        ' Time details opens a window of its own, left open for the steps below.
        Click(f, "kTD")
        Dim td As frmMITD = Application.OpenForms.OfType(Of frmMITD)().Single()
        td.gridTD.ActiveRow = td.gridTD.Rows(0)
        ' Edit on the first entry, Drawing, shows no message and no window.
        Assert.Empty(Answering("OK", Sub() Run(td, "TB_ToolClick", td.TB, New ToolClickEventArgs(td.TB.Tools("kEdit"), Nothing)), AddressOf PressOK))
        ' The user clicks into the edit grid, changes the hours and clicks OK.
        td.gridChgTD.Focus()
        td.gridChgTD.ActiveRow = td.gridChgTD.Rows(0)
        td.gridChgTD.Rows(0).Cells("TEHours").Value = 3
        Assert.Empty(Answering("OK", Sub() Run(td, "TB_ToolClick", td.TB, New ToolClickEventArgs(td.TB.Tools("kOK"), Nothing)), AddressOf PressOK))
        ' 3 hours at a rate of 50 show as 150.
        Assert.Equal(FormatCurrency(150), td.gridTD.Rows(0).Cells("TEAmount").Text)
        td.gridTD.ActiveRow = td.gridTD.Rows(1)
        ' Meeting is marked Exclude before the window closes.
        td.gridTD.Rows(1).Cells("Exclude").Value = True
        Answering("OK", Sub() Run(td, "TB_ToolClick", td.TB, New ToolClickEventArgs(td.TB.Tools("kClose"), Nothing)), AddressOf PressOK)
        ' The 150 line matches the edited entry's new amount.
        Line(f, 0, "Fee", 150, 0)
        Click(f, "kProcess", "Yes")
        ' Only the edited entry is billed, and it carries the changed 3 hours.
        Assert.Equal({"P", 3D, "1001"}, Row("SELECT TEBillStatus, TEHours, TransactionInvNum FROM TimeEntry INNER JOIN TransactionTable ON TimeEntry.TransactionID = TransactionTable.TransactionID"))
        ' The excluded entry stays unbilled.
        Assert.Equal("N", Scalar("SELECT TEBillStatus FROM TimeEntry WHERE TEDescription = 'Meeting'"))
    End Sub

    ' A last invoice number with a suffix (as an older data file keeps it) is read at the start and counts on with its suffix.
    <Fact>
    Public Sub LastInvoiceNumberWithASuffixCountsOnWithIt()
        Scalar("UPDATE Miscellaneous SET LastInvNum = 'INV1000-A'")
        ' Reading again stores the number with braces around its counting part: INV1000-A becomes
        ' INV{1000}-A.
        gp_GetLastInvNum(-1)
        Assert.Equal("INV{1000}-A", Scalar("SELECT LastInvNum FROM Miscellaneous"))
        ' The next number counts on from 1000 to 1001 and keeps the INV prefix and the -A suffix.
        Assert.Equal("INV1001-A", NewInvoice("P1").txtInv.Text)
    End Sub

End Class
