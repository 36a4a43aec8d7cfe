' Loads one payment into the payment form, either from the live Payment table or, for a voided
' payment, from PaymentArchive. The PayID comes from the combo text or its selected grid row and
' is built into SQL, whose GUID syntax depends on gs_DataProvider. The first row filled into the
' rsPay table of f_dsCombos drives the date, amount, method, reference, retainer, memo and client
' fields. Live payments are then passed to fp_GetSelectedPayment, and the QuickBooks toolbar tools
' are enabled or disabled from the row and gi_QuickBooksSec.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmPayment
	Inherits System.Windows.Forms.Form

	Private Sub fp_GetPayInfo(Optional ByVal lb_IsVoid As Boolean = False)
		Dim lo_Cmd As New OleDbCommand, lo_Da As New OleDbDataAdapter
		Dim ls_Sql As String, lr_Row As DataRow, ls_Method As String
		Dim lr_ClientRows() As DataRow, lg_PayID As Guid, ls_ClientID As String

		Try
			If cmbPay.Text <> "" Then
				' Text longer than five characters is parsed as a typed GUID; shorter text falls
				' back to the PayID cell of the row selected in the combo's grid.
				If cmbPay.Text.Length > 5 Then
					Try
						lg_PayID = New Guid(cmbPay.Text.Trim)
					Catch ex As Exception
						MessageBox.Show("Invalid Pay ID", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
						lo_Cmd.Dispose()
						lo_Da.Dispose()
						Cursor.Current = Cursors.Default
						Exit Sub
					End Try
				Else
					If Not IsNothing(cmbPay.SelectedRow) Then
						lg_PayID = cmbPay.SelectedRow.Cells("PayID").Value
					Else
						MessageBox.Show("Invalid Pay ID", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
						lo_Cmd.Dispose()
						lo_Da.Dispose()
						Cursor.Current = Cursors.Default
						Exit Sub
					End If
				End If
			End If
			Cursor.Current = Cursors.WaitCursor
			gp_cnGlobal(True)
			' Guid.ToString gives the hyphenated form without braces, so braces are added: the
			' "SQL" provider gets a quoted '{...}' literal, while other providers get the ODBC
			' escape {guid {...}}.
			If gs_DataProvider.ToUpper = "SQL" Then
				If lb_IsVoid Then
					ls_Sql = "SELECT PaymentArchive.* FROM PaymentArchive WHERE PayID = '" + "{" + lg_PayID.ToString + "}" + "';"
				Else
					ls_Sql = "SELECT Payment.* FROM Payment WHERE PayID = '" + "{" + lg_PayID.ToString + "}" + "';"
				End If
			Else
				If lb_IsVoid Then
					ls_Sql = "SELECT PaymentArchive.* FROM PaymentArchive WHERE PayID = " + "{guid {" + lg_PayID.ToString + "}};"
				Else
					ls_Sql = "SELECT Payment.* FROM Payment WHERE PayID = " + "{guid {" + lg_PayID.ToString + "}};"
				End If
			End If

			With lo_Cmd
				.Connection = cnGlobal
				.CommandText = ls_Sql
				.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
			End With
			lo_Da.SelectCommand = lo_Cmd

			' Fill adds rows to an existing table, so rsPay is cleared first to make Rows(0) the
			' payment just queried.
			If Not f_dsCombos.Tables("rsPay") Is Nothing Then f_dsCombos.Tables("rsPay").Clear()
			lo_Da.Fill(f_dsCombos, "rsPay")

			If f_dsCombos.Tables("rsPay").Rows.Count > 0 Then
				lr_Row = f_dsCombos.Tables("rsPay").Rows(0)
				Dim ls_Date As String
				' Formatting as a short date and parsing back drops the time part, so a PayDate at
				' 14:30 shows as that day at midnight.
				ls_Date = Format(CDate(lr_Row("PayDate")), "short date")
				datePay.Value = CDate(ls_Date)

				mskPayAmt.Text = lr_Row("PayAmt") & ""

				' Stored codes map to method names; a null or unrecognised code is shown as CHECK.
				If IsDBNull(lr_Row("PayMethod")) Then
					ls_Method = "CHECK"
				Else
					Select Case lr_Row("PayMethod")
						Case "2" : ls_Method = "CASH"
						Case "1" : ls_Method = "CHECK"
						Case "3" : ls_Method = "CREDIT"
						Case "7" : ls_Method = "CREDIT CARD"
						Case "6" : ls_Method = "Debit"
						Case "8" : ls_Method = "EFT"
						Case "9" : ls_Method = "MONEY ORDER"
						Case "4" : ls_Method = "WRITEOFF"
						Case "5" : ls_Method = "OTHER"
						Case "A" : ls_Method = "USE RETAINER"
						Case Else : ls_Method = "CHECK"
					End Select
				End If

				If ls_Method = "CREDIT" Then
					lblCreditReport.Visible = True
				Else
					lblCreditReport.Visible = False
				End If

				Application.DoEvents()
				' The method combo is enabled only while its text is set, so the user cannot
				' change it afterwards.
				cmbMethod.Enabled = True
				cmbMethod.Text = ls_Method
				cmbMethod.Enabled = False

				cmbRef.Text = lr_Row("PayRef") & ""
				If Not IsDBNull(lr_Row("PayRetainer")) Then
					' A stored -1 becomes 1 (Checked) and 0 stays Unchecked.
					chkRetainer.CheckState = CType(CShort(lr_Row("PayRetainer")) * -1, CheckState)
				Else
					chkRetainer.CheckState = CheckState.Unchecked
				End If
				cmbMemo.Text = lr_Row("PayMemo") & ""

				ls_ClientID = lr_Row("ClientID") & ""
				If ls_ClientID <> "" Then
					cmbClient.Text = UCase(ls_ClientID)
					' Single quotes are doubled so the client ID stays one quoted literal in the
					' DataTable filter.
					lr_ClientRows = f_dsCombos.Tables("Client").Select("ClientID = '" + Trim(cmbClient.Text).Replace("'", "''") + "'")
					If lr_ClientRows.Length > 0 Then
						Try
							' Memo text that is not valid RTF makes the Rtf setter throw, so it is
							' shown as plain text instead.
							txtCliNotes.Rtf = lr_ClientRows(0)("ClientMemo") & ""
						Catch ex As Exception
							txtCliNotes.Text = lr_ClientRows(0)("ClientMemo") & ""
						End Try
						fs_GotFocus = cmbClient.Text
					End If
				End If

				If Not lb_IsVoid Then
					fp_GetSelectedPayment(lg_PayID, lb_IsVoid)
				End If

				Try
					' Voided payments never get the QuickBooks tool; a live payment gets it only
					' when QBLinkID is null or empty, and any error here leaves it enabled.
					If lb_IsVoid Then
						TB.Tools("kQuickBooks").SharedProps.Enabled = False
					Else
						If IsDBNull(lr_Row("QBLinkID")) Then
							TB.Tools("kQuickBooks").SharedProps.Enabled = True
						ElseIf (lr_Row("QBLinkID")) & "" <> "" Then
							TB.Tools("kQuickBooks").SharedProps.Enabled = False
						Else
							TB.Tools("kQuickBooks").SharedProps.Enabled = True
						End If
					End If
				Catch ex As Exception
					TB.Tools("kQuickBooks").SharedProps.Enabled = True
				End Try
			Else
				' When no row is found, the payment fields are cleared.
				cmbPay.Text = ""
				mskPayAmt.Text = ""
				cmbMethod.Text = ""
				cmbRef.Text = ""
				chkRetainer.CheckState = CheckState.Unchecked
				lblCreditReport.Visible = False
				cmbMemo.Text = ""
			End If
			' This runs whether or not a payment was found, and only ever disables kSendTo.
			If gi_QuickBooksSec(1) = 0 Then
				TB.Tools("kSendTo").SharedProps.Enabled = False
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			' Runs after the early Exit Sub paths as well.
			lo_Cmd.Dispose()
			Cursor.Current = Cursors.Default
			Application.DoEvents()
			lo_Da.Dispose()
		End Try
	End Sub
End Class
