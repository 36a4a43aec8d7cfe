' Handles the settings toolbar clicks by branching on the clicked tool's key and opening the
' matching screen. Most branches first gate the feature on the paid-user count held in
' gvi_NumOfPaidUsers, and some also check the global security arrays. Every screen is opened
' either as an MDI child of this form or as a separate taskbar window, depending on gb_NonMdi. The
' preferences, system settings and custom label branches disable their toolbar tool while the form
' is fetched and shown, then re-enable it. The currency multiplier screen is kept in the field
' fCurMulti and reused across clicks, while the auto-complete screen is built fresh on each click.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region 

    ''' <summary>
    ''' Only the keys matched below do anything; a click on any other tool key falls through the
    ''' Select Case and returns without effect.
    ''' </summary>
    Public Sub mnuSettings(ByVal eventSender As System.Object, ByVal eventArgs As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case eventArgs.Tool.Key
            Case "mnuEmpControl"
                ' Tier gate: a count of 1 gets the first message, any count below 5 gets the
                ' second, and only 5 or more passes. For example, 3 fails the first test, matches
                ' the second and exits.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If

                Dim formRef As frmprojectCtrl
                ' The shared DefInstance is used, and the rest of this branch is skipped when it
                ' returns Nothing.
                formRef = frmprojectCtrl.DefInstance
                If (Not formRef Is Nothing) Then
                    ' With gb_NonMdi False the form becomes a child of this window; otherwise it
                    ' stands alone with its own taskbar button.
                    If gb_NonMdi = False Then
                        formRef.MdiParent = Me
                    Else
                        formRef.ShowInTaskbar = True
                    End If

                    ' When NoProjects is set the form is disposed without ever being shown.
                    If formRef.NoProjects = True Then
                        formRef.Dispose()
                        Exit Sub
                    Else
                        formRef.RoleisEmpControl = True
                        ' The view is set to the row at index 1 before Show, and the selector is
                        ' hidden after Show, so the user cannot switch views in this role.
                        formRef.cmbViewBy.SelectedRow = formRef.cmbViewBy.Rows(1)
                        ' The caption is built from the first entry of the employee custom labels
                        ' followed by " Control".
                        formRef.Text = gs_Employee_CusLabels(0) & " Control"
                        formRef.Show()
                        formRef.cmbViewBy.Visible = False

                        ' A minimized form is restored first, because BringToFront alone would
                        ' leave it minimized.
                        If formRef.WindowState = FormWindowState.Minimized Then
                            formRef.WindowState = FormWindowState.Normal
                        End If

                        formRef.BringToFront()

                    End If

                End If
            Case "mnuSettingsPreferences"
                MainMenu.Tools("kPrefs").SharedProps.Enabled = False
                Me.Refresh()
                Dim formRef As frmPrefrences
                formRef = frmPrefrences.DefInstance
                If Not formRef Is Nothing Then
                    If gb_NonMdi = False Then
                        frmPrefrences.DefInstance.MdiParent = Me
                    Else
                        frmPrefrences.DefInstance.ShowInTaskbar = True
                    End If
                    formRef.Show()
                    formRef.BringToFront()
                End If
                MainMenu.Tools("kPrefs").SharedProps.Enabled = True
            Case "mnuSettingsSystem"
                MainMenu.Tools("kSet").SharedProps.Enabled = False
                Me.Refresh()
                Dim formRef As frmSettings
                formRef = frmSettings.DefInstance
                If Not formRef Is Nothing Then
                    If gb_NonMdi = False Then
                        frmSettings.DefInstance.MdiParent = Me
                    Else
                        frmSettings.DefInstance.ShowInTaskbar = True
                    End If
                    formRef.Show()
                    formRef.BringToFront()

                End If
                MainMenu.Tools("kSet").SharedProps.Enabled = True
            Case "mnuCustomLabel"
                ' Unlike the other gated screens, only the single-user count is refused here, so
                ' any count of 2 or more passes.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                MainMenu.Tools("kCustLabel").SharedProps.Enabled = False
                Me.Refresh()
                Dim formRef As frmCustomLabel
                formRef = frmCustomLabel.DefInstance
                If (Not formRef Is Nothing) Then
                    If gb_NonMdi = False Then
                        frmCustomLabel.DefInstance.MdiParent = Me
                    Else
                        frmCustomLabel.DefInstance.ShowInTaskbar = True
                    End If

                    ' When NoAccess is set the form is disposed instead of shown.
                    If formRef.NoAccess = True Then
                        formRef.Dispose()
                    Else
                        formRef.Show()
                        formRef.BringToFront()
                    End If

                End If

                MainMenu.Tools("kCustLabel").SharedProps.Enabled = True
            Case "kCurrencyMultiplier"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                ElseIf gvi_NumOfPaidUsers < 5 Then
                    MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
                    Exit Sub
                ElseIf gb_SecurityOn And (gi_CurrencyMultiplierSec(0) = 0 Or gi_MainSec(36) = 0) Then
                    MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
                    Exit Sub
                End If

                ' The first click creates the form and keeps it in fCurMulti so later clicks can
                ' reuse it.
                If fCurMulti Is Nothing Then
                    'UPGRADE_NOTE: Object fCurMulti may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                    fCurMulti = New frmCurrencyMultiplier

                    If gb_NonMdi = False Then
                        fCurMulti.MdiParent = Me
                    Else
                        fCurMulti.ShowInTaskbar = True
                    End If

                    fCurMulti.Show()
                    fCurMulti.BringToFront()
                    ' Read permission is checked only after Show, and the form is disposed when it
                    ' is refused. fCurMulti keeps that reference, so the next click takes the Else
                    ' branch.
                    If fCurMulti.fbAllowRead = False Then
                        fCurMulti.Dispose()
                    End If
                Else
                    ' A form that is still visible is just brought forward. A hidden one is
                    ' disposed and replaced by a new instance, which goes through the same parent,
                    ' show and permission steps.
                    If fCurMulti.Visible Then
                        fCurMulti.BringToFront()
                    Else
                        fCurMulti.Dispose()
                        'UPGRADE_NOTE: Object fCurMulti may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                        fCurMulti = Nothing
                        'UPGRADE_NOTE: Object fCurMulti may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                        fCurMulti = New frmCurrencyMultiplier

                        If gb_NonMdi = False Then
                            fCurMulti.MdiParent = Me
                        Else
                            fCurMulti.ShowInTaskbar = True
                        End If

                        fCurMulti.Show()
                        fCurMulti.BringToFront()
                        If fCurMulti.fbAllowRead = False Then
                            fCurMulti.Dispose()
                        End If

                    End If
                End If
            Case "kAutoComplete"
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                ElseIf gb_SecurityOn And gi_AutoCompleteSec(0) = 0 And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
                    Exit Sub
                End If

                ' A new form is built on every click, with no reuse. It receives the connection
                ' string, the global connection, the user ID and this form.
                Dim fAutocomp As BQAutoComplete90.frmAutoComplete = New BQAutoComplete90.frmAutoComplete(gs_ConnectString, cnGlobal, gs_UserID, Me)
                If gb_NonMdi = False Then
                    fAutocomp.MdiParent = Me
                Else
                    fAutocomp.ShowInTaskbar = True
                End If
                ' The shared auto-complete object is assigned before Show so that the form has it
                ' while it loads.
                fAutocomp.obj_AutoCompFunction = g_objAutoComp
                fAutocomp.Show()
        End Select
    End Sub
End Class
