Imports System.Collections.Generic
Imports System.Data.OleDb

''' <summary>
''' The invoice wizard. The caller sets the shared settings (data file, user, folders, printer,
''' company, the activities of paid leave that are never billed) and calls start: the wizard lists
''' the projects with unbilled, posted, billable time and expenses in the period, and Process makes
''' one invoice a ticked project, as the billing review does: a TransactionTable row numbered after
''' Miscellaneous.LastInvNum, its time and expense entries marked processed ('P') with its ID.
''' </summary>
Public Class clsBAWiz
    Public Shared Provider As String = ""
    Public Shared ConnectionString As String = ""
    Public Shared HelpFile As String = ""
    Public Shared HelpIndex As Integer
    Public Shared BQUserName As String = ""
    Public Shared ReportsFolder As String = ""
    Public Shared InvoiceFolder As String = ""
    Public Shared DefaultManInv As String = ""
    Public Shared UsePrinter As Boolean
    Public Shared PrinterSettingIsValid As Boolean
    Public Shared PrinterName As String = ""
    Public Shared Copies As Integer = 1
    Public Shared DefaultGENCOMP As String = ""
    Public Shared DefaultGENHOL As String = ""
    Public Shared DefaultGENSICK As String = ""
    Public Shared DefaultGENVAC As String = ""
    Public Shared CoName As String = ""
    Public Shared CoAddress As String = ""
    Public Shared CoCity As String = ""
    Public Shared CoState As String = ""
    Public Shared CoZip As String = ""
    Public Shared CoPhone As String = ""
    Public Shared CoFax As String = ""

    ''' <summary>
    ''' Shows the wizard; True when it processed at least one invoice. projectID limits it to one
    ''' project (empty: all), hideAmounts hides the amounts from a user without that right, draft makes
    ''' draft invoices (numbered &lt;n&gt;, the last invoice number stays). The rights to write up/down,
    ''' change, print and process, bill final, and the budget display are the billing review's own.
    ''' </summary>
    Public Shared Function start(ByVal projectID As String, ByVal hideAmounts As Boolean, ByVal draft As Boolean, ByVal canWriteUpDown As Boolean, ByVal canChange As Boolean, ByVal canPrintProcess As Boolean, ByVal canBillFinal As Boolean, ByVal canDraft As Boolean, ByVal showConsultantBudgetRemainingOverall As Boolean) As Boolean
        Using f As New frmBAWiz(projectID, hideAmounts, draft)
            f.ShowDialog()
            Return f.InvoicesProcessed > 0
        End Using
    End Function

    ''' <summary>The number after the last one: its trailing digits counted up, their width kept (INV-009 → INV-010).</summary>
    Friend Shared Function NextNumber(ByVal last As String) As String
        last = If(last, "").Trim
        ' As the program keeps it, the number part of the last invoice number stands in braces
        ' ("INV-{009}" gives "INV-{010}"); the invoice itself is numbered without them.
        Dim li_Open As Integer = last.IndexOf("{"), li_Close As Integer = last.IndexOf("}")
        If li_Open >= 0 AndAlso li_Close > li_Open Then Return last.Substring(0, li_Open) & "{" & NextNumber(last.Substring(li_Open + 1, li_Close - li_Open - 1)) & "}" & last.Substring(li_Close + 1)
        Dim i As Integer = last.Length
        While i > 0 AndAlso Char.IsDigit(last(i - 1))
            i -= 1
        End While
        Dim digits As String = last.Substring(i)
        If digits = "" Then Return last & "1"
        Return last.Substring(0, i) & (CDec(digits) + 1).ToString.PadLeft(digits.Length, "0"c)
    End Function

    ''' <summary>The ticked projects' invoices, in one transaction; returns how many were made.</summary>
    Friend Shared Function Process(ByVal due As DataTable, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal invoiceDate As Date, ByVal draft As Boolean) As Integer
        Dim li_Count As Integer = 0
        Using cn As New OleDbConnection(ConnectionString)
            cn.Open()
            Dim tr As OleDbTransaction = cn.BeginTransaction()
            Try
                Dim ls_Last As String = If(New OleDbCommand("SELECT LastInvNum FROM Miscellaneous", cn, tr).ExecuteScalar(), "").ToString
                For Each r As DataRow In due.Rows
                    If Not CBool(r("Bill")) Then Continue For
                    Dim ls_Number As String = NextNumber(ls_Last)
                    If Not draft Then ls_Last = ls_Number
                    ls_Number = ls_Number.Replace("{", "").Replace("}", "")
                    If draft Then ls_Number = "<" & ls_Number & ">"
                    Dim lo_ID As Guid = Guid.NewGuid
                    Dim cmd As New OleDbCommand("INSERT INTO TransactionTable (TransactionID, TransactionDate, ProjectID, ClientID, InvoiceDate, TransactionInvNum, ServiceAmt, ExpAmt, TransactionInvBillAmt, " &
                                                "TransactionInvDateFrom, TransactionInvDateTo, isDraft, TransactionManInv, TransactionJointInv, calcHoursWorked, TermID, EmployeeID, TransactionInvSendBillFlag, " &
                                                "InvSendStatementFlag, CurrentMultiplier, ServiceTaxAmt, ExpTaxAmt, MainServiceTaxAmt, MainExpenseTaxAmt, InvRetainerAmtApplied, CRA, PRA, TransactionInvDiscount, ExtraAmount, MessageOnInvoice, LastUpdated) " &
                                                "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, 0, 0, ?, ?, ?, 'Y', 'Y', 1, 0, 0, 0, 0, 0, 0, 0, 0, 0, ?, ?)", cn, tr)
                    For Each v As Object In New Object() {lo_ID, Now, r("ProjectID"), r("ClientID"), invoiceDate.Date, ls_Number, r("Services"), r("Expenses"), CDec(r("Services")) + CDec(r("Expenses")),
                                                          dateFrom.Date, dateTo.Date, If(draft, -1, 0), r("Hours"), r("TermID"), BQUserName, r("MessageOnInvoice"), Now.ToUniversalTime}
                        cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, v)
                    Next
                    cmd.ExecuteNonQuery()
                    For Each lo_Entry As Guid In CType(r("TimeIDs"), List(Of Guid))
                        Mark(cn, tr, "UPDATE TimeEntry SET TEBillStatus = 'P', TransactionID = ? WHERE TEID = ?", lo_ID, lo_Entry)
                    Next
                    For Each lo_Entry As Guid In CType(r("ExpenseIDs"), List(Of Guid))
                        Mark(cn, tr, "UPDATE ExpenseLog SET ELBilled = 'P', TransactionID = ? WHERE ELID = ?", lo_ID, lo_Entry)
                    Next
                    li_Count += 1
                Next
                Dim upd As New OleDbCommand("UPDATE Miscellaneous SET LastInvNum = ?", cn, tr)
                upd.Parameters.AddWithValue("@LastInvNum", ls_Last)
                upd.ExecuteNonQuery()
                tr.Commit()
            Catch
                tr.Rollback()
                Throw
            End Try
        End Using
        Return li_Count
    End Function

    Private Shared Sub Mark(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal sql As String, ByVal invoiceID As Guid, ByVal entryID As Guid)
        Dim cmd As New OleDbCommand(sql, cn, tr)
        cmd.Parameters.AddWithValue("@TransactionID", invoiceID)
        cmd.Parameters.AddWithValue("@ID", entryID)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The projects due: active projects (or the one asked for) with unbilled ('N' or none), posted,
    ''' billable time (paid leave left out) or expenses dated in the period, with their totals.
    ''' </summary>
    Friend Shared Function ProjectsDue(ByVal projectID As String, ByVal dateFrom As Date, ByVal dateTo As Date) As DataTable
        Dim due As New DataTable
        For Each c As String In {"ProjectID", "ClientID"}
            due.Columns.Add(c, GetType(String))
        Next
        due.Columns.Add("Hours", GetType(Double))
        due.Columns.Add("Services", GetType(Decimal))
        due.Columns.Add("Expenses", GetType(Decimal))
        due.Columns.Add("Bill", GetType(Boolean))
        due.Columns.Add("TermID", GetType(Object))
        due.Columns.Add("MessageOnInvoice", GetType(Object))
        due.Columns.Add("TimeIDs", GetType(Object))
        due.Columns.Add("ExpenseIDs", GetType(Object))
        due.PrimaryKey = New DataColumn() {due.Columns("ProjectID")}
        Dim leave As New List(Of String)
        For Each s As String In {DefaultGENCOMP, DefaultGENHOL, DefaultGENSICK, DefaultGENVAC}
            If s <> "" Then leave.Add(s.ToUpper)
        Next

        Using cn As New OleDbConnection(ConnectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("SELECT ProjectID, ClientID, TermID, MessageOnInvoice FROM Project WHERE ProjectStatus = 'Active' AND (ProjectID = ? OR ? = '')", cn)
            cmd.Parameters.AddWithValue("@p1", projectID)
            cmd.Parameters.AddWithValue("@p2", projectID)
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    due.Rows.Add(rd("ProjectID"), rd("ClientID"), 0, 0D, 0D, True, rd("TermID"), rd("MessageOnInvoice"), New List(Of Guid), New List(Of Guid))
                End While
            End Using

            cmd = New OleDbCommand("SELECT TEID, ProjectID, ActivityID, TEHours, TEBillRate, WUD FROM TimeEntry WHERE TEDate >= ? AND TEDate < ? AND (TEBillStatus = 'N' OR TEBillStatus IS NULL OR TEBillStatus = '') AND TEPosted <> 0 AND TEBill <> 0", cn)
            cmd.Parameters.AddWithValue("@from", dateFrom.Date)
            cmd.Parameters.AddWithValue("@to", dateTo.Date.AddDays(1))
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim r As DataRow = due.Rows.Find(rd("ProjectID"))
                    If r Is Nothing OrElse leave.Contains(rd("ActivityID").ToString.ToUpper) Then Continue While
                    Dim hours As Double = If(rd("TEHours") Is DBNull.Value, 0, CDbl(rd("TEHours")))
                    Dim wud As Double = If(rd("WUD") Is DBNull.Value, 1, CDbl(rd("WUD")))
                    r("Hours") = CDbl(r("Hours")) + hours
                    r("Services") = CDec(r("Services")) + Math.Round(CDec(hours * wud) * If(rd("TEBillRate") Is DBNull.Value, 0D, CDec(rd("TEBillRate"))), 2)
                    CType(r("TimeIDs"), List(Of Guid)).Add(CType(rd("TEID"), Guid))
                End While
            End Using

            cmd = New OleDbCommand("SELECT ELID, ProjectID, ELChgAmt FROM ExpenseLog WHERE ELDate >= ? AND ELDate < ? AND (ELBilled = 'N' OR ELBilled IS NULL OR ELBilled = '') AND ELPosted <> 0 AND ELBillable <> 0", cn)
            cmd.Parameters.AddWithValue("@from", dateFrom.Date)
            cmd.Parameters.AddWithValue("@to", dateTo.Date.AddDays(1))
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim r As DataRow = due.Rows.Find(rd("ProjectID"))
                    If r Is Nothing Then Continue While
                    r("Expenses") = CDec(r("Expenses")) + If(rd("ELChgAmt") Is DBNull.Value, 0D, CDec(rd("ELChgAmt")))
                    CType(r("ExpenseIDs"), List(Of Guid)).Add(CType(rd("ELID"), Guid))
                End While
            End Using
        End Using
        For Each r As DataRow In due.Select()
            If CType(r("TimeIDs"), List(Of Guid)).Count = 0 AndAlso CType(r("ExpenseIDs"), List(Of Guid)).Count = 0 Then due.Rows.Remove(r)
        Next
        Return due
    End Function
End Class
