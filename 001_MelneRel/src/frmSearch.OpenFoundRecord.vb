Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmSearch
	Inherits System.Windows.Forms.Form
	'Used for on-the-fly filtering
	'Stores the Estimate/Budget value when coming from the Client.
	'This is so the Budget can be created automatically.  Otherwise
	'the intuitive process is to go to budget make a mistake
	'select the client, come back here, one click the search button.

	''' <summary>
	''' Builds an OR of text matches on every column of dtCmbFields and returns it as SQL-style
	''' criteria. It also appends a parallel form to strTempCriteria that uses {table.field} and *
	''' wildcards. strTempCriteria is ByRef and is extended, so text passed in is kept and joined
	''' with " OR ".
	''' </summary>
	Private Function ff_FilterAll(ByVal tablewanted As String, ByVal ValToFind As String, ByVal matchtype As String, ByRef strTempCriteria As String) As String
		Dim rsqbmain As String = ""
		Dim i As Integer, numfields As String
		Dim strTestField As String
		Dim strMainCriteria As String = ""

		' Doubling single quotes keeps a value such as O'Brien inside the quoted literal of both
		' criteria strings.
		ValToFind = Replace(ValToFind, "'", "''")

		'Any Part of Field
		'Whole Field
		'Start of Field

		numfields = dtCmbFields.Columns.Count
		For i = 0 To numfields - 1
			' For PROJECT and EMPLOYEE, only string and date columns are searched, plus TimeSpan
			' on SQL; every other column is skipped.
			If UCase(tablewanted) = "PROJECT" Or UCase(tablewanted) = "EMPLOYEE" Then
				Dim dt As System.Type = dtCmbFields.Columns(i).DataType
				Select Case UCase(gs_DataProvider)
					Case "SQL"
						If Not dt Is System.Type.GetType("System.TimeSpan") And Not dt Is System.Type.GetType("System.String") And Not dt Is System.Type.GetType("System.DateTime") Then
							GoTo NextI
						End If
					Case Else
						If Not dt Is System.Type.GetType("System.DateTime") And Not dt Is System.Type.GetType("System.String") Then
							GoTo NextI
						End If
				End Select
			End If

			Select Case UCase(gs_DataProvider)
				Case "SQL"
					' On SQL, decimal columns are compared through their char(20) text. "Whole
					' Field" uses = here, where other columns use LIKE without wildcards.
					If dtCmbFields.Columns(i).DataType Is System.Type.GetType("System.Decimal") Then
						If strMainCriteria <> "" Then strMainCriteria = strMainCriteria & " OR "
						strTestField = dtCmbFields.Columns(i).Caption
						If strTempCriteria <> "" Then strTempCriteria = strTempCriteria & " OR "
						strTempCriteria = strTempCriteria & "CStr({" & tablewanted & "." & strTestField & "})"
						' This bracketed column name has no table prefix, unlike the
						' [table].[field] form below.
						strTestField = "CONVERT(char(20),[" & Trim(strTestField) & "])"
						Select Case matchtype
							Case "Any Part of Field"
								strTestField = strTestField & " LIKE '%" & ValToFind & "%'"
								strTempCriteria = strTempCriteria & " LIKE '*" & ValToFind & "*'"
							Case "Whole Field"
								strTestField = strTestField & " = '" & ValToFind & "'"
								strTempCriteria = strTempCriteria & " = '" & ValToFind & "'"
							Case "Start of Field"
								strTestField = strTestField & " LIKE '" & ValToFind & "%'"
								strTempCriteria = strTempCriteria & " LIKE '" & ValToFind & "*'"
						End Select
						strMainCriteria = strMainCriteria & strTestField
						' Once the criteria pass 1149 characters, no more fields are added, so
						' later columns of a wide table are not searched.
						If Len(strMainCriteria) > 1149 Then Exit For
						GoTo NextI
					End If
			End Select
			' Non-decimal columns, and on non-SQL providers decimal columns too, are matched by
			' name without conversion.
			If strMainCriteria <> "" Then strMainCriteria = strMainCriteria & " OR "
			If strTempCriteria <> "" Then strTempCriteria = strTempCriteria & " OR "
			strTestField = "[" & tablewanted & "].[" & dtCmbFields.Columns(i).Caption & "]"
			strTempCriteria = strTempCriteria & "CStr({" & tablewanted & "." & dtCmbFields.Columns(i).Caption & "})"
			Select Case matchtype
				Case "Any Part of Field"
					strTestField = strTestField & " LIKE '%" & ValToFind & "%'"
					strTempCriteria = strTempCriteria & " LIKE '*" & ValToFind & "*'"
				Case "Whole Field"
					strTestField = strTestField & " LIKE '" & ValToFind & "'"
					strTempCriteria = strTempCriteria & " LIKE '" & ValToFind & "'"
				Case "Start of Field"
					strTestField = strTestField & " LIKE '" & ValToFind & "%'"
					strTempCriteria = strTempCriteria & " LIKE '" & ValToFind & "*'"
			End Select
			strMainCriteria = strMainCriteria & "(" & strTestField & ")"
			' The field just added stays in both strings; only the fields after it are dropped.
			If Len(strMainCriteria) > 1149 Then Exit For
