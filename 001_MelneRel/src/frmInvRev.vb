Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
''' <summary>
''' The invoice review: lists the invoices in TransactionTable (rows without a PayID) that the
''' filters let through, and prints or previews them again, opens their time and expense details
''' (frmIRTD) and voids them. The filters are the screen's preferences under FRMINVREV, which the
''' find screen and the reminders set before they call cmdRefresh_Click.
''' </summary>
Partial Public Class frmInvRev
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the one shared instance that DefInstance returns; it is replaced when the form it
    ''' points to has been disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmInvRev
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor, and False again once the
    ''' new form exists.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' The table behind gridInv. cmdRefresh_Click builds a new one on every refresh instead of
    ''' refilling the old one.
    ''' </summary>
    Friend dtInv As DataTable
    ''' <summary>
    ''' True while code writes the filter controls, so fp_SaveFilters ignores the change events
    ''' those writes raise.
    ''' </summary>
    Private fb_Loading As Boolean

    Public Shared Property DefInstance() As frmInvRev
        Get
            ' A closed form is disposed, so the next call builds a fresh form instead of returning
            ' the dead one.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmInvRev()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmInvRev)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmInvRev_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Held True while the lists are bound and the captions changed, so no change event
            ' saves the filters part way through.
            fb_Loading = True
            gp_cnGlobal(True)
            cmbClient.DataSource = gf_GetDataTable("SELECT ClientID FROM Client ORDER BY ClientID", cnGlobal)
            cmbClient.DisplayMember = "ClientID"
            cmbProj.DataSource = gf_GetDataTable("SELECT ProjectID FROM Project ORDER BY ProjectID", cnGlobal)
            cmbProj.DisplayMember = "ProjectID"
            ' A custom label replaces the checkbox caption only when it has text; Nothing or
            ' blanks keep the designer caption.
            If gs_Client_CusLabels(0) IsNot Nothing AndAlso gs_Client_CusLabels(0).Trim <> "" Then chkCli.Text = gs_Client_CusLabels(0)
            If gs_Project_CusLabels(0) IsNot Nothing AndAlso gs_Project_CusLabels(0).Trim <> "" Then chkProj.Text = gs_Project_CusLabels(0)
            fb_Loading = False
            ' The client and project lists are bound before this first refresh, which reads the
            ' saved filters into the combos.
            cmdRefresh_Click()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Puts the saved filter preferences into the filter controls.</summary>
    Private Sub fp_ReadFilters()
        ' Without this guard each assignment would save all preferences from controls not yet
        ' restored. For example, setting chkInvoice would store an empty CLIENT before the saved
        ' client is read.
        fb_Loading = True
        txtInvNo.Text = GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "INVNO")
        ' Flags are stored as "1" or "0". Any other value, including an empty one, leaves the box
        ' unchecked.
        chkInvoice.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkInvoice") = "1")
        cmbClient.Text = GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "CLIENT")
        chkCli.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkCli") = "1")
        cmbProj.Text = GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "PROJECTSSEL")
        chkProj.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkProj") = "1")
        ' A missing or unparsable date leaves the picker at its current value.
        If IsDate(GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "DATEFROM")) Then dtFrom.Value = CDate(GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "DATEFROM"))
        If IsDate(GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "DATETO")) Then dtTo.Value = CDate(GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "DATETO"))
        chkDated.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkDated") = "1")
        chkUnprinted.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkunprinted") = "1")
        chkPrinted.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkprinted") = "1")
        chkDraftInv.Checked = (GetRegistrySettings.gf_GetRegistryPrefs(Me.Name, "chkDraftInv") = "1")
        fb_Loading = False
    End Sub

    ''' <summary>Keeps the filters as the screen's preferences whenever the user changes them.</summary>
    Private Sub fp_SaveFilters(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInvoice.CheckedChanged, chkCli.CheckedChanged, chkProj.CheckedChanged, chkDated.CheckedChanged, chkUnprinted.CheckedChanged, chkPrinted.CheckedChanged, chkDraftInv.CheckedChanged, txtInvNo.Validated, cmbClient.Validated, cmbProj.Validated, dtFrom.ValueChanged, dtTo.ValueChanged
        ' Skips the writes that fp_ReadFilters makes while restoring.
        If fb_Loading Then Exit Sub
        ' Every change saves all twelve preferences, not just the one that changed.
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "INVNO", txtInvNo.Text.Trim)
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkInvoice", IIf(chkInvoice.Checked, "1", "0"))
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "CLIENT", cmbClient.Text.Trim)
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkCli", IIf(chkCli.Checked, "1", "0"))
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "PROJECTSSEL", cmbProj.Text.Trim)
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkProj", IIf(chkProj.Checked, "1", "0"))
        ' Dates are kept as short date strings, which fp_ReadFilters reads back through IsDate and
        ' CDate.
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "DATEFROM", dtFrom.Value.ToShortDateString)
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "DATETO", dtTo.Value.ToShortDateString)
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkDated", IIf(chkDated.Checked, "1", "0"))
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkunprinted", IIf(chkUnprinted.Checked, "1", "0"))
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkprinted", IIf(chkPrinted.Checked, "1", "0"))
        GetRegistrySettings.gp_SetRegistryPrefs(Me.Name, "chkDraftInv", IIf(chkDraftInv.Checked, "1", "0"))
    End Sub

    ''' <summary>Lists the invoices that the saved filters let through.</summary>
    Public Sub cmdRefresh_Click()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The filters come from the saved preferences, not the control state, so a caller can
            ' store preferences and then call this to list by them.
            fp_ReadFilters()
            gp_cnGlobal(True)
            ' OLE DB binds parameters by position, so each AddWithValue below must stay in the
            ' same order as its "?" in lsSQL.
            Dim cmd As New OleDbCommand("", cnGlobal)
            ' The LEFT JOIN keeps invoices whose project has no Project row; their ClientID is
            ' null, so the client filter drops them. Rows with a PayID or invoice number '0' never
            ' appear.
            Dim lsSQL As String = "SELECT TransactionTable.TransactionID, TransactionTable.TransactionInvNum AS Invoice, TransactionTable.InvoiceDate, " & _
                "TransactionTable.ProjectID, Project.ClientID, TransactionTable.TransactionInvBillAmt AS Amount, " & _
                "TransactionTable.TransactionPayAmtApplied AS Paid, TransactionTable.TransactionInvSendBillFlag, TransactionTable.isDraft " & _
                "FROM TransactionTable LEFT JOIN Project ON TransactionTable.ProjectID = Project.ProjectID " & _
                "WHERE TransactionTable.PayID IS NULL AND TransactionTable.TransactionInvNum <> '0'"
            If chkInvoice.Checked Then
                lsSQL &= " AND TransactionTable.TransactionInvNum = ?"
                cmd.Parameters.AddWithValue("@Inv", txtInvNo.Text.Trim)
            End If
            If chkCli.Checked Then
                lsSQL &= " AND Project.ClientID = ?"
                cmd.Parameters.AddWithValue("@Client", cmbClient.Text.Trim)
            End If
            If chkProj.Checked Then
                lsSQL &= " AND TransactionTable.ProjectID = ?"
                cmd.Parameters.AddWithValue("@Project", cmbProj.Text.Trim)
            End If
            If chkDated.Checked Then
                ' The upper bound is the day after dtTo, compared with <, so entries at any time
                ' on the To day are included.
                lsSQL &= " AND TransactionTable.InvoiceDate >= ? AND TransactionTable.InvoiceDate < ?"
                cmd.Parameters.AddWithValue("@From", dtFrom.Value.Date)
                cmd.Parameters.AddWithValue("@To", dtTo.Value.Date.AddDays(1))
            End If
            ' 'Y' marks an invoice still to be printed and 'B' one that was printed.
            If chkUnprinted.Checked And Not chkPrinted.Checked Then lsSQL &= " AND TransactionTable.TransactionInvSendBillFlag = 'Y'"
            ' With both print boxes checked, or neither, no flag condition is added and both kinds
            ' are listed.
            If chkPrinted.Checked And Not chkUnprinted.Checked Then lsSQL &= " AND TransactionTable.TransactionInvSendBillFlag = 'B'"
            ' Unchecked, this adds nothing, so drafts and non-drafts both appear; checked, it
            ' keeps only rows whose isDraft is -1.
            If chkDraftInv.Checked Then lsSQL &= " AND TransactionTable.isDraft = -1"
            cmd.CommandText = lsSQL & " ORDER BY TransactionTable.InvoiceDate, TransactionTable.TransactionInvNum"
            dtInv = New DataTable("Invoices")
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(dtInv)
            End Using
            ' Printed is computed after the fill. Appending "" turns a null flag into "", so that
            ' row shows False.
            dtInv.Columns.Add("Printed", GetType(Boolean))
            For Each dr As DataRow In dtInv.Rows
                dr("Printed") = (CStr(dr("TransactionInvSendBillFlag") & "") = "B")
            Next
            ' Keeps the computed Printed values from leaving every row marked as modified.
            dtInv.AcceptChanges()
            ' Binding raises gridInv_InitializeLayout, which picks the visible columns.
            gridInv.DataSource = dtInv
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' Resets the cursor even when the query fails.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>The selected invoice rows, or the active one when none is selected.</summary>
    Private Function ff_ChosenRows() As List(Of UltraGridRow)
        Dim lRows As New List(Of UltraGridRow)
        For Each loRow As UltraGridRow In gridInv.Selected.Rows
            lRows.Add(loRow)
        Next
        ' With no selection the active row is used; with neither, the list is empty and callers do
        ' nothing.
        If lRows.Count = 0 AndAlso gridInv.ActiveRow IsNot Nothing Then lRows.Add(gridInv.ActiveRow)
        Return lRows
    End Function

    ''' <summary>
    ''' Prints ("PR") or previews ("PV") each chosen invoice on its template again; a printed
    ''' invoice is then marked printed.
    ''' </summary>
    Friend Sub fp_Reprint(ByVal pMode As String)
        Dim lsNames(0) As String
        Dim lsValues(0) As String
        Try
            For Each loRow As UltraGridRow In ff_ChosenRows()
                Dim lsInv As String = CStr(loRow.Cells("Invoice").Value & "")
                ' The template is looked up per row, so each invoice in one run may print on a
                ' different template.
                Dim lsReport As String = gf_GetInvoiceTemplate(CStr(loRow.Cells("ProjectID").Value & ""), lsInv)
                ' The selection formula uses Crystal Reports {Table.Field} syntax. Quotes in the
                ' invoice number are doubled so it stays one literal: O'1 becomes 'O''1'. IsNull
                ' on PayID matches the list's PayID IS NULL.
                gp_PrintReport(pMode, lsReport, "({TransactionTable.TransactionInvNum} = '" & lsInv.Replace("'", "''") & "') AND IsNull({TransactionTable.PayID})", 0, lsNames, lsValues, "", False)
                If pMode = "PR" Then
                    ' Only 'Y' rows change, so reprinting an invoice already marked 'B' leaves it
                    ' as it is; previews never update.
                    Using cmd As New OleDbCommand("UPDATE TransactionTable SET TransactionInvSendBillFlag = 'B' WHERE TransactionID = ? AND TransactionInvSendBillFlag = 'Y'", cnGlobal)
                        cmd.Parameters.AddWithValue("@ID", loRow.Cells("TransactionID").Value)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Next
            ' One refresh after the loop shows the new Printed values. An exception part way skips
            ' it, so flags already written stay in the database but not on screen.
            If pMode = "PR" Then cmdRefresh_Click()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Shows the time and expense entries billed on the active invoice.</summary>
    Private Sub fp_ShowDetails()
        ' Details follow the active row only, not the selection.
        If gridInv.ActiveRow Is Nothing Then Exit Sub
        ' The shared filter text is set before the dialog is created. It wraps the ID as "{guid {"
        ' & id & "}}".
        gs_TransactionIDs = "TransactionID = {guid {" & gridInv.ActiveRow.Cells("TransactionID").Value.ToString & "}}"
        Dim loIRTD As New frmIRTD()
        loIRTD.InvNum = CStr(gridInv.ActiveRow.Cells("Invoice").Value & "")
        loIRTD.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        loIRTD.Dispose()
    End Sub

    ''' <summary>
    ''' Voids the chosen invoices that have no payment applied: their time and expense entries go
    ''' back to unbilled, and the invoice and its manual lines are removed.
    ''' </summary>
    Friend Sub fp_Void(Optional ByVal pAsk As Boolean = True)
        ' With security on, any user other than SUPERVISOR (matched case-insensitively) needs a
        ' nonzero gi_InvRevSec(2) to void.
        If gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso gi_InvRevSec(2) = 0 Then
            MessageBox.Show("You do not have proper permission to void invoices.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lRows As List(Of UltraGridRow) = ff_ChosenRows()
        ' With nothing chosen, it returns without a message.
        If lRows.Count = 0 Then Exit Sub
        ' pAsk = False skips the question. The default button is No, so pressing Enter cancels.
        If pAsk AndAlso MessageBox.Show("Are you sure you want to void the selected invoice(s)?", gs_BQAPPName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            For Each loRow As UltraGridRow In lRows
                Dim lsInv As String = CStr(loRow.Cells("Invoice").Value & "")
                ' Val("") is 0, so a null Paid counts as unpaid. Any nonzero amount, negative
                ' included, skips that row and moves on to the next.
                If Val(loRow.Cells("Paid").Value & "") <> 0 Then
                    MessageBox.Show("Invoice " & lsInv & " has payments applied and cannot be voided.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Continue For
                End If
                ' The entries are released and the manual lines removed before the invoice row is
                ' deleted. The statements run one by one without a transaction, so a failure
                ' leaves earlier ones applied and stops the remaining rows.
                For Each lsSQL As String In New String() {"UPDATE TimeEntry SET TEBillStatus = 'N', TransactionID = NULL WHERE TransactionID = ?", _
                                                          "UPDATE ExpenseLog SET ELBilled = 'N', TransactionID = NULL WHERE TransactionID = ?", _
                                                          "DELETE FROM ManInvDetail WHERE TransactionID = ?", _
                                                          "DELETE FROM TransactionTable WHERE TransactionID = ?"}
                    Using cmd As New OleDbCommand(lsSQL, cnGlobal)
                        cmd.Parameters.AddWithValue("@ID", loRow.Cells("TransactionID").Value)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                ' Project totals are recalculated after each invoice has been removed.
                gp_RefreshProjectTotals(CStr(loRow.Cells("ProjectID").Value & ""))
                ' The event log fields are separated by "~", Chr(246), "~".
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Invoice~" & Chr(246) & "~Void~" & Chr(246) & "~" & lsInv)
            Next
            ' Runs once after all rows, so voided invoices drop off the list; skipped when an
            ' exception ends the loop.
            cmdRefresh_Click()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' The keys must match the toolbar's tool keys; any other key does nothing.
        Select Case e.Tool.Key
            Case "kRefresh" : cmdRefresh_Click()
            Case "kPrint" : fp_Reprint("PR")
            Case "kPreview" : fp_Reprint("PV")
            Case "kDetails" : fp_ShowDetails()
            Case "kVoid" : fp_Void()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub gridInv_DoubleClickRow(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs) Handles gridInv.DoubleClickRow
        fp_ShowDetails()
    End Sub

    Private Sub gridInv_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles gridInv.InitializeLayout
        ' Only these seven columns show. TransactionID and the flags stay in each row for the
        ' actions above.
        mdlScreenTools.gp_ShowColumns(e.Layout.Bands(0), "Invoice", "InvoiceDate", "ProjectID", "ClientID", "Amount", "Paid", "Printed")
        e.Layout.Bands(0).Columns("InvoiceDate").Header.Caption = "Date"
        ' The grid is read-only; changes go through the SQL in fp_Reprint and fp_Void.
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

End Class
