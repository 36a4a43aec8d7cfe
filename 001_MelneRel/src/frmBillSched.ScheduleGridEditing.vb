' Handles editing of the progress-payment grid on the billing schedule form. Cell edits keep the
' amount, percent, retainer and net-bill cells in step, and row updates validate the row and save
' the BillingSchedule table. Sorting and deletion keep blank rows out of the way. A row counts as
' real only once its BSDCounter cell holds a value: fp_CellChange puts a new GUID there after a
' cell edit, and the update, delete and select handlers skip or cancel work on rows where it is
' still blank. After each saved row, fp_AddNew appends a fresh row so the grid stays in add mode,
' and handlers switch grid events off while they write cells and back on before returning.
#Region "Imports"
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport

#End Region

Partial Public Class frmBillSched
	Inherits System.Windows.Forms.Form

#Region "Vars"
#End Region

	'Part of ProgPayment(7)
	Private Sub gridProgPay_BeforeRowUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridProgPay.BeforeRowUpdate
		' Description: BeforeUpdating row
		' Parameters: RowBeingUpdated
		' Returns: Void
		' Assumptions: none
		' Date Created: 10/23/2002
		' Modification History: 
		' Date/Time         ID  Description 

		On Error GoTo errHandler

		' When fi_DeleteinProgress is -1, the update passes through with no validation.
		If fi_DeleteinProgress = -1 Then
			Exit Sub
		End If

		' A row with no BSDCounter has never been given an identity by fp_CellChange, so it is
		' treated as blank and not checked.
		If e.Row.Cells("BSDCounter").Text = "" Then
			Exit Sub
		End If

		Dim ls_ProjectId As String
		Dim ls_BillNum As String
		Dim ls_Amount As String
		Dim ls_RetainerApp As String
		Dim ls_Percent As String
		Dim ls_ratainerPerc As String

		Dim ls_TempID As String

		' Events stay off from here so the cell writes below don't fire other handlers; each exit
		' path below, including errHandler, turns them back on.
		gridProgPay.EventManager.AllEventsEnabled = False
		gridProgPay.BeginUpdate()

		' Deletes the last row of the BillingSchedule table before the active row's cells are
		' read.
		f_dsBillSched.Tables("BillingSchedule").Rows(Me.f_dsBillSched.Tables("BillingSchedule").Rows.Count - 1).Delete()

		If gridProgPay.ActiveRow Is Nothing Then
			gridProgPay.EndUpdate()
			gridProgPay.EventManager.AllEventsEnabled = True
			Exit Sub
		End If

		ls_TempID = gridProgPay.ActiveRow.Cells("ProjectID").Text.Trim & ""
		ls_ProjectId = ls_TempID
		ls_TempID = gridProgPay.ActiveRow.Cells("BSDBillNum").Text.Trim & ""
		ls_BillNum = ls_TempID
		ls_TempID = gridProgPay.ActiveRow.Cells("BSDAmount").Text.Trim & ""
		ls_Amount = ls_TempID
		ls_TempID = gridProgPay.ActiveRow.Cells("BSDRetainerAppliedAmt").Text.Trim & ""
		ls_RetainerApp = ls_TempID

		ls_TempID = gridProgPay.ActiveRow.Cells("BSDPercent").Text.Trim & ""
		ls_Percent = ls_TempID
		ls_TempID = gridProgPay.ActiveRow.Cells("BSDRetainerAppliedPerc").Text.Trim & ""
		ls_ratainerPerc = ls_TempID

		' A missing amount cancels the update, but the checks below still run, so an entirely
		' empty row is also reverted.
		If ls_Amount = "" Then e.Cancel = True

		'If all fields are empty remove the empty row
		If ls_ProjectId = "" And (ls_Amount = "") And (ls_RetainerApp = "") And (ls_ratainerPerc = "") And (ls_Percent = "") Then
			' Clearing the bill number and calling CancelUpdate discards the row's pending edits,
			' so no empty row is saved.
			gridProgPay.ActiveRow.Cells("BSDBillNum").Value = ""
			e.Cancel = True
			gridProgPay.ActiveRow.CancelUpdate()
			gridProgPay.EndUpdate()
			gridProgPay.EventManager.AllEventsEnabled = True
			Exit Sub
		ElseIf ls_ProjectId <> "" And (ls_BillNum = "") Then
			' A row with a project but no bill number is refused and stays in edit so the user can
			' fill it in.
			MsgBox("You must enter a Bill Number.", MsgBoxStyle.Exclamation, "Warning")
			e.Cancel = True
			gridProgPay.EndUpdate()
			gridProgPay.EventManager.AllEventsEnabled = True
			Exit Sub
		End If

		If ls_ProjectId = "" Or System.DBNull.Value.Equals(ls_ProjectId) Then
			gridProgPay.ActiveRow.Cells("ProjectID").Value = cmbBSID.Text.Trim
		End If

		' Flag cells are forced to zero or negative. A stored 1 or -1 both end as -1, the value VB
		' uses for True, and 0 stays 0.
		e.Row.Cells("BSDInclExp").Value = System.Math.Abs(e.Row.Cells("BSDInclExp").Value) * -1
		e.Row.Cells("BSDInclExtra").Value = System.Math.Abs(e.Row.Cells("BSDInclExtra").Value) * -1
		e.Row.Cells("BSShowNotesOnInv").Value = System.Math.Abs(e.Row.Cells("BSShowNotesOnInv").Value) * -1

		e.Row.Cells("LastUpdated").Value = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

		' ProjectID is always taken from the project combo, whatever the row held.
		e.Row.Cells("ProjectID").Value = Me.cmbBSID.Text

		gridProgPay.EndUpdate()
		gridProgPay.EventManager.AllEventsEnabled = True

		Exit Sub
