' Turns each billing-review row marked for billing into a saved invoice transaction, then marks
' that project's pending work as billed. fp_ProcessBills walks the form's parallel row arrays
' (fs_Bill, fs_ProjID, fs_InvNum and the amount arrays) from 0 to fi_Rows - 1. For each marked row
' it picks or shares an invoice number, adds a Transaction row and saves it through
' f_daTransaction, then uses the new TransactionID to set ExpenseLog, TimeEntry and
' BillingScheduleDetail records to 'P'. Along the way it fills form-level group and print arrays,
' and it asks at most once whether fully billed projects should be marked completed. At the end it
' hands the non-draft invoice numbers to subUpdateLastInvNum.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

Imports System.Math
Imports C1.Win.C1Spell
Imports System.Globalization
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    ' update associated bills started
    ' update associated bills finished

    Private Sub fp_ProcessBills()
        On Error GoTo PROC_ERR

        Dim fl_TransactionID As Guid
        Dim i As Short
        Dim s_SQL, s_WeekStartDate As String
        Dim da As OleDb.OleDbDataAdapter
        Dim dsBS As DataSet
        Dim cmdbl7 As OleDb.OleDbCommandBuilder
        Dim dt As DataTable
        Dim s_BS As String
        Dim cmd_USP As New OleDb.OleDbCommand
        Dim s_ToInvoiceNum() As String
        Dim k_curTransactionCount As Integer
        Dim s_LastBSDBillNum As String
        Dim d_BSDTotalBalance As Decimal
        Dim n As Short
        Dim s_ToSQLCloseCurDate, s_utcDateTime, processInvoiceNumber, projectCount As String
        Dim flag, backgroundProcess As Boolean
        ' flag records whether the auto-complete question has already been asked in this run.
        ' backgroundProcess holds the answer, which is then reused for every later project.
        flag = False
        backgroundProcess = False
        dsBS = New DataSet
        ' Starts at "0" so that TransactionInvPPNum gets a convertible value even when a schedule
        ' lookup returns no bill number.
        s_LastBSDBillNum = "0"
        Cursor.Current = Cursors.WaitCursor
        gp_cnGlobal(True)
        Dim row As DataRow

        Dim newTransactionID As Guid
        Dim CurrentMultiplier As Single
        Dim CurrencyDataFormat As String

        Dim s_InvoiceNumber As String
        With cmd_USP
            .Connection = cnGlobal
            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
        End With
        ' The group and print arrays are form-level state, so they are cleared on every run. ReDim
        ' to gridBR.Rows.Count gives Rows.Count + 1 slots, because VB upper bounds are inclusive.
        Erase fs_GroupID
        Erase fs_GroupInv
        ' fi_GroupCount is incremented before each store, so the first joint group lands at index
        ' 1 and index 0 stays empty.
        fi_GroupCount = 0
        Erase fs_GroupCLient
        ReDim fs_GroupID(gridBR.Rows.Count)
        ReDim fs_GroupInv(gridBR.Rows.Count)
        ReDim fs_GroupCLient(gridBR.Rows.Count)
        Erase fs_PrintInvoiceNum
        Erase fs_PrintContractType
        Erase fl_PrintTransactionID
        fi_PrintCount = 0
        ReDim fs_PrintInvoiceNum(gridBR.Rows.Count)
        ReDim fs_PrintContractType(gridBR.Rows.Count)
        ReDim fl_PrintTransactionID(gridBR.Rows.Count)
        With msgForm.DefInstance
            .Show()
            .pbProg.Visible = False
            .Pnl2.Visible = True
            .cmdCancel.Visible = False
            .Text2.Visible = True
            .txtProg.Visible = True
            .Text1.Text = "Processing Invoices..."
            .Visible = True
            .Refresh()
        End With
        ' Becomes True as soon as any row is actually billed. Callers can read it to tell whether
        ' anything was processed.
        fb_validProcess = False
        For i = 0 To fi_Rows - 1
            With msgForm.DefInstance
                ' Integer percent of rows visited. For example, i = 5 of fi_Rows = 20 gives
                ' Int(0.25 * 100) = 25.
                .pbconv.Value = CInt(Int(i / fi_Rows * 100))
                .txtProg.Text = CStr(i) & "/" & CStr(fi_Rows)
            End With

            ' "-1" is the value that marks a row as checked for billing. Every other row is
            ' skipped entirely.
            If fs_Bill(i) = "-1" Then
                fb_validProcess = True
                If fs_Joint(i) <> "" Then
                    ' Under Option Strict Off, the string is converted to Boolean here. Rows of
                    ' the same group and client share a single joint invoice number.
                    If fs_Joint(i) Then
                        ' Searches the groups already seen in this run. A match reuses that
                        ' group's number and jumps past the allocation, so no new number is
                        ' consumed.
                        For n = 0 To fi_GroupCount
                            If fs_GroupID(n) = fs_Grp(i) And fs_GroupCLient(n) = fs_ClientID(i) Then
                                s_InvoiceNumber = fs_GroupInv(n)
                                GoTo p_AutoIncrementDone
                            End If
                        Next n
                        fi_GroupCount = CShort(fi_GroupCount + 1)
                        fs_GroupID(fi_GroupCount) = fs_Grp(i)
                        If fb_DraftInvoice Then
                            ' Draft mode takes a number from gf_AutoIncrement with the "DRAFT"
                            ' argument instead of the row's own invoice number.
                            processInvoiceNumber = gf_AutoIncrement(gs_LastInvNum, "LastInvNum", False, "DRAFT")
                        Else
                            processInvoiceNumber = fs_InvNum(i)
                        End If

                        ' Invoice numbers are cut to 95 characters. A 100-character number keeps
                        ' its first 95, and the draft brackets added later bring the length to at
                        ' most 97.
                        If processInvoiceNumber.Length > 95 Then
                            s_InvoiceNumber = processInvoiceNumber.Substring(0, 95)
                        Else
                            s_InvoiceNumber = processInvoiceNumber
                        End If

                        fs_GroupInv(fi_GroupCount) = s_InvoiceNumber
                        fs_GroupCLient(fi_GroupCount) = fs_ClientID(i)
