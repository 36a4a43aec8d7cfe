' Handles the payment form's startup and the recording of an overpaid remainder as a retainer,
' along with project preselection, a few combo and grid event handlers, sending payments to
' external accounting links, and a joint-invoice check that enables or disables the retainer
' checkbox. Load restores saved layouts, caches the current culture's currency symbols, optionally
' preselects a project, runs cmdNew_Click, then orders the grid columns. fp_chkOverPayment reads
' lblRemainder and, if the user agrees, writes a TransactionTable row and a Payment row that share
' one new PayID and use invoice number "0"; it then cuts mskPayAmt by the remainder.
' fp_deleteRetainerPayment sums the applied amount of such invoice-"0" rows for the selected
' payment and returns the user's answer through the shared field fb_deleteRetPay. Other shared
' form state includes ls_ProjID, ls_Client, ldb_overPayment, _dialogResult and fb_SelfOnly.
Partial Public Class frmPayment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saved layouts are restored before cmdNew_Click resets the form, and the fixed column order
    ''' is applied after it. The whole final block sits in a Try whose Catch ignores errors, so a
    ''' missing column key skips the rest of the ordering, the fp_SaveReadGridColumns call and the
    ''' Void caption check.
    ''' </summary>
    Private Sub frmPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---- Set form properties ----
        gp_GetPreferencesDropDowns2(Me.Name, cmbInv, cmbInv.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbClient, cmbClient.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbProj, cmbProj.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbPay, cmbPay.DisplayLayout.Bands(0).Columns.Count, False, False)
        gp_GetPreferencesDropDowns2(Me.Name, cmbMethod, cmbMethod.DisplayLayout.Bands(0).Columns.Count, False, False)
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridP, gridP.DisplayLayout.Bands(0).Columns.Count, False, False)
        toolTipPayment.SetToolTip(Me.chkClient, "Choose the " + gs_Client_CusLabels(0) + " Status")
        toolTipPayment.SetToolTip(Me.chkProject, "Choose the " + gs_Project_CusLabels(0) + " Status")
        gp_CheckForMessages(gs_UserID, frmMessage.myMessageActionType.USES_PAYMENT_SCREEN)
        ' The currency, decimal and group symbols are captured once at load from the current
        ' region and culture, so later changes to the culture are not picked up until the form is
        ' reopened.
        fl_CurrencySymbol = System.Globalization.RegionInfo.CurrentRegion.CurrencySymbol
        fl_DecimalSymbol = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
        fl_SeperatorSymbol = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator
        Me.Tag = "Payment"
        ' When opened with bFromIR set, the form preselects szProjectID, which also runs the
        ' project close-up logic through fp_selectProject.
        If bFromIR = True Then
            fp_selectProject(szProjectID)
        End If

        ' In self-only mode, view-by is forced to index 1, and both it and the client combo are
        ' locked so the user cannot widen the view.
        If fb_SelfOnly Then
            cmbViewBy.SelectedIndex = 1
            cmbViewBy.Enabled = False
            cmbClient.Enabled = False
        End If
        If Not objBQInstrumentGlobal Is Nothing Then
            '---- Useage Tracking recorder start ----
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If
        cmdNew_Click()
        Try
            ' This fixes the left-to-right order of the ten grid columns at positions 0 through 9,
            ' with ApplyTo first and LateFeeCalc last.
            With gridP.DisplayLayout.Bands(0)
                .Columns.Item("ApplyTo").Header.VisiblePosition = 0
                .Columns.Item("ProjectID").Header.VisiblePosition = 1
                .Columns.Item("Inv #").Header.VisiblePosition = 2
                .Columns.Item("Date").Header.VisiblePosition = 3
                .Columns.Item("NetBill").Header.VisiblePosition = 4
                .Columns.Item("Paid").Header.VisiblePosition = 5
                .Columns.Item("Bal").Header.VisiblePosition = 6
                .Columns.Item("AmtApplied").Header.VisiblePosition = 7
                .Columns.Item("LateFeeRecd").Header.VisiblePosition = 8
                .Columns.Item("LateFeeCalc").Header.VisiblePosition = 9
            End With
            fp_SaveReadGridColumns(False)

            Dim strFormCaptionSetting As String = "FRMINVREV"
            Dim strKey As String = "VOIDINVOICES"
            Dim vSet As Object
            ' Appending "" turns a missing setting into an empty string, so Trim does not fail. A
            ' non-empty value is compared with True by late-bound conversion; for example, "True"
            ' relabels both delete tools as Void, while a value that cannot convert to Boolean
            ' throws and is swallowed by the Catch.
            vSet = GetRegistrySettings.gf_GetSettings(strFormCaptionSetting, strKey) & ""
            If vSet.ToString.Trim.Length > 0 Then
                If vSet = True Then
                    TB.Tools.Item("kDelete").SharedProps.Caption = "Void"
                    tbrPayment.Tools.Item("Delete").SharedProps.Caption = "Void"
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This searches cmbProj's ProjectID column for sID. Only if a row became active is it selected
    ''' and cmbProj_AfterCloseUp called directly with Nothing for both arguments, so that handler
    ''' must not rely on sender or e.
    ''' </summary>
    Friend Sub fp_selectProject(ByVal sID As String)
        gp_SearchCombo(sID, cmbProj, "ProjectID", False, False)
        If Not cmbProj.ActiveRow Is Nothing Then
            cmbProj.ActiveRow.Selected = True
            cmbProj.SelectedRow = cmbProj.ActiveRow
            cmbProj_AfterCloseUp(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Key-ups with Shift held are ignored so that shifted keystrokes do not trigger autocompletion
    ''' of the reference text.
    ''' </summary>
    Private Sub cmbRef_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbRef.KeyUp
        If e.Shift Then
            Exit Sub
        End If
        gp_AutoCompleteCombo(sender, e)
    End Sub

    Private Sub cmbMemo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMemo.KeyUp
        If e.Shift Then
            Exit Sub
        End If
        gp_AutoCompleteCombo(sender, e)
    End Sub

    ''' <summary>
    ''' Leaving the invoice combo reloads the form data through cmdRefresh_Click with False.
    ''' </summary>
    Private Sub cmbInv_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbInv.Validating
        cmdRefresh_Click(False)
    End Sub

    Private Sub gridP_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridP.AfterCellActivate
        If Not gridP.ActiveCell Is Nothing Then
            Select Case gridP.ActiveCell.Column.Key
                Case "AmtApplied", "LateFeeRecd"
                    ' For the two amount columns, the cell value is rewritten as a Decimal while
                    ' the grid event with id 4 is switched off, so the rewrite does not fire that
                    ' handler. A value CDec cannot convert raises an error here.
                    gridP.EventManager.SetEnabled(CType(4, Infragistics.Win.UltraWinGrid.GridEventIds), False)
                    gridP.ActiveCell.Value = CDec(gridP.ActiveCell.Value)
                    gridP.EventManager.SetEnabled(CType(4, Infragistics.Win.UltraWinGrid.GridEventIds), True)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The transfer goes ahead only if the client already has a QBLinkID and, when a project is
    ''' entered, the project has one too; otherwise the user is told to transfer that record first.
    ''' </summary>
    Private Sub cmdSentoQB_Click()
        Dim lsClient As String = Me.cmbClient.Text.Trim()
        Dim lsClientQBId As String
        Dim lsQBId As String
        Dim strQuery As String = "SELECT QBLinkID FROM Client WHERE ClientID = '" & Replace(lsClient, "'", "''") & "';"
        lsClientQBId = gf_ExecuteQueryScalar(strQuery, Nothing)
        If lsClientQBId = "" Then
            MsgBox("You need to transfer the " + gs_Client_CusLabels(0) + " " + lsClient + ", before you can tranfer this payment.", MsgBoxStyle.Information, "Message")

            Exit Sub
        End If

        Dim lsProjId As String = Me.cmbProj.Text.Trim()
        If lsProjId = "" Then
        Else
            strQuery = "SELECT QBLinkID FROM Project WHERE ProjectID = '" & Replace(lsProjId, "'", "''") & "';"
            lsQBId = gf_ExecuteQueryScalar(strQuery, Nothing)
            If lsQBId = "" Then
                MsgBox("You need to transfer the " + gs_Project_CusLabels(0) + " " + lsProjId + ", before you can tranfer this payment.", MsgBoxStyle.Information, "Message")
                Exit Sub
            End If
        End If

        Dim lsPayId As String = lsClient 'PayID is the ClientID, as the run is based on the ClientID.

        If lsPayId = "" Then
            Exit Sub
        End If

        ' SendDataToQB is called with code 10 and the client ID. A result of 0 reports success, 1
        ' is passed over silently, and any other value reports errors.
        Dim liRet As Integer = SendDataToQB(10, lsPayId, True, False)
        Select Case liRet
            Case 0
                MsgBox("Payment(s) transferred to QuickBooks successfully!", MsgBoxStyle.Information, "Message")
            Case 1 'no need to show any message
            Case Else
                MsgBox("Errors encountered in transferring data to QuickBooks!", MsgBoxStyle.Information, "Message")
        End Select
    End Sub

    ''' <summary>
    ''' This needs an active payment row with a non-empty PayId, and otherwise exits without a
    ''' message. A False result from SendData shows the success text, and any other result shows the
    ''' error text.
    ''' </summary>
    Private Sub cmdSentoSBA_Click()

        Dim lsClient As String = cmbClient.Text.Trim()
        If cmbPay.ActiveRow Is Nothing Then Exit Sub
        Dim lsPayId As String = cmbPay.ActiveRow.Cells("PayId").Text
        If lsPayId = "" Then
            Exit Sub
        End If
        Dim lbRetVal As Boolean = BQSBAIntegrationModule.SendData("Payment", "", lsPayId)
        Select Case lbRetVal
            Case False
                MsgBox("Payment(s) transferred to Microsoft Office Accounting successfully!", MsgBoxStyle.Information, "Message")
            Case Else
                MsgBox("Errors encountered in transferring data to Microsoft Office Accounting!", MsgBoxStyle.Information, "Message")
        End Select

    End Sub

    Private Sub cmbInv_RowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles cmbInv.RowSelected
        If Not cmbInv.ActiveRow Is Nothing Then
            chkJointInvoice()
        End If
    End Sub

    ''' <summary>
    ''' The first cell of the active invoice row is taken as the invoice number. If any
    ''' TransactionTable row for that number has TransactionJointInv = -1, the retainer checkbox is
    ''' disabled; otherwise it is enabled. A query error is passed to gp_ExceptionHandler and leaves
    ''' the checkbox as it was.
    ''' </summary>
    Public Sub chkJointInvoice()
        If cmbInv.ActiveRow Is Nothing Then Exit Sub

        Dim ldt As New DataTable()
        Dim ls_query, ls_InvoiceId As String
        Dim adp As OleDb.OleDbDataAdapter
        Try
            ls_InvoiceId = cmbInv.ActiveRow.Cells(0).Text
            ls_query = "SELECT TransactionInvNum FROM TransactionTable WHERE (TransactionInvNum='" & Replace(ls_InvoiceId, "'", "''") & "' AND TransactionJointInv=-1);"
            adp = New OleDb.OleDbDataAdapter(ls_query, cnGlobal)
            adp.Fill(ldt)
            If ldt.Rows.Count <= 0 Then
                chkRetainer.Enabled = True
            Else
                chkRetainer.Enabled = False

            End If

            adp = Nothing
            ldt = Nothing
            Exit Sub

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)

        Finally
        End Try
        Exit Sub

    End Sub

    Private Function fp_deleteRetainerPayment(Optional ByVal lb_Void As Boolean = False) As Boolean
        Dim lcmd_Select As OleDb.OleDbCommand
        Dim ls_clientid As String
        Dim ls_projectid As String
        Dim ls_qrypay As String
        Dim lb_PayAmtApplied As Double
        Dim li_PayID As System.Guid
        Dim lPayID As System.Guid

        ' cmbPay.ActiveRow is read outside the Try, so it must not be Nothing. If the PayId cell
        ' value is Nothing, the two-argument If falls back to the never-assigned li_PayID.
        lPayID = If(cmbPay.ActiveRow.Cells("PayId").Value, li_PayID)
        Try
            ' Retainer rows are those with TransactionInvNum '0', as fp_chkOverPayment writes
            ' them. If view-by matches neither label, no query runs, the amount stays 0 and no
            ' prompt appears.
            If cmbViewBy.Text.Trim = gs_Project_CusLabels(0) Then
                ls_projectid = cmbProj.Text.Trim
                ls_qrypay = "SELECT  (TransactionTable.TransactionPayAmtApplied) FROM TransactionTable, Payment" + _
                            " WHERE ((TransactionTable.ProjectID='" + Replace(ls_projectid, "'", "''") + "')" + _
                            " And(TransactionTable.PayID= '" + lPayID.ToString() + "')" + _
                            " And (TransactionTable.TransactionInvNum='0'));"
            ElseIf cmbViewBy.Text.Trim = gs_Client_CusLabels(0) Then
                ls_clientid = cmbClient.Text.Trim
                ls_qrypay = "SELECT  (TransactionTable.TransactionPayAmtApplied) FROM TransactionTable, Payment" + _
                            " WHERE (((TransactionTable.ClientID='" + Replace(ls_clientid, "'", "''") + "')" + _
                            "OR (TransactionTable.ProjectID='" + Replace(ls_projectid, "'", "''") + "')) And(TransactionTable.PayID= '" + lPayID.ToString() + "')" + _
                            " And (TransactionTable.TransactionInvNum='0'));"
            End If

            If Not ls_qrypay Is Nothing Then
                lcmd_Select = New OleDb.OleDbCommand(ls_qrypay, cnGlobal)
                ' A query that matches no row returns Nothing, which converts to 0 and so skips
                ' the prompt.
                lb_PayAmtApplied = lcmd_Select.ExecuteScalar
            End If

            ' The user is asked only when some retainer amount has been applied, and the Yes or No
            ' answer goes into fb_deleteRetPay. When the amount is 0, fb_deleteRetPay keeps
            ' whatever value it had before.
            If lb_PayAmtApplied > 0 Then
                If lb_Void Then
                    _dialogResult = MessageBox.Show("This Retainer Amount has been fully or partially applied to Invoice(s)." + vbCrLf + "Are you sure you want to Void it.", "Retainer Associated !", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                Else
                    _dialogResult = MessageBox.Show("This Retainer Amount has been fully or partially applied to Invoice(s)." + vbCrLf + "Are you sure you want to delete it.", "Retainer Associated !", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                End If
                If _dialogResult = DialogResult.Yes Then
                    fb_deleteRetPay = True
                Else
                    fb_deleteRetPay = False
                End If
            End If

        Catch EX As Exception
            gp_ExceptionHandler(EX, False, True)
            Exit Function
        Finally
            If Not lcmd_Select Is Nothing Then
                lcmd_Select.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns True when there is no positive remainder, when the retainer box is checked, or after
    ''' a retainer is written; it returns False when the user declines. For example, with a payment
    ''' of 500 and 420 applied, the remainder is 80; answering Yes inserts an 80 retainer, sets
    ''' mskPayAmt to 420 and sets the remainder to 0.
    ''' </summary>
    Public Function fp_chkOverPayment() As Boolean
        Dim lcmd_Insert As OleDb.OleDbCommand
        Dim lsConn As String = String.Empty
        Dim lsSql As String
        Dim lsProjectID As String
        Dim lsDate As String
        Dim ls_invNum As String
        Dim lcID As Guid
        ' Fresh GUIDs are made on each call; lcPayID links the TransactionTable row to its Payment
        ' row.
        Dim lcPayID As Guid = Guid.NewGuid()
        Dim lcTransactionID As Guid = Guid.NewGuid()

        Dim pl_CurrentMultiplier As Single
        Dim ps_CurrencyDataFormat As String
        Dim lcCurrencyID As Guid
        Dim ls_CurrentMultiplier As String
        Dim pl_CurrentMultiplier1 As Single
        Dim ps_CurrencyDataFormat1 As String
        Dim lcCurrencyID1 As Guid
        Dim ls_CurrentMultiplier1 As String

        Try
            ' These form-level fields are set here so that other code sees the project and client
            ' that were in effect when the check ran.
            If cmbViewBy.Text.Trim = gs_Project_CusLabels(0) Then
                ls_ProjID = cmbProj.Text
            ElseIf cmbViewBy.Text.Trim = gs_Client_CusLabels(0) Then
                ls_Client = cmbClient.Text.Trim
                ls_ProjID = cmbProj.Text.Trim
            End If
            ' An empty remainder label is treated as 0, which leads to the final Else and a return
            ' of True.
            If lblRemainder.Text = "" Then
                lblRemainder.Text = 0
            End If
            ldb_overPayment = CDbl(lblRemainder.Text)

            ' The remainder is rounded through FormatCurrency to [Global].DecimalPlaces before the
            ' sign test.
            ldb_overPayment = FormatCurrency(CDec(lblRemainder.Text), [Global].DecimalPlaces)
            ' A CheckState of 0 means the retainer box is unchecked; a zero or negative remainder
            ' never reaches this prompt.
            If ldb_overPayment > 0 And chkRetainer.CheckState = 0 Then
                ' With a project entered, the remainder becomes a project retainer. Without one,
                ' it becomes a client retainer whose ProjectID is the literal '{CLIENT RETAINER}'.
                If cmbProj.Text <> String.Empty Then
                    Dim dr As DialogResult = MessageBox.Show("There is a Remainder of  " & Math.Abs(ldb_overPayment) & vbCrLf & _
                                           "Do you want to apply it as " & gs_Project_CusLabels(0) & " Retainer?", _
                                            "Over Payment !!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If dr = DialogResult.Yes Then
                        ls_invNum = "0"
                        lsDate = FormatDateTime(datePay.Value, DateFormat.ShortDate)
                        ' The date literal is quoted for the SQL provider and wrapped in # for any
                        ' other provider, each time in the US order produced by MakeUSDATE.
                        If UCase(gs_DataProvider) = "SQL" Then
                            lsDate = "'" & MakeUSDATE(CDate(lsDate)) & "'"
                        Else
                            lsDate = "#" & MakeUSDATE(CDate(lsDate)) & "#"
                        End If

                        'get multiplier and dataformat from project if any
                        Dim lcmd_Select As New OleDb.OleDbCommand()
                        With lcmd_Select
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            ' The command timeout comes from the registry setting CommandTimeOut
                            ' and defaults to 90.
                            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                            .CommandText = "SELECT CurrencyID FROM Project WHERE ProjectID='" & Replace(cmbProj.Text.Trim, "'", "''") & "';"
                        End With
                        Dim lo_CurrencyID As Object = lcmd_Select.ExecuteScalar
                        ' A DBNull CurrencyID falls back to Guid.Empty; gp_subGetCurMF then fills
                        ' the multiplier and data format for that ID.
                        If Not IsDBNull(lo_CurrencyID) Then
                            lcCurrencyID = CType(lo_CurrencyID, Guid)
                        Else
                            lcCurrencyID = Guid.Empty
                        End If
                        gp_subGetCurMF(lcCurrencyID.ToString(), pl_CurrentMultiplier, ps_CurrencyDataFormat)

                        ' The multiplier is written with the invariant culture so that the SQL
                        ' number always uses a dot; the amount is the absolute value of the
                        ' remainder.
                        lsSql = "INSERT INTO TransactionTable (TransactionID, PayID,TransactionInvNum,TransactionDate,ClientID,ProjectID,TransactionPayAmtApplied, CurrentMultiplier, CurrencyDataFormat ) "
                        lsSql = lsSql & "VALUES ('" & lcTransactionID.ToString() & "', '" & lcPayID.ToString() & "','" & ls_invNum & "'," & lsDate & ",'" & Replace(cmbClient.Text.Trim, "'", "''") & "','" & Replace(ls_ProjID, "'", "''") & "'," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & "," & _
                        pl_CurrentMultiplier.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & ps_CurrencyDataFormat & "');"

                        lcmd_Insert = New OleDb.OleDbCommand(lsSql, cnGlobal)
                        lcmd_Insert.ExecuteNonQuery()
                        lcmd_Insert.Dispose()

                        ' The Payment row reuses the same PayID and date, has PayRetainer -1, and
                        ' stores the method value that lf_PayMethodValue returns for the selected
                        ' method text.
                        lsSql = "INSERT INTO Payment (PayID, PayDate, ClientID, PayAmt, PayMethod, PayRetainer ) "
                        lsSql = lsSql & "VALUES ('" & lcPayID.ToString() & "'," & lsDate & ",'" & Replace(cmbClient.Text.Trim, "'", "''") & "'," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & " ,'" & lf_PayMethodValue(cmbMethod.Text.Trim) & "',-1);"
                        lcmd_Insert = New OleDb.OleDbCommand(lsSql, cnGlobal)
                        lcmd_Insert.ExecuteNonQuery()
                        lcmd_Insert.Dispose()

                        ' The payment amount is reduced by the remainder so that the main payment
                        ' covers only what was applied to invoices, and the remainder label is
                        ' then cleared.
                        mskPayAmt.Text = CDbl(mskPayAmt.Text) - CDbl(lblRemainder.Text)
                        lblRemainder.Text = "0"
                        Return True

                    Else
                        Return False
                    End If
                Else
                    ' The client path mirrors the project path, but it takes the currency from the
                    ' Client table and, after saving, also shows a confirmation and writes an
                    ' event-log entry.
                    Dim dr As DialogResult = MessageBox.Show("There is a Remainder of " & Math.Abs(ldb_overPayment) & vbCrLf & _
                                           " Do you want to apply it as " & gs_Client_CusLabels(0) & " Retainer?", _
                                            "Over Payment !!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If dr = DialogResult.Yes Then
                        ls_invNum = "0"
                        lsDate = FormatDateTime(datePay.Value, DateFormat.ShortDate)
                        If UCase(gs_DataProvider) = "SQL" Then
                            lsDate = "'" & MakeUSDATE(CDate(lsDate)) & "'"
                        Else
                            lsDate = "#" & MakeUSDATE(CDate(lsDate)) & "#"
                        End If

                        'get multiplier and dataformat from client if any
                        Dim lcmd_Select As New OleDb.OleDbCommand()
                        With lcmd_Select
                            .Connection = cnGlobal
                            .CommandType = CommandType.Text
                            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                            .CommandText = "SELECT CurrencyID FROM Client WHERE ClientID='" & Replace(cmbClient.Text.Trim, "'", "''") & "';"
                        End With
                        Dim lo_CurrencyID1 As Object = lcmd_Select.ExecuteScalar
                        If Not IsDBNull(lo_CurrencyID1) Then
                            lcCurrencyID1 = CType(lo_CurrencyID1, Guid)
                        Else
                            lcCurrencyID1 = Guid.Empty
                        End If
                        gp_subGetCurMF(lcCurrencyID1.ToString(), pl_CurrentMultiplier1, ps_CurrencyDataFormat1)
                        lsSql = "INSERT INTO TransactionTable (TransactionID, PayID,TransactionInvNum,TransactionDate,ClientID,ProjectID,TransactionPayAmtApplied, CurrentMultiplier, CurrencyDataFormat ) "
                        ' The ProjectID placeholder '{CLIENT RETAINER}' marks this retainer as
                        ' belonging to the client rather than to any one project.
                        lsSql = lsSql & "VALUES ('" & lcTransactionID.ToString() & "', '" & lcPayID.ToString() & "','" & ls_invNum & "'," & lsDate & ",'" & Replace(cmbClient.Text.Trim, "'", "''") & "','{CLIENT RETAINER}'," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & "," & _
                        pl_CurrentMultiplier1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & ps_CurrencyDataFormat1 & "');"

                        lcmd_Insert = New OleDb.OleDbCommand(lsSql, cnGlobal)
                        lcmd_Insert.ExecuteNonQuery()
                        lcmd_Insert.Dispose()

                        lsSql = "INSERT INTO Payment (PayID, PayDate, ClientID, PayAmt, PayMethod, PayRetainer ) "
                        lsSql = lsSql & "VALUES ('" & lcPayID.ToString() & "'," & lsDate & ",'" & Replace(cmbClient.Text.Trim, "'", "''") & "'," & gf_CleanNumber(Math.Abs(ldb_overPayment)) & " ,'" & lf_PayMethodValue(cmbMethod.Text.Trim) & "',-1);"
                        lcmd_Insert = New OleDb.OleDbCommand(lsSql, cnGlobal)
                        lcmd_Insert.ExecuteNonQuery()
                        lcmd_Insert.Dispose()
                        mskPayAmt.Text = CDbl(mskPayAmt.Text) - CDbl(lblRemainder.Text)
                        lblRemainder.Text = "0"
                        gp_ShowConfirmMessage("Payment Recorded Successful!", True)
                        ' The log line joins user, screen, action and detail, separated by the
                        ' same repeated marker sequence.
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Payment~" & Chr(246) & "~New~" & Chr(246) & "~Retainer Amount Applied = " & Math.Abs(ldb_overPayment) & " For " & cmbClient.Text.Trim)
                        Return True

                    Else
                        Return False
                    End If
                End If
            Else
                ' With nothing left over, or the retainer box checked, True lets the caller carry
                ' on saving.
                Return True
            End If

        Catch ex As Exception
            ' Errors are reported by gp_ExceptionHandler, and the function then returns its
            ' default value, False.
            gp_ExceptionHandler(ex, False, True)
            Exit Function

        Finally
            ' The last insert command is disposed here as well, so it is released even when an
            ' insert throws.
            If Not lcmd_Insert Is Nothing Then
                lcmd_Insert.Dispose()
            End If
        End Try
        Exit Function

    End Function

End Class
