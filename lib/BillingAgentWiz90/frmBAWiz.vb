''' <summary>The invoice wizard's page: the period and invoice date, the projects due, Process.</summary>
Friend Class frmBAWiz
    Inherits Form

    ''' <summary>
    ''' Lets the user pick a period and an invoice date, lists the projects due in that period
    ''' through clsBAWiz.ProjectsDue, and hands the ticked rows to clsBAWiz.Process. The form runs
    ''' Find as it loads, so the grid is filled before the user acts. Each Find replaces mo_Due with
    ''' a fresh table whose rows are all ticked again. Process leaves its count in
    ''' InvoicesProcessed, which start reads once the dialog closes; Cancel leaves it at 0.
    ''' </summary>
    Private ReadOnly ms_ProjectID As String
    Private ReadOnly mb_HideAmounts As Boolean
    Private ReadOnly mb_Draft As Boolean
    Private mo_Due As DataTable
    Friend InvoicesProcessed As Integer
    Friend dateFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Friend dateTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Friend dateInvoice As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Friend WithEvents gridDue As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
    Friend WithEvents cmdFind As New Button With {.Text = "&Find"}
    Friend WithEvents cmdProcess As New Button With {.Text = "&Process"}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel"}

    Friend Sub New(ByVal projectID As String, ByVal hideAmounts As Boolean, ByVal draft As Boolean)
        ms_ProjectID = projectID
        mb_HideAmounts = hideAmounts
        mb_Draft = draft
        Text = "Invoice Wizard"
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(620, 400)
        ' The default period is the whole previous month: on 15 March it runs from 1 February to
        ' the last day of February, which is the first of March less one day.
        Dim lastMonth As Date = New Date(Today.Year, Today.Month, 1).AddMonths(-1)
        dateFrom.Value = lastMonth
        dateTo.Value = lastMonth.AddMonths(1).AddDays(-1)
        dateInvoice.Value = Today
        Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
        top.Controls.AddRange(New Control() {New Label With {.Text = "From", .AutoSize = True}, dateFrom, New Label With {.Text = "To", .AutoSize = True}, dateTo,
                                             New Label With {.Text = "Invoice date", .AutoSize = True}, dateInvoice, cmdFind})
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 38}
        ' With right-to-left flow the first control added sits rightmost, so Cancel is on the
        ' right and Process to its left.
        buttons.Controls.AddRange(New Control() {cmdCancel, cmdProcess})
        ' The Fill grid is added before the docked panels so that it is laid out last and takes
        ' only the space they leave.
        Controls.Add(gridDue)
        Controls.Add(top)
        Controls.Add(buttons)
    End Sub

    Private Sub frmBAWiz_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cmdFind_Click(Me, EventArgs.Empty)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind.Click
        mo_Due = clsBAWiz.ProjectsDue(ms_ProjectID, dateFrom.Value, dateTo.Value)
        gridDue.DataSource = mo_Due
    End Sub

    Private Sub gridDue_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles gridDue.DataBindingComplete
        For Each c As DataGridViewColumn In gridDue.Columns
            ' Only the Bill tick can be edited. The term, message and entry ID lists stay hidden
            ' but go with each row to Process, and the amounts are hidden too for a user who may
            ' not see them.
            c.ReadOnly = c.Name <> "Bill"
            c.Visible = Array.IndexOf(New String() {"TermID", "MessageOnInvoice", "TimeIDs", "ExpenseIDs"}, c.Name) < 0 AndAlso
                        Not (mb_HideAmounts AndAlso (c.Name = "Services" Or c.Name = "Expenses"))
        Next
    End Sub

    Private Sub cmdProcess_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProcess.Click
        ' Commits a tick still being edited in the grid, so that the Select below and Process see
        ' it in mo_Due.
        gridDue.EndEdit()
        If mo_Due Is Nothing OrElse mo_Due.Select("Bill = True").Length = 0 Then
            MessageBox.Show("There are no projects ticked to bill.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        InvoicesProcessed = clsBAWiz.Process(mo_Due, dateFrom.Value, dateTo.Value, dateInvoice.Value, mb_Draft)
        MessageBox.Show(InvoicesProcessed & " invoice(s) processed.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub
End Class