NextI:
		Next i
		ff_FilterAll = strMainCriteria
	End Function

	Private Sub frmSearch_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		System.Windows.Forms.Application.DoEvents()
		'Saves settings in the registry
		Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
		Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)

		' These reads need an active row in gridTables; with none, ActiveRow is Nothing and the
		' two settings are skipped.
		If Not gridTables.ActiveRow Is Nothing Then
			Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "LastTable", gridTables.ActiveRow.Cells(0).Text)
			Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "LastRow", CStr(gridTables.ActiveRow.Index))
		End If
		' The kAutoFit tool must be a StateButtonTool for this cast.
		Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFCFilter", CType(TB.Tools("kAutoFit"), StateButtonTool).Checked)
		Call GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

		If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.EndUsageTrack(Me.Name)
		Try
			' Any failure while clearing the shared instance is ignored, so the close handler
			' always finishes.
			DefInstance = Nothing
		Catch ex As Exception
		End Try
	End Sub

	Private Sub cmdLoad_Click()
		Cursor.Current = Cursors.WaitCursor

		Try

			'Fills details on search
			fp_Load()

		Catch ex As Exception

			gp_ExceptionHandler(ex, False, True)

		Finally
			' The default cursor is restored even when loading throws.
			Cursor.Current = Cursors.Default

		End Try

	End Sub

	Private Sub fp_Load()

		'PURPOSE:  Opens the form related to record chosen
		'MODULE: frmSearch
		Dim i As Integer

		Try
			' Every branch takes its key from column 0 of the active detail row, except
			' FEESCHEDULEDETAIL, which uses "ID". Errors are passed on to the caller, so a failed
			' lookup can leave the target window open without a record chosen.
			Select Case gs_Table.ToUpper

				Case "ACTIVITY"

					With frmActivity.DefInstance
						.MdiParent = frmMain.DefInstance
						' 1 and 0 are Minimized and Normal, so a minimized window is restored
						' before it is shown.
						If .WindowState = 1 Then .WindowState = 0
						.Show()
						.BringToFront()
						' The first row whose ID text matches is activated and selected; with no
						' match, the grid selection is left unchanged.
						For i = 0 To .gridActivity.Rows.Count - 1
							If .gridActivity.Rows(i).Cells("ActivityID").Text = Me.gridDetails.ActiveRow.Cells(0).Text Then
								.gridActivity.Rows(i).Activated = True
								.gridActivity.Rows(i).Selected = True
								Exit For
							End If
						Next i
					End With

				Case "BUDGET"

					' Estimates open the estimate form; other budgets open the budget form with
					' the same key.
					If blnIsEstimate = True Then
						'Loads form and value
						With frmEstimate.DefInstance
							.MdiParent = frmMain.DefInstance
							If .WindowState = 1 Then .WindowState = 0
							.Show()
							.BringToFront()
							.cmbBudgetID.Text = Me.gridDetails.ActiveRow.Cells(0).Text
							.cmbBudgetID.Focus()
						End With
						'Should now open the form, get the record and move to data section
						SendKeys.Send("{TAB}")
						'Have to send shift tab because normal tab moves to controls on activating forms
						SendKeys.Send("+{TAB}")
					Else
						'Loads form and value
						With frmBudg.DefInstance
							.MdiParent = frmMain.DefInstance
							If .WindowState = 1 Then .WindowState = 0
							.Show()
							.BringToFront()
							.cmbBudgetID.Text = Me.gridDetails.ActiveRow.Cells(0).Text
							.cmbBudgetID.Focus()
						End With
						'Should now open the form, get the record and move to data section
						SendKeys.Send("{TAB}")
						'Have to send shift tab because normal tab moves to controls on activating forms
						SendKeys.Send("+{TAB}")
					End If

				Case "CLIENT"

					With frmClient.DefInstance
						.MdiParent = frmMain.DefInstance
						If .WindowState = 1 Then .WindowState = 0
						.Show()
						.BringToFront()
						For i = 0 To .gridClient.Rows.Count - 1
							If .gridClient.Rows(i).Cells("ClientID").Text = Me.gridDetails.ActiveRow.Cells(0).Text Then
								.gridClient.Rows(i).Activated = True
								.gridClient.Rows(i).Selected = True
								Exit For
							End If
						Next i
					End With

				Case "CLIENTCONTACT"

					fp_GetCliCon()

					'Should now open the contact form with the proper client loaded
				Case "EMPLOYEE"

					' Subs open the vendor form; other employees open the employee form. Both
					' match on EmployeeID.
					If blnIsSub = True Then
						With frmVendor.DefInstance
							.MdiParent = frmMain.DefInstance
							If .WindowState = 1 Then .WindowState = 0
							.Show()
							.BringToFront()
							For i = 0 To .gridVendor.Rows.Count - 1
								If .gridVendor.Rows(i).Cells("EmployeeID").Text = Me.gridDetails.ActiveRow.Cells(0).Text Then
									.gridVendor.Rows(i).Activated = True
									.gridVendor.Rows(i).Selected = True
									Exit For
								End If
							Next i
						End With
					Else
						With frmEmp.DefInstance
							.MdiParent = frmMain.DefInstance
							If .WindowState = 1 Then .WindowState = 0
							.Show()
							.BringToFront()
							For i = 0 To .gridEmp.Rows.Count - 1
								If .gridEmp.Rows(i).Cells("EmployeeID").Text = Me.gridDetails.ActiveRow.Cells(0).Text Then
									.gridEmp.Rows(i).Activated = True
									.gridEmp.Rows(i).Selected = True
									Exit For
								End If
							Next i
						End With
					End If

				Case "EXPENSE"

					With frmExpense.DefInstance
						.MdiParent = frmMain.DefInstance
						If .WindowState = 1 Then .WindowState = 0
						.Show()
						.BringToFront()
						For i = 0 To .gridExpense.Rows.Count - 1
							If frmExpense.DefInstance.gridExpense.Rows(i).Cells("ExpID").Text = Me.gridDetails.ActiveRow.Cells(0).Text Then
								.gridExpense.Rows(i).Activated = True
								.gridExpense.Rows(i).Selected = True
								Exit For
							End If
						Next i
					End With

				Case "EXPENSELOG"

					fp_SetELInfo()
					'Should now open the expense log form with the date selected

				Case "FEESCHEDULEDETAIL"

					'Should now open the fee schedule form with the fee schedule selected
					With frmFeeShed.DefInstance
						.MdiParent = frmMain.DefInstance
						If .WindowState = 1 Then .WindowState = 0
						.Show()
						.BringToFront()
						.cmbFS.Text = Me.gridDetails.ActiveRow.Cells("ID").Text
						.fs_Refresh()
					End With

				Case "PAYMENT"

					fp_SetPayInfo()
					'Should now open the appropriate form(s) and get the record

				Case "PROJECT"

					With frmProject.DefInstance
						.MdiParent = frmMain.DefInstance
						If .WindowState = 1 Then .WindowState = 0
						.Show()
						.BringToFront()
						'Set a field on the project form equal to the transaction number
						CType(.TB.Tools("kSearch"), TextBoxTool).Text = Me.gridDetails.ActiveRow.Cells(0).Text
						' The project form searches by the text placed in its kSearch tool.
						.txtIDSearch_Validating()
					End With

				Case "TIMEENTRY"

					fp_SetTEInfo()
					'Should now open the appropriate form(s) and get the record
				Case "TRANSACTIONTABLE"

					fp_GetTransInfo()

			End Select

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub fp_SetTEInfo()

		'Sets the Registry prefs to find the time entry details based on the date
		Dim strDateFormatted As String
		Dim fTIMECARD As frmTimeCard
		strDateFormatted = Format(gridDetails.ActiveRow.Cells("TE_Date").Text, "short date")
		' These preferences are written before the form is shown and refreshed. They set the view
		' to Employee, clear the project, and use the entry's date as both ends of the range,
		' giving a one-day view.
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBVIEWBY", "Employee")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBTIMEFRAME", "Day")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBPROJ", "")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "CMBEMP", gridDetails.ActiveRow.Cells("EmployeeID").Text)
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "DATEFROM", strDateFormatted)
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMTIMECARD", "DATETO", strDateFormatted)

		'Should now open the time card form with which ever week appropriate
		fTIMECARD = frmTimeCard.DefInstance
		With fTIMECARD
			.MdiParent = frmMain.DefInstance
			If .WindowState = 1 Then .WindowState = 0
			.Show()
			.BringToFront()
			.cmdRefresh_Click()
		End With

	End Sub

	Private Sub fp_SetPayInfo()
		Dim PAYMENT As frmPayment

		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMPAYMENT", "CMBCLIENT", gridDetails.ActiveRow.Cells("ClientID").Text)
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMPAYMENT", "CMBVIEWBY", "Client")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMPAYMENT", "CMBPROJ", "")

		' New creates a separate payment window on every call instead of reusing a shared
		' instance.
		PAYMENT = New frmPayment
		With PAYMENT
			.MdiParent = frmMain.DefInstance
			If .WindowState = 1 Then .WindowState = 0
			.Show()
			.BringToFront()
			' Errors from the focus, tab and cancel steps are ignored, so the window stays open
			' either way.
			Try
				.cmbClient.Focus()
				SendKeys.Send("{TAB}")
				.cmdCancel_Click()
			Catch ex As Exception

			End Try
		End With
	End Sub

	Private Sub fp_GetCliCon()

		Dim iNumFields As Integer
		Dim CLICON As frmCliCon

		iNumFields = dtCmbFields.Columns.Count

		'Opens Client Contact form with proper client selected
		CLICON = frmCliCon.DefInstance
		With CLICON
			.MdiParent = frmMain.DefInstance
			' The client is set before Show.
			.Client = gridDetails.ActiveRow.Cells("ClientID").Text
			' The caption is the first custom contact label plus "s", e.g. "Contact" and C100 give
			' "Contacts : C100".
			.Text = gs_ClientContact_CusLabels(0) & "s" & " : " & gridDetails.ActiveRow.Cells("ClientID").Text
			.Show()
			.BringToFront()
		End With

		Exit Sub

	End Sub

	Private Sub fp_SetELInfo()

		Dim strDateFormatted As String
		Dim fEXPLOG As frmExpLog

		strDateFormatted = Format(gridDetails.ActiveRow.Cells("Expense_Date").Text, "short date")
		' Same pattern as the time card: the employee view with no project, limited to the day of
		' the expense.
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBVIEWBY", "Employee")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBTIMEFRAME", "Day")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBPROJ", "")
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "CMBEMP", gridDetails.ActiveRow.Cells("EmployeeID").Text)
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "DATEFROM", strDateFormatted)
		Call GetRegistrySettings.gp_SetRegistryPrefs("FRMEXPLOG", "DATETO", strDateFormatted)

		'Should now open the expense log form with which ever week appropriate
		fEXPLOG = frmExpLog.DefInstance
		With fEXPLOG
			.MdiParent = frmMain.DefInstance
			If .WindowState = 1 Then .WindowState = 0
			.Show()
			.BringToFront()
			.cmdRefresh_Click()
		End With

	End Sub
End Class
