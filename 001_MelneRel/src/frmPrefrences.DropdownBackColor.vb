' Stores colours picked in the preferences form into per-screen colour fields. fp_SetBackColor_C
' parses lblBG1.Text as an OLE colour number and picks its target field from two inputs: the
' active row of gridSample1 (0 or 1) and the caption of TreeUP's active node. cmdFG_Click gets a
' colour from gf_ColorCommonDialog, shows it in lblFG and lblFGColor, and calls fp_SetForeColor.
' It then returns focus to TreeUP and marks the preferences as changed.
Option Strict Off
Option Explicit On
Partial Public Class frmPrefrences
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Requires lblBG1.Text to hold an integer, because CInt raises otherwise. It also needs both
	''' ActiveRow and ActiveNode to be set. The method has no error handler, so any such error
	''' passes to its caller.
	''' </summary>
	Private Sub fp_SetBackColor_C()
		' Only row indexes 0 and 1 are handled. Any other index leaves every field unchanged.
		Select Case gridSample1.ActiveRow.Index
			Case 0
				' Captions are compared against fixed text and against the first entry of each
				' gs_*_CusLabels array. Select Case runs only the first matching Case. If a custom
				' label equals a fixed caption such as "Payment", the earlier Case wins and the
				' later field is not set. A caption that matches nothing changes no field.
				Select Case TreeUP.ActiveNode.Text
					Case "Billing Review"
						' OLE colours are stored as BGR. For example, lblBG1.Text "255" gives
						' FromOle(255), which is pure red (R=255, G=0, B=0).
						fs_CBEVENbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Billing Schedule"
						fs_CBEVENbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Budget_Cuslabels(0)
						fs_CBEVENbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Client_CusLabels(0)
						fs_CBEVENclient_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Employee_CusLabels(0)
						fs_CBEVENemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_ExpenseLog_CusLabels(0)
						fs_CBEVENexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Service Fee Schedule"
						fs_CBEVENfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Expense Fee Schedule"
						fs_CBEVENExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Grouping"
						fs_CBEVENgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Invoice Review"
						fs_CBEVENinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Manual Invoice"
						fs_CBEVENmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Payment"
						fs_CBEVENpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Project_CusLabels(0)
						fs_CBEVENproject_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Reports"
						fs_CBEVENreports_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Find"
						fs_CBEVENsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_TimeEntry_CusLabels(0)
						fs_CBEVENtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    ' This Case matches a built caption. If gs_TimeEntry_CusLabels(0) is "Time",
                    ' only a node reading "Time Weekly" selects this field, so a plain "Time" node
                    ' still lands on the Case above.
                    Case gs_TimeEntry_CusLabels(0) + " Weekly"
                        fs_CBEVENCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case gs_Project_CusLabels(0) + " Control"
                        fs_CBEVENPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CBEVENVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case "Timer"
                        fs_CBEVENTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Estimate_Cuslabels(0)
						fs_CBEVENEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Credit Memo"
						fs_CBEVENCM_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
				End Select
			' Uses the same caption mapping as row 0 but writes the ODD set of fields. A caption
			' added to one block must also be added to the other, or that row's colour is dropped.
			Case 1
				Select Case TreeUP.ActiveNode.Text
					Case "Billing Review"
						fs_CBODDbillrev_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Billing Schedule"
						fs_CBODDbillsched_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Budget_Cuslabels(0)
						fs_CBODDbudget_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Client_CusLabels(0)
						fs_CBODDclient_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Employee_CusLabels(0)
						fs_CBODDemployee_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_ExpenseLog_CusLabels(0)
						fs_CBODDexpenselog_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Service Fee Schedule"
						fs_CBODDfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Expense Fee Schedule"
						fs_CBODDExpfeeschedule_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Grouping"
						fs_CBODDgrouping_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Invoice Review"
						fs_CBODDinvrev_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Manual Invoice"
						fs_CBODDmaninv_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Payment"
						fs_CBODDpayment_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_Project_CusLabels(0)
						fs_CBODDproject_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Reports"
						fs_CBODDreports_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case "Find"
						fs_CBODDsearch_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
					Case gs_TimeEntry_CusLabels(0)
						fs_CBODDtimecard_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case gs_TimeEntry_CusLabels(0) + " Weekly"
                        fs_CBODDCalView_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case gs_Project_CusLabels(0) + " Control"
                        fs_CBODDPctrl_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case gs_Vendor_CusLabels(0)
                        fs_CBODDVendor_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case "Timer"
                        fs_CBODDTimer_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case gs_Estimate_Cuslabels(0)
                        fs_CBODDEstimate_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
                    Case "Credit Memo"
                        fs_CBODDCM_C = System.Drawing.ColorTranslator.FromOle(CInt(lblBG1.Text))
				End Select
		End Select

	End Sub
	Private Sub cmdFG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFG.Click
		On Error GoTo ErrHandler
		Dim varTestColor As Object
		' Under Option Strict Off the result stays late-bound. It is assigned to Text and passed
		' to FromOle without explicit casts.
		varTestColor = gf_ColorCommonDialog(Me)
		' The result is Nothing on cancel, else the colour as text, " 0" for black.
		If Not varTestColor Is Nothing Then
			lblFG.Text = varTestColor
			' FromOle converts the text result to an integer. " 0" becomes 0, which gives black.
			lblFGColor.BackColor = System.Drawing.ColorTranslator.FromOle(varTestColor)
			' Runs only when a colour was returned, after lblFG has been updated.
			fp_SetForeColor()

		End If
		'Set Focus to the active Tree
		TreeUP.Select()
		' Set even when the dialog was cancelled, so closing the form may still ask to save.
		blnAskForSaveChanges = True
		Exit Sub
' On any error, control reaches here without setting blnAskForSaveChanges. The error is reported
' under this routine's name, and the cursor is reset to the default.
ErrHandler: 'Jump to this line when an error occurs
		'call error handler
		gp_ErrHandler(Err.Number, ErrorToString(), "frmPreferences_cmdFG_Click", False, True)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
End Class
