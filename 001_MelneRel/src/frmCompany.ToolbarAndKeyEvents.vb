' Handles the company form's toolbar, tab, help-menu and key events. Switching tabs sets which
' toolbar tools are enabled, with fbAllowUpdate gating the editing tools. Toolbar clicks are
' routed by tool key to the form's command handlers. The "How do I" items map to help topic
' numbers, and small key handlers correct grid input and switch text box cursors.
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmCompany
    Inherits System.Windows.Forms.Form

    Private Sub SSTab1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles SSTab1.SelectedTabChanged

        ' On General, Add and Remove follow fbAllowUpdate and Validate is off. On Licenses,
        ' Validate follows fbAllowUpdate and registration is always on. Other tabs leave the tool
        ' states as they were.
        If SSTab1.SelectedTab Is SSTab1.Tabs("General") Then
            With TB
                .Tools("kValidate").SharedProps.Enabled = False
                .Tools("kBQRegistration").SharedProps.Enabled = False
                .Tools("kRemove").SharedProps.Enabled = fbAllowUpdate
                .Tools("kAdd").SharedProps.Enabled = fbAllowUpdate
            End With
        ElseIf SSTab1.SelectedTab Is SSTab1.Tabs("Licenses") Then
            With TB
                .Tools("kValidate").SharedProps.Enabled = fbAllowUpdate
                .Tools("kRemove").SharedProps.Enabled = False
                .Tools("kAdd").SharedProps.Enabled = False
                .Tools("kBQRegistration").SharedProps.Enabled = True
            End With
        End If
    End Sub
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' Keys must match the tool keys used in SSTab1_SelectedTabChanged. An unlisted key does
        ' nothing, and "kAdd" goes to CmdChange_Click.
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                cmdPrint_Click()
            Case "kSave"
                cmdUpdate_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kAdd"
                CmdChange_Click()
            Case "kRemove"
                cmdRemove_Click()
            Case "kValidate"
                cmdValidate_Click()
            Case "kBQRegistration"
                With frmMain.DefInstance
                    ' Reuses the main form's menu handler by building a click event for its
                    ' "mnuHelpRegister" tool, so registration runs the same path as the main menu
                    ' command.
                    .mnuFile(.MainMenu, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(.MainMenu.Tools("mnuHelpRegister"), Nothing))
                End With
        End Select

    End Sub

    ''' <summary>
    ''' One handler serves all nine menu items and picks the help topic from the clicked item's
    ''' text.
    ''' </summary>
    Private Sub mnuHowDoI1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click, _
                                                                                         mnuHowDoI2.Click, _
                                                                                         mnuHowDoI3.Click, _
                                                                                         mnuHowDoI4.Click, _
                                                                                         mnuHowDoI5.Click, _
                                                                                         mnuHowDoI6.Click, _
                                                                                         mnuHowDoI7.Click, _
                                                                                         mnuHowDoI8.Click, _
                                                                                         mnuHowDoI9.Click

        Dim nHelpIndex As Short = 0
        Dim ex As Exception

        ' Matching is on displayed text, so text that matches no case leaves nHelpIndex at 0. The
        ' second case matches only when the menu text was built from the same
        ' gs_Company_CusLabels(0) label.
        Select Case CType(sender, MenuItem).Text
            Case "Backup and Restore Database"
                nHelpIndex = 90
            Case "Change " & gs_Company_CusLabels(0) & " name and/or user count"
                nHelpIndex = 149
            Case "Compute taxes"
                nHelpIndex = 94
            Case "Get started in BillQuick"
                nHelpIndex = 203
            Case "Activate BillQuick"
                nHelpIndex = 45
            Case "Use calendars"
                nHelpIndex = 284
            Case "Create New Company Database"
                nHelpIndex = 360
            Case "Change Labels"
                nHelpIndex = 338
            Case "Setup BillQuick users"
                nHelpIndex = 348
        End Select
        ' Help errors are swallowed so a failed lookup leaves the form usable.
        Try
            gp_ShowHelp(nHelpIndex, Me)
        Catch ex
            ' don't do ANYTHING
        End Try

    End Sub

    Private Sub llblHowDoI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles llblHowDoI.MouseDown
        ' Opens the menu at offset (3, 15) from the link label's top-left corner, just below its
        ' text.
        cmnuHowDoI.Show(llblHowDoI, New Point(3, 15))
    End Sub

    Private Sub gridLic_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridLic.KeyPress
        ' ActiveCell is Nothing when no cell is active, and the resulting exception is caught
        ' here, so the key passes through unchanged.
        Try
            ' Only in the second column of band 0 is a typed letter O, in either case, replaced by
            ' the digit zero, so typing "1O5" enters "105".
            If gridLic.ActiveCell.Column.Equals(gridLic.DisplayLayout.Bands(0).Columns(1)) Then
                If CStr(e.KeyChar) = "O" Or CStr(e.KeyChar) = "o" Then
                    e.KeyChar = ("0")
                End If
            End If
        Catch ex As Exception
            'don't do anything
        End Try
    End Sub

    Private Sub txtCoEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoEmail.KeyDown
        ' While Ctrl is held over a non-blank address, the hand cursor shows. The KeyUp handler
        ' restores the I-beam once Ctrl is released.
        If e.Control = True And txtCoEmail.Text.Trim <> "" Then
            txtCoEmail.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub txtCoEmail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoEmail.KeyUp
        If e.Control = False Then
            txtCoEmail.Cursor = Cursors.IBeam
        End If
    End Sub

    ''' <summary>
    ''' Same Ctrl-held cursor switch as the email box, paired with txtCoURL_KeyUp.
    ''' </summary>
    Private Sub txtCoURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoURL.KeyDown
        If e.Control = True And txtCoURL.Text.Trim <> "" Then
            txtCoURL.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub txtCoURL_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCoURL.KeyUp
        If e.Control = False Then
            txtCoURL.Cursor = Cursors.IBeam
        End If
    End Sub
End Class
