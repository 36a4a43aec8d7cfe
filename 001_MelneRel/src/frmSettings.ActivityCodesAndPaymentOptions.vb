' Manages part of a settings form: the default activity-code pickers, the return from an invoice
' template picker, the invoice payment-option checkboxes and a time-increment field.
' fp_PopulateComboActivity loads active activities into the shared dsActivity table "AC" and binds
' the vacation, sick, holiday and comp combos to that one table. The vacation combo's layout and
' validation handlers then shape its columns and reject a code already used by another combo. The
' credit card and PayPal checkboxes turn each other off.
Imports System.Data.OleDb

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Function fp_PopulateComboActivity() As Boolean

        Dim da As OleDb.OleDbDataAdapter

        Try
            Dim strLdCd As String = "SELECT ActivityID, ActivityDescription, ActivityBillable, AC_MinHours, AC_BillRate FROM Activity WHERE IsInActive = 0 " & _
                                    "ORDER BY ActivityID;"

            da = New OleDb.OleDbDataAdapter(strLdCd, cnGlobal)

            ' Clearing the rows before Fill keeps a repeat call from appending a second copy of
            ' each activity. On the first call the table does not exist yet, and Fill creates it.
            If Not dsActivity.Tables("AC") Is Nothing Then dsActivity.Tables("AC").Rows.Clear()
            da.Fill(dsActivity, "AC")

            ' All four combos bind to the same DataTable instance, so they always offer an
            ' identical list of codes.
            cmbDefaultACVAC.DataSource = dsActivity.Tables("AC")
            cmbDefaultACVAC.DisplayMember = "ActivityID"
            cmbDefaultACVAC.ValueMember = "ActivityID"

            cmbDefaultACSICK.DataSource = dsActivity.Tables("AC")
            cmbDefaultACSICK.DisplayMember = "ActivityID"
            cmbDefaultACSICK.ValueMember = "ActivityID"

            cmbDefaultACHOL.DataSource = dsActivity.Tables("AC")
            cmbDefaultACHOL.DisplayMember = "ActivityID"
            cmbDefaultACHOL.ValueMember = "ActivityID"

            cmbDefaultACCOMP.DataSource = dsActivity.Tables("AC")
            cmbDefaultACCOMP.DisplayMember = "ActivityID"
            cmbDefaultACCOMP.ValueMember = "ActivityID"

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Return False

        Finally
            da.Dispose()
        End Try

    End Function

    Private Sub cmbDefaultACVAC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbDefaultACVAC.InitializeLayout

        Dim ult As Infragistics.Win.UltraWinGrid.UltraGridLayout
        Dim ultBnd As Infragistics.Win.UltraWinGrid.UltraGridBand
        ult = e.Layout
        ult.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

        ultBnd = ult.Bands(0)

        ' Column indexes follow the column order of the SELECT in fp_PopulateComboActivity: 0
        ' ActivityID, 1 ActivityDescription, 2 ActivityBillable, 3 AC_MinHours, 4 AC_BillRate.
        ' Reordering that query would put these captions and styles on the wrong columns.
        ultBnd.Columns(0).Header.Caption = "ID"
        ultBnd.Columns(0).Width = 90

        ultBnd.Columns(1).Header.Caption = "Description"

        ultBnd.Columns(2).Header.Caption = "Billable"
        ultBnd.Columns(2).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        ultBnd.Columns(2).Width = 50

        ultBnd.Columns(3).Header.Caption = "Min Hrs."
        ultBnd.Columns(1).Width = 180
        ultBnd.Columns(3).Width = 60
        ' The bill rate column stays in the bound data but is not shown in the dropdown.
        ultBnd.Columns(4).Hidden = True

        ultBnd = Nothing
        ult = Nothing

        ' These shared helpers run after the per-column settings above.
        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub

    Private Sub cmbDefaultACVAC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDefaultACVAC.KeyDown
        ' Key handling is passed to the shared gp_ddkeyup helper.
        gp_ddkeyup(e, sender, True)
    End Sub

    Private Sub txtMSTCeiling_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMSTCeiling.Validating
        ' Only numeric text is reformatted, for example 1500 becomes a currency string with
        ' DecimalPlaces decimals. Non-numeric text is left as typed, and validation is not
        ' cancelled.
        If IsNumeric(sender.Text) Then sender.Text = FormatCurrency(sender.Text, DecimalPlaces)
    End Sub


    ''' <summary>
    ''' Runs when the form is re-enabled after the invoice template picker closes. The picker's Tag
    ''' holds the name of the button that opened it (a disabled form may lose its ActiveControl), so
    ''' that name chooses the text box to fill. Renaming a button breaks its case here. An empty
    ''' selection leaves every field unchanged.
    ''' </summary>
    Private Sub frmSettings_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled = True Then
            ' Both objects are checked before ToString, so an unopened picker or a picker with no
            ' selection is ignored.
            If Not IsNothing(fInvSelSS) AndAlso Not IsNothing(fInvSelSS.SelectedReport) Then
                Dim strSelected As String = fInvSelSS.SelectedReport.ToString
                If strSelected <> "" Then
                    Select Case fInvSelSS.Tag
                        Case Is = "cmdDIFix"
                            txtDIFix.Text = strSelected
                        Case Is = "cmdDIHr"
                            txtDIHr.Text = strSelected
                        Case Is = "cmdDIHNTE"
                            txtDIHNTE.Text = strSelected
                        Case Is = "cmdDIMrk"
                            txtDIMrk.Text = strSelected
                        Case Is = "cmdDIOH"
                            txtDIOH.Text = strSelected
                        Case Is = "cmdDIPr"
                            txtDIPr.Text = strSelected
                        Case Is = "cmdDIRe"
                            txtDIRe.Text = strSelected
                        Case Is = "cmdDIRNTE"
                            txtDIRNTE.Text = strSelected
                        Case Is = "cmdDIMan"
                            txtDIMan.Text = strSelected
                        ' This button name does not follow the cmdDI prefix used by the other
                        ' cases.
                        Case Is = "cmdJoint"
                            txtDIJoint.Text = strSelected
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checks compare sender against each of the four combos by name, so sender's own text is
    ''' never counted as a duplicate. This handler is attached only to the vacation combo. For
    ''' example, with vacation "VAC" and sick also "VAC", focus stays on the combo. Two empty combos
    ''' also match each other and are flagged.
    ''' </summary>
    Private Sub cmbDefaultACVAC_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbDefaultACVAC.Validating
        Dim boolDupValue As Boolean = False
        If sender.name <> "cmbDefaultACVAC" And cmbDefaultACVAC.Text = sender.text Then boolDupValue = True
        If sender.name <> "cmbDefaultACSICK" And cmbDefaultACSICK.Text = sender.text Then boolDupValue = True
        If sender.name <> "cmbDefaultACHOL" And cmbDefaultACHOL.Text = sender.text Then boolDupValue = True
        If sender.name <> "cmbDefaultACCOMP" And cmbDefaultACCOMP.Text = sender.text Then boolDupValue = True
        If boolDupValue = True Then
            MsgBox("You can not assign same code to more than one.", MsgBoxStyle.Information, "Meassage")
            ' Cancelling keeps focus in the combo until the user picks a distinct code.
            e.Cancel = True
        End If
    End Sub

    Private Sub chkShowCCOnInvoices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCCOnInvoices.CheckedChanged
        ' Checking this box clears PayPal, and that box's handler does nothing when it is set to
        ' False, so the two handlers never loop. Unchecking one box does not check the other.
        If chkShowCCOnInvoices.Checked = True Then
            chkShowPayPalOnInvoices.Checked = False
        End If

    End Sub

    Private Sub chkShowPayPalOnInvoices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowPayPalOnInvoices.CheckedChanged
        If chkShowPayPalOnInvoices.Checked = True Then
            chkShowCCOnInvoices.Checked = False
        End If
    End Sub

    Private Sub lblccSignup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblccSignup.Click
        gp_RunProcess("http://www.vendor.example/ccsignup.asp")

    End Sub

    Private Sub UltraTabPageControl6_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles UltraTabPageControl6.Paint

    End Sub

    Private Sub txtSSTimeIncr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSSTimeIncr.Leave

        Try
            ' Integer.Parse throws on empty or non-integer text such as "7.5", and the Catch
            ' resets the value to 15. Zero or a negative value such as "0" or "-5" is also reset
            ' to 15, so only a positive whole number is kept.
            If Integer.Parse(txtSSTimeIncr.Text.Trim) <= 0 Then txtSSTimeIncr.Text = "15"

        Catch ex As Exception
            txtSSTimeIncr.Text = "15"

        End Try
    End Sub

    Private Sub txtSSTimeIncr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSSTimeIncr.TextChanged

    End Sub

End Class
