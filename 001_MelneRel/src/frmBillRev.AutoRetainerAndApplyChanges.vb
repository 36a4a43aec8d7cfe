' Handles the billing review form's bulk row edits and side tasks. These include filling the
' retainer column from available retainer, applying the same invoice number, date, discount,
' percent, memo and journal values to many selected rows, searching and resetting the project
' list, capping taxes, and opening related screens. Several methods share per-row arrays (fs_Bill,
' fs_InvNum, fs_ActualServiceAmt, fs_WUD) indexed by each grid row's "Row" cell. Bulk edits work
' by activating each target row in turn and then restoring the row that was active before. The
' bulk edit also turns off the AfterSelectChange and InitializeRow grid events while it runs and
' turns them back on afterwards.
#Region " Imports "
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars

Imports System.Globalization
#End Region

Partial Public Class frmBillRev : Inherits System.Windows.Forms.Form

#Region " Vars needed For Charges from Main Screen "
#End Region

    ''' <summary>
    ''' Sets RETAINER to the smaller of the amount next due and the combined project and client
    ''' retainer available. For example, AmtNextDue 500, RetAvail 200 and ClientRetAvail 100 give a
    ''' total of 300, so RETAINER becomes 300; with a bill of 250 it becomes 250. With lb_AutoAprove
    ''' every grid row is processed; otherwise only the selected rows are.
    ''' </summary>
    Private Sub subAutoApplyRetainer(Optional ByVal lb_AutoAprove As Boolean = False)
        ' Returns while the Load handler has fbIsLoading set, and whenever the auto-apply toolbar
        ' toggle is unchecked.
        If fbIsLoading Then Exit Sub

        If Not CType(TB.Tools("kAutoApplyRetainer"), StateButtonTool).Checked Then Exit Sub

        Dim lb_ReturnConfig As Boolean = False
        Dim lo_ActiveRow As UltraGridRow
        Dim ld_Bill As Double
        Dim ld_ClientRetAvail As Double
        Dim ld_RetAvail As Double
        Dim ld_RetAvailTotal As Double

        ' The prior active row is kept only in selection mode. In auto mode the last grid row is
        ' left active.
        If lb_AutoAprove = False Then
            If Me.gridBR.ActiveRow IsNot Nothing Then
                lo_ActiveRow = Me.gridBR.ActiveRow
                lb_ReturnConfig = True
            End If
        End If

        Dim Row As Integer
        Dim li_MaxRowNo As Integer

        If lb_AutoAprove Then
            li_MaxRowNo = Me.gridBR.Rows.Count - 1
        Else
            li_MaxRowNo = Me.gridBR.Selected.Rows.Count - 1
        End If

        For Row = 0 To li_MaxRowNo
            If lb_AutoAprove Then
                ' Activating the row makes it gridBR.ActiveRow, which is the row the With block
                ' below reads and writes.
                Me.gridBR.Rows(Row).Activated = True
            Else
                Me.gridBR.Selected.Rows(Row).Activated = True
            End If

            With Me.gridBR.ActiveRow
                ' A DBNull cell counts as zero. Other values are parsed as currency text for the
                ' current culture, so symbols and group separators are accepted.
                If IsDBNull(.Cells.Item("AmtNextDue").Value) = False Then
                    ld_Bill = Double.Parse(CType(.Cells.Item("AmtNextDue").Value, String), NumberStyles.Currency)
                Else
                    ld_Bill = 0
                End If

                If IsDBNull(.Cells.Item("RetAvail").Value) = False Then
                    ld_RetAvail = Double.Parse(CType(.Cells.Item("RetAvail").Value, String), NumberStyles.Currency)
                Else
                    ld_RetAvail = 0
                End If

                If IsDBNull(.Cells.Item("ClientRetAvail").Value) = False Then
                    ld_ClientRetAvail = Double.Parse(CType(.Cells.Item("ClientRetAvail").Value, String), NumberStyles.Currency)
                Else
                    ld_ClientRetAvail = 0
                End If

                ld_RetAvailTotal = ld_RetAvail + ld_ClientRetAvail

                ' When the combined retainer is zero or negative, RETAINER is left as it was
                ' rather than cleared.
                If ld_RetAvailTotal > 0 Then
                    If ld_Bill > ld_RetAvailTotal Then
                        .Cells.Item("RETAINER").Value = FormatCurrency(ld_RetAvailTotal, DecimalPlaces)
                    Else
                        .Cells.Item("RETAINER").Value = FormatCurrency(ld_Bill, DecimalPlaces)
                    End If
                End If

            End With

        Next

        If lb_ReturnConfig Then
            Me.gridBR.ActiveRow = lo_ActiveRow
        End If

    End Sub

    Private Sub btnClear_Click(ByVal EventSender As System.Object, ByVal EventArgs As System.EventArgs) Handles btnClear.Click
        subClearProjList()
    End Sub

    ''' <summary>
    ''' Closes the project list panel and re-enables Refresh and the whole toolbar.
    ''' </summary>
    Private Sub btnDone_Click(ByVal EventSender As System.Object, ByVal EventArgs As System.EventArgs) Handles btnDone.Click
        pnlProjectList.Visible = False

        With TB
            .Tools("kRefresh").SharedProps.Enabled = True

            'Also allow the tool bar to be enabled since the screen is not frmPI anymore
            .Enabled = True
        End With

    End Sub

    ''' <summary>
    ''' Clears SelectionFlag on every flagged project in the database, then rebinds the project
    ''' list. When the Show Active Only toggle is checked, the list is limited to active projects
    ''' and sorted by ProjectID.
    ''' </summary>
    Private Sub subClearProjList()
        Dim strSQL As String

        Try
            'Update SelectionFlag in 
            strSQL = "UPDATE Project SET SelectionFlag = 0 WHERE SelectionFlag <> 0 ;"

            gf_ExecuteQuery(strSQL, Nothing)

            strSQL = "SELECT SelectionFlag, ProjectID, ProjectName, ClientID FROM Project "

            If CType(TB.Tools("kShowActiveOnly"), StateButtonTool).Checked = True Then
                strSQL = strSQL & " WHERE ProjectStatus = 'Active' "
            End If

            strSQL = strSQL & "ORDER BY ProjectID;"

            ' The data source is set to Nothing first, so the grid drops its old binding before it
            ' takes the new table.
            gridProjectList.DataSource = Nothing

            gridProjectList.DataSource = gf_GetDataTable(strSQL, cnGlobal)
        Catch exc As Exception
            gp_ExceptionHandler(exc, False, True)
        End Try

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only search text does nothing. Otherwise gp_FindRow searches the
    ''' ProjectID and ProjectName columns, and the Finally block restores the cursor even when the
    ''' search throws.
    ''' </summary>
    Private Sub subFindRow()
        If txtFind.Text.Trim = "" Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Try
            If gp_FindRow(Me.gridProjectList, Me.txtFind, "ProjectID", "ProjectName", "", "", "") = False Then
                Windows.Forms.MessageBox.Show("This " & gs_Project_CusLabels(0) & " doesn't seem to be in the list.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch exc As Exception
            gp_ExceptionHandler(exc, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub txtFind_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFind.KeyPress
        If e.KeyChar.Equals(Convert.ToChar(Keys.Enter)) Then
            subFindRow()
        End If
    End Sub

    Private Sub picFind_Click(ByVal EventSender As System.Object, ByVal EventArgs As System.EventArgs) Handles picFind.Click
        subFindRow()
    End Sub

    ''' <summary>
    ''' Each bln flag chooses whether its matching str value is written to every selected row. The
    ''' invoice template can hold a counter in braces. For example, "INV{0050}-A" stores
    ''' strInvNumFromChg as "INV{0049}-A": the number is one less than entered and padded to the
    ''' digit count typed inside the braces.
    ''' </summary>
    Public Sub subApplyChanges(ByVal blnInvNum As Boolean, ByVal blnInvDate As Boolean, ByVal blnDiscount As Boolean, ByVal blnPercent As Boolean, ByVal blnMemo As Boolean, ByVal blnMemo2 As Boolean, ByVal blnJValue As Boolean, ByVal strInvNum As String, ByVal strInvDate As String, ByVal strDiscount As String, ByVal strPercent As String, ByVal strMemo As String, ByVal strMemo2 As String, ByVal strJValue As String)
        Dim blnActiveRow As Boolean = False
        Dim StartIndexBraces As Integer
        Dim EndIndexBraces As Integer
        Dim strPref As String
        Dim str36Number As String
        Dim strSuff As String
        Dim NumberOfZeros As Integer
        Dim str36NumberCounter As String
        Dim Str02LeadingZeros As String
        Dim Index As Short
        Dim ActiveRow As UltraWinGrid.UltraGridRow
        Dim intCounter As Integer
        Dim expErr As Exception
        Dim ConvertLong As Long
        Dim intZeros As Integer

        'Set Global variable so that Inv# doesn't get locked out on CheckMaxLastInvNum
        blnFromChg = True

        'If InvNum checkbox is checked
        If blnInvNum = True Then
            'get the beginning brace "{"

            StartIndexBraces = strInvNum.IndexOf("{")

            'If there is a beginning brace, perform loop
            If StartIndexBraces >= 0 Then
                'get the coresponding ending brace "}"

                EndIndexBraces = strInvNum.IndexOf("}", StartIndexBraces)

                'If there's an ending brace, then do the rest.  Make sure the
                ' ending brace is not at the beginning
                If EndIndexBraces > 0 And EndIndexBraces > StartIndexBraces Then
                    ' strSuff holds the text before "{", str36Number the digits between the
                    ' braces, and strPref the text after "}".
                    strSuff = strInvNum.Substring(0, StartIndexBraces)
                    str36Number = strInvNum.Substring((StartIndexBraces + 1), (EndIndexBraces - StartIndexBraces - 1))
                    strPref = strInvNum.Substring(EndIndexBraces + 1)

                    NumberOfZeros = str36Number.Length

                    ' A counter of 0 stays "0" instead of becoming -1, so "{000}" yields "{000}".
                    If Convert.ToInt64(str36Number) - 1 < 0 Then
                        str36Number = "0"
                    Else
                        ConvertLong = Convert.ToInt64(str36Number) - 1
                        str36Number = ConvertLong.ToString()
                    End If

                    Str02LeadingZeros = ""
                    ' When the decremented number is shorter than the typed digits, it is
                    ' left-padded. For example, "{1000}" becomes "999", intZeros is 1, and the
                    ' result is "{0999}". If intZeros is zero or less, the loop runs zero times.
                    intZeros = NumberOfZeros - str36Number.Length
                    For Index = 0 To CType((intZeros - 1), Short)
                        Str02LeadingZeros = Str02LeadingZeros & "0"
                    Next Index

                    strInvNumFromChg = strSuff & "{" + Str02LeadingZeros + str36Number & "}" & strPref

                End If

            End If

        Else
            ' Without an invoice number change, the last invoice number is copied into
            ' strTempInvNum.
            strTempInvNum = gs_LastInvNum
        End If
        'Whether the InvNum checkbox is checked or not:
        'save the activerow so that our change of active rows doesn't fire the
        ' AfterSelectChange() event handler
        If Not (Me.gridBR.ActiveRow Is Nothing) Then
            ActiveRow = Me.gridBR.ActiveRow
            blnActiveRow = True
        End If

        'Disable changing active cell event and InitializeRow
        With gridBR.EventManager
            ' Activating each selected row would otherwise run the AfterSelectChange handler and
            ' InitializeRow, and InitializeRow recomputes TaxAmt.
            .SetEnabled(UltraWinGrid.GridEventIds.AfterSelectChange, False)
            .SetEnabled(UltraWinGrid.GridEventIds.InitializeRow, False)
        End With

        ' The Finally block re-enables both events, restores the saved active row and clears
        ' blnFromChg, even when a row update throws partway through.
        Try
        'Loop through selected rows performing imput changes
        For intCounter = 0 To CType(Me.gridBR.Selected.Rows.Count - 1, Integer)
            Me.gridBR.Selected.Rows(intCounter).Activated = True
            With gridBR.ActiveRow
                If blnInvNum = True Then
                    ' Marks the row for billing in both the grid and fs_Bill. subAddInvNo then
                    ' assigns the active row's invoice number, which is read back from the Inv
                    ' cell into fs_InvNum.
                    .Cells.Item("Bill").Value = True
                    fs_Bill(Convert.ToInt32(.Cells.Item("Row").Text)) = "-1"

                    Call subAddInvNo(Nothing)
                    fs_InvNum(CType(.Cells.Item("Row").Text, Integer)) = .Cells.Item("Inv").Text.Trim
                End If
                ' Only the date part of the parsed strInvDate is stored.
                If blnInvDate = True Then .Cells.Item("InvDate").Value = Convert.ToDateTime(strInvDate).Date
                If blnDiscount = True Then .Cells.Item("Discount").Value = strDiscount
                If blnPercent = True Then .Cells.Item("PercentComplete").Value = strPercent
                If blnMemo = True Then .Cells.Item("Memo").Value = strMemo
                If blnMemo2 = True Then .Cells.Item("Memo2").Value = strMemo2
                ' If setting the journal value fails, its message is shown and the loop moves on
                ' to the remaining rows.
                Try
                    If blnJValue = True Then .Cells.Item("G").Value = strJValue
                    'Give error when invalid journal type is set
                Catch exc As Exception
                    MessageBox.Show(exc.Message)
                End Try
            End With
        Next

        Finally
        'Enable changes
        With gridBR.EventManager
            .SetEnabled(UltraWinGrid.GridEventIds.AfterSelectChange, True)
            .SetEnabled(UltraWinGrid.GridEventIds.InitializeRow, True)
        End With

        'Restore the active row
        If blnActiveRow = True Then Me.gridBR.ActiveRow = ActiveRow

        'Set Global variable so that Inv# doesn't get locked out on CheckMaxLastInvNum
        blnFromChg = False
        End Try
    End Sub

    ''' <summary>
    ''' fbIsLoading stays True while the form loads, so subAutoApplyRetainer does nothing during
    ''' this time. It is cleared only after the saved setting and grid preferences are applied.
    ''' </summary>
    Private Sub frmBillRev_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fbIsLoading = True

        gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.DOES_BILLING)

        Me.Tag = "Billing Review"

        'Start Logging Usage Details
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        gp_MakeEnterActLikeTab(gridBR)

        Try
            ' Appending "" turns a missing setting into an empty string, so an absent value leaves
            ' the toggle unchecked.
            Dim tmp As Object = gf_GetSettings("FRMBILLREV", "AUTOAPPLYRETAINER") & ""
            If tmp.ToString.Trim.Length > 0 Then
                ' The stored text is compared with True through late-bound conversion. Text that
                ' cannot convert throws, the empty Catch swallows it, and the toggle stays
                ' unchecked.
                If tmp = True Then
                    CType(TB.Tools("kAutoApplyRetainer"), StateButtonTool).Checked = True
                End If
            End If
            tmp = Nothing
        Catch exc As Exception
        End Try

        gp_GetPreferences(Me.Name, Me.gridBR, CType(Me.gridBR.DisplayLayout.Bands(0).Columns.Count, Short), False, False)

        fbIsLoading = False
    End Sub

    ''' <summary>
    ''' Each row that f_daTransaction writes back stamps g_dtBillRev with the current time.
    ''' </summary>
    Private Sub f_daTransaction_RowUpdated(ByVal sender As System.Object, ByVal e As System.Data.OleDb.OleDbRowUpdatedEventArgs) Handles f_daTransaction.RowUpdated
        g_dtBillRev = Now

    End Sub

    Private Sub mnuHowDoI1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHowDoI1.Click, mnuHowDoI2.Click, mnuHowDoI3.Click, mnuHowDoI4.Click, mnuHowDoI5.Click, mnuHowDoI6.Click, mnuHowDoI7.Click, mnuHowDoI8.Click, mnuHowDoI9.Click
        Dim ln_HelpId As Short = 0
        Dim CM As MenuItem = CType(sender, MenuItem)

        Select Case CM.Text
            Case "Bill Day Rates"
                ln_HelpId = 92
            Case "Compute Taxes"
                ln_HelpId = 94
            Case "Generate Invoices"
                ln_HelpId = 69
            Case "Create Joint Invoices"
                ln_HelpId = 205
            Case "Create Percent Complete Invoices"
                ln_HelpId = 70
            Case "Use Calendars"
                ln_HelpId = 284
            Case "Use Grids"
                ln_HelpId = 143
            Case "Create Billing Schedules"
                ln_HelpId = 344
            Case "Finalize Draft Invoices"
                ln_HelpId = 346
        End Select

        Try
            gp_ShowHelp(ln_HelpId, Me)
        Catch exc As Exception

        End Try

    End Sub

    Private Sub lblHowDoI_MouseDown(ByVal EventSender As System.Object, ByVal EventArgs As System.Windows.Forms.MouseEventArgs) Handles lblHowDoI.MouseDown
        cmnuHowDoI.Show(Me.lblHowDoI, New Point(3, 15))
    End Sub

    ''' <summary>
    ''' Subtracts the excluded amount from the active row's actual service amount. WUD is then
    ''' service amount divided by actual amount. For example, 1200 / (1100 − 100) gives 1.2. An
    ''' actual amount of zero or less sets WUD to "1" instead of dividing. An active row must exist.
    ''' </summary>
    Sub subUpdateWUDFromMITD(ByVal dblExludedServAmt As Double, Optional ByVal pUpdateWUD As Boolean = True)

        'to update WUD afetr expense item has been beelted
        Dim ln_Row As Integer = Convert.ToInt32(Me.gridBR.ActiveRow.Cells.Item("row").Text.Trim)

        fs_ActualServiceAmt(ln_Row) = Convert.ToString(CType(Decimal.Parse(fs_ActualServiceAmt(ln_Row), NumberStyles.Currency), Double) - dblExludedServAmt)

        If pUpdateWUD Then

            If Decimal.Parse(fs_ActualServiceAmt(ln_Row), NumberStyles.Currency) > 0 Then
                fs_WUD(ln_Row) = CType(Decimal.Parse(fs_ServiceAmt(ln_Row), NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(ln_Row), NumberStyles.Currency), Double).ToString
            Else
                fs_WUD(ln_Row) = "1"
            End If

        End If

    End Sub

    ''' <summary>
    ''' A ceiling of zero or less means no cap. Above the cap, the excess tax is removed from the
    ''' bill amount. For example, bill 1100, MST 100 and ceiling 60 give bill 1060 and MST 60. The
    ''' MET check then applies the same rule to the already adjusted bill.
    ''' </summary>
    Private Sub subApplyTaxCeiling(ByRef strMST As String, ByRef strMET As String, ByRef strBillAmt As String)

        'check tax caps here

        If decMSTCeil > 0 AndAlso Convert.ToDecimal(strMST) > decMSTCeil Then

            strBillAmt = (Convert.ToDecimal(strBillAmt) - Convert.ToDecimal(strMST) + decMSTCeil).ToString
            strMST = decMSTCeil.ToString

        End If

        If decMETCeil > 0 AndAlso Convert.ToDecimal(strMET) > decMETCeil Then

            strBillAmt = (Convert.ToDecimal(strBillAmt) - Convert.ToDecimal(strMET) + decMETCeil).ToString
            strMET = decMETCeil.ToString

        End If

    End Sub

    Private Sub gridBR_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridBR.BeforeColumnChooserDisplayed
        gp_CustomizeColChooserDialog(e, 300, "")
    End Sub

    Private Sub cmbPeriod_AfterCloseUp(ByVal pSender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.AfterCloseUp


        ' Only the "Custom" period allows editing the date pickers. fp_SetDate runs for every
        ' period choice.
        If cmbPeriod.Text <> "Custom" Then
            Me.dateFrom.Enabled = False
            Me.dateTo.Enabled = False

        Else
            Me.dateFrom.Enabled = True
            Me.dateTo.Enabled = True

        End If

        fp_SetDate()


    End Sub

    Private Sub cmbPeriod_AfterColPosChanged(ByVal pSender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterColPosChangedEventArgs) Handles cmbPeriod.AfterColPosChanged


    End Sub

    Private Sub cmbPeriod_AfterDropDown(ByVal pSender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.AfterDropDown


    End Sub

    Private Sub cmbPeriod_InitializeLayout(ByVal pSender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPeriod.InitializeLayout
        e.Layout.Bands(0).ColHeadersVisible = False

        gp_SetGridlayout(e, True)

        Me.cmbPeriod.DropDownWidth = 160

    End Sub

    Private Sub cmbPeriod_TextChanged(ByVal pSender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.TextChanged

        ' Typed text goes through the same enable and date logic as a drop-down pick.
        cmbPeriod_AfterCloseUp(pSender, e)
    End Sub

    Private Sub gridBR_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridBR.ClickCellButton

        Dim lfrmProjectJournal As frmProjectJournal

        ' A zero in billing review security entry 1 exits silently. The paid user count then sets
        ' the tier: 1 user gets the Lite message, and 2 to 4 users get the Basic message.
        If CType(gi_BillReviewSec(1), Double) = 0 Then Exit Sub

        If gvi_NumOfPaidUsers = 1 Then
            MsgBox("This feature is not available in BillQuick Lite.", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If

        If gvi_NumOfPaidUsers < 5 Then
            MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If

        ' Opens a fixed-size modal journal entry for the active row's project, linked by its "row"
        ' text plus "{}". After the dialog closes, the form is disposed and
        ' fb_DeleteJournalEntries is set.
        lfrmProjectJournal = New frmProjectJournal

        lfrmProjectJournal.bInsertMode = True
        With lfrmProjectJournal
            .Size = New Size(585, 326)
            .MinimumSize = New Size(585, 326)
            .MaximumSize = New Size(585, 326)
            .MaximizeBox = False
            .MinimizeBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .ls_ProjectID = CType(Me.gridBR.ActiveRow.Cells("ProjectID").Value & "", String)
            .ln_JournalType = 1
            .ls_EmployeeID = gs_UserID
            .ls_LinkID = Me.gridBR.ActiveRow.Cells("row").Text.Trim & "{}"
            .ShowDialog()

        End With

        lfrmProjectJournal.Dispose()

        fb_DeleteJournalEntries = True

    End Sub

    Private Sub lblCreateRetInv_LinkClicked(ByVal pSender As System.Object, ByVal pe As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCreateRetInv.LinkClicked


        ' With security on, main security entries 4 and 39 must both be nonzero. After that, two
        ' or fewer paid users are blocked.
        If gb_SecurityOn And (CType(gi_MainSec(4), Double) = 0 Or CType(gi_MainSec(39), Double) = 0) Then
            MsgBox("You do not have proper security to access this screen", MsgBoxStyle.Information, "Security Message")
            Exit Sub
        End If

        If gvi_NumOfPaidUsers <= 2 Then
            MsgBox("This feature is not available in BillQuick Lite and BillQuick Basic", MsgBoxStyle.Information, "Message")
            Exit Sub
        End If

        ' The active row's project is passed on only when at least one row is selected; otherwise
        ' an empty ID is sent.
        If Me.gridBR.Selected.Rows.Count > 0 Then
            gs_ProjectSelectedForRI = Me.gridBR.ActiveRow.Cells("ProjectID").Text.Trim

        Else
            gs_ProjectSelectedForRI = ""
        End If

        ' Keeps a single retainer billing window. It is created when none exists, restored and
        ' brought forward when visible, and disposed and recreated when hidden.
        If fRetBilling Is Nothing Then

            fRetBilling = New frmRetainerBilling
            fRetBilling.MdiParent = frmMain.DefInstance
            fRetBilling.Show()
            fRetBilling.BringToFront()

        ElseIf fRetBilling.Visible Then

            If fRetBilling.WindowState = FormWindowState.Minimized Then fRetBilling.WindowState = FormWindowState.Normal

            fRetBilling.BringToFront()

        Else

            fRetBilling.Dispose()
            fRetBilling = Nothing

            fRetBilling = New frmRetainerBilling
            fRetBilling.MdiParent = frmMain.DefInstance
            fRetBilling.Show()
            fRetBilling.BringToFront()

        End If

    End Sub

    Private Sub lblInvRev_LinkClicked(ByVal pSender As System.Object, ByVal pe As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInvRev.LinkClicked

        With frmMain.DefInstance
            ' Opens invoice review by calling the main form's billing menu handler as if the
            ' mnuBillingInvoiceReview tool had been clicked.
            .mnuBilling(.MainMenu, New ToolClickEventArgs(.MainMenu.Tools("mnuBillingInvoiceReview"), Nothing))
        End With

    End Sub

    Private Sub gridBR_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridBR.InitializeRow
        ' TaxAmt is the sum of service and expense tax, for example 12.5 + 3 = 15.5. This runs
        ' each time the grid initializes a row.
        e.Row.Cells("TaxAmt").Value = Double.Parse(e.Row.Cells("MainServiceTaxAmt").Value.ToString) + Double.Parse(e.Row.Cells("MainExpenseTaxAmt").Value.ToString)
    End Sub

End Class