p_AutoIncrementDone:
                    Else
                        If fb_DraftInvoice Then
                            processInvoiceNumber = gf_AutoIncrement(gs_LastInvNum, "LastInvNum", False, "DRAFT")
                        Else
                            processInvoiceNumber = fs_InvNum(i)
                        End If

                        If processInvoiceNumber.Length > 95 Then
                            s_InvoiceNumber = processInvoiceNumber.Substring(0, 95)
                        Else
                            s_InvoiceNumber = processInvoiceNumber
                        End If
                    End If
                Else
                    ' When fs_Joint is empty, the row's own number is used even in draft mode; no
                    ' auto-increment happens on this path.
                    processInvoiceNumber = fs_InvNum(i)

                    If processInvoiceNumber.Length > 95 Then
                        s_InvoiceNumber = processInvoiceNumber.Substring(0, 95)
                    Else
                        s_InvoiceNumber = processInvoiceNumber
                    End If
                End If
                If fs_BillSched(i) Then
                    ' get last bill number
                    s_SQL = "SELECT BillingScheduleDetail.* FROM BillingScheduleDetail "
                    s_SQL = s_SQL & " WHERE BSDCounter = '" & fs_BSDCounter(i).ToString & "';"
                    da = New OleDb.OleDbDataAdapter(s_SQL, cnGlobal)
                    cmdbl7 = New OleDb.OleDbCommandBuilder(da)
                    da.Fill(dsBS, "BillSched")
                    dt = dsBS.Tables("BillSched")
                    If dt.Rows.Count = 0 Then
                        s_LastBSDBillNum = "0"
                    Else
                        ' Takes BSDBillNum from the last row in the table. Concatenating "" turns
                        ' DBNull into an empty string, which then falls back to "0".
                        s_LastBSDBillNum = dt.Rows(dt.Rows.Count - 1)("BSDBillNum") & ""
                        If s_LastBSDBillNum = "" Then
                            s_LastBSDBillNum = "0"
                        End If
                    End If
                    dt = Nothing
                End If

                row = f_dsTransaction.Tables("Transaction").NewRow

                fl_TransactionID = System.Guid.NewGuid
                row("TransactionID") = fl_TransactionID
                ' TransactionDate is local general-date time, while LastUpdated below is stored in
                ' UTC.
                row("TransactionDate") = FormatDateTime(Now, DateFormat.GeneralDate)
                row("ProjectID") = fs_ProjID(i)
                row("TransactionInvBillAmt") = CDec(fs_AmtNextDue(i))
                row("TransactionInvSendBillFlag") = "Y"
                row("InvSendStatementFlag") = "Y"
                s_SQL = "SELECT MessageOnInvoice FROM Project Where ProjectID='" & Replace(fs_ProjID(i), "'", "''") & "'"
                row("MessageOnInvoice") = gf_ExecuteQueryScalar(s_SQL, cnGlobal)
                If fb_DraftInvoice Then
                    row("IsDraft") = -1
                    ' Draft numbers are wrapped in angle brackets, for example "<D12>", and are
                    ' left out of s_ToInvoiceNum so they never reach subUpdateLastInvNum.
                    s_InvoiceNumber = "<" & s_InvoiceNumber & ">"
                Else
                    row("IsDraft") = 0
                    s_InvoiceNumber = s_InvoiceNumber
                    ' Grows the list by one per non-draft billed row. Joint rows therefore add the
                    ' same number once for each row in the group.
                    ReDim Preserve s_ToInvoiceNum(k_curTransactionCount)
                    s_ToInvoiceNum(k_curTransactionCount) = s_InvoiceNumber

                    k_curTransactionCount = k_curTransactionCount + 1
                End If
                row("TransactionInvNum") = s_InvoiceNumber
                row("calcHoursWorked") = CDbl(fs_Hrs(i))
                If fs_Memo(i).Trim <> "" Then
                    row("TransactionMemo") = fs_Memo(i)
                End If
                If fs_Memo2(i).Trim <> "" Then
                    row("TransactionMemo2") = fs_Memo2(i)
                End If
                row("InvRetainerAmtApplied") = CDec(fs_Retainer(i))
                row("CRA") = CDec(fs_ClientRetApplied(i))
                ' PRA is the part of the applied retainer not covered by the client retainer; for
                ' example, 500 - 200 = 300.
                row("PRA") = CDec(fs_Retainer(i)) - CDec(fs_ClientRetApplied(i))
                row("TransactionInvDiscount") = CDec(fs_Discount(i))
                row("TransactionInvDateFrom") = dateFrom.Value
                row("TransactionInvDateTo") = dateTo.Value
                If fs_BillSched(i) <> "" Then
                    If fs_BillSched(i) Then
                        ' CShort limits the stored schedule bill number to the Short range.
                        row("TransactionInvPPNum") = CShort(s_LastBSDBillNum)
                    End If
                End If
                If fs_Joint(i) <> "" Then
                    If fs_Joint(i) Then
                        row("TransactionJointInv") = -1
                    Else
                        row("TransactionJointInv") = 0
                    End If
                Else
                    row("TransactionJointInv") = 0
                End If

                row("TransactionManInv") = False
                row("ExtraAmount") = CDec(fs_ExtraAmount(i))
                row("ExtraAmountBilledToDate") = CDec(fs_ExtraAmountBilledToDate(i))

                row.Item("ServiceAmt") = CDec(fs_ServiceAmt(i))
                row.Item("ServiceTaxAmt") = CDec(fs_ServiceTaxAmt(i))
                row.Item("ExpAmt") = CDec(fs_ExpAmt(i))
                row.Item("ExpTaxAmt") = CDec(fs_ExpTaxAmt(i))

                row("VendorServiceAmt") = Convert.ToDecimal(fs_VenServiceAmt(i))
                row("VendorServiceTaxAmt") = Convert.ToDecimal(fs_VenServiceTaxAmt(i))
                row("VendorExpenseAmt") = Convert.ToDecimal(fs_VenExpAmt(i))
                row("VendorExpenseTaxAmt") = Convert.ToDecimal(fs_VenExpTaxAmt(i))

                ' An empty TermID is stored as DBNull. Any other value must parse as a GUID
                ' string.
                If fs_TermID(i) & "" = "" Then
                    row("TermID") = DBNull.Value
                Else

                    row("TermID") = New Guid(fs_TermID(i))
                End If
                ' The CurrentMultiplier and CurrencyDataFormat variables passed to gp_subGetCurMF
                ' for the row's currency are copied onto the row right after the call.
                gp_subGetCurMF(fs_CurID(i), CurrentMultiplier, CurrencyDataFormat)
                row("CurrentMultiplier") = CurrentMultiplier
                row("CurrencyDataFormat") = CurrencyDataFormat

                row("MainServiceTaxAmt") = CDec(fs_MainServiceTaxAmt(i))
                row("MainExpenseTaxAmt") = CDec(fs_MainExpenseTaxAmt(i))
                row("InvoiceDate") = CDate(fs_InvDate(i))
                row("ClientID") = fs_ClientID(i)

                If Trim(fs_CliConID(i)) <> "" Then
                    row("CliConID") = (fs_CliConID(i))
                End If

                row("PercentComplete") = CSng(fs_PercentComplete(i))
                ' Total billable balance is billable + expenses + service tax + expense tax + main
                ' service tax + main expense tax. For example, 1000 + 200 + 50 + 10 + 0 + 0 =
                ' 1260.
                d_BSDTotalBalance = CDec(fs_AmtBillable(i)) + CDec(fs_Exp(i))
                d_BSDTotalBalance = d_BSDTotalBalance + CDec(fs_ServiceTaxAmt(i)) + CDec(fs_ExpTaxAmt(i)) ' add tax amounts to calcAmtBillabletoDate
                d_BSDTotalBalance = d_BSDTotalBalance + CDec(fs_MainServiceTaxAmt(i)) + CDec(fs_MainExpenseTaxAmt(i))
                row("calcAmtBillabletoDate") = d_BSDTotalBalance
                row("EmployeeID") = gs_UserID
                row("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                row("calcServiceAmtBilledtoDate") = CDec(fs_ServiceAmtBilledtoDate(i))
                row("calcExpAmtBilledtoDate") = CDec(fs_ExpAmtBilledtoDate(i))
                row("calcExtraAmountBilledtoDate") = CDec(fs_ExtraAmountBilledToDate(i))

                row("calcServiceTaxAmtBilledtoDate") = CDec(fs_ServiceTaxAmtBilledtoDate(i))
                row("calcMSTBilledtoDate") = CDec(fs_MSTBilledToDate(i))
                row("calcMETBilledtoDate") = CDec(fs_METBilledToDate(i))
                row("calcExpTaxAmtBilledToDate") = CDec(fs_ExpTaxAmtBilledToDate(i))


                If fs_USEDWUD(i) <> "" Then row("UsedWUD") = CInt(fs_USEDWUD(i)) Else row("UsedWUD") = 0
                With f_dsTransaction.Tables("Transaction")
                    .Rows.Add(row)
                    ' The row is saved before any work records are updated. Rows.Add appends at
                    ' the end, so the last row is the one just added, and its TransactionID links
                    ' the updates below.
                    f_daTransaction.Update(f_dsTransaction.Tables("Transaction"))

                    newTransactionID = .Rows(.Rows.Count - 1)("TransactionID")
                End With

                ' The event log entry joins user, screen, action and invoice number with "~" +
                ' Chr(246) + "~" separators.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Billing Review~" & Chr(246) & "~Bill~" & Chr(246) & "~" & s_InvoiceNumber)

                ' The invoice number, contract type and transaction ID go into three parallel
                ' arrays at the same fi_PrintCount index.
                fs_PrintInvoiceNum(fi_PrintCount) = s_InvoiceNumber
                fs_PrintContractType(fi_PrintCount) = fs_ConType(i)

                fl_PrintTransactionID(fi_PrintCount) = newTransactionID
                fi_PrintCount = CShort(fi_PrintCount + 1)

                ' Date literals take single quotes for the SQL provider and # delimiters
                ' otherwise, the form Jet/Access expects.
                If UCase(gs_DataProvider) = "SQL" Then
                    s_WeekStartDate = "'" & fs_InvDate(i) & "'"
                    s_ToSQLCloseCurDate = "'" & FormatDateTime(Now, DateFormat.GeneralDate) & "'"
                    s_utcDateTime = "'" & TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "'"
                Else
                    s_WeekStartDate = "#" & fs_InvDate(i) & "#"
                    s_ToSQLCloseCurDate = "#" & FormatDateTime(Now, DateFormat.GeneralDate) & "#"
                    s_utcDateTime = "#" & TimeZone.CurrentTimeZone.ToUniversalTime(Now) & "#"
                End If
                s_SQL = "UPDATE ExpenseLog SET ExpenseLog.ELBilled = 'P', "
                s_SQL = s_SQL & "ExpenseLog.TransactionID = '" & newTransactionID.ToString & "'"
                s_SQL = s_SQL & " WHERE ExpenseLog.ELBilled='L' AND "
                ' Posted is tested as -1 or 1 because a true Boolean is stored as -1 in Access and
                ' as 1 in SQL Server bit columns.
                s_SQL = s_SQL & "ExpenseLog.ProjectID= ? AND (ExpenseLog.ELPosted=-1 or ExpenseLog.ELPosted = 1);"
                With cmd_USP
                    .CommandText = s_SQL
                    .Parameters.Clear()
                    ' OleDb binds ? placeholders by position, not by name, so parameters must be
                    ' added in the order the placeholders appear.
                    .Parameters.AddWithValue("@ProjectID", fs_ProjID(i))
                    .ExecuteNonQuery()
                    .Parameters.Clear()
                End With
                ' A negative write-up/down factor is clamped to 0, so the multiplication zeroes
                ' TimeEntry.WUD instead of flipping its sign. For example, -0.5 becomes 0.
                If Convert.ToDouble(fs_WUD(i)) < 0 Then fs_WUD(i) = "0"
                s_SQL = "UPDATE TimeEntry SET TimeEntry.TEBillStatus = 'P', TimeEntry.WUD = (TimeEntry.WUD * ?), "
                s_SQL = s_SQL & "TimeEntry.TransactionID = '" & newTransactionID.ToString & "'"
                s_SQL = s_SQL & " WHERE (((TimeEntry.TEBillStatus)='L') AND "
                s_SQL = s_SQL & "((TimeEntry.ProjectID)= ?) AND ((TimeEntry.TEPosted)= -1 or TimeEntry.TEPosted = 1));"
                With cmd_USP
                    .CommandText = s_SQL
                    .Parameters.Clear()
                    ' Added first because the WUD placeholder comes before the ProjectID
                    ' placeholder in the SQL text.
                    .Parameters.AddWithValue("@WUD", Convert.ToDouble(fs_WUD(i)))
                    .Parameters.AddWithValue("@ProjectID", fs_ProjID(i))
                    .ExecuteNonQuery()
                    .Parameters.Clear()
                End With

                If fs_BillSched(i) Then
                    ' Skips the schedule update when no schedule detail rows have been loaded.
                    If dsBS.Tables("BillSched").Rows.Count = 0 Then GoTo Continue_right
                    s_BS = "UPDATE BillingScheduleDetail "
                    ' The GUIDs are written in braces, with the TransactionID going into the
                    ' detail row matched by BSDCounter.
                    s_BS = s_BS & "SET TransactionID = '{" & newTransactionID.ToString & "}', "
                    s_BS = s_BS & "BSDStatus = 'P' "
                    s_BS = s_BS & "WHERE BSDCounter = '{" & fs_BSDCounter(i).ToString & "}';"

                    cmd_USP.CommandText = s_BS
                    cmd_USP.ExecuteNonQuery()
                End If
Continue_right:

                ' Runs only after the transaction row is saved and its time and expense records
                ' are linked to newTransactionID.
                fp_CalcInvTotals(newTransactionID, fs_ProjID(i), f_dsTransaction.Tables("Transaction"))

                Dim CheckForProjectComplete As String
                Dim amt As String
                Dim pwConn As OleDb.OleDbConnection
                CheckForProjectComplete = GetRegistrySettings.gf_GetSettings("FRMBILLREV", "AUTO_COMPLETED")
                ' The auto-complete check runs only when the FRMBILLREV/AUTO_COMPLETED setting is
                ' exactly "1".
                If CheckForProjectComplete = "1" Then

                    Dim serviceAmtTotal As String
                    amt = "SELECT SUM(TransactionTable.ServiceAmt) FROM TransactionTable where ProjectID ='" & Replace(fs_ProjID(i), "'", "''") & "'"
                    pwConn = Nothing
                    serviceAmtTotal = gf_ExecuteQueryScalar(amt, pwConn)

                    Dim projConAmtTotal As String

                    amt = "SELECT ProjectConAmt FROM Project where ProjectID ='" & Replace(fs_ProjID(i), "'", "''") & "'"
                    pwConn = Nothing
                    projConAmtTotal = gf_ExecuteQueryScalar(amt, pwConn)


                    ' A project qualifies only when both totals are present, the contract amount
                    ' is positive, and total billed service is at least that amount. For example,
                    ' 10,000 billed against a 10,000 contract qualifies.
                    If serviceAmtTotal <> "" And projConAmtTotal <> "" Then
                        ' NumberStyles.Currency accepts currency symbols and thousands separators
                        ' in the returned scalar text.
                        If Decimal.Parse(projConAmtTotal, NumberStyles.Currency) > 0 Then
                            If Decimal.Parse(serviceAmtTotal, NumberStyles.Currency) >= Decimal.Parse(projConAmtTotal, NumberStyles.Currency) Then
                                ' Only the first qualifying project triggers the prompt. The Yes
                                ' or No answer then applies to every later qualifying project in
                                ' this run.
                                If flag = False Then
                                    projectCount = "One or More of your projects has been billed 100%." + vbLf

                                    projectCount = projectCount + "Would you like to change the Status of those Project to 'Completed'?"

                                    If MessageBox.Show(projectCount, "Information", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                        backgroundProcess = True

                                    Else
                                        backgroundProcess = False
                                    End If

                                    flag = True
                                End If

                                If backgroundProcess Then
                                    Dim ToSQLClosed As String
                                    ToSQLClosed = "UPDATE Project SET ProjectStatus ='Completed' WHERE ProjectID ='" & Replace(fs_ProjID(i), "'", "''") & "'"
                                    pwConn = Nothing
                                    gf_ExecuteQuery(ToSQLClosed, pwConn)
                                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project~" & Chr(246) & "~Modify~" & Chr(246) & "~" & fs_ProjID(i))

                                End If

                            End If
                        End If
                    End If

                End If


            End If
        Next i

        ' s_ToInvoiceNum stays Nothing when every billed row was a draft or no row was billed.
        If s_ToInvoiceNum IsNot Nothing Then
            If s_ToInvoiceNum.GetUpperBound(0) >= 0 Then subUpdateLastInvNum(s_ToInvoiceNum)
        End If

        ' From here on errors are ignored, so cleanup always reaches closing the progress form and
        ' resetting the cursor.
        On Error Resume Next
        cmd_USP.Dispose()

        msgForm.DefInstance.Close()

        Cursor.Current = Cursors.Default

        Exit Sub
PROC_ERR:
        ' Execution returns to the statement after the one that failed. For example, a TermID that
        ' is not a valid GUID skips that assignment, and the row is still saved.
        Resume Next
        gp_ErrHandler(Err.Number, ErrorToString, "frmBillRev_fp_ProcessBills", False, True)
        Cursor.Current = Cursors.Default

        cmd_USP.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
End Class
