''' <summary>
''' Progress dialog; clicking Cancel sets the public CancelStatus from 0 to 1.
''' </summary>
Public Class frmProgess
    Inherits System.Windows.Forms.Form

    Public CancelStatus As Short = 0

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        CancelStatus = 1
    End Sub
End Class
