' Recalculates one transaction's invoice totals and drives the view-by filter controls on the
' billing review form. fp_CalcInvTotals loads every Payment row into memory and then reads the
' project's other invoiced transactions. It splits them into bill rows and payment-application
' rows, sums each kind and tracks the latest bill and latest payment. It adds time and expense
' amounts from rows marked 'P', then writes the results into the matching rsTrans2 row through
' f_daTransaction. fp_ProjEmpToggle hides every from/to combo pair, refills the combos and then
' shows only the pair named by cmbViewBy.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form
	
	Private Sub fp_CalcInvTotals(ByRef transaction As System.Guid, ByRef project As String, ByRef rsTrans2 As DataTable)
		
		Dim daPy As System.Data.OleDb.OleDbDataAdapter
		Dim dsPy As New System.Data.DataSet
		
		Dim drPa() As DataRow
		Dim drTr() As DataRow
		Dim TransCnt As Int32
		
		Dim cmdTemp As New System.Data.OleDb.OleDbCommand
		
		Dim ls_Formatnumber As String
		Dim tmpSQL As String
		
		Dim dbLAmtWriteOfftoDate As Double
		Dim dcurExpTotal As Double
		Dim tDate As String
		Dim ls_PayID As String
		Dim lg_PayID As System.Guid
		Dim ls_Amt As String
		Dim ls_PayMethod As String
		Dim ls_PayDate As String
		
		Dim db_AmtBilled As Double
		Dim db_AmtPymnt As Double
		Dim db_AmtCredit As Double
		Dim dbLAmtOwedtoDate As Double
		Dim dbLAmtBilledtoDate As Double
		Dim db_LastPayDate As String
		Dim db_LastPayID As System.Guid
		Dim dbLHrsWorked As Double
		Dim db_LastBillDate As String
		Dim db_LastBillAmt As Double
		Dim db_LastBillPayAmt As Double
		Dim db_RetAmtApp As Double
		Dim db_LastBillInvNum As String
		Dim l_TrCharges As Integer
		
		' Commas in the global number format become periods; the result is used only as the FORMAT
		' pattern in the non-SQL amount query.
		ls_Formatnumber = [Global].NumberFormat.Replace(",", ".")
		
		Try
			
			db_AmtBilled = 0
			db_AmtPymnt = 0
			db_AmtCredit = 0
			dbLAmtWriteOfftoDate = 0
			dbLAmtOwedtoDate = 0
			dcurExpTotal = 0
			db_LastBillAmt = 0
			db_LastBillPayAmt = 0
			tDate = CStr(0)
			db_RetAmtApp = 0
			dbLAmtBilledtoDate = 0
			db_LastBillInvNum = CStr(0)
			gp_cnGlobal(True) 'Check for global connection
			
			With cmdTemp
				.CommandType = CommandType.Text
				.Connection = cnGlobal
				.CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
			End With
			' The 1/1/1800 sentinels let the first real invoice or payment date compare as later.
			' Pay method "5" is the fallback, and it counts as an ordinary payment.
			l_TrCharges = -1
			ls_PayMethod = CStr("5")
			db_LastBillInvNum = CStr(0)
			db_LastPayDate = "1/1/1800"
			db_LastBillDate = "1/1/1800"
			tDate = ""
			tmpSQL = "SELECT PayID, PayMethod, PayDate FROM Payment;"
			daPy = New System.Data.OleDb.OleDbDataAdapter(tmpSQL, cnGlobal)
			' The whole Payment table is cached so that each payment lookup in the loop is an
			' in-memory Select rather than a query.
			daPy.Fill(dsPy, "Payment")
			
			tmpSQL = "SELECT * FROM TransactionTable"
			tmpSQL = tmpSQL & " WHERE ProjectID = ? And "
			' The current transaction and rows whose invoice number is '0' are excluded, so the
			' totals come only from the project's other invoiced transactions.
			tmpSQL = tmpSQL & "(TransactionID <> '{" & transaction.ToString & "}') And TransactionInvNum <> '0';"
			
			cmdTemp.CommandText = tmpSQL
			cmdTemp.Parameters.AddWithValue("@ProjectID", If(project, ""))
			' The adapter is reused with the parameterised command. OleDb binds the single ? by
			' position, and the parameter is cleared afterwards so later ExecuteScalar calls on
			' the same command carry nothing stale.
			daPy.SelectCommand = cmdTemp
			daPy.Fill(dsPy, "Trans")
			cmdTemp.Parameters.Clear()
			
			With dsPy.Tables("Trans")
				For TransCnt = 0 To dsPy.Tables("Trans").Rows.Count - 1
					
					If IsDBNull(.Rows(TransCnt).Item("PayID")) Then
						ls_PayID = ""
					Else
						lg_PayID = CType(.Rows(TransCnt).Item("PayID"), System.Guid)
						ls_PayID = lg_PayID.ToString
					End If
					
					' A row with no PayID is a bill. Any other row records an amount applied from
					' a payment.
					Select Case ls_PayID
						Case "", "0" 'These are not write-offs
							ls_Amt = CStr(.Rows(TransCnt).Item("TransactionInvBillAmt") & "")
							If ls_Amt = "" Then
								ls_Amt = "0"
							End If
							db_AmtBilled = db_AmtBilled + CDbl(ls_Amt)
							' Keeps the latest bill by InvoiceDate. On an equal date the
							' case-insensitive invoice number breaks the tie, and <= lets a later
							' row win. Example: same date with "A10" seen first, then "a12", gives
							' "A12" <= "A12", so "a12" becomes the last bill.
							If CDate(db_LastBillDate) < dsPy.Tables("Trans").Rows(TransCnt).Item("InvoiceDate") Or (db_LastBillDate = CStr(dsPy.Tables("Trans").Rows(TransCnt).Item("InvoiceDate")) And VB.UCase(db_LastBillInvNum) <= VB.UCase(dsPy.Tables("Trans").Rows(TransCnt).Item("TransactionInvNum"))) Then
								db_LastBillInvNum = CStr(.Rows(TransCnt).Item("TransactionInvNum"))
								db_LastBillDate = CStr(.Rows(TransCnt).Item("InvoiceDate"))
								ls_Amt = CStr(.Rows(TransCnt).Item("TransactionInvBillAmt") & "")
								If ls_Amt = "" Then
									ls_Amt = "0"
								End If
								db_LastBillAmt = CDbl(ls_Amt)
								tDate = db_LastBillDate
							End If
							
						Case Else
							ls_Amt = CStr(.Rows(TransCnt).Item("InvRetainerAmtApplied") & "")
							If ls_Amt = "" Then
								ls_Amt = "0"
							End If
							db_RetAmtApp = db_RetAmtApp + CDbl(ls_Amt)
							' Payment details are looked up only when the PayID changes. If no
							' Payment row matches, the previous ls_PayMethod and ls_PayDate carry
							' over to this row.
							If Not (db_LastPayID.Equals(.Rows(TransCnt).Item("PayID"))) Then 'Not on the same payment
								db_LastPayID = CType(.Rows(TransCnt).Item("PayID"), System.Guid)
								drPa = dsPy.Tables("Payment").Select("PayID = '" & db_LastPayID.ToString & "'")
								If drPa.Length > 0 Then
									ls_PayMethod = drPa(0).Item("PayMethod") & ""
									If ls_PayMethod = "" Then
										ls_PayMethod = CStr("5")
									End If
									ls_PayDate = drPa(0).Item("PayDate")
								End If
							End If
							' Keeps the latest-dated payment, with ties going to the later row,
							' and records that row's applied amount as the last bill payment.
							If CDate(db_LastPayDate) <= CDate(ls_PayDate) Then
								db_LastPayDate = ls_PayDate
								db_LastPayID = CType(.Rows(TransCnt).Item("PayID"), System.Guid)
								db_LastBillPayAmt = If(IsDBNull(.Rows(TransCnt).Item("TransactionPayAmtApplied")), 0, .Rows(TransCnt).Item("TransactionPayAmtApplied"))
							End If
							ls_Amt = CStr(.Rows(TransCnt).Item("TransactionPayAmtApplied") & "")
							If ls_Amt = "" Then
								ls_Amt = "0"
							End If

							' Classifies the applied amount by pay method. Example: 100 applied
							' under "3" goes to credits and under "4" to write-offs. A method code
							' not listed here is added to no total.
							Select Case ls_PayMethod
								Case "1", "2", "5", "7", "8", "9", "A"
									db_AmtPymnt = db_AmtPymnt + CDbl(ls_Amt)
								Case "3" 'Credit
									db_AmtCredit = db_AmtCredit + CDbl(ls_Amt)
								Case "4" 'Write-Off
									dbLAmtWriteOfftoDate = dbLAmtWriteOfftoDate + CDbl(ls_Amt)
								Case "6" 'Payment must be applied to a Write-Off
									db_AmtPymnt = db_AmtPymnt + CDbl(ls_Amt)
							End Select
					End Select
				Next TransCnt
			End With
			
			'This figures Amount Owed to Date
			dbLAmtOwedtoDate = db_AmtBilled - (db_AmtPymnt + db_AmtCredit + dbLAmtWriteOfftoDate)
			
			'This figures Hours Worked
			tmpSQL = "SELECT Sum(TimeEntry.TEHours) AS SumOfTEHours "
			' Sums hours on this transaction's time entries whose TEBillStatus is 'P'; this query
			' embeds the GUID without braces.
			tmpSQL = tmpSQL & "From Timeentry "
			tmpSQL = tmpSQL & "WHERE (((TimeEntry.TransactionID)= '" & transaction.ToString & "') AND "
			tmpSQL = tmpSQL & "((TimeEntry.TEBillStatus)='P'));"
			cmdTemp.CommandText = tmpSQL
			' ExecuteScalar runs twice, once for the null test and once for the value. A SUM over
			' no rows returns DBNull, so the hours stay 0.
			If Not IsDBNull(cmdTemp.ExecuteScalar) Then
				dbLHrsWorked = cmdTemp.ExecuteScalar
			End If
			dcurExpTotal = 0
			If Not IsDBNull(dbLHrsWorked) Then
				dcurExpTotal = dbLHrsWorked
			Else
				dcurExpTotal = 0
			End If

			' On SQL each entry is rounded to DecimalPlaces before summing. Example with 2 places:
			' 1.5 hours × 33.333 rate × WUD 1 = 49.9995, which becomes 50.00 for that row.
			Select Case VB.UCase(gs_DataProvider)
				Case "SQL"
					tmpSQL = "SELECT SUM(ROUND(CAST((TimeEntry.WUD)*TEHours*TEBillRate AS Decimal(14,4))," & [Global].DecimalPlaces & ")) AS AmtBillabletoDate "
				Case Else
					tmpSQL = "SELECT SUM(FORMAT((TimeEntry.WUD)*TEHours*TEBillRate,'" & ls_Formatnumber & "')) AS AmtBillabletoDate "
			End Select
			tmpSQL = tmpSQL & "FROM TimeEntry "
			tmpSQL = tmpSQL & "WHERE (((TimeEntry.TransactionID)= '" & transaction.ToString & "') AND "
			tmpSQL = tmpSQL & "((TimeEntry.TEBillStatus)='P'));"
			cmdTemp.CommandText = tmpSQL
			If Not IsDBNull(cmdTemp.ExecuteScalar) Then
				' dbLHrsWorked is reused as scratch for the billable amount.
				dbLHrsWorked = FormatNumber(cmdTemp.ExecuteScalar, [Global].DecimalPlaces)
				dbLAmtBilledtoDate = dbLHrsWorked
			Else
				dbLAmtBilledtoDate = 0
			End If

			'This figures Expense amount to date
			tmpSQL = "SELECT SUM(ELChgAmt) AS AmtBillabletoDate "
			tmpSQL = tmpSQL & "From ExpenseLog "
			tmpSQL = tmpSQL & "WHERE (((ExpenseLog.TransactionID)= '" & transaction.ToString & "') AND "
			tmpSQL = tmpSQL & "((ExpenseLog.ElBilled)='P'));"
			cmdTemp.CommandText = tmpSQL
			If Not IsDBNull(cmdTemp.ExecuteScalar) Then
				dbLHrsWorked = cmdTemp.ExecuteScalar
				' Expense charges marked 'P' are added onto the time amount.
				dbLAmtBilledtoDate = dbLAmtBilledtoDate + dbLHrsWorked
			End If

			' If rsTrans2 has no row for this transaction, nothing is written back.
			drTr = rsTrans2.Select("TransactionID = '" & transaction.ToString & "'")
			If drTr.Length > 0 Then
				drTr(0).Item("calcAmtBilledtoDate") = db_AmtBilled
				drTr(0).Item("calcAmtPaidtoDate") = db_AmtPymnt
				drTr(0).Item("calcAmtCreditedtoDate") = db_AmtCredit
				drTr(0).Item("calcAmtWriteOfftoDate") = dbLAmtWriteOfftoDate
				
				' The four to-date sums are saved in a first Update, and the remaining calculated
				' fields follow in a second one.
				Me.f_daTransaction.Update(rsTrans2)
				
				'Moved these items below associated fields, otherwise there are concurrency issues here.
				drTr(0).Item("calcAmtOwedToDate") = dbLAmtOwedtoDate
				drTr(0).Item("calcHoursWorked") = dcurExpTotal
				drTr(0).Item("calcLastBillAmt") = db_LastBillAmt
				drTr(0).Item("calcLastBillPayAmt") = db_LastBillPayAmt
				' tDate is set only when a bill row was found, so otherwise the stored last bill
				' date is left untouched.
				If tDate <> "" Then drTr(0).Item("calcLastBillDate") = CDate(tDate)
				drTr(0).Item("calcTotRetAmtApplied") = db_RetAmtApp
				' db_LastBillInvNum stays "0" when no bill row exists.
				drTr(0).Item("calcLastBillInvNum") = db_LastBillInvNum
				Me.f_daTransaction.Update(rsTrans2)
			End If
		Catch ex As Exception
			' Any failure, including a failed Update, goes to the global handler, so the row may
			' hold only the first batch of values.
			gp_ExceptionHandler(ex, False, True)
		Finally
			drPa = Nothing
			drTr = Nothing
			dsPy.Dispose()
			If daPy IsNot Nothing Then daPy.Dispose()
		End Try
		
	End Sub
	
	Private Sub fp_ProjEmpToggle()
		
		Cursor.Current = Windows.Forms.Cursors.WaitCursor
		
		' All eight combo pairs are hidden first, so that at most one pair is visible when the
		' method ends.
		cmbProject.Visible = False
		cmbProject2.Visible = False
		cmbClient.Visible = False
		cmbClient2.Visible = False
		cmbEmp.Visible = False
		cmbEmp2.Visible = False
		cboClientMgr.Visible = False
		cboClientMgr2.Visible = False
		cboEG.Visible = False
		cboEG2.Visible = False
		cboPG.Visible = False
		cboPG2.Visible = False
		cboCG.Visible = False
		cboCG2.Visible = False
		cboContractType.Visible = False
		cboContractType2.Visible = False
		
		subFillCombos(False, "")
		
		' Matching uses the custom project and client labels plus fixed suffixes; the first Case
		' whose text equals the selection wins.
		Select Case cmbViewBy.Text.Trim
			Case gs_Project_CusLabels(0)
				cmbProject.Visible = True
				cmbProject2.Visible = True
				lblEmpProj.Text = gs_Project_CusLabels(0) & " From:"
			Case gs_Project_CusLabels(0) & " Manager"
				cmbEmp.Visible = True
				cmbEmp2.Visible = True
				lblEmpProj.Text = gs_Project_CusLabels(0) & " Manager From:"
			Case gs_Client_CusLabels(0)
				cmbClient.Visible = True
				cmbClient2.Visible = True
				lblEmpProj.Text = gs_Client_CusLabels(0) & " From:"
			Case gs_Client_CusLabels(0) & " Manager"
				cboClientMgr.Visible = True
				cboClientMgr2.Visible = True
				lblEmpProj.Text = gs_Client_CusLabels(0) & " Manager From:"
			Case gs_Client_CusLabels(0) & " Group"
				cboCG.Visible = True
				cboCG2.Visible = True
				lblEmpProj.Text = gs_Client_CusLabels(0) & " Group From:"
			Case gs_Project_CusLabels(0) & " Group"
				cboPG.Visible = True
				cboPG2.Visible = True
				lblEmpProj.Text = gs_Project_CusLabels(0) & " Group From:"
			Case gs_Project_CusLabels(0) & " Manager Group"
				cboEG.Visible = True
				cboEG2.Visible = True
				' Unlike the other cases, this label and the contract-type label carry no
				' custom-label prefix.
				lblEmpProj.Text = " Manager Group From:"
			Case "Contract Type"
				cboContractType.Visible = True
				cboContractType2.Visible = True
				lblEmpProj.Text = " Contract Type From:"
			Case Else
				'This is really a defensive mechanism.
				'This should never run since the cmbViewBy combo box is
				'  drop down list only and no input is allowed.
				cmbViewBy.Text = gs_Project_CusLabels(0)
				cmbProject.Visible = True
				cmbProject2.Visible = True
				lblEmpProj.Text = gs_Project_CusLabels(0) & " From:"
		End Select
		
		' The wait cursor is restored only on normal completion.
		Cursor.Current = Windows.Forms.Cursors.Default
		
	End Sub
End Class
