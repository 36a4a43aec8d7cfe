' Filters keystrokes in txtWUDPercentage, letting only numeric characters, '.', '%', '-' and
' backspace reach the box.
Partial Public Class frmTimeEntryDialog
    Inherits System.Windows.Forms.Form


    Private Sub txtWUDPercentage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWUDPercentage.KeyPress
        ' Setting e.Handled drops the key; Asc 8 is backspace, kept so typed text stays erasable,
        ' and Char.IsNumber also passes non-ASCII digits.
        If Not Char.IsNumber(e.KeyChar) _
        And Not e.KeyChar = "." _
        And Not e.KeyChar = "%" _
        And Not e.KeyChar = "-" _
        And Not Asc(e.KeyChar) = 8 Then e.Handled = True
    End Sub

    Private Sub chkSetBillable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSetBillable.CheckedChanged

    End Sub
End Class
