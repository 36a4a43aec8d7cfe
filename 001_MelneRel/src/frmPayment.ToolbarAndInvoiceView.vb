' Handles the payment form's toolbar commands, help menus, lookup-combo events and grid edits, and
' loads payments filtered by one invoice. TB_ToolClick sends each toolbar key to a form handler,
' and checks on gvi_NumOfPaidUsers gate the integration and credit-card features. Changing the
' client or project checkbox rebuilds the drop-downs and then calls lp_ViewChanged, which clears
' the grid and totals and ends by starting a new entry through cmdNew_Click. fp_viewByInvoice
' builds its query from the fs_Select, fs_From, fs_Where and fs_Orderby arrays at index 2, fills
' f_dsCombos and copies the rows into f_PayComboTable. Editing the ApplyTo cell sets the applied
' amount from the invoice balance in fs_Bal and the unapplied remainder shown in lblRemainder.
#Region "Imports"
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports QBLink90.QBLink
Imports QBLink90
Imports BQCCProcess90
Imports Infragistics.Shared
#End Region


Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Controls"
#End Region

#Region "SBAShortcuts"

    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        ' Focus moves to the help link before any command runs, which raises Leave on the control
        ' that had focus, such as the combos handled by cmbALL_Leave.
        lnkHelp.Focus()
        Select Case e.Tool.Key
            Case "kHelp"
                cmdHelp_Click()
            Case "kPrint"
                cmdPrint_Click()
            Case "kRefresh"
                cmdRefresh_Click(True)
            Case "kSave"
                ' An active cell may still hold uncommitted text, and leaving edit mode writes it
                ' into the row so cmdUpdate_Click sees the edited value.
                If Not gridP.ActiveCell Is Nothing Then
                    gridP.PerformAction(UltraGridAction.ExitEditMode)
                End If

                ' False is passed here, while cmdCC_Click passes True when it saves a credit-card
                ' payment.
                cmdUpdate_Click(False)
            Case "kDelete"
                cmdDelete_Click()
            Case "kNew"
                cmdNew_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kQuickBooks"
                ' When gvi_NumOfPaidUsers is exactly 1, a message is shown and cmdSentoQB_Click is
                ' not called.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("Integration with QuickBooks is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                    Exit Sub
                End If
                cmdSentoQB_Click()
            Case "kSBA"
                ' The same one-paid-user check guards the other accounting export.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("Integration with Microsoft Office Accounting is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                Else
                    cmdSentoSBA_Click()
                End If
            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()
            Case "kBestFit"
                fp_BestFit()
            Case "kCancel"
                cmdCancel_Click()
            Case "kClientMemo"
                chkClientMemo_CheckedChanged()
        End Select

    End Sub

    Private Sub fp_BestFit()
        Dim blnval As Boolean
        ' Best fit and auto fit exclude each other: turning best fit on unchecks the auto-fit
        ' button and sizes the columns to their content, and turning it off sets the grid's
        ' AutoFitStyle to None.
        blnval = CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        If blnval Then
            CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            Dim objCustom As New clsCustomizeGridControl
            objCustom.PerformBestFit(gridP, True)
        Else
            gridP.DisplayLayout.AutoFitStyle = AutoFitStyle.None
        End If
    End Sub

    Private Sub chkClientMemo_CheckedChanged()
        ' Showing the client memo takes 70 pixels from the grid's height and hiding it gives them
        ' back, so the height stays balanced only if each check and each uncheck reaches this
        ' method once.
        If CType(TB.Tools("kClientMemo"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            gridP.Height = gridP.Height - 70
        Else
            gridP.Height = gridP.Height + 70
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Each help menu item opens help with its own fixed topic number and the form as owner.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        'help menu
        gp_ShowHelp(95, Me)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        'help menu
        gp_ShowHelp(345, Me)
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        'help menu
        gp_ShowHelp(143, Me)
    End Sub

    ''' <summary>
    ''' Rebuilds f_PayComboTable with the payments for the invoice typed in cmbInv, optionally
    ''' adding archived voided rows, and leaves the shared fs_Where and fs_WhereVoid entries at
    ''' index 2 set for later queries.
    ''' </summary>
    Private Sub fp_viewByInvoice()
        'Shows all clients and all projects filtered by a specific invoice
        Dim cmd As New OleDbCommand
        Dim ls_SelectStmt As String
        Dim dr As DataRow
        Try
            With cmd
                Cursor.Current = Cursors.WaitCursor
                .CommandType = CommandType.Text

                .Connection = cnGlobal
                ' The timeout is read through gf_GetRegSetting, with "90" passed as its default
                ' argument.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            End With

            ' An empty invoice box clears both filters, so the query returns every row the base
            ' select covers. Otherwise single quotes are doubled (12'A becomes 12''A) so that the
            ' number stays inside the SQL literal.
            If cmbInv.Text = "" Then
                fs_Where(2) = String.Empty
                fs_WhereVoid(2) = String.Empty
            Else
                Dim ls_InvNum As String = Replace(cmbInv.Text, "'", "''")
                fs_Where(2) = " WHERE TransactionTable.TransactionInvNum = '" & ls_InvNum & "' "
                fs_WhereVoid(2) = " WHERE TransactionArchive.TransactionInvNum = '" & ls_InvNum & "' "
            End If

            ls_SelectStmt = fs_Select(2) & fs_From(2) & fs_Where(2) & fs_Orderby(2)
            ' With voided payments shown, rows from TransactionArchive are added through UNION
            ' using the void-side clauses, and UNION also drops rows that are exact duplicates.
            If chkShowVoid.Checked = True Then
                ls_SelectStmt = ls_SelectStmt & " UNION "
                ls_SelectStmt = ls_SelectStmt & fs_SelectVoid(2) & fs_FromVoid(2) & fs_WhereVoid(2)

                ls_SelectStmt = ls_SelectStmt & ";"
            Else
                ls_SelectStmt = ls_SelectStmt & ";"
            End If

            cmd.CommandText = ls_SelectStmt
            f_daPayment.SelectCommand = cmd

            ' Clearing the existing Payment table first keeps Fill from merging the new rows into
            ' the previous result.
            If Not f_dsCombos.Tables.Item("Payment") Is Nothing Then
                f_dsCombos.Tables.Item("Payment").Clear()
            End If

            f_daPayment.Fill(f_dsCombos, "Payment")

            ' The combo table is emptied and refilled rather than bound directly, so its PaymentID
            ' can be a fresh sequence.
            f_PayComboTable.Clear()

            Dim Tmptable As DataTable

            Tmptable = f_dsCombos.Tables("Payment")

            For i As Integer = 0 To Tmptable.Rows.Count - 1
                dr = f_PayComboTable.NewRow

                ' PaymentID is a 1-based position in the result order, so the first row gets 1
                ' whatever its PayID is.
                dr("PaymentID") = i + 1
                ' Appending "" turns DBNull into an empty string and other values into their text.
                dr("ClientID") = Tmptable.Rows(i)("ClientID") & ""
                dr("PayID") = Tmptable.Rows(i)("PayID")
                dr("PayDate") = Tmptable.Rows(i)("PayDate") & ""
                dr("PayAmt") = Tmptable.Rows(i)("PayAmt") & ""
                dr("PayRef") = Tmptable.Rows(i)("PayRef") & ""
                dr("PayMethod") = Tmptable.Rows(i)("PayMethod") & ""
                dr("PayMemo") = Tmptable.Rows(i)("PayMemo") & ""
                dr("TransactionInvNum") = Tmptable.Rows(i)("TransactionInvNum") & ""
                dr("IsVoid") = Tmptable.Rows(i)("IsVoid") & ""
                dr("TransactionPayAmtApplied") = Tmptable.Rows(i)("TransactionPayAmtApplied") & ""
                'Cutover Retainer
                If IsDBNull(Tmptable.Rows(i)("PayRetainer")) = False Then
                    dr("PayRetainer") = Tmptable.Rows(i)("PayRetainer") & ""
                End If
                f_PayComboTable.Rows.Add(dr)
            Next

            Tmptable = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message & Chr(13) & Chr(10) & "(" & ex.StackTrace & ")" & Chr(13) & Chr(10), "Message")
        Finally
            ' The command is disposed and the cursor restored whether or not the load succeeded.
            cmd.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the project journal dialog in insert mode for the active row's project, as a fixed 585
    ''' by 326 window with the current user as employee.
    ''' </summary>
    Private Sub gridP_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.ClickCellButton
        ' When gi_PaymentSec(1) is 0 the click does nothing.
        If gi_PaymentSec(1) = 0 Then ' view permission only
        ElseIf gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite.", MsgBoxStyle.Information, "Message")
        Else
            Dim OJF As frmProjectJournal = frmProjectJournal.Instance
            OJF.bInsertMode = True
            OJF.Size = New System.Drawing.Size(585, 326)
            OJF.MinimumSize = New System.Drawing.Size(585, 326)
            OJF.MaximumSize = New System.Drawing.Size(585, 326)
            OJF.MaximizeBox = False
            OJF.MinimizeBox = False
            OJF.StartPosition = FormStartPosition.CenterScreen
            OJF.ls_ProjectID = gridP.ActiveRow.Cells("ProjectID").Value & ""
            OJF.ln_JournalType = enumJournalType.entTimeBilledJE
            OJF.ls_EmployeeID = gs_UserID
            ' The link ID is the row's trimmed Row cell text followed by "{}", so row 3 gives
            ' "3{}".
            OJF.ls_LinkID = gridP.ActiveRow.Cells("row").Text.Trim & "{}"
            OJF.ShowDialog()

            ' The flag is set after the dialog closes, whether or not an entry was saved.
            fb_DeleteJournalEntries = True
        End If
    End Sub

    ''' <summary>
    ''' Credit-card processing needs at least five paid users, the method set to "Credit Card" and a
    ''' merchant account. Only then does it save through cmdUpdate_Click(True).
    ''' </summary>
    Private Sub cmdCC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCC.Click
        If gvi_NumOfPaidUsers < 5 Then
            MsgBox("This feature is not available in BillQuick Lite and BillQuick Basic", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If
        If cmbMethod.Text <> "Credit Card" Then
            Dim lineMsg As String = "BillQuick allows you to process payments via credit card. To do so,"
            lineMsg &= ControlChars.NewLine & "please make sure the payment method selected is ""Credit Card"" and"
            lineMsg &= ControlChars.NewLine & "you have applied the payment amount to open invoices." & ControlChars.NewLine
            MsgBox(lineMsg, MsgBoxStyle.Information, "BillQuick")
            Exit Sub
        End If
        If Not gf_HasMerchantAccount() Then Exit Sub
        cmdUpdate_Click(True)
    End Sub

    Private Sub cmbViewBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbViewBy.SelectedIndexChanged

    End Sub

    Private Sub gridP_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridP.CellChange
        Try
            Select Case e.Cell.Column.Key
                Case "ApplyTo"
                    ' Checking ApplyTo adds the smaller of the invoice balance and the remainder
                    ' to AmtApplied, with ties taking the balance. For example, a balance of 300,
                    ' a remainder of 120 and 50 already applied give 170. Unchecking resets
                    ' AmtApplied to zero.
                    If e.Cell.Text = "True" Or e.Cell.Value = True Then
                        'Applying Payment for previous invoice With less value need to add remainder to Balance Field
                        If CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) > CDbl(lblRemainder.Text) Then
                            gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(lblRemainder.Text) + gridP.ActiveRow.Cells("AmtApplied").Value, DecimalPlaces)
                        Else
                            gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(CDbl(fs_Bal(CShort(gridP.ActiveRow.Cells("Row").Text))) + gridP.ActiveRow.Cells("AmtApplied").Value, DecimalPlaces)
                        End If

                    Else
                        gridP.ActiveRow.Cells("AmtApplied").Value = FormatCurrency(0, DecimalPlaces)
                    End If
            End Select
        Catch ex As Exception
            ' Any failed conversion, such as a blank remainder label after lp_ViewChanged, cancels
            ' the cell edit.
            e.Cell.CancelUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Maps a payment method name to a one-character code without regard to case, so "Money Order"
    ''' gives "9". Any name not listed falls back to "1", the same code as CHECK.
    ''' </summary>
    Public Function lf_PayMethodValue(ByVal strMethodString As String) As String
        Select Case strMethodString.ToUpper
            Case "CASH"
                lf_PayMethodValue = "2"
            Case "CHECK"
                lf_PayMethodValue = "1"
            Case "CREDIT"
                lf_PayMethodValue = "3"
            Case "CREDIT CARD"
                lf_PayMethodValue = "7"
            Case "DEBIT"
                lf_PayMethodValue = "6"
            Case "EFT"
                lf_PayMethodValue = "8"
            Case "MONEY ORDER"
                lf_PayMethodValue = "9"
            Case "WRITEOFF"
                lf_PayMethodValue = "4"
            Case "OTHER"
                lf_PayMethodValue = "5"
            Case "USE RETAINER"
                lf_PayMethodValue = "A"
            Case Else
                lf_PayMethodValue = CStr(1)
        End Select
    End Function

    Private Sub cmbClient_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbClient.KeyDown, cmbInv.KeyDown, cmbProj.KeyDown
        ' The client, invoice and project combos share this key handler.
        gp_ddkeyup(e, sender, True)
    End Sub

    ''' <summary>
    ''' Leaving any of the three lookup combos with text in it refreshes the payments, passing False
    ''' where the toolbar's refresh passes True.
    ''' </summary>
    Private Sub cmbALL_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClient.Leave, cmbInv.Leave, cmbProj.Leave
        Try
            If sender.Text <> "" Then
                cmdRefresh_Click(False)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbPay_AfterDropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.AfterDropDown
        ' Sets the selection length to the full text length after the list opens. The click
        ' handler below does the same.
        cmbPay.Textbox.SelectionLength = Len(cmbPay.Text)
    End Sub

    Private Sub cmbPay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPay.Click
        cmbPay.Textbox.SelectionLength = Len(cmbPay.Text)
    End Sub

    Private Sub chkClient_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClient.Leave
        ' While no active client exists, leaving the checkbox unchecks it again.
        If blnNoActiveClient = True Then
            chkClient.Checked = False
            Exit Sub
        End If
    End Sub

    Private Sub chkClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClient.CheckedChanged, chkProject.CheckedChanged
        ' Until blnIsLoaded is set, checkbox changes made during setup do not rebuild the lists.
        If Not blnIsLoaded Then Exit Sub
        cmbInv.Text = ""
        Dim strquery As String
        strquery = "SELECT ClientID FROM Client WHERE Status = 'Active';"
        ' An empty scalar result means no client has Status 'Active'. The message shows only when
        ' the flag was not already set, and the flag then stays true so that chkClient_Leave
        ' unchecks the box.
        If gf_ExecuteQueryScalar(strquery, Nothing) = "" Then
            If blnNoActiveClient = False Then
                MessageBox.Show("There are no Active " & gs_Client_CusLabels(0), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            blnNoActiveClient = True
            Exit Sub
        End If
        blnNoActiveClient = False
        fp_FillDropDowns()
        lp_ViewChanged()

    End Sub

    ''' <summary>
    ''' Switches the lookup controls to match cmbViewBy, loads the client or project lists, and then
    ''' resets the grid and starts a new payment. The Invoice view only enables cmbInv here and
    ''' loads nothing.
    ''' </summary>
    Private Sub lp_ViewChanged()
        Try
            Dim ls_Viewby As String = cmbViewBy.Text.Trim
            Select Case ls_Viewby
                Case gs_Client_CusLabels(0)
                    Label2.Text = gs_Client_CusLabels(0) & " ID"
                    cmbClient.Enabled = True
                    cmbProj.Enabled = True
                    cmbInv.Enabled = False
                    chkClient.Enabled = True
                    chkProject.Enabled = False
                    cmbInv.SendToBack()
                    fp_viewByClients()
                Case gs_Project_CusLabels(0)
                    cmbInv.Enabled = False
                    cmbProj.Enabled = True
                    If fb_SelfOnly = True Then
                        ' In self-only mode the project list is limited to projects whose
                        ' EmployeeID is the current user, with quotes doubled.
                        fs_Where(3) = " WHERE (Project.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') "
                    Else
                        fs_Where(3) = String.Empty
                    End If
                    fp_viewByProjects()

                    chkClient.Enabled = False
                    chkProject.Enabled = True
                Case "Invoice"
                    Label2.Text = "Invoice #"
                    cmbProj.Enabled = False
                    cmbClient.Enabled = False
                    cmbInv.Enabled = True
                    cmbClient.SendToBack()
                    chkClient.Enabled = False
                    chkProject.Enabled = False
            End Select

            ' Whatever the view, the totals and the payment table are cleared.
            ' fp_SaveReadGridColumns(True) is called while the grid is still bound, before its
            ' DataSource is set to Nothing.
            lblNetBal.Text = String.Empty
            lblRemainder.Text = String.Empty

            f_PaymenTable.Clear()
            gridP.PerformAction(UltraGridAction.LastCellInRow)

            fp_SaveReadGridColumns(True)
            gridP.DataSource = Nothing
            cmdNew_Click()

        Catch ex As Exception
            MessageBox.Show(ex.Message & Chr(13) & Chr(10) & "(" & ex.StackTrace & ")" & Chr(13) & Chr(10), "Message")
        End Try
    End Sub

#Region "Code Added for Auto Complete in Rich Text Box"

    Private Sub txtCliNotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCliNotes.KeyDown
        ' Each key press goes to the shared auto-complete helper so it can follow what is typed in
        ' the notes box.
        g_objAutoComp.cf_traceKey(txtCliNotes, e)
    End Sub

#End Region

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        'help menu
        gp_ShowHelp(284, Me)
    End Sub

    Private Sub cmbPay_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles cmbPay.InitializeRow
        'Put void payment rows in grey font.
        If chkShowVoid.Checked = True AndAlso e.Row.Cells.Item("IsVoid").Value = "1" Then
            e.Row.Appearance.ForeColor = System.Drawing.Color.Gray
        End If
    End Sub

    Private Sub cmbProj_BeforeDropDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbProj.BeforeDropDown
        ' Each time the list opens, it is made as wide as the combo itself.
        cmbProj.DropDownWidth = cmbProj.Width
    End Sub

    Private Sub lnkHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkHelp.MouseDown
        ' The help context menu opens at offset (3, 15) from the link's top-left corner.
        cmHelp.Show(lnkHelp, New Point(3, 15))
    End Sub

    Private Sub gridP_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridP.BeforeColumnChooserDisplayed
        ' The column chooser dialog is set up with 300 and an empty string before it is shown.
        gp_CustomizeColChooserDialog(e, 300, "")
    End Sub

End Class
