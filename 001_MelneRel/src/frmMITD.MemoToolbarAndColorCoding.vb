' Handles the toolbar commands, memo editing, row validation and row colouring for the two
' time-detail grids, gridTD and gridChgTD. TB_ToolClick sends each toolbar key to a click handler
' or switches a grid's column-fit mode, and it keeps the AutoFit and BestFit buttons of each grid
' from both being checked. fp_SetStyle fills the BILLABLE, NONBILLABLE and BILLED colours from
' registry preferences. fp_ApplyColorCoding reads those colours, so fp_SetStyle has to run first
' for rows to get the intended colours.
Option Strict Off
Option Explicit On
Partial Public Class frmMITD
	Inherits System.Windows.Forms.form

	'---------------------------------------------------------------------------------------
	' Procedure : cmdEditMemo_Click
	' Purpose   : edit the memo of the active time entry
	'---------------------------------------------------------------------------------------
	Private Sub cmdEditMemo_Click()
		Try
			Dim s As String
			
			'edit time entry memo
			s = gridChgTD.ActiveRow.Cells("TEID").Text.ToString.Trim
			' A row with no TEID is refused only when it has no unsaved changes, so a new row that
			' is being typed in can still get a memo.
			If s = "" And gridChgTD.ActiveRow.DataChanged = False Then
                MessageBox.Show("Cannot edit memo for a blank time entry", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				System.Windows.Forms.Application.DoEvents()
				Exit Sub
			End If
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			' Records that this form opened the memo editor before frmTimeCardMemo is shown.
			gs_MemoCall = "MITD"
			
			' The memo is loaded as RTF first; if the stored text is not valid RTF, the Rtf setter
			' throws and the text is loaded as plain text instead.
			Try
				frmTimeCardMemo.DefInstance.txtMemo.Rtf = gridChgTD.ActiveRow.Cells("TEMemo").Text & ""
			Catch ex As System.Exception
				frmTimeCardMemo.DefInstance.txtMemo.Text = gridChgTD.ActiveRow.Cells("TEMemo").Text & ""
			End Try
			
			frmTimeCardMemo.DefInstance.Show()
			frmTimeCardMemo.DefInstance.txtMemo.Focus()
			' Puts the caret after the existing text, so typing adds to the memo.
			frmTimeCardMemo.DefInstance.txtMemo.SelectionStart = Len(frmTimeCardMemo.DefInstance.txtMemo.Text)
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			System.Windows.Forms.Application.DoEvents()
			
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
            System.Windows.Forms.MessageBox.Show(ex.StackTrace)
			Exit Sub
		End Try
	End Sub
	
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		Select Case (e.Tool.Key)
			Case "kOK"
				' Moving focus off the grid lets a cell that is being edited end its edit before
				' cmdOK_Click runs.
				lblTEEdit.Focus()
				cmdOK_Click()
			Case "kCancel"
				cmdCancel_Click()
			Case "kEdit"
				cmdEdit_Click()
			Case "kXAll"
				' The button stays disabled while cmdXAll_Click runs and is enabled again after it
				' returns.
				TB.Tools("kXAll").SharedProps.Enabled = False
				cmdXAll_Click()
				TB.Tools("kXAll").SharedProps.Enabled = True
			Case "kMP"
				cmdMarkPaid_Click()
			Case "kPrint"
				cmdPrintTD_Click()
			Case "kHelp"
				cmdHelp_Click()
			Case "kMemo"
				cmdEditMemo_Click()
			Case "kClose"
				' Ends any cell edit in gridTD before the form closes.
				gridTD.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
				Me.Close()
			Case "kAutofit"
				' Checking AutoFit unchecks BestFit and makes the columns fill the grid width;
				' unchecking it turns automatic fitting off.
				If CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
					CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
					gridTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
				Else
					gridTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
				End If
			Case "kAutofit2"
				If CType(TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
					CType(TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
					gridChgTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
				Else
					gridChgTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
				End If
			Case "kBestFit"
				' Checking BestFit unchecks AutoFit and sizes the columns through
				' clsCustomizeGridControl; unchecking only sets AutoFitStyle to None and does not
				' reset widths already applied.
				If CType(TB.Tools("kBestFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
					CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
					
					Dim clsGrid As New clsCustomizeGridControl
					clsGrid.PerformBestFit(Me.gridTD, True)
				Else
					gridTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
				End If
			Case "kBestFit2"
				If CType(TB.Tools("kBestFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
					CType(TB.Tools("kAutoFit2"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
					
					Dim clsGrid As New clsCustomizeGridControl
					clsGrid.PerformBestFit(Me.gridChgTD, True)
				Else
					gridChgTD.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.None
				End If
		End Select
	End Sub
	
	Private Sub gridChgTD_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridChgTD.AfterCellUpdate
		' Marks that at least one cell in gridChgTD has been edited.
		fi_datachange = True
	End Sub
	
	Private Sub gridChgTD_BeforeExitEditMode(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs) Handles gridChgTD.BeforeExitEditMode
		
		With gridChgTD
			' The whole active row is checked, not just the edited cell, so the user stays in the
			' cell until hours and rate are numeric and a description is entered.
			If IsNumeric(.ActiveRow.Cells("TEHours").Text) = False Or IsNumeric(.ActiveRow.Cells("TEBillRate").Text) = False Or .ActiveRow.Cells("TEDescription").Text = "" Then
				' values is a requred field and must be entered
				e.Cancel = True
				Exit Sub
			End If
			
		End With
		
	End Sub
	
	Private Sub fp_ApplyColorCoding(ByVal e As Infragistics.Win.UltraWinGrid.UltraGridRow)
		On Error GoTo GridError
		
		Dim bill As String
		Dim wbill As String
		With e
			' An empty TEBill becomes "0", so CBool gives False; text that CBool cannot convert
			' raises an error, which GridError handles.
			bill = .Cells("TEBill").Value & ""
			If bill = "" Then
				bill = "0"
			End If
			
			wbill = .Cells("TEBillStatus").Value & ""
			If wbill = "" Then
				wbill = "N"
			End If
			
			' A status of B or P always gives BILLED; otherwise the bill flag decides. For
			' example, TEBill True with status N gives BILLABLE, and TEBill 0 with status N gives
			' NONBILLABLE.
			Select Case CBool(bill)
				Case False
					Select Case wbill
						Case "B", "P"
							.Appearance.ForeColor = BILLED '' blue
						Case Else
							.Appearance.ForeColor = NONBILLABLE
					End Select
				Case True
					Select Case wbill
						Case "B", "P"
							.Appearance.ForeColor = BILLED '' blue
						Case "N", "L"
							.Appearance.ForeColor = BILLABLE
						Case Else
							.Appearance.ForeColor = BILLABLE
					End Select
			End Select
		End With
		
GridExit: 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
GridError: 
		' The error is reported under a fixed source name and execution resumes at GridExit, so
		' the row keeps its earlier colour.
		gp_ErrHandler(Err.Number, Err.Description, "frmTimeCard_fb_ApplyColorCoding", False, True)
		Resume GridExit
	End Sub
	
	Private Sub fp_SetStyle()
		Dim lTemp As Integer
		Dim sTemp As String
		
		' Each colour is stored as an OLE colour integer; an empty value falls back to black, red
		' or blue. For example, RGB(0, 0, 255) is 16711680, and FromOle turns that into blue.
		sTemp = gf_GetRegistryPrefs("FRMTIMECARD", "BILLABLE") & ""
		If sTemp <> "" Then
			lTemp = sTemp
		Else
			lTemp = RGB(0, 0, 0)
		End If
		BILLABLE = System.Drawing.ColorTranslator.FromOle(lTemp)
		
		sTemp = gf_GetRegistryPrefs("FRMTIMECARD", "NONBILLABLE") & ""
		If sTemp <> "" Then
			lTemp = sTemp
		Else
			lTemp = RGB(255, 0, 0)
		End If
		NONBILLABLE = System.Drawing.ColorTranslator.FromOle(lTemp)
		
		sTemp = gf_GetRegistryPrefs("FRMTIMECARD", "BILLED") & ""
		If sTemp <> "" Then
			lTemp = sTemp
		Else
			lTemp = RGB(0, 0, 255)
		End If
		BILLED = System.Drawing.ColorTranslator.FromOle(lTemp)
    End Sub

	
End Class
