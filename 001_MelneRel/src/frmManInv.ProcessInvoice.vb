' Handles the processing and printing side of the manual invoice form. Leaving the project box
' loads that project's client data and resets the per-project "processed" flags. ff_process then
' runs the duplicate-invoice check, optionally marks the project's unbilled time and expense rows
' as 'L', and creates the invoice. The marking steps report errors through the shared
' fb_MarkFailed flag, and the grid totals are copied into per-row arrays by fp_CalcRowTot.
' Printing picks a report file and runs it filtered on the invoice number, and helper updates
' stamp printed status and billing schedule links.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class frmManInv
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set by fp_CurrTEProcessedForL and fp_CurrExpProcessedForL when their update throws.
	''' ff_process clears it before each call and aborts the invoice when it comes back True, so a
	''' failed marking never leads to an invoice being added.
	''' </summary>
	Private fb_MarkFailed As Boolean
	

	''' <summary>
	''' Runs when focus leaves the project box. It only reloads client data when a real project row
	''' (not row 0) is selected and the text differs from fs_GotFocusText.
	''' </summary>
	Private Sub cmbProj_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbProj.Leave
        On Error GoTo PROC_ERR

        If cmbProj.SelectedRow Is Nothing Then
            Exit Sub
        Else
            ' Row 0 of the project list is never treated as a project, so leaving on it does
            ' nothing.
            If cmbProj.SelectedRow.Index = 0 Then
                Exit Sub
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Unchanged text means the client data already loaded is still current, so the lookup is
        ' skipped.
        If fs_GotFocusText = Trim(cmbProj.Text) Then
            Exit Sub
        End If

        cmbProj.Text = UCase(cmbProj.Text)
        Dim rowSet As DataRow()
        ' Single quotes are doubled because the value is embedded in a DataTable.Select filter
        ' expression; a project ID like O'NEIL would otherwise break the filter.
        rowSet = f_dsProject.Tables("Project").Select("ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "'")

        If rowSet.Length > 0 Then   'get client info
       
            '********************************
            '****** GET CLIENT/PROJECT INFO
            '********************************
            'get client/project data, used throughout module
            fp_GetClientInfo(Trim(rowSet(0).Item("ClientID")), "")

            ' Resetting both counters to 0 (False) forces ff_process to ask again and re-mark
            ' unbilled time and expense rows for the newly chosen project.
            fi_CurrTEProcessed = 0
            fi_CurrExpProcessed = 0
            fs_CurrClientID = Trim(rowSet(0).Item("ClientID"))
            ' Appending "" turns a DBNull contact ID into an empty string instead of raising a
            ' conversion error.
            fs_CurrCliConID = rowSet(0).Item("CliConID") & ""
        Else
            ' No matching project: focus is sent back so the user has to correct the entry.
            cmbProj.Focus()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

' Any error is reported through the shared handler and the cursor is restored.
PROC_ERR:
        gp_ErrHandler(Err.Number, Err.Description, "frmManInv_cmbProj_LostFocus", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
	End Sub

    ''' <summary>
    ''' Returns True when processing must stop and False when the invoice number is free or the user
    ''' chose how to resolve a clash. It starts as True, so an exception caught below also blocks
    ''' processing.
    ''' </summary>
    Private Function ff_DupeInv()
        Dim lCmd As OleDb.OleDbCommand
        Dim ls_SQL As String
        Dim ls_Msg As String
        Dim ls_InvExists As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        lCmd = New OleDb.OleDbCommand

        Try
            ff_DupeInv = True

            'open database
            gp_cnGlobal(True)
            lCmd.Connection = cnGlobal
            lCmd.CommandType = CommandType.Text
            lCmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            ' A blank invoice number is filled in with a generated one before the lookup, so the
            ' check always runs against a real number.
            If Trim(txtInv.Text) & "" = "" Then
                GetNewInvNumberMI()
            End If

            ls_SQL = "SELECT TransactionTable.TransactionInvNum FROM TransactionTable "
            ls_SQL = ls_SQL & "WHERE (TransactionTable.TransactionInvNum = ?);"

            lCmd.CommandText = ls_SQL
            ' OleDb parameters are positional, so this single value binds to the lone ?
            ' placeholder.
            lCmd.Parameters.AddWithValue("TransactionInvNum", Trim(txtInv.Text))
            ' ExecuteScalar yields Nothing when no row matches; in VB a Nothing string compares
            ' equal to "", so that case falls to the not-duplicate branch.
            ls_InvExists = lCmd.ExecuteScalar

            If ls_InvExists <> "" Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                ' No selected row means the user typed a new number that already exists. It is
                ' refused outright and the return value stays True.
                If txtInv.SelectedRow Is Nothing Then
                    'This is a new invoice because there is no selected row.  If its blank or a duplicate generate a new invoice number.

                    ls_Msg = "You have entered a duplicate invoice number." & vbLf
                    ls_Msg = ls_Msg & "Please select a different invoice number. You can" & vbLf
                    ls_Msg = ls_Msg & "leave the invoice number blank and BillQuick will" & vbLf
                    ls_Msg = ls_Msg & "pick one for you automatically." & vbLf & vbLf

                    MsgBox(ls_Msg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Duplicate Invoice")
                    ff_DupeInv = True
                Else
                    ls_Msg = "BillQuick has detected that an invoice with same number already exists" & vbLf
                    ls_Msg = ls_Msg & "Click Yes to overwrite the existing invoice." & vbLf
                    ls_Msg = ls_Msg & "Click No to create a new invoice." & vbLf

                    Dim msgVal As DialogResult
                    msgVal = MessageBox.Show(ls_Msg, "Question", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                    ' Yes reverses the existing transaction (passing the selected row's
                    ' TransactionID) so it can be overwritten. Only a successful reversal lets
                    ' processing go on.
                    If msgVal = DialogResult.Yes Then
                        'reverse invoice

                        If ff_Reverse(0, ls_InvExists, txtInv.ActiveRow.Cells("TransactionID").Value.ToString(), False, True) = False Then
                            ff_DupeInv = True
                        Else
                            ff_DupeInv = False
                            ' fi_LastRowNum is decremented after a successful overwrite and
                            ' likewise after picking a new number below.
                            fi_LastRowNum = fi_LastRowNum - 1
                        End If
                    ElseIf msgVal = DialogResult.No Then 'new invoice
                        ' No keeps the existing invoice and moves to a fresh number. Clearing
                        ' SelectedRow makes ff_process treat this as a new invoice and later call
                        ' gp_UpdateInvoiceNum.
                        GetNewInvNumberMI()
                        fi_LastRowNum = fi_LastRowNum - 1
                        txtInv.SelectedRow = Nothing
                        ff_DupeInv = False
                    Else 'cancel
                        ff_DupeInv = True
                    End If
                End If
            Else
                ff_DupeInv = False
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            'destroy object variable
            lCmd.Dispose()

        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            'destroy object variable
            lCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Marks the current project's unbilled posted time entries (status NULL, empty or 'N') as 'L'.
    ''' When startDate is given, it also limits them to that date range, and endDate is then
    ''' expected too.
    ''' </summary>
    Private Sub fp_CurrTEProcessedForL(Optional ByVal startDate As String = "", Optional ByVal endDate As String = "")

        Dim lCmd As OleDb.OleDbCommand
        Dim ls_SQL As String

 
        lCmd = New OleDb.OleDbCommand  'dimension new object variable

        Try
            gp_cnGlobal(True)
            lCmd.Connection = cnGlobal
            lCmd.CommandType = CommandType.Text
            lCmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

            ' The SQL provider branch passes dates as strings and tests TEPosted for -1 or 1. The
            ' other branch uses a table alias, converts dates with CDate and tests for True or 1.
            Select Case UCase(gs_DataProvider)
                Case ("SQL")
                    ls_SQL = "UPDATE TimeEntry SET TEBillStatus = 'L' "
                    ls_SQL = ls_SQL & "WHERE (((TEBillStatus) IS NULL Or (TEBillStatus)='' "
                    ls_SQL = ls_SQL & "Or (TEBillStatus)='N') AND "
                    If startDate <> "" Then
                        ls_SQL = ls_SQL & "((TEDate >= ?) AND (TEDate <= ?)) AND "
                        ' Parameters must be added in the same order as the ? placeholders: start
                        ' date, end date, then project ID.
                        lCmd.Parameters.AddWithValue("StartDate", startDate)
                        lCmd.Parameters.AddWithValue("EndDate", endDate)
                    End If
                    ls_SQL = ls_SQL & "((ProjectID)= ?) AND "
                    lCmd.Parameters.AddWithValue("ProjectID", cmbProj.Text.Trim)
                    ls_SQL = ls_SQL & "(TEPosted = -1 or TEPosted = 1));"
                Case Else
                    ls_SQL = "UPDATE TimeEntry AS TE SET TE.TEBillStatus = 'L' "
                    ls_SQL = ls_SQL & "WHERE (((TE.TEBillStatus) Is Null Or (TE.TEBillStatus)='' "
                    ls_SQL = ls_SQL & "Or (TE.TEBillStatus)='N') AND "
                    If startDate <> "" Then
                        ls_SQL = ls_SQL & "((TEDate >= ?) AND (TEDate <= ?)) AND "
                        lCmd.Parameters.AddWithValue("StartDate", CDate(startDate))
                        lCmd.Parameters.AddWithValue("EndDate", CDate(endDate))
                    End If
                    ls_SQL = ls_SQL & "((TE.ProjectID)= ?) AND "
                    lCmd.Parameters.AddWithValue("ProjectID", Trim(cmbProj.Text))
                    ls_SQL = ls_SQL & "((TE.TEPosted)=True or TE.TEPosted = 1));"
            End Select

            lCmd.CommandText = ls_SQL
            lCmd.ExecuteNonQuery()


        Catch ex As System.Exception
            ' Signals ff_process to abandon the invoice; the exception itself has already been
            ' reported by the handler.
            fb_MarkFailed = True
            gp_ExceptionHandler(ex, False, True)
        Finally
            lCmd.Dispose()
        End Try

    End Sub


	
	
	''' <summary>
	''' Moves the project's posted expense rows that are at 'L' to 'P' and stamps them with
	''' fg_CurrTransID. That field must already hold the new transaction's ID when this runs, and
	''' only rows previously marked 'L' are affected.
	''' </summary>
	Private Sub fp_ExpProcessedForB()
		Dim lCmd As OleDb.OleDbCommand
		Dim ls_SQL As String
		
		lCmd = New OleDb.OleDbCommand 'dimension new object variable
        Try

            'open database
            gp_cnGlobal(True)

            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    ls_SQL = "UPDATE ExpenseLog SET ELBilled = 'P', "
                    ' The transaction GUID is concatenated into the SQL as a literal while the
                    ' project ID stays a parameter, so the ProjectID ? is the only placeholder.
                    ls_SQL = ls_SQL & "TransactionID = '" & fg_CurrTransID.ToString & "'"
                    ls_SQL = ls_SQL & " WHERE (((ELBilled)='L') AND "
                    ls_SQL = ls_SQL & "((ProjectID) = ?) And "
                    lCmd.Parameters.AddWithValue("ProjectID", Trim(cmbProj.Text))
                    ls_SQL = ls_SQL & "((ELPosted) =-1  or (ELPosted) = 1));"
                Case Else
                    ls_SQL = "UPDATE ExpenseLog AS EL SET EL.ELBilled = 'P', "
                    ls_SQL = ls_SQL & "EL.TransactionID = '" & fg_CurrTransID.ToString & "'"
                    ls_SQL = ls_SQL & " WHERE (((EL.ELBilled)='L') AND "
                    ls_SQL = ls_SQL & "((EL.ProjectID) = ?) And "
                    lCmd.Parameters.AddWithValue("ProjectID", Trim(cmbProj.Text))
                    ls_SQL = ls_SQL & "((EL.ELPosted)=True OR (EL.ELPosted)=1 ));"

            End Select

            lCmd.Connection = cnGlobal
            lCmd.CommandType = CommandType.Text
            lCmd.CommandText = ls_SQL
            lCmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            lCmd.ExecuteNonQuery()
        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            lCmd.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' Expense counterpart of fp_CurrTEProcessedForL: sets posted expense rows with status NULL,
    ''' empty or 'N' to 'L' for the current project, optionally within a date range.
    ''' </summary>
    Private Sub fp_CurrExpProcessedForL(Optional ByVal startDate As String = "", Optional ByVal endDate As String = "")

        Dim lCmd As OleDb.OleDbCommand
        Dim ls_SQL As String

        lCmd = New OleDb.OleDbCommand
        ' The connection is opened outside the Try, so a failure here is not caught below and does
        ' not set fb_MarkFailed.
        gp_cnGlobal(True) 'open database
        Try
            Select Case UCase(mdlMain.gs_DataProvider)
                Case "SQL"
                    ls_SQL = "UPDATE ExpenseLog SET ELBilled = 'L' "
                    ls_SQL = ls_SQL & "WHERE (((ELBilled) Is Null Or (ELBilled)='' "
                    ls_SQL = ls_SQL & "Or (ELBilled)='N') AND "
                    If startDate <> "" Then
                        ls_SQL = ls_SQL & "((ELDate >= ?) AND (ElDate <= ?)) AND "
                        lCmd.Parameters.AddWithValue("StartDate", startDate)
                        lCmd.Parameters.AddWithValue("EndDate", endDate)
                    End If
                    ' The project placeholder comes last in the SQL, and its parameter is added
                    ' last (inside the With block), so the positional binding still lines up after
                    ' any date parameters.
                    ls_SQL = ls_SQL & "((ProjectID)= ?) AND "
                    ls_SQL = ls_SQL & "((ELPosted)= -1 Or (ELPosted)=1 ));"
                Case Else
                    ls_SQL = "UPDATE ExpenseLog AS EL SET EL.ELBilled = 'L' "
                    ls_SQL = ls_SQL & "WHERE (((EL.ELBilled) Is Null Or (EL.ELBilled)='' "
                    ls_SQL = ls_SQL & "Or (EL.ELBilled)='N') AND "
                    If startDate <> "" Then
                        ls_SQL = ls_SQL & "((ELDate >= ?) AND (ElDate <= ?)) AND "
                        lCmd.Parameters.AddWithValue("StartDate", CDate(startDate))
                        lCmd.Parameters.AddWithValue("EndDate", CDate(endDate))
                    End If
                    ls_SQL = ls_SQL & "((EL.ProjectID)= ?) AND "
                    ls_SQL = ls_SQL & "((EL.ELPosted)=True Or (EL.ELPosted)=1 ));"

            End Select

            With lCmd
                .Connection = cnGlobal
                .CommandType = CommandType.Text
                .CommandText = ls_SQL
                ' Added after the optional date parameters to match the placeholder order in the
                ' built SQL.
                .Parameters.AddWithValue("ProjectID", Trim(cmbProj.Text))
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
                .ExecuteNonQuery()
            End With

        Catch ex As System.Exception
            fb_MarkFailed = True
            gp_ExceptionHandler(ex, False, True)
        Finally
            lCmd.Dispose()

        End Try

    End Sub
	
	
	''' <summary>
	''' Recomputes the active grid row's tax and total, writes them back to the row's TaxAmt and
	''' TotalAmt cells, and mirrors every column into the per-row arrays indexed by the grid row
	''' index. Those arrays must be sized to cover every row index.
	''' </summary>
	Private Sub fp_CalcRowTot()
        Dim lvar_SetAmt As String

		Dim lvar_Amt As String
		Dim lvar_TaxPerc As String
		Dim lvar_TaxAmt As String
		Dim lvar_Tot As String
        Dim lvar_PercentToTal As String
		Dim OraTmp As Infragistics.Win.UltraWinGrid.UltraGridRow
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            lvar_PercentToTal = "0"
            OraTmp = gridManInv.ActiveRow
            lvar_SetAmt = "0"
            lvar_Amt = OraTmp.Cells("Amount").Text & ""
            ' A blank Amount or Taxpercent is written back as "0" so the CDbl conversions below
            ' never see an empty string.
            If lvar_Amt = "" Then
                lvar_Amt = "0"
                OraTmp.Cells("Amount").Value = "0"
            End If
            lvar_TaxPerc = OraTmp.Cells("Taxpercent").Text & ""
            If lvar_TaxPerc = "" Then
                lvar_TaxPerc = "0"
                OraTmp.Cells("Taxpercent").Value = "0"
            End If
            ' With a percent complete, tax applies only to the completed part. For example, Amount
            ' 200, Taxpercent 8 and PercentComplete 50 give tax 8 × 0.01 × (200 × 0.5) = 8.
            If Not IsDBNull(OraTmp.Cells("PercentComplete").Text) And Not OraTmp.Cells("PercentComplete").Text = "" Then ' if data exists in PercentComplete cell
                lvar_TaxAmt = CStr(CDbl(lvar_TaxPerc) * 0.01 * (CDbl(lvar_Amt) * (CDbl(OraTmp.Cells("PercentComplete").Text) / 100))) 'calculate tax amount
            Else
                ' With no percent complete, the full amount is taxed: Amount 200 and Taxpercent 8
                ' give tax 16.
                lvar_TaxAmt = CStr(CDbl(lvar_TaxPerc) * 0.01 * CDbl(lvar_Amt)) 'calculate tax amount
            End If

            fd_MITaxAmt(OraTmp.Index) = CDbl(lvar_TaxAmt) 'enter manual invoice item tax amount into array
            OraTmp.Cells("TaxAmt").Value = CStr(CDbl(lvar_TaxAmt))
            If Not IsDBNull(OraTmp.Cells("PercentComplete").Text) And Not OraTmp.Cells("PercentComplete").Text = "" Then ' if data exists in PercentComplete cell
                ' Continuing the example, the total is 100 + 8 = 108 and the percent-complete
                ' total is 100. Without a percent they are 216 and 200.
                lvar_Tot = CStr(CDbl(lvar_Amt) * (CDbl(OraTmp.Cells("PercentComplete").Text) / 100) + CDbl(lvar_TaxAmt))
                lvar_PercentToTal = CStr(CDbl(lvar_Amt) * (CDbl(OraTmp.Cells("PercentComplete").Text) / 100))
            Else
                lvar_Tot = CStr(CDbl(lvar_Amt) + CDbl(lvar_TaxAmt))
                lvar_PercentToTal = CStr(CDbl(lvar_Amt))
            End If

            fd_MITot(OraTmp.Index) = CDbl(lvar_Tot) 'enter manual invoice item total into array
            fd_MIPercentCompleteToTal(OraTmp.Index) = CDbl(lvar_PercentToTal) 'enter manual invoice item percent complete total into array
            OraTmp.Cells("TotalAmt").Value = CStr(CDbl(lvar_Tot))
            fs_MIDescription(OraTmp.Index) = OraTmp.Cells("Description").Text
            fs_ManInvItemID(OraTmp.Index) = OraTmp.Cells("ManInvItemID").Text
            fs_ManInvItemType(OraTmp.Index) = OraTmp.Cells("ManInvItemType").Text
            fs_MIAmt(OraTmp.Index) = OraTmp.Cells("Amount").Text
            fs_PercentComplete(OraTmp.Index) = OraTmp.Cells("PercentComplete").Text & ""
            fd_MITax(OraTmp.Index) = CDbl(OraTmp.Cells("Taxpercent").Text)
            ' These array entries are refreshed from the cell text just written, so the arrays
            ' hold exactly what the grid shows.
            fd_MITaxAmt(OraTmp.Index) = CDbl(OraTmp.Cells("TaxAmt").Text)
            fd_MITot(OraTmp.Index) = CDbl(OraTmp.Cells("TotalAmt").Text) 'enter manual invoice item total into array
            ' A blank expense flag is stored as False before it is copied into fb_ExpFlag.
            If Trim(OraTmp.Cells("ExpFlag").Value & "") = "" Then OraTmp.Cells("ExpFlag").Value = CBool("0")
            fb_ExpFlag(OraTmp.Index) = OraTmp.Cells("ExpFlag").Value 'enter manual invoice expense flag into array
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            OraTmp = Nothing

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when an invoice was added. It stops early on a duplicate-invoice block, an
    ''' empty project ID, a Cancel answer or a failed marking step, and in all those cases returns
    ''' False.
    ''' </summary>
    Private Function ff_process()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim ls_Msg As String
        Dim ll_DupeReturn As Short
        Dim resp As Short

        Dim sqlstr As String

        ' 6 is the numeric value of DialogResult.Yes. When both entry types were already handled,
        ' no prompt is shown and processing goes ahead as if Yes were chosen.
        resp = 6 'set response to yes


        ff_process = False
        ll_DupeReturn = ff_DupeInv()
        ' ff_DupeInv's True converts to -1 in this Short, and the comparison with True still
        ' matches, so a blocked duplicate check ends here.
        If ll_DupeReturn = True Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ElseIf Trim(cmbProj.Text) = "" Then
            MessageBox.Show("You must enter a Project ID before processing/Printing an invoice.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else

            'ask user if time and expense entries have been processed
            If fi_CurrTEProcessed = False Or fi_CurrExpProcessed = False Then
                ls_Msg = "All un-billed Time and Expense Entries for this Project" & vbLf
                ls_Msg = ls_Msg & "will be marked as 'Billed' and will automatically be" & vbLf
                ls_Msg = ls_Msg & "associated with this invoice." & vbLf & vbLf
                ls_Msg = ls_Msg & "If you like to associate Time and Expense entries" & vbLf
                ls_Msg = ls_Msg & "manually, please click on the Cancel button and then review" & vbLf
                ls_Msg = ls_Msg & "your un-billed Time and Expense entries by clicking on" & vbLf
                ls_Msg = ls_Msg & "the 'Time Details' and the 'Expense Details' buttons." & vbLf & vbLf
                ls_Msg = ls_Msg & "Would you like to mark all un-billed Time and Expense" & vbLf
                ls_Msg = ls_Msg & "entries as Billed, for this Project?" & vbLf & vbLf & vbLf
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                resp = MessageBox.Show(ls_Msg, "Important Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            End If

            If resp = System.Windows.Forms.DialogResult.Yes Or resp = System.Windows.Forms.DialogResult.No Then
                ' No skips marking by flagging both types as done, but the invoice is still
                ' created. Cancel falls outside this block and nothing is saved.
                If resp = System.Windows.Forms.DialogResult.No Then
                    fi_CurrTEProcessed = True
                    fi_CurrExpProcessed = True
                End If
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                'change status of all undone entries to be processed
                If fi_CurrTEProcessed = True Then
                Else
                    ' The flag is cleared before each call so a failure left over from an earlier
                    ' run cannot abort this one.
                    fb_MarkFailed = False
                    fp_CurrTEProcessedForL()
                    If fb_MarkFailed Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Function
                    End If
                    ' The flag is set only after a successful update, so a failed run is retried
                    ' on the next attempt.
                    fi_CurrTEProcessed = True
                End If
                If fi_CurrExpProcessed = True Then
                Else
                    fb_MarkFailed = False
                    fp_CurrExpProcessedForL()
                    If fb_MarkFailed Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Function
                    End If
                    fi_CurrExpProcessed = True
                End If

                'Trap any Windows Messages
                System.Windows.Forms.Application.DoEvents()


                'do added data
                fp_AddNewInv()

                'Trap any Windows Messages
                System.Windows.Forms.Application.DoEvents()


                ' Journal entries saved with the placeholder link 'ManInv{}' are re-linked to the
                ' final invoice number, and an event log line is written only when at least one
                ' row changed.
                If fb_DeleteJournalEntries Then
                    sqlstr = "UPDATE ProjectJournal SET LinkID='" & Replace(txtInv.Text, "'", "''") & "' WHERE LinkID='ManInv{}'"
                    If gf_ExecuteQuery(sqlstr) > 0 Then
                        ' Chr(246) separates the fields of the event log record.
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Journal~" & Chr(246) & "~New~" & Chr(246) & "~" & txtInv.Text)
                    End If
                End If

                ff_process = True

                ' Only a new invoice (no selected row) advances the stored invoice numbering,
                ' using the number kept in txtInv.Tag.
                If txtInv.SelectedRow Is Nothing Then
                    gp_UpdateInvoiceNum("INV", txtInv.Tag)
                End If
            End If


            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If


    End Function


    ''' <summary>
    ''' Offers to link the given transaction to the project's earliest open billing schedule entry,
    ''' the lowest BSDBillNum with no TransactionID. When none exists, no prompt is shown and
    ''' nothing changes.
    ''' </summary>
    Private Sub fp_AssocBillSched(ByRef transaction As Guid)
        'this subroutine associates the current
        'manual invoice with a billing schedule

        Dim lCmd As OleDb.OleDbCommandBuilder
        Dim lAdapter As OleDb.OleDbDataAdapter
        Dim ls_Msg As String
        Dim ll_Resp As Short
        Dim ls_SQL As String
        Dim ls_BillCntr As String

        lCmd = New OleDb.OleDbCommandBuilder(lAdapter) 'dimension new object variable

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'open database
            gp_cnGlobal(True)

            'Get the next unbilled billing schedule entry counter
            ls_SQL = "SELECT TOP 1 BSDCounter FROM BillingScheduleDetail "
            ' The project ID is embedded with its single quotes doubled rather than passed as a
            ' parameter.
            ls_SQL = ls_SQL & "WHERE ProjectID = '" & Replace(Trim(cmbProj.Text), "'", "''") & "' AND (TransactionID IS NULL ) "
            ls_SQL = ls_SQL & "ORDER BY BSDBillNum;"
            ' An empty result means the project has no unlinked schedule entries.
            ls_BillCntr = gf_ExecuteQueryScalar(ls_SQL)

            If ls_BillCntr <> "" Then 'If there is a billing schedule entry

                ls_Msg = "There are unprocessed billing schedule entries associated with this " & vbLf
                ls_Msg = ls_Msg & "project. Would you like to associate this manual invoice with your " & vbLf
                ls_Msg = ls_Msg & "billing schedule?  WARNING: The amount specified in the manual invoice " & vbLf
                ls_Msg = ls_Msg & "takes precedent over the amount entered in the Billing Schedule. " & vbLf
                ls_Msg = ls_Msg & "This could effect fixed contract projects which are associated with " & vbLf
                ls_Msg = ls_Msg & "a billing schedule." & vbLf & vbLf

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ll_Resp = MessageBox.Show(ls_Msg, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

                If ll_Resp = System.Windows.Forms.DialogResult.Yes Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    'add the transaction number to the billing schedule detail file
                    ls_SQL = "UPDATE BillingScheduleDetail SET TransactionID = '{" & transaction.ToString & "}', "
                    ' Both GUIDs are wrapped in braces in the SQL literal; the chosen entry also
                    ' gets status 'P'.
                    ls_SQL = ls_SQL & "BSDStatus = 'P' WHERE BSDCounter = '{" & ls_BillCntr & "}';"
                    gf_ExecuteQuery(ls_SQL)

                End If
            End If
        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

	End Sub
	
	''' <summary>
	''' Sets TransactionInvSendBillFlag to 'B' on every transaction row carrying the current invoice
	''' number.
	''' </summary>
	Private Sub fp_MarkInvPrinted()
		'--------------------------------------------------------
		'This subroutine marks the a invoice as printed
		'--------------------------------------------------------

        Dim lCmd As OleDb.OleDbCommand
		Dim ls_SQL As String

        lCmd = New OleDb.OleDbCommand  'dimension new object variable

        Try
            gp_cnGlobal(True) 'open database

            lCmd.CommandType = CommandType.Text
            lCmd.Connection = cnGlobal
            lCmd.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")


            ls_SQL = "UPDATE TransactionTable " 'generate SQL to update transaction table as printed
            ls_SQL = ls_SQL & "SET TransactionTable.TransactionInvSendBillFlag = 'B' "
            ls_SQL = ls_SQL & " WHERE (TransactionTable.TransactionInvNum = ?);"

            lCmd.CommandText = ls_SQL
            lCmd.Parameters.AddWithValue("TransactionInvNum", Trim(txtInv.Text))
            lCmd.ExecuteNonQuery()
        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            'destroy object variable
            lCmd.Dispose()

        End Try

	End Sub
	
	
	''' <summary>
	''' Chooses which report file to print and runs it, filtered to the current invoice number.
	''' PrintMode is passed straight through to gp_PrintReport.
	''' </summary>
	Private Sub fp_PrintInv(ByRef PrintMode As String)
        On Error GoTo PROC_ERR
        ' Resume Next is in force during the custom report lookup, so a failing query simply
        ' leaves no custom report and the default choice below applies.
        On Error Resume Next

        Dim ls_InpFile As String
        Dim ls_Criteria As String
        Dim lvar_Rest() As String
        Dim lvar_Var() As String
        Dim ls_MsgText As String
        Dim ls_InvoiceType As String

        ls_InvoiceType = ""
        Dim sqlStr As String = "SELECT ProjectMIFile FROM Project WHERE ProjectID = '" & Replace(cmbProj.Text, "'", "''") & "' AND ProjectMIType = 'Custom';"
        Dim customReport As String = gf_ExecuteQueryScalar(sqlStr, cnGlobal)

        If customReport <> "" Then
            ls_InvoiceType = customReport
        End If

        ' From here, errors go to PROC_ERR again.
        On Error GoTo PROC_ERR
        If ls_InvoiceType = "" Then
            ' Without a custom report, a zero tax total (compared as formatted currency text)
            ' selects the default manual invoice report, and any tax selects the fixed "Manual
            ' Invoice.rpc" file.
            Select Case Trim(lblTaxTot.Text)
                Case FormatCurrency("0")
                    ls_InvoiceType = gs_ManualInvDef
                Case Else
                    ls_InvoiceType = "Manual Invoice.rpc"
            End Select
        End If

        ' gs_ManualInvDef can be empty, in which case nothing is printed.
        If ls_InvoiceType = "" Then
            Exit Sub
        End If

        ' The file name is appended to gs_InvoiceDir with no separator inserted.
        ls_InpFile = gs_InvoiceDir & ls_InvoiceType
        ' The record selection formula matches on invoice number, with single quotes doubled.
        ls_Criteria = "{TransactionTable.TransactionInvNum} = '" & Replace(Trim(txtInv.Text), "'", "''") & "'"

        ' Each array has two empty elements; they are passed to gp_PrintReport unchanged.
        ReDim lvar_Rest(1)
        ReDim lvar_Var(1)

        Call gp_PrintReport(PrintMode, ls_InpFile, ls_Criteria, 0, lvar_Rest, lvar_Var, "", False, "", False)


        Exit Sub

PROC_ERR:
        ' Errors are reported to the user with their number and description instead of being
        ' raised.
        ls_MsgText = "An unknown Error occured while opening the data file in frm_ManInv fp_Print Procedure." & vbCrLf & " Please contact software vendor.  Error Num: " & Err.Number & ""
        ls_MsgText = ls_MsgText & " " & vbCrLf & Err.Description
        MsgBox(ls_MsgText, 48, "Warning")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
        Resume Next

    End Sub
End Class
