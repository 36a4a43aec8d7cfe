' Adds billing-review rows for active projects that bill on a recurring schedule or are flagged to
' always appear, filling one slot of the form's parallel fs_ arrays per project and then calling
' fp_AddData with that slot. For each project it totals prior invoices, payments and retainer, and
' uses the last invoice date to decide how many billing periods are due. For non-recurring flagged
' projects it takes the amount from the next unbilled billing schedule entry, then applies any
' contract cap and the main taxes. Projects already in fs_ProjID are passed over, so other loaders
' can run first without producing duplicate rows. After the loop it numbers client groups and
' writes them into the grid for joint-invoice projects.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' strFilter is appended after a trailing AND, so it must be a complete SQL condition on
	''' Project, such as one on ClientID.
	''' </summary>
	Private Sub fp_AddRecurringProjects(ByVal strFilter As String)
		'+--------------------------------------------------------------------------+
		'|	This procedure will add a row for each active recurring fixed fee		|
		'|	project.																|
		'+--------------------------------------------------------------------------+
		Dim cmdGetData As New OleDbCommand
		' One reader variable serves both per-project aggregate queries, which run one after the
		' other on cmdGetData.
		Dim myReader As OleDbDataReader
		Dim daReccuring As OleDbDataAdapter
		Dim dsReccuring As New DataSet
		Dim drData As DataRow
		' intRowCount is the index of the new slot; intOffset holds days and intMOffset calendar
		' months since the last positive invoice.
		Dim intRowCount As Short
		Dim intOffset As Short
		Dim intMOffset As Short
		' Set when a project is not yet due, and read at NextRecord to decide whether the row is
		' still added.
		Dim blnNoMonth As Boolean = False

		Try
			'Default the status values of the variables used when filling the
			'bill string arrays
			Dim intSelectionFlag As Integer = 0

			'Get user selection from the filters in case a section must be skipped
			Dim strEmp As String = cmbEmp.Text & ""
			Dim strEmp2 As String = cmbEmp2.Text & ""

			Dim strProject As String = cmbProject.Text & ""
			Dim strProject2 As String = cmbProject2.Text & ""

			Dim strClient As String = cmbClient.Text & ""
			Dim strClient2 As String = cmbClient2.Text & ""

			'************************************************************************
			'Load the Project Data for this client and cust setting
			'************************************************************************
			gp_cnGlobal(True)

			With cmdGetData
				.Connection = cnGlobal
				.CommandType = CommandType.Text
				.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
			End With

			Dim strQuery As String = ""

			strQuery = "SELECT Project.* "
			strQuery = strQuery & "FROM Project "
			'If the main form was set to limit the bill to the clients or projects 
			'the user has control over, then add a join to the employee control table
			If fb_SkipEmployeeControl = False And gb_SecurityOn = True And gs_UserID.ToUpper() <> "SUPERVISOR" Then

				' The inner join keeps only projects whose ID is a ControlType 1 entry for the
				' current user, with single quotes doubled so the ID stays one SQL literal. The
				' SUPERVISOR test upper-cases the user ID first, so any casing of that name
				' bypasses the join.
				strQuery = strQuery & "INNER JOIN " &
					"(SELECT ControlID FROM EmployeeControl " &
					"WHERE  ControlType = 1 " &
					"AND EmployeeControl.EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC "
				strQuery = strQuery & "ON Project.ProjectID = EC.ControlID "
			End If

			' A project qualifies by one of the three recurring contract types, or by
			' SelectionFlag -1 or a nonzero AlwaysInBR whatever its type; the last two routes are
			' what the billing schedule branch further down handles.
			strQuery = strQuery & "WHERE  " &
				"(ProjectConType = 'Recurring' OR ProjectConType = 'Recurring With Cap' OR ProjectConType = 'Recurring + Expense'  OR SelectionFlag = -1 OR AlwaysInBR <> 0) AND " &
				"(ProjectStatus = 'Active') AND "

			strQuery = strQuery & strFilter
			daReccuring = New OleDbDataAdapter(strQuery, cnGlobal)

			If dsReccuring.Tables("Temp") Is Nothing = False Then
				dsReccuring.Tables("Temp").Clear()
			End If
			daReccuring.Fill(dsReccuring, "Temp")

			Dim i As Integer
			Dim j As Integer
			Dim strProjectID As String

			For i = 0 To dsReccuring.Tables("Temp").Rows.Count - 1
				drData = dsReccuring.Tables("Temp").Rows(i)

				strProjectID = drData("ProjectID") & ""

				' Array.IndexOf compares the strings by value, so a project loaded earlier jumps
				' to NextRecord with blnNoMonth false and gets no row.
				If Array.IndexOf(fs_ProjID, strProjectID) >= 0 Then
					GoTo NextRecord
				End If

				' The slot index equals the grid's current row count, which keeps array index and
				' grid row aligned: with 5 grid rows every array grows to 6 elements and index 5
				' is filled.
				intRowCount = gridBR.Rows.Count

				'1. Resize arrays
				ReDim Preserve fs_Grp(intRowCount)
				ReDim Preserve fs_ProjID(intRowCount)
				ReDim Preserve fs_Description(intRowCount)
				ReDim Preserve fs_ConType(intRowCount)
				ReDim Preserve fs_ConAmt(intRowCount)
				ReDim Preserve fs_InvNum(intRowCount)
				ReDim Preserve fs_DueDate(intRowCount)
				ReDim Preserve fs_VenServiceAmt(intRowCount)
				ReDim Preserve fs_VenServiceTaxAmt(intRowCount)
				ReDim Preserve fs_VenExpAmt(intRowCount)
				ReDim Preserve fs_VenExpTaxAmt(intRowCount)
				ReDim Preserve fs_HasRules(intRowCount)
				ReDim Preserve fs_WUD(intRowCount)
				ReDim Preserve fs_ActualServiceAmt(intRowCount)
				ReDim Preserve fs_Memo2(intRowCount)
				ReDim Preserve fs_PONum(intRowCount)
				ReDim Preserve fs_TermID(intRowCount)
				ReDim Preserve fs_CurID(intRowCount)
				ReDim Preserve fs_AmtBilled(intRowCount)
				ReDim Preserve fs_AmtPaid(intRowCount)
				ReDim Preserve fs_AmtOwed(intRowCount)
				ReDim Preserve fs_Hrs(intRowCount)
				ReDim Preserve fs_AmtBillable(intRowCount)
				ReDim Preserve fs_Exp(intRowCount)
				ReDim Preserve fs_Retainer(intRowCount)
				ReDim Preserve fs_Discount(intRowCount)
				ReDim Preserve fs_AmtNextDue(intRowCount)
				ReDim Preserve fs_Bill(intRowCount)
				ReDim Preserve fs_Joint(intRowCount)
				ReDim Preserve fs_ClientID(intRowCount)
				ReDim Preserve fs_ProjMgr(intRowCount)
				ReDim Preserve fs_Row(intRowCount)
				ReDim Preserve fs_BillSched(intRowCount)
				ReDim Preserve fs_BSDCounter(intRowCount)
				ReDim Preserve fs_Memo(intRowCount)
				ReDim Preserve fs_RetPaid(intRowCount)
				ReDim Preserve fs_RetApply(intRowCount)
				ReDim Preserve fs_RetAvail(intRowCount)
				ReDim Preserve fs_ClientRetAvail(intRowCount)
				ReDim Preserve fs_ExtraAmount(intRowCount)
				ReDim Preserve fs_ExtraAmountBilledToDate(intRowCount)
				ReDim Preserve fs_ServiceAmt(intRowCount)
				ReDim Preserve fs_ExpAmt(intRowCount)
				ReDim Preserve fs_ServiceTaxAmt(intRowCount)
				ReDim Preserve fs_ExpTaxAmt(intRowCount)
				ReDim Preserve fs_ProjJointFlag(intRowCount)

				ReDim Preserve fs_InvDate(intRowCount)
				ReDim Preserve fs_CliConID(intRowCount)

				ReDim Preserve fs_MainServiceTax(intRowCount)
				ReDim Preserve fs_MainExpenseTax(intRowCount)
				ReDim Preserve fs_MainServiceTaxAmt(intRowCount)
				ReDim Preserve fs_MainExpenseTaxAmt(intRowCount)
				ReDim Preserve fs_PercentComplete(intRowCount)

				'2. Add item
				fs_Grp(intRowCount) = ""
				fs_ProjID(intRowCount) = ""
				fs_Description(intRowCount) = ""
				fs_ConType(intRowCount) = ""
				fs_ConAmt(intRowCount) = ""
				If IsDBNull(drData("DueDate")) Then
					fs_DueDate(intRowCount) = ""
				Else
					fs_DueDate(intRowCount) = Format(drData("DueDate"), "Short Date")
				End If
				fs_VenServiceAmt(intRowCount) = "0"
				fs_VenServiceTaxAmt(intRowCount) = "0"
				fs_VenExpAmt(intRowCount) = "0"
				fs_VenExpTaxAmt(intRowCount) = "0"
				fs_HasRules(intRowCount) = "-1"
				fs_WUD(intRowCount) = "1"
				fs_ActualServiceAmt(intRowCount) = "0"
				fs_Memo2(intRowCount) = ""
				fs_PONum(intRowCount) = ""
				fs_TermID(intRowCount) = ""
				fs_CurID(intRowCount) = ""
				fs_AmtBilled(intRowCount) = "0"
				fs_AmtPaid(intRowCount) = "0"
				fs_AmtOwed(intRowCount) = "0"
				fs_Hrs(intRowCount) = ""
				fs_AmtBillable(intRowCount) = ""
				fs_Exp(intRowCount) = ""
				fs_Discount(intRowCount) = "0"
				fs_Retainer(intRowCount) = "0"
				fs_AmtNextDue(intRowCount) = ""
				fs_Bill(intRowCount) = "0"
				fs_Joint(intRowCount) = ""
				fs_ClientID(intRowCount) = ""
				fs_ProjMgr(intRowCount) = ""
				fs_Row(intRowCount) = ""

				fs_BillSched(intRowCount) = "0"
				' Guid.Empty marks a row with no billing schedule entry.
				fs_BSDCounter(intRowCount) = System.Guid.Empty
				fs_Memo(intRowCount) = ""

				fs_RetPaid(intRowCount) = "0"
				fs_RetApply(intRowCount) = "0"
				fs_RetAvail(intRowCount) = "0"
				fs_ClientRetAvail(intRowCount) = "0"
				fs_ExtraAmount(intRowCount) = "0"
				fs_ExtraAmountBilledToDate(intRowCount) = "0"
				fs_ServiceAmt(intRowCount) = "0"
				fs_ExpAmt(intRowCount) = "0"
				fs_ServiceTaxAmt(intRowCount) = "0"
				fs_ExpTaxAmt(intRowCount) = "0"
				fs_ProjJointFlag(intRowCount) = False
				fs_InvDate(intRowCount) = FormatDateTime(Now, vbShortDate)
				fs_CliConID(intRowCount) = ""
				'3. Re-Fill arrays
				Dim strBillSchedFreq As String
				' A blank frequency falls back to Monthly, so such a project is due once a
				' calendar month boundary has passed.
				strBillSchedFreq = drData("ProjectBillSchedFreq") & ""
				If strBillSchedFreq = "" Then
					strBillSchedFreq = "Monthly"
				End If

				'Get any selection flag value
				If IsDBNull(drData("SelectionFlag")) = False Then
					' The value is converted to Integer; -1 marks a project that must be listed
					' even when it is not due.
					intSelectionFlag = drData("SelectionFlag") & ""
				Else
					intSelectionFlag = 0
				End If

				'Need project ID for certain aggregated data calc's in fp_AddData
				fs_ProjID(intRowCount) = strProjectID
				' Kept per row so the grouping pass at the end knows which rows show a group
				' number.
				fs_ProjJointFlag(intRowCount) = drData("Joint_Invoice")
				fs_Description(intRowCount) = drData("ProjectName") & ""
				fs_ConType(intRowCount) = drData("ProjectConType") & ""

				fs_PONum(intRowCount) = (drData("ProjectPONum")) & ""

				If Not IsDBNull(drData("TermID")) Then fs_TermID(intRowCount) = Convert.ToString(drData("TermID"))

				If Not IsDBNull(drData("CurrencyID")) Then fs_CurID(intRowCount) = Convert.ToString(drData("CurrencyID"))

				fs_PercentComplete(intRowCount) = drData("PercentComplete") & ""
				If fs_PercentComplete(intRowCount) = "" Then fs_PercentComplete(intRowCount) = "0"

				' If ProjectConAmt is null, this stays "". The cap check below is skipped then.
				If Not IsDBNull(drData("ProjectConAmt")) Then fs_ConAmt(intRowCount) = CDbl(drData("ProjectConAmt") & "")

				fs_MainServiceTax(intRowCount) = drData("MainServiceTax") & ""
				If fs_MainServiceTax(intRowCount) = "" Then fs_MainServiceTax(intRowCount) = "0"
				fs_MainExpenseTax(intRowCount) = drData("MainExpenseTax") & ""
				If fs_MainExpenseTax(intRowCount) = "" Then fs_MainExpenseTax(intRowCount) = "0"

				fs_Hrs(intRowCount) = "0"
				fs_AmtBillable(intRowCount) = "0"
				fs_Exp(intRowCount) = "0"
				If Not IsDBNull(drData("ProjectBillSchedRecurrAmt")) Then
					' This is the amount for one period; the due check below multiplies it when
					' several periods have passed.
					fs_AmtNextDue(intRowCount) = CDbl(drData("ProjectBillSchedRecurrAmt") & "")
					If fs_AmtNextDue(intRowCount) = "" Then fs_AmtNextDue(intRowCount) = "0"
				Else
					fs_AmtNextDue(intRowCount) = "0"
				End If

				fs_ClientID(intRowCount) = drData("ClientID") & ""
				fs_CliConID(intRowCount) = drData("CliConID") & ""
				fs_ProjMgr(intRowCount) = drData("EmployeeID") & ""

				fs_Row(intRowCount) = intRowCount

				'Now update next due amt for passed due bills. 
				Dim strDateSQL As String
				' Sums invoiced transactions (invoice number not '0'), and HAVING keeps only this
				' project, so the reader gives at most one row, or none for a never-invoiced
				' project, which leaves the "0" defaults.
				strDateSQL = "SELECT TransactionTable.ProjectID, Sum(TransactionTable.TransactionInvBillAmt)"
				strDateSQL = strDateSQL & " AS SumOfTransactionInvBillAmt, Sum(TransactionPayAmtApplied) AS AmtPaid, "
				strDateSQL = strDateSQL & " SUM(TransactionTable.ServiceAmt) AS ServiceAmtBilledtoDate, "
				strDateSQL = strDateSQL & " SUM(TransactionTable.ServiceTaxAmt) AS ServiceTaxAmtBilledtoDate, "
				strDateSQL = strDateSQL & " SUM(TransactionTable.MainServiceTaxAmt) AS MSTBilledToDate, "
				strDateSQL = strDateSQL & " SUM(TransactionTable.MainExpenseTaxAmt) AS METBilledToDate, "
				strDateSQL = strDateSQL & " SUM(TransactionTable.ExpTaxAmt) AS ExpTaxAmtBilledToDate, "
				strDateSQL = strDateSQL & " Sum(TransactionTable.PRA) AS SumOfInvRetainerAmtApplied,"
				strDateSQL = strDateSQL & " Sum(TransactionTable.ExtraAmount) AS ExtraAmountBilledToDate"
				strDateSQL = strDateSQL & " From TransactionTable "
				strDateSQL = strDateSQL & " WHERE TransactionTable.TransactionInvNum <> '0' GROUP BY TransactionTable.ProjectID"
				strDateSQL = strDateSQL & " HAVING (((TransactionTable.ProjectID)= '" & Replace(strProjectID, "'", "''") & "'));"

				With cmdGetData
					.CommandText = strDateSQL
					' Each reader is closed before the shared command runs its next query on the
					' same connection.
					myReader = .ExecuteReader()
				End With

				While myReader.Read
					If IsDBNull(myReader("SumOfTransactionInvBillAmt")) = False Then
						fs_AmtBilled(intRowCount) =
							CStr(myReader("sumoftransactionInvBillAmt")) & ""
					End If
					If IsDBNull(myReader("ServiceAmtBilledtoDate")) = False Then
						fs_ServiceAmtBilledtoDate(intRowCount) =
							CStr(myReader("ServiceAmtBilledtoDate")) & ""
					End If
					If IsDBNull(myReader("ServiceTaxAmtBilledtoDate")) = False Then
						fs_ServiceTaxAmtBilledtoDate(intRowCount) =
							CStr(myReader("ServiceTaxAmtBilledtoDate")) & ""
					End If
					If IsDBNull(myReader("ExpTaxAmtBilledToDate")) = False Then
						fs_ExpTaxAmtBilledToDate(intRowCount) =
							CStr(myReader("ExpTaxAmtBilledToDate")) & ""
					End If
					If IsDBNull(myReader("ExtraAmountBilledToDate")) = False Then
						fs_ExtraAmountBilledToDate(intRowCount) =
							CStr(myReader("ExtraAmountBilledToDate")) & ""
					End If
					If IsDBNull(myReader("MSTBilledToDate")) = False Then
						fs_MSTBilledToDate(intRowCount) =
							CStr(myReader("MSTBilledToDate")) & ""
					End If
					If IsDBNull(myReader("METBilledToDate")) = False Then
						fs_METBilledToDate(intRowCount) =
							CStr(myReader("METBilledToDate")) & ""
					End If
					If IsDBNull(myReader("AmtPaid")) = False Then
						fs_AmtPaid(intRowCount) = myReader("AmtPaid") & ""
					End If
					If IsDBNull(myReader("sumofInvRetainerAmtApplied")) = False Then
						fs_RetApply(intRowCount) = myReader("sumofInvRetainerAmtApplied") & ""
					End If

					' Owed is billed minus paid, e.g. 1200 billed and 700 paid gives 500; it is
					' computed only when a row comes back.
					fs_AmtOwed(intRowCount) = CDec(fs_AmtBilled(intRowCount)) - CDec(fs_AmtPaid(intRowCount))
				End While

				myReader.Close()

				'Get any retainer paid in advance for this project
				strDateSQL = "SELECT  Sum(TransactionPayAmtApplied) AS RetPaid From TransactionTable "
				' Transactions with invoice number '0' are payments not tied to an invoice,
				' counted here as retainer paid in advance.
				strDateSQL = strDateSQL & " WHERE TransactionTable.TransactionInvNum = '0' GROUP BY TransactionTable.ProjectID"
				strDateSQL = strDateSQL & " HAVING (((TransactionTable.ProjectID)= '" & Replace(strProjectID, "'", "''") & "'));"

				With cmdGetData
					.CommandText = strDateSQL
					myReader = .ExecuteReader()
				End With

				fs_RetPaid(intRowCount) = "0"
				While myReader.Read
					fs_RetPaid(intRowCount) = myReader("RetPaid") & ""
				End While
				myReader.Close()

				' No row leaves "0", while a DBNull sum concatenates to "", so both cases become
				' "0" before the Decimal math.
				If fs_RetPaid(intRowCount) = "" Then fs_RetPaid(intRowCount) = "0"

				' Project retainer available is advance retainer paid minus retainer already
				' applied on invoices; the client figure comes from the two gf_ client retainer
				' functions, and the two are added together when a schedule entry applies
				' retainer.
				fs_RetAvail(intRowCount) = CDec(fs_RetPaid(intRowCount)) - CDec(fs_RetApply(intRowCount))
				fs_ClientRetAvail(intRowCount) =
					(gf_GetClientRetainerPaid(fs_ClientID(intRowCount)) -
					 gf_GetClientRetainerApplied(fs_ClientID(intRowCount))).ToString

				'Get Max invoice date for this project
				strDateSQL = "SELECT Max(TransactionTable.InvoiceDate) AS TDate, TransactionTable.ProjectID"
				' Only invoices with a positive billed amount count, so zero or credit invoices
				' don't restart the billing period.
				strDateSQL = strDateSQL & " From TransactionTable Where (((TransactionTable.TransactionInvBillAmt) > 0))"
				strDateSQL = strDateSQL & " GROUP BY TransactionTable.ProjectID HAVING (((TransactionTable.ProjectID)='" & Replace(strProjectID, "'", "''") & "'));"

				' Fill appends rows, so the table is cleared for each project; otherwise the
				' previous project's row would be read as this one's last invoice date.
				If dsReccuring.Tables("Reccurring") Is Nothing = False Then
					dsReccuring.Tables("Reccurring").Clear()
				End If

				With daReccuring
					' The adapter built for the project query is reused here by replacing its
					' select text.
					.SelectCommand.CommandText = strDateSQL
					.Fill(dsReccuring, "Reccurring")
				End With

				' drData is reassigned inside the inner loop, so the project row is read again by
				' index. Projects with AlwaysInBR nonzero skip the due check and keep the
				' single-period amount. So does a project with no positive invoice, because its
				' Reccurring table is empty and the loop body never runs.
				If dsReccuring.Tables("Temp").Rows(i).Item("AlwaysInBR") = "0" Then
					For j = 0 To dsReccuring.Tables("Reccurring").Rows.Count - 1
						drData = dsReccuring.Tables("Reccurring").Rows(j)

						If Not IsDBNull(drData("TDate")) Then
							' DateDiff by Month counts calendar month boundaries crossed, so a
							' last invoice on Jan 31 checked on Feb 1 gives intMOffset 1 with
							' intOffset 1 day.
							intOffset = DateDiff(DateInterval.Day, CDate(drData("TDate")), Now)
							'Need to do month offset calculation start on 1st of the month
							'if there is no same day in forward month
							intMOffset = DateDiff(DateInterval.Month, CDate(drData("TDate")), Now)
							Dim intYOffset As Short
							intYOffset = DateDiff(DateInterval.Year, CDate(drData("TDate")), Now)
						End If
						' Each case marks the project not due when less than one period has
						' passed, and the GoTo also leaves the inner loop. One full period keeps
						' the single amount, and two or more multiply it by the whole periods
						' elapsed.
						Select Case strBillSchedFreq
							Case "Weekly"
								If intOffset < 7 Then
									blnNoMonth = True
									GoTo NextRecord
								End If
								If intOffset >= 14 Then
									' For example, 20 days gives Int(20/7) = 2, so a weekly amount
									' of 100 becomes 200; 7 to 13 days stays 100.
									fs_AmtNextDue(intRowCount) = Int((intOffset / 7)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Biweekly"
								If intOffset < 14 Then
									blnNoMonth = True
									GoTo NextRecord
								End If
								If intOffset >= 28 Then
									fs_AmtNextDue(intRowCount) = Int((intOffset / 14)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Semimonthly"
								If intOffset < 15 Then
									blnNoMonth = True
									GoTo NextRecord
								End If

								If intMOffset >= 1 Then
									' Two periods are counted per calendar month offset, so
									' intMOffset 2 gives 4 times the amount; 15 or more days
									' inside the same month keep the single amount.
									fs_AmtNextDue(intRowCount) = CDec(Int((intMOffset * 2))) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Monthly"
								If intMOffset < 1 Then
									blnNoMonth = True
									GoTo NextRecord
								End If

								If intMOffset >= 2 Then
									' For example, a last invoice 3 calendar months back at 500
									' per month gives 1500.
									fs_AmtNextDue(intRowCount) = CDec(Int(intMOffset)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Bimonthly"
								If intMOffset < 2 Then
									blnNoMonth = True
									GoTo NextRecord
								End If
								If intMOffset >= 4 Then
									' Whole periods only: 5 months gives Int(2.5) = 2 periods.
									fs_AmtNextDue(intRowCount) = Int((intMOffset / 2)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Quarterly"
								If intMOffset < 3 Then
									blnNoMonth = True
									GoTo NextRecord
								End If

								If intMOffset >= 6 Then
									fs_AmtNextDue(intRowCount) = Int((intMOffset / 3)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Semi-Annually"
								If intMOffset < 6 Then
									blnNoMonth = True
									GoTo NextRecord
								End If
								If intMOffset >= 12 Then
									fs_AmtNextDue(intRowCount) = Int((intMOffset / 6)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							Case "Annually"
								If intMOffset < 12 Then
									blnNoMonth = True
									GoTo NextRecord
								End If
								If intMOffset >= 24 Then
									fs_AmtNextDue(intRowCount) = Int((intMOffset / 12)) * CDec(fs_AmtNextDue(intRowCount))
								End If

							' An unrecognised frequency is treated as not due.
							Case Else 'Out or range / problem with settings
								blnNoMonth = True
								GoTo NextRecord
						End Select
					Next
				End If

				Try
					'Fills the type, rules, bill sched, and memo items
					If fs_ConType(intRowCount) <> "Recurring" And
						fs_ConType(intRowCount) <> "Recurring With Cap" And
						fs_ConType(intRowCount) <> "Recurring + Expense" Then

						'Get the billing schedule record for this project
						strQuery = "SELECT BSDCounter, BSDAmount, BSDInclExp, BSDRetainerAppliedAmt,BSShowNotesonInv, BSDNotes, calc_BSDNetBill "
						strQuery = strQuery & "FROM BillingScheduleDetail "
						strQuery = strQuery & "WHERE (ProjectID = '" & Replace(fs_ProjID(intRowCount), "'", "''") & "') "
						strQuery = strQuery & "AND (TransactionID IS NULL) "
						strQuery = strQuery & "ORDER BY BSDBillNum;"

						Dim dtBillingSched As DataTable
						dtBillingSched = New DataTable

						dtBillingSched = gf_GetDataTable(strQuery, cnGlobal)

						' If the table has no rows, Rows(0) raises an error that the surrounding
						' Catch absorbs, and the amounts computed earlier stand.
						If dtBillingSched Is Nothing = False Then
							'Set hasrules flag
							fs_HasRules(intRowCount) = "-1"

							'Set bill sched value
							fs_BillSched(intRowCount) = CType(True, String)

							'Get next due amount to bill
							Dim decRetApplied As Decimal = Convert.ToDecimal(IIf(dtBillingSched.Rows(0).Item("BSDRetainerAppliedAmt") & "" = "", "0", dtBillingSched.Rows(0).Item("BSDRetainerAppliedAmt") & ""))
							Dim decNetAmount As Decimal = Convert.ToDecimal(IIf(dtBillingSched.Rows(0).Item("calc_BSDNetBill") & "" = "", "0", dtBillingSched.Rows(0).Item("calc_BSDNetBill") & ""))

							' When the entry's planned retainer exceeds what project and client
							' have available together, only the available amount is applied and
							' the shortfall is billed: planned 300, available 200 and net 1000
							' give retainer 200 and next due 1100.
							If decRetApplied > Convert.ToDecimal(fs_RetAvail(intRowCount)) + Convert.ToDecimal(fs_ClientRetAvail(intRowCount)) Then

								fs_Retainer(intRowCount) = (Convert.ToDecimal(fs_RetAvail(intRowCount)) + Convert.ToDecimal(fs_ClientRetAvail(intRowCount))).ToString()

								fs_AmtNextDue(intRowCount) = (decNetAmount + (decRetApplied - Convert.ToDecimal(fs_Retainer(intRowCount)))).ToString
							Else
								fs_Retainer(intRowCount) = (decRetApplied).ToString
								fs_AmtNextDue(intRowCount) = (decNetAmount).ToString
							End If

							' BSDCounter ties this grid row to the schedule entry it bills.
							fs_BSDCounter(intRowCount) = dtBillingSched.Rows(0).Item("BSDCounter")

							'Memo
							If IsDBNull(dtBillingSched.Rows(0).Item("BSShowNotesonInv")) = False AndAlso dtBillingSched.Rows(0).Item("BSShowNotesonInv") = -1 Then
								fs_Memo(intRowCount) = gf_ConvertToRTF(dtBillingSched.Rows(0).Item("BSDNotes") & "")
							End If
						End If
					End If
				Catch ex As Exception
				End Try

' NextRecord jumps back here for SelectionFlag -1 projects that were not due, so they still get
' the cap, taxes and a grid row, with the billing schedule lookup skipped.
NoMonth:
				blnNoMonth = False

				' The cap is checked only when a contract amount exists: cap 10000, billed 9500
				' and next due 1000 give 500.
				If fs_ConType(intRowCount) = "Recurring With Cap" AndAlso fs_ConAmt(intRowCount) <> "" AndAlso CDec(fs_AmtNextDue(intRowCount)) + CDec(fs_AmtBilled(intRowCount)) > CDec(fs_ConAmt(intRowCount)) Then
					fs_AmtNextDue(intRowCount) = CDec(fs_ConAmt(intRowCount)) - CDec(fs_AmtBilled(intRowCount))
				End If

				fs_ServiceAmt(intRowCount) = fs_AmtNextDue(intRowCount)

				Dim decTotalAmt As Decimal
				Dim decExpAmt As Decimal

				' fs_ServiceTaxAmt, fs_ExpAmt and fs_ExpTaxAmt still hold their "0" defaults here,
				' so service tax falls on the service amount alone and expense tax comes out 0.
				decTotalAmt = CDec(fs_ServiceAmt(intRowCount)) + CDec(fs_ServiceTaxAmt(intRowCount))
				decExpAmt = CDec(fs_ExpAmt(intRowCount)) + CDec(fs_ExpTaxAmt(intRowCount))

				Dim strServiceTaxAmt As String
				Dim strExpTaxAmt As String

				' The main tax rates are percentages: 1000 at 8 gives 80.
				strServiceTaxAmt = CDec((fs_MainServiceTax(intRowCount) / 100) * decTotalAmt)
				strExpTaxAmt = CDec((fs_MainExpenseTax(intRowCount) / 100) * decExpAmt)

				' Amounts under one cent become zero, and the rest are rounded to DecimalPlaces by
				' formatting as currency and parsing back in currency number style.
				If Math.Abs(CDbl(strServiceTaxAmt)) < 0.01 Then strServiceTaxAmt = "0"
				If Math.Abs(CDbl(strExpTaxAmt)) < 0.01 Then strExpTaxAmt = "0"

				strServiceTaxAmt = Double.Parse(FormatCurrency(strServiceTaxAmt, DecimalPlaces), Globalization.NumberStyles.Currency)
				strExpTaxAmt = Double.Parse(FormatCurrency(strExpTaxAmt, DecimalPlaces), Globalization.NumberStyles.Currency)

				' Next due becomes the gross total, e.g. 1000 + 80 = 1080.
				fs_AmtNextDue(intRowCount) = CDec(fs_AmtNextDue(intRowCount)) + CDec(strServiceTaxAmt) + CDec(strExpTaxAmt)

				fs_MainServiceTaxAmt(intRowCount) = Double.Parse(FormatCurrency(strServiceTaxAmt, DecimalPlaces), Globalization.NumberStyles.Currency)
				fs_MainExpenseTaxAmt(intRowCount) = Double.Parse(FormatCurrency(strExpTaxAmt, DecimalPlaces), Globalization.NumberStyles.Currency)

				' Called once the tax amounts and the gross total are final, just before the slot
				' goes to fp_AddData.
				subApplyTaxCeiling(fs_MainServiceTaxAmt(intRowCount), fs_MainExpenseTaxAmt(intRowCount), fs_AmtNextDue(intRowCount))

				' The next project reads gridBR.Rows.Count again to find its own slot.
				fp_AddData(intRowCount, True)

NextRecord:
				' Only SelectionFlag -1 projects marked not due go back to add their row. Other
				' not-due projects and duplicates continue to the next record without one.
				If intSelectionFlag = -1 And blnNoMonth = True Then
					blnNoMonth = False
					GoTo NoMonth
				End If
			Next

			'Assign a group value to each client
			Dim intGrp As Short
			Dim intRow As Short
			Dim intNextRow As Short

			intGrp = 1

			' Client grouping needs at least two rows. Each row without a group starts a new
			' number, and every later row with the same client ID gets that number too, so clients
			' A, B, A give groups 1, 2, 1. Rows that already hold a group value keep it.
			If fi_Rows > 1 Then
				For intRow = 0 To fi_Rows - 1
					If fs_Grp(intRow) = "" Then
						'Set the group value
						fs_Grp(intRow) = intGrp

						'Need to go down each row set all that are
						'same group
						For intNextRow = intRow + 1 To fi_Rows - 1

							If fs_ClientID(intNextRow) = fs_ClientID(intRow) Then
								fs_Grp(intNextRow) = intGrp
							End If
						Next

						intGrp = intGrp + 1
					End If
				Next

				'disable the row cell event
				gridBR.EventManager.SetEnabled(GridEventIds.BeforeCellUpdate, False)
				For intRow = 0 To fi_Rows - 1
					' Only joint-invoice rows show their group in column G; every other row has
					' its group cleared.
					If fs_ProjJointFlag(intRow) = False Then
						fs_Grp(intRow) = ""
					Else
						gridBR.Rows(intRow).Cells("G").Value = fs_Grp(intRow)
					End If

					' Discount and retainer cells are reformatted as currency at DecimalPlaces.
					gridBR.Rows(intRow).Cells("DISCOUNT").Value = FormatCurrency(gridBR.Rows(intRow).Cells("DISCOUNT").Value, DecimalPlaces)
					gridBR.Rows(intRow).Cells("RETAINER").Value = FormatCurrency(gridBR.Rows(intRow).Cells("RETAINER").Value, DecimalPlaces)
				Next intRow
			End If

			gridBR.EventManager.SetEnabled(GridEventIds.BeforeCellUpdate, True)
		Catch objException As Exception
			' Any error in the load is reported by showing only its stack trace.
			MessageBox.Show(objException.StackTrace)
		Finally
			Cursor.Current = System.Windows.Forms.Cursors.Default
			dsReccuring.Dispose()
			' daReccuring is Nothing when the error happened before the adapter was created.
			If daReccuring IsNot Nothing Then daReccuring.Dispose()
			cmdGetData.Dispose()
			blnNoMonth = False
		End Try

	End Sub

End Class
