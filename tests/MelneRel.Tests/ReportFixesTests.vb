Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' Reports and QuickBooks: a memorized query saved, reopened and deleted in the report manager, a memorized
''' report with only a custom criterion, the viewer's drill-down on an invoice number, Send All to QuickBooks.
''' </summary>
Public Class ReportFixesTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        ' TrimEnd drops only the trailing separators, so a base directory such as "C:\app\bin\"
        ' becomes "C:\app\bin". AppPath is set before gp_GetReportDir runs.
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetReportDir()
        gs_Client_CusLabels(0) = "Client"
    End Sub

    ''' <summary>
    ''' Looks the method up by name, private or public, so form event handlers can be called
    ''' directly. A parameterless method gets no arguments and any other gets (Nothing,
    ''' EventArgs.Empty), so only plain sender/e handlers fit. An unknown name leaves m Nothing and
    ''' the call fails inside Answering. The result is the message list Answering returns; pAnswer
    ''' and pUser are passed through to it.
    ''' </summary>
    Private Function Run(ByVal pForm As Object, ByVal pMethod As String, Optional ByVal pAnswer As String = "OK", Optional ByVal pUser As Action(Of Form) = Nothing) As List(Of String)
        Dim m As MethodInfo = pForm.GetType().GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        Return Answering(pAnswer, Sub() m.Invoke(pForm, If(m.GetParameters().Length = 0, Nothing, {Nothing, EventArgs.Empty})), pUser)
    End Function

    ''' <summary>
    ''' Returns the captions of the memorized-reports submenu in menu order, or an empty array when
    ''' the submenu has no tools.
    ''' </summary>
    Private Shared Function MemorizedReports() As String()
        Return CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools.Cast(Of ToolBase).Select(Function(t) t.SharedProps.Caption).ToArray()
    End Function

    <Fact>
    Public Sub MemorizedQueryIsSavedReopenedAndDeleted()
        Menu("mnuReports", "mnuReportsStandard")
        Dim f As frmReports = Application.OpenForms.OfType(Of frmReports)().Single()
        f.txtQuery.Text = "{Client.ClientID} = 'ACME'"
        ' Save with no name asks for one: the name is typed and OK clicked once; an error window is kept and closed, and so is the panel it leaves open.
        Dim lb_Clicked As Boolean
        Dim shown As List(Of String) = Run(f, "cmdSave_Click", "OK", Sub(p)
                                                                          Dim panel As frmReportPanel = TryCast(p, frmReportPanel)
                                                                          ' Any other form's type name goes into _shown and
                                                                          ' the form is closed, so an unexpected window is
                                                                          ' recorded rather than left blocking the save.
                                                                          If panel Is Nothing Then _shown.Add(p.GetType().Name) : p.Close() : Return
                                                                          If lb_Clicked Then panel.Close() : Return
                                                                          lb_Clicked = True
                                                                          panel.txtNewQueryName.Text = "Acme clients"
                                                                          ' BeginInvoke defers the OK click until this
                                                                          ' callback has returned, so the panel's OK handling
                                                                          ' runs on the message loop rather than inside the
                                                                          ' callback.
                                                                          panel.BeginInvoke(Sub() ToolClick(panel.TB, "kOk"))
                                                                      End Sub)
        ' Exactly one message must appear, with a lower-case "successfully"; the re-save below
        ' expects a capital S, so the two assertions tell the messages apart.
        Assert.Equal({"Query Settings saved successfully"}, shown)
        Assert.Equal("{Client.ClientID} = 'ACME'", Scalar("SELECT QueryString FROM Query WHERE QueryName = 'Acme clients'"))
        Assert.Equal({"Acme clients"}, MemorizedReports())

        ' The query text is cleared first, so the assertion after the close-up only passes if
        ' choosing "Acme clients" loads the saved string back.
        f.txtQuery.Text = ""
        f.cmbQueryName.Text = "Acme clients"
        Run(f, "cmbQueryName_AfterCloseUp")
        Assert.Equal("{Client.ClientID} = 'ACME'", f.txtQuery.Text)
        f.txtQuery.Text = "{Client.ClientID} = 'BETA'"
        f.cmbDate1.Text = "Custom"
        ' No pUser is given here, so any name panel would go unhandled. This save takes its name
        ' from the query already loaded.
        Assert.Equal({"Query Settings saved Successfully"}, Run(f, "cmdSave_Click"))
        ' The doubled quotes are SQL escapes for 'BETA'. Q1DateRange keeps the combo text "Custom"
        ' as it was typed.
        Assert.Equal("Custom", Scalar("SELECT Q1DateRange FROM Query WHERE QueryString = '{Client.ClientID} = ''BETA'''"))

        Run(f, "cmdDelete_Click")
        ' COUNT(*) comes back as a Long, so the expected value is 0L. An Integer 0 would not equal
        ' it as an Object. The delete must remove the one query saved and updated above.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM Query"))
        Assert.Empty(MemorizedReports())
    End Sub

    <Fact>
    Public Sub MemorizedReportWithOnlyACustomCriterionPreviewsWithIt()
        ' The row has a QueryString but no Q-conditions, so the custom criterion is the whole
        ' record selection, wrapped in parentheses.
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport, QueryString, QueryAppend) VALUES (?, 'Acme only', 'Client\Client List.rpt', '{Client.ClientID} = ''C1''', 0)", Guid.NewGuid())
        frmMain.DefInstance.fp_AddMemorizedReports()
        ' Tools(0) is the one memorized report, since the Query table holds only the row inserted
        ' above. Its Key is the tool clicked.
        Menu("mnuMemorizedReports", CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools(0).Key)
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        Assert.Contains("Record selection: ({Client.ClientID} = 'C1')", CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe())
    End Sub

    <Fact>
    Public Sub DoubleClickOnAnInvoiceNumberInThePreviewedRegisterPreviewsTheInvoice()
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, InvoiceDate) VALUES (?, 'C1', 'P1:', '1001', 500, ?)", Guid.NewGuid(), Today)
        frmSettings.gp_GetDefInvNames()
        Menu("mnuBillings", "mnuBilling4")
        ' Empty means previewing the billing register raised no message box.
        Assert.Empty(Run(frmRptFilter.DefInstance, "btnPreview_Click"))
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        ' The viewer's page is a single TextBox, and each line can hold a group path such as
        ' "TransactionTable.TransactionInvNum[1001]".
        Dim page As TextBox = v.CrystalReportViewer1.Controls.OfType(Of TextBox)().Single()
        Assert.Contains("TransactionTable.TransactionInvNum[1001]", page.Lines)
        ' Puts the caret at the start of the invoice line, so the double click acts on that line.
        page.SelectionStart = page.GetFirstCharIndexFromLine(Array.IndexOf(page.Lines, "TransactionTable.TransactionInvNum[1001]"))
        ' OnDoubleClick is protected on Control, so reflection raises it as a user's double click
        ' would.
        Answering("OK", Sub() GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(page, {EventArgs.Empty}))
        ' The invoice viewer is whichever frmRptView is not the register. Single fails if none or
        ' more than one opened.
        Dim inv As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single(Function(x) x IsNot v)
        Assert.Equal("Hourly Invoice(acc sum).rpc", inv.Text)
        ' The selection ties the invoice to number 1001 and keeps only rows whose PayID is null.
        Assert.Contains("Record selection: {TransactionTable.TransactionInvNum}= '1001' and IsNull({TransactionTable.PayID})", CType(inv.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe())
    End Sub

    <Fact>
    Public Sub SendAllToQuickBooksSendsVendorsTimeEntriesAndInvoices()
        Dim company As String = Path.Combine(_dir, "Company.qbw")
        Exec("INSERT INTO BQSTable (ParamName, ParamValue) VALUES ('QB_COMPANYFILE', ?)", company)
        ' IsSub -1 is True in Jet, so V1 counts as a vendor. The vendor name checked later is the
        ' ID "V1", not EmpCompany.
        Exec("INSERT INTO Employee (EmployeeID, EmpCompany, IsSub, Status) VALUES ('V1', 'Supplies Ltd', -1, 'Active')")
        Exec("INSERT INTO TimeEntry (TEID, TEDate, EmployeeID, ProjectID, ActivityID, TEHours) VALUES (?, ?, 'E1', 'P1:', 'A1', 2)", Guid.NewGuid(), Today)
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, TransactionInvNum, InvoiceDate) VALUES (?, 'C1', 'P1:', '1001', ?)", Guid.NewGuid(), Today)
        ' "Yes" answers the confirmation. The shown list holds the confirmation, then the
        ' completion message, in that order.
        Dim shown As List(Of String) = Menu("mnuQBSend", "mnuQBSendAll", "Yes")
        Assert.Equal({"Are you sure you want to send data to QuickBooks?", "Send to QB task completed!"}, shown)
        Dim ds As New DataSet
        ' The send leaves the company file as DataSet XML with its schema. XML values read back as
        ' strings, so the 2 hours compare as "2".
        ds.ReadXml(company, XmlReadMode.ReadSchema)
        Assert.Equal("V1", ds.Tables("Vendor").Rows.Cast(Of DataRow).Single()("Name"))
        Assert.Equal("2", ds.Tables("TimeEntry").Rows.Cast(Of DataRow).Single()("Hours"))
        Assert.Equal("1001", ds.Tables("Invoice").Rows.Cast(Of DataRow).Single()("RefNumber"))
    End Sub

    <Fact>
    Public Sub MemorizedReportSkipsAnEmptyConditionAndKeepsTheNextOne()
        ' Q3 compares Activity Billable from True to True. Q4 is on but has empty From and To. Q5
        ' is on, with Q5And set, for Client ID C1 to C1. The expected text keeps Q3 as an OR pair,
        ' leaves Q4 out, and joins Q5 with AND.
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport, QueryAppend, Q3On, Q3Field, Q3From, Q3To, Q4On, Q4Field, Q4From, Q4To, Q5On, Q5And, Q5Field, Q5From, Q5To) VALUES (?, 'Billable for C1', 'Client\Client List.rpt', 0, 1, 'Activity Billable', 'True', 'True', 1, 'Client ID', '', '', 1, 1, 'Client ID', 'C1', 'C1')", Guid.NewGuid())
        frmMain.DefInstance.fp_AddMemorizedReports()
        Menu("mnuMemorizedReports", CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools(0).Key)
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        Assert.Contains("Record selection: ({Activity.ActivityBillable} = True OR {Activity.ActivityBillable} = True) AND ({Client.ClientID} >= 'C1' AND {Client.ClientID} <= 'C1')", CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe())
    End Sub

    <Fact>
    Public Sub MemorizedReportKeepsAYesNoConditionAsTheReportManagerSavesIt()
        ' On and And are stored as -1 here. The Yes/No bounds map to True and False in the OR
        ' pair: From "Yes" gives True and To "No" gives False.
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport, QueryAppend, Q3On, Q3Field, Q3From, Q3To, Q4On, Q4And, Q4Field, Q4From, Q4To) VALUES (?, 'Billable for C1', 'Client\Client List.rpt', 0, -1, 'Activity Billable', 'Yes', 'No', -1, -1, 'Client ID', 'C1', 'C1')", Guid.NewGuid())
        frmMain.DefInstance.fp_AddMemorizedReports()
        Menu("mnuMemorizedReports", CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools(0).Key)
        Dim v As frmRptView = Application.OpenForms.OfType(Of frmRptView)().Single()
        Assert.Contains("Record selection: ({Activity.ActivityBillable} = True OR {Activity.ActivityBillable} = False) AND ({Client.ClientID} >= 'C1' AND {Client.ClientID} <= 'C1')", CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe())
    End Sub

    <Fact>
    Public Sub MemorizedReportWithACustomDateLeftEmptyShowsTheErrorInsteadOfAWiderReport()
        ' Q1 is a Custom invoice-date range with empty From and To. Converting "" to Date fails,
        ' the message is shown, and no viewer opens, so the Q3 client condition is never applied
        ' on its own.
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport, QueryAppend, Q1On, Q1Field, Q1From, Q1To, Q1DateRange, Q3On, Q3And, Q3Field, Q3From, Q3To) VALUES (?, 'C1 invoices', 'Client\Client List.rpt', 0, -1, 'Invoice Date', '', '', 'Custom', -1, -1, 'Client ID', 'C1', 'C1')", Guid.NewGuid())
        frmMain.DefInstance.fp_AddMemorizedReports()
        Dim shown As List(Of String) = Menu("mnuMemorizedReports", CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools(0).Key)
        Assert.Equal({"Conversion from string """" to type 'Date' is not valid."}, shown)
        Assert.Empty(Application.OpenForms.OfType(Of frmRptView)())
    End Sub

End Class
