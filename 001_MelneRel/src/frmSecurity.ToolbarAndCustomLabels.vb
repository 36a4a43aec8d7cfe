' Handles the security form's toolbar commands, tab switching, copy-target options, employee list
' loading and the relabeling of permission tree nodes with user-defined labels, plus form load and
' a timed data refresh. Toolbar clicks arrive in TB_ToolClick and are sent by tool key to the
' button handlers, and selecting a copy option enables exactly one target combo. The employee
' lists share the f_daCommon adapter and the f_dsCommon tables "Emp" and "EmpOnly". Form load
' stamps f_dtLastRefreshed, and fp_AutoRefreshData later compares that stamp with the global
' change times to decide which combos to reload.
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmSecurity
	Inherits System.Windows.Forms.Form
	'have been checked or unchecked. Click changes it. And then the AfterSubNodeChecked and
	'AfterSubNodeUnchecked check for the flag, and if true, the changes are saved into the 
	'database/
	
	'queries

	Private Sub gridMod_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridMod.AfterSortChange
        ' After the user re-sorts the module grid, the grid is put back into edit mode on its
        ' active cell.
        gridMod.PerformAction(UltraWinGrid.UltraGridAction.EnterEditMode)
    End Sub
	
	''' <summary>
	''' Opens the template dialog for the employee shown in cmbEmpId. When the dialog ends with
	''' SelectedAction = 1, the employee selection handler runs again for the same combo text.
	''' </summary>
	Private Sub cmdNSS_Click()
		' Starts as Nothing so the Finally block can tell whether the dialog was ever created, for
		' example when the constructor throws.
		Dim frmNSS As frmSecurityTemplate = Nothing
		Try
			frmNSS = New frmSecurityTemplate()
			frmNSS.SelectedUser = Trim(cmbEmpId.Text)
			frmNSS.ShowDialog()
			
			If frmNSS.SelectedAction = 1 Then
				cmbEmpId_AfterCloseUp(cmbEmpId, EventArgs.Empty)
			End If
			
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		Finally 
            ' The dialog is disposed whether it closed normally or an exception was raised.
            If Not IsNothing(frmNSS) Then
                frmNSS.Dispose()
            End If
        End Try
	End Sub
	
	''' <summary>
	''' Choosing the tab at index 1 immediately switches the selection back to the "Standard" tab
	''' and only shows a message.
	''' </summary>
	Private Sub TabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles TabControl1.SelectedTabChanged
		Dim icount As Integer
		
		'VC
		If TabControl1.SelectedTab.Index = 1 Then
			TabControl1.SelectedTab = TabControl1.Tabs("Standard")
			MsgBox("Custom Security Setting feature not available in this version of BillQuick.", MsgBoxStyle.Information, "Message")
			Return
		End If
		
		Try
			If TabControl1.SelectedTab.Index = 1 Then
				' The root node is expanded first so its category children exist in expanded form.
				' Then only the categories that are already expanded get filled by fp_FillNode.
				If Not trvSecurity.Nodes.Item(0).Expanded Then
					trvSecurity.Nodes.Item(0).Expanded = True
				End If
				
				For icount = 0 To trvSecurity.Nodes.Item(0).Nodes.Count - 1
					If trvSecurity.Nodes.Item(0).Nodes.Item(icount).Expanded Then
						fp_FillNode(trvSecurity.Nodes.Item(0).Nodes.Item(icount))
					End If
				Next 
			ElseIf cmbEmpId.Text <> "" Then
				' When the user leaves the custom tab with an employee chosen, each expanded
				' category is saved through fp_SaveTreeData. fb_CheckChange is read on every pass,
				' so nothing is saved while it is False.
				For icount = 0 To trvSecurity.Nodes.Item(0).Nodes.Count - 1
					If fb_CheckChange Then
						If trvSecurity.Nodes.Item(0).Nodes.Item(icount).Expanded Then
							fp_SaveTreeData(trvSecurity.Nodes.Item(0).Nodes.Item(icount))
						End If
					End If
				Next 
				' The grid is rebuilt only if it already had rows before this call. BeginUpdate
				' and EndUpdate stop the grid from repainting while fp_PopulateParentNode refills
				' it.
				If gridMod.Rows.Count > 0 Then
					gridMod.BeginUpdate()
					fp_PopulateParentNode(cmbEmpId.Text, False)
					gridMod.EndUpdate()
					gridDescription.BeginUpdate()
					' The first row is selected and activated so that a current module row exists
					' after the rebuild.
					gridMod.Rows(0).Selected = True
					gridMod.Rows(0).Activated = True
					gridDescription.EndUpdate()
				End If
			End If
		Catch ex As Exception
			gp_ExceptionHandler(ex, False, True)
		End Try
	End Sub
	
	''' <summary>
	''' Sends each toolbar tool key to its handler. Keys not listed here are ignored.
	''' </summary>
	Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
		Select Case e.Tool.Key
			Case "kHelp"
				cmdHelp_Click()
			Case "kPrint"
				cmdPrint_Click()
			Case "kReset"
				cmdReset_Click()
			Case "kSave"
				cmdUpdate_Click()
			Case "kNSS"
				cmdNSS_Click()
			Case "kSelectAll"
				cmdCheckAll_Click()
			Case "kUnSelect"
				cmdUnCheck_Click()
			Case "kClose"
				cmdClose_Click()
			Case "kCopyTo"
				' kCopyTo is a state button. When it is checked, the tab control shrinks by
				' GroupBox1's height to make room for the copy controls. When it is unchecked, the
				' same height is added back, so the height is restored as long as checks and
				' unchecks alternate.
				If CType(TB.Tools.Item("kCopyTo"), StateButtonTool).Checked = True Then
					TabControl1.Height = TabControl1.Height - GroupBox1.Height
					' Checking the employee option runs fp_HideCopyControls through its
					' CheckedChanged event. The next line enables the combo directly because no
					' event fires if the option was already checked.
					optApplyToEmp.Checked = True
					cmbApplyEmp.Enabled = True
					cmbApplyEmp.Focus()
				Else
					TabControl1.Height = TabControl1.Height + GroupBox1.Height
				End If
			Case "kReportSecurity"
				fp_ReportSecurity()
		End Select
	End Sub
	
	''' <summary>
	''' Gated on gvi_NumOfPaidUsers. A value of 1 gives the first message, and any other value below
	''' 5 gives the second, so 3 paid users are stopped here. At 5 or more the dialog opens, unless
	''' the chosen employee is SUPERVISOR.
	''' </summary>
	Private Sub fp_ReportSecurity()
		'VC
		If gvi_NumOfPaidUsers = 1 Then
			MsgBox("This feature is not available in BillQuick Lite", MsgBoxStyle.Information, "Message")
			Return
		ElseIf gvi_NumOfPaidUsers < 5 Then
			MsgBox("This feature is not available in BillQuick Basic", MsgBoxStyle.Information, "Message")
			Return
		Else
			' UCase makes the SUPERVISOR comparison case-insensitive, so "supervisor" is also
			' refused.
			If UCase(cmbEmpId.Text) = "SUPERVISOR" Then
				MsgBox("Security for Supervisor account cannot be changed.", MsgBoxStyle.Information, "BillQuick")
				Return
			End If
			' The default form instance is reused, so its employee label is set again before every
			' ShowDialog.
			My.Forms.frmReportSecurity.lblEmployeeID.Text = cmbEmpId.Text
			My.Forms.frmReportSecurity.ShowDialog()
			Return
		End If
	End Sub
	
	''' <summary>
	''' A single handler serves all four copy options. Unchecking the old option also raises
	''' CheckedChanged, so only the newly checked option acts. Checked and Name are read late-bound
	''' from sender because Option Strict is Off.
	''' </summary>
	Private Sub optApplyToDept_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optApplyToEmp.CheckedChanged, optApplyToGrp.CheckedChanged, optApplyToTitle.CheckedChanged, optApplyToDept.CheckedChanged
		If sender.Checked Then
			fp_HideCopyControls(sender.Name)
		End If
	End Sub
	
	''' <summary>
	''' All four combos are disabled first, and then the one matching the option's control name is
	''' enabled. A name that matches no case leaves every combo disabled.
	''' </summary>
	Private Sub fp_HideCopyControls(ByVal pSelection As String)
		'Depending upon the option selected hides all other copy controls
        cmbApplyEmp.Enabled = False
        CmbApplyDept.Enabled = False
		cmbApplyEmpGrp.Enabled = False
		cmbApplyTitle.Enabled = False
		
		Select Case pSelection
			Case "optApplyToEmp"
                cmbApplyEmp.Enabled = True
			Case "optApplyToDept"
				CmbApplyDept.Enabled = True
			Case "optApplyToGrp"
				cmbApplyEmpGrp.Enabled = True
			Case "optApplyToTitle"
                cmbApplyTitle.Enabled = True
		End Select
	End Sub
	
	''' <summary>
	''' Loads the employee lists for the selector and for the copy target. Users restricted by
	''' gi_SecuritySec(4) = 1, other than SUPERVISOR, see only their own record. Everyone else gets
	''' a list filtered by the cmbView choice and ordered by EmployeeID.
	''' </summary>
	Private Sub fp_FillEmployeeCombo()
		Dim lRowEmp As DataRow
		Dim lstrSQL As String
		Dim lblnUserOnly As Boolean
		
		If gi_SecuritySec(4) = 1 And gs_UserID.ToUpper <> "SUPERVISOR" Then
			lstrSQL = "Select EmployeeId,EmpFName,EmpLName FROM Employee "
			' OleDb placeholders are positional. The single ? here is filled by the value added
			' further down, and the parameter's name does not matter.
			lstrSQL = lstrSQL & "WHERE EmployeeID = ?;"
			lblnUserOnly = True
		Else
			lstrSQL = "Select EmployeeID,EmpFName,EmpLName FROM Employee "
			' View text that matches none of these cases adds no WHERE clause, so the query
			' behaves the same as "All".
			If Trim(cmbView.Text) = "All" Then
				lstrSQL = lstrSQL & " "
			ElseIf Trim(cmbView.Text) = "BillQuick Users" Then 
                lstrSQL = lstrSQL & " WHERE ( BQUser = -1) "

            ElseIf Trim(cmbView.Text) = "Vendors" Then
                lstrSQL = lstrSQL & " WHERE (IsSub = -1 ) "

            ElseIf Trim(cmbView.Text) = gs_Employee_CusLabels(0) & "s" Then
                lstrSQL = lstrSQL & " WHERE ( IsSub <> -1) "

			End If
			lstrSQL = lstrSQL & "ORDER BY EmployeeID ;"
		End If
		
		' A new adapter is created on each call and kept in f_daCommon. The parameter is attached
		' only in the restricted case, the one with a placeholder.
		f_daCommon = New OleDb.OleDbDataAdapter(lstrSQL, cnGlobal)
		If lblnUserOnly Then
			f_daCommon.SelectCommand.Parameters.AddWithValue("?", gs_UserID)
		End If
		' Fill adds rows to a table that already exists, so each table is cleared first to stop
		' repeated calls from piling up duplicate rows.
		If f_dsCommon.Tables("Emp") IsNot Nothing Then
			f_dsCommon.Tables("Emp").Clear()
		End If
		
		f_daCommon.Fill(f_dsCommon, "Emp")
		
		'VC-2334
		If Not f_dsCommon.Tables("EmpOnly") Is Nothing Then
			f_dsCommon.Tables("EmpOnly").Clear()
		End If
		
		' The same query fills a second table. Because only "Emp" gets the extra SUPERVISOR row
		' below, the copy-target combo never offers that account.
		f_daCommon.Fill(f_dsCommon, "EmpOnly")
		
		' This is a fix for the strange bug where I wasn't able to change the selected data
		' in these combo boxes
		cmbApplyEmp.DataSource = Nothing
		cmbApplyEmp.DataSource = f_dsCommon.Tables("EmpOnly")
		
		' The extra row is built from the "Emp" schema. It is added when gi_SecuritySec(4) = 0 or
		' the user is SUPERVISOR. With a value such as 2 and a normal user, the full list loads
		' but no SUPERVISOR row is added.
		lRowEmp = f_dsCommon.Tables("Emp").NewRow
		
		If gi_SecuritySec(4) = 0 Or UCase(gs_UserID) = "SUPERVISOR" Then
			lRowEmp.Item("EmployeeID") = "SUPERVISOR"
			lRowEmp.Item("EmpLName") = "Account"
			lRowEmp.Item("EmpFName") = "Built-in"
			
			' The row is added after the ORDER BY results, so it sits at the end of the table.
			f_dsCommon.Tables("Emp").Rows.Add(lRowEmp)
		End If
		
		' The binding is cleared and then set again, so cmbEmpId picks up the table with the added
		' row.
		cmbEmpId.DataSource = Nothing
		cmbEmpId.DataSource = f_dsCommon.Tables("Emp")
	End Sub
	
	''' <summary>
	''' Replaces the fixed captions of permission tree nodes with the user-defined singular labels
	''' held in index 0 of the gs_*_CusLabels arrays. Nodes are found by key and only their Text
	''' changes, so later lookups by key still work. Each key used here must exist in the tree,
	''' because the node returned is used without a check.
	''' </summary>
	Private Sub fp_ApplyCustomLabels()
		Dim lnode As Infragistics.Win.UltraWinTree.UltraTreeNode
		
		' The link caption uses the employee label as well, for example "Turn On Staff Control
		' (one click)".
		lnkEmpControlOn.Text = "Turn On " & gs_Employee_CusLabels(0) & " Control (one click)"
		
		With trvSecurity
			'Main Level Screens
			lnode = .GetNodeByKey("kActivityNode")
			' This first group uses the k...Node keys. A second group below is keyed by the
			' English captions and gets the same text, except for these differences: the company
			' node reads "Information" here but "Screen" below, and the estimate node here gets
			' the bare label with no suffix.
			lnode.Text = gs_ActivityCode_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kBudgetNode")
			lnode.Text = gs_Budget_Cuslabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kClientNode")
			lnode.Text = gs_Client_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kCompanyNode")
			lnode.Text = gs_Company_CusLabels(0) & " Information"
			
			lnode = .GetNodeByKey("kTimeEntryNode")
			lnode.Text = gs_TimeEntry_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kEmpNode")
			lnode.Text = gs_Employee_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kELNode")
			lnode.Text = gs_ExpenseLog_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kProjectNode")
			lnode.Text = gs_Project_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kECNode")
			lnode.Text = gs_ExpenseCode_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kVendorNode")
			lnode.Text = gs_Vendor_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("kProjectControlNode")
			lnode.Text = gs_Project_CusLabels(0) & " Control"

            lnode = .GetNodeByKey("kEstimateNode")
            lnode.Text = gs_Estimate_Cuslabels(0)
			
			' These keys are the original English captions, and they stay fixed while the
			' displayed text follows the custom labels.
			lnode = .GetNodeByKey("Activity Screen")
			lnode.Text = gs_ActivityCode_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Budget Screen")
			lnode.Text = gs_Budget_Cuslabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Client Screen")
			lnode.Text = gs_Client_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Company Information")
			lnode.Text = gs_Company_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Time Entry")
			lnode.Text = gs_TimeEntry_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Employee Screen")
			lnode.Text = gs_Employee_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Expense Log")
			lnode.Text = gs_ExpenseLog_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Project Screen")
			lnode.Text = gs_Project_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Expense Code Screen")
			lnode.Text = gs_ExpenseCode_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Vendor Screen")
			lnode.Text = gs_Vendor_CusLabels(0) & " Screen"
			
			lnode = .GetNodeByKey("Project Control")
			lnode.Text = gs_Project_CusLabels(0) & " Control"

            lnode = .GetNodeByKey("Estimates")
            lnode.Text = gs_Estimate_Cuslabels(0) & " Screen"
			
			'Now the actual functions that need to be customized
			lnode = .GetNodeByKey("Activity Group Read")
			lnode.Text = gs_ActivityCode_CusLabels(0) & " Group Read"
			
			lnode = .GetNodeByKey("Activity Group Update")
			lnode.Text = gs_ActivityCode_CusLabels(0) & " Group Update"
			
			lnode = .GetNodeByKey("Activity Group Add New")
			lnode.Text = gs_ActivityCode_CusLabels(0) & " Group Add New"
			
			lnode = .GetNodeByKey("Allow Read, Update, Delete for all Employee data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Allow Billing of Other Manager's Projects")
			' Plurals are formed by appending "s", so a project label "Job" becomes "Allow Billing
			' of Other Manager's Jobs".
			lnode.Text = "Allow Billing of Other Manager's " & gs_Project_CusLabels(0) & "s"
			
			lnode = .GetNodeByKey("View Expense Details")
			lnode.Text = "View " & gs_ExpenseCode_CusLabels(0) & " Details"
			
			lnode = .GetNodeByKey("Allow Delete Budget")
			' Concatenating the empty string adds nothing, so the text is just "Allow Delete "
			' followed by the label.
			lnode.Text = "Allow Delete " & gs_Budget_Cuslabels(0) & ""
			
			lnode = .GetNodeByKey("Delete Budget Row")
			lnode.Text = "Delete " & gs_Budget_Cuslabels(0) & " Row"
			
			lnode = .GetNodeByKey("Allow Read, Update, Delete When Employee is Manager")
			lnode.Text = "Allow Read, Update, Delete When " & gs_Employee_CusLabels(0) & " is Manager"
			
			' This key ends with a space, and it must match the tree's key exactly, trailing space
			' included.
			lnode = .GetNodeByKey("Allow Update Approved Budgets ")
			lnode.Text = "Allow Update Approved " & gs_Budget_Cuslabels(0) & "s"
			
			lnode = .GetNodeByKey("Allow Client Group Read")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Group Read"
			
			lnode = .GetNodeByKey("Allow Client Group Update")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Group Update"
			
			lnode = .GetNodeByKey("Allow Client Group Delete")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Group Delete"
			
			lnode = .GetNodeByKey("Allow Client Group New")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Group New"
			
			lnode = .GetNodeByKey("Allow Client Contact Read")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Contact Read"
			
			lnode = .GetNodeByKey("Allow Client Contact Update")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Contact Update"
			
			lnode = .GetNodeByKey("Allow Client Contact Delete")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Contact Delete"
			
			lnode = .GetNodeByKey("Allow Client Contact New")
			lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Contact New"
			
			lnode = .GetNodeByKey("Allow Auto Add Project")
			lnode.Text = "Allow Auto Add " & gs_Project_CusLabels(0) & ""
			
			' Prefixes such as TE, EL, IR, Pay, Proj and Vendor keep keys unique across
			' categories, while several of these nodes display the same text, "Allow Read, Update,
			' Delete for all <label> data". The Emp and Timer variants keep their prefix in the
			' displayed text.
			lnode = .GetNodeByKey("Allow TE Read, Update, Delete for all Employee data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Allow to Approve Time Entry")
			lnode.Text = "Allow to Approve " & gs_TimeEntry_CusLabels(0) & ""
			
			lnode = .GetNodeByKey("Allow Edit Billed Time Entries")
			lnode.Text = "Allow Edit Billed " & gs_TimeEntry_CusLabels(0)
			
			lnode = .GetNodeByKey("Allow Edit Approved Time Entries")
			lnode.Text = "Allow Edit Approved " & gs_TimeEntry_CusLabels(0)
			
			lnode = .GetNodeByKey("Allow Edit Activity Description")
			lnode.Text = "Allow Edit " & gs_ActivityCode_CusLabels(0) & " Description"
			
			lnode = .GetNodeByKey("Allow Read, Update, Delete for all Employee Manager data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " Manager data"
			
			lnode = .GetNodeByKey("Allow Time Entry as Over Time")
			lnode.Text = "Allow " & gs_TimeEntry_CusLabels(0) & " as Over Time"

            lnode = .GetNodeByKey("Allow Emp Read, Update, Delete for all Employee data")
            lnode.Text = "Allow Emp Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Allow Emp Group Read")
			lnode.Text = "Allow " & gs_Employee_CusLabels(0) & " Group Read"
			
			lnode = .GetNodeByKey("Allow Emp Group Update")
			lnode.Text = "Allow " & gs_Employee_CusLabels(0) & " Group Update"
			
			lnode = .GetNodeByKey("Allow Emp Group Delete")
			lnode.Text = "Allow " & gs_Employee_CusLabels(0) & " Group Delete"
			
			lnode = .GetNodeByKey("Allow Emp Group New")
			lnode.Text = "Allow " & gs_Employee_CusLabels(0) & " Group New"

            lnode = .GetNodeByKey("Allow Emp Group Print")
            lnode.Text = "Allow " & gs_Employee_CusLabels(0) & " Group Print"
			
            lnode = .GetNodeByKey("Allow EL Read, Update, Delete for all Employee data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Approve When Employee is Manager")
			lnode.Text = "Approve When " & gs_Employee_CusLabels(0) & " is Manager"
			
			lnode = .GetNodeByKey("Allow Approve Expense Entries")
			lnode.Text = "Allow Approve " & gs_ExpenseCode_CusLabels(0) & " Entries"
			
			lnode = .GetNodeByKey("Allow EL Edit Activity Description")
			' This expense-log key that mentions activity is shown with the expense code label.
			lnode.Text = "Allow Edit " & gs_ExpenseCode_CusLabels(0) & " Description"
			
			lnode = .GetNodeByKey("Allow EL Read, Update, Delete for all Employee Manager data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " Manager data"
			
			lnode = .GetNodeByKey("Allow IR Read, Update, Delete for all Employee data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Allow Pay Read, Update, Delete for all Employee data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Allow Proj Read, Update, Delete for all Employee data")
			lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"
			
			lnode = .GetNodeByKey("Activity Reports")
			lnode.Text = gs_ActivityCode_CusLabels(0) & " Reports"
			
			lnode = .GetNodeByKey("Expense Code Report")
			lnode.Text = gs_ExpenseCode_CusLabels(0) & " Report"
			
			lnode = .GetNodeByKey("Client Reports")
			lnode.Text = gs_Client_CusLabels(0) & " Reports"
			
			lnode = .GetNodeByKey("Company Reports")
			lnode.Text = gs_Company_CusLabels(0) & " Reports"
			
			lnode = .GetNodeByKey("Employee Reports")
			lnode.Text = gs_Employee_CusLabels(0) & " Reports"
			
			lnode = .GetNodeByKey("Project Reports")
			lnode.Text = gs_Project_CusLabels(0) & " Reports"
			
			lnode = .GetNodeByKey("EC Activity Group Read")
			lnode.Text = gs_ExpenseCode_CusLabels(0) & " Group Read"
			
			lnode = .GetNodeByKey("EC Activity Group Add New")
			lnode.Text = gs_ExpenseCode_CusLabels(0) & " Group Add New"
			
			lnode = .GetNodeByKey("EC Activity Group Update")
			lnode.Text = gs_ExpenseCode_CusLabels(0) & " Group Update"

            lnode = .GetNodeByKey("Allow to Repair Time Entry Table")
            lnode.Text = "Allow to Repair " & gs_TimeEntry_CusLabels(0) & " Table"

            lnode = .GetNodeByKey("Allow to Repair Expense Log Table")
            lnode.Text = "Allow to Repair " & gs_ExpenseLog_CusLabels(0) & " Table"

            lnode = .GetNodeByKey("Allow Timer Read, Update, Delete for all Employee data")
            lnode.Text = "Allow Timer Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"

            'Security Screen Node Lables from Template Screen
            lnode = .GetNodeByKey("Allow Activity")
            ' These nodes carry the bare label after "Allow", for example "Allow Job" for a
            ' project label of "Job".
            lnode.Text = "Allow " & gs_ActivityCode_CusLabels(0)

            lnode = .GetNodeByKey("Allow Budget")
            lnode.Text = "Allow " & gs_Budget_Cuslabels(0)

            lnode = .GetNodeByKey("Allow Client")
            lnode.Text = "Allow " & gs_Client_CusLabels(0)

            lnode = .GetNodeByKey("Allow Client Contact")
            lnode.Text = "Allow " & gs_Client_CusLabels(0) & " Contact"

            lnode = .GetNodeByKey("Allow Employee")
            lnode.Text = "Allow " & gs_Employee_CusLabels(0)

            lnode = .GetNodeByKey("Allow Expense Log")
            lnode.Text = "Allow " & gs_ExpenseLog_CusLabels(0)

            lnode = .GetNodeByKey("Allow Project")
            lnode.Text = "Allow " & gs_Project_CusLabels(0)

            lnode = .GetNodeByKey("Allow Time Entry")
            lnode.Text = "Allow " & gs_TimeEntry_CusLabels(0)

            lnode = .GetNodeByKey("Allow Estimate")
            lnode.Text = "Allow " & gs_Estimate_Cuslabels(0)

            lnode = .GetNodeByKey("Allow Vendor Read, Update, Delete for all Employee data")
            lnode.Text = "Allow Read, Update, Delete for all " & gs_Employee_CusLabels(0) & " data"

            lnode = .GetNodeByKey("Allow to view all projects")
            lnode.Text = "Allow to view all " & gs_Project_CusLabels(0) & "s"

            lnode = .GetNodeByKey("Allow Delete Estimate")
            lnode.Text = "Allow Delete " & gs_Estimate_Cuslabels(0)

            lnode = .GetNodeByKey("Delete Estimate Row")
            lnode.Text = "Delete " & gs_Estimate_Cuslabels(0) & " Row"

            lnode = .GetNodeByKey("Allow Estimate Read, Update, Delete When Employee is Manager")
            lnode.Text = "Allow Read, Update, Delete When " & gs_Employee_CusLabels(0) & " is Manager"

            lnode = .GetNodeByKey("Allow Update Approved Estimates")
            lnode.Text = "Allow Update Approved " & gs_Estimate_Cuslabels(0) & "s"

		End With
	End Sub
	
	''' <summary>
	''' The load time is recorded first so that fp_AutoRefreshData reloads only the data changed
	''' after the form opened. Grid sorting comes from the registry, with ModuleName as the default
	''' column.
	''' </summary>
	Private Sub frmSecurity_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		f_dtLastRefreshed = Now
        Me.Tag = "Security"
		
		If Not objBQInstrumentGlobal Is Nothing Then
			objBQInstrumentGlobal.StartUsageTrack(Me.Name)
		End If
		
		gp_SortFromRegistry(gridMod, Me.Name, "RECORDSOURCE", "RECORDSORT", "ModuleName")
		
        ' The current user is preselected. The close-up handler is called directly because
        ' assigning Text does not close the dropdown, so the event would not fire.
        cmbEmpId.Text = gs_UserID

        Call cmbEmpId_AfterCloseUp(cmbEmpId, New System.EventArgs())
        cmbEmpId.Select()
        cmbEmpId.Focus()
        ' The employee id text is selected, so typing replaces it.
        cmbEmpId.Textbox.SelectAll()

        ' Int16 holds row indexes up to 32,767.
        Dim Rowindx As Int16
        If gridMod.Rows.Count > 0 Then
            ' Clear the Filter Conditions
            gridMod.Rows.ColumnFilters.ClearAllFilters()

            ' Add as the Main Row filtering condition
            gridMod.Rows.ColumnFilters(1).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, "Main")

            'Hide all the rows except visible rows those are filtered
            If gridMod.Rows.FilteredInRowCount > 0 Then

                If Not gridMod.Rows.GetRowAtVisibleIndex(0) Is Nothing Then

                    ' Column 1 is filtered to "Main" to find the first matching row. Its real
                    ' index is saved, the filters are cleared, and that one row is hidden while
                    ' all other rows stay visible. For example, if the "Main" row is row 3, it
                    ' shows at visible index 0, Rowindx becomes 3, and row 3 is hidden.
                    Rowindx = gridMod.Rows.GetRowAtVisibleIndex(0).Index

                    ' Clear the Filter Conditions
                    gridMod.Rows.ColumnFilters.ClearAllFilters()

                    ' Hide remaining rows
                    gridMod.Rows(Rowindx).Hidden = True

                Else
                    ' When no row matches "Main", the filter is simply removed and nothing is
                    ' hidden.
                    gridMod.Rows.ColumnFilters.ClearAllFilters()
                End If

            Else
                gridMod.Rows.ColumnFilters.ClearAllFilters()
            End If
        End If

	End Sub
    ''' <summary>
    ''' Opens the how-do-I menu just below and to the right of the link label's top-left corner,
    ''' offset 3 pixels across and 15 down.
    ''' </summary>
    Private Sub lnkHelpHowDoI_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpHowDoI.LinkClicked
        cmHowDoI.Show(lnkHelpHowDoI, New Point(3, 15))
    End Sub

    ''' <summary>
    ''' Each menu item opens a help topic by its number, with this form as owner.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        'VC
        gp_ShowHelp(203, Me)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        'VC
        gp_ShowHelp(143, Me)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        'VC
        gp_ShowHelp(348, Me)
    End Sub

    ''' <summary>
    ''' Reloads the employee and employee-group combos only when their global change time is later
    ''' than this form's last refresh. For example, a form refreshed at 10:00 reloads employees if
    ''' g_dtEmployee is 10:05. Nothing happens while blnIsLoading is set.
    ''' </summary>
    Private Sub fp_AutoRefreshData()
        Dim lbln_EmployeeNeedsUpdate As Boolean
        Dim lbln_EGNeedsUpdate As Boolean

        If blnIsLoading Then
            Exit Sub
        End If

        Try
            ' Both checks compare against the same stamp, so either combo, both or neither may
            ' reload in one call.
            If f_dtLastRefreshed < g_dtEmployee Then
                lbln_EmployeeNeedsUpdate = fp_PopulateEmpCombo()
            End If

            If f_dtLastRefreshed < g_dtEG Then
                lbln_EGNeedsUpdate = fp_FloodEmpGroupCombo()
            End If

        Catch ex As Exception

        Finally
            ' The stamp advances even when nothing reloaded or an exception was caught. A reload
            ' that failed therefore runs again only after the global change time moves past the
            ' new stamp.
            f_dtLastRefreshed = Now
        End Try

    End Sub

End Class
