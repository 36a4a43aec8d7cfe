' Computes running billing totals for one transaction of a project and handles the form's
' print-and-process, popup menu and auto-fill actions. fp_CalcInvTotals loads the Payment table
' and every other invoiced transaction of the project. It sorts those rows into invoice rows and
' payment rows, sums billed, paid, credited and written-off amounts, and finds the latest bill and
' latest payment. It adds pending time and expense figures, writes everything into the matching
' row of the passed table and saves that table through f_daTransaction. cmdPP_Click prints only
' after ff_process returns -1, the popup menu reuses the same command handlers, and
' cmdAutoFill_Click resets the detail arrays before refilling the grids from time and expense
' data.
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmManInv
    Inherits System.Windows.Forms.Form
    '************************************************************************************
    '   MODULE NAME:        frmManInv    (Manual Invoice)
    '
    '   DESCRIPTION:        This form will facilitate the generation of Invoices for Recurring
    '                       Retainers Normal and Consolidated Project Progress Retainers
    '
    '************************************************************************************

    ' ===============================================
    ' Module level declarations for variables used in ff_Process()
    ' =============================================

    ' ===============================================
    ' Module level declarations for variables used in the detail auto-fill process (T & E)
    ' =============================================

    Private Sub fp_CalcInvTotals(ByRef transaction As Guid, ByRef project As String, ByRef rsTrans2 As System.Data.DataTable, ByVal pPaidToday As Decimal)
        'Updates all the Calculated Fields
        Dim daPayment As System.Data.OleDb.OleDbDataAdapter
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim ds As New DataSet
        Dim Row() As System.Data.DataRow

        Dim l_ActiveIndex As Integer
        Dim ls_SQL, ls_CurrTrans As String
        Dim s_SumTaxable As String

        Dim j_PayID As Guid
        Dim LastPayDate, PayDate, CurrPayDate, LastBillDate, ls_PayID As String
        Dim s_PayMethod As String
        Dim LastPayID As Guid
        Dim dr As System.Data.DataRow()
        Dim l_HoursWorkedtoDate As Double

        Try

            Dim l_HoursWorked, l_AmtBilledtoDate, l_AmtPaidtoDate, l_AmtCreditedtoDate, l_AmtWriteofftoDate, l_AmtOwedtoDate, l_LastBillAmt, l_LastBillPayAmt, l_TotRetAmtApplied, _
            l_ServiceAmtBilledtoDate, l_ExpAmtBilledtoDate, l_ServiceTaxBilledtoDate, l_MSTBilledtoDate, l_METBilledtoDate, l_ExpenseTaxBilledtoDate, l_AmtBillabletoDate As Double

            l_AmtBilledtoDate = 0
            l_AmtPaidtoDate = 0
            l_ServiceAmtBilledtoDate = 0
            l_ExpAmtBilledtoDate = 0
            l_ServiceTaxBilledtoDate = 0
            l_MSTBilledtoDate = 0
            l_METBilledtoDate = 0
            l_ExpenseTaxBilledtoDate = 0
            l_AmtCreditedtoDate = 0
            l_AmtWriteofftoDate = 0
            l_AmtOwedtoDate = 0
            l_HoursWorked = 0
            l_LastBillAmt = 0
            l_LastBillPayAmt = 0
            LastBillDate = 0
            l_TotRetAmtApplied = 0
            l_AmtBillabletoDate = 0
            ls_CurrTrans = 0


            ' Called before cnGlobal is handed to the command and to the adapters below.
            gp_cnGlobal(True)

            With cmd
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                ' The timeout comes from a registry setting with "90" as the default; a
                ' non-numeric stored value makes CInt throw, and the Catch handles it.
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
            End With

            'get the last bill date
            l_ActiveIndex = -1
            ' Pay method "5" falls in the paid-to-date group below, so a payment with a blank
            ' method counts as paid. The 1/1/1800 dates act as floors, so the first invoice and
            ' the first payment met always compare as later.
            s_PayMethod = "5"
            ls_CurrTrans = 0
            LastPayDate = "1/1/1800"
            PayDate = "1/1/1800"
            LastBillDate = ""
            ' The whole Payment table is loaded once, so each payment's method and date can be
            ' found in memory by PayID instead of with a query per row.
            ls_SQL = "SELECT PayID, PayMethod, PayDate FROM Payment;"

            daPayment = New OleDb.OleDbDataAdapter(ls_SQL, cnGlobal)

            daPayment.Fill(ds, "Payment")

            ls_SQL = "SELECT * FROM TransactionTable"
            ls_SQL = ls_SQL & " WHERE ProjectID = ? And "
            ' Leaves out the transaction being totalled and rows whose invoice number is '0', so
            ' the totals cover only the project's other invoiced transactions. ProjectID is bound
            ' to the ? marker, while the transaction GUID is written into the text inside braces.
            ls_SQL = ls_SQL & "(TransactionID <> '{" & transaction.ToString & "}') And TransactionInvNum <> '0';"

            cmd.CommandText = ls_SQL
            cmd.Parameters.AddWithValue("ProjectID", project)

            ' Reusing the adapter with cmd as its SelectCommand fills a second table, "Trans", in
            ' the same DataSet.
            daPayment.SelectCommand = cmd

            daPayment.Fill(ds, "Trans")
            ' Clearing the parameters here lets the later scalar queries, which have no ? markers,
            ' reuse cmd.
            cmd.Parameters.Clear()


            Dim PR As DataTable = ds.Tables("Trans")

            Dim counter As Integer
            For counter = 0 To ds.Tables("Trans").Rows.Count - 1
                ' A null PayID marks an invoice row and a filled one marks a payment row; the
                ' Select Case below routes on this.
                If IsDBNull(PR.Rows(counter).Item("PayID")) Then
                    ls_PayID = ""
                Else
                    j_PayID = CType(PR.Rows(counter).Item("PayID"), Guid)
                    ls_PayID = j_PayID.ToString
                End If

                Select Case CStr(ls_PayID)

                    Case CStr(""), CStr("0")

                        ' Appending "" turns DBNull into an empty string, which is then replaced
                        ' by "0" before CDbl. For example, a null ServiceAmt adds 0 to its total
                        ' instead of failing.
                        s_SumTaxable = CStr(PR.Rows(counter).Item("TransactionInvBillAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_AmtBilledtoDate = l_AmtBilledtoDate + CDbl(s_SumTaxable)
                        s_SumTaxable = CStr(PR.Rows(counter).Item("ServiceAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_ServiceAmtBilledtoDate = l_ServiceAmtBilledtoDate + CDbl(s_SumTaxable)

                        s_SumTaxable = CStr(PR.Rows(counter).Item("ExpAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_ExpAmtBilledtoDate = l_ExpAmtBilledtoDate + CDbl(s_SumTaxable)


                        s_SumTaxable = CStr(PR.Rows(counter).Item("ServiceTaxAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_ServiceTaxBilledtoDate = l_ServiceTaxBilledtoDate + CDbl(s_SumTaxable)

                        s_SumTaxable = CStr(PR.Rows(counter).Item("MainServiceTaxAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_MSTBilledtoDate = l_MSTBilledtoDate + CDbl(s_SumTaxable)


                        s_SumTaxable = CStr(PR.Rows(counter).Item("MainExpenseTaxAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_METBilledtoDate = l_METBilledtoDate + CDbl(s_SumTaxable)


                        s_SumTaxable = CStr(PR.Rows(counter).Item("ExpTaxAmt") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_ExpenseTaxBilledtoDate = l_ExpenseTaxBilledtoDate + CDbl(s_SumTaxable)


                        ' Tracks the latest invoice. A row wins if its InvoiceDate is later than
                        ' PayDate, or if the date text is equal and its invoice number is not
                        ' smaller as an upper-case string. With PayDate 3/1 and current number
                        ' "105", a 3/1 row numbered "107" replaces it, while a 2/28 row does not.
                        If CDate(PayDate) < ds.Tables("Trans").Rows(counter).Item("InvoiceDate") Or (PayDate = CStr(ds.Tables("Trans").Rows(counter).Item("InvoiceDate")) And UCase(ls_CurrTrans) <= UCase(ds.Tables("Trans").Rows(counter).Item("TransactionInvNum"))) Then
                            ls_CurrTrans = CStr(PR.Rows(counter).Item("TransactionInvNum"))
                            PayDate = CStr(PR.Rows(counter).Item("InvoiceDate"))
                            s_SumTaxable = CStr(PR.Rows(counter).Item("TransactionInvBillAmt") & "")
                            If s_SumTaxable = "" Then
                                s_SumTaxable = "0"
                            End If
                            l_LastBillAmt = CDbl(s_SumTaxable)
                            ' LastBillDate stays "" when no invoice row wins, and that later stops
                            ' calcLastBillDate from being written.
                            LastBillDate = PayDate
                        End If
                    Case Else
                        ' Every payment row adds its applied retainer amount, whatever its pay
                        ' method.
                        s_SumTaxable = CStr(PR.Rows(counter).Item("InvRetainerAmtApplied") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If
                        l_TotRetAmtApplied = l_TotRetAmtApplied + CDbl(s_SumTaxable)

                        'Find the Payment Method for the Check at hand
                        If Not LastPayID.Equals(PR.Rows(counter).Item("PayID")) Then
                            LastPayID = CType(PR.Rows(counter).Item("PayID"), Guid)
                            dr = ds.Tables("Payment").Select("PayID = '" & LastPayID.ToString & "'")
                            If dr.Length > 0 Then

                                s_PayMethod = dr(0).Item("PayMethod") & ""
                                If s_PayMethod = "" Then
                                    s_PayMethod = "5"
                                End If
                                CurrPayDate = CStr(dr(0).Item("PayDate"))
                            End If
                        End If

                        'Reference the most recent payment
                        If CDate(LastPayDate) <= CDate(CurrPayDate) Then
                            LastPayDate = CurrPayDate
                            LastPayID = CType(PR.Rows(counter).Item("PayID"), Guid)
                            ' Takes only this row's applied amount, not the sum over all rows of
                            ' that payment.
                            l_LastBillPayAmt = CDbl(PR.Rows(counter).Item("TransactionPayAmtApplied"))
                        End If

                        s_SumTaxable = CStr(PR.Rows(counter).Item("TransactionPayAmtApplied") & "")
                        If s_SumTaxable = "" Then
                            s_SumTaxable = "0"
                        End If

                        'Find the Payment Method for the Check at hand

                        Select Case CStr(s_PayMethod)
                            Case CStr("1"), CStr("2"), CStr("5"), CStr("7"), CStr("8"), CStr("9"), CStr("A")

                                l_AmtPaidtoDate = l_AmtPaidtoDate + CDbl(s_SumTaxable)

                            Case CStr("3")
                                l_AmtCreditedtoDate = l_AmtCreditedtoDate + CDbl(s_SumTaxable)

                            Case CStr("4")
                                l_AmtWriteofftoDate = l_AmtWriteofftoDate + CDbl(s_SumTaxable)

                            Case CStr("6")
                                l_AmtPaidtoDate = l_AmtPaidtoDate + CDbl(s_SumTaxable)

                        End Select

                End Select

            Next
            PR = Nothing
            ' Removes the amount paid today from the paid total; rows worth 1,000 with 200 paid
            ' today give 800.
            l_AmtPaidtoDate = l_AmtPaidtoDate - CDec(pPaidToday)

            ' Owed is billed minus paid, credited and written off; billed 5,000, paid 800,
            ' credited 100 and written off 50 give 4,050.
            l_AmtOwedtoDate = l_AmtBilledtoDate - (l_AmtPaidtoDate + l_AmtCreditedtoDate + l_AmtWriteofftoDate)

            ' Sums hours only for this transaction's time entries with bill status 'P'. Sum
            ' returns null when nothing matches, so the DBNull check below leaves the hours at 0.
            ls_SQL = "SELECT Sum(TimeEntry.TEHours) AS SumOfTEHours "
            ls_SQL = ls_SQL & "From Timeentry "
            ls_SQL = ls_SQL & "WHERE (((TimeEntry.TransactionID)= '" & transaction.ToString & "') AND "
            ls_SQL = ls_SQL & "((TimeEntry.TEBillStatus)='P'));"
            'get the sum of TE's worked
            cmd.CommandText = ls_SQL
            ' ExecuteScalar runs once for the null test and again to read the value.
            If Not IsDBNull(cmd.ExecuteScalar) Then
                l_HoursWorkedtoDate = CDbl(cmd.ExecuteScalar)
            End If

            l_HoursWorked = 0
            If Not IsDBNull(l_HoursWorkedtoDate) Then
                l_HoursWorked = l_HoursWorkedtoDate
            Else
                l_HoursWorked = 0
            End If


            ' The billable amount is hours times rate over the same 'P' entries; CLng rounds it to
            ' a whole number. For example, 12.5 hours at 90 gives 1,125.
            ls_SQL = "SELECT Sum(TEHours*TEBillRate) AS AmtBillabletoDate "
            ls_SQL = ls_SQL & "From TimeEntry "
            ls_SQL = ls_SQL & "WHERE (((TimeEntry.TransactionID)= '" & transaction.ToString & "') AND "
            ls_SQL = ls_SQL & "((TimeEntry.TEBillStatus)='P'));"
            cmd.CommandText = ls_SQL
            If Not IsDBNull(cmd.ExecuteScalar) Then
                l_HoursWorkedtoDate = CLng(cmd.ExecuteScalar)
                l_AmtBillabletoDate = l_HoursWorkedtoDate
            Else
                l_AmtBillabletoDate = 0
            End If


            ' Pending expense charges (ElBilled 'P') are added to the time amount.
            ' l_HoursWorkedtoDate serves as scratch here because the hours were already copied
            ' into l_HoursWorked.
            ls_SQL = "SELECT Sum(ELChgAmt) AS AmtBillabletoDate "
            ls_SQL = ls_SQL & "From ExpenseLog "
            ls_SQL = ls_SQL & "WHERE (((ExpenseLog.TransactionID)= '" & transaction.ToString & "') AND "
            ls_SQL = ls_SQL & "((ExpenseLog.ElBilled)='P'));"
            cmd.CommandText = ls_SQL

            If Not IsDBNull(cmd.ExecuteScalar) Then
                l_HoursWorkedtoDate = CLng(cmd.ExecuteScalar)
                l_AmtBillabletoDate = l_AmtBillabletoDate + l_HoursWorkedtoDate
            End If
            ' Results are written only if rsTrans2 holds a row with this TransactionID; otherwise
            ' nothing is written or saved.
            Row = rsTrans2.Select("TransactionID = '" & transaction.ToString & "'")

            If Row.Length > 0 Then
                Row(0).Item("calcAmtBilledtoDate") = l_AmtBilledtoDate
                Row(0).Item("calcAmtPaidtoDate") = l_AmtPaidtoDate
                Row(0).Item("calcAmtCreditedtoDate") = l_AmtCreditedtoDate
                Row(0).Item("calcAmtWriteOfftoDate") = l_AmtWriteofftoDate
                Row(0).Item("calcAmtOwedToDate") = l_AmtOwedtoDate
                Row(0).Item("calcHoursWorked") = l_HoursWorked
                Row(0).Item("calcLastBillAmt") = l_LastBillAmt
                Row(0).Item("calcLastBillPayAmt") = l_LastBillPayAmt
                ' calcLastBillDate is set only when an invoice row was found; otherwise the row
                ' keeps its earlier value.
                If LastBillDate <> "" Then
                    Row(0).Item("calcLastBillDate") = CDate(LastBillDate)
                End If

                Row(0).Item("calcTotRetAmtApplied") = l_TotRetAmtApplied

                Row(0).Item("calcLastBillInvNum") = ls_CurrTrans
                Row(0).Item("calcServiceAmtBilledtoDate") = l_ServiceAmtBilledtoDate
                Row(0).Item("calcExpAmtBilledtoDate") = l_ExpAmtBilledtoDate
                Row(0).Item("calcServiceTaxAmtBilledtoDate") = l_ServiceTaxBilledtoDate
                Row(0).Item("calcMSTBilledToDate") = l_MSTBilledtoDate
                Row(0).Item("calcMETBilledToDate") = l_METBilledtoDate
                Row(0).Item("calcExpTaxAmtBilledToDate") = l_ExpenseTaxBilledtoDate

                ' Saves rsTrans2 through the form-level adapter, which sends these calc columns
                ' together with any other pending changes in that table.
                f_daTransaction.Update(rsTrans2)

            End If

        Catch ex As Exception
            ' Errors are reported and not rethrown. A failure after some calc columns were
            ' assigned leaves those in-memory values in place.
            gp_ExceptionHandler(ex, False, True)
        Finally

            dr = Nothing
            Row = Nothing

            ' The DataSet and adapter are released on every path; daPayment is checked because an
            ' exception can occur before it is created.
            ds.Dispose()
            If daPayment IsNot Nothing Then
                daPayment.Dispose()
            End If
        End Try

    End Sub

    Private Sub cmdPP_Click()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim li_RCode As Integer
        ' -1 from ff_process is the only value that leads to printing; any other result just
        ' resets the cursor.
        li_RCode = ff_process()
        ' From here on, runtime errors in the print steps are skipped and execution continues with
        ' the next statement.
        On Error Resume Next

        If li_RCode = -1 Then

            'added code to print
            Dim s_PPPrinterName As String

            With frmMain.DefInstance.PrtDialog
                .AllowPrintToFile = True
                .AllowSelection = True
                .AllowSomePages = True
                ' A new PrinterSettings starts the dialog on the default printer, and its name is
                ' saved to detect whether the user picks another one.
                .PrinterSettings = New Drawing.Printing.PrinterSettings
                s_PPPrinterName = .PrinterSettings.PrinterName
                .PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages

                ' On cancel the invoice has already been processed, so the combo is refreshed, the
                ' form is reset and the user is told to print it later.
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Else
                    fp_FillInvCombo()
                    cmdNew_Click()
                    MsgBox("The Invoice was processed successfully. You can print it anytime from the Invoice Review Screen.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")
                    Exit Sub
                End If
            End With

            System.Windows.Forms.Application.DoEvents()

            ' Only when the user changed the copy count or the printer are the dialog settings
            ' copied to BillQuickPrinter and gb_UserPrinter set; one copy on the default printer
            ' leaves them unchanged.
            If frmMain.DefInstance.PrtDialog.PrinterSettings.Copies = 1 And frmMain.DefInstance.PrtDialog.PrinterSettings.PrinterName = s_PPPrinterName Then
            Else
                gb_UserPrinter = True
                frmMain.DefInstance.BillQuickPrinter.PrinterSettings = frmMain.DefInstance.PrtDialog.PrinterSettings
                frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies = frmMain.DefInstance.PrtDialog.PrinterSettings.Copies
            End If


            'If the invoice is successfully processed we want
            'to print it. The function below determines the
            'print destination and then calls the ff_Print
            'function with the appropriate parameters.
            If li_RCode = -1 Then
                fp_PrintInv("PR")
                ' The invoice is marked printed only after fp_PrintInv returns; the combo refresh
                ' and cmdNew_Click then clear the form for the next invoice.
                fp_MarkInvPrinted()

                fp_FillInvCombo()
                cmdNew_Click()
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub PopUpMI_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles PopUpMI.ToolClick
        ' Most keys reuse the toolbar command handlers. Export opens the file only when
        ' gp_SendToExcel returns a non-empty path. Delete removes the selected grid rows with the
        ' grid's prompt turned off.
        Select Case e.Tool.Key
            Case "Print"
                cmdPrint_Click()
            Case "Clone"
                cmdClone_Click()
            Case "Print/Prc"
                cmdPP_Click()
            Case "Time Detail"
                cmdTD_Click()
            Case "Exp Detail"
                cmdED_Click()
            Case "Process"
                cmdProcess_Click()
            Case "New"
                cmdNew_Click()
            Case "Export"
                Dim sPath As String
                sPath = gp_SendToExcel(gridManInv)
                If sPath <> "" Then
                    gp_Navigate(Me, sPath)
                End If
            Case "Delete"
                gridManInv.DeleteSelectedRows(False)
            Case "kJournal"
                fp_WriteJournal()
        End Select
    End Sub

    Private Sub PopUpMI_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles PopUpMI.BeforeToolDropdown
        ' Each menu item takes the enabled state of its matching toolbar tool on TB. Export,
        ' Delete and kJournal are not synced here, so they keep whatever state was set elsewhere.
        PopUpMI.Tools("Print").SharedProps.Enabled = TB.Tools("kPrint").SharedProps.Enabled
        PopUpMI.Tools("Clone").SharedProps.Enabled = TB.Tools("kClone").SharedProps.Enabled
        PopUpMI.Tools("Print/Prc").SharedProps.Enabled = TB.Tools("kPP").SharedProps.Enabled
        PopUpMI.Tools("Time Detail").SharedProps.Enabled = TB.Tools("kTD").SharedProps.Enabled
        PopUpMI.Tools("Exp Detail").SharedProps.Enabled = TB.Tools("kED").SharedProps.Enabled
        PopUpMI.Tools("Process").SharedProps.Enabled = TB.Tools("kProcess").SharedProps.Enabled
        PopUpMI.Tools("New").SharedProps.Enabled = TB.Tools("kNew").SharedProps.Enabled

    End Sub

    Private Sub cmdAutoFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoFill.Click
        Dim ls_Message As String
        Dim ls_BillToDate, ls_BillFromDate As String
        Dim ls_SQl As String
        Dim dr As DataRow
        Try
            ' Only display the warning once.
            If Not lblTotal.Text = "" And CDbl(lblTotal.Text) > 0 And Not fb_WarningDisplayed Then
                ls_Message = "Creating a Manual Invoice from Time and Expense data will" & vbCrLf
                ls_Message = ls_Message & "delete the contents of this invoice and fill it with matching" & vbCrLf
                ls_Message = ls_Message & "time and expense data." & vbCrLf
                ls_Message = ls_Message & "Are you sure you want to do that?"
                fb_WarningDisplayed = True
                If MsgBox(ls_Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Messsage") <> MsgBoxResult.Yes Then Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Without a project there is nothing to fill, and the estimate and budget selections are
        ' left as they were.
        If cmbProj.Text = "" Then Exit Sub


        cmbEstimate.Text = ""
        cmbBudget.Text = ""

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            cmdAutoFill.Enabled = False

            ' These global detail settings are assigned before the fill routines below are called.
            gs_DetailType = "FRMMANINV"

            gs_TEDProjectID = Trim(cmbProj.Text)

            ' Exit Sub inside Try still runs Finally, so the button is enabled again.
            If gs_TEDProjectID = "" Then Exit Sub

            'Set an arbitrary sizing for the number of rows. Arrays may be increased during processing if necessary.
            fi_MaxRows = 200
            ' ReDim without Preserve discards any earlier detail and gives every array indexes 0
            ' through fi_MaxRows, which is 201 slots for 200.
            fi_RowNum = 0
            fi_LastRowNum = 0

            ReDim fs_MIDescription(fi_MaxRows)
            ReDim fs_ManInvItemID(fi_MaxRows), fs_ManInvItemType(fi_MaxRows), fs_MIAmt(fi_MaxRows), fs_MITotalAmt(fi_MaxRows), fs_PercentComplete(fi_MaxRows), fd_MITax(fi_MaxRows)
            ReDim fd_MITaxAmt(fi_MaxRows), fd_MITot(fi_MaxRows), fd_MIPercentCompleteToTal(fi_MaxRows), fb_ExpFlag(fi_MaxRows), fb_Memo(fi_MaxRows)

            fs_CurrTaxAmt = "0"
            fs_CurrTotal = "0"

            fi_CurrTEProcessed = 0
            fi_CurrExpProcessed = 0

            ' Both picker dates go through MakeUSDATE before they reach the time and expense
            ' routines.
            ls_BillFromDate = MakeUSDATE(DateFrom.Value)
            ls_BillToDate = MakeUSDATE(DateTo.Value)

            ' Time and expense rows are reprocessed for the date range only when fb_IsTEELEdited
            ' is False. The flag is cleared afterward either way, so the next click reprocesses.
            ' CInt(True) stores -1 in the processed counters.
            If fb_IsTEELEdited = False Then
                fp_ProcessTEELforN()
                fi_CurrTEProcessed = CInt(True)
                fp_CurrTEProcessedForL(ls_BillFromDate, ls_BillToDate)
                fi_CurrExpProcessed = CInt(True)
                fp_CurrExpProcessedForL(ls_BillFromDate, ls_BillToDate)
            End If

            fb_IsTEELEdited = False
            ' The grids are refilled whether or not reprocessing ran.
            fp_PopupateGridTE()
            fp_PopupateGridEL()


            'Below was cleaning up the grid.
            If gridManInv.Rows.Count > 0 Then
                'Fix the Array numbers
                gridManInv.DisplayLayout.Bands(0).AddNew()
                ' After a new row is added, row 0 becomes active. If its ArrayNum is blank, it
                ' gets the next array index, the row counters advance and the current tax and
                ' total restart at "0".
                gridManInv.ActiveRow = gridManInv.Rows(0)
                If gridManInv.ActiveRow.Cells("ArrayNum").Text = "" Then
                    gridManInv.ActiveRow.Cells("ArrayNum").Value = CStr(fi_RowNum)
                    fi_RowNum = fi_RowNum + 1
                    fi_LastRowNum = fi_RowNum
                    'Fill the current totals
                    fs_CurrTaxAmt = "0"
                    fs_CurrTotal = "0"
                End If
                ' Fix the totals and the invoice total at the bottom.

                fp_CalcArrayTotsLoop()

            Else   'There is nothing to fill, so error message and exit

                ' When nothing matched, the user is told so and a blank row is added to myTable.
                ls_Message = "There are no approved billable time or expense records for this " & gs_Project_CusLabels(0)
                ls_Message = ls_Message & " for the selected date range."
                MsgBox(ls_Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Message")

                dr = myTable.NewRow()
                myTable.Rows.Add(dr)
            End If

            ' A pending journal deletion runs once, and the flag is then cleared so it does not
            ' repeat.
            If fb_DeleteJournalEntries = True Then
                ls_SQl = "DELETE FROM ProjectJournal WHERE LinkID Like 'ManInv{}'"
                gf_ExecuteQuery(ls_SQl, Nothing)
                fb_DeleteJournalEntries = False
            End If

            ' The success path re-enables the button and resets the cursor; Finally re-enables the
            ' button again, so it is also enabled after an error.
            cmdAutoFill.Enabled = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            mskMisc.Focus()
            Exit Sub

        Catch ex As Exception
            ' Errors are reported and not rethrown; only Finally's re-enable follows.
            gp_ExceptionHandler(ex, False, True)
            Exit Sub
        Finally
            cmdAutoFill.Enabled = True
        End Try

    End Sub

End Class
