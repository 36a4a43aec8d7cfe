' Handles the billing review form's command actions over the gridBR grid: marking rows for
' billing, opening detail and memo windows, previewing, processing and printing bills, and
' selecting all rows. Grid rows are tied to form-level arrays such as fs_Bill, fs_InvNum and
' fs_Joint through each row's "Row" cell, so a change to a cell is mirrored into the array slot
' that cell names. Several handlers fall back to the active row when nothing is selected. Other
' forms are driven through shared globals that are set before the form is shown, or read after a
' modal dialog closes. Both processing commands run fp_ProcessBills, check fb_validProcess, then
' run fp_GenerateBills.
Option Strict Off
Option Explicit On
Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form

#Region "Arrays"
	' Declare Arrays for Use
#End Region
#Region "UserDefinedVariables"
	' User Defined Variables
#End Region


	''' <summary>
	''' Writes each fs_PercentComplete entry to its project's PercentComplete column, reading the
	''' paired fs_ProjID and fs_PercentComplete arrays in step, and logs one Modify event per
	''' project.
	''' </summary>
	Private Sub UpdateProjectPercentages()
		Dim i As Short
		Dim SQL As String
		Dim cmdUpdatePercentages As OleDb.OleDbCommand
		Try

			'open the Global Connection
			gp_cnGlobal(True)

			' Create a new Command Instance
			cmdUpdatePercentages = New OleDb.OleDbCommand

			' One command object is reused for every project, so only its text and parameters
			' change inside the loop.
			With cmdUpdatePercentages

				' Set the Command Properties
				.Connection = cnGlobal
				.CommandType = CommandType.Text
				.CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

			End With

			' The first blank project ID ends the scan, so the arrays must hold their projects
			' contiguously from index 0; at most 2001 entries are read.
			For i = 0 To 2000
				If Trim(fs_ProjID(i)) = "" Then
					Exit For
				End If

				' OleDb binds "?" placeholders by position, not by name, so the two AddWithValue
				' calls must stay in this order.
				SQL = "UPDATE PROJECT SET PercentComplete = ? WHERE "
				SQL = SQL & "ProjectID = ?;"

				' Set Command CommandText Property
				cmdUpdatePercentages.CommandText = SQL
				' Without clearing, each pass would append two more parameters and the
				' placeholders would bind to the first project's values.
				cmdUpdatePercentages.Parameters.Clear()
				cmdUpdatePercentages.Parameters.AddWithValue("@PercentComplete", System.Convert.ToDouble(fs_PercentComplete(i)))
				cmdUpdatePercentages.Parameters.AddWithValue("@ProjectID", fs_ProjID(i))

				' Execute the Command
				cmdUpdatePercentages.ExecuteNonQuery()
				' Write to Event Log
				Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Project" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & fs_ProjID(i))
			Next i

		Catch excp As Exception
		End Try

	End Sub

	''' <summary>
	''' Toggles the Bill flag on the selected rows, giving newly billed rows an invoice number and
	''' withdrawing the number from an unbilled row.
	''' </summary>
	Private Sub cmdBillAll_Click()

		Dim i As Integer
		Dim RowCount As Short
		Dim txtInvNum As String
		Dim InvPos, EndPos As Integer
		Dim LenInitSegment, LenFinalSegment As Integer
		Dim InitSegment, FinalSegment As String
		Dim InvNumSegment As String
		Dim ZeroSegment As String
		Dim icount As Short

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Try

			RowCount = Me.gridBR.Selected.Rows.Count

			' With nothing selected, the active row is selected and treated as a one-row
			' selection.
			If RowCount = 0 Then
				With Me.gridBR
					If Not .ActiveRow Is Nothing Then
						.ActiveRow.Selected = True
						RowCount = 1
					Else
						'no rows selected
						Exit Sub
					End If
				End With
			End If

			With Me.gridBR
				' Grid events are switched off so the cell writes below do not fire the grid's own
				' handlers.
				.EventManager.AllEventsEnabled = False

				For i = 0 To RowCount - 1

					Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

					row = Me.gridBR.Selected.Rows(i)

					txtInvNum = CStr("" & row.Cells("G").Text)

					' Joint becomes -1 when column G has text and 0 otherwise, in both the cell
					' and the fs_Joint slot named by the row's "Row" cell.
					If txtInvNum <> "" Then
						row.Cells("Joint").Value = -1
						fs_Joint(CInt(row.Cells("Row").Text)) = "-1"
					Else
						row.Cells("Joint").Value = 0
						fs_Joint(CInt(row.Cells("Row").Text)) = "0"
					End If

					If Me.gridBR.Selected.Rows(i).Cells("Bill").Value Then
						Me.gridBR.Selected.Rows(i).Cells("Bill").Value = 0
						fs_Bill(CInt(Me.gridBR.Selected.Rows(i).Cells("Row").Text.Trim())) = "0"
						' The invoice-number rollback runs only when the row being cleared is the
						' last selected row.
						If i = RowCount - 1 Then
							Call fp_ReAssignInvoiceNos()

							' strTempInvNum holds prefix{digits}suffix. If the row's invoice
							' equals prefix+digits+suffix, or the same with leading zeros dropped,
							' the counter is decremented with its width kept. For example,
							' "INV-{0042}-A" with an invoice of "INV-0042-A" gives 41, padded with
							' two zeros to "INV-{0041}-A".
							InvPos = strTempInvNum.IndexOf("{")

							If InvPos >= 0 Then
								EndPos = strTempInvNum.IndexOf("}", InvPos)

								If EndPos > 0 And EndPos > InvPos Then
									FinalSegment = strTempInvNum.Substring(0, InvPos)
									InitSegment = strTempInvNum.Substring(InvPos + 1, EndPos - InvPos - 1)
									InvNumSegment = strTempInvNum.Substring(EndPos + 1)

									' VB's Or evaluates both sides, so Convert.ToInt64 runs even
									' when the first comparison matches, and a non-numeric segment
									' throws into the handler.
									If FinalSegment & InitSegment & InvNumSegment = Me.gridBR.Selected.Rows(i).Cells("Inv").Text.Trim() Or FinalSegment & Convert.ToString(Convert.ToInt64(InitSegment)) & InvNumSegment = Me.gridBR.Selected.Rows(i).Cells("Inv").Text.Trim() Then
										LenInitSegment = InitSegment.Length
										InitSegment = Convert.ToString(Convert.ToInt64(InitSegment) - 1)

										ZeroSegment = ""

										LenFinalSegment = LenInitSegment - InitSegment.Length

										For icount = 0 To LenFinalSegment - 1
											ZeroSegment = ZeroSegment & "0"
										Next

										strTempInvNum = FinalSegment & "{" & ZeroSegment & InitSegment & "}" & InvNumSegment
									End If
								End If
							End If
							Me.gridBR.Selected.Rows(i).Cells("Inv").Value = ""
							fs_InvNum(Convert.ToInt64(Me.gridBR.Selected.Rows(i).Cells("Row").Text)) = ""
							fs_Bill(Convert.ToInt64(Me.gridBR.Selected.Rows(i).Cells("Row").Text)) = "0"
						End If
					Else
						Me.gridBR.Selected.Rows(i).Cells("Bill").Value = -1
						fs_Bill(CInt(Me.gridBR.Selected.Rows(i).Cells("Row").Text.Trim())) = "-1"
						' subAddInvNo fills the row's Inv cell, and that cell text is then copied
						' into fs_InvNum.
						Call subAddInvNo(Me.gridBR.Selected.Rows(i))
						fs_InvNum(Convert.ToInt32(Me.gridBR.Selected.Rows(i).Cells("Row").Text)) = Me.gridBR.Selected.Rows(i).Cells("Inv").Text.Trim()
					End If

				Next
				.EventManager.AllEventsEnabled = True
			End With
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Opens the frmMIED window for the active row's project, with the caller and project ID passed
	''' in globals.
	''' </summary>
	Private Sub cmdED_Click()
		If Me.gridBR.Rows.Count = 0 Then
			Exit Sub
		End If

		If Me.gridBR.Selected.Rows.Count = 0 Then
			If Not Me.gridBR.ActiveRow Is Nothing Then
				Me.gridBR.ActiveRow.Selected = True
			Else
				'no rows selected
				Exit Sub
			End If
		End If

		fb_ELDetailsClicked = True

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Try

			gs_DetailType = "FRMBILLREV"
			gs_TEDProjectID = Me.gridBR.ActiveRow.Cells("ProjectID").Text.Trim()

			With frmMIED.DefInstance
				' The window opens as a child of the main form, unless gb_NonMdi is set, in which
				' case it gets its own taskbar entry.
				If Not gb_NonMdi Then
					.MdiParent = frmMain.DefInstance
				Else
					.ShowInTaskbar = True
				End If
				.Show()
			End With

		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try

	End Sub
	''' <summary>
	''' Shows the memo form and loads the active row's Memo and Memo2 text into its rich text boxes.
	''' </summary>
	Private Sub cmdMemo_Click()
		If Me.gridBR.Rows.Count = 0 Then
			Exit Sub
		End If

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Try

			gs_MemoCall = "FRMBILLREV"
			frmTimeCardMemo.DefInstance.Show()
			Try
				With Me.gridBR.ActiveRow
					If "" & .Cells("Memo").Text <> "" Then
						' Setting RichTextBox.Rtf throws ArgumentException when the text is not
						' valid RTF, which sends control to the catch below.
						frmTimeCardMemo.DefInstance.txtMemo.Rtf = .Cells("Memo").Text
					End If
					If "" & .Cells("Memo2").Text <> "" Then
						frmTimeCardMemo.DefInstance.txtMemo2.Rtf = .Cells("Memo2").Text
					End If
				End With
			Catch excpt As Exception

				If "" & Me.gridBR.ActiveRow.Cells("Memo").Text <> "" Then
					' The plain text is converted with gf_ConvertToRTF and written back to the
					' cell before loading, so later reads of the cell get RTF.
					Me.gridBR.ActiveRow.Cells("Memo").Value = gf_ConvertToRTF(Me.gridBR.ActiveRow.Cells("Memo").Text)
					frmTimeCardMemo.DefInstance.txtMemo.Rtf = CType(Me.gridBR.ActiveRow.Cells("Memo").Value, String)
				End If
				If "" & Me.gridBR.ActiveRow.Cells("Memo2").Text <> "" Then
					Me.gridBR.ActiveRow.Cells("Memo2").Value = gf_ConvertToRTF(Me.gridBR.ActiveRow.Cells("Memo2").Text)
					frmTimeCardMemo.DefInstance.txtMemo2.Rtf = CType(Me.gridBR.ActiveRow.Cells("Memo2").Value, String)
				End If

			End Try
			frmTimeCardMemo.DefInstance.txtMemo.Focus()
			If gb_NonMdi = True Then
				frmTimeCardMemo.DefInstance.ShowInTaskbar = True
				frmTimeCardMemo.DefInstance.MinimizeBox = True
			End If
			frmTimeCardMemo.DefInstance.BringToFront()

		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Processes the checked bills, offers to print them, then generates the billings, with closing
	''' blocked for the duration.
	''' </summary>
	Private Sub cmdPP_Click()
		Dim strPrinter As String

		If Me.gridBR.Rows.Count = 0 Then
			Exit Sub
		End If

		On Error GoTo ErrorHandler

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Me.TB.Tools("kClose").SharedProps.Enabled = False
		' The window's close box goes while bills are processed (user32's system menu exists only on
		' Windows). It and kClose come back on each normal exit.
		Me.ControlBox = False

		Call fp_ProcessBills()

		If Not fb_validProcess Then
			System.Windows.Forms.Cursor.Current = Cursors.Default
			MessageBox.Show("None of the 'B' Columns are checked for processing", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Me.TB.Tools("kClose").SharedProps.Enabled = True
			Me.ControlBox = True
			Exit Sub
		End If

		' From here, failures while setting up the print dialog are ignored until the handler is
		' re-armed before printing.
		On Error Resume Next

		With frmMain.DefInstance.PrtDialog
			.AllowPrintToFile = True
			.AllowSelection = True
			.AllowSomePages = False
			' A new PrinterSettings starts on the system default printer, and strPrinter keeps
			' that name so the user's choice can be compared with it.
			.PrinterSettings = New System.Drawing.Printing.PrinterSettings
			strPrinter = .PrinterSettings.PrinterName

			With .PrinterSettings
				.PrintRange = Printing.PrintRange.AllPages
			End With

			' Cancelling skips printing only; fp_GenerateBills still runs afterwards.
			If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
				System.Windows.Forms.MessageBox.Show("Invoice processing was successful. You can print Invoice(s) anytime from the Invoice Review screen", "BillQuick", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
			Else
				' The dialog's settings are copied into the shared printer only when the user
				' picked more than one copy or a different printer.
				If frmMain.DefInstance.PrtDialog.PrinterSettings.Copies = 1 And frmMain.DefInstance.PrtDialog.PrinterSettings.PrinterName = strPrinter Then
				Else
					gb_UserPrinter = True
					frmMain.DefInstance.BillQuickPrinter.PrinterSettings = frmMain.DefInstance.PrtDialog.PrinterSettings
					frmMain.DefInstance.BillQuickPrinter.PrinterSettings.Copies = frmMain.DefInstance.PrtDialog.PrinterSettings.Copies
				End If

				On Error GoTo ErrorHandler

				Call fp_PrintBills()
			End If
		End With

		' Generate all of the Billings
		Call fp_GenerateBills()

		Me.TB.Tools("kClose").SharedProps.Enabled = True
		Me.ControlBox = True

		System.Windows.Forms.Cursor.Current = Cursors.Default

		Exit Sub

ErrorHandler:
		With Err
			gp_ErrHandler(.Number, ErrorToString(), "frmBillRev_cmdPP_Click", False, True)
		End With

		System.Windows.Forms.Cursor.Current = Cursors.Default
	End Sub
	''' <summary>
	''' Lets the user pick a report in the modal frmSelectReport dialog, then previews either the
	''' grid itself or the chosen report.
	''' </summary>
	Private Sub cmdPreview_Click()

		If Me.gridBR.Rows.Count = 0 Then
			Exit Sub
		End If

		If Me.gridBR.Selected.Rows.Count = 0 Then
			If Not Me.gridBR.ActiveRow Is Nothing Then
				Me.gridBR.ActiveRow.Selected = True
			Else
				'no rows selected
				Exit Sub
			End If
		End If

		Dim fs_Path As String
		Dim f As New frmSelectReport

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Try

			' Set Form variable
			With f
				.fs_CallingForm = "FRMBILLREVIEW"
				.ShowDialog()
			End With
			f = Nothing

			' If a report was selected then show it
			' otherwise, exit the sub
			If gs_SelectedRptPath = "GRID" Then
				' If Chosen to use the grid
				' Then print preview the grid
				Dim ocuPrintPreview As clsCustomizePrintPreviewControl
				ocuPrintPreview = New clsCustomizePrintPreviewControl

				ocuPrintPreview.InfragisticsPrintPreview(Me.gridBR, "BillQuick Billing Review Screen View. - Printed on:" & Today, "Copyright 2007, 2008 Northwind Traders.", 1)
			ElseIf gs_SelectedRptPath <> "" Then
				fs_Path = gs_SelectedRptPath

				fp_PrintDetails(fs_Path, "PV")
			End If

		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub
	''' <summary>
	''' Processes the checked bills, relinks journal entries to their invoices, then generates the
	''' billings.
	''' </summary>
	Private Sub cmdProcess_Click()

		Dim i As Integer
		Dim SQL As String

		If Me.gridBR.Rows.Count = 0 Then
			Exit Sub
		End If

		On Error Resume Next

		' A cell still in edit mode is committed first, so its value is in the grid before
		' processing reads it.
		If Not Me.gridBR.ActiveCell Is Nothing Then
			If Me.gridBR.ActiveCell.IsInEditMode = True Then
				Me.gridBR.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
			End If
		End If

		On Error GoTo ErrorHandler

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Me.TB.Tools("kClose").SharedProps.Enabled = False
		Me.ControlBox = False

		Call fp_ProcessBills()

		If Not fb_validProcess Then
			System.Windows.Forms.Cursor.Current = Cursors.Default
			MessageBox.Show("None of the 'B' Columns are checked for processing", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Me.TB.Tools("kClose").SharedProps.Enabled = True
			Me.ControlBox = True
			Exit Sub
		End If

		' Every grid row is visited, not just the selected ones. A journal entry whose LinkID is
		' the row number followed by "{}" is given the row's invoice number; for example, row 3
		' with invoice 1005 changes LinkID '3{}' to '1005'.
		If fb_DeleteJournalEntries Then
			For i = 0 To Me.gridBR.Rows.Count - 1

				' Single quotes are doubled so that values containing them stay inside the SQL
				' string literals.
				SQL = "UPDATE ProjectJournal SET LinkID=" & "'" & Replace("" & Me.gridBR.Rows(i).Cells("Inv").Value, "'", "''") & _
					  "' WHERE LinkID=" & "'" & Replace("" & Me.gridBR.Rows(i).Cells("row").Value, "'", "''") & "{}'"

				' The Journal event is logged only when gf_ExecuteQuery returns a count above
				' zero.
				If gf_ExecuteQuery(SQL, Nothing) > 0 Then
					Call WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~" & "Journal" & "~" & Chr(246) & "~" & "New" & "~" & Chr(246) & "~" & Me.gridBR.Rows(i).Cells("Inv").Value)
				End If
			Next
		End If

		' Generate all of the Billings
		Call fp_GenerateBills()

		Me.TB.Tools("kClose").SharedProps.Enabled = True
		Me.ControlBox = True

		System.Windows.Forms.Cursor.Current = Cursors.Default
		Exit Sub

ErrorHandler:
		Me.TB.Tools("kClose").SharedProps.Enabled = True
		With Err
			gp_ErrHandler(.Number, ErrorToString(), "frmBillRev_cmdProcess_Click", False, True)
		End With
		System.Windows.Forms.Cursor.Current = Cursors.Default

	End Sub

	''' <summary>
	''' Selects and activates every row in turn, so the last row ends up active.
	''' </summary>
	Private Sub cmdSelectAll_Click()

		Dim RowCount As Integer
		Dim i As Integer

		RowCount = CType(gridBR.Rows.Count, Integer)


		Try

			With gridBR

				' Keep From Updating Grid
				.BeginUpdate()

				For i = 0 To RowCount - 1

					.Rows(i).Selected = True
					.Rows(i).Activated = True
				Next i

				' Refresh Grid
				.EndUpdate()
			End With

		Catch excpt As Exception
			MessageBox.Show(excpt.Message)

		End Try

	End Sub

	''' <summary>
	''' Opens the frmMITD window for the active row's project, and also passes the form's date range
	''' as text.
	''' </summary>
	Private Sub cmdTD_Click()
		If Me.gridBR.Rows.Count = 0 Then
			Exit Sub
		End If

		If Me.gridBR.Selected.Rows.Count = 0 Then
			If Not Me.gridBR.ActiveRow Is Nothing Then
				Me.gridBR.ActiveRow.Selected = True
			Else
				'no rows selected
				Exit Sub
			End If
		End If

		fb_TEDetailsClicked = True

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

		Try

			gs_DetailType = "FRMBILLREV"
			gs_TEDProjectID = Me.gridBR.ActiveRow.Cells("ProjectID").Text.Trim()

			With frmMITD.DefInstance
				If Not gb_NonMdi Then
					.MdiParent = frmMain.DefInstance
				Else
					.ShowInTaskbar = True
				End If
				.fs_DateFrom = Me.dateFrom.Text
				.fs_DateTo = Me.dateTo.Text
				.Show()
			End With

		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub

End Class
