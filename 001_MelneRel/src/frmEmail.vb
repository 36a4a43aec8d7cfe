' Shows a dialog for an email body and, when the To box is visible, a recipient address, and
' passes the results back through the globals gb_EmailChange, gs_EmailAddress and gs_EmailBody.
' Each toolbar click goes through TB_ToolClick to the OK, Cancel, Help or Spell handler. The
' caller sets dialogLeft and dialogTop before showing the form, and Load applies them. The
' toolbar's docked position is saved to the registry on close and restored on load, and usage
' tracking runs from load to close when the global tracker exists.
Option Strict Off
Option Explicit On

Public Class frmEmail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read only in Load, so setting it after the form is shown has no effect.
    ''' </summary>
    Private _top As Integer
    Property dialogTop() As Integer
        Get
            Return _top
        End Get
        Set(ByVal Value As Integer)
            _top = Value
        End Set
    End Property
    Private _left As Integer
    Property dialogLeft() As Integer
        Get
            Return _left
        End Get
        Set(ByVal Value As Integer)
            _left = Value
        End Set
    End Property
    ''' <summary>
    ''' Cancel marks the email as unchanged and clears the address, so callers see no recipient.
    ''' </summary>
    Private Sub cmdCancel_Click()
        gb_EmailChange = False
        gs_EmailAddress = ""
        Me.Close()
    End Sub

    Private Sub cmdOK_Click()
        ' Set before any check, so it stays True even when an invalid address keeps the form open.
        gb_EmailChange = True


        gs_EmailBody = txtEmailBody.Text

        ' With the To box visible, a non-blank valid address is needed to close; without it, OK
        ' closes at once.
        If txtTo.Visible = True Then
            If Not txtTo.Text.Trim.Length = 0 Then
                gs_EmailAddress = txtTo.Text.Trim

                If gf_IsEmailAddressCorrect(gs_EmailAddress) = True Then
                    ' The body is saved for reuse only once the address has passed the check.
                    gf_SaveRegSetting("BQ90", Me.Name, "EstimateMailBody", txtEmailBody.Text.Trim)
                    Me.Close()
                Else
                    ' An invalid address leaves the form open with focus back in the To box.
                    txtTo.Focus()
                End If
            Else
                MessageBox.Show("Please enter a valid email address...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                gs_EmailAddress = ""
                Exit Sub
            End If
        Else
            ' Only this branch sets DialogResult to OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub
    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = dialogLeft
        Me.Top = dialogTop

        ' A stored "1" docks the toolbar at the bottom; any other value, including the default
        ' "0", keeps the designer position.
        If gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)
    End Sub

    Private Sub cmdHelp_Click()
        On Error GoTo ERROR_Renamed

        If txtTo.Visible = True Then
            ' The help topic depends on whether the To box is shown.
            gp_ShowHelp(190, Me)
        Else
            gp_ShowHelp(349, Me)
        End If

        Exit Sub
ERROR_Renamed:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "cmdHelp_Click", False, True)

    End Sub


    Private Sub txtEmailBody_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailBody.GotFocus
        C1Spell1.CheckTyping(txtEmailBody)
        C1Spell1.IntegerTag = 1
    End Sub

    Private Sub cmdSpell_Click()
        Dim objSpell As New C1.Win.C1Spell.C1Spell

        ' TopMost is turned off during the check and turned back on afterwards.
        Me.TopMost = False

        objSpell.CheckControl(txtEmailBody)

        Me.TopMost = True

        If objSpell.BadWordCount > 0 Then
            MessageBox.Show("Done spell checking. " & objSpell.BadWordCount & " typing errors.")
        Else
            MessageBox.Show("Done spell checking. No spelling errors.")
        End If
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' Keys not listed here are ignored.
        Select Case e.Tool.Key
            Case "kHelp" 'Help
                cmdHelp_Click()
            Case "kOK"
                cmdOK_Click()
            Case "kSpell" 'Spelling
                cmdSpell_Click()
            Case "kCancel" 'Cancel/Exit
                cmdCancel_Click()
        End Select

    End Sub

    Private Sub frmEmail_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
    End Sub

    Private Sub txtTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTo.Validating
        ' Focus cannot leave txtTo until the address passes the check. Closing the form validates every control on Mono,
        ' the hidden To box too: it is checked only while it is shown.
        If Not txtTo.Visible Then Exit Sub
        e.Cancel = Not gf_IsEmailAddressCorrect(sender.Text.Trim)
    End Sub

    Private Sub txtEmailBody_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmailBody.KeyDown

        ' Each key press in the body is passed to the shared autocomplete object.
        g_objAutoComp.cf_traceKey(txtEmailBody, e)
    End Sub
End Class
