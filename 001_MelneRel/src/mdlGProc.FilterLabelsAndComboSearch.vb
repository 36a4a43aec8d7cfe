' Turns internal filter field names and stored coded values into readable labels, passes report
' printing through to a .NET routine, and runs prefix searches in Infragistics dropdown grids and
' combos. The two label functions are separate lookups keyed on the trimmed, upper-cased name, and
' both return the input unchanged when nothing matches or an exception occurs. The two search
' routines follow one order: clear all column filters, add a Like filter ending in a wildcard,
' read the index of the first visible match, clear the filters again, then activate that row. The
' index has to be read while the filter is still applied, because the visible index 0 only points
' at the match in the filtered view.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid, Infragistics.Win
Imports System.IO, System.Xml
Imports CrystalDecisions.Shared

Imports BQQBClient90Net
Imports BillingAgentWiz90
Imports BQClientWiz90
Imports BQCompanyWiz90
Imports BQCCProcess90
Imports BQExpenseWiz90
Imports BQProjectWiz90
Imports BQActivityWiz90
Imports BQEFSWiz90
Imports BQEmployeeWiz90
Imports BQSFSWiz90
Imports BQPhasedInv90
Imports BQQBClient90
Imports BQMYOBIntegration90

Partial Module mdlGProc

	''' <summary>
	''' FilterName is matched without regard to case because both sides are upper-cased. TableName
	''' is compared as written, so it must already be upper case, except in the IsInActive branch.
	''' For example, "teDate" with "TIMEEXPENSE" gives "Time &amp; ExpenseLog Date", while the same
	''' name with "timeexpense" gives "Time Entry Date".
	''' </summary>
	Public Function fp_MakeEasyFieldName(ByRef FilterName As String, ByRef TableName As String) As Object
		Try

			' A Nothing FilterName throws here, and the Catch block then returns FilterName
			' itself.
			Select Case FilterName.Trim.ToUpper
				Case "ClientSince".ToUpper
					fp_MakeEasyFieldName = "Client Since"
				Case "EmpDateHired".ToUpper
					fp_MakeEasyFieldName = "Date Hired"
				Case "Status".ToUpper
					fp_MakeEasyFieldName = "Client Status"
				Case "EmpManager".ToUpper
					fp_MakeEasyFieldName = "Employee Manager"
				Case "ELDate".ToUpper
					fp_MakeEasyFieldName = "Expense Date"
				Case "PayDate".ToUpper
					fp_MakeEasyFieldName = "Payment Date"
				Case "ProjectStartDate".ToUpper
					fp_MakeEasyFieldName = "Project Start Date"
				Case "TEDate".ToUpper
					If TableName = "TIMEEXPENSE" Then
						fp_MakeEasyFieldName = "Time & ExpenseLog Date"
					Else
						fp_MakeEasyFieldName = "Time Entry Date"
					End If
				Case "TransactionDate".ToUpper
					fp_MakeEasyFieldName = "Transaction Date"
				Case "InvoiceDate".ToUpper
					fp_MakeEasyFieldName = "Invoice Date"
				Case "ActivityID".ToUpper
					fp_MakeEasyFieldName = "Activity ID"
				Case "ActivityBillable".ToUpper
					fp_MakeEasyFieldName = "Activity Billable"
				Case "AGID".ToUpper
					fp_MakeEasyFieldName = "Activity Group"
				Case "BudgetID".ToUpper
					fp_MakeEasyFieldName = "Budget ID"
				Case "ClientID".ToUpper
					fp_MakeEasyFieldName = "Client ID"
				Case "ClientZip".ToUpper
					fp_MakeEasyFieldName = "Client Zip Code"
				Case "CGID".ToUpper
					fp_MakeEasyFieldName = "Client Group"
				Case "EmpDepartment".ToUpper
					fp_MakeEasyFieldName = "Employee Department"
				Case "EmpTitle".ToUpper
					fp_MakeEasyFieldName = "Employee Title"
				Case "EGID".ToUpper
					fp_MakeEasyFieldName = "Employee Group"
				Case "ExpID".ToUpper
					fp_MakeEasyFieldName = "Expense ID"
				Case "XGID".ToUpper
					fp_MakeEasyFieldName = "Expense Group"
				Case "ELBillable".ToUpper
					fp_MakeEasyFieldName = "Expense Billable"
				Case "ELBilled".ToUpper
					fp_MakeEasyFieldName = "Expense Billed Status"
				Case "ExpID".ToUpper
					fp_MakeEasyFieldName = "Expense ID"
				Case "ELFlag1".ToUpper
					fp_MakeEasyFieldName = "Expense Log Flag 1"
				Case "ELFlag2".ToUpper
					fp_MakeEasyFieldName = "Expense Log Flag 2"
				Case "ELFlag3".ToUpper
					fp_MakeEasyFieldName = "Expense Log Flag 3"
				Case "ELPosted".ToUpper
					fp_MakeEasyFieldName = "Expense Approved"
				Case "ProjectID".ToUpper
					fp_MakeEasyFieldName = "Project ID"
				Case "FSID".ToUpper
					fp_MakeEasyFieldName = "Fee Schedule ID"
				Case "PayID".ToUpper
					fp_MakeEasyFieldName = "Payment ID"
				Case "PayRetainer".ToUpper
					fp_MakeEasyFieldName = "Payment Retainer"
				Case "BudgetID".ToUpper
					fp_MakeEasyFieldName = "Budget ID"
				Case "ProjectConType".ToUpper
					fp_MakeEasyFieldName = "Contract Type"
				Case "ProjectStatus".ToUpper
					fp_MakeEasyFieldName = "Project Status"
				Case "PGID".ToUpper
					fp_MakeEasyFieldName = "Project Group"
				Case "ActivityID".ToUpper
					fp_MakeEasyFieldName = "Activity ID"
				Case "TEBill".ToUpper
					If TableName = "TIMEENTRY" Then
						fp_MakeEasyFieldName = "Time Entry Billable"
					Else
						fp_MakeEasyFieldName = "Time/Expense Billable"
					End If
				Case "TEBillStatus".ToUpper
					If TableName = "TIMEENTRY" Then
						fp_MakeEasyFieldName = "Time Entry Bill Status"
					Else
						fp_MakeEasyFieldName = "Time/Expense Bill Status"
					End If
				Case "EmployeeID".ToUpper
					' On the PROJECT table, EmployeeID is shown as the project manager. On every
					' other table it is shown as a plain employee ID.
					If TableName = "PROJECT" Then
						fp_MakeEasyFieldName = "Project Manager"
					Else
						fp_MakeEasyFieldName = "Employee ID"
					End If
				Case "TEXtraWork".ToUpper
					fp_MakeEasyFieldName = "Extra Work"
				Case "TEPosted".ToUpper
					If TableName = "TIMEENTRY" Then
						fp_MakeEasyFieldName = "Time Entry Approved"
					Else
						fp_MakeEasyFieldName = "Time/Expense Approved"
					End If
				Case "TEFlag1".ToUpper
					If TableName = "TIMEENTRY" Then
						fp_MakeEasyFieldName = "Time Entry Flag 1"
					Else
						fp_MakeEasyFieldName = "Time/Expense Flag 1"
					End If
				Case "TEFlag2".ToUpper
					If TableName = "TIMEENTRY" Then
						fp_MakeEasyFieldName = "Time Entry Flag 2"
					Else
						fp_MakeEasyFieldName = "Time/Expense Flag 2"
					End If
				Case "TEFlag3".ToUpper
					If TableName = "TIMEENTRY" Then
						fp_MakeEasyFieldName = "Time Entry Flag 3"
					Else
						fp_MakeEasyFieldName = "Time/Expense Flag 3"
					End If
				Case "TEOT".ToUpper
					fp_MakeEasyFieldName = "Overtime"
				Case "TransactionInvNum".ToUpper
					fp_MakeEasyFieldName = "Invoice Number"
				Case "PayID".ToUpper
					fp_MakeEasyFieldName = "Transaction Pay ID"
				Case "ParentProjectID".ToUpper
					fp_MakeEasyFieldName = "Parent Project ID"
				Case "EmpOther1".ToUpper, "EmpOther2".ToUpper, "EmpOther3".ToUpper, "EmpOther4".ToUpper, "EmpOther5".ToUpper
					' The suffix is the last character of FilterName as passed in, so "EmpOther3"
					' becomes "Employee Other 3".
					fp_MakeEasyFieldName = "Employee Other " + (FilterName.Substring(FilterName.Length - 1, 1))

				Case "ClientOther1".ToUpper, "ClientOther2".ToUpper, "ClientOther3".ToUpper, "ClientOther4".ToUpper, "ClientOther5".ToUpper
					fp_MakeEasyFieldName = "Client Other " + (FilterName.Substring(FilterName.Length - 1, 1))

				' Project names accept the suffixes 1 through 7, while the employee and client
				' groups above stop at 5.
				Case "ProjectOther1".ToUpper, "ProjectOther2".ToUpper, "ProjectOther3".ToUpper, "ProjectOther4".ToUpper, "ProjectOther5".ToUpper, "ProjectOther6".ToUpper, "ProjectOther7".ToUpper
					fp_MakeEasyFieldName = "Project Other " + (FilterName.Substring(FilterName.Length - 1, 1))

				Case "PayMethod".ToUpper
					fp_MakeEasyFieldName = "Payment Method"

				Case "IsInActive".ToUpper
					' This is the only branch that upper-cases TableName. Every table other than
					' ACTIVITY, including an empty one, gets the Expense label.
					If TableName.ToUpper = "ACTIVITY" Then
						fp_MakeEasyFieldName = "Activity Is Inactive"
					Else
						fp_MakeEasyFieldName = "Expense Is Inactive"
					End If

				Case Else
					' Names with no entry are returned exactly as given, without trimming or
					' upper-casing.
					fp_MakeEasyFieldName = FilterName
			End Select
		Catch ex As Exception
			fp_MakeEasyFieldName = FilterName
		End Try

	End Function
	''' <summary>
	''' Value is compared as an exact string. Boolean flags count as true only when the text is
	''' "-1", which is the value of True in VB, and anything else, such as "0", "1" or "", gives the
	''' negative label. For example, ("teBill", "-1") gives "Billable" and ("TEBILL", "1") gives
	''' "Non-Billable". FieldName is matched without regard to case.
	''' </summary>
	Public Function fp_MakeEasyFieldValue(ByRef FieldName As String, ByRef Value As String) As Object
		Try
			Select Case FieldName.Trim.ToUpper
				Case "PAYMETHOD"
					' Payment method codes are the digits "1" to "9" and an upper-case "A". A
					' lower-case "a" or any other code falls to Case Else and is returned as is.
					Select Case Value
						Case "1"
							fp_MakeEasyFieldValue = "Check"
						Case "2"
							fp_MakeEasyFieldValue = "Cash"
						Case "3"
							fp_MakeEasyFieldValue = "Credit"
						Case "4"
							fp_MakeEasyFieldValue = "Writeoff"
						Case "5"
							fp_MakeEasyFieldValue = "Other"
						Case "6"
							fp_MakeEasyFieldValue = "Debit"
						Case "7"
							fp_MakeEasyFieldValue = "Credit Card"
						Case "8"
							fp_MakeEasyFieldValue = "EFT"
						Case "9"
							fp_MakeEasyFieldValue = "Money Order"
						Case "A"
							fp_MakeEasyFieldValue = "Use Retainer"
						Case Else
							fp_MakeEasyFieldValue = Value
					End Select
				Case "TEBILL"
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Billable"
					Else
						fp_MakeEasyFieldValue = "Non-Billable"
					End If
				Case "ActivityBillable".ToUpper

					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Billable"
					Else
						fp_MakeEasyFieldValue = "Non-Billable"
					End If
				Case "ELBillable".ToUpper

					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Billable"
					Else
						fp_MakeEasyFieldValue = "Non-Billable"
					End If
				Case "ELBilled".ToUpper
					' Only an upper-case "P" counts as billed. Every other value, including empty,
					' is shown as "Un-Billed".
					If Value = "P" Then
						fp_MakeEasyFieldValue = "Billed"
					Else
						fp_MakeEasyFieldValue = "Un-Billed"
					End If
				Case "ELPosted".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If
				Case "PayRetainer".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If
				Case "TEBillStatus".ToUpper

					If Value = "P" Then
						fp_MakeEasyFieldValue = "Billed"
					Else
						fp_MakeEasyFieldValue = "Un-Billed"
					End If

				Case "TEXtraWork".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If

				Case "TEPosted".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If

				Case "TEOT".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If
				Case "TEOT".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If


				Case "IsInActive".ToUpper
					If Value = "-1" Then
						fp_MakeEasyFieldValue = "Yes"
					Else
						fp_MakeEasyFieldValue = "No"
					End If
				Case Else
					' Fields with no entry, and a Nothing FieldName that lands in the Catch block,
					' give back the raw Value.
					fp_MakeEasyFieldValue = Value
			End Select
		Catch ex As Exception
			fp_MakeEasyFieldValue = Value
		End Try
	End Function

	''' <summary>
	''' All arguments, including the optional ones and their defaults, are handed to
	''' gp_PrintReportNET without change.
	''' </summary>
	Public Sub gp_PrintReport(ByVal PRorPV As String, ByVal ls_ReportFile As String, ByVal ls_SelectionFormula As String, ByVal li_FormulaCount As Short, ByVal ls_formulaName() As String, ByVal ls_formulaValue() As String, ByVal emailString As String, ByVal lb_AppendFormula As Boolean, Optional ByVal fs_ArchiveConnectString As String = "", Optional ByVal pShowGroupTree As Boolean = False)
		gp_PrintReportNET(PRorPV, ls_ReportFile, ls_SelectionFormula, li_FormulaCount, ls_formulaName, ls_formulaValue, emailString, lb_AppendFormula, fs_ArchiveConnectString, pShowGroupTree)
	End Sub

	''' <summary>
	''' txtSelected is late-bound under Option Strict Off and only needs a Text property. The search
	''' always filters on the dropdown's first column.
	''' </summary>
	Public Sub gp_SearchFilterDropDown(ByVal txtSelected As Object, ByVal dropDown As UltraGrid)
		' A hidden dropdown is brought to the front before it is shown, so the activated row
		' appears above sibling controls.
		If Not dropDown.Visible Then
			dropDown.BringToFront()
			dropDown.Visible = True
			dropDown.Refresh()
		End If
		dropDown.Rows.ColumnFilters.ClearAllFilters()
		' For example, the text "Ab" becomes the pattern "Ab*", which matches rows whose first
		' column starts with "Ab".
		dropDown.Rows.ColumnFilters(0).FilterConditions.Add(FilterComparisionOperator.Like, txtSelected.Text & "*")
		' When nothing matches, the filter is left in place, so the dropdown shows no rows until
		' the next search clears it.
		If dropDown.Rows.FilteredInRowCount > 0 Then
			' The row's underlying index stays valid after the filter is removed, which the
			' visible index does not.
			Dim rowIndex As Integer = dropDown.Rows.GetRowAtVisibleIndex(0).Index
			dropDown.Rows.ColumnFilters.ClearAllFilters()
			dropDown.Rows(rowIndex).Activated = True
		End If
	End Sub

	''' <summary>
	''' Returns True when some row of columnNametoSearch starts with pSearchText, and False when
	''' none does or an exception occurs, for example when the column name does not exist. With
	''' pDoSelectAlso, the match is also selected and its display text is copied into the combo.
	''' With pDisableEvents, the combo's events are silenced while the row is activated and
	''' selected.
	''' </summary>
	Public Function gp_SearchCombo(ByVal pSearchText As String, ByRef cbo As UltraCombo, ByVal columnNametoSearch As String, Optional ByVal pDoSelectAlso As Boolean = False, Optional ByVal pDisableEvents As Boolean = False) As Boolean
		Try
			cbo.Rows.ColumnFilters.ClearAllFilters()
			cbo.Rows.ColumnFilters(columnNametoSearch).FilterConditions.Add(FilterComparisionOperator.Like, pSearchText & "*")
			If cbo.Rows.FilteredInRowCount > 0 Then
				Dim rowIndex As Integer = cbo.Rows.GetRowAtVisibleIndex(0).Index
				cbo.Rows.ColumnFilters.ClearAllFilters()
				' Events are switched off only after the filters are cleared, so only activation
				' and selection run without events.
				If pDisableEvents Then
					cbo.EventManager.AllEventsEnabled = False
				End If
				cbo.Rows(rowIndex).Activated = True
				If pDoSelectAlso Then
					cbo.SelectedRow = cbo.Rows(rowIndex)
					' The display text is read from the DisplayMemberResolved column of the
					' matched row. CStr turns a Nothing cell value into an empty string.
					cbo.Text = CStr(cbo.Rows(rowIndex).Cells(cbo.DisplayMemberResolved).Value)
				End If
				If pDisableEvents Then
					cbo.EventManager.AllEventsEnabled = True
				End If
				Return True
			End If
			' Clearing here restores the full list when there is no match, unlike
			' gp_SearchFilterDropDown.
			cbo.Rows.ColumnFilters.ClearAllFilters()
			Return False
		Catch ex As Exception
			' Events are switched back on if anything fails after they were disabled. Otherwise
			' the combo would stay silent for every later use.
			If pDisableEvents Then
				cbo.EventManager.AllEventsEnabled = True
			End If
			Return False
		End Try
	End Function
End Module
