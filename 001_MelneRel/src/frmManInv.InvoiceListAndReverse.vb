' Lets the user pick a saved invoice from the invoice drop-down, reverse a saved invoice, and work
' with the item drop-down and the options panel. Picking an invoice can first ask the user to
' confirm replacing a non-empty invoice. It then clears pending journal rows, loads the chosen
' invoice by its TransactionID and unlocks the editing controls and toolbar tools. ff_Reverse
' stops if any row with the invoice number has a PayID; otherwise it deletes the transaction rows
' and frees the billing-schedule, expense and time rows linked to them. The fields
' fs_CurrentInvNum, fb_WarningDisplayed and fb_DeleteJournalEntries carry state between these
' handlers, and GotFocus must run before a selection so that a cancelled choice can restore the
' number.
Imports System.Data.OleDb

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form

    Private Sub txtInv_AfterCloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInv.AfterCloseUp
        Dim ls_sql As String
        Try
            ' A close-up with no row chosen changes nothing.
            If txtInv.SelectedRow Is Nothing Then
                Exit Sub
            End If
            ''' Check if there is any data in the invoice that will be overwritten
            ''' by the selection
            If lblTotal.Text <> "" AndAlso lblTotal.Text > 0 And fb_WarningDisplayed = False Then
                ls_sql = "Opening and existing invoice will clear the contents" & vbCrLf
                ls_sql = ls_sql & "of this invoice and fill it with contents of the" & vbCrLf
                ls_sql = ls_sql & "selected invoice." & vbCrLf
                ls_sql = ls_sql & "Are you sure you want to do that?"
                If MsgBox(ls_sql, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Messsage") <> MsgBoxResult.Yes Then
                    txtInv.Text = fs_CurrentInvNum
                    Exit Sub
                End If
            End If
            ' The pending journal rows are deleted once and the flag is then reset, so a later
            ' selection does not repeat the delete.
            If fb_DeleteJournalEntries = True Then
                ls_sql = "DELETE FROM ProjectJournal WHERE LinkID Like 'ManInv{}'"
                gf_ExecuteQuery(ls_sql, Nothing)
                fb_DeleteJournalEntries = False
            End If
            ' The hidden TransactionID cell of the active row names the invoice to load; if it
            ' does not hold a Guid, the cast throws and the catch shows the error text.
            fp_GetOldInv(CType(txtInv.ActiveRow.Cells("TransactionID").Value, Guid))

            ' After an invoice is loaded, the processing, print and related tools are enabled and
            ' cloning is disabled, and the grid, totals, date filters and memo become editable.
            TB.Tools("kProcess").SharedProps.Enabled = True
            TB.Tools("kPrint").SharedProps.Enabled = True
            TB.Tools("kPP").SharedProps.Enabled = True
            TB.Tools("kTD").SharedProps.Enabled = True
            TB.Tools("kED").SharedProps.Enabled = True
            TB.Tools("kClone").SharedProps.Enabled = False
            gridManInv.Enabled = True
            panelTotals.Enabled = True
            txtInv.Enabled = True
            cmbProj.Enabled = True
            dateMI.Enabled = True
            lblChangeAddress.Visible = True
            DateFrom.Enabled = True
            DateTo.Enabled = True
            cmdAutoFill.Enabled = True
            chkNonBilllableItems.Enabled = True
            txtMemo.ReadOnly = False
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf, "Error", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub txtInv_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtInv.BeforeDropDown
        ' The list stays closed when security applies (security on or the SUPERVISOR user) and the
        ' first billing-review right is zero, or when fewer than 5 paid users are licensed;
        ' otherwise it is refilled each time it opens.
        If (gb_SecurityOn Or gs_UserID.ToUpper = "SUPERVISOR") AndAlso gi_BillReviewSec(1) = 0 Then
            txtInv.DataSource = Nothing
            e.Cancel = True
            MessageBox.Show("You do not have permission to update Billing functions.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If gvi_NumOfPaidUsers < 5 Then
            txtInv.DataSource = Nothing
            e.Cancel = True
            MsgBox("This feature is not available in BillQuick Lite and BillQuick Basic.", MsgBoxStyle.Information, "Message")
        Else
            fp_PopulateComboitems(True)
        End If
    End Sub

    Private Sub txtInv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInv.GotFocus
        ' txtInv_AfterCloseUp uses this saved number to undo a selection the user declines.
        fs_CurrentInvNum = txtInv.Text
    End Sub

    Private Sub txtInv_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles txtInv.InitializeLayout
        ' TransactionID stays hidden because it only serves to look up the selected invoice; the
        ' invoice number column copies the width of cmbInv.
        e.Layout.Bands(0).Columns("TransactionID").Hidden = True
        With e.Layout.Bands(0)
            .Columns("TransactionInvNum").Header.Caption = "Inv Num"
            .Columns("TransactionInvNum").Width = cmbInv.Width
            .Columns("InvoiceDate").Header.Caption = "Inv Date"
            .Columns("InvoiceDate").Width = 80
            .Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
            .Columns("ProjectID").Width = 130
            .Columns("TransactionInvBillAmt").Header.Caption = "Inv Amount"
            .Columns("TransactionInvBillAmt").Format = Format(0, "Currency")
            .Columns("TransactionInvBillAmt").Width = 80
        End With
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>
    ''' Returns True only when every statement has run; a found payment or an error leaves the
    ''' default False. When Joint is False, the reversal covers the single TransactionID; when True,
    ''' it covers every row sharing InvNum.
    ''' </summary>
    Private Function ff_Reverse(ByVal CheckPayment As Integer, ByVal InvNum As String, ByVal TransactionID As String, ByVal Joint As Boolean, ByVal blnIsManual As Boolean) As Boolean
        On Error GoTo ErrHandler

        Dim lr_Data As OleDbDataReader
        Dim lcmd_Command As OleDbCommand
        Dim lb_WUD As Boolean
        Dim ls_SQL As String
        Dim ls_Message As String
        Dim ls_Where As String
        Dim ls_Criteria As String
        Dim ls_WUDValue As String
        ''check if invoice has payment associated with it
        ls_SQL = "SELECT TransactionTable.PayID FROM TRansactionTable "
        If gs_DataProvider.ToUpper = "SQL" Then
            ls_SQL = ls_SQL & " WHERE ((CONVERT(VARCHAR(40),TransactionTable.PayID) <> '') AND (TransactionTable.PayID Is Not Null) "
        Else
            ls_SQL = ls_SQL & " WHERE ((TransactionTable.PayID <> '') AND (TransactionTable.PayID Is Not Null) "
        End If
        ls_SQL = ls_SQL & " AND (TransactionTable.TransactionInvNum = '" & InvNum.Trim.Replace("'", "''") & "'));"
        lcmd_Command = New OleDbCommand(ls_SQL, cnGlobal)
        lr_Data = lcmd_Command.ExecuteReader()

        ' One row returned means a payment exists: the user is told, the reader is closed and the
        ' function exits returning False.
        If lr_Data.Read Then
            ls_Message = "Invoice #:" & InvNum.Trim & " cannot be updated until you delete the payments" & vbLf
            ls_Message = ls_Message & "associated with this invoice from the Payment screen." & vbLf
            MessageBox.Show(ls_Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            lr_Data.Close()
            lr_Data = Nothing
            lcmd_Command = Nothing
            Exit Function
        End If

        lr_Data.Close()
        lr_Data = Nothing

        lb_WUD = False
        If Joint = False Then
            ' The ID is wrapped in braces for the criteria; UsedWUD is read as a scalar, compared
            ' as text under the SQL provider and as a {guid {...}} literal otherwise, and an empty
            ' result leaves lb_WUD False.
            ls_Criteria = " (TransactionID = '" & "{" & TransactionID.Trim.Replace("'", "''") & "}')"
            ls_Where = " WHERE (TransactionTable.TransactionID = '" & "{" & TransactionID.Trim.Replace("'", "''") & "}') "
            If gs_DataProvider = "SQL" Then
                ls_WUDValue = "SELECT UsedWUD FROM TransactionTable WHERE TransactionID = '{" & TransactionID.Trim.Replace("'", "''") & "}';"
            Else
                ls_WUDValue = "SELECT UsedWUD FROM TransactionTable WHERE TransactionID = {guid {" & TransactionID.Trim.Replace("'", "''") & "}};"
            End If
            ls_WUDValue = gf_ExecuteQueryScalar(ls_WUDValue, cnGlobal)
            If ls_WUDValue <> "" Then lb_WUD = CBool(ls_WUDValue)
        ElseIf Joint = True Then
            ' Builds one OR'd criterion per matching row, for example rows A and B give
            ' "(TransactionID = '{A}') OR (TransactionID = '{B}')"; lb_WUD turns True once any row
            ' has a non-null UsedWUD of True.
            ls_SQL = "SELECT TransactionTable.TransactionID, UsedWUD FROM TransactionTable "
            ls_SQL = ls_SQL & "WHERE TransactionInvNum = '" & InvNum.Trim.Replace("'", "''") & "';"
            lcmd_Command.CommandText = ls_SQL
            lr_Data = lcmd_Command.ExecuteReader()
            Do Until (lr_Data.Read = False)
                If ls_Criteria <> "" Then ls_Criteria = ls_Criteria & " OR "
                ls_Criteria = ls_Criteria & "(TransactionID = '" & "{" & lr_Data.Item("TransactionID").ToString & "}')"
                If lb_WUD = False Then
                    If IsDBNull(lr_Data.Item("UsedWUD")) = False Then
                        lb_WUD = lr_Data.Item("UsedWUD")
                    End If
                End If
            Loop
            lr_Data.Close()
            lr_Data = Nothing
            ls_Where = " WHERE (TransactionTable.TransactionInvNum = '" & Trim(InvNum).Replace("'", "''") & "' "
            ls_Where = ls_Where & " AND (TransactionTable.PayID is Null))"
        End If

        ' The criteria were gathered before this delete because the updates below use them to find
        ' the rows that point at the removed transactions.
        ls_SQL = "DELETE FROM TransactionTable " & ls_Where & ";"
        ''Delete from Trx's
        lcmd_Command.CommandText = ls_SQL
        lcmd_Command.ExecuteNonQuery()
        ''Delete from ManInvDetail
        If blnIsManual = True Then
            ls_SQL = "DELETE FROM ManInvDetail  WHERE " & ls_Criteria & ";"

            lcmd_Command.CommandText = ls_SQL
            lcmd_Command.ExecuteNonQuery()
        End If
        ' Logs the user, screen, action and invoice number, with "~" and Chr(246) between the
        ' parts.
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Invoice Review~" & Chr(246) & "~Reverse~" & Chr(246) & "~" & InvNum.Trim)

        ' Clearing TransactionID and BSDStatus lets these billing-schedule rows be billed again.
        ls_SQL = "UPDATE BillingScheduleDetail "
        ls_SQL = ls_SQL & " SET TransactionID = Null, BSDStatus = Null "
        ls_SQL = ls_SQL & " WHERE (" & ls_Criteria & ");"

        ''Flag the BSD (don't use BSD.TransactionID)
        lcmd_Command.CommandText = ls_SQL
        lcmd_Command.ExecuteNonQuery()
        ''UnFlag Expenses
        ls_SQL = "UPDATE ExpenseLog "
        ls_SQL = ls_SQL & " SET ELBilled = 'N', TransactionID = Null "
        ls_SQL = ls_SQL & " WHERE (" & ls_Criteria & ");"

        lcmd_Command.CommandText = ls_SQL
        lcmd_Command.ExecuteNonQuery()
        ''UnFlag Time table(don't use TE.TransactionID)
        ls_SQL = "UPDATE TimeEntry "

        ls_SQL = ls_SQL & " SET TEBillStatus = 'N', TransactionID = Null "
        ' Time rows also get WUD=1 when the REVERSE_WUD setting is not "0" and no reversed
        ' transaction had UsedWUD. For example, setting "1" with lb_WUD False gives "SET
        ' TEBillStatus = 'N', TransactionID = Null ,WUD=1".
        If GetRegistrySettings.gf_GetSettings("FRMINVREV", "REVERSE_WUD") <> "0" Then
            If Not lb_WUD Then
                ls_SQL = ls_SQL & ",WUD=1 "
            End If
        End If
        ls_SQL = ls_SQL & " WHERE (" & ls_Criteria & ");"

        lcmd_Command.CommandText = ls_SQL
        lcmd_Command.ExecuteNonQuery()
        ff_Reverse = True
        lcmd_Command = Nothing
        Exit Function
ErrHandler:
        ' The error path closes a reader left open and reports through gp_ErrHandler; the function
        ' returns False.
        If lr_Data IsNot Nothing AndAlso lr_Data.IsClosed = False Then lr_Data.Close()
        gp_ErrHandler(Err.Number, ErrorToString(), "ff_Reverse", False, True)
    End Function

    Private Sub gridManInv_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridManInv.KeyUp
        ' Errors are skipped, so the code does nothing when there is no active cell.
        On Error Resume Next
        ' Only key codes from 48 to 122, typed in the MANINVITEMID column, are passed to
        ' gp_ddkeyup2 together with the ddItems drop-down.
        If CInt(e.KeyCode) >= 48 And CInt(e.KeyCode) <= 122 And e.KeyCode <> Keys.Tab And e.KeyCode <> Keys.Delete Then
            Select Case gridManInv.ActiveCell.Column.Key.ToUpper
                Case "MANINVITEMID"
                    gp_ddkeyup2(e.KeyCode, ddItems, gridManInv, "")
            End Select

        End If
    End Sub

    Private Sub ddItems_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ddItems.InitializeLayout
        Dim lBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        With e.Layout
            lBand = .Bands(0)
            ' ItemType is hidden; Rate is shown as currency through BQNumberFormatInfo and
            ' right-aligned in both its header and its cells.
            lBand.Columns("ItemType").Hidden = True
            lBand.Columns("Rate").Format = "c"
            lBand.Columns("Rate").FormatInfo = BQNumberFormatInfo
            lBand.Columns("Rate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
            lBand.Columns("Rate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            lBand = Nothing
        End With
        ' sender is untyped, so HeaderClickAction is set through a late-bound call.
        sender.DisplayLayout.Override.HeaderClickAction = 2
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    Private Sub ddItems_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddItems.KeyDown
        ' Keys pressed inside the open drop-down go to the same helper as grid key-ups, so typing
        ' behaves the same in both places.
        gp_ddkeyup2(e.KeyCode, sender, gridManInv, "")
    End Sub

    Private Sub grpOptions_ExpandedStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpOptions.ExpandedStateChanged
        ' Expanding moves the grid down by the panel's expanded height minus 21 and shrinks it by
        ' the same amount, so its bottom edge stays put; for example, a height of 101 shifts it by
        ' 80.
        If grpOptions.Expanded = True Then
            gridManInv.Height = gridManInv.Height - grpOptions.ExpandedSize.Height + 21
            gridManInv.Top = gridManInv.Top + grpOptions.ExpandedSize.Height - 21
        End If
        If grpOptions.Expanded = False Then
            ' Collapsing reverses the shift only when the grid's Top is above 130, so the grid is
            ' not pulled above its starting place.
            If Not gridManInv.Top <= 130 Then
                gridManInv.Height = gridManInv.Height + grpOptions.ExpandedSize.Height - 21
                gridManInv.Top = gridManInv.Top - grpOptions.ExpandedSize.Height + 21
            End If
        End If
    End Sub


    Private Sub lnkEditInv_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEditInv.LinkClicked
        Dim ls_Message As String
        ls_Message = "To edit an existing Manual Invoice, select the invoice number" & vbCrLf
        ls_Message = ls_Message & "from the invoice list." & vbCrLf
        MsgBox(ls_Message, MsgBoxStyle.Information, "BillQuick")
        ' After the hint, focus goes to the invoice list and the combo runs action value 1.
        txtInv.Focus()
        txtInv.PerformAction(CType(1, Infragistics.Win.UltraWinGrid.UltraComboAction))
    End Sub

 End Class
