' Sets up the credit memo form's permissions from the global credit-memo and payment security
' arrays, prints a selected memo through the shared report routine, and limits the applied-amount
' grid and amount box to numeric input. fp_AssignSecurity either throws to stop the form or sets
' the fbAllow flags and the matching toolbar and control states that the rest of the form reads.
' Printing runs from cmdPrint_Click, which reads PayID from the selected memo row, into
' fp_PrintCreditMemo, which builds a record filter and passes it to gp_PrintReport. When
' auto-apply is checked, edits to AmtApplied are checked against the row balance and the grid
' total from ff_calTotalAmt, with grid events suspended while the handler writes back.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinTabControl
Partial Public Class frmCreditMemo
    Inherits System.Windows.Forms.Form



    ' Purpose   : Assign Security to records and also grants access
    Private Sub fp_AssignSecurity()

        ' Any value other than 1 in slot 0 denies the module: the read flag is cleared and
        ' CustomException is thrown so the caller does not go on opening the form.
        If gi_CreditMemoSec(0) <> 1 Then
            MessageBox.Show("You do not have proper permission to access this module.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Throw New CustomException
        End If

        ' Unlike the check above, only a value of exactly 0 in the payment slot denies access; any
        ' nonzero value passes.
        If gi_PaymentSec(0) = 0 Then
            MessageBox.Show("You do not have proper permission to access this module. The Payments security is not allowing you to read Credit Memos.", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            fbAllowRead = False
            Throw New CustomException
        End If

        ' Every flag starts granted and the slot checks below narrow them; read access is not
        ' revisited after this point.
        fbAllowRead = True
        fbAllowUpdate = True
        fbAllowDelete = True
        fbAllowPrint = True
        fbAllowAddNew = True

        fb_skipEmployeeControl = True
        ' With fewer than 5 paid users the employee control is skipped regardless of security;
        ' otherwise the value in slot 5 decides.
        If gvi_NumOfPaidUsers < 5 Then
            fb_skipEmployeeControl = True
        Else
            fb_skipEmployeeControl = gi_CreditMemoSec(5)
        End If

        ' Slot 4 governs adding, and the kNew toolbar button is kept in step with the flag.
        If gi_CreditMemoSec(4) = 1 Then
            fbAllowAddNew = True
            Me.TB.Tools.Item("kNew").SharedProps.Enabled = True
        Else
            fbAllowAddNew = False
            Me.TB.Tools.Item("kNew").SharedProps.Enabled = False
        End If

        ' Assign update permission if user has rights
        If gi_CreditMemoSec(1) = 1 Then
            ' Code Addition for providing update permission
            grdAppliedTo.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
            ' Slot 1 set to 1 opens the grid to edits and makes the four header fields editable.
            cmbRef.ReadOnly = False
            cmbMemo.ReadOnly = False
            cmbPayDate.ReadOnly = False
            txtDesc.ReadOnly = False


            fbAllowUpdate = True
        Else
            ' Without update rights the Save button is disabled and the same four header fields
            ' become read-only.
            Me.TB.Tools("kSave").SharedProps.Enabled = False
            cmbRef.ReadOnly = True
            cmbMemo.ReadOnly = True
            cmbPayDate.ReadOnly = True
            txtDesc.ReadOnly = True
            fbAllowUpdate = False
            ' Level data cannot be updated
        End If

        ' Assign delete permission if user has rights
        If gi_CreditMemoSec(2) = 1 Then
            'Code Addition for allowing deleting of records
            grdAppliedTo.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
            ' Slot 2 controls both row deletion in the grid and the kDelete toolbar button.
            TB.Tools("kDelete").SharedProps.Enabled = True
            fbAllowDelete = True
        Else
            'Code Addition for disallowing deleting of records
            grdAppliedTo.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            TB.Tools("kDelete").SharedProps.Enabled = False
            fbAllowDelete = False
            ' Level data cannot be deleted
        End If

        ' Assign printing permission if user has rights
        If gi_CreditMemoSec(3) = 1 Then
            ' Level data can be printed
            TB.Tools("kPrint").SharedProps.Enabled = True
            fbAllowPrint = True
        Else
            ' Level data cannot be printed
            TB.Tools("kPrint").SharedProps.Enabled = False
            fbAllowPrint = False
        End If

    End Sub

    ' Purpose   : Take care of click event for Print Button
    Private Sub cmdPrint_Click()

        ' With a memo row selected, an empty PayID ends silently; with no row selected the user is
        ' told how to pick an existing memo.
        If cmbCreditMemo.SelectedRow Is Nothing = False Then
            If cmbCreditMemo.SelectedRow.Cells("PayID").Text.ToString = "" Then
                Exit Sub
            Else
                Call fp_PrintCreditMemo(cmbCreditMemo.SelectedRow.Cells("PayID").Text.ToString)
            End If
        Else
            Dim answer As String
            answer = "To print an existing Credit Memo, Click on the Cancel button and" & Chr(13) & Chr(10)
            answer = answer & "then select the memo from the Credit Memo list box."
            MsgBox((answer), MsgBoxStyle.Information, ("BillQuick"))
        End If
    End Sub

    ' Purpose   : Prints out Credit Memo Report if the credit Memo is selected
    Private Sub fp_PrintCreditMemo(ByVal ls_PayID As String)
        Dim lsWhere As String
        Dim mLS_Sort(0) As String
        Dim mLS_Group(0) As String
        Dim lValue As String
        ' This starting path is replaced below by the one in the Payment subfolder before the
        ' report is printed.
        Dim ls_Report As String = gs_ReportDir & "Credit Memo with pay desc.rpt"

        Call gp_GetMiscRep("Credit Memo With Description")

        Const SELCOL As Integer = 2
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ls_Message As String

        ' In Visual Basic a Nothing string compares equal to "", so a Nothing PayID exits here
        ' without a message; an empty string falls through to the message below.
        If IsNothing(ls_PayID) = True And ls_PayID = "" Then Exit Sub
        If ls_PayID = "" Then
            MessageBox.Show("Payment must be of type Credit!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' From here on any runtime error jumps to the handler label, which restores the cursor and
        ' reports the error number and description.
        On Error GoTo Err_Printing_Report
        Dim s_Report As String = "Payment\Credit Memo with pay desc.rpt"
        If s_Report = "" Then Exit Sub
        ls_Report = gs_ReportDir & s_Report

        ' The PayID is upper-cased and wrapped in braces inside quotes, so PayID abc-1 gives the
        ' filter {TransactionTable.PayID} = '{ABC-1}'.
        lsWhere = "{TransactionTable.PayID} = '{" & UCase(ls_PayID) & "}'"
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call gp_PrintReport("PV", ls_Report, lsWhere, 0, mLS_Sort, mLS_Group, "", False, "", False)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

Err_Printing_Report:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ls_Message = "An unknown Error occured while opening the data file in frm_ManInv fp_Print Procedure." & Chr(10)
        ls_Message = ls_Message & " Please contact software vendor.  Error Num: " & Err.Number & ""
        ls_Message = ls_Message & " " & Chr(10) & (Err.Description)
        ' Resume clears the error state and carries on at label 2022, which shows the assembled
        ' message.
        Resume 2022
2022:   MessageBox.Show(Me, ls_Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ' Purpose   : Take care of click event for Help Button
    Private Sub cmdHelp_Click()

        Try
            ' Any exception from the help call goes to the shared handler instead of leaving the
            ' click event.
            gp_ShowHelp(193, Me)
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

    End Sub

    Private Sub gridP_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.AfterCellUpdate
        If chkAutoApply.Checked = 1 Then
            ' All grid events are switched off so that this handler's own writes to the cell,
            ' whether formatting or resetting to 0, do not raise AfterCellUpdate again; they are
            ' switched back on at the end.
            Me.gridP.EventManager.AllEventsEnabled = False

            Select Case e.Cell.Column.Key
                Case "AmtApplied"
                    ' A blank cell is set to 0 so that it can still be added into the grid total.
                    If Me.gridP.ActiveRow.Cells("AmtApplied").Text & "" <> "" Then

                        ' Amounts are only checked in new mode; in other modes the entered value
                        ' is left as typed.
                        If Me.fbInNewMode Then
                            ' Example: with Bal 100, entering 120 shows the balance message and
                            ' resets the cell to 0.
                            If Me.gridP.ActiveRow.Cells("AmtApplied").Value <= Me.gridP.ActiveRow.Cells("Bal").Value Then
                                ' ff_calTotalAmt sums every row, this one included, into
                                ' fliTotAmount; subtracting this row leaves the other rows' total,
                                ' e.g. rows of 30 and 50 (this row) give 80, which passes, and
                                ' fliTotAmount becomes 30.
                                If Me.ff_calTotalAmt >= Me.gridP.ActiveRow.Cells("AmtApplied").Value Then
                                    fliTotAmount = fliTotAmount - Me.gridP.ActiveRow.Cells("AmtApplied").Value
                                    ' The accepted amount is written back as currency text rounded
                                    ' to [Global].DecimalPlaces decimals.
                                    Me.gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(Me.gridP.ActiveRow.Cells("AmtApplied").Value, [Global].DecimalPlaces)
                                Else
                                    MessageBox.Show("Credit amount applied is lesser than amount applied to invoice(s)", "BillQuick", MessageBoxButtons.OK)
                                    Me.gridP.ActiveRow.Cells("AmtApplied").Value = 0
                                End If
                            Else
                                MessageBox.Show("Amount applied cannot be greater than balance amount.", "BillQuick", MessageBoxButtons.OK)
                                Me.gridP.ActiveRow.Cells("AmtApplied").Value = 0
                            End If

                        End If

                    Else
                        Me.gridP.ActiveRow.Cells("AmtApplied").Value = 0
                    End If

            End Select
            Me.gridP.EventManager.AllEventsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sums AmtApplied over all rows, stores the result in fliTotAmount as a side effect, and
    ''' returns that field, so callers see the cached and returned totals match.
    ''' </summary>
    Private Function ff_calTotalAmt() As Double
        Dim liCtr As Integer
        Dim liTotAmount As Double

        For liCtr = 0 To Me.gridP.Rows.Count - 1
            liTotAmount = liTotAmount + Me.gridP.Rows(liCtr).Cells("AmtApplied").Value
        Next

        fliTotAmount = liTotAmount
        Return Me.fliTotAmount
    End Function

    Private Sub mskAmount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskAmount.KeyPress
        ' Digits, Backspace (8) and period (46) pass this first filter; every other key is marked
        ' handled and dropped.
        If IsNumeric(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' The key code is then handed to the shared numeric routine, and a code of 0 afterwards
        ' rejects the key even if it passed the filter above.
        gp_DoNumKeyPress(sender, KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub mskAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskAmount.TextChanged
        Dim lsTemp As String

        lsTemp = mskAmount.Text.Replace(Chr(0), "")
        lsTemp = lsTemp.Trim
        If IsNumeric(lsTemp) Then
            lsTemp = mskAmount.Text
        Else
            lsTemp = 0
        End If
    End Sub

    Private Sub gridP_BeforeCellDeactivate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles gridP.BeforeCellDeactivate
        If gridP.ActiveCell Is Nothing = False Then
            Select Case gridP.ActiveCell.Column.Key
                Case "AmtApplied"
                    ' Only AfterCellUpdate is paused while the value is reformatted as currency,
                    ' so the auto-apply checks do not run again for a change that only affects
                    ' formatting.
                    gridP.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, False)
                    gridP.ActiveCell.Value = FormatCurrency(CDec(gridP.ActiveCell.Value), [Global].DecimalPlaces)
                    gridP.EventManager.SetEnabled(Infragistics.Win.UltraWinGrid.GridEventIds.AfterCellUpdate, True)
            End Select
        End If
    End Sub

    Private Sub gridP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridP.KeyPress

        ' The same digit, Backspace and period filter as the amount box applies to every grid
        ' column, with no shared numeric routine afterwards.
        If IsNumeric(e.KeyChar) Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 46 Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub cmbClientID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClientID.KeyUp
        ' BeginUpdate is paired with EndUpdate in Finally, which runs on every path out of the
        ' Try, early exits included.
        Me.cmbClientID.BeginUpdate()

        Try

            Select Case e.KeyCode
                Case Keys.Back, Keys.ShiftKey, Keys.ControlKey, Keys.Menu, Keys.CapsLock, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Delete
                    Me.cmbClientID.EndUpdate()
                    Exit Sub

                ' Tab, Enter and Escape close an open dropdown so the list does not stay open when
                ' the user confirms or leaves the field.
                Case Keys.Tab, Keys.Enter, Keys.Escape '9, 13, 27
                    If Me.cmbClientID.IsDroppedDown Then
                        Me.cmbClientID.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)

                    End If

            End Select
        Catch ex As Exception

        Finally
            Me.cmbClientID.EndUpdate()
        End Try

    End Sub

End Class
