' Builds the Billing Review grid data and manages the 'L' status on time and expense records.
' fp_GetProjSettings loads open billing schedule rows into the module-level schedule arrays. It
' then marks unbilled expense log entries and posted time entries in the chosen date range as 'L',
' and gives marked time entries without a WUD a value of 1. fp_AddData takes the per-project
' values already held in the fs_* arrays at one index, optionally sums time and expense from the
' database, loads the project memo as RTF, appends one row to f_dtBillingReview and increments
' fi_Rows. fp_ChangeLtoN turns every 'L' back into 'N' and, on the first refresh only, warns when
' it found any.
Option Strict Off
Option Explicit On

Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    '****************************************************************
    'fp_AddData() - Proc geared towards adding a new row for
    '                       Outstanding tab of Billing Review
    '****************************************************************

    Private Sub fp_AddData(ByVal ai_Index As Short, Optional ByVal pSkipRecalc As Boolean = False)
        ' Any runtime error jumps to PROC_ERR, which closes the progress form and resumes with the
        ' statement after the one that failed, so the row is still built and added with that step
        ' skipped.
        On Error GoTo PROC_ERR
        Dim llRow As DataRow

        Dim lsSQL As String
        Dim cmTotalLabour As New OleDb.OleDbCommand
        Dim lsTotalLabour As String
        Dim lsTotalExpense As String
        Dim lsNumberFormat As String

        ' The Access FORMAT pattern is the global number format with commas turned into periods,
        ' so a pattern such as "0,00" becomes "0.00".
        lsNumberFormat = [Global].NumberFormat.Replace(",", ".")

        If Not pSkipRecalc Then
            'get total time and expense for project here
            With cmTotalLabour
                .Connection = cnGlobal
                ' The timeout comes from a registry setting and is 90 seconds when the setting is
                ' absent.
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                ' On SQL Server each entry's WUD × hours × rate is rounded to the global decimal
                ' places before summing; other providers format each product with the number
                ' pattern instead. Single quotes in the project ID are doubled so the literal
                ' stays intact.
                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        lsTotalLabour = "SELECT SUM(ROUND(CAST((TimeEntry.WUD)*TEHours*TEBillRate AS DECIMAL(14,4))," & [Global].DecimalPlaces & ")) FROM TimeEntry " & _
                                        "WHERE ProjectID = '" & Replace(fs_ProjID(ai_Index), "'", "''") & "'"
                    Case Else
                        lsTotalLabour = "SELECT SUM(FORMAT((TimeEntry.WUD)*TEHours*TEBillRate,'" & lsNumberFormat & "')) FROM TimeEntry " & _
                                        "WHERE ProjectID = '" & Replace(fs_ProjID(ai_Index), "'", "''") & "'"
                End Select
                .CommandText = lsTotalLabour
                ' SUM over no matching rows gives DBNull, so the total falls back to 0; otherwise
                ' the query runs again and its result is formatted to DecimalPlaces, e.g. 1234.5
                ' with 2 places becomes "1,234.50" under a comma-grouping culture.
                If Not IsDBNull(.ExecuteScalar) Then
                    fs_TotalLabour(ai_Index) = FormatNumber(.ExecuteScalar, [Global].DecimalPlaces) & ""
                Else
                    fs_TotalLabour(ai_Index) = 0
                End If

                ' Expenses follow the same pattern, using each ExpenseLog row's cost × units,
                ' rounded per row on SQL Server.
                Select Case UCase(gs_DataProvider)
                    Case "SQL"
                        lsTotalExpense = "SELECT SUM(ROUND(CAST(ELCost*ELUnits AS DECIMAL(14,4))," & [Global].DecimalPlaces & ")) FROM ExpenseLog " & _
                                "WHERE ProjectID = '" & Replace(fs_ProjID(ai_Index), "'", "''") & "'"
                    Case Else
                        lsTotalExpense = "SELECT SUM(FORMAT(ELCost*ELUnits,'" & lsNumberFormat & "')) FROM ExpenseLog " & _
                                "WHERE ProjectID = '" & Replace(fs_ProjID(ai_Index), "'", "''") & "'"
                End Select
                .CommandText = lsTotalExpense
                If Not IsDBNull(.ExecuteScalar) Then
                    fs_TotalExpense(ai_Index) = FormatNumber(.ExecuteScalar, [Global].DecimalPlaces) & ""
                Else
                    fs_TotalExpense(ai_Index) = 0
                End If
            End With
        Else
            ' Skipping the recalculation still resets both totals to 0, so no value from an
            ' earlier call leaks into this row.
            fs_TotalLabour(ai_Index) = 0
            fs_TotalExpense(ai_Index) = 0
        End If

        ' The DataTable must already define every column named below, or the assignment raises an
        ' error that PROC_ERR then skips past.
        llRow = f_dtBillingReview.NewRow
        llRow("ProjectID") = fs_ProjID(ai_Index)
        llRow("Description") = fs_Description(ai_Index)
        llRow("ContractType") = fs_ConType(ai_Index)
        llRow("ContractAmount") = fs_ConAmt(ai_Index)
        llRow("ProjectPONum") = fs_PONum(ai_Index)
        llRow("DueDate") = fs_DueDate(ai_Index)

        ' An empty retainer value is set to "0" in the array itself, so later reads of
        ' fs_ClientRetAvail at this index also see 0.
        If fs_ClientRetAvail(ai_Index) = "" Then fs_ClientRetAvail(ai_Index) = "0"

        llRow("ClientRetAvail") = fs_ClientRetAvail(ai_Index)

        llRow("AmtBilled") = fs_AmtBilled(ai_Index)
        llRow("AmtPaid") = fs_AmtPaid(ai_Index)
        llRow("AmtOwed") = fs_AmtOwed(ai_Index)
        llRow("Hrs") = fs_Hrs(ai_Index)
        llRow("AmtBillable") = fs_AmtBillable(ai_Index)
        llRow("Exp") = fs_Exp(ai_Index)
        llRow("Discount") = fs_Discount(ai_Index)
        llRow("Retainer") = fs_Retainer(ai_Index)

        ' The amount is rounded by formatting it as currency to DecimalPlaces and parsing it back
        ' with Currency style, e.g. 12.346 with 2 places becomes 12.35, then stored as a string.
        llRow("AmtNextDue") = CStr(Double.Parse(FormatCurrency(fs_AmtNextDue(ai_Index), [Global].DecimalPlaces), Globalization.NumberStyles.Currency))

        ' Bill, Joint, BillSched and ProjJointFlag are all set only when fs_Bill has a value;
        ' otherwise those columns keep the table's defaults.
        If fs_Bill(ai_Index) <> "" Then llRow("Bill") = CBool(fs_Bill(ai_Index))
        If fs_Bill(ai_Index) <> "" Then llRow("Joint") = CBool(fs_Joint(ai_Index))
        llRow("ClientID") = fs_ClientID(ai_Index)
        llRow("ProjMgr") = fs_ProjMgr(ai_Index)
        llRow("Row") = fs_Row(ai_Index)
        If fs_Bill(ai_Index) <> "" Then llRow("BillSched") = CBool(fs_BillSched(ai_Index))
        llRow("BSDCounter") = fs_BSDCounter(ai_Index)
        'get the rich text data for the project
        lsSQL = "SELECT UseProjectMemoOnInv From Project Where ProjectID='" & Replace(fs_ProjID(ai_Index), "'", "''") & "'"
        ' Any result other than the string "0" loads the memo; when it is "0", fs_Memo and
        ' fs_Memo2 keep whatever they already hold at this index.
        lsSQL = gf_ExecuteQueryScalar(lsSQL, cnGlobal)

        If lsSQL <> "0" Then
            lsSQL = "SELECT ProjectMemo From Project Where ProjectID='" & Replace(fs_ProjID(ai_Index), "'", "''") & "'"
            lsSQL = gf_ExecuteQueryScalar(lsSQL, cnGlobal)

            Dim llRTB As New RichTextBox
            Err.Clear()
            ' Resume Next covers only the Rtf assignment: memo text that is not valid RTF makes
            ' the setter fail, and the text is then loaded as plain text, so reading Rtf back
            ' always yields RTF markup.
            On Error Resume Next
            llRTB.Rtf = lsSQL
            If Err.Number Then
                Err.Clear()
                llRTB.Text = lsSQL
            End If

            lsSQL = llRTB.Rtf
            ' Restores the PROC_ERR handler for the rest of the routine.
            On Error GoTo PROC_ERR

            ' The USEMEMO2 setting decides which memo slot gets the RTF, and the other slot is
            ' cleared so only one memo column carries it.
            If GetRegistrySettings.gf_GetSettings("FRMBILLREV", "USEMEMO2").ToUpper = "TRUE" Then
                fs_Memo2(ai_Index) = lsSQL
                fs_Memo(ai_Index) = ""
            Else
                fs_Memo2(ai_Index) = ""
                fs_Memo(ai_Index) = lsSQL
            End If
        End If
        llRow("Memo") = fs_Memo(ai_Index)
        llRow("Memo2") = fs_Memo2(ai_Index)

        llRow("RetPaid") = fs_RetPaid(ai_Index)
        llRow("RetApply") = fs_RetApply(ai_Index)
        llRow("RetAvail") = fs_RetAvail(ai_Index)
        llRow("ExtraAmount") = fs_ExtraAmount(ai_Index)
        llRow("ExtraAmountBilledToDate") = fs_ExtraAmountBilledToDate(ai_Index)
        llRow("ServiceAmt") = fs_ServiceAmt(ai_Index)
        llRow("ExpAmt") = fs_ExpAmt(ai_Index)
        llRow("ServiceTaxAmt") = fs_ServiceTaxAmt(ai_Index)
        llRow("ExpTaxAmt") = fs_ExpTaxAmt(ai_Index)
        If fs_Bill(ai_Index) <> "" Then llRow("ProjJointFlag") = fs_ProjJointFlag(ai_Index)
        llRow("InvDate") = fs_InvDate(ai_Index)
        llRow("CliConID") = fs_CliConID(ai_Index)
        llRow("MainServiceTaxAmt") = fs_MainServiceTaxAmt(ai_Index)
        llRow("MainExpenseTaxAmt") = fs_MainExpenseTaxAmt(ai_Index)

        llRow("PercentComplete") = fs_PercentComplete(ai_Index)

        'total labour and expense
        llRow("TotalLabour") = fs_TotalLabour(ai_Index)
        llRow("TotalExpense") = fs_TotalExpense(ai_Index)
        llRow("ServiceAmtBilledtoDate") = fs_ServiceAmtBilledtoDate(ai_Index)
        llRow("ServiceTaxAmtBilledtoDate") = fs_ServiceTaxAmtBilledtoDate(ai_Index)
        llRow("MSTBilledToDate") = fs_MSTBilledToDate(ai_Index)
        llRow("METBilledToDate") = fs_METBilledToDate(ai_Index)
        llRow("ExpTaxAmtBilledToDate") = fs_ExpTaxAmtBilledToDate(ai_Index)
        llRow("ExpAmtBilledtoDate") = fs_ExpAmtBilledtoDate(ai_Index)
        llRow("WUD") = fs_WUD(ai_Index)
        f_dtBillingReview.Rows.Add(llRow)

        ' fi_Rows counts the rows added through this routine.
        fi_Rows = fi_Rows + 1
        llRow = Nothing
        Exit Sub

