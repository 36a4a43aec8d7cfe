''' <summary>
''' The billing review's Change dialog: the values ticked here (next invoice number, invoice
''' date, discount, percent complete, memos, joint group) are written into every selected row of
''' the billing review through its subApplyChanges. It answers Yes when it applied them, so the
''' review keeps the invoice number it offered; blnIsDirty tells whether anything was edited.
''' </summary>
Partial Public Class frmBRChange
    Inherits System.Windows.Forms.Form

    Public blnIsDirty As Boolean

    Private Sub frmBRChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtInvDate.Value = Today
        blnIsDirty = False
    End Sub

    Private Sub fp_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInvNum.CheckedChanged, chkInvDate.CheckedChanged, chkDiscount.CheckedChanged, chkPercent.CheckedChanged, chkMemo.CheckedChanged, chkMemo2.CheckedChanged, chkJValue.CheckedChanged, txtInvNum.TextChanged, dtInvDate.ValueChanged, txtDiscount.TextChanged, txtPercent.TextChanged, txtMemo.TextChanged, txtMemo2.TextChanged, txtJValue.TextChanged
        blnIsDirty = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Not blnIsDirty OrElse Not (chkInvNum.Checked Or chkInvDate.Checked Or chkDiscount.Checked Or chkPercent.Checked Or chkMemo.Checked Or chkMemo2.Checked Or chkJValue.Checked) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.No
            Exit Sub
        End If
        If chkInvNum.Checked And txtInvNum.Text.Trim = "" Then
            MessageBox.Show("Please enter the invoice number.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtInvNum.Focus()
            Exit Sub
        End If
        If (chkDiscount.Checked And Not IsNumeric(txtDiscount.Text)) Or (chkPercent.Checked And Not IsNumeric(txtPercent.Text)) Then
            MessageBox.Show("Discount and percent complete must be numbers.", gs_BQAPPName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim loBR As frmBillRev = TryCast(Me.Owner, frmBillRev)
        If loBR Is Nothing Then loBR = frmBillRev.DefInstance
        loBR.subApplyChanges(chkInvNum.Checked, chkInvDate.Checked, chkDiscount.Checked, chkPercent.Checked, chkMemo.Checked, chkMemo2.Checked, chkJValue.Checked, _
                             txtInvNum.Text.Trim, dtInvDate.Value.ToShortDateString, txtDiscount.Text.Trim, txtPercent.Text.Trim, txtMemo.Text, txtMemo2.Text, txtJValue.Text.Trim)
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

End Class
