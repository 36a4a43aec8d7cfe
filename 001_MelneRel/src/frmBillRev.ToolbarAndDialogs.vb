' Dispatches the form's toolbar commands and hosts the helpers behind them. Covered are grid
' column fitting, the bill-review change dialog, the write-up/write-down editor, the row details
' popup and the minimum-bill-amount box. TB_ToolClick first commits any pending edit in the
' invoice cell, then routes each tool key to a command routine. The state buttons carry shared
' state: auto-fit and best-fit clear each other, and kPercent drives blnUsePercent. The
' minimum-amount box relies on its Enter handler capturing the old value before Validating can
' restore it, and the combo layout handlers set columns before the shared styling helpers run.
#Region "Imports"
Imports C1.Win.C1Spell.ContextControls
Imports C1.Win.C1Spell
Imports System.Runtime.InteropServices
Imports System.Reflection.Assembly
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Win32
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Shared

#End Region

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Variables"

#End Region

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        ' If the active cell is the invoice-number cell, edit mode is exited first so its pending
        ' edit reaches the row before any command reads the grid; this assumes ActiveRow is set
        ' whenever ActiveCell is.
        If gridBR.ActiveCell IsNot Nothing Then
            If gridBR.ActiveCell Is gridBR.ActiveRow.Cells("Inv") Then
                gridBR.PerformAction(UltraGridAction.ExitEditMode)
            End If
        End If


        ' Each key maps to one action; a key not listed here falls through and nothing happens.
        Select Case e.Tool.Key

            Case "kRefresh"
                cmdBegin_Click()
                ' After a refresh the retainer is re-applied only if the auto-apply state button
                ' is checked, passing True, whereas clicking that button itself calls the routine
                ' with no argument.
                If CType(Me.TB.Tools("kAutoApplyRetainer"), StateButtonTool).Checked Then subAutoApplyRetainer(True)

            Case "kHelp"
                Try
                    ' Help failures go to the shared exception handler rather than escaping the
                    ' event.
                    gp_ShowHelp(67, Me)
                Catch ex As Exception
                    gp_ExceptionHandler(ex)
                End Try
            Case "kPrint"
                cmdPreview_Click()
            Case "kClose"
                cmdClose_Click()
            Case "kAutofit"
                With gridBR.DisplayLayout
                    ' Auto-fit and best-fit are kept mutually exclusive: checking auto-fit
                    ' unchecks best-fit and stretches all columns to the grid width, while
                    ' unchecking it turns auto-fit style off.
                    If CType(TB.Tools("kAutoFit"), StateButtonTool).Checked Then
                        CType(TB.Tools("kBestFit"), StateButtonTool).Checked = False
                        .AutoFitStyle = AutoFitStyle.ResizeAllColumns
                    Else
                        .AutoFitStyle = AutoFitStyle.None
                    End If
                End With
            Case "kBestFit"
                fp_BestFit()
            Case "kGo"
                lblSearch_LinkClicked()
            Case "kSelect"
                cmdSelectAll_Click()
            Case "kBillSel"
                cmdBillAll_Click()
            Case "kTime"
                cmdTD_Click()
            Case "kExp"
                cmdED_Click()
            Case "kMemo"
                cmdMemo_Click()
            Case "kPrintPre"
                cmdPP_Click()
            Case "kProcess"
                cmdProcess_Click()
            Case "kDraft"
                cmdDrfInv_Click()
            Case "kAdd"
                cmdAdd_Click()
            Case "kChange"
                subShowBRChange()
            Case "kWUD"
                ' With a single paid user the write-up/write-down command is refused with a
                ' message instead of opening the editor.
                If gvi_NumOfPaidUsers = 1 Then
                    MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
                Else
                    cmdWUD_Click()
                End If
            Case "kDetails"
                subShowPopUp()


            Case "kCalc"
                gp_ShowCalculator()
            Case "kAutoApplyRetainer"
                subAutoApplyRetainer()
            Case "kPercent"
                ' The flag and the label's visibility follow the button's checked state as it
                ' stands after the click, so they always change together.
                If Not CType(TB.Tools("kPercent"), StateButtonTool).Checked Then
                    blnUsePercent = False
                    lblPercentComplete.Visible = False
                Else
                    blnUsePercent = True
                    lblPercentComplete.Visible = True
                End If
            Case "kShowActiveOnly"
                ' Any failure while refilling the combos is reported, and then the form closes.
                Try
                    subFillCombos(True)
                Catch ex As Exception
                    gp_ExceptionHandler(ex)
                    Me.Close()
                End Try
            Case "kShowVendors"
                ' Same refill as kShowActiveOnly but with no Try, so an exception here leaves the
                ' event unhandled and the form stays open.
                subFillCombos(True)

        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the kAutofit case: when best-fit is checked it clears auto-fit and has the grid
    ''' customizer size columns to their content; when unchecked it only switches auto-fit style
    ''' off.
    ''' </summary>
    Private Sub fp_BestFit()
        If CType(TB.Tools("kBestFit"), StateButtonTool).Checked Then
            CType(TB.Tools("kAutofit"), StateButtonTool).Checked = False

            Dim objClass As New clsCustomizeGridControl
            objClass.PerformBestFit(gridBR, True)
        Else
            gridBR.DisplayLayout.AutoFitStyle = AutoFitStyle.None
        End If

    End Sub

    Private Sub subShowBRChange()
        If gridBR.Rows.Count = 0 Then Exit Sub

        ' With nothing selected, the active row is selected so the dialog has a row to act on.
        If gridBR.Selected.Rows.Count = 0 AndAlso gridBR.ActiveRow IsNot Nothing Then
            gridBR.ActiveRow.Selected = True
        End If

        ' Element 1 of gi_BillReviewSec acts as the permission gate for this dialog; zero means
        ' the user is turned away.
        If CDbl(gi_BillReviewSec(1)) = 0 Then
            MessageBox.Show("You need a higher level of permissions to access this feature.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            If gridBR.Selected.Rows.Count = 0 Then Exit Sub
            Dim frmNew As New frmBRChange
            ' The dialog opens with the next invoice number, an unchecked invoice box and its
            ' dirty flag cleared.
            frmNew.txtInvNum.Text = fp_GetNextInvNo()
            frmNew.chkInvNum.Checked = False
            frmNew.blnIsDirty = False
            ' Any result other than Yes decrements the number inside braces in strTempInvNum and
            ' keeps its width. For example, "INV-{1000}-A" splits into "INV-", "1000" and "-A";
            ' 1000−1 gives "999", one zero is padded back, and the result is "INV-{0999}-A".
            If frmNew.ShowDialog() <> Windows.Forms.DialogResult.Yes Then
                Dim intFound As Integer = strTempInvNum.IndexOf("{")

                If intFound >= 0 Then
                    ' The closing brace is searched from the opening brace onward; if either brace
                    ' is missing the string is left as it was.
                    Dim intSndFound As Integer = strTempInvNum.IndexOf("}", intFound)
                    If intSndFound > 0 And intSndFound > intFound Then
                        Dim strBeg As String = strTempInvNum.Substring(0, intFound)
                        Dim strOld As String, strEnd As String
                        strOld = strTempInvNum.Substring(intFound + 1, intSndFound - intFound - 1)
                        strEnd = strTempInvNum.Substring(intSndFound + 1)
                        Dim intLen As Integer = strOld.Length
                        Dim intDiff As Integer
                        Dim strNew As String
                        ' Convert.ToInt64 throws when the braced text is not an integer; when
                        ' decrementing makes the text longer, as "0" becoming "-1", intDiff is
                        ' negative and no zeros are added.
                        strOld = Convert.ToString(Convert.ToInt64(strOld) - 1)
                        strNew = ""
                        intDiff = intLen - strOld.Length
                        Dim iz As Int16
                        For iz = 0 To intDiff - 1
                            strNew = strNew & "0"
                        Next
                        strTempInvNum = strBeg & "{" & strNew & strOld & "}" & strEnd
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtminBillAmt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtminBillAmt.Validating
        ValidateMinBillAmt()
    End Sub

    Private Sub txtminBillAmt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtminBillAmt.Enter
        ' Saves the current amount on entry so a failed validation can put it back; CDec throws if
        ' the text cannot be converted.
        strBeforechgMinBill = CDec(txtminBillAmt.Text.Trim())
    End Sub

    ''' <summary>
    ''' A blank entry becomes 0. The text is then parsed as currency only as a check, reformatted
    ''' for display, and saved to settings as a plain number under FRMBILLREV/MINAMT.
    ''' </summary>
    Private Sub ValidateMinBillAmt()

        Try
            If txtminBillAmt.Text.Trim() = "" Then
                txtminBillAmt.Text = "0"
            End If

            Decimal.Parse(txtminBillAmt.Text.Trim(), Globalization.NumberStyles.Currency)
            txtminBillAmt.Text = FormatCurrency(txtminBillAmt.Text.Trim(), DecimalPlaces)
            ' The formatted currency text is parsed back into a number so the stored setting holds
            ' digits rather than the display string.
            Call ff_WriteSettings("FRMBILLREV", "MINAMT", Convert.ToString(Double.Parse(txtminBillAmt.Text.Trim(), Globalization.NumberStyles.Currency)))

        Catch ex As OverflowException
            MessageBox.Show("Value is too large.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtminBillAmt.Text = FormatCurrency(strBeforechgMinBill, DecimalPlaces)

        Catch ex As Exception
            MessageBox.Show("Value is not Valid.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtminBillAmt.Text = FormatCurrency(strBeforechgMinBill, DecimalPlaces)

        End Try

    End Sub


    Private Sub cmdWUD_Click()

        If gridBR.Rows.Count = 0 Then Exit Sub
        If gridBR.Selected.Rows.Count = 0 Then
            ' Falls back to the active row; with neither a selection nor an active row the command
            ' quits silently.
            If gridBR.ActiveRow IsNot Nothing Then gridBR.ActiveRow.Selected = True Else Exit Sub
        End If
        Dim i As Integer = gridBR.Selected.Rows.Count

        If gridBR.Rows.Count = 0 Or i = 0 Then
            MessageBox.Show("Please select a row to edit the Write-up / Write-Down.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf i > 1 Then
            MessageBox.Show("You have selected multiple rows." & Chr(13) & "Please select only one row to edit the Write-up / Write-Down.", "BillQuick", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        ElseIf Convert.ToDouble(gridBR.ActiveRow.Cells("Hrs").Text) = 0.0 Then
            MessageBox.Show("There are no Hours available for Write-Up or Write-Down.", "BillQuick", MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        Else

            Dim blnEnable As Boolean
            ' The button is disabled while the modal editor is open and afterwards set back to its
            ' earlier state; the Catch ensures this restore runs even if showing the editor fails.
            blnEnable = TB.Tools.Item("kWUD").SharedProps.Enabled
            TB.Tools.Item("kWUD").SharedProps.Enabled = False
            Try
                ' The editor's shared instance is given the project and date range before
                ' ShowDialog, and & "" turns a Nothing cell text into an empty string.
                With frmEditWUD.DefInstance
                    .BillingProjectID = gridBR.ActiveRow.Cells("ProjectID").Text & ""
                    .BillingProjectName = gridBR.ActiveRow.Cells("Description").Text & ""
                    .BillingDateFrom = dateFrom.Text
                    .BillingDateTo = dateTo.Text
                    .ShowDialog()

                End With
            Catch ex As Exception
                gp_ExceptionHandler(ex)
            End Try

            TB.Tools.Item("kWUD").SharedProps.Enabled = blnEnable

        End If


    End Sub

    Private Sub cboCG_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCG2.Validating, cboEG.Validating, cboEG2.Validating, cboPG.Validating, cboPG2.Validating, cboCG.Validating, cmbProject2.Validating, cmbEmp2.Validating, cmbProject.Validating, cmbClient.Validating, cmbEmp.Validating, cmbClient2.Validating, cboClientMgr.Validating, cboClientMgr2.Validating, cboContractType.Validating, cboContractType2.Validating
        ' On validation, the typed text of each listed combo passes through gf_CleanString2; the
        ' sender cast means only UltraCombo controls can be wired here.
        CType(sender, UltraCombo).Text = gf_CleanString2(CType(sender, UltraCombo).Text)
    End Sub

    Private Sub dateFrom_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dateTo.GotFocus, dateFrom.GotFocus

        ' Selecting all on focus lets typing replace the whole date rather than insert into it.
        CType(sender, UltraWinEditors.UltraDateTimeEditor).SelectAll()

    End Sub

    ''' <summary>
    ''' Reuses the main form's wizard menu handler by building the click arguments for its
    ''' menuPhasedInv tool, as if that menu item had been clicked.
    ''' </summary>
    Private Sub llblPhasedInv_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblPhasedInv.LinkClicked
        Dim objTB As ToolBase

        With frmMain.DefInstance
            objTB = .MainMenu.Tools.Item("menuPhasedInv")
            .mnuWizards(.MainMenu, New ToolClickEventArgs(objTB, Nothing))
        End With

    End Sub

    Private Sub cboClientMgr_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboClientMgr.InitializeLayout, cboClientMgr2.InitializeLayout
        Dim Layout As UltraGridLayout = e.Layout
        Dim band As UltraGridBand
        Dim intCt As Integer

        Layout.ScrollBounds = ScrollBounds.ScrollToFill
        band = Layout.Bands(0)
        band.Columns("EmployeeID").Header.Caption = "ID"
        band.Columns("EmployeeID").Width = 200
        band.Columns("EmpLName").Header.Caption = "Last Name"
        band.Columns("EmpFName").Header.Caption = "First Name"
        band.Columns("EmpMI").Header.Caption = "MI"
        band.Columns("IsSub").Style = ColumnStyle.CheckBox
        band.Columns("IsSub").Header.Caption = "Sub"

        ' Any column outside the five named keys is hidden, so extra columns coming from the data
        ' source stay out of the dropdown.
        For intCt = 0 To band.Columns.Count - 1
            If Not (band.Columns.Item(intCt).Key = "EmployeeID" Or _
                band.Columns.Item(intCt).Key = "EmpLName" Or _
                band.Columns.Item(intCt).Key = "EmpFName" Or _
                band.Columns.Item(intCt).Key = "EmpMI" Or _
                band.Columns.Item(intCt).Key = "IsSub") Then
                band.Columns.Item(intCt).Hidden = True
            End If
        Next

        band = Nothing
        Layout = Nothing

        ' The shared layout, colour and first-row helpers run after the captions and hidden
        ' columns are set; the first row is labelled "All Managers".
        Call gp_SetGridlayout(e, False)
        Call gp_SetColorScheme(sender, False, False, True)
        Call gp_SetFirstRowStyle(CType(sender, UltraWinGrid.UltraCombo), 0, "All Managers")
    End Sub

    Private Sub cboContractType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboContractType.InitializeLayout, _
        cboContractType2.InitializeLayout
        Dim Layout As UltraGridLayout = e.Layout

        Layout.ScrollBounds = ScrollBounds.ScrollToFill
        ' Only the first column is captioned; the first row is labelled "All Contracts".
        Layout.Bands(0).Columns(0).Header.Caption = "Contract Type"

        Layout = Nothing

        Call gp_SetGridlayout(e, False)
        Call gp_SetColorScheme(sender, False, False, True)
        Call gp_SetFirstRowStyle(CType(sender, UltraWinGrid.UltraCombo), 0, "All Contracts")

        ' This applies to whichever combo raised the event.
        e.Layout.Override.ColumnAutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
    End Sub
    ''' <summary>
    ''' Applies the colour scheme and the saved dropdown preferences, keyed by this form's name and
    ''' each combo's first-band column count, to a fixed set of 18 combos. Adding a combo means
    ''' enlarging the array and the loop bound together.
    ''' </summary>
    Private Sub subSetColorPreferences()
        Dim intCol As Int16
        Dim objCtls(17) As UltraWinGrid.UltraCombo
        objCtls(0) = cmbProject
        objCtls(1) = cmbProject2
        objCtls(2) = cmbEmp
        objCtls(3) = cmbEmp2
        objCtls(4) = cmbClient
        objCtls(5) = cmbClient2
        objCtls(6) = cmbViewBy
        objCtls(7) = cboCG
        objCtls(8) = cboCG2
        objCtls(9) = cboEG
        objCtls(10) = cboEG2
        objCtls(11) = cboPG
        objCtls(12) = cboPG2
        objCtls(13) = cboClientMgr
        objCtls(14) = cboClientMgr2
        objCtls(15) = cboContractType
        objCtls(16) = cboContractType2
        objCtls(17) = cmbPeriod
        For intCol = 0 To 17
            gp_SetColorScheme(objCtls(intCol), False, False, True)
            gp_GetPreferencesDropDowns2(Me.Name, objCtls(intCol), objCtls(intCol).DisplayLayout.Bands(0).Columns.Count)
        Next
    End Sub

    Private Sub subShowPopUp()

        ' Without an active row there is nothing to show, so the popup is not created.
        If gridBR.ActiveRow Is Nothing Then Exit Sub

        Dim frm As New frmBRPopUp

        With frm
            ' Each popup property takes the trimmed text of one active-row cell; every key used
            ' here must exist in the grid's band or the cell lookup fails.
            .joint = gridBR.ActiveRow.Cells("Joint").Text.Trim
            .InvNum = gridBR.ActiveRow.Cells("Inv").Text.Trim
            .PONum = gridBR.ActiveRow.Cells("ProjectPONum").Text.Trim
            .ProjectID = gridBR.ActiveRow.Cells("ProjectID").Text.Trim
            .PName = gridBR.ActiveRow.Cells("Description").Text.Trim
            .ClientID = gridBR.ActiveRow.Cells("ClientID").Text.Trim
            .Manager = gridBR.ActiveRow.Cells("ProjMgr").Text.Trim
            .Type = gridBR.ActiveRow.Cells("ContractType").Text.Trim
            .Amount = gridBR.ActiveRow.Cells("ContractAmount").Text.Trim
            .DueDate = gridBR.ActiveRow.Cells("DueDate").Text.Trim
            .Billed = gridBR.ActiveRow.Cells("AmtBilled").Text.Trim
            .Paid = gridBR.ActiveRow.Cells("AmtPaid").Text.Trim
            .Owed = gridBR.ActiveRow.Cells("AmtOwed").Text.Trim
            .Hrs = gridBR.ActiveRow.Cells("Hrs").Text.Trim
            .Billable = gridBR.ActiveRow.Cells("AmtBillable").Text.Trim
            .Exp = gridBR.ActiveRow.Cells("Exp").Text.Trim
            .RetPaid = gridBR.ActiveRow.Cells("RetPaid").Text.Trim
            .RetAvailP = gridBR.ActiveRow.Cells("RetAvail").Text.Trim
            .RetAvailC = gridBR.ActiveRow.Cells("ClientRetAvail").Text.Trim
            .Disc = gridBR.ActiveRow.Cells("Discount").Text.Trim
            .Retainer = gridBR.ActiveRow.Cells("Retainer").Text.Trim
            .NetBill = gridBR.ActiveRow.Cells("AmtNextDue").Text.Trim
            .Bill = gridBR.ActiveRow.Cells("Bill").Text.Trim
            .ServiceAmt = gridBR.ActiveRow.Cells("ServiceAmt").Text.Trim
            .ExpAmt = gridBR.ActiveRow.Cells("ExpAmt").Text.Trim
            .ServiceTax = gridBR.ActiveRow.Cells("ServiceTaxAmt").Text.Trim
            .ExpTax = gridBR.ActiveRow.Cells("ExpTaxAmt").Text.Trim
            .InvDate = gridBR.ActiveRow.Cells("InvDate").Text.Trim
            .ContactID = gridBR.ActiveRow.Cells("CliConID").Text.Trim
            .MST = gridBR.ActiveRow.Cells("MainServiceTaxAmt").Text.Trim
            .MET = gridBR.ActiveRow.Cells("MainExpenseTaxAmt").Text.Trim
            .Percent = gridBR.ActiveRow.Cells("PercentComplete").Text.Trim
            .TotalService = gridBR.ActiveRow.Cells("TotalLabour").Text.Trim
            .TotalExp = gridBR.ActiveRow.Cells("TotalExpense").Text.Trim
            .ServiceBilled = gridBR.ActiveRow.Cells("ServiceAmtBilledToDate").Text.Trim
            .ExpBilled = gridBR.ActiveRow.Cells("ExpAmtBilledToDate").Text.Trim
            .FirstMemo = gridBR.ActiveRow.Cells("Memo").Text.Trim
            .SecondMemo = gridBR.ActiveRow.Cells("Memo2").Text.Trim
            ' Shown modally with this form as owner, so the popup stays in front until closed.
            .ShowDialog(Me)
        End With

    End Sub

End Class