PROC_ERR:
        msgForm.DefInstance.Close()
        Resume Next
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBillRev_fp_ProcessBills", False, True)
        llRow = Nothing
    End Sub

    '****************************************************************
    'fp_ChangeLtoN() - Convert "L" to "N"
    '****************************************************************
    Private Sub fp_ChangeLtoN()
        Dim lsSQL As String
        Dim lmUpdateCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand()
        Dim llRowCountTE As Long
        Dim llRowCountEL As Long

        gp_cnGlobal(True)

        Try
            With lmUpdateCmd
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))

                ' Every time entry marked 'L' goes back to 'N', whatever its date or project, and
                ' ExecuteNonQuery's row count is kept for the check below.
                lsSQL = "UPDATE TimeEntry SET TEBillStatus = 'N' "
                lsSQL = lsSQL & "WHERE (TEBillStatus = 'L');"
                .CommandText = lsSQL
                llRowCountTE = .ExecuteNonQuery()

                ' Expense log entries are released the same way.
                lsSQL = "UPDATE ExpenseLog SET ELBilled = 'N' "
                lsSQL = lsSQL & "WHERE (ELBilled = 'L');"
                .CommandText = lsSQL
                llRowCountEL = .ExecuteNonQuery()

                ' On the first refresh any leftover 'L' rows trigger a warning that another
                ' billing session may be active. The flag is cleared whether or not the warning
                ' shows, so later calls revert silently.
                If blnFirstRefresh Then
                    If llRowCountTE > 0& Or llRowCountEL > 0& Then
                        MessageBox.Show("It appears that someone else is currently using BillQuick Billing" & vbCrLf _
                                        & "function. Please make sure that you avoid creating duplicate billing." _
                                        , "Warning", System.Windows.Forms.MessageBoxButtons.OK _
                                        , System.Windows.Forms.MessageBoxIcon.Warning)
                    End If
                    blnFirstRefresh = False
                End If
            End With

            ' Exit Sub inside Try still runs Finally, so the command is disposed on every path.
            Exit Sub
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            lmUpdateCmd.Dispose()
        End Try
    End Sub

    '****************************************************************
    'fp_GetProjSettings() -   Get Billing Schedule Details and Bill Schedule
    '****************************************************************
    Private Sub fp_GetProjSettings(ByVal strFilter As String)
        Dim lsSql As String
        Dim lmCmd As New OleDb.OleDbCommand
        Dim ldstemp As New DataSet
        Dim ldaTemp As OleDb.OleDbDataAdapter
        Dim lsDateFrom As String
        Dim lsDateTo As String

        Try
            gp_cnGlobal(True)

            With lmCmd
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            End With

            ' Both dates are converted with MakeUSDATE before use; below they are wrapped in
            ' quotes for SQL Server and in # marks for other providers.
            lsDateFrom = MakeUSDATE(CDate(dateFrom.Value))
            lsDateTo = MakeUSDATE(CDate(dateTo.Value))

            'Get Billing Schedule info predicated by the Filter
            lsSql = "SELECT BillingScheduleDetail.* "
            lsSql = lsSql & " FROM Project INNER JOIN BillingScheduleDetail ON"
            lsSql = lsSql & " Project.ProjectID = BillingScheduleDetail.ProjectID"
            lsSql = lsSql & " WHERE (BillingScheduleDetail.BSDStatus Is Null) OR"
            lsSql = lsSql & " (BillingScheduleDetail.BSDStatus ='N') OR"
            lsSql = lsSql & " (BillingScheduleDetail.BSDStatus ='L') AND"
            ' strFilter is inserted as raw SQL text, so callers must pass a complete, valid
            ' condition.
            lsSql = lsSql & " (" & strFilter & ")"
            lsSql = lsSql & " ORDER BY BillingScheduleDetail.BSDBillNum;"

            ldaTemp = New OleDb.OleDbDataAdapter(lsSql, cnGlobal)
            ldaTemp.Fill(ldstemp, "BillSched")

            fi_BillSchedCount = 0
            ' Resetting the arrays to Nothing before the ReDims discards the previous load. ReDim
            ' to the count gives count+1 slots (0 to count), and the loop fills 0 to count-1.
            fi_BillSchedCount = ldstemp.Tables!BillSched.Rows.Count

            fs_BillSchedProjects = Nothing
            fs_bsRetainer = Nothing
            fs_BillSchedAmount = Nothing
            fs_BSDCounterReal = Nothing
            fi_BSDInclExp = Nothing
            fi_BSDInclExtra = Nothing
            fs_BSDNotes = Nothing

            ReDim fs_BillSchedProjects(fi_BillSchedCount)
            ReDim fs_bsRetainer(fi_BillSchedCount)
            ReDim fs_BillSchedAmount(fi_BillSchedCount)
            ReDim fs_BSDCounterReal(fi_BillSchedCount)
            ReDim fi_BSDInclExp(fi_BillSchedCount)
            ReDim fi_BSDInclExtra(fi_BillSchedCount)
            ReDim fs_BSDNotes(fi_BillSchedCount)

            ' Only the text progress is meant to show: pbProg and Cancel are hidden while rows are
            ' read.
            With msgForm.DefInstance
                .pbProg.Visible = False
                .cmdCancel.Visible = False
                .txtProg.Visible = True
                .Show()
                .Visible = True
                .Refresh()
            End With

            Dim lsBSAmt As String
            Dim lsBSRet As String

            Dim lrBillSchedRow As System.Data.DataRow

            For lirow As Short = 0 To CShort(ldstemp.Tables!BillSched.Rows.Count - 1)
                lrBillSchedRow = ldstemp.Tables!BillSched.Rows.Item(lirow)
                With msgForm.DefInstance
                    ' The bar shows the share of rows done, e.g. row 3 of 12 gives Int(3/12*100) =
                    ' 25. The loop only runs when the count is at least 1, so the division never
                    ' divides by zero.
                    .pbconv.Value = CInt(Int(CShort(lirow) / fi_BillSchedCount * 100))
                    .txtProg.Text = CStr(lirow) & "/" & CStr(fi_BillSchedCount)
                End With

                fs_BillSchedProjects(lirow) = lrBillSchedRow("ProjectID")
                ' Concatenating "" turns DBNull into an empty string, so a null amount becomes
                ' "0".
                lsBSAmt = IIf((lrBillSchedRow("BSDAmount") & "") = "", "0", lrBillSchedRow("BSDAmount"))

                'REM get the amount to the ledger
                lsBSRet = IIf((lrBillSchedRow("BSDRetainerAppliedAmt") & "") = "", "0", lrBillSchedRow("BSDRetainerAppliedAmt"))

                ' With Option Strict Off the two strings are converted to numbers, subtracted and
                ' stored back as text, so an amount of 500 with 100 retainer applied gives "400";
                ' fs_BillSchedAmount therefore holds the amount net of retainer.
                lsBSAmt = lsBSAmt - lsBSRet

                fs_bsRetainer(lirow) = lsBSRet
                fs_BillSchedAmount(lirow) = lsBSAmt
                ' The counter is kept at the same index as its project, so the arrays stay aligned
                ' per schedule row.
                fs_BSDCounterReal(lirow) = lrBillSchedRow("BSDCounter")
                'REM for the inclExp we need to make sure we are reading the correct 
                'REM element.  Best to do the check for null element in the future.
                If Not IsDBNull(lrBillSchedRow("BSDInclExp")) Then fi_BSDInclExp(lirow) = CShort(lrBillSchedRow("BSDInclExp"))
                'REM get the data for the extra charge
                If Not IsDBNull(lrBillSchedRow("BSDInclExtra")) Then fi_BSDInclExtra(lirow) = CShort(lrBillSchedRow("BSDInclExtra"))
                ' Notes are converted to RTF only when the schedule row is set to show notes on
                ' the invoice; otherwise that slot stays Nothing.
                If Not IsDBNull(lrBillSchedRow!BSShowNotesonInv) _
                AndAlso CBool(lrBillSchedRow!BSShowNotesonInv) Then
                    'get the rich text data for the project
                    fs_BSDNotes(lirow) = gf_ConvertToRTF(lrBillSchedRow!BSDNotes & "")
                End If
            Next

            With msgForm.DefInstance
                .Text1.Text = "Setting Expense Log Flags"
                .pbconv.Value = 40
                .txtProg.Text = "1/2"
            End With

            ' Expense entries in the date range that are still unbilled ('N', null or empty) are
            ' marked 'L'.
            lsSql = "UPDATE ExpenseLog SET ELBilled = 'L' WHERE"
            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    lsSql = lsSql & " (ELDate BETWEEN '" & lsDateFrom & "' AND '" & lsDateTo & "')"
                Case Else
                    lsSql = lsSql & " (ELDate BETWEEN #" & lsDateFrom & "# AND #" & lsDateTo & "#)"
            End Select

            lsSql = lsSql & " AND ((ElBilled = 'N') OR (ElBilled is Null) OR (ElBilled = ''));"
            lmCmd.CommandText = lsSql
            lmCmd.ExecuteNonQuery()

            'only those which are posted
            With msgForm.DefInstance
                .Text1.Text = "Setting Time Entry Flags"
                .pbconv.Value = 80
                .txtProg.Text = "2/2"
            End With

            ' Time entries get the same marking, but only those posted (TEPosted non-zero).
            lsSql = "UPDATE TimeEntry SET TEBillStatus = 'L' WHERE"
            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    lsSql = lsSql & " (TEDate BETWEEN '" & lsDateFrom & "' AND '" & lsDateTo & "')"
                Case Else
                    lsSql = lsSql & " (TEDate BETWEEN #" & lsDateFrom & "# AND #" & lsDateTo & "#)"
            End Select

            lsSql = lsSql & " AND ((TEBillStatus = 'N') OR (TEBillStatus is Null) OR (TEBillStatus = ''))"
            lsSql = lsSql & " AND (TEPosted <> 0);"
            lmCmd.CommandText = lsSql
            lmCmd.ExecuteNonQuery()

            ' A null WUD would make WUD × hours × rate null, and SUM would ignore it in
            ' fp_AddData's labour total, so marked entries without one get 1.
            lsSql = "UPDATE TimeEntry SET TimeEntry.WUD = 1 "
            lsSql = lsSql & "WHERE (TimeEntry.WUD IS NULL) "
            lsSql = lsSql & "AND (TimeEntry.TEBillStatus='L');"
            lmCmd.CommandText = lsSql
            lmCmd.ExecuteNonQuery()

            Exit Sub

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            ldstemp.Dispose()
            ldaTemp.Dispose()
            lmCmd.Dispose()
        End Try
    End Sub

End Class
