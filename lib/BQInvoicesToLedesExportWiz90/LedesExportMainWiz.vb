Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Xml

''' <summary>
''' The LEDES export wizard: lists the data file's processed invoices, the user ticks the ones to
''' send, gives the law firm's ID and the file, and Export writes them as LEDES 1998B (ExportTo FLEF:
''' pipe-delimited lines ending in []) or as LEDES XML 2000 (ExportTo XML). Each invoice's time
''' entries are its fee lines, its expense entries its expense lines.
''' </summary>
Public Class frmBilllQuickInvoicesToLedesExportMainWiz
    Inherits Form

    ''' <summary>
    ''' Chooses which writer cmdExport_Click calls, the window title set in StartWizard, and the
    ''' default file extension and browse filter.
    ''' </summary>
    Public Enum ExportFormat
        FLEF
        XML
    End Enum

    ''' <summary>
    ''' The caller sets these fields before StartWizard: both database queries open
    ''' gs_ConnectString, and gs_DBDir seeds the default export folder.
    ''' </summary>
    Public gs_ConnectString As String = ""
    Public gs_DBDir As String = ""
    Public gs_DataProvider As String = ""
    Public ExportTo As ExportFormat = ExportFormat.FLEF

    Friend WithEvents gridInvoices As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
    Friend txtLawFirmID As New TextBox With {.Width = 200}
    Friend txtFile As New TextBox With {.Width = 360}
    Friend WithEvents cmdBrowse As New Button With {.Text = "..."}
    Friend WithEvents cmdExport As New Button With {.Text = "&Export"}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel"}
    ''' <summary>
    ''' Holds one row per invoice from StartWizard's query plus the Export tick column. The grid
    ''' binds to it, and cmdExport_Click reads the ticks back from it.
    ''' </summary>
    Private ReadOnly mo_Invoices As New DataTable

    ''' <summary>
    ''' The column names of the 1998B header line. The order must match the 24 values WriteFlef puts
    ''' in each line, because a reader matches values to names by position.
    ''' </summary>
    Private Const LedesFields As String = "INVOICE_DATE|INVOICE_NUMBER|CLIENT_ID|LAW_FIRM_MATTER_ID|INVOICE_TOTAL|BILLING_START_DATE|BILLING_END_DATE|INVOICE_DESCRIPTION|LINE_ITEM_NUMBER|EXP/FEE/INV_ADJ_TYPE|LINE_ITEM_NUMBER_OF_UNITS|LINE_ITEM_ADJUSTMENT_AMOUNT|LINE_ITEM_TOTAL|LINE_ITEM_DATE|LINE_ITEM_TASK_CODE|LINE_ITEM_EXPENSE_CODE|LINE_ITEM_ACTIVITY_CODE|TIMEKEEPER_ID|LINE_ITEM_DESCRIPTION|LAW_FIRM_ID|LINE_ITEM_UNIT_COST|TIMEKEEPER_NAME|TIMEKEEPER_CLASSIFICATION|CLIENT_MATTER_ID"

    ''' <summary>One line of an invoice: F (fee) or E (expense).</summary>
    Private Class LineItem
        ''' <summary>
        ''' "F" or "E". It decides whether Code goes to the expense-code or the activity-code field,
        ''' and whether the XML element is fee or expense.
        ''' </summary>
        Public Kind As String
        Public Units As Double
        Public UnitCost As Decimal
        Public Total As Decimal
        ''' <summary>
        ''' Kept as Object so that a DBNull date can reach LedesDate, which turns it into an empty
        ''' field.
        ''' </summary>
        Public ChargeDate As Object
        ''' <summary>
        ''' The time entry's ActivityID for a fee line, or the ExpenseLog's ExpID for an expense
        ''' line.
        ''' </summary>
        Public Code As String
        Public TimekeeperID As String
        Public TimekeeperName As String
        Public TimekeeperTitle As String
        Public Description As String
    End Class

    Public Sub New()
        ' The grid is added first, so it is docked last and fills whatever space the bottom button
        ' bar, the options panel and the top label leave.
        Dim options As New TableLayoutPanel With {.Dock = DockStyle.Bottom, .ColumnCount = 3, .Height = 96, .Padding = New Padding(6)}
        options.Controls.Add(New Label With {.Text = "Law firm ID", .AutoSize = True})
        options.Controls.Add(txtLawFirmID)
        ' An empty filler in the third column, so the second row of the three-column table starts
        ' with its own label.
        options.Controls.Add(New Label)
        options.Controls.Add(New Label With {.Text = "Export to file", .AutoSize = True})
        options.Controls.Add(txtFile)
        options.Controls.Add(cmdBrowse)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 38}
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdExport})
        Controls.Add(gridInvoices)
        Controls.Add(New Label With {.Text = "Tick the invoices to export:", .Dock = DockStyle.Top, .Height = 22})
        Controls.Add(options)
        Controls.Add(buttons)
        ClientSize = New Size(640, 440)
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>Fills the list of invoices and shows the wizard.</summary>
    Public Sub StartWizard()
        Text = If(ExportTo = ExportFormat.XML, "Export Invoices to LEDES XML 2000", "Export Invoices to LEDES 1998B")
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            ' Only finished invoices are listed: an invoice number must be present, and a NULL
            ' isDraft counts as not a draft. The date-then-number order is also the grid order and
            ' the export order.
            Dim da As New OleDbDataAdapter("SELECT TransactionTable.TransactionInvNum AS InvoiceNumber, TransactionTable.InvoiceDate, TransactionTable.ClientID, TransactionTable.ProjectID, TransactionTable.TransactionInvBillAmt AS Amount, TransactionTable.TransactionID " &
                                           "FROM TransactionTable WHERE TransactionTable.TransactionInvNum IS NOT NULL AND TransactionTable.TransactionInvNum <> '' AND (TransactionTable.isDraft = 0 OR TransactionTable.isDraft IS NULL) ORDER BY TransactionTable.InvoiceDate, TransactionTable.TransactionInvNum", cn)
            da.Fill(mo_Invoices)
            ' The company's CoTaxID is offered as the law firm ID. The user can change it before
            ' exporting.
            Dim co As Object = New OleDbCommand("SELECT CoTaxID FROM Company", cn).ExecuteScalar()
            If co IsNot Nothing AndAlso co IsNot DBNull.Value Then txtLawFirmID.Text = co.ToString
        End Using
        ' The tick column is added after Fill and moved to position 0, so it shows as the grid's
        ' first column.
        mo_Invoices.Columns.Add("Export", GetType(Boolean)).SetOrdinal(0)
        ' The new column is DBNull in rows that already exist. Setting False here lets CBool in
        ' cmdExport_Click read every row.
        For Each r As DataRow In mo_Invoices.Rows
            r("Export") = False
        Next
        gridInvoices.DataSource = mo_Invoices
        ' The default name is LEDES_ followed by today as yyyyMMdd, with .xml or .txt to match
        ' ExportTo.
        txtFile.Text = Path.Combine(DataFolder(), "LEDES_" & Format(Now, "yyyyMMdd") & If(ExportTo = ExportFormat.XML, ".xml", ".txt"))
        ShowDialog()
    End Sub

    ''' <summary>
    ''' gs_DBDir may be a folder or a data file path. If it is not an existing folder, its directory
    ''' part is used, for example C:\Data\co.mdb gives C:\Data. If that is empty, as for a bare file
    ''' name, the user's Personal folder is used.
    ''' </summary>
    Private Function DataFolder() As String
        Dim ls_Dir As String = gs_DBDir.Trim
        If ls_Dir <> "" AndAlso Not Directory.Exists(ls_Dir) Then ls_Dir = Path.GetDirectoryName(ls_Dir.Replace("\", Path.DirectorySeparatorChar))
        If ls_Dir = "" Then ls_Dir = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Return ls_Dir
    End Function

    Private Sub gridInvoices_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles gridInvoices.DataBindingComplete
        ' Only the tick column can be edited. TransactionID is hidden but stays in the row,
        ' because Lines and InvoiceRange look up each invoice by it.
        For Each c As DataGridViewColumn In gridInvoices.Columns
            c.ReadOnly = c.Name <> "Export"
            c.Visible = c.Name <> "TransactionID"
        Next
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Using dlg As New SaveFileDialog With {.FileName = txtFile.Text, .Filter = If(ExportTo = ExportFormat.XML, "XML files (*.xml)|*.xml", "Text files (*.txt)|*.txt") & "|All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExport.Click
        ' Commits a tick still being edited in the current cell, so the last click is counted when
        ' the rows are read.
        gridInvoices.EndEdit()
        Dim lo_Chosen As New List(Of DataRow)
        For Each r As DataRow In mo_Invoices.Rows
            If CBool(r("Export")) Then lo_Chosen.Add(r)
        Next
        If lo_Chosen.Count = 0 Then
            MessageBox.Show("Please tick the invoices to export.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtFile.Text.Trim = "" Then
            MessageBox.Show("Please enter the file to export to.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' One open connection serves every per-invoice query that WriteXml and WriteFlef make
        ' through Lines and InvoiceRange.
        Using cn As New OleDbConnection(gs_ConnectString)
            cn.Open()
            If ExportTo = ExportFormat.XML Then
                WriteXml(cn, lo_Chosen, txtFile.Text.Trim)
            Else
                WriteFlef(cn, lo_Chosen, txtFile.Text.Trim)
            End If
        End Using
        MessageBox.Show(lo_Chosen.Count & " invoice(s) exported to " & txtFile.Text.Trim, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub

    ''' <summary>The invoice's fee lines (its time entries) and expense lines (its expense entries).</summary>
    Private Shared Function Lines(ByVal cn As OleDbConnection, ByVal invoice As DataRow) As List(Of LineItem)
        Dim l As New List(Of LineItem)
        Dim cmd As New OleDbCommand("SELECT TimeEntry.TEHours, TimeEntry.TEBillRate, TimeEntry.WUD, TimeEntry.TEDate, TimeEntry.ActivityID, TimeEntry.EmployeeID, Employee.EmpFName, Employee.EmpLName, Employee.EmpTitle, TimeEntry.TEDescription " &
                                    "FROM TimeEntry LEFT JOIN Employee ON TimeEntry.EmployeeID = Employee.EmployeeID WHERE TimeEntry.TransactionID = ? ORDER BY TimeEntry.TEDate", cn)
        cmd.Parameters.AddWithValue("@TransactionID", invoice("TransactionID"))
        Using rd As OleDbDataReader = cmd.ExecuteReader()
            While rd.Read()
                ' The timekeeper name is "Last, First", trimmed of commas and spaces. An EmpLName
                ' of Smith with an empty EmpFName gives "Smith", and no employee at all (the LEFT
                ' JOIN keeps such entries) gives "".
                Dim it As New LineItem With {.Kind = "F", .Units = Num(rd("TEHours")), .UnitCost = CDec(Num(rd("TEBillRate"))), .ChargeDate = rd("TEDate"), .Code = rd("ActivityID").ToString,
                                             .TimekeeperID = rd("EmployeeID").ToString, .TimekeeperName = (rd("EmpLName").ToString & ", " & rd("EmpFName").ToString).Trim(","c, " "c),
                                             .TimekeeperTitle = rd("EmpTitle").ToString, .Description = rd("TEDescription").ToString}
                ' The fee total is hours × rate × WUD, with a NULL WUD taken as 1, then rounded to
                ' cents. For example, 1.5 × 200 × 0.9 = 270.00. Decimal Math.Round rounds
                ' midpoints to even, so 0.25 × 150.5 = 37.625 becomes 37.62.
                it.Total = Math.Round(CDec(it.Units) * it.UnitCost * CDec(If(rd("WUD") Is DBNull.Value, 1, Num(rd("WUD")))), 2)
                l.Add(it)
            End While
        End Using
        cmd = New OleDbCommand("SELECT ELUnits, ELCost, ELChgAmt, ELDate, ExpID, EmployeeID, ELDescription FROM ExpenseLog WHERE TransactionID = ? ORDER BY ELDate", cn)
        cmd.Parameters.AddWithValue("@TransactionID", invoice("TransactionID"))
        Using rd As OleDbDataReader = cmd.ExecuteReader()
            While rd.Read()
                ' An expense line keeps the stored ELChgAmt as its total. It is not recomputed
                ' from units × cost.
                l.Add(New LineItem With {.Kind = "E", .Units = Num(rd("ELUnits")), .UnitCost = CDec(Num(rd("ELCost"))), .Total = CDec(Num(rd("ELChgAmt"))), .ChargeDate = rd("ELDate"),
                                         .Code = rd("ExpID").ToString, .TimekeeperID = rd("EmployeeID").ToString, .TimekeeperName = "", .TimekeeperTitle = "", .Description = rd("ELDescription").ToString})
            End While
        End Using
        ' An invoice with no entries (a manual invoice) is sent as one fee line of its total.
        If l.Count = 0 Then l.Add(New LineItem With {.Kind = "F", .Units = 1, .UnitCost = CDec(Num(invoice("Amount"))), .Total = CDec(Num(invoice("Amount"))), .ChargeDate = invoice("InvoiceDate"), .Code = "", .TimekeeperID = "", .TimekeeperName = "", .TimekeeperTitle = "", .Description = "Services"})
        Return l
    End Function

    ''' <summary>
    ''' NULL or DBNull reads as 0, so a missing hours, rate or amount gives a zero rather than an
    ''' exception.
    ''' </summary>
    Private Shared Function Num(ByVal value As Object) As Double
        If value Is DBNull.Value OrElse value Is Nothing Then Return 0
        Return CDbl(value)
    End Function

    ''' <summary>
    ''' Dates are written as yyyyMMdd. A missing date gives an empty field or element.
    ''' </summary>
    Private Shared Function LedesDate(ByVal value As Object) As String
        If value Is DBNull.Value OrElse value Is Nothing Then Return ""
        Return CDate(value).ToString("yyyyMMdd")
    End Function

    Private Shared Function Amount(ByVal value As Decimal) As String
        ' Invariant culture keeps "." as the decimal mark on every locale, with no grouping. For
        ' example, 1234.5 becomes "1234.50".
        Return value.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>LEDES 1998B: the marks [] and | may not appear inside a value.</summary>
    Private Shared Function Clean(ByVal value As Object) As String
        ' DBNull is not Nothing, and its ToString is "". Pipes, the [] line mark and line breaks
        ' become spaces, so a value cannot split a field or a line. For example, "A|B" becomes "A
        ' B".
        Return If(value, "").ToString.Replace("|", " ").Replace("[]", " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    ''' <summary>
    ''' Returns the invoice's billing-from date, billing-to date and memo as raw values, which may
    ''' be DBNull. Both writers read them by position 0, 1 and 2.
    ''' </summary>
    Private Function InvoiceRange(ByVal cn As OleDbConnection, ByVal invoice As DataRow) As Object()
        Dim cmd As New OleDbCommand("SELECT TransactionInvDateFrom, TransactionInvDateTo, TransactionMemo FROM TransactionTable WHERE TransactionID = ?", cn)
        cmd.Parameters.AddWithValue("@TransactionID", invoice("TransactionID"))
        Using rd As OleDbDataReader = cmd.ExecuteReader()
            rd.Read()
            Return New Object() {rd(0), rd(1), rd(2)}
        End Using
    End Function

    Private Sub WriteFlef(ByVal cn As OleDbConnection, ByVal invoices As List(Of DataRow), ByVal fileName As String)
        Dim sb As New StringBuilder
        ' The format line, then the field-name line. Every data line that follows repeats the
        ' invoice-level fields.
        sb.Append("LEDES1998B[]").Append(vbCrLf)
        sb.Append(LedesFields).Append("[]").Append(vbCrLf)
        For Each inv As DataRow In invoices
            Dim range() As Object = InvoiceRange(cn, inv)
            ' Line numbering restarts at 1 for each invoice.
            Dim n As Integer = 0
            For Each it As LineItem In Lines(cn, inv)
                n += 1
                ' The adjustment is always 0.00 and the task code is empty. ProjectID fills both
                ' the law-firm and the client matter ID.
                Dim f() As String = {LedesDate(inv("InvoiceDate")), Clean(inv("InvoiceNumber")), Clean(inv("ClientID")), Clean(inv("ProjectID")), Amount(CDec(Num(inv("Amount")))),
                                     LedesDate(range(0)), LedesDate(range(1)), Clean(range(2)), n.ToString, it.Kind, it.Units.ToString("0.00", Globalization.CultureInfo.InvariantCulture), "0.00",
                                     Amount(it.Total), LedesDate(it.ChargeDate), "", If(it.Kind = "E", Clean(it.Code), ""), If(it.Kind = "F", Clean(it.Code), ""), Clean(it.TimekeeperID),
                                     Clean(it.Description), Clean(txtLawFirmID.Text.Trim), Amount(it.UnitCost), Clean(it.TimekeeperName), Clean(it.TimekeeperTitle), Clean(inv("ProjectID"))}
                sb.Append(String.Join("|", f)).Append("[]").Append(vbCrLf)
            Next
        Next
        ' The whole file is built in memory and written in one call. This encoding writes any
        ' character outside ASCII as "?".
        File.WriteAllText(fileName, sb.ToString, Encoding.ASCII)
    End Sub

    Private Sub WriteXml(ByVal cn As OleDbConnection, ByVal invoices As List(Of DataRow), ByVal fileName As String)
        ' UTF-8 without a byte-order mark. XmlWriter escapes markup characters itself, so values
        ' skip Clean here.
        Dim lo_Settings As New XmlWriterSettings With {.Indent = True, .Encoding = New UTF8Encoding(False)}
        Using w As XmlWriter = XmlWriter.Create(fileName, lo_Settings)
            w.WriteStartDocument()
            w.WriteStartElement("ledesxmlebilling")
            w.WriteAttributeString("version", "2000")
            w.WriteStartElement("firm")
            w.WriteElementString("lf_tax_id", txtLawFirmID.Text.Trim)
            ' ExecuteScalar gives Nothing when Company has no row, which the If turns into "". A
            ' DBNull name prints as "".
            w.WriteElementString("lf_name", If(New OleDbCommand("SELECT CoName FROM Company", cn).ExecuteScalar(), "").ToString)
            ' Distinct client IDs in first-seen order. Each gets one client element holding its
            ' chosen invoices in table order.
            Dim clients As New List(Of String)
            For Each inv As DataRow In invoices
                If Not clients.Contains(inv("ClientID").ToString) Then clients.Add(inv("ClientID").ToString)
            Next
            For Each cl As String In clients
                w.WriteStartElement("client")
                w.WriteElementString("cl_id", cl)
                For Each inv As DataRow In invoices
                    ' Each client pass rescans every chosen invoice and keeps only that client's.
                    If inv("ClientID").ToString <> cl Then Continue For
                    Dim range() As Object = InvoiceRange(cn, inv)
                    w.WriteStartElement("invoice")
                    w.WriteElementString("inv_id", inv("InvoiceNumber").ToString)
                    w.WriteElementString("inv_date", LedesDate(inv("InvoiceDate")))
                    w.WriteElementString("inv_start_date", LedesDate(range(0)))
                    w.WriteElementString("inv_end_date", LedesDate(range(1)))
                    w.WriteElementString("inv_desc", range(2).ToString)
                    w.WriteStartElement("matter")
                    w.WriteElementString("lf_matter_id", inv("ProjectID").ToString)
                    w.WriteElementString("cl_matter_id", inv("ProjectID").ToString)
                    Dim n As Integer = 0
                    For Each it As LineItem In Lines(cn, inv)
                        n += 1
                        ' Fees and expenses share one counter. For example, three fees followed by
                        ' an expense give the expense exp_item_id 4.
                        w.WriteStartElement(If(it.Kind = "E", "expense", "fee"))
                        w.WriteElementString(If(it.Kind = "E", "exp_item_id", "fee_item_id"), n.ToString)
                        If it.Kind = "F" Then
                            w.WriteElementString("tk_id", it.TimekeeperID)
                            w.WriteElementString("tk_name", it.TimekeeperName)
                            w.WriteElementString("tk_level", it.TimekeeperTitle)
                            w.WriteElementString("acca_activity", it.Code)
                        Else
                            w.WriteElementString("acca_expense", it.Code)
                        End If
                        w.WriteElementString("charge_date", LedesDate(it.ChargeDate))
                        w.WriteElementString("charge_desc", it.Description)
                        w.WriteElementString("units", it.Units.ToString("0.00", Globalization.CultureInfo.InvariantCulture))
                        w.WriteElementString("rate", Amount(it.UnitCost))
                        w.WriteElementString("total_amount", Amount(it.Total))
                        w.WriteEndElement()
                    Next
                    ' Closes matter. The net total is written after it, inside the invoice
                    ' element.
                    w.WriteEndElement()
                    w.WriteElementString("inv_total_net_due", Amount(CDec(Num(inv("Amount")))))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            Next
            ' Closes firm, then the ledesxmlebilling root.
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
    End Sub
End Class