' The grid is redrawn and events restored before the error is reported.
errHandler:
		gridProgPay.EndUpdate()
		gridProgPay.EventManager.AllEventsEnabled = True

		Dim lErr As ErrObject = Err
		gp_ErrHandler(lErr.Number, ErrorToString(), "frmBillSched_gridProgPay_BeforeUpdate", False, False)

	End Sub

	Private Sub gridProgPay_AfterCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridProgPay.AfterCellUpdate
		' Description: AfterColumnUpdate
		' Parameters: 
		' Returns: Void
		' Assumptions: none
		' Date Created: 01/08/2004
		' Modification History: 
		' Date/Time         ID  Description 

		Dim ls_TempID As String
		Dim ls_BillAmount As String
		Dim ls_RetainerApp As String
		Dim ls_NetBill As String

		Try

			' Only this event is disabled, so writing the percent, amount or net-bill cells below
			' doesn't call this handler again; Finally re-enables it.
			gridProgPay.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)

			' Editing the last row turns it into a real row. A new row is appended, and the edited
			' cell is made active again in edit mode.
			If e.Cell.Row Is gridProgPay.GetRow(ChildRow.Last) Then
				' This is the add-row; programmatically add a new row to the
				' band so that the add-row disappears. 
				gridProgPay.DisplayLayout.Bands(0).AddNew()
				gridProgPay.ActiveCell = e.Cell
				gridProgPay.PerformAction(UltraGridAction.EnterEditMode, False, False)
			End If

			Select Case e.Cell.Column.Key.ToUpper
				' Cases that leave by Exit Try skip the net-bill step but still run Finally.
				Case "PROJECTID"
					Exit Try
				' Bill numbers follow row position. With four rows, including the appended one,
				' any entered value is replaced by 3.
				Case "BSDBILLNUM"
					Dim li_Rows As Integer
					li_Rows = gridProgPay.Rows.Count
					If System.DBNull.Value.Equals(e.Cell.Value) = True Then
						e.Cell.Value = li_Rows - 1
					ElseIf e.Cell.Value <> li_Rows - 1 Then
						e.Cell.Value = li_Rows - 1
					End If
					Exit Try
				' The amount drives its percent of the contract amount shown on the form: 1250
				' against a contract of 10000 gives 1250 / 10000 * 100 = 12.5. A negative entry is
				' made positive first, and a zero contract leaves the percent unchanged.
				Case "BSDAMOUNT"
                    ls_TempID = e.Cell.Text.Trim & ""
                    ls_BillAmount = ls_TempID
                    If ls_BillAmount = "" Then ls_BillAmount = "0"
                    'only accept positive amounts
                    If CDbl(ls_BillAmount) < 0 Then
                        ls_BillAmount = System.Math.Abs(e.Cell.Value)
                        e.Cell.Value = ls_BillAmount
                    End If
                    'handle null contract amount
                    If System.DBNull.Value.Equals(Me.lblProjectConAmt.Text) Then Me.lblProjectConAmt.Text = "0"
                    If CDbl(Me.lblProjectConAmt.Text) <> 0 Then
                        gridProgPay.ActiveRow.Cells("BSDPercent").Value = Format(((CDbl(ls_BillAmount) / CDbl(lblProjectConAmt.Text)) * 100), "###.##")
                    End If
				' The retainer applied becomes a percent of the contract retainer in the same way,
				' and a blank or zero amount sets that percent to 0.
				Case "BSDRETAINERAPPLIEDAMT"
                    ls_TempID = gridProgPay.ActiveRow.Cells("BSDRetainerAppliedAmt").Text.Trim & ""
                    ls_RetainerApp = ls_TempID
                    If ls_RetainerApp = "" Then ls_RetainerApp = "0"
                    'handle null contract retainer
                    If ls_RetainerApp = "0" Then
                        gridProgPay.ActiveRow.Cells("BSDRetainerAppliedPerc").Value = "0"
                    Else
                        If System.DBNull.Value.Equals(Me.lblProjectConRetainer.Text) Then Me.lblProjectConRetainer.Text = "0"
                        If CDbl(Me.lblProjectConRetainer.Text) <> 0 Then
                            gridProgPay.ActiveRow.Cells("BSDRetainerAppliedPerc").Value = Format(((CDbl(ls_RetainerApp) / CDbl(lblProjectConRetainer.Text)) * 100), "###.##")
                        End If
                    End If
				Case "CALC_BSDNETBILL"
					Exit Try
				Case "BSDINCLEXP"
					Exit Try
				Case "BSDINCLEXTRA"
					Exit Try
				' The percent works back to an amount: 12.5 with a contract of 10000 gives 12.5 *
				' 0.01 * 10000 = 1250.
				Case "BSDPERCENT"
                    ls_TempID = gridProgPay.ActiveRow.Cells("BSDPercent").Text.Trim & ""
                    ls_BillAmount = ls_TempID
                    If ls_BillAmount = "" Then ls_BillAmount = "0"
                    'only accept positive amounts
                    If CDbl(ls_BillAmount) < 0 Then
                        ls_BillAmount = System.Math.Abs(e.Cell.Value)
                        e.Cell.Value = ls_BillAmount
                    End If
					gridProgPay.ActiveRow.Cells("BSDAmount").Value = CDbl(ls_BillAmount) * 0.01 * CDbl(lblProjectConAmt.Text)
				' The retainer percent likewise sets the retainer amount from the contract
				' retainer.
				Case "BSDRETAINERAPPLIEDPERC"
                    ls_TempID = gridProgPay.ActiveRow.Cells("BSDRetainerAppliedPerc").Text.Trim & ""
                    ls_BillAmount = ls_TempID
                    If ls_BillAmount = "" Then ls_BillAmount = "0"
                    'only accept positive amounts
                    If CDbl(ls_BillAmount) < 0 Then
                        ls_BillAmount = System.Math.Abs(e.Cell.Value)
                        e.Cell.Value = ls_BillAmount
                    End If
                    gridProgPay.ActiveRow.Cells("BSDRetainerAppliedAmt").Value = CDbl(ls_BillAmount) * 0.01 * CDbl(Me.lblProjectConRetainer.Text)
				Case "BSDDATE"
					Exit Try
				Case "BSDNOTES"
					Exit Try
				Case Else
					Exit Try
			End Select

			' Only the amount, retainer and percent cases reach here. Blank amount or retainer
			' cells are first set to 0, and then net bill is amount minus retainer, e.g. 1250 -
			' 200 = 1050.
			ls_TempID = gridProgPay.ActiveRow.Cells("BSDAmount").Text & ""
			ls_BillAmount = ls_TempID
			ls_TempID = gridProgPay.ActiveRow.Cells("BSDRetainerAppliedAmt").Text & ""
			ls_RetainerApp = ls_TempID
			If ls_BillAmount = "" Then gridProgPay.ActiveRow.Cells("BSDAmount").Value = "0" : ls_BillAmount = gridProgPay.ActiveRow.Cells("BSDAmount").Text
			If ls_RetainerApp = "" Then gridProgPay.ActiveRow.Cells("BSDRetainerAppliedAmt").Value = "0" : ls_RetainerApp = gridProgPay.ActiveRow.Cells("BSDRetainerAppliedAmt").Text
			ls_NetBill = CDbl(ls_BillAmount) - CDbl(ls_RetainerApp)
            gridProgPay.ActiveRow.Cells("calc_BSDNetBill").Value = CDbl(ls_NetBill)

		Catch ex As Exception
		    ' VB errors 11 (division by zero) and 91 (object not set) are passed over silently,
		    ' and others go to the shared handler.
		    If Err.Number <> 11 And Err.Number <> 91 Then
		        Dim lErr As ErrObject = Err
		        gp_ErrHandler(lErr.Number, ErrorToString(), "frmBillSched_gridProgPay_AfterColUpdate", False, False)
		        Cursor.Current = Cursors.Default
		    End If
		Finally
            ' This runs on every path, including Exit Try. A still-blank bill number is filled
            ' from the row count when adding is allowed, and then the row gets its BSDCounter
            ' through fp_CellChange.
            If (gridProgPay.ActiveRow.Cells("BSDBillNum").Text = "") And (fbAllowAddNew = True) Then
                gridProgPay.ActiveRow.Cells("BSDBillNum").Value = gridProgPay.Rows.Count - 1
            End If

			fp_CellChange(gridProgPay.ActiveCell)
			gridProgPay.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
		End Try

	End Sub

	Private Sub gridProgPay_AfterRowUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridProgPay.AfterRowUpdate
		' Description: AfterUpdate
		' Parameters:
		' Returns:
		' Date Created: 1/8/2004
		' Modification History: 
		' Date/Time         ID  Description 

		Dim ls_Notes As String

		' Deletions and blank rows skip the save.
		If fi_DeleteinProgress = -1 Then
			Exit Sub
		End If

		If e.Row.Cells("BSDCounter").Text = "" Then
			Exit Sub
		End If

		On Error GoTo errHandler

		' Writes all pending changes in the BillingSchedule table back through the data adapter,
		' and then refreshes the totals.
		f_daBillSched.Update(f_dsBillSched.Tables("BillingSchedule"))

		Call fp_BillingTotals()

		'Add a new row to the grid so still in add mode
		Call fp_AddNew()

		' The event log entry joins the user, area, action and project with "~", Chr(246) and "~"
		' between each part.
		ls_Notes = gs_UserID & "~" & Chr(246) & "~Billing Schedule~" & Chr(246) & "~Modify~" & Chr(246) & "~" & Me.cmbBSID.Text.Trim
		Call WriteToEventLogFile(ls_Notes)

		Exit Sub
