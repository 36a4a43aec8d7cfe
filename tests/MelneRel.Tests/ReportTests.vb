Imports System.IO
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MelneRel

''' <summary>
''' The report jobs as the menus and screens start them, to the report stand-in (a printed report is a text file in the
''' temporary folder, a preview the viewer window), spell check and the first-notice letter.
''' </summary>
Public Class ReportTests
    Inherits DataFileTest

    Public Sub New()
        MyBase.New()
        AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
        gp_GetReportDir()
        gs_Client_CusLabels(0) = "Client"
        ' The report windows are children of the main window, as when the program runs.
        AnsweringPrint(Sub() frmMain.DefInstance.Show())
        frmMain.DefInstance.fb_IgnoreToolClick = False
    End Sub

    ''' <summary>Runs pAction; each message box it opens is kept and answered OK, and so is a print dialog.</summary>
    Private Sub AnsweringPrint(ByVal pAction As Action)
        ' Ticking hands each form to this callback. A form with a private msgbox_text field is
        ' treated as a message box and its text kept. Other forms are left alone unless they are a
        ' modal window titled "Print". The OK button is matched with "&" removed, so "&OK" counts,
        ' and a form without one is closed.
        Ticking(Sub(f)
                    Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    If fi IsNot Nothing Then _shown.Add(CStr(fi.GetValue(f)))
                    If fi Is Nothing AndAlso Not (f.Modal AndAlso f.Text = "Print") Then Return
                    Dim b As Button = Buttons(f).FirstOrDefault(Function(x) x.Text.Replace("&", "") = "OK")
                    If b Is Nothing Then f.Close() Else b.PerformClick()
                End Sub, pAction)
    End Sub

    ''' <summary>
    ''' Unlike the message-returning Run in the other report tests, this passes pArgs straight to
    ''' the method and returns nothing. Messages collect in _shown.
    ''' </summary>
    Private Sub Run(ByVal pForm As Object, ByVal pMethod As String, ParamArray pArgs() As Object)
        AnsweringPrint(Sub() pForm.GetType().GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pForm, pArgs))
    End Sub

    ''' <summary>What the report viewer windows show: the report's title, then the settings the stand-in lists.</summary>
    Private Shared Function Viewed() As String
        ' Each open viewer contributes its title line and then its Describe text, joined by line
        ' feeds in OpenForms order. No viewer gives an empty string.
        Return String.Join(vbLf, Application.OpenForms.OfType(Of frmRptView)().Select(Function(v) v.Text & vbLf & CType(v.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Describe()))
    End Function

    <Fact>
    Public Sub ReportFilterPrintsTheClientListForTheChosenClient()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Menu("mnuClient", "mnuClient1")
        Dim rf As frmRptFilter = frmRptFilter.DefInstance
        rf.Opt1From.Checked = True
        rf.cmb1a.Value = "C1"
        rf.cmb1b.Value = "C1"
        Dim printed As String = Path.Combine(Path.GetTempPath(), "Client List.print.txt")
        ' Deleting the old file first makes ReadAllText fail if printing wrote nothing. The file
        ' is named after the report with ".print.txt" appended.
        File.Delete(printed)
        Run(rf, "btnPrint_Click")
        Dim text As String = File.ReadAllText(printed)
        Assert.Contains("Client\Client List.rpt", text)
        ' The filter's From/To range yields the "IN 'C1' TO 'C1'" form, not the ">= AND <=" form
        ' that memorized reports produce.
        Assert.Contains("Record selection: ({Client.ClientID} IN 'C1' TO 'C1')", text)
    End Sub

    <Fact>
    Public Sub ReportManagerPreviewsTheReportFound()
        Menu("mnuReports", "mnuReportsStandard")
        Dim f As frmReports = Application.OpenForms.OfType(Of frmReports)().Single()
        CType(f.TB.Tools("kSearch"), TextBoxTool).Text = "Aging Report"
        Run(f, "f_subFindRow")
        Run(f, "cmdPreview_Click")
        Assert.StartsWith("Aging Report.rpt" & vbLf & "Report: " & gs_ReportDir & "Aging\Aging Report.rpt", Viewed())
    End Sub

    <Fact>
    Public Sub MemorizedReportPreviewsWithItsCriteria()
        Exec("INSERT INTO Query (QueryID, QueryName, QueryReport, QueryAppend, Q3On, Q3And, Q3Field, Q3From, Q3To) VALUES (?, 'Acme only', 'Client\Client List.rpt', 0, -1, -1, 'Client ID', 'C1', 'C1')", Guid.NewGuid())
        frmMain.DefInstance.fp_AddMemorizedReports()
        Menu("mnuMemorizedReports", CType(frmMain.DefInstance.MainMenu.Tools("mnuMemorizedReports"), PopupMenuTool).Tools(0).Key)
        Assert.Contains("Record selection: ({Client.ClientID} >= 'C1' AND {Client.ClientID} <= 'C1')", Viewed())
    End Sub

    <Fact>
    Public Sub ClientScreenPrintsTheChosenReport()
        Menu("mnuView", "mnuViewClient")
        ' Every 100 ms the timer picks row 1, the second row, in each open report chooser and
        ' previews it. ToList copies OpenForms first, because previewing can open or close forms
        ' during the loop. Using disposes the timer once the print call returns.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each s As frmSelectReport In Application.OpenForms.OfType(Of frmSelectReport)().ToList()
                                       s.gridReportList.ActiveRow = s.gridReportList.Rows(1)
                                       GetType(frmSelectReport).GetMethod("cmdPreview_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(s, Nothing)
                                   Next
                               End Sub
            t.Start()
            Run(frmClient.DefInstance, "cmdPrint_Click")
        End Using
        Assert.StartsWith("Client List.rpt" & vbLf & "Report: " & gs_ReportDir & "Client\Client List.rpt", Viewed())
    End Sub

    <Fact>
    Public Sub EmployeeControlPrintsTheChosenEmployeeOnly()
        Exec("INSERT INTO Employee (EmployeeID, EmpLName, Status, IsSub) VALUES ('E1', 'Smith', 'Active', 0)")
        Exec("INSERT INTO Project (ProjectID, ProjectName, ProjectStatus) VALUES ('P1:', 'Bridge', 'Active')")
        Menu("mnuSettings", "mnuEmpControl")
        Dim f As frmprojectCtrl = Application.OpenForms.OfType(Of frmprojectCtrl)().Single()
        ' E1 is the only employee inserted, and the screen opens with it already chosen.
        Assert.Equal("E1", CStr(f.cmbEmployeeID.Value))
        AnsweringPrint(Sub() ToolClick(f.TB, "kPrint"))
        Assert.Contains("Record selection: ({Employee.EmployeeID} >= 'E1' AND {Employee.EmployeeID} <= 'E1')", Viewed())
    End Sub

    <Fact>
    Public Sub DrillDownOnAnInvoiceNumberPreviewsTheInvoice()
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, ProjectID, TransactionInvNum, TransactionInvBillAmt, InvoiceDate) VALUES (?, 'C1', 'P1:', '1001', 500, ?)", Guid.NewGuid(), Today)
        frmSettings.gp_GetDefInvNames()
        ' The viewer is created directly and never shown. The handler is invoked with a Nothing
        ' sender and hand-built event arguments.
        Dim v As New frmRptView With {.Text = "invoice register.rpt"}
        ' The viewer stand-in draws no groups: the double click on the invoice number group is given as the viewer gives it.
        Dim e As New CrystalDecisions.Windows.Forms.PageMouseEventArgs()
        ' GroupNamePath carries table.field[value], and DataContext the bare invoice number.
        e.ObjectInfo.GroupNamePath = "TransactionTable.TransactionInvNum[1001]"
        e.ObjectInfo.DataContext = "1001"
        Run(v, "CrystalReportViewer1_DoubleClickPage", Nothing, e)
        Assert.StartsWith("Hourly Invoice(acc sum).rpc" & vbLf, Viewed())
        Assert.Contains("Record selection: {TransactionTable.TransactionInvNum}= '1001' and IsNull({TransactionTable.PayID})", Viewed())
    End Sub

    <Fact>
    Public Sub SpellCheckCountsTheMisspeltWordOfTheMemo()
        Menu("mnuView", "mnuViewClient")
        Dim f As frmClient = frmClient.DefInstance
        f.txtCliMemo.Text = "Send the invoise tomorrow"
        Run(f, "TBSpell_ToolClick", f.TBSpell, New ToolClickEventArgs(f.TBSpell.Tools("kSpell"), Nothing))
        ' The memo has one misspelt word, "invoise", so the count is 1.
        Assert.Contains("Done spell checking. 1 typing errors.", _shown)
    End Sub

    <Fact>
    Public Sub FirstNoticeLetterIsWrittenForEachClientWithABalance()
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C1', 'Acme', 'Active')")
        Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES ('C2', 'Beta', 'Active')")
        ' C1 owes 500 billed minus 100 applied, which is 400, on an invoice dated 30 days back. C2
        ' has no transaction, so it gets no letter.
        Exec("INSERT INTO TransactionTable (TransactionID, ClientID, TransactionInvNum, TransactionInvBillAmt, TransactionPayAmtApplied, InvoiceDate) VALUES (?, 'C1', '1001', 500, 100, ?)", Guid.NewGuid(), Today.AddDays(-30))
        Menu("mnuCompany", "company11")
        Dim merged As String = Path.Combine(Path.GetTempPath(), "FirstNotice (merged).doc")
        File.Delete(merged)
        Run(frmRptFilter.DefInstance, "btnPreview_Click")
        Dim text As String = File.ReadAllText(merged)
        Assert.Contains("Account C1: first notice", text)
        Assert.DoesNotContain("C2", text)
        ' Jet's Now() - date: the days since the first invoice.
        Assert.Contains("a balance of 400 is due", text)
        ' The invoice date is midnight 30 days ago, so any time later in the day gives, for
        ' example, 30.58 days. The pattern accepts a dot or a comma as the decimal mark.
        Assert.Matches("\(30[.,]\d+ days\)", text)
    End Sub

    <Fact>
    Public Sub FirstNoticeLetterKeepsToTheChosenClient()
        ' Both clients have the same company name and a 400 balance, so only the TOM..TOM range
        ' keeps C2's letter out. The test therefore checks for the ID rather than the name.
        For Each ls_ID As String In {"TOM", "C2"}
            Exec("INSERT INTO Client (ClientID, ClientCompany, Status) VALUES (?, 'Acme', 'Active')", ls_ID)
            Exec("INSERT INTO TransactionTable (TransactionID, ClientID, TransactionInvNum, TransactionInvBillAmt, TransactionPayAmtApplied, InvoiceDate) VALUES (?, ?, '1001', 500, 100, ?)", Guid.NewGuid(), ls_ID, Today)
        Next
        Menu("mnuCompany", "company11")
        Dim rf As frmRptFilter = frmRptFilter.DefInstance
        rf.Opt1From.Checked = True
        rf.cmb1a.Value = "TOM"
        rf.cmb1b.Value = "TOM"
        Dim merged As String = Path.Combine(Path.GetTempPath(), "FirstNotice (merged).doc")
        File.Delete(merged)
        Run(rf, "btnPreview_Click")
        Dim text As String = File.ReadAllText(merged)
        Assert.Contains("Account TOM: first notice", text)
        Assert.DoesNotContain("C2", text)
    End Sub

End Class
