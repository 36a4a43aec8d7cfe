' Validates and saves a new payment from the payment form, and handles the form's other toolbar
' commands (cancel, close, help, new, print, refresh). cmdUpdate_Click checks the amount, date,
' method, client and how much of the payment has been applied. It then writes any changed client
' memo, hands the save to fp_AddNew, restores project journal links and resets the panel through
' cmdNew_Click. It may also push the payment to the QuickBooks or SBA sync and offer a vendor bill
' report. The steps share the form-level flags fi_AddNew, fi_ClientChange and
' fb_DeleteJournalEntries, the arrays fs_InvNum and fs_Row, and fs_VendorBillIDList.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    'Issue      : Rewrite original VB6.0 module to VB.NET module
    'Arguments
    '   pUseCreditCard : Default value set to false. This will be set to True if user want to process CreditCardPayment.
    Private Sub cmdUpdate_Click(Optional ByVal pUseCreditCard As Boolean = False)

        Dim rTmp As DataRow()
        Dim ls_Client, ls_Date, ls_Amount, ls_MethodType, ls_Remainder As String
        Dim lb_IsOverPayment As Boolean
        ' lb_IsOverPayment is set only when the payment is not a retainer, so for a retainer it
        ' stays False when passed to fp_AddNew.
        Dim ls_SQL As String

        ' Any runtime error from here on, including CDbl or CDec on text that is not a number,
        ' jumps to UpdateErr, which re-enables Close and reports the error.
        On Error GoTo UpdateErr

        'Make sure to assign an invoice row if this is invoice view
        If cmbViewBy.Text = "Invoice" Then
            If cmbInv.SelectedRow Is Nothing Then
                MessageBox.Show("Please select an invoice number from the list...", "Message", _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        ' Close stays disabled while saving; each validation exit below re-enables it before
        ' leaving, as do the normal end and the error handler.
        TB.Tools("kClose").SharedProps.Enabled = False

        Dim ls_PayGUID As Guid = Guid.NewGuid()
        Dim ls_PayRecordID As Guid = Guid.NewGuid()

        'Force each control to save whatever is being edited
        On Error Resume Next
        ' Errors are ignored in this block, so a focused control with no bindings or no
        ' ActiveControl does not abort the save; committing the pending edit makes the bound data
        ' match what the user typed.
        If Me.ActiveControl.DataBindings.Count > 0 Then
            Me.ActiveControl.DataBindings.Item(0).BindingManagerBase.EndCurrentEdit()
        End If
        ' Runs the amount box's Leave logic when it still has focus, so it takes effect before the
        ' amount is read below.
        If Me.ActiveControl.Name = mskPayAmt.Name Then mskPayAmt_Leave(mskPayAmt, System.EventArgs.Empty)
        ' Restores the normal error handler after the tolerant block above.
        On Error GoTo UpdateErr

        '--------------------------------------------------
        '   ADD NEW CLIENT/PAYMENT
        '--------------------------------------------------
        Select Case fi_AddNew

            ' A mode of 0 means no new payment is pending; any value other than 0 or -1 does
            ' nothing here and only reaches the common cleanup below.
            Case 0 ' No Changes
                MsgBox(" Nothing to Update ", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Warning")

            Case -1 'New Payment 

                '   Verify that Payment AmountTextBox is not blank
                '   Verify that a Payment Date is not blank
                '   Verify that Payment Type is not blank
                '----------------------------------------------------------------------------
                ls_Amount = mskPayAmt.Text & ""
                ' An empty box counts as 0; for example "" becomes "0", fails the test below and
                ' is rejected unless Retainer is checked.
                If ls_Amount = "" Then
                    ls_Amount = "0"
                End If
                If CDbl(ls_Amount) <= CDbl("0") Then
                    If Not chkRetainer.Checked Then
                        MsgBox("Payment amount must be greater than 0.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
                        mskPayAmt.Text = FormatCurrency(0, [Global].DecimalPlaces)
                        TB.Tools("kClose").SharedProps.Enabled = True
                        Exit Sub
                    End If
                End If

                ls_Date = datePay.Value & ""
                If ls_Date = "" Then
                    MsgBox("Payment date is required.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If

                ls_Amount = mskPayAmt.Text & ""
                If ls_Amount = "" Then
                    ls_Amount = "0"
                End If
                ' Unlike the check above, this one also applies when Retainer is checked, so a
                ' retainer of exactly 0 is stopped here.
                If CDbl(ls_Amount) = 0 Then
                    MsgBox("Must enter a payment amount greater than 0.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If

                ls_MethodType = String.Concat(cmbMethod.Text, "")
                ' Upper-casing makes the method match case-insensitively; "Use Retainer" is
                ' accepted only if fp_CheckRetainer returns True.
                Select Case UCase(ls_MethodType)
                    Case "CHECK", "CASH", "CREDIT", "WRITEOFF", "OTHER", "DEBIT", "CREDIT CARD", "EFT", "MONEY ORDER"
                        ' acceptable  Payment Methods
                    Case "USE RETAINER"
                        If Not fp_CheckRetainer() Then
                            TB.Tools("kClose").SharedProps.Enabled = True
                            Exit Sub
                        End If
                    Case Else   ' Not acceptable  Payment Methods
                        MsgBox("Must enter a payment type from list only.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
                        TB.Tools("kClose").SharedProps.Enabled = True
                        Exit Sub
                End Select

                'Get the ClientID
                If cmbViewBy.Text = "Invoice" Then

                    ' In invoice view the client always comes from the selected invoice row's
                    ' ClntID, overwriting whatever was in cmbClient.
                    cmbClient.Text = String.Concat(cmbInv.SelectedRow.Cells.Item("ClntID").Text.Trim(), "")

                    'MKNC-10
                    If cmbClient.Text.Trim() = "" Then
                        ' Fallback when the row has no client: looks the invoice up by
                        ' TransactionInvNum in the cached Invoice table, doubling single quotes so
                        ' the filter expression stays valid.
                        rTmp = f_dsCombos.Tables("Invoice").Select("TransactionInvNum='" & Replace(cmbInv.Text.Trim(), "'", "''") & "'")
                        If rTmp.Length > 0 Then
                            cmbClient.Text = CType(rTmp(0)("ClntID").ToString(), String).Trim()
                        End If
                    End If
                End If

                ls_Client = String.Concat(cmbClient.Text, "")
                If ls_Client = "" Then
                    MsgBox("Please Specify " & mdlGDecl.gs_Client_CusLabels(0) & " ID or Invoice Number.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If


                ' A credit card can be charged only when the remainder is exactly 0, meaning the
                ' whole payment is applied to invoices; retainers are exempt. An empty remainder
                ' label fails CDec and goes to UpdateErr.
                If pUseCreditCard AndAlso CDec(lblRemainder.Text) <> 0 AndAlso Not chkRetainer.Checked Then
                    MsgBox("Payment must be fully applied to invoices prior to processing credit card", MsgBoxStyle.Information, "BillQuick")
                    TB.Tools("kClose").SharedProps.Enabled = True
                    Exit Sub
                End If

                '   Verify that if it is not a Retainer, the amount doesn't exceed the amount due (Overpayment)
                '---------------------------------------------------------------------------------
                If Not chkRetainer.Checked Then

                    ' A False result cancels the save and reloads the payment details without a
                    ' message, because cmdRefresh_Click is called with its default of no prompts.
                    lb_IsOverPayment = fp_chkOverPayment()
                    If lb_IsOverPayment = False Then
                        TB.Tools("kClose").SharedProps.Enabled = True
                        cmdRefresh_Click()
                        Exit Sub
                    End If
                End If

                ' If the check box is Indeterminate, neither case runs and no remainder test is
                ' made.
                Select Case chkRetainer.CheckState
                    Case System.Windows.Forms.CheckState.Checked
                        ' Verify that a Project is selected, if payment is a retainer
                        ls_Remainder = String.Concat(Trim(cmbProj.Text), "")
                    Case System.Windows.Forms.CheckState.Unchecked
                        ' Verify that total amount applied is not greater than payment amount
                        ls_Remainder = lblRemainder.Text
                        ' A negative remainder means more was applied than paid; for example, pay
                        ' 100 and apply 120, giving -20, which is rejected.
                        If lblRemainder.Text <> "" Then
                            If CDbl(lblRemainder.Text) < CDbl("0") Then
                                MsgBox("You can not apply payments more than the Pay Amount.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
                                TB.Tools("kClose").SharedProps.Enabled = True
                                Exit Sub
                            End If
                        End If
                End Select

                '-------------------------------------------------
                '   Add New Payment
                '-------------------------------------------------

                ' Verify that ClientID is selected
                If fi_ClientChange = True Then
                    ' Runs only after the client memo changed. The memo is written both to the
                    ' cached Client row and to the database. The positional ? markers take
                    ' parameters in the order they are added, so the AddWithValue order must match
                    ' the SQL.
                    ls_Client = Trim(cmbClient.Text) & ""
                    If ls_Client <> "" Then
                        rTmp = f_dsCombos.Tables("Client").Select("ClientID = '" & Replace(ls_Client, "'", "''") & "'")
                        If rTmp.Length > 0 Then ' Client exists
                            rTmp(0).BeginEdit()
                            rTmp(0).Item("ClientMemo") = gf_CleanString(txtCliNotes.Rtf) & ""
                            rTmp(0).EndEdit()
                            gp_cnGlobal(True)
                            f_ObjCmd.CommandText = "UPDATE Client SET ClientMemo = ? WHERE ClientID = ?;"
                            f_ObjCmd.Parameters.Clear()
                            f_ObjCmd.Parameters.AddWithValue("@ClientMemo", gf_CleanString(txtCliNotes.Rtf) & "")
                            f_ObjCmd.Parameters.AddWithValue("@ClientID", ls_Client)
                            f_ObjCmd.ExecuteNonQuery()
                            f_ObjCmd.Parameters.Clear()
                        End If
                    End If
                    ' Clears the flag so the memo is not written again on a later save.
                    fi_ClientChange = 0
                End If ' fi_ClientChange

                '-------------------------------------------------------
                '   GENERATE addnew PaymentID
                '-------------------------------------------------------
                Call fp_AddNew(lb_IsOverPayment, pUseCreditCard)

                '-------------------------------------------------------
                '   Update ProjectJournal
                '-------------------------------------------------------
                If fb_DeleteJournalEntries = True Then

                    'If the user didn't want to update the project journal, reverse the
                    'changes to the dejournal entries.
                    For iLoop As Integer = 0 To fi_TotRows - 1
                        ' For each of the fi_TotRows rows, LinkIDs of fs_Row(i) followed by "{}"
                        ' are set back to fs_InvNum(i). For example, R1{} becomes INV-5. Each
                        ' change is logged with the user, "Payment", "Journal" and the invoice
                        ' number, joined by Chr(246) separators.
                        ls_SQL = "UPDATE ProjectJournal SET LinkID='" & Replace(fs_InvNum(iLoop), "'", "''") & "' WHERE LinkID='" & Replace(fs_Row(iLoop), "'", "''") & "{}'"
                        gf_ExecuteQuery(ls_SQL, Nothing)

                        mdlDrabevia.WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~Journal~" & Chr(246) & "~" & CStr(fs_InvNum(iLoop)))
                    Next

                End If

                '-------------------------------------------------------
                '   Update Apply Screen
                '-------------------------------------------------------

                fi_AddNew = 0
                ' fi_AddNew was just set to 0, so pressing Save again reports nothing to update.
                ' The panel is disabled and cleared here, then re-enabled by cmdNew_Click.
                Call fp_EDPymtPanel("D") ' Disable the Entry boxes
                TB.Tools("kSave").SharedProps.Enabled = False ' Dis/E the Save button
                ' Dis/Enable the following buttons; New,edit,del,cancel,close
                chkAutoApply.Enabled = False
                TB.Tools("kDelete").SharedProps.Enabled = fbDelete
                If cmbPay.Text = "" Then
                Else
                    TB.Tools("kDelete").SharedProps.Enabled = fbDelete
                End If

                TB.Tools("kCancel").SharedProps.Enabled = False
                'Reset Value to Grey Default
                cmbPay.Text = "" ' Clear the payment ID box.
                mskPayAmt.Text = "" ' Clear the payment amount box.
                cmbMethod.Text = "" ' Clear the payment type box.
                cmbRef.Text = "" ' Clear the reference number box.
                chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked ' Set Retainer check box to inactive.
                cmbMemo.Text = "" ' Clear the payment memo box.
                lblRemainder.Text = "" ' Clear the remainder label box.

                ' Starts a fresh entry at once, so the form is ready for the next payment after a
                ' successful save.
                cmdNew_Click()

                ' Sync runs only when the menu caption matches this exact text, including the &
                ' accelerator.
                If frmMain.DefInstance.MainMenu.Tools("mnuSubscribe").SharedProps.Caption = "Real-Tim&e Synchronization with QuickBooks" Then
                    Call SendDataToQB(enTables.tblPayment, "", True, True)
                End If


                ' If the tool is not a StateButtonTool, the cast throws and control goes to
                ' UpdateErr after the payment has already been saved.
                If CType(frmMain.DefInstance.MainMenu.Tools("mnuSubscribeSBA"), StateButtonTool).Checked Then
                    BQSBAIntegrationModule.SendData("Payment", "", Nothing)
                End If

        End Select

        rTmp = Nothing
        TB.Tools("kClose").SharedProps.Enabled = True

        ' Runs after the Select as well, so it also runs when there was nothing to update.
        If Not (fs_VendorBillIDList = "") Then
            Dim ls_Message As String
            ls_Message = "BillQuick has detected that the invoice(s) you received payment for did" & vbCrLf
            ls_Message = ls_Message & "include one or more " & mdlGDecl.gs_Vendor_CusLabels(0) & " bills." & vbCrLf & vbCrLf
            ls_Message = ls_Message & "Would you like to review which " & mdlGDecl.gs_Vendor_CusLabels(0) & " bills are linked to this payment?" & vbCrLf
            If MsgBox(ls_Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "BillQuick") = MsgBoxResult.Yes Then
                Dim ls_Report As String
                Dim s_Formula As String
                ls_Report = "Accounting\Vendor Bill Status(Detail).rpt"
                ls_Report = gs_ReportDir & ls_Report
                s_Formula = ""
                Dim Names(1) As String
                Dim Values(1) As String

                ' The list is upper-cased and placed inside IN('...'), so several IDs must already
                ' be joined by ',' to form separate quoted values.
                s_Formula = "ucase({VendorBill.VendorBillID}) IN('" & fs_VendorBillIDList.ToUpper() & "')"
                Call gp_PrintReport("PV", ls_Report, s_Formula, 2, Names, Values, "", False, "", False)

                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
            ' The list is cleared whether or not the report was shown, so the prompt appears only
            ' once for these bills.
            fs_VendorBillIDList = ""
        End If


        Exit Sub

UpdateErr:
        TB.Tools("kClose").SharedProps.Enabled = True
        rTmp = Nothing
        gp_ErrHandler(Err.Number, ErrorToString(), "frmPayment_cmdUpdate_Click", False, True)
        Cursor.Current = System.Windows.Forms.Cursors.Default ' Return to default Cursor shape
    End Sub


    ''' <summary>
    ''' Needs a view-by choice before resetting. Otherwise it clears the panel as a save does, also
    ''' resets the date to today, and then starts a new entry.
    ''' </summary>
    Friend Sub cmdCancel_Click()
        If cmbViewBy.Text.Trim() = "" Then
            MessageBox.Show("Please choose the appropriate view by from list...", "Message", _
                 MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            fp_EDPymtPanel("D") ' Disable the Entry boxes
            TB.Tools("kSave").SharedProps.Enabled = False ' Dis/E the Save button
            ' Dis/Enable the following buttons; New,edit,del,cancel,close
            chkAutoApply.Enabled = False
            TB.Tools("kDelete").SharedProps.Enabled = fbDelete
            If cmbPay.Text = "" Then
            Else
                TB.Tools("kDelete").SharedProps.Enabled = fbDelete
            End If

            TB.Tools("kCancel").SharedProps.Enabled = False
            'Reset Value to Grey Default
            cmbPay.Text = "" ' Clear the payment ID box.
            mskPayAmt.Text = "" ' Clear the payment amount box.
            cmbMethod.Text = "" ' Clear the payment type box.
            cmbRef.Text = "" ' Clear the reference number box.
            chkRetainer.CheckState = System.Windows.Forms.CheckState.Unchecked ' Set Retainer check box to inactive.
            cmbMemo.Text = "" ' Clear the payment memo box.
            lblRemainder.Text = "" ' Clear the remainder label box.
            datePay.Value = Today ' Set the payment date to current date.

            'Reset to add new payment status.
            cmdNew_Click()
        End If
    End Sub

    ''' <summary>
    ''' The wait cursor covers any work done while the form closes.
    ''' </summary>
    Private Sub cmdClose_Click()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.Close()
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdHelp_Click()
        On Error GoTo ErrHandler

        ' Shows help topic 76 for this form; any failure is reported through gp_ErrHandler.
        gp_ShowHelp(76, Me)
        Exit Sub

ErrHandler:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmPayment_cmdhelp_Click()", False, True)
    End Sub

    ''' <summary>
    ''' Enables entry and Cancel, then calls fp_NewPayment. The payment ID is cleared after that
    ''' call, so the box is empty whatever the call leaves in it.
    ''' </summary>
    Private Sub cmdNew_Click()

        fp_EDPymtPanel("E") ' Enable the Entry boxes
        TB.Tools("kCancel").SharedProps.Enabled = True
        chkAutoApply.Enabled = True
        lblCreditReport.Visible = False
        Call fp_NewPayment()
        mskPayAmt.Focus() ' Allows cursor movement to PayAMount Box
        cmbPay.Text = "" ' Clear the payment ID box.

    End Sub

    Private Sub cmdPrint_Click()
        Call fp_PrintDetails()
    End Sub

    ''' <summary>
    ''' pShowMessage defaults to False, so callers such as the overpayment check get silent exits
    ''' when no client, project or invoice is selected.
    ''' </summary>
    Private Sub cmdRefresh_Click(Optional ByVal pShowMessage As Boolean = False)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            If cmbViewBy.Text.Trim() = String.Empty Then
                ' Exit Sub inside Try still runs Finally, which resets the cursor and re-enables
                ' Refresh on every exit.
                Exit Sub
            End If
            TB.Tools("kRefresh").SharedProps.Enabled = False

            ' Views other than Client, Project and Invoice skip these checks and load details
            ' directly.
            Select Case cmbViewBy.Text.Trim()
                Case "Client"
                    If cmbClient.Text.Trim() = String.Empty Then
                        If pShowMessage = True Then
                            MessageBox.Show("Please select a Client ID before viewing details.", "Message", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
                Case "Project"
                    If cmbProj.Text.Trim() = String.Empty Then
                        If pShowMessage = True Then
                            MessageBox.Show("Please select a Project ID before viewing details.", "Message", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
                Case "Invoice"
                    If cmbInv.Text.Trim() = String.Empty Then
                        If pShowMessage = True Then
                            MessageBox.Show("Please select a Invoice # before viewing details.", "Message", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Exit Sub
                    End If
            End Select

            Call fp_RetrievePaymentDetails()
            ' After loading, the remainder shown starts at the full payment amount.
            lblRemainder.Text = mskPayAmt.Text

        Catch Ex As Exception
            gp_ErrHandler(Err.Number, Ex.Message, "frmPayment_cmdRefresh_Click", False, True)
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default ' Return to default Cursor shape
            TB.Tools("kRefresh").SharedProps.Enabled = True
            ' The grid is enabled only in new-payment mode; otherwise its state is left as it was.
            If fbNew = True Then
                gridP.Enabled = True
            End If
        End Try

    End Sub

End Class