errHandler:
		Dim lErr As ErrObject = Err
		gp_ErrHandler(lErr.Number, ErrorToString(), "frmBillSched_gridProgPay_AfterUpdate", False, False)
		Cursor.Current = Cursors.Default
	End Sub

	''' <summary>
	''' New rows start with all three flags cleared, and any failure here is ignored.
	''' </summary>
	Private Sub gridProgPay_AfterRowInsert(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridProgPay.AfterRowInsert

		Try

			e.Row.Cells("BSDInclExp").Value = 0
			e.Row.Cells("BSDInclExtra").Value = 0
			e.Row.Cells("BSShowNotesonInv").Value = 0

		Catch ex As Exception

		End Try

	End Sub

	Private Sub gridProgPay_CellChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridProgPay.CellChange

	End Sub

	''' <summary>
	''' Gives the active row a GUID in BSDCounter the first time one of its cells is edited, which
	''' marks it as a real row for the other handlers. While the GUID is written, all events are off
	''' except AfterCellUpdate. Errors are skipped, so the lines that turn events back on still run.
	''' </summary>
	Private Sub fp_CellChange(ByVal e As UltraGridCell)
		' Description: CellChange
		' Parameters: 
		' Returns: Void
		' Assumptions: none
		' Date Created: 10/23/2002
		' Modification History: 

		On Error Resume Next
        With gridProgPay
            If .ActiveRow.Cells("BSDCounter").Text = "" Then
                .BeginUpdate()
                .EventManager.AllEventsEnabled = False
                .EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
                e.Row.Cells("BSDCounter").Value = System.Guid.NewGuid
                .EventManager.AllEventsEnabled = True
                .EndUpdate()
            End If
        End With

	End Sub

	''' <summary>
	''' Appends a row, activates the last row and puts it in edit mode. AfterCellUpdate is off
	''' meanwhile, so the new row's defaults don't trigger any recalculation, and any error is shown
	''' in a message box.
	''' </summary>
	Private Sub fp_AddNew()
		' Description: AddNew
		' Parameters:
		' Returns: Void
		' Assumptions: 
		' Date Created: 10/23/2002
		' Modification History: 
		' Date/Time         ID  Description 

		Try
			Dim HeightThing As Integer
			HeightThing = gridProgPay.Height

			gridProgPay.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)
			gridProgPay.DisplayLayout.Bands(0).AddNew()

			gridProgPay.ActiveRow = gridProgPay.GetRow(ChildRow.Last)
			gridProgPay.PerformAction(UltraGridAction.EnterEditMode, False, False)
			gridProgPay.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
		Catch ex As Exception
			MsgBox(ex.Message & vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf)
		End Try
	End Sub

	Private Sub gridProgPay_AfterSortChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridProgPay.AfterSortChange
		' Description: Whenever the sort has been changed, delete all empty rows (neccessary
		' because of the automatic AddNew), and then re-add a new empty one.
		' Parameters: 
		' Returns: Void
		' Assumptions: none
		' Date Created: 10/23/2002
		' Modification History: 
		' Date/Time             ID  Description 

		On Error GoTo errHandler

		Dim i As Integer

        ' With fewer than two rows, there is nothing to tidy.
        If gridProgPay.Rows.Count < 2 Then Exit Sub

		' While fbSortInProgress is set, BeforeRowsDeleted neither prompts nor cancels as the
		' blank rows are removed.
		fbSortInProgress = True
		With gridProgPay

			.BeginUpdate()

			i = .Rows.Count - 1

            'backwards in case deleting messes with row indexes
            For i = gridProgPay.Rows.Count - 1 To 0 Step -1

                ' Rows with no BSDCounter are blank and are deleted. Walking down from the last
                ' index keeps the remaining indexes valid.
                If .Rows(i).Cells("BSDCounter").Text = "" Then
                    .Rows(i).Delete()
                End If
            Next i

            ' The flag is cleared before one fresh blank row is added back.
            fbSortInProgress = False
            Call fp_AddNew()

            .EndUpdate()

		End With
		' The view then returns to the first row and activates it.
		gridProgPay.ActiveRowScrollRegion.ScrollRowIntoView(gridProgPay.Rows(0))
		gridProgPay.Rows(0).Activated = True

		Exit Sub


errHandler:
		gridProgPay.EndUpdate()
		Dim lErr As ErrObject = Err
		gp_ErrHandler(lErr.Number, ErrorToString(Err.Number), "frmFS_gridfs_AfterSortChange", True, False)

	End Sub

	Private Sub gridProgPay_BeforeRowsDeleted(ByVal sender As Object, ByVal e As BeforeRowsDeletedEventArgs) Handles gridProgPay.BeforeRowsDeleted
		' Description: BeforeRowsDeleted
		' Parameters:
		' Returns:
		' Date Created: 1/8/2004
		' Modification History: 
		' Date/Time         ID  Description 

        Try
            ' The sort cleanup deletes rows without asking.
            If fbSortInProgress Then
                e.DisplayPromptMsg = False
                Exit Sub
            Else
                e.DisplayPromptMsg = True

                ' Otherwise the user is prompted, and deleting the add row or a row without
                ' BSDCounter is cancelled.
                If (gridProgPay.ActiveRow.IsAddRow = True) Or (gridProgPay.ActiveRow.Cells("BSDCounter").Text & "") = "" Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

	End Sub

	Private Sub gridProgPay_BeforeSelectChange(ByVal sender As Object, ByVal e As BeforeSelectChangeEventArgs) Handles gridProgPay.BeforeSelectChange
		' Description: BeforeDeletion SelectChange
		' Parameters:
		' Returns:
		' Date Created: 1/8/2004
		' Modification History: 
		' Date/Time         ID  Description 

        Try
            With gridProgPay
                If Not (.ActiveRow Is Nothing) Then
                    ' Selection can't move while the active row is still blank, so the user stays
                    ' on the row being entered.
                    If ((.ActiveRow.Cells("BSDCounter").Text & "") = "") Then
                        e.Cancel = True

                    End If
                End If

            End With
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try

	End Sub


End Class
