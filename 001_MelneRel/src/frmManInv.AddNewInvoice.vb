' Saves a manually entered invoice with its line items and optional payment, and stores the form's
' layout and settings when the form closes. fp_AddNewInv builds one TransactionTable row from the
' form fields and sends it through f_daTransaction. The new TransactionID then becomes the parent
' key for two things: an optional payment (a Payment row plus a second TransactionTable row that
' points at it) and one ManInvDetail row per entry in the fs_/fd_/fb_ line arrays. It then passes
' that ID to fp_AssocBillSched and fp_CalcInvTotals. The FormClosed handler writes window
' geometry, grid layout, toolbar state and the date range, closes two child forms and disposes the
' form's adapters and datasets.
Imports System.Data.OleDb

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


#End Region

    ' PURPOSE: Used to construct EACH line of the Harcopy for ManInv

    Private Sub frmManInv_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Holds Num_of_open_Cn while the child forms close, so the counter ends with the same
        ' value it had before those closes.
        Dim ll_Dummy As Integer
        Dim strSQL As String
        Dim Form_Renamed As String
        Dim valtype As String
        Dim pref As Object
        ' The wait cursor is set first and DoEvents lets it show before the registry writes and
        ' disposals run.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Application.DoEvents()
        '
        If WindowState = FormWindowState.Normal Then
            ' Save the form position on the screen.
            Form_Renamed = "BQ90"
            valtype = "Top"
            pref = Me.Top
            gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, pref)
            '
            Form_Renamed = "BQ90"
            valtype = "Width"
            pref = Me.Width
            gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, pref)
            '
            Form_Renamed = "BQ90"
            valtype = "Left"
            pref = Me.Left
            gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, pref)
            '
            Form_Renamed = "BQ90"
            valtype = "Height"
            pref = Me.Height
            gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, pref)
            '
            Form_Renamed = "BQ90"
            valtype = "State"
            pref = "0"
            gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, pref)
        ElseIf WindowState = FormWindowState.Maximized Then
            Form_Renamed = "BQ90"
            valtype = "State"
            pref = "2"
            gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, pref)
        End If
        ' Grid column widths and positions are saved for columns 0 through Count - 1, along with
        ' row height, whatever the window state.
        gp_RegistrySetColWidths(Me, gridManInv, gridManInv.DisplayLayout.Bands(0).Columns.Count - 1)
        gp_RegistrySetRowHeight(Me, gridManInv)
        gp_RegistrySetColPos(Me, gridManInv, gridManInv.DisplayLayout.Bands(0).Columns.Count - 1)

        Form_Renamed = "BQ90"
        valtype = "chkAutoFitColumns"
        ' The toolbar's Autofit and BestFit toggles are stored by their Checked value, next to the
        ' form's other settings.
        gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, CType(TB.Tools("kAutofit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        Form_Renamed = "BQ90"
        valtype = "chkBestFitColumns"
        gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked)
        Form_Renamed = "BQ90"
        valtype = "chkShowPercentDone"
        gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, chkShowPercentDone.CheckState)            'Show Percent Done checkbox
        Form_Renamed = "BQ90"
        valtype = "DockedPosition"
        gf_SaveRegSetting(Form_Renamed, Me.Name, valtype, TB.Toolbars(0).DockedPosition)  'Toolbar Dock position

        ' Appending "" turns a missing value into an empty string, so an empty date is skipped and
        ' never overwrites a stored preference.
        strSQL = CStr(DateFrom.Value) & ""
        If strSQL <> "" Then fp_SetRegistryPrefs("frmManInv", "DATEFROM", strSQL)

        strSQL = CStr(DateTo.Value) & ""
        If strSQL <> "" Then fp_SetRegistryPrefs("frmManInv", "DATETO", strSQL)

        ll_Dummy = Num_of_open_Cn
        ' The two child forms are closed only when they are loaded, checked by name.
        If frmMain.DefInstance.IsLoaded("frmMIED", False) Then
            frmMIED.DefInstance.Close()
        End If
        If frmMain.DefInstance.IsLoaded("frmMITD", False) Then frmMITD.DefInstance.Close()

        Num_of_open_Cn = ll_Dummy
        If WindowState = FormWindowState.Maximized Then
            gi_ResizeProblem = True
        End If

        ' From here on, any failing statement is skipped and the next one runs, so a failed
        ' Dispose does not stop the rest of the cleanup.
        On Error Resume Next
        f_daProject.Dispose()
        f_daTransaction.Dispose()
        f_dsTransaction.Dispose()
        f_dsProject.Dispose()
        fp_ProcessTEELforN()

        ' Usage tracking ends only when the global tracking object exists.
        If objBQInstrumentGlobal IsNot Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
        DefInstance = Nothing

        ' The journal rows are deleted only when the flag is set. The flag is then reset so a
        ' later close does not repeat the delete.
        If fb_DeleteJournalEntries = True Then
            strSQL = "DELETE FROM ProjectJournal WHERE LinkID Like 'ManInv{}'"
            gf_ExecuteQuery(strSQL, Nothing)
            fb_DeleteJournalEntries = False
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one string value under a per-form subkey of HKEY_CURRENT_USER named after the
    ''' trimmed, upper-cased form name. CreateSubKey opens the subkey if it already exists, so
    ''' repeated calls overwrite the same value name.
    ''' </summary>
    Private Sub fp_SetRegistryPrefs(ByRef Form_Renamed As String, ByRef valtype As String, ByRef pref As String)
        '
        ' Define a uniquely named section for automation entries.
        '
        Dim ls_SubKey As String = "SOFTWARE\BQE\BQ90\" & UCase(Trim(Form_Renamed))
        '
        Dim Key As Microsoft.Win32.RegistryKey
        ' Go to the subkey
        Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(ls_SubKey)
        Key.SetValue(valtype, pref)
        ' Close the Key
        Key.Close()
    End Sub

    ''' <summary>
    ''' Saves the invoice in a fixed order: the invoice transaction first, then the optional
    ''' payment, then the detail lines, then the billing follow-ups. Each later step needs
    ''' lg_LastTransId, which exists only after the first Update. Any exception goes to
    ''' gp_ExceptionHandler, and rows already updated stay saved.
    ''' </summary>
    Private Sub fp_AddNewInv()
        Dim drTransactionRow As DataRow
        Dim bldManInv As OleDbCommandBuilder
        Dim bldPay As OleDbCommandBuilder
        Dim dataAdapterManInv As New OleDbDataAdapter
        Dim dataAdapterPay As New OleDbDataAdapter
        Dim commandSql As OleDbCommand
        Dim g_SQLString As String
        Dim ld_LastPayAmount As Decimal
        Dim lg_LastTransId As System.Guid
        Dim lg_LastPayId As System.Guid
        Dim li_ManInvD_Row As Short
        Dim li_Max_Rows_Added As Short
        Dim li_Row_cnt As Short
        Dim lf_Cur_Mltr As Single
        Dim ls_Cur_DataFormat As String
        Dim ls_Memo As String
        Dim ls_Project, ls_message As String
        commandSql = New OleDbCommand()
        Try
            bldManInv = New OleDbCommandBuilder(dataAdapterManInv)
            bldPay = New OleDbCommandBuilder(dataAdapterPay)
            ' A blank money field is filled with a formatted zero before use. This keeps the CDec
            ' calls below from failing on empty text, and it makes the "paid today" tests compare
            ' against that same formatted zero.
            li_Max_Rows_Added = -1
            li_ManInvD_Row = -1

            If mskPaidToday.Text = "" Then
                mskPaidToday.Text = FormatCurrency("0", DecimalPlaces)  '01/30/02
            End If
            If mskMisc.Text = "" Then
                mskMisc.Text = FormatCurrency("0", DecimalPlaces)  '01/30/02
            End If
            If mskDisc.Text = "" Then
                mskDisc.Text = FormatCurrency("0", DecimalPlaces)   '01/30/02
            End If
            If mskRetainer.Text = "" Then
                mskRetainer.Text = FormatCurrency("0", DecimalPlaces)  '01/30/02
            End If
            If txtServiceAmt.Text = "" Then
                txtServiceAmt.Text = FormatCurrency("0", DecimalPlaces)    '01/30/02
            End If
            If txtServiceTaxAmt.Text = "" Then
                txtServiceTaxAmt.Text = FormatCurrency("0", DecimalPlaces) '01/30/02
            End If
            If txtExpAmt.Text = "" Then
                txtExpAmt.Text = FormatCurrency("0", DecimalPlaces)      '01/30/02
            End If
            If txtExpTaxAmt.Text = "" Then
                txtExpTaxAmt.Text = FormatCurrency("0", DecimalPlaces)   '01/30/02
            End If
            If lblTotal.Text = "" Then
                lblTotal.Text = FormatCurrency("0", DecimalPlaces)    '01/30/02
            End If
            ' The global connection is prepared before commandSql is bound to it. The timeout
            ' comes from the CommandTimeOut setting and defaults to "90".
            gp_cnGlobal(True)
            With commandSql
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            End With

            drTransactionRow = f_dsTransaction.Tables("TransactionTable").NewRow()
            drTransactionRow.Item("TransactionID") = System.Guid.NewGuid
            drTransactionRow.Item("TransactionDate") = Now
            drTransactionRow.Item("InvoiceDate") = dateMI.Value
            drTransactionRow.Item("ProjectID") = Trim(cmbProj.Text) & ""
            ' Single quotes in the project ID are doubled so the ID can sit inside the SQL string
            ' literal.
            g_SQLString = "SELECT MessageOnInvoice FROM Project Where ProjectID='" & Replace(Trim(cmbProj.Text), "'", "''") & "'"
            drTransactionRow.Item("MessageOnInvoice") = gf_ExecuteQueryScalar(g_SQLString, cnGlobal)
            g_SQLString = ""

            drTransactionRow.Item("TransactionInvBillAmt") = CDec(lblTotal.Text)
            ' Determine how much of total was paid todate.
            If mskPaidToday.Text <> FormatCurrency("0", DecimalPlaces) Then
                drTransactionRow.Item("TransactionInvSendBillFlag") = "B"
            Else
                drTransactionRow.Item("TransactionInvSendBillFlag") = "Y"
            End If
            drTransactionRow.Item("InvSendStatementFlag") = "Y"
            drTransactionRow.Item("TransactionInvNum") = Trim(txtInv.Text) & ""
            drTransactionRow.Item("TransactionManInv") = -1
            drTransactionRow.Item("TransactionManInvMiscAmt") = CDec(mskMisc.Text)
            drTransactionRow.Item("TransactionManInvPaidToday") = CDec(mskPaidToday.Text)
            drTransactionRow.Item("TransactionInvDiscount") = CDec(mskDisc.Text)
            drTransactionRow.Item("InvRetainerAmtApplied") = CDec(mskRetainer.Text)
            ' The current CRA and PRA values are copied onto this invoice and then reset to 0, so
            ' the next invoice does not carry them over.
            drTransactionRow.Item("CRA") = fi_CurrentCRA
            drTransactionRow.Item("PRA") = fi_CurrentPRA
            fi_CurrentCRA = 0
            fi_CurrentPRA = 0
            ' ClientID and CliConID are set only when present; otherwise the columns keep their
            ' default.
            If Trim(fs_CurrClientID) <> "" Then
                drTransactionRow.Item("ClientID") = fs_CurrClientID
            End If
            If Trim(fs_CurrCliConID) <> "" Then
                drTransactionRow.Item("CliConID") = fs_CurrCliConID
            End If

            drTransactionRow.Item("ServiceAmt") = CDec(txtServiceAmt.Text)
            drTransactionRow.Item("ServiceTaxAmt") = CDec(txtServiceTaxAmt.Text)
            drTransactionRow.Item("ExpAmt") = CDec(txtExpAmt.Text)
            drTransactionRow.Item("ExpTaxAmt") = CDec(txtExpTaxAmt.Text)
            drTransactionRow.Item("IsDraft") = 0
            drTransactionRow.Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)


            ' Term and currency come from the selected project row. A DBNull cell or no selected
            ' row becomes Guid.Empty.
            If Not cmbProj.ActiveRow Is Nothing Then
                If Not IsDBNull(cmbProj.ActiveRow.Cells("TermID").Value) Then
                    fg_TermID = cmbProj.ActiveRow.Cells("TermID").Value
                Else
                    fg_TermID = System.Guid.Empty
                End If
                If Not IsDBNull(cmbProj.ActiveRow.Cells("CurrencyID").Value) Then
                    fg_CurID = cmbProj.ActiveRow.Cells("CurrencyID").Value
                Else
                    fg_CurID = System.Guid.Empty
                End If
            Else
                fg_TermID = System.Guid.Empty
                fg_CurID = System.Guid.Empty
            End If
            ' TermID is written only when a term was found above; otherwise the column is left
            ' unassigned.
            If fg_TermID.ToString <> "00000000-0000-0000-0000-000000000000" Then
                drTransactionRow.Item("TermID") = fg_TermID
            End If
            'Add the CurrentMultiplier, CurrencyDataFormat
            gp_subGetCurMF(fg_CurID.ToString, lf_Cur_Mltr, ls_Cur_DataFormat)
            drTransactionRow.Item("CurrentMultiplier") = lf_Cur_Mltr
            drTransactionRow.Item("CurrencyDataFormat") = ls_Cur_DataFormat

            ls_Memo = txtMemo.Rtf
            ' The memo is stored as RTF, but the test uses the plain text, so a memo that holds
            ' only whitespace or formatting is saved as DBNull.
            If txtMemo.Text.Trim = "" Then
                drTransactionRow.Item("TransactionMemo") = System.DBNull.Value
            Else
                drTransactionRow.Item("TransactionMemo") = txtMemo.Rtf
            End If
            drTransactionRow.Item("TransactionJointInv") = 0
            drTransactionRow.Item("EmployeeID") = gs_UserID
            f_dsTransaction.Tables("TransactionTable").Rows.Add(drTransactionRow)
            ' Update sends only rows still pending, so this inserts the new invoice row. Rows.Add
            ' appends it at the end, which is why the last row's TransactionID is read back next.
            ' For example, with 5 rows already loaded, the new row is Rows(5).
            f_daTransaction.Update(f_dsTransaction.Tables("TransactionTable"))
            With f_dsTransaction.Tables("TransactionTable")
                lg_LastTransId = .Rows(.Rows.Count - 1).Item("TransactionID")
            End With
            fg_CurrTransID = lg_LastTransId
            ld_LastPayAmount = 0
            ' **************************************************************
            ' Add the payment if partial, or full payment made.
            ' **************************************************************
            If mskPaidToday.Text <> FormatCurrency("0", DecimalPlaces) Then
                ' Add payment record.
                g_SQLString = "SELECT Payment.* FROM Payment;"
                commandSql.CommandText = g_SQLString
                dataAdapterPay.SelectCommand = commandSql
                ' The "Pay" table is cleared and refilled so the command builder gets the Payment
                ' schema. It also keeps rows from an earlier call from being sent again.
                If Not f_dsTransaction.Tables("Pay") Is Nothing Then f_dsTransaction.Tables("Pay").Clear()
                dataAdapterPay.Fill(f_dsTransaction, "Pay")
                '
                drTransactionRow = f_dsTransaction.Tables("Pay").NewRow()
                drTransactionRow.Item("PayID") = System.Guid.NewGuid
                drTransactionRow.Item("PayDate") = dateMI.Value
                drTransactionRow.Item("PayAmt") = CDec(mskPaidToday.Text)
                ' The payment amount is kept so fp_CalcInvTotals can receive it at the end, and it
                ' stays 0 when no payment was made.
                ld_LastPayAmount = CDec(drTransactionRow.Item("PayAmt"))
                drTransactionRow.Item("PayMemo") = "MANUAL INVOICE"
                drTransactionRow.Item("ClientID") = fs_CurrClientID
                drTransactionRow.Item("PayLastModifiedOn") = dateMI.Value
                drTransactionRow.Item("PayRetainer") = 0  '#17
                drTransactionRow.Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                drTransactionRow.Item("PayMethod") = "5"
                f_dsTransaction.Tables("Pay").Rows.Add(drTransactionRow)
                dataAdapterPay.Update(f_dsTransaction.Tables("Pay"))
                With f_dsTransaction.Tables("Pay")
                    lg_LastPayId = .Rows(.Rows.Count - 1).Item("PayID")
                End With
                ' The payment's transaction row reuses drTransactionRow. It has TransactionManInv
                ' 0, unlike the invoice row's -1, and carries the same invoice number and memo
                ' rule.
                drTransactionRow = f_dsTransaction.Tables("TransactionTable").NewRow()
                drTransactionRow.Item("TransactionID") = System.Guid.NewGuid
                drTransactionRow.Item("TransactionDate") = dateMI.Value '#11
                drTransactionRow.Item("InvoiceDate") = Now
                drTransactionRow.Item("ProjectID") = Trim(cmbProj.Text) & ""
                drTransactionRow.Item("TransactionInvSendBillFlag") = "B"
                drTransactionRow.Item("PayID") = lg_LastPayId          '#18
                drTransactionRow.Item("TransactionPayAmtApplied") = CDec(mskPaidToday.Text)     '#19
                drTransactionRow.Item("TransactionInvNum") = Trim(txtInv.Text) & ""
                drTransactionRow.Item("TransactionPayLateFeeRecd") = 0
                drTransactionRow.Item("ClientID") = fs_CurrClientID & ""
                drTransactionRow.Item("TransactionJointInv") = 0
                drTransactionRow.Item("TransactionManInv") = 0
                drTransactionRow.Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                If txtMemo.Text.Trim = "" Then
                    drTransactionRow.Item("TransactionMemo") = System.DBNull.Value
                Else
                    drTransactionRow.Item("TransactionMemo") = txtMemo.Rtf
                End If
                f_dsTransaction.Tables("TransactionTable").Rows.Add(drTransactionRow)
                f_daTransaction.Update(f_dsTransaction.Tables("TransactionTable"))
                System.Windows.Forms.Application.DoEvents()
            End If
            ' **************************************************************
            g_SQLString = "SELECT * FROM ManInvDetail;"
            commandSql.CommandText = g_SQLString
            dataAdapterManInv.SelectCommand = commandSql
            ' ManInvDetail is loaded into "ManInv" to give the new builder the table schema, after
            ' stale rows from an earlier call are cleared.
            If Not f_dsTransaction.Tables("ManInv") Is Nothing Then f_dsTransaction.Tables("ManInv").Clear()
            dataAdapterManInv.Fill(f_dsTransaction, "ManInv")
            bldManInv = New OleDbCommandBuilder(dataAdapterManInv)
            '
            If fi_LastRowNum >= fs_MIDescription.Length Then    '06/28/02
                lp_ReDefineArraySize()               '06/28/02
            End If                                      '06/28/02

            ' Every index from 0 to fi_LastRowNum becomes a detail row, including blank ones in
            ' the middle. Only the last index is skipped, and only when all its fields are empty
            ' and its total is 0. For example, with fi_LastRowNum = 3 and row 3 blank, rows 0 to 2
            ' are saved with ManInvLineNum 0, 1 and 2.
            For li_Row_cnt = 0 To fi_LastRowNum
                If li_Row_cnt = fi_LastRowNum Then
                    If fs_MIDescription(li_Row_cnt) = "" And fs_ManInvItemID(li_Row_cnt) = "" _
                       And fs_MIAmt(li_Row_cnt) = "" And fs_PercentComplete(li_Row_cnt) = "" _
                       And fd_MITot(li_Row_cnt) = 0 Then
                        Exit For
                    End If
                End If

                drTransactionRow = f_dsTransaction.Tables("ManInv").NewRow()
                drTransactionRow.Item("ManInvDetailID") = System.Guid.NewGuid
                drTransactionRow.Item("TransactionID") = lg_LastTransId
                ' A space is appended so the description is never an empty string.
                drTransactionRow.Item("ManInvDetailDesc") = fs_MIDescription(li_Row_cnt) & " "
                ' The item, type, amount and percent columns are set only for non-empty strings,
                ' so blank cells stay at the column default rather than failing CDec.
                If fs_ManInvItemID(li_Row_cnt) <> "" Then
                    drTransactionRow.Item("ManInvItemID") = fs_ManInvItemID(li_Row_cnt) & ""
                End If
                If fs_ManInvItemType(li_Row_cnt) <> "" Then
                    drTransactionRow.Item("ManInvItemType") = fs_ManInvItemType(li_Row_cnt)
                End If
                If fs_MIAmt(li_Row_cnt) <> "" Then
                    drTransactionRow.Item("ManInvDetailAmt") = CDec(fs_MIAmt(li_Row_cnt))
                End If
                If fs_PercentComplete(li_Row_cnt) <> "" Then
                    drTransactionRow.Item("PercentComplete") = CDec(fs_PercentComplete(li_Row_cnt))
                End If
                drTransactionRow.Item("ManInvDetailTaxPerc") = fd_MITax(li_Row_cnt)
                drTransactionRow.Item("ManInvDetailTaxAmt") = fd_MITaxAmt(li_Row_cnt)
                drTransactionRow.Item("ManInvDetailTot") = fd_MITot(li_Row_cnt)
                drTransactionRow.Item("ExpFlag") = fb_ExpFlag(li_Row_cnt)
                drTransactionRow.Item("ManInvLineNum") = li_Row_cnt
                drTransactionRow.Item("LastUpdated") = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                f_dsTransaction.Tables("ManInv").Rows.Add(drTransactionRow)
                ' Each detail row is sent as soon as it is added. Update pushes only pending rows,
                ' so earlier lines are not inserted twice.
                dataAdapterManInv.Update(f_dsTransaction.Tables("ManInv"))
            Next li_Row_cnt

            fp_TEProcessedForB()

            fp_ExpProcessedForB()
            fp_AssocBillSched(lg_LastTransId)

            ls_Project = Trim(cmbProj.Text)
            ' With auto-complete on, the project's ServiceAmt is summed over all its transactions
            ' and compared with ProjectConAmt. For example, with ConAmt 1000 and a sum of 1000,
            ' the user is asked whether to mark the project Completed. A ConAmt of 0 or an empty
            ' result skips the prompt.
            If gf_GetSettings("FRMBILLREV", "AUTO_COMPLETED") = "1" Then
                Dim ls_totalServiceAmt, ls_ConAmt As String
                g_SQLString = "SELECT SUM(TransactionTable.ServiceAmt) FROM TransactionTable where ProjectID ='" & Replace(cmbProj.Text.Trim, "'", "''") & "'"
                ls_totalServiceAmt = gf_ExecuteQueryScalar(g_SQLString, Nothing)

                g_SQLString = "SELECT ProjectConAmt FROM Project where ProjectID ='" & Replace(cmbProj.Text.Trim, "'", "''") & "'"
                ls_ConAmt = gf_ExecuteQueryScalar(g_SQLString, Nothing)

                If Not ls_totalServiceAmt = "" And Not ls_ConAmt = "" Then
                    If Decimal.Parse(ls_ConAmt, Globalization.NumberStyles.Currency) > 0 Then
                        If Decimal.Parse(ls_totalServiceAmt, Globalization.NumberStyles.Currency) >= Decimal.Parse(ls_ConAmt, Globalization.NumberStyles.Currency) Then
                            ls_message = "One or More of your projects has been billed 100%." & vbLf
                            ls_message = ls_message + "Would you like to change the Status of those Project to 'Completed'?"
                            If System.Windows.Forms.MessageBox.Show(ls_message, "Information", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                g_SQLString = "UPDATE Project SET ProjectStatus ='Completed' WHERE ProjectID ='" & Replace(cmbProj.Text.Trim, "'", "''") & "'"
                                gf_ExecuteQuery(g_SQLString, Nothing)
                                ' The status change is logged as user, entity, action and project
                                ' ID, with the fields separated by Chr(246) markers.
                                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project~" & Chr(246) & "~Modify~" & Chr(246) & "~" & cmbProj.Text.Trim)
                            End If
                        End If
                    End If
                End If
            End If

            ' Recalc the Totals
            fp_CalcInvTotals(lg_LastTransId, ls_Project, f_dsTransaction.Tables("TransactionTable"), ld_LastPayAmount)
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            ' Commands, builders and adapters are disposed whether the save succeeded or failed.
            commandSql.Dispose()
            bldManInv.Dispose()
            dataAdapterManInv.Dispose()
            bldPay.Dispose()
            dataAdapterPay.Dispose()
            drTransactionRow = Nothing
        End Try
    End Sub
End Class
