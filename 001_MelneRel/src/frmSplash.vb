''' <summary>
''' The start screen: lblProgress and pbLoad show how far the start has got. The Help menu's
''' About shows the same screen with isCalledFromMenu set and the two hidden; it then closes on a
''' click or a key.
''' </summary>
Public Class frmSplash

    Public isCalledFromMenu As Boolean = False

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub

    Private Sub frmSplash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click, lblTitle.Click, lblVersion.Click
        If isCalledFromMenu Then Me.Close()
    End Sub

    Private Sub frmSplash_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If isCalledFromMenu Then Me.Close()
    End Sub

End Class
