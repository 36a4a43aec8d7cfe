' Totals the manual invoice line arrays into service and expense amounts and taxes, capping each
' tax at a ceiling read from settings, and writes the totals and balance due to the form. Choosing
' a project in cmbProj either opens the project form to add a new project (first row) or loads the
' chosen project. Loading a project clears the invoice fields and shows the client or contact
' address through fp_GetClientInfo. It then fills cmbInv with the client's manual invoices, shows
' retainer balances through fp_ShowAvailableRetainer, reapplies a chosen estimate or budget and
' may load the project memo. fs_CurrClientID and fs_CurrCliConID are set here for later use by the
' rest of the form.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinListView
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmManInv
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Walks the parallel line arrays from index 0 to fi_LastRowNum - 1, summing percent-complete
	''' amounts into the subtotal and splitting amounts and taxes into service and expense buckets.
	''' </summary>
	Private Sub fp_CalcArrayTotsLoop()
		Dim dblExpAmt, dblExpTax, dblTaxTot, dblTot, dblServAmt, dblServTax As Double
		Dim iCount As Short
		Dim sAmtTot, sSubTot As String
		Dim vCeiling As Object

		Try
			sAmtTot = "0"
			sSubTot = "0"
			dblTaxTot = 0
			dblTot = 0
			' A row whose fs_MIAmt is an empty string is skipped completely, so it adds to none of
			' the totals.
			For iCount = 0 To fi_LastRowNum - 1
				If fs_MIAmt(iCount) <> "" Then
					sAmtTot = CStr(CDbl(sAmtTot) + CDbl(fs_MIAmt(iCount)))
					sSubTot = CStr(CDbl(sSubTot) + fd_MIPercentCompleteToTal(iCount))
					dblTaxTot = dblTaxTot + fd_MITaxAmt(iCount)
					dblTot = dblTot + fd_MITot(iCount)
					' fb_ExpFlag sends a row's amount and tax to the expense buckets; any other
					' row counts as a service line.
					If fb_ExpFlag(iCount) Then
						dblExpAmt = dblExpAmt + fd_MIPercentCompleteToTal(iCount)
						dblExpTax = dblExpTax + fd_MITaxAmt(iCount)
					Else
						dblServAmt = dblServAmt + fd_MIPercentCompleteToTal(iCount)
						dblServTax = dblServTax + fd_MITaxAmt(iCount)
					End If
				End If
			Next
			' The uncapped taxes are taken out of the grand total here and the capped ones are
			' added back later. Example: line totals 1100 with service tax 60 and expense tax 40
			' give 1000; with a service ceiling of 50 the tax total becomes 90 and the grand total
			' 1090.
			dblTot = dblTot - dblServTax
			dblTot = dblTot - dblExpTax

			' An empty setting becomes 0, and the check below also needs a ceiling above 0, so 0
			' or empty means the service tax is not capped.
			vCeiling = GetRegistrySettings.gf_GetSettings("TAXES", "MSTCEILING")
			If vCeiling = "" Then
				vCeiling = 0
			End If
			If dblServTax > vCeiling And vCeiling > 0 Then
				dblServTax = vCeiling
			End If

			' Same capping rule for expense tax, using its own setting.
			vCeiling = GetRegistrySettings.gf_GetSettings("TAXES", "METCEILING")
			If vCeiling = "" Then
				vCeiling = 0
			End If
			If dblExpTax > vCeiling And vCeiling > 0 Then
				dblExpTax = vCeiling
			End If

			dblTaxTot = dblServTax + dblExpTax
			dblTot = dblTot + dblTaxTot

			txtServiceAmt.Text = FormatCurrency(CStr(CDec(dblServAmt)), DecimalPlaces)
			txtServiceTaxAmt.Text = FormatCurrency(CStr(CDec(dblServTax)), DecimalPlaces)
			txtExpAmt.Text = FormatCurrency(CStr(CDec(dblExpAmt)), DecimalPlaces)
			txtExpTaxAmt.Text = FormatCurrency(CStr(CDec(dblExpTax)), DecimalPlaces)
			lblSubTotal.Text = FormatCurrency(CDbl(sSubTot), DecimalPlaces)
			lblTaxTot.Text = FormatCurrency(dblTaxTot, DecimalPlaces)

			' Blank masked fields are set to 0 before formatting so that CDbl below always gets a
			' number; each field is parsed back from its currency-formatted text.
			If mskMisc.Text.Trim = "" Then
				mskMisc.Text = CStr(0)
			End If
			mskMisc.Text = FormatCurrency(mskMisc.Text, DecimalPlaces)
			If mskDisc.Text.Trim = "" Then
				mskDisc.Text = CStr(0)
			End If
			mskDisc.Text = FormatCurrency(mskDisc.Text, DecimalPlaces)
			If mskRetainer.Text.Trim = "" Then
				mskRetainer.Text = CStr(0)
			End If
			mskRetainer.Text = FormatCurrency(mskRetainer.Text, DecimalPlaces)
			If mskPaidToday.Text.Trim = "" Then
				mskPaidToday.Text = CStr(0)
			End If
			mskPaidToday.Text = FormatCurrency(mskPaidToday.Text, DecimalPlaces)

			' Total = grand total + misc - discount - retainer. Example: 1090 + 10 - 20 - 100 =
			' 980; with 80 paid today the balance due is 900.
			lblTotal.Text = FormatCurrency(dblTot + CDbl(mskMisc.Text) - CDbl(mskDisc.Text) - CDbl(mskRetainer.Text), DecimalPlaces)
			' The balance is computed from lblTotal's formatted text, so it uses the total after
			' rounding to DecimalPlaces.
			lblBalDue.Text = FormatCurrency(CDbl(lblTotal.Text) - CDbl(mskPaidToday.Text), DecimalPlaces)
		Catch ex As Exception
			' On error the fields set so far keep their new values, and the rest keep their old
			' ones.
			Call gp_ExceptionHandler(ex, False, True)
		End Try
	End Sub

	''' <summary>
	''' Builds a name line and address lines into lblClient. An empty CliConID reads the Client row;
	''' otherwise it reads the ClientContact row matching both IDs. Contact columns are aliased to
	''' the client column names so one reading loop serves both queries.
	''' </summary>
	Public Sub fp_GetClientInfo(ByRef ClientID As String, ByRef CliConID As String)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Dim sAddress, sName, sAddrPart, sNamePart As String
		Dim drClient As OleDb.OleDbDataReader
		Dim SqlCommand As OleDb.OleDbCommand
		SqlCommand = New OleDb.OleDbCommand

		Try
			gp_cnGlobal(True)
			SqlCommand.CommandType = CommandType.Text
			SqlCommand.Connection = cnGlobal
			' The timeout comes from the registry setting, with "90" used when it is not set.
			SqlCommand.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

			Dim sSQL As String
			If Trim(CliConID) = "" Then
				sSQL = "SELECT Client.ClientMainSalt as cSalt, Client.ClientFName as cFName, "
				sSQL = sSQL & "Client.ClientMI as cMI, Client.ClientLName as cLName, "
				sSQL = sSQL & "Client.ClientCompany, Client.ClientStreet, Client.ClientStreet2, "
				sSQL = sSQL & "Client.ClientCity, Client.ClientState, Client.ClientZip "
				sSQL = sSQL & "FROM Client "
				sSQL = sSQL & "WHERE ((Client.ClientID)=?);"
				' OleDb binds parameters by position, so the order of AddWithValue calls must
				' match the order of the ? marks. Appending "" turns Nothing into an empty string.
				SqlCommand.Parameters.AddWithValue("@ClientID", ClientID & "")
			Else
				sSQL = "SELECT ClientContact.CliConSalt as cSalt, ClientContact.CliConFName as cFName, "
				sSQL = sSQL & "ClientContact.CliConMI as cMI, ClientContact.CliConLName as cLName, "
				sSQL = sSQL & "ClientContact.CliConCompany AS ClientCompany, ClientContact.CliConStreet AS ClientStreet, ClientContact.CliConStreet2 AS ClientStreet2, "
				sSQL = sSQL & "ClientContact.CliConCity AS ClientCity, ClientContact.CliConState AS ClientState, ClientContact.CliConZip AS ClientZip "
				sSQL = sSQL & "FROM ClientContact "
				sSQL = sSQL & "WHERE (((ClientContact.ClientID)=?) AND "
				sSQL = sSQL & "((ClientContact.CliConID)=?));"
				SqlCommand.Parameters.AddWithValue("@ClientID", ClientID & "")
				SqlCommand.Parameters.AddWithValue("@CliConID", CliConID & "")
			End If
			SqlCommand.CommandText = sSQL
			drClient = SqlCommand.ExecuteReader()

			' lblClient is written on each row read; if no row matches, the label keeps its
			' earlier text.
			Do While drClient.Read()
				' Non-blank name parts are joined with spaces, and the middle initial gets a
				' period. Example: "Mr", "John", "Q", "Smith" gives "Mr John Q. Smith" followed by
				' a line feed.
				sNamePart = drClient("CSalt") & ""
				If sNamePart.Trim <> "" Then
					sName = sNamePart & " "
				End If
				sNamePart = drClient("cFName") & ""
				If sNamePart.Trim <> "" Then
					sName = sName & sNamePart & " "
				End If
				sNamePart = drClient("cMI") & ""
				If sNamePart.Trim <> "" Then
					sName = sName & sNamePart & ". "
				End If
				sNamePart = drClient("cLName") & ""
				If sNamePart.Trim <> "" Then
					sName = sName & sNamePart
				End If
				sName = sName & ""
				If sName.Trim <> "" Then
					sName = Trim(sName) & ControlChars.Lf
				End If

				' Company, street and street2 each get their own line when present, followed by
				' "City, State Zip". Street is tested without Trim, unlike the other parts.
				sAddrPart = drClient("ClientCompany") & ""
				If sAddrPart.Trim <> "" Then
					sAddress = sAddrPart & ControlChars.Lf
				End If
				sAddrPart = drClient("ClientStreet") & ""
				If sAddrPart <> "" Then
					sAddress = sAddress & drClient("ClientStreet") & "" & ControlChars.Lf
				End If
				sAddrPart = drClient("ClientStreet2") & ""
				If sAddrPart.Trim <> "" Then
					sAddress = sAddress & sAddrPart & ControlChars.Lf
				End If
				sAddress = sAddress & drClient("ClientCity") & ", "
				sAddress = sAddress & drClient("ClientState") & " "
				sAddress = sAddress & drClient("ClientZip") & ""
				sAddress = sName & sAddress
				' Ampersands are doubled so the label shows them instead of treating them as
				' mnemonic prefixes.
				lblClient.Text = sAddress.Replace("&", "&&")
			Loop
		Catch ex As Exception
			Call gp_ExceptionHandler(ex, False, True)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Finally
			' The reader is closed and the cursor restored on both the success path and the error
			' path.
			If drClient IsNot Nothing Then drClient.Close()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Row index 0 of the project combo is the add-new entry. Any other row loads that project's
	''' client, invoices, retainer, estimate or budget and memo.
	''' </summary>
	Private Sub cmbProj_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.AfterCloseUp

		Dim DropDown As Infragistics.Win.UltraWinGrid.UltraCombo
		Dim sDropDownName As String
		Dim sSQL As String
		Dim sProjSendInvToContact As String
		Dim sClientContact As String

		On Error GoTo Error_Renamed

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Only cmbProj is handled; sender is read late-bound because Option Strict is off.
		If sender.Name <> cmbProj.Name Then
			Exit Sub
		End If
		DropDown = sender
		sDropDownName = DropDown.Name
		If DropDown.SelectedRow Is Nothing Then
			Exit Sub
		Else
			If DropDown.SelectedRow.Index = 0 Then
				Select Case sDropDownName
					Case "cmbProj"
						' With security on, a zero in any one of these three permission slots
						' blocks adding a project.
						If gb_SecurityOn And (gi_MainSec(16) = 0 Or gi_ProjectSec(0) = 0 Or gi_ProjectSec(3) = 0) Then
							MessageBox.Show("You don't have permisssions to add new " & gs_Project_CusLabels(0), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Else
							With frmProject.DefInstance
								.MdiParent = frmMain.DefInstance
								If .WindowState = FormWindowState.Minimized Then
									.WindowState = FormWindowState.Normal
								End If
								.Show()
								.BringToFront()
								.cmdNew_Click()
							End With
						End If
				End Select
				' The selection is cleared so the add-new row is not left as the current project.
				DropDown.SelectedRow = Nothing
			Else
				Select Case sDropDownName
					Case "cmbProj"
						If cmbProj.SelectedRow Is Nothing Then
							Exit Sub
						End If
						cmbInv.Text = ""
						' The estimate and budget are kept when invoicing by them, so they can be
						' reapplied to the new project further down.
						If Not fb_IsInvByEstimate Then
							cmbEstimate.Text = ""
						End If
						If Not fb_IsInvByBudget Then
							cmbBudget.Text = ""
						End If
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' Column 6 holds the client contact ID and column 4 the client ID,
                        ' matching how fs_CurrCliConID and fs_CurrClientID are set below.
                        If Trim(cmbProj.ActiveRow.Cells(6).Text) <> "" Then
                            sClientContact = Trim(cmbProj.ActiveRow.Cells(6).Text)
                        End If
                        If sClientContact <> "" Then
                            sSQL = "SELECT SendInvToContact FROM Project WHERE ProjectID = '" & cmbProj.ActiveRow.Cells("ProjectID").Text.Replace("'", "''") & "';"
                            sProjSendInvToContact = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                            ' The contact's address is used only when the project's
                            ' SendInvToContact value reads "-1"; any other value, including no
                            ' result, uses the client's own address.
                            If sProjSendInvToContact <> "-1" Then
                                Call fp_GetClientInfo(Trim(cmbProj.ActiveRow.Cells(4).Text), "")
                            Else
                                Call fp_GetClientInfo(Trim(cmbProj.ActiveRow.Cells(4).Text), sClientContact)
                            End If
                        Else
                            Call fp_GetClientInfo(Trim(cmbProj.ActiveRow.Cells(4).Text), "")
                        End If
						fs_GotFocusText = Trim(cmbProj.Text)
						' The processed time-entry and expense counters restart at 0 for the newly
						' chosen project.
						fi_CurrTEProcessed = 0
						fi_CurrExpProcessed = 0
						lblChangeAddress.Visible = True
						fs_CurrClientID = Trim(cmbProj.ActiveRow.Cells(4).Text)
						fs_CurrCliConID = Trim(cmbProj.ActiveRow.Cells(6).Text)
						sSQL = "SELECT TransactionID,TransactionInvNum, InvoiceDate, ProjectID, TransactionInvBillAmt "
						' Unless employee control is skipped, a secured non-SUPERVISOR user sees
						' only transactions on projects listed for them in EmployeeControl with
						' ControlType 1. Single quotes are doubled inside the literals.
						If Not fb_SkipEmployeeControl And gb_SecurityOn = True And Not (gs_UserID.ToUpper = "SUPERVISOR") Then
							sSQL = sSQL & "FROM TransactionTable "
							sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType=1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
							sSQL = sSQL & "ON TransactionTable.ProjectID = EC.ControlID "
						Else
							sSQL = sSQL & "FROM TransactionTable "
						End If
						' Only manual-invoice transactions (flag -1 or 1) for the current client
						' are listed, ordered by invoice number.
						sSQL = sSQL & "WHERE (TransactionManInv = -1 or TransactionManInv = 1)"
						sSQL = sSQL & " AND ClientID='" & fs_CurrClientID.Replace("'", "''") & "'"
						sSQL = sSQL & "ORDER BY TransactionInvNum;"
						' The Invoice table is cleared before Fill so rows from the previously
						' chosen project do not stay in cmbInv.
						If Not f_dsProject.Tables("Invoice") Is Nothing Then f_dsProject.Tables("Invoice").Clear()
						f_daProject.SelectCommand = New OleDb.OleDbCommand(sSQL, cnGlobal)
                        f_daProject.Fill(f_dsProject, "Invoice")
						cmbInv.DataSource = f_dsProject.Tables("Invoice")
						cmbInv.DisplayMember = "TransactionInvNum"
						cmbInv.Refresh()
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
						' Runs after the project row is active, because it reads the project and
						' client from cmbProj.
						Call fp_ShowAvailableRetainer()
						If fb_IsInvByEstimate = True Then
							If cmbEstimate.Text <> "" Then
								fp_CreateInvFromEstimate(cmbEstimate.Text)
							End If
						End If
						If fb_IsInvByBudget = True Then
							If cmbBudget.Text <> "" Then
								fp_CreateInvFromBudget(cmbBudget.Text)
							End If
						End If
                        'Load the project memo into the memo field if applicable
                        On Error Resume Next
                        ' On Error Resume Next is in effect from here on, so failures while
                        ' loading the memo are ignored and do not reach Error_Renamed. The same
                        ' string variable holds the memo flag and then the memo text; a flag of
                        ' "-1" or "1" counts as true.
                        sSQL = "SELECT UseProjectMemoOnInv FROM Project WHERE ProjectID = '" & cmbProj.ActiveRow.Cells("ProjectID").Text.Replace("'", "''") & "';"
                        sProjSendInvToContact = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                        If sProjSendInvToContact = "-1" Or sProjSendInvToContact = "1" Then
                            sSQL = "SELECT ProjectMemo FROM Project WHERE ProjectID = '" & cmbProj.ActiveRow.Cells("ProjectID").Text.Replace("'", "''") & "';"
                            sProjSendInvToContact = gf_ExecuteQueryScalar(sSQL, cnGlobal)
                            If sProjSendInvToContact <> "" Then
                                On Error Resume Next
                                ' The memo is tried as RTF first; if that assignment raises an
                                ' error, it is loaded as plain text instead.
                                Me.txtMemo.Rtf = sProjSendInvToContact
                                If Err.Number <> 0 Then
                                    Me.txtMemo.Text = sProjSendInvToContact
                                End If
                            End If
                        End If
                        grpOptions.Enabled = True
				End Select
			End If
		End If

		Exit Sub
Error_Renamed: 
		' Reached from any error before the memo section; the cursor is reset after the error is
		' reported.
		Call gp_ErrHandler(Err.Number, ErrorToString(), "frmManInv_cmbProj_Click", False, True)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Project retainer available = retainer payments (rows with invoice number '0' for the
	''' project) minus the project's PRA sum. Client retainer = payments posted under ProjectID
	''' '{CLIENT RETAINER}' for the client minus the client's CRA sum. Example: 500 paid minus 200
	''' applied shows 300.
	''' </summary>
	Private Sub fp_ShowAvailableRetainer()
		Dim sSQL As String

		Dim SqlCommand As OleDb.OleDbCommand
		SqlCommand = New OleDb.OleDbCommand

		Dim dblRetainerPaid, dblTransactionAmountApplied, dblAvailable As Double
        Dim sProjectID, sClientId As String
		Dim dblRetainerAmountApplied, dblClientRetainerApplied As Double
		Try
			' Uses the combo's text as the ProjectID and column 4 of the active row as the
			' ClientID.
			If cmbProj.Text.Trim = "" Then Exit Sub
			sProjectID = cmbProj.Text
			sClientId = cmbProj.ActiveRow.Cells(4).Text.Trim
			gp_cnGlobal(True)
			With SqlCommand
				.Connection = cnGlobal
				.CommandType = CommandType.Text
				.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

				sSQL = "SELECT  Sum(TransactionPayAmtApplied) AS RetPaid "
				sSQL = sSQL & " From TransactionTable "
				sSQL = sSQL & " WHERE TransactionTable.TransactionInvNum = '0' GROUP BY TransactionTable.ProjectID"
				sSQL = sSQL & " HAVING (((TransactionTable.ProjectID)= ?));"
				SqlCommand.CommandText = (sSQL)
				' The single command is reused for all four queries, so its parameters are cleared
				' before each new query.
				SqlCommand.Parameters.Clear()
				SqlCommand.Parameters.AddWithValue("@ProjectID", sProjectID)
				' Each query runs twice, once for the null check and once for the value. A NULL
				' sum becomes 0. When no group matches, ExecuteScalar returns Nothing, which
				' converts to 0.
				If Not IsDBNull(SqlCommand.ExecuteScalar) Then
					dblRetainerPaid = SqlCommand.ExecuteScalar()
				Else
					dblRetainerPaid = 0
				End If
				sSQL = "SELECT Sum(TransactionTable.PRA) "
				sSQL = sSQL & "AS RetAmtApplied From TransactionTable "
				sSQL = sSQL & "WHERE "
				sSQL = sSQL & " (((TransactionTable.ProjectID)= ?));"
				SqlCommand.CommandText = (sSQL)
				SqlCommand.Parameters.Clear()
				SqlCommand.Parameters.AddWithValue("@ProjectID", sProjectID)
				If Not IsDBNull(SqlCommand.ExecuteScalar) Then
					dblTransactionAmountApplied = SqlCommand.ExecuteScalar()
				Else
					dblTransactionAmountApplied = 0
				End If

				sSQL = "SELECT  Sum(TransactionPayAmtApplied) AS RetPaid "
				sSQL = sSQL & "FROM TransactionTable "
				sSQL = sSQL & "WHERE (TransactionTable.TransactionInvNum = '0') "
				sSQL = sSQL & "AND (TransactionTable.ClientID = ?) "
				sSQL = sSQL & "AND (ProjectID = '{CLIENT RETAINER}');"
				SqlCommand.CommandText = (sSQL)
				SqlCommand.Parameters.Clear()
				SqlCommand.Parameters.AddWithValue("@ClientID", sClientId)
				If Not IsDBNull(SqlCommand.ExecuteScalar) Then
					dblRetainerAmountApplied = SqlCommand.ExecuteScalar()
				Else
					dblRetainerAmountApplied = 0
				End If
				sSQL = "SELECT Sum(TransactionTable.CRA) "
				sSQL = sSQL & "AS RetAmtApplied From TransactionTable "
				sSQL = sSQL & "WHERE "
				sSQL = sSQL & " (((TransactionTable.ClientID)= ?));"
				SqlCommand.CommandText = (sSQL)
				SqlCommand.Parameters.Clear()
				SqlCommand.Parameters.AddWithValue("@ClientID", sClientId)
				If Not IsDBNull(SqlCommand.ExecuteScalar) Then
					dblClientRetainerApplied = SqlCommand.ExecuteScalar()
				Else
					dblClientRetainerApplied = 0
				End If
			End With
			dblAvailable = dblRetainerPaid - dblTransactionAmountApplied
			txtRetAva.Text = FormatCurrency(dblAvailable, DecimalPlaces)
			txtClientRetainer.Text = FormatCurrency(CStr(dblRetainerAmountApplied - dblClientRetainerApplied), DecimalPlaces)
		Catch ex As Exception
			' Errors are shown as a stack trace, and the command is disposed in Finally.
			MessageBox.Show(ex.StackTrace)
		Finally
			SqlCommand.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Selects the whole text on entry and records the text as it was when focus arrived.
	''' </summary>
	Private Sub cmbProj_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProj.Enter
		CType(sender, Infragistics.Win.UltraWinGrid.UltraCombo).Textbox.SelectAll()
		fs_GotFocusText = Trim(cmbProj.Text)
	End Sub

	Private Sub cmbEstimate_AfterColPosChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterColPosChangedEventArgs) Handles cmbEstimate.AfterColPosChanged
	End Sub
	''' <summary>
	''' The three combos share one KeyDown handler that passes the key event and the combo to
	''' gp_ddkeyup.
	''' </summary>
	Private Sub cmbProj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbProj.KeyDown, cmbBudget.KeyDown, cmbEstimate.KeyDown
		Dim DropDown As Infragistics.Win.UltraWinGrid.UltraCombo

		DropDown = sender
		Call gp_ddkeyup(e, DropDown, True)

		sender = DropDown
	End Sub
End Class
