#Region "************** NAMESPACES **************"
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Office.Interop
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
#End Region

Partial Public Class frmBillRev
	Inherits System.Windows.Forms.Form

#Region "================ CLASS VARIABLES and Constants================"

#End Region

#Region "================ FORM/CONTROL EVENTS ================ "
	Private Sub gridBR_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles gridBR.BeforeCellActivate 'used to hold originally selected value before change
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Try
			' The key is upper-cased, so "g" and "inv" match as well.
			Dim s_col As String = (e.Cell.Column.Key).ToUpper
			If s_col = "G" Then
				' A null cell is stored as "". For other columns, both saved values keep whatever
				' they last held.
				strBeforechgG = IIf(IsDBNull(e.Cell.Value), "", e.Cell.Value)
			ElseIf s_col = "INV" Then
				strBeforechgInvNum = IIf(IsDBNull(e.Cell.Value), "", e.Cell.Value)
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			' Finally restores the cursor even after an error.
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cboCG_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCG2.AfterCloseUp, cboEG.AfterCloseUp, cboEG2.AfterCloseUp, cboPG.AfterCloseUp, cboPG2.AfterCloseUp, cboCG.AfterCloseUp, cmbProject2.AfterCloseUp, cmbEmp2.AfterCloseUp, cmbProject.AfterCloseUp, cmbClient.AfterCloseUp, cmbEmp.AfterCloseUp, cmbClient2.AfterCloseUp, cboClientMgr.AfterCloseUp, cboClientMgr2.AfterCloseUp, cboContractType.AfterCloseUp, cboContractType2.AfterCloseUp
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Try
			'When closing out the combo, if the active row was the top blank line, add the first row to active and selected
			Dim cb As UltraCombo = CType(sender, UltraCombo)
			Dim strName As String = cb.Name
			' Index 0 is the blank top row. A list closed with nothing selected is left as it is.
			If (Not cb.SelectedRow Is Nothing) AndAlso cb.SelectedRow.Index = 0 Then
				' Both lists of a pair are reset, whichever one was closed.
				Select Case strName
					Case "cmbClient", "cmbClient2"
						' The first list of each pair moves to the row after the blank one. The
						' second list moves to the last row, so the pair covers the whole range.
						cmbClient.SelectedRow = cmbClient.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cmbClient2.SelectedRow = cmbClient2.GetRow(ChildRow.Last)
					Case "cmbProject", "cmbProject2"
						cmbProject.SelectedRow = cmbProject.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cmbProject2.SelectedRow = cmbProject2.GetRow(ChildRow.Last)
					Case "cboClientMgr", "cboClientMgr2"
						cboClientMgr.SelectedRow = cboClientMgr.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cboClientMgr2.SelectedRow = cboClientMgr2.GetRow(ChildRow.Last)
					Case "cmbEmp", "cmbEmp2"
						cmbEmp.SelectedRow = cmbEmp.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cmbEmp2.SelectedRow = cmbEmp2.GetRow(ChildRow.Last)
					Case "cboCG", "cboCG2"
						cboCG.SelectedRow = cboCG.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cboCG2.SelectedRow = cboCG2.GetRow(ChildRow.Last)
					Case "cboEG", "cboEG2"
						cboEG.SelectedRow = cboEG.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cboEG2.SelectedRow = cboEG2.GetRow(ChildRow.Last)
					Case "cboPG", "cboPG2"
						cboPG.SelectedRow = cboPG.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cboPG2.SelectedRow = cboPG2.GetRow(ChildRow.Last)
					Case "cboContractType", "cboContractType2"
						cboContractType.SelectedRow = cboContractType.GetRow(ChildRow.First).GetSibling(SiblingRow.Next)
						cboContractType2.SelectedRow = cboContractType2.GetRow(ChildRow.Last)
				End Select
			End If

			'This section of code takes the select value that is always displayed, and checks to see if it has been modified
			If strName = "cmbClient" Or strName = "cmbClient2" Or strName = "cmbEmp" Or strName = "cmbEmp2" Or strName = "cmbProject" Or strName = "cmbProject2" Then
				' This stores the trimmed text of whichever of the six lists was closed.
				fs_GotFocusText = Trim(cb.Text)
			End If

		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally
			System.Windows.Forms.Cursor.Current = Cursors.Default
		End Try
	End Sub

