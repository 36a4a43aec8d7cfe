Imports System.Data.OleDb

Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the Payments security flags: 0 read, 1 update, 2 delete, 3 print, 4 add new. Without
    ''' read access the form is not opened.
    ''' </summary>
    Private Sub fp_SetPaymentSecurity()
        ' Security is skipped entirely when it is off or the user ID is SUPERVISOR in any letter
        ' case, so the tools keep their current state.
        If Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR" Then Exit Sub
        If gi_PaymentSec(0) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this screen.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' _NoRecords is set before the throw, because the throw ends the method with none of
            ' the flags below assigned.
            _NoRecords = True
            Throw New CustomException
        End If
        ' Any nonzero value grants a right. fp_EDPymtPanel later combines fbUpdate with its enable
        ' state, and cmbPay_AfterCloseUp re-applies fbDelete.
        fbUpdate = (gi_PaymentSec(1) <> 0)
        fbDelete = (gi_PaymentSec(2) <> 0)
        fbPrint = (gi_PaymentSec(3) <> 0)
        fbNew = (gi_PaymentSec(4) <> 0)
        TB.Tools("kSave").SharedProps.Enabled = fbUpdate
        TB.Tools("kDelete").SharedProps.Enabled = fbDelete
        TB.Tools("kPrint").SharedProps.Enabled = fbPrint
        TB.Tools("kNew").SharedProps.Enabled = fbNew
    End Sub

    ''' <summary>The columns of the table behind the payment combo (cmbPay).</summary>
    Private Sub fp_CreatePayComboStruc()
        ' The columns are added only once, since adding a column name that already exists throws.
        If f_PayComboTable.Columns.Count > 0 Then Exit Sub
        For Each ls_Col As String In New String() {"PaymentID", "ClientID", "PayID", "PayDate", "PayAmt", "PayRef", "PayMethod", "PayMemo", "TransactionInvNum", "TransactionPayAmtApplied", "IsVoid", "PayRetainer"}
            ' PaymentID is an Integer and PayID a Guid, while every other column is a String,
            ' matching how the view loaders fill them: PayID unchanged and the rest as text.
            f_PayComboTable.Columns.Add(ls_Col, If(ls_Col = "PaymentID", GetType(Integer), If(ls_Col = "PayID", GetType(Guid), GetType(String))))
        Next
    End Sub

    ''' <summary>Fills the lists that are not bound to the payment data: methods, references, memos.</summary>
    Private Sub fp_FillUnboundCombos()
        Try
            ' gp_cnGlobal(True) is called before the lookups below that use cnGlobal.
            gp_cnGlobal(True)
            Dim ldt_Method As New DataTable
            ldt_Method.Columns.Add("Method")
            ' The method texts are compared elsewhere: "Use Retainer", "Writeoff", "Debit" and
            ' "Credit" block Apply as Retainer, and "Credit" shows the credit report link.
            For Each ls_Method As String In New String() {"Cash", "Check", "Credit", "Credit Card", "Debit", "EFT", "Money Order", "Other", "Use Retainer", "Writeoff"}
                ldt_Method.Rows.Add(ls_Method)
            Next
            cmbMethod.DataSource = ldt_Method
            cmbMethod.DisplayMember = "Method"
            cmbMethod.ValueMember = "Method"

            ' The view options are added only once, so repeated fills don't duplicate them.
            If cmbViewBy.Items.Count = 0 Then
                cmbViewBy.Items.AddRange(New Object() {gs_Client_CusLabels(0), gs_Project_CusLabels(0), "Invoice"})
            End If

            ' The old source is cleared before the new query result is bound. The lists offer only
            ' references and memos already stored, leaving out nulls and empty ones.
            cmbRef.DataSource = Nothing
            cmbRef.DataSource = gf_GetDataTable("SELECT DISTINCT PayRef FROM Payment WHERE (PayRef Is Not Null AND PayRef <> '');", cnGlobal)
            cmbRef.DisplayMember = "PayRef"
            cmbMemo.DataSource = Nothing
            cmbMemo.DataSource = gf_GetDataTable("SELECT DISTINCT PayMemo FROM Payment WHERE (PayMemo Is Not Null AND PayMemo <> '');", cnGlobal)
            cmbMemo.DisplayMember = "PayMemo"
        Catch ex As Exception
            ' On an error the combos already bound keep their lists; for example, cmbMethod stays
            ' filled if the reference query fails.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>"E" enables the payment entry boxes, "D" disables them.</summary>
    Friend Sub fp_EDPymtPanel(ByVal ls_Action As String)
        ' "e" in any case enables; any other text, including "", disables.
        Dim lb_Enable As Boolean = (ls_Action.ToUpper = "E")
        mskPayAmt.Enabled = lb_Enable
        datePay.Enabled = lb_Enable
        cmbMethod.Enabled = lb_Enable
        cmbRef.Enabled = lb_Enable
        cmbMemo.Enabled = lb_Enable
        chkRetainer.Enabled = lb_Enable
        chkAutoApply.Enabled = lb_Enable
        ' Save needs both the enabled panel and the update right, so enabling the panel never
        ' grants saving without permission.
        TB.Tools("kSave").SharedProps.Enabled = lb_Enable AndAlso fbUpdate
        If lb_Enable Then
            gridP.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Else
            gridP.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        End If
    End Sub

    ''' <summary>
    ''' A payment made from the retainer must not exceed the retainer left: the project's when a
    ''' project is chosen, else the client's.
    ''' </summary>
    Private Function fp_CheckRetainer() As Boolean
        ' The project's retainer is used only when a project is typed and its label is not empty;
        ' otherwise the client's label is used.
        Dim ls_Available As String = If(cmbProj.Text.Trim <> "" And lblProjectRetainer.Text <> "", lblProjectRetainer.Text, lblClientRetainer.Text)
        ' The empty and IsNumeric checks come before CDbl so it never sees bad text. A zero or
        ' negative retainer counts as none.
        If ls_Available = "" OrElse Not IsNumeric(ls_Available) OrElse CDbl(ls_Available) <= 0 Then
            MsgBox("There is no retainer available to apply.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
            Return False
        End If
        ' With 200 available, a payment of 250 is refused and one of 200 passes. mskPayAmt must
        ' hold a number here.
        If CDbl(mskPayAmt.Text) > CDbl(ls_Available) Then
            MsgBox("The payment amount exceeds the retainer available (" & ls_Available & ").", MsgBoxStyle.Exclamation Or MsgBoxStyle.OKOnly, "Warning")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Saves the new payment: one Payment row, and a TransactionTable row for each invoice it is
    ''' applied to, or one retainer row for the chosen project (the client's when none is chosen) when
    ''' Retainer is checked.
    ''' </summary>
    Private Sub fp_AddNew(ByVal pb_IsOverPayment As Boolean, ByVal pb_UseCreditCard As Boolean)
        ' A single new PayID is shared by the Payment row and every TransactionTable row written
        ' below, which is how those rows are tied to this payment.
        Dim lcPayID As Guid = Guid.NewGuid()
        Dim ld_Date As Date = datePay.Value
        Dim ls_Client As String = cmbClient.Text.Trim
        Dim cmd As OleDbCommand

        gp_cnGlobal(True)
        ' OleDb matches ? placeholders by position, not by the names given to AddWithValue, so the
        ' parameters must be added in the same order as the column list.
        cmd = New OleDbCommand("INSERT INTO Payment (PayID, PayDate, ClientID, PayAmt, PayMethod, PayRef, PayMemo, PayRetainer, PayEnteredBy, LastUpdated) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", cnGlobal)
        cmd.Parameters.AddWithValue("PayID", lcPayID)
        cmd.Parameters.AddWithValue("PayDate", ld_Date)
        cmd.Parameters.AddWithValue("ClientID", ls_Client)
        ' CDec needs mskPayAmt to hold a number here; mskPayAmt_Leave reformats it but leaves
        ' non-numeric text as it is.
        cmd.Parameters.AddWithValue("PayAmt", CDec(mskPayAmt.Text))
        cmd.Parameters.AddWithValue("PayMethod", lf_PayMethodValue(cmbMethod.Text.Trim))
        cmd.Parameters.AddWithValue("PayRef", cmbRef.Text.Trim)
        cmd.Parameters.AddWithValue("PayMemo", cmbMemo.Text.Trim)
        ' A checked box is stored as -1 and an unchecked one as 0, following VB's True = -1.
        cmd.Parameters.AddWithValue("PayRetainer", If(chkRetainer.Checked, -1, 0))
        cmd.Parameters.AddWithValue("PayEnteredBy", gs_UserID)
        cmd.Parameters.AddWithValue("LastUpdated", Now)
        cmd.ExecuteNonQuery()
        cmd.Dispose()

        If chkRetainer.Checked Then
            ' A retainer gets exactly one transaction, with invoice number "0", the whole amount
            ' applied and no late fee. With no project typed, "{CLIENT RETAINER}" stands in as the
            ' ProjectID, and fp_AddTransaction looks up the client's currency for it.
            fp_AddTransaction(lcPayID, ld_Date, ls_Client, If(cmbProj.Text.Trim = "", "{CLIENT RETAINER}", cmbProj.Text.Trim), "0", CDec(mskPayAmt.Text), 0)
        Else
            For Each lo_Row As Infragistics.Win.UltraWinGrid.UltraGridRow In gridP.Rows
                ' The "Row" cell maps each grid row to its index in the fs_ arrays, so sorting the
                ' grid doesn't mix up amounts and invoices.
                Dim li_Row As Integer = CInt(lo_Row.Cells("Row").Value)
                Dim ldec_Applied As Decimal = CDec(fs_AmtApplied(li_Row))
                Dim ldec_LateFee As Decimal = CDec(fs_LateFeeRecd(li_Row))
                ' Rows with nothing applied and no late fee are skipped. For example, applied 0
                ' with late fee 5 still writes a row.
                If ldec_Applied = 0 AndAlso ldec_LateFee = 0 Then Continue For
                fp_AddTransaction(lcPayID, ld_Date, ls_Client, fs_ProjectID(li_Row), fs_InvNum(li_Row), ldec_Applied, ldec_LateFee)
            Next
        End If
        ' The log entry records the user, "Payment", "New", and the amount with the client.
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~New~" & Chr(246) & "~" & mskPayAmt.Text & " For " & ls_Client)
        ' The payment list is rebuilt so the new payment appears in cmbPay.
        fp_FillPaymentCombo()
    End Sub

    Private Sub fp_AddTransaction(ByVal pPayID As Guid, ByVal pDate As Date, ByVal pClientID As String, ByVal pProjectID As String, ByVal pInvNum As String, ByVal pApplied As Decimal, ByVal pLateFee As Decimal)
        ' The currency of the project (of the client for a client retainer), as fp_chkOverPayment writes it.
        Dim ll_Multiplier As Single, ls_Format As String = ""
        ' The "{CLIENT RETAINER}" project ID switches the currency lookup from the Project table
        ' to the Client table, keyed by the client ID instead.
        Dim cmd As New OleDbCommand(If(pProjectID = "{CLIENT RETAINER}", "SELECT CurrencyID FROM Client WHERE ClientID = ?", "SELECT CurrencyID FROM Project WHERE ProjectID = ?"), cnGlobal)
        cmd.Parameters.AddWithValue("ID", If(pProjectID = "{CLIENT RETAINER}", pClientID, pProjectID))
        ' Appending "" turns a missing row or a null CurrencyID into an empty string before
        ' gp_subGetCurMF gets it.
        gp_subGetCurMF(cmd.ExecuteScalar() & "", ll_Multiplier, ls_Format)
        cmd.Dispose()
        cmd = New OleDbCommand("INSERT INTO TransactionTable (TransactionID, PayID, TransactionInvNum, TransactionDate, ClientID, ProjectID, TransactionPayAmtApplied, TransactionPayLateFeeRecd, CurrentMultiplier, CurrencyDataFormat, LastUpdated) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", cnGlobal)
        ' Each transaction row gets its own new ID, while PayID is the same for all rows of one
        ' payment.
        cmd.Parameters.AddWithValue("TransactionID", Guid.NewGuid())
        cmd.Parameters.AddWithValue("PayID", pPayID)
        cmd.Parameters.AddWithValue("TransactionInvNum", pInvNum)
        cmd.Parameters.AddWithValue("TransactionDate", pDate)
        cmd.Parameters.AddWithValue("ClientID", pClientID)
        cmd.Parameters.AddWithValue("ProjectID", pProjectID)
        cmd.Parameters.AddWithValue("TransactionPayAmtApplied", pApplied)
        cmd.Parameters.AddWithValue("TransactionPayLateFeeRecd", pLateFee)
        cmd.Parameters.AddWithValue("CurrentMultiplier", ll_Multiplier)
        cmd.Parameters.AddWithValue("CurrencyDataFormat", ls_Format)
        cmd.Parameters.AddWithValue("LastUpdated", Now)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the payment chosen in cmbPay, as frmCreditMemo deletes its own. With the Delete tool captioned
    ''' Void (the void-invoices setting) the payment is archived and voided instead. A retainer already
    ''' applied to invoices is confirmed first in fp_deleteRetainerPayment.
    ''' </summary>
    Private Sub cmdDelete_Click()
        ' A payment must be chosen in cmbPay, since both void and delete act on that row.
        If cmbPay.ActiveRow Is Nothing Then
            MessageBox.Show("You must select a specific Payment before deleting.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Whether the payment is voided or deleted depends only on the Delete tool's caption.
        Dim lb_Void As Boolean = (TB.Tools("kDelete").SharedProps.Caption = "Void")
        ' The flag is set to True first, so only a change made inside fp_deleteRetainerPayment can
        ' stop the delete at the next check.
        fb_deleteRetPay = True
        fp_deleteRetainerPayment(lb_Void)
        If Not fb_deleteRetPay Then Exit Sub
        If MsgBox("Are you sure you want to " & If(lb_Void, "void", "delete") & " this payment?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete Payment") = MsgBoxResult.No Then Exit Sub
        If lb_Void Then
            ' The payment is voided only if ff_CopyPayment returns True; on False nothing is
            ' voided, logged or confirmed.
            If Not ff_CopyPayment() Then Exit Sub
            fp_VoidPayment()
        Else
            fp_DeletePayment()
        End If
        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~" & If(lb_Void, "Void", "Delete") & "~" & Chr(246) & "~" & cmbClient.Text.Trim)
        gp_ShowConfirmMessage("Payment " & If(lb_Void, "Voided", "Deleted") & " Successfully ...", True)
        ' The form is reset with cmdNew_Click and then the payment list is refilled, so the
        ' removed payment disappears from cmbPay.
        cmdNew_Click()
        fp_FillPaymentCombo()
    End Sub

    Private Sub mskPayAmt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPayAmt.Leave
        ' Null characters are removed before trimming, so masked text containing them still passes
        ' the numeric test.
        Dim ls_Amount As String = mskPayAmt.Text.Replace(Chr(0), "").Trim
        If ls_Amount = "" OrElse Not IsNumeric(ls_Amount) Then Exit Sub
        ' With DecimalPlaces = 2, "12.5" becomes "12.50". Empty or non-numeric text returns before
        ' this and is left unchanged.
        mskPayAmt.Text = Format(CDbl(ls_Amount), "0." & New String("0"c, DecimalPlaces))
        ' What is left to apply: the amount less what the grid applies already (amounts and late fees).
        Dim ldbl_Left As Double = CDbl(ls_Amount)
        For li_Row As Integer = 0 To fi_TotRows - 1
            ' Applied amounts count by absolute value, while late fees are subtracted as they are.
            ' For example, amount 100 with applied 60 and -10 plus late fee 5 leaves 100 - 60 - 10
            ' - 5 = 25.
            ldbl_Left -= Math.Abs(CDbl(fs_AmtApplied(li_Row))) + CDbl(fs_LateFeeRecd(li_Row))
        Next
        lblRemainder.Text = FormatCurrency(ldbl_Left, DecimalPlaces)
        ' Auto apply is re-run only in add mode (fi_AddNew = -1, which is TriState.True), so a
        ' changed amount is spread again.
        If chkAutoApply.Checked AndAlso fi_AddNew = -1 Then chkAutoApply_CheckedChanged(chkAutoApply, EventArgs.Empty)
    End Sub

    Private Sub mskPayAmt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPayAmt.Enter
        ' Selecting all on entry lets typing replace the old amount.
        mskPayAmt.SelectAll()
    End Sub

    Private Sub mskPayAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskPayAmt.KeyPress
        gp_DoNumKeyPress(e)
    End Sub

    ''' <summary>
    ''' With Auto Apply checked, the payment is spread over the invoices shown, oldest first. Each row is
    ''' made active and its amount entered as the user does, so the grid's update keeps the balances and
    ''' the remainder.
    ''' </summary>
    Private Sub chkAutoApply_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoApply.CheckedChanged
        ' Unchecking the box, or an empty or non-numeric amount, returns without touching amounts
        ' already in the grid.
        If Not chkAutoApply.Checked OrElse mskPayAmt.Text.Trim = "" OrElse Not IsNumeric(mskPayAmt.Text) Then Exit Sub
        Dim ldbl_Left As Double = CDbl(mskPayAmt.Text)
        For Each lo_Row As Infragistics.Win.UltraWinGrid.UltraGridRow In gridP.Rows
            Dim li_Row As Integer = CInt(lo_Row.Cells("Row").Value)
            ' The amount already applied to the row is added back, so re-running replaces the
            ' row's applied amount instead of adding to it. For example, a balance of 40 with 60
            ' applied gives 100 available.
            Dim ldbl_Bal As Double = CDbl(fs_Bal(li_Row)) + CDbl(fs_AmtApplied(li_Row))
            ' Each row takes the smaller of what is left and its balance. For example, a payment
            ' of 150 over balances of 100 and 80 gives 100, then 50, and 0 for any later rows.
            Dim ldbl_Apply As Double = If(ldbl_Left > ldbl_Bal, ldbl_Bal, ldbl_Left)
            ' A negative balance is clamped so no negative amount is applied.
            If ldbl_Apply < 0 Then ldbl_Apply = 0
            gridP.ActiveRow = lo_Row
            lo_Row.Cells("AmtApplied").Value = FormatCurrency(ldbl_Apply, DecimalPlaces)
            ldbl_Left -= ldbl_Apply
        Next
    End Sub

    Private Sub cmbViewBy_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.SelectedValueChanged
        lp_ViewChanged()
    End Sub

    Private Sub cmbClient_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClient.AfterCloseUp
        If cmbClient.ActiveRow Is Nothing Then Exit Sub
        ' Choosing a client resets fi_ClientChange and clears the project. The dropdowns, the
        ' payment details and the payment list are then reloaded in that order.
        fi_ClientChange = 0
        cmbProj.Text = ""
        fp_FillDropDowns()
        fp_RetrievePaymentDetails()
        fp_FillPaymentCombo()
    End Sub

    Private Sub cmbProj_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.AfterCloseUp
        If cmbProj.ActiveRow Is Nothing Then Exit Sub
        fp_RetrievePaymentDetails()
        ' In the project view the payment list is rebuilt for the chosen project; otherwise it is
        ' filled through fp_FillPaymentCombo.
        If cmbViewBy.Text.Trim = gs_Project_CusLabels(0) Then fp_viewByProjects() Else fp_FillPaymentCombo()
    End Sub

    Private Sub cmbInv_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInv.AfterCloseUp
        If cmbInv.ActiveRow Is Nothing Then Exit Sub
        chkJointInvoice()
        fp_RetrievePaymentDetails()
    End Sub

    ''' <summary>Shows the payment chosen in cmbPay.</summary>
    Friend Sub cmbPay_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.AfterCloseUp
        If cmbPay.ActiveRow Is Nothing Then Exit Sub
        ' Only IsVoid text of exactly "-1" opens the payment as voided. Appending "" lets a null
        ' count as not voided.
        fp_GetPayInfo(CStr(cmbPay.ActiveRow.Cells("IsVoid").Value & "") = "-1")
        ' Delete is re-enabled from the permission each time a payment is opened.
        TB.Tools("kDelete").SharedProps.Enabled = fbDelete
    End Sub

    ''' <summary>
    ''' One field serves all the combos that share the Enter handler, so it holds only the text of
    ''' the combo entered last.
    ''' </summary>
    Private fs_ComboText As String = ""

    ''' <summary>Remembers the combo's text on entry, so Leave can restore it.</summary>
    Private Sub cmbCombo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClient.Enter, cmbProj.Enter, cmbPay.Enter, cmbMethod.Enter
        ' The cast works because the handler is attached only to UltraCombo controls.
        fs_ComboText = CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Text
    End Sub

    ''' <summary>Leaving the method or payment combo with text not in its list restores the text it had.</summary>
    Private Sub cmbMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMethod.Leave, cmbPay.Leave
        Dim cmb As Infragistics.Win.UltraWinGrid.UltraCombo = CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo)
        ' Empty text is allowed to stay. Any other text that matches no row reverts to what the
        ' combo held on entry.
        If cmb.Text.Trim <> "" AndAlso cmb.SelectedRow Is Nothing Then cmb.Text = fs_ComboText
    End Sub

    Private Sub cmbMethod_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbMethod.BeforeDropDown
        ' The method list is filled the first time it is opened if it is not bound yet.
        If cmbMethod.DataSource Is Nothing Then fp_FillUnboundCombos()
    End Sub

    Private Sub cmbProj_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj.Validating
        ' Project text that matches no row is reported and then cleared, instead of being kept.
        If cmbProj.Text.Trim <> "" AndAlso cmbProj.SelectedRow Is Nothing Then
            MessageBox.Show("This " & gs_Project_CusLabels(0) & " doesn't seem to be in the list.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProj.Text = ""
        End If
    End Sub

    Private Sub cmbCombos_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbClient.InitializeLayout, cmbInv.InitializeLayout, cmbMethod.InitializeLayout, cmbPay.InitializeLayout, cmbProj.InitializeLayout
        ' All five combos share one styling call from InitializeLayout.
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

    ''' <summary>The payment grid follows the auto-fit button; auto fit and best fit exclude each other.</summary>
    Private Sub chkAutoFitColumns_CheckedChanged()
        ' Checking auto fit unchecks best fit. Unchecking auto fit only stops the resizing and
        ' leaves best fit as it is.
        If CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            gridP.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Else
            gridP.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
        End If
    End Sub

End Class
