Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.data.oledb
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinToolbars
Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

	Public Shared Property DefInstance() As frmBudg
		Get
			' Creates a new form when none exists or the last one was disposed;
			' m_InitializingDefInstance is True only while the constructor runs.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmBudg()
				m_InitializingDefInstance = False
			End If
			' fbAllowRead is shared, so it keeps its last value across instances. It is set only
			' by fp_SetBudgetSecurity, and while it is False the getter drops the instance and
			' returns Nothing.
			If Not fbAllowRead Then
				m_vb6FormDefInstance = Nothing
				DefInstance = m_vb6FormDefInstance
			Else
				DefInstance = m_vb6FormDefInstance
			End If
		End Get
		Set(ByVal Value As frmBudg)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	''' <summary>
	''' Loads the form in a fixed order: connection, security, window bounds, command connections,
	''' lookup combos, budget details, then binding and grid sorting.
	''' </summary>
	Private Sub fp_FormLoad()
		Try
			fb_isFormLoaded = False
			
			gs_Formload = "BUDGET"
			' The global connection must be open before the commands below take cnGlobal and
			' before any fill runs.
			Call gp_cnGlobal(True)
			Call gp_SetTabs(tabBudget)
			
			' A denied read right throws CustomException, so the form closes before any data is
			' loaded or any binding is made.
			Try '' Try to set access for form
				
				Call fp_SetBudgetSecurity()
				
				Me.Text = gs_Budget_Cuslabels(0)
				Label1.Text = Replace(Label1.Text, "Budget", gs_Budget_Cuslabels(0))
				Call fp_AssignToolTips()
			Catch excep As CustomException
				Me.Close()
				Exit Sub
			End Try
			
			' A stored State of "2" restores the window maximized. Any other value, or no value,
			' applies the saved bounds, which default to 0, 0, 668, 352.
			If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then 
				Me.SetBounds(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "668"), GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "height", "352"))
				System.Windows.Forms.Application.DoEvents()
			Else
				Me.WindowState = FormWindowState.Maximized 
			End If
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			
			cmdSelectActivity.Connection = cnGlobal
						cmdInserttActivity.Connection = cnGlobal
						cmdUpdateActivity.Connection = cnGlobal
						cmdDeleteActivity.Connection = cnGlobal
			OleDbDeleteCommand1.Connection = cnGlobal
			OleDbSelectCommand1.Connection = cnGlobal
			OleDbUpdateCommand1.Connection = cnGlobal
			OleDbInsertCommand1.Connection = cnGlobal
			
			
			' Under Option Strict Off the stored string, "False" by default, is converted to
			' Boolean implicitly.
			chkShowVendors.Checked = GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "chkShowVendors", "False")
			
			Call fp_PopulateComboEmployeeWithGroup()
			Call fp_PopulateCombosDropDowns()
			Call fp_GetBudgetDetails()
			Call fp_SetMaxLength()
			
			
			' fp_PopulateCombosDropDowns assigns cMgr and suspends it, so binding resumes only
			' after the budget details are loaded.
			cMgr.ResumeBinding()
			System.Windows.Forms.Application.DoEvents()
			Call gp_MakeEnterActLikeTab(gridBudgetActivity)
			Call gp_MakeEnterActLikeTab(gridBudgetExpense)
			System.Windows.Forms.Application.DoEvents()
			Call gp_SortFromRegistry(Me.gridBudgetActivity, Me.Name, "RECORDSOURCEBUDA", "RECORDSORTBUDA", "EmployeeID")
			Call gp_SortFromRegistry(Me.gridBudgetExpense, Me.Name, "RECORDSOURCEOFBUDE", "RECORDSORTOFBUDE", "EmployeeID")
			
			' The flag turns True only after the saved sort order has been applied.
			fb_isFormLoaded = True
			' BeforeSortChange is switched off only after the registry sort has been applied.
			gridBudgetActivity.EventManager.SetEnabled(GridEventIds.BeforeSortChange, False)
			gridBudgetExpense.EventManager.SetEnabled(GridEventIds.BeforeSortChange, False)
			
			'' to implement ToolbarsManager tool
			If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then TB.Toolbars(0).DockedPosition = DockedPosition.Top
			System.Windows.Forms.Cursor.Current = Cursors.Default
			
		Catch excep As System.Exception
			Call gp_ExceptionHandler(excep, False, True)
			System.Windows.Forms.Cursor.Current = Cursors.Default
			
		End Try
	End Sub
	
	
	''' <summary>
	''' Does nothing when security is off, so the shared and global rights keep whatever values they
	''' already had. The supervisor gets every right, and the toolbar tools are left as they are.
	''' </summary>
	Private Sub fp_SetBudgetSecurity()
		
		If gb_SecurityOn = False Then Exit Sub
		''For supervisor log in - all rights given
		If gs_UserID.Trim.ToUpper = "SUPERVISOR" Then
			fbAllowRead = True
			gbAllowUpdPostedBudg = True
			gbRUDNurBudg = False
			gbAllowUpdate = True
			gbAllowDeleteBudg = True
			gbAllowAddNew = True
			gbAllowDelete = True
			gbAllowPrint = True
		Else
			fbAllowRead = True ''Default setting
			' Index 0 is the read right. A value of 0 shows a message, clears the status bar text
			' and throws CustomException to abort the load.
			If Not IsDBNull(gi_BudgetSec(0)) Then
				If CDbl(gi_BudgetSec(0)) = 0 Then
					MessageBox.Show("You don't have proper permission to access this Module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
					frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
					fbAllowRead = False
					
					Throw New CustomException()
				Else
					fbAllowRead = True
				End If
			End If
			''Allow Updating Posting Budgets
			If CDbl(gi_BudgetSec(7)) = 1 Then
				gbAllowUpdPostedBudg = True
				chkApprove.Enabled = True
			Else
				gbAllowUpdPostedBudg = False
				chkApprove.Enabled = False
			End If
			''Allow Read Update Delete only their budgets
			If CDbl(gi_BudgetSec(5)) = 1 Then
				gbRUDNurBudg = False
			Else
				gbRUDNurBudg = True
			End If
			''Allow Updating
			If CDbl(gi_BudgetSec(1)) = 0 Then
				gridBudgetActivity.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
				gridBudgetExpense.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
				txtDesc.Enabled = False
				cmbBudgStatus.Enabled = False
				cmbEmpID.Enabled = False
				cmbFS.Enabled = False
				cmbEFS.Enabled = False
				mskMisc.Enabled = False
				TB.Tools("kSave").SharedProps.Enabled = False
				gbAllowUpdate = False
			Else
				gbAllowUpdate = True
			End If
			''Allow Delete a budget
			If CDbl(gi_BudgetSec(2)) = 1 Then
				gbAllowDeleteBudg = True
				TB.Tools("kDeleteBudget").SharedProps.Enabled = True
			Else
				gbAllowDeleteBudg = False
				TB.Tools("kDeleteBudget").SharedProps.Enabled = False
			End If
			''Allow Add A New Budget
			If CDbl(gi_BudgetSec(3)) = 1 Then
				gbAllowAddNew = True
				TB.Tools("kNew").SharedProps.Enabled = True
			Else
				gbAllowAddNew = False
				TB.Tools("kNew").SharedProps.Enabled = False
			End If
			''Allow Delete Budget Detail
			If CDbl(gi_BudgetSec(4)) = 1 Then
				TB.Tools("kDelete").SharedProps.Enabled = True
				gbAllowDelete = True
			Else
				gridBudgetActivity.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
				gridBudgetExpense.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
				TB.Tools("kDelete").SharedProps.Enabled = False
				gbAllowDelete = False
			End If
			''Allow Print
			If CDbl(gi_BudgetSec(6)) = 1 Then
				TB.Tools("kPrint").SharedProps.Enabled = True
				MnuBud.Tools("Export").SharedProps.Enabled = True
				gbAllowPrint = True
			Else
				TB.Tools("kPrint").SharedProps.Enabled = False
				MnuBud.Tools("Export").SharedProps.Enabled = False
				gbAllowPrint = False
			End If
			''Organizing Employee Combo to restrict access
			''if number of paidusers is less than 5 then all employee based combos are visible
			If gvi_NumOfPaidUsers < 5 Then
				fb_SkipEmployeeControl = True
			ElseIf CDbl(gi_BudgetSec(8)) = 1 Then 
				fb_SkipEmployeeControl = True
			Else
				fb_SkipEmployeeControl = False
			End If
			' Invoice creation needs the main, bill review open and bill review index 3 rights; a
			' 0 in any one of them disables it.
			If gb_SecurityOn And (CDbl(gi_MainSec(1)) = 0 Or CDbl(gi_BillReviewSec(0)) = 0 Or CDbl(gi_BillReviewSec(3)) = 0) Then
				TB.Tools("kCreateInvoice").SharedProps.Enabled = False
			End If
			If gb_SecurityOn And (CDbl(gi_MainSec(33)) = 0 Or CDbl(gi_EstimateSec(0)) = 0 Or CDbl(gi_EstimateSec(3)) = 0) Then
				TB.Tools("kConvertEstimate").SharedProps.Enabled = False
			End If
		End If
	End Sub
	
	''' <summary>
	''' Fills the lookup combos, loads the visible budgets into "Budg" and binds the header
	''' controls. Binding is left suspended for fp_FormLoad to resume.
	''' </summary>
	Private Sub fp_PopulateCombosDropDowns()
		Dim lb_PopulationSuccess As Boolean

		Using lo_Adapter As System.Data.OleDb.OleDbDataAdapter = Nothing
		Try
			
			Dim ls_str As String
			Dim i As Integer
			Dim lirow As System.Data.DataRow
			
			
			''Employeeclassofcombo is exclusively managed using another procedure fp_PopulateComboEmployeeWithGroup()
			lb_PopulationSuccess = fp_PopulateComboEmployee()
			lb_PopulationSuccess = fp_PopulateComboEmpGroup()
			lb_PopulationSuccess = fp_PopulateComboActivityGroup()
			lb_PopulationSuccess = fp_PopulateComboExpenseGroup()
			lb_PopulationSuccess = fp_PopulateComboFeeSched()
			lb_PopulationSuccess = fp_PopulateComboExpSched()
			''ActivityID combo depends on Activity Group and
			''expenseID combo depends on ExpenseGroup to limit down
			''their organization and in user choice.
			''Hence for this constraints they are being populated in the
			''individual after-commit event of the combos
			lb_PopulationSuccess = fp_PopulateComboActivity()
			lb_PopulationSuccess = fp_PopulateComboExpense()
			lb_PopulationSuccess = fp_PopulateComboActivityWithGroup()
			lb_PopulationSuccess = fp_PopulateComboExpenseWithGroup()
			''Budget combo box holds all the distinct BUDGETID written in the budget tables
			''in the employeeclass that user earns rights to see
			''The table only holds distinct value of budget Id(FK of this table)due to restraint put
			''but all the employee's used in this budget need not be member of the employeeclass of the user
			
			If gbRUDNurBudg = True Then
				' Estimates are always excluded. The ? placeholder is positional, so the single
				' parameter added below fills it whatever its name.
				ls_str = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status," & " LastUpdated, QBLinkID, isLocked, IsEstimate" & " FROM Budget WHERE EmployeeID=?" & " AND IsEstimate=0" & " ORDER BY BudgetID;"
			Else
				ls_str = "SELECT BudgetID, BudgetGroupDesc, FSID, FSExpID, BudgetMiscAmt, EmployeeID, Status, " & " LastUpdated, QBLinkID, isLocked, IsEstimate" & " FROM Budget WHERE IsEstimate=0 ORDER BY BudgetID;"
			End If
			Dim lcmd_Budget As New OleDb.OleDbCommand(ls_str, cnGlobal)
			' Appending "" turns a Nothing user ID into an empty string.
			If gbRUDNurBudg = True Then lcmd_Budget.Parameters.AddWithValue("@EmployeeID", gs_UserID & "")
			dAdapterGen = New System.Data.OleDb.OleDbDataAdapter(lcmd_Budget)
			' The command builder generates the update command used just below from this SELECT.
			cmdBldr = New System.Data.OleDb.OleDbCommandBuilder(dAdapterGen)
			
			dAdapterGen.Fill(dsBudget, "Budg")
			
			' Null isLocked values are written back as 0 before binding, so chkApprove's Checked
			' binding always receives a number.
			For i = 0 To dsBudget.Tables("Budg").Rows.Count - 1
				lirow = dsBudget.Tables("Budg").Rows(i)
				If IsDBNull(lirow.Item("isLocked")) Then
					lirow.BeginEdit()
					lirow.Item("isLocked") = 0
					lirow.EndEdit()
				End If
				
			Next 
			dAdapterGen.Update(dsBudget.Tables("Budg"))
			' The schema goes into the separate "BudgSch" table, so "Budg" keeps the filled rows
			' as they are.
			dAdapterGen.FillSchema(dsBudget, System.Data.SchemaType.Source, "BudgSch")
			
			
			dropdownEmpID.ValueMember = "EmployeeID"
			dropdownEmpID.DisplayMember = "EmployeeID"
			'Detail combobox for Employee
			EmployeeDropDown.ValueMember = "EmployeeID"
			EmployeeDropDown.DisplayMember = "EmployeeID"
			
			'Detail combobox for activity
			'' Updated combo to show ActivityID only
			ActivityDropDown.ValueMember = "ActivityID"
			ActivityDropDown.DisplayMember = "ActivityID"
			'' updated dropdown to Expense ID to match the combo box
			'Detail combobox for Expense
			ExpenseDropDown.ValueMember = "ExpID"
			ExpenseDropDown.DisplayMember = "ExpID"
			'Detail combobox for Employee
			dropdownEmpGroup.ValueMember = "EGID"
			dropdownEmpGroup.DisplayMember = "EGID"
			
			'Detail combobox for activity
			'' Updated combo to show ActivityID only
			dropdownActivity.ValueMember = "ActivityID"
			dropdownActivity.DisplayMember = "ActivityID"
			'' FEE Calculation Change
			''AG Tracks association of Activity with Employee, Activity and Employee combo check for
			''this combination for valid value check
			dropdownAG.ValueMember = "AGID"
			dropdownAG.DisplayMember = "AGID"
			
			''Set Data bindings for the rest of the controls not bound with the grid
			''No need to define a formset
			cmbBudgetID.DataSource = dsBudget.Tables("Budg")
			
			'' updated dropdown to Expense ID to match the combo box
			'Detail combobox for Expense
			dropdownExpense.ValueMember = "ExpID"
			dropdownExpense.DisplayMember = "ExpID"
			'Detail combobox for Expense
			dropdownExpenseGroup.ValueMember = "XGID"
			dropdownExpenseGroup.DisplayMember = "XGID"
			''END OF Expense combo
			
			txtDesc.DataBindings.Add("Text", dsBudget.Tables("Budg"), "BudgetGroupDesc")
			cmbFS.DataBindings.Add("Text", dsBudget.Tables("Budg"), "FSID")
			cmbEFS.DataBindings.Add("Text", dsBudget.Tables("Budg"), "FSExpID")
			' On an empty table Rows(0) throws; the error is swallowed and both combos keep their
			' current text.
			Try '' Error arises when navigating through records with empty data. Setting text field manually to avoid DBsetting error.
				cmbFS.Text = dsBudget.Tables("Budg").Rows(0).Item("FSID") & ""
				cmbEFS.Text = dsBudget.Tables("Budg").Rows(0).Item("FSExpID") & ""
			Catch excep As System.Exception
			End Try
			
			cmbEmpID.DataBindings.Add("Text", dsBudget.Tables("Budg"), "EmployeeID")
			chkApprove.DataBindings.Add("Checked", dsBudget.Tables("Budg"), "isLocked")
			
			Call fp_CurrencyBinding()
			cmbBudgStatus.DataBindings.Add("Text", dsBudget.Tables("Budg"), "Status")
			' Binding is suspended until fp_FormLoad has loaded the details and calls
			' ResumeBinding.
			cMgr = Me.BindingContext.Item(dsBudget.Tables("Budg"))
			cMgr.SuspendBinding()
			''If the record that the user deleted was the last record, key field
			''of the combobox (BudgetID) needs to be explicitly assigned after deletion
			If dsBudget.Tables("Budg").Rows.Count > 0 Then
				cmbBudgetID.Text = Trim(cmbBudgetID.Rows(0).Cells("BudgetID").Text)
			End If
			' With no budgets there is nothing to save or delete, so these tools are disabled
			' whatever the rights allow.
			If dsBudget.Tables("Budg").Rows.Count < 1 Then
				TB.Tools("kDelete").SharedProps.Enabled = False
				TB.Tools("kDeleteBudget").SharedProps.Enabled = False
				TB.Tools("kSave").SharedProps.Enabled = False
			End If
			
		Catch excep As System.Exception
			Call gp_ExceptionHandler(excep, False, True)
			
		End Try
		End Using
		
	End Sub
	
	Private Sub cmdClose_Click()
		On Error GoTo ErrHandler
		
		Call Me.Close()
		Exit Sub
ErrHandler: 
		With Err
			Call gp_ErrHandler(.Number, .Description, "frmBudg_cmdClose_Click")
		End With
		' The cursor is reset only on the error path; a normal close exits before this line.
		Cursor.Current = Cursors.Default
	End Sub
	
End Class
