Imports System.IO

' The jobs of the invoice wizard, the LEDES export, the memo auto-complete, card processing and the usage log.
Public Class LibraryTests
    Inherits Harness

    ''' <summary>
    ''' Takes the 1st of the current month, goes back one month, then adds two days, giving the 3rd
    ''' of the previous month at midnight. In January, AddMonths(-1) crosses into December of the
    ''' year before.
    ''' </summary>
    Private Shared ReadOnly LastMonth As String = New Date(Today.Year, Today.Month, 1).AddMonths(-1).AddDays(2).ToString("yyyy-MM-dd 00:00:00")

    ''' <summary>
    ''' Seeds the client, project and employee rows that the tests refer to by ID, using three
    ''' INSERTs in one Execute call.
    ''' </summary>
    Private Sub AddClientAndProject()
        Execute("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('ACME', 'Acme Corp', 'Active');" &
                "INSERT INTO Project (ProjectID, ClientID, ProjectName, ProjectStatus) VALUES ('ACME:1', 'ACME', 'Tower', 'Active');" &
                "INSERT INTO Employee (EmployeeID, EmpFName, EmpLName, EmpTitle) VALUES ('JDOE', 'Jane', 'Doe', 'Principal');")
    End Sub

    <Fact>
    Public Sub InvoiceWizard_InvoicesTheProjectsPostedBillableWork()
        AddClientAndProject()
        ' Entry 1 is posted and billable at 2 h × 100 = 200. Entry 2 uses GEN:SICK, which is set
        ' below as the sick activity. Entry 3 is unposted (TEPosted 0). The posted billable
        ' expense adds 25. The expected invoice total of 225 = 200 + 25 therefore counts only
        ' entry 1 and the expense; the -1 values are true flags.
        Execute("INSERT INTO TimeEntry (TEID, TEDate, EmployeeID, ProjectID, ActivityID, TEHours, TEBillRate, WUD, TEBill, TEBillStatus, TEPosted) VALUES " &
                "('{00000000-0000-4000-8000-000000000001}', '" & LastMonth & "', 'JDOE', 'ACME:1', 'DES:PLAN', 2, 100, 1, -1, 'N', -1)," &
                "('{00000000-0000-4000-8000-000000000002}', '" & LastMonth & "', 'JDOE', 'ACME:1', 'GEN:SICK', 8, 100, 1, -1, 'N', -1)," &
                "('{00000000-0000-4000-8000-000000000003}', '" & LastMonth & "', 'JDOE', 'ACME:1', 'DES:PLAN', 3, 100, 1, -1, 'N', 0);" &
                "INSERT INTO ExpenseLog (ELID, ELDate, EmployeeID, ProjectID, ExpID, ELChgAmt, ELBillable, ELBilled, ELPosted) VALUES " &
                "('{00000000-0000-4000-8000-000000000011}', '" & LastMonth & "', 'JDOE', 'ACME:1', 'GEN:MISC', 25, -1, 'N', -1);")
        ' These are Shared properties, so they must be set before start() and they keep their
        ' values for later tests in the same process.
        BillingAgentWiz90.clsBAWiz.ConnectionString = ConnectString
        BillingAgentWiz90.clsBAWiz.DefaultGENSICK = "GEN:SICK"
        BillingAgentWiz90.clsBAWiz.BQUserName = "JDOE"
        Dim processed As Boolean
        ' start() runs inside Drive so its modal form receives the Process click and its summary
        ' box is answered. The result reaches the outer variable through the lambda.
        Drive(Sub() processed = BillingAgentWiz90.clsBAWiz.start("", False, False, True, True, True, True, True, True), Sub(f) Click(f, "&Process"))
        Assert.True(processed)
        ' Exactly one message box was shown, and this was its text.
        Assert.Equal({"1 invoice(s) processed."}, Messages)
        ' Invoice number, client and the amount truncated to an integer are joined with '|' into
        ' one value. 225 is the 200 of time plus the 25 expense.
        Assert.Equal("1001|ACME|225", Scalar("SELECT TransactionInvNum || '|' || ClientID || '|' || CAST(TransactionInvBillAmt AS INTEGER) FROM TransactionTable WHERE ProjectID = 'ACME:1'"))
        ' Ordering by TEID lists entries 1, 2, 3, so only the posted billable entry becomes 'P';
        ' the sick and unposted entries stay 'N'.
        Assert.Equal("P,N,N", Scalar("SELECT group_concat(TEBillStatus) FROM (SELECT TEBillStatus FROM TimeEntry ORDER BY TEID)"))
        ' The subquery assumes the single transaction row created by this run.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ExpenseLog WHERE ELBilled = 'P' AND TransactionID = (SELECT TransactionID FROM TransactionTable)"))
        Assert.Equal("{1001}", Scalar("SELECT LastInvNum FROM Miscellaneous"))
    End Sub

    ''' <summary>
    ''' Seeds two non-draft invoices, ticks Export on the grid's first row, clicks Export, and
    ''' returns the text of the one LEDES_* file written into WorkDir.
    ''' </summary>
    Private Function Export(ByVal format As BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat) As String
        AddClientAndProject()
        ' The INV-7 total of 240 equals its one time entry of 2 h × 120. INV-8 has no time
        ' entries.
        Execute("INSERT INTO TransactionTable (TransactionID, TransactionInvNum, InvoiceDate, ClientID, ProjectID, TransactionInvBillAmt, isDraft) VALUES " &
                "('{00000000-0000-4000-8000-000000000021}', 'INV-7', '2008-03-01 00:00:00', 'ACME', 'ACME:1', 240, 0)," &
                "('{00000000-0000-4000-8000-000000000022}', 'INV-8', '2008-04-01 00:00:00', 'ACME', 'ACME:1', 99, 0);" &
                "INSERT INTO TimeEntry (TEID, TEDate, EmployeeID, ProjectID, ActivityID, TEDescription, TEHours, TEBillRate, WUD, TransactionID) VALUES " &
                "('{00000000-0000-4000-8000-000000000031}', '2008-02-10 00:00:00', 'JDOE', 'ACME:1', 'DES:PLAN', 'Plans', 2, 120, 1, '{00000000-0000-4000-8000-000000000021}');")
        Dim w As New BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz
        w.gs_ConnectString = ConnectString
        w.gs_DBDir = DataFile
        w.ExportTo = format
        ' Grid only looks at the form's direct children, so the grid must sit directly on the
        ' wizard form.
        Drive(AddressOf w.StartWizard, Sub(f)
                                           Grid(f).Rows(0).Cells("Export").Value = True
                                           Click(f, "&Export")
                                       End Sub)
        ' Assert.Single fails if the export wrote no file or more than one.
        Dim files() As String = Directory.GetFiles(WorkDir, "LEDES_*")
        Assert.Single(files)
        Return File.ReadAllText(files(0))
    End Function

    <Fact>
    Public Sub LedesExport_Writes1998BLinesOfTheChosenInvoices()
        ' RemoveEmptyEntries keeps a trailing line break from adding an empty element.
        Dim lines() As String = Export(BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat.FLEF).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Expects three lines: the format marker, the field names, and one line item.
        Assert.Equal(3, lines.Length)
        Assert.Equal("LEDES1998B[]", lines(0))
        Assert.StartsWith("INVOICE_DATE|INVOICE_NUMBER|", lines(1))
        ' The line item carries units 2.00, rate 120.00 and total 240.00 (2 × 120), with the
        ' employee, task and description from the seeded entry. The line ends with [].
        Assert.Equal("20080301|INV-7|ACME|ACME:1|240.00||||1|F|2.00|0.00|240.00|20080210|||DES:PLAN|JDOE|Plans||120.00|Doe, Jane|Principal|ACME:1[]", lines(2))
    End Sub

    <Fact>
    Public Sub LedesExport_WritesXml2000OfTheChosenInvoices()
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(Export(BQInvoicesToLedesExportWiz90.frmBilllQuickInvoicesToLedesExportMainWiz.ExportFormat.XML))
        Assert.Equal("INV-7", doc.SelectSingleNode("/ledesxmlebilling/firm/client[cl_id='ACME']/invoice/inv_id").InnerText)
        Assert.Equal("240.00", doc.SelectSingleNode("//invoice/matter/fee[tk_id='JDOE']/total_amount").InnerText)
        ' A single invoice node shows that the unticked INV-8 was left out.
        Assert.Equal(1, doc.SelectNodes("//invoice").Count)
    End Sub

    <Fact>
    Public Sub AutoComplete_OffersTheEntrySavedInTheListInAMemoBox()
        ' The screen is given the same auto-complete object the memo uses below, so an entry added
        ' on the screen is what the memo is offered.
        Dim ac As New BQAutoComplete90.clsAutoComplete(ConnectString, "JDOE")
        Dim screen As New BQAutoComplete90.frmAutoComplete(ConnectString, Nothing, "JDOE", Nothing)
        screen.obj_AutoCompFunction = ac
        screen.Show()
        Child(screen, "txtEntry").Text = "Planning meeting with client"
        Click(screen, "&Add")
        screen.Close()

        Dim memo As New Form
        ' The text ends with the typed prefix "Pl", and the caret is then placed after it.
        Dim txt As New RichTextBox With {.Text = "Reviewed. Pl"}
        memo.Controls.Add(txt)
        memo.Show()
        txt.SelectionStart = txt.TextLength
        ' Key events are passed to cf_traceKey directly, without any typing. The test expects
        ' Enter to replace the partial word, turning "Reviewed. Pl" into "Reviewed. Planning
        ' meeting with client".
        ac.cf_traceKey(txt, New KeyEventArgs(Keys.A))
        ac.cf_traceKey(txt, New KeyEventArgs(Keys.Enter))
        Assert.Equal("Reviewed. Planning meeting with client", txt.Text)
        memo.Close()
    End Sub

    <Fact>
    Public Sub CardPayment_IsDeclinedAndNoPaymentIsRecorded()
        AddClientAndProject()
        Dim cc As New BQCCProcess90.BQCCProcess90 With {.ConnectionString = ConnectString, .UserID = "JDOE", .MerchantAccountNo = "M1"}
        ' The first step fills the card fields and clicks Process. The decline box is then
        ' answered and kept in Messages, and the second step clicks Cancel on the form left on
        ' top.
        Drive(Sub() cc.ProcessCreditCard("ACME", "1001", "25.00", "Jane Doe", ""), Sub(f)
                                                                                      Child(f, "txtCardNumber").Text = "4111 1111 1111 1111"
                                                                                      Child(f, "txtExpires").Text = "12/30"
                                                                                      Click(f, "&Process")
                                                                                  End Sub, Sub(f) Click(f, "&Cancel"))
        Assert.Single(Messages)
        Assert.StartsWith("Declined", Messages(0))
        ' The decline must leave the Payment table empty.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM Payment"))
    End Sub

    <Fact>
    Public Sub UsageLog_ReachesTheServerFolder()
        ' The server folder sits under WorkDir, so Dispose deletes it with everything else.
        Dim server As String = Path.Combine(WorkDir, "server")
        ' The variable is process-wide and stays set after this test.
        Environment.SetEnvironmentVariable("VENDOR_SERVER_DIR", server)
        Dim u As New BQInstrument90.clsInstrument
        u.SetAppPath = WorkDir
        u.SetProductCode = "P90"
        u.SetCompanyName = "Hill & Co"
        u.SetAppName = "APP"
        u.StartUsageTrack("frmClient")
        u.EndUsageTrack("frmClient")
        ' The FTP host is set only after tracking and before the upload call.
        u.SetFTPHost = "ftp://ftp.vendor.example/usage/"
        u.FTPUsageLogToBQE()
        ' The test expects the host name and path segments of the FTP address to become subfolders
        ' of the server folder.
        Dim sent() As String = Directory.GetFiles(Path.Combine(server, "ftp.vendor.example", "usage"))
        Assert.Single(sent)
        ' The uploaded line ends with a tab, the app name, a tab, the form name and CRLF.
        Assert.EndsWith(vbTab & "APP" & vbTab & "frmClient" & vbCrLf, File.ReadAllText(sent(0)))
        ' After the upload, no UsageLog.txt is left in the app path.
        Assert.False(File.Exists(Path.Combine(WorkDir, "UsageLog.txt")))
    End Sub
End Class