#End Region

#Region "================ CLASS PROCEDURES and FUNCTIONS================"
	Private Sub subDisplayCustomLabels()
		'Time & Epxense Tool bar buttons
		Dim sLab As String

		sLab = gs_TimeEntry_CusLabels(0)
		Dim i As Integer
		i = sLab.IndexOf(" ")
		If i > 0 Then
			' There is a space in the label
			'Just take the first work in the description (text before the space)
			Dim strFirst As String = sLab.Substring(0, i)
			' A label of just "Time" has no space, so it gets "Time Details" without the access
			' key.
			If strFirst = "Time" Then
				TB.Tools("kTime").SharedProps.Caption = "T&ime Details"
			Else
				TB.Tools("kTime").SharedProps.Caption = strFirst & " Details"
			End If
		Else
			'No space in the label, so just add the word " Details"
			TB.Tools("kTime").SharedProps.Caption = gs_TimeEntry_CusLabels(0) & " Details"
		End If

		sLab = gs_ExpenseLog_CusLabels(0)
		i = sLab.IndexOf(" ")
		If i > 0 Then
			' There is a space in the label
			'Just take the first work in the description (text before the space)
			Dim strFirst As String = sLab.Substring(0, i)
			If strFirst = "Expense" Then
				TB.Tools("kExp").SharedProps.Caption = "E&xpense Details"
			Else
				TB.Tools("kExp").SharedProps.Caption = strFirst & " Details"
			End If
		Else
			'No space in the label, so just add the word " Details"
			TB.Tools("kExp").SharedProps.Caption = gs_ExpenseLog_CusLabels(0) & " Details"
		End If

		Dim oBand As UltraGridBand

		oBand = gridBR.DisplayLayout.Bands(0)

		oBand.Columns("ClientID").Header.Caption = gs_Client_CusLabels(0) & " ID"
		oBand.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"

		' If the label is blank, the column keeps its existing caption.
		If gs_Company_CusLabels(13).Trim <> "" Then
			oBand.Columns("MSTBilledToDate").Header.Caption = gs_Company_CusLabels(13) & " Billed"
		End If

		If gs_Company_CusLabels(14).Trim <> "" Then
			oBand.Columns("METBilledToDate").Header.Caption = gs_Company_CusLabels(14) & " Billed"
		End If
		oBand = Nothing

		' This plural only adds "s", so "Vendor" gives "Show Vendors".
		TB.Tools("kShowVendors").SharedProps.Caption = "Show " & gs_Vendor_CusLabels(0) & "s"

	End Sub

#End Region

#Region " Form/Control Events "

	Private Sub frmBillRev_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
		'This code is necessary because of how .NET renders/paints the form.
		'When using Access, if focus was set within the Load event, it worked.  In .NET,
		'the Load event fires but the form does not actually show until after the
		'Load.  This is known as "deferred loading" since .NET has a number of
		'forms already rendered, showing them is quicker.
		'To get around this, I added the blnIsLoading variable, which is set to True
		'during the Load event.  When the form is then shown after loading, the
		'Activated event fires.
		Try
			' The first activation only clears the flag. Every later activation reloads all the
			' lists.
			If blnIsLoading = False Then
				subFillCombos(False, "ALL")
			Else
				blnIsLoading = False
			End If
		Catch ex As Exception
			' Any error while reloading is reported, and then the form closes.
			gp_ExceptionHandler(ex)
			Me.Close()
		End Try
	End Sub

	Private Sub txtminBillAmt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtminBillAmt.KeyPress
		'only numbers allowed in TextBox
		If Char.IsNumber(e.KeyChar) = False And e.KeyChar <> "." And e.KeyChar <> "," And Not Char.IsControl(e.KeyChar) Or Char.IsLetter(e.KeyChar) Then
			e.Handled = True
		End If

	End Sub

#End Region

End Class
