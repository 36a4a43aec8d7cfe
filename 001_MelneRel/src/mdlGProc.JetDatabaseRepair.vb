' Repairs and normalizes the application's database through a fixed sequence of statements run on
' the shared cnGlobal connection. gp_RepairOtherTables branches on gs_DataProvider between
' server-style SQL ("SQL") and Jet syntax ("JET"). It rebuilds the time/expense union views and
' recomputes per-transaction extra amounts and running billed-to-date totals. It then trims key
' columns, turns single-space values into NULL, fills NULL defaults and repairs project parent
' links. Finally it reloads EmpSecurityTemplate from a template database in the application folder
' and, for Jet, recreates saved queries through DAO. Because the routine runs under On Error
' Resume Next, a failing statement is skipped and the later ones still run, so each step must
' stand on its own.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module mdlGProc

	
#Region "Posting"
#End Region 'Posting
	
#Region "Database Maintenance and setup for Jet databases"

	
	''' <summary>
	''' Runs every repair in a fixed order; several steps depend on an earlier one, so statements
	''' should not be reordered without checking what they read.
	''' </summary>
	Friend Sub gp_RepairOtherTables()
		'REPAIR OTHER TABLES
		
		On Error Resume Next
		
		' Holds each statement's text in turn, and in the error block it holds the message shown
		' to the user.
		Dim ls_msg As String
		' A single command object is reused for every statement; only CommandText and, for the
		' template reload, Parameters change between executions.
		Dim lcmd_RepairOther As New OleDbCommand
		' The command is bound to cnGlobal right after this call, so it has to come before the
		' With block.
		Call gp_cnGlobal(True)
		
		With lcmd_RepairOther
			.Connection = cnGlobal
			.CommandType = CommandType.Text
			' The timeout comes from a registry setting with "90" as its default text. If CInt
			' cannot convert the stored value, the assignment is skipped under Resume Next and the
			' command keeps its default timeout.
			.CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
		End With
		
		On Error Resume Next
		' ToUpper makes the provider test case-insensitive, so "sql" or "Sql" also take this
		' branch.
		If gs_DataProvider.ToUpper = "SQL" Then
			' The view is dropped before being created because CREATE VIEW fails on an existing
			' name. On a database where the view is absent, the DROP fails and is skipped.
			ls_msg = "DROP VIEW TimeExpenseUnionQuery;"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			' Both halves of the UNION ALL must return the same number of columns in the same
			' order, so expense fields are placed in time-entry positions. For example, ELChgAmt
			' lands in Amount, ExpID in ActivityID, and constants such as 0 AS aHours fill columns
			' one table lacks. DataTbl tags each row 'TE' or 'EL'. A new column must be added to
			' both halves at the same position, and to the Jet copy further down.
			ls_msg = "CREATE VIEW TimeExpenseUnionQuery AS ("
			ls_msg = ls_msg & "SELECT TimeEntry.TEID, TimeEntry.TEDate, TimeEntry.EmployeeID, "
			ls_msg = ls_msg & "TimeEntry.ProjectID, "
			ls_msg = ls_msg & "TimeEntry.ActivityID, TimeEntry.TEDescription, "
			ls_msg = ls_msg & "TimeEntry.TEHours, TimeEntry.TECostRate, "
			ls_msg = ls_msg & "(TEHours * TEBillRate) AS "
			ls_msg = ls_msg & "Amount, TimeEntry.TEBillRate, TimeEntry.TEBill, TimeEntry.TEBillStatus, "
			ls_msg = ls_msg & "TEMemo "
			ls_msg = ls_msg & "AS TEELMemo, TimeEntry.TransactionID, TimeEntry.TEPosted, "
			ls_msg = ls_msg & "TimeEntry.TEFlag1, TimeEntry.TEFlag2, "
			ls_msg = ls_msg & "TimeEntry.TEFlag3, "
			ls_msg = ls_msg & "TimeEntry.TETax1, TimeEntry.TETax2, TimeEntry.TETax3, "
			ls_msg = ls_msg & "TimeEntry.TEMemoExists, "
			ls_msg = ls_msg & "TimeEntry.ProjectName, TimeEntry.TEOT, TimeEntry.ApprovedBy, "
			ls_msg = ls_msg & "TimeEntry.TECompTime, 0 AS ELPaid, "
			ls_msg = ls_msg & "TimeEntry.isSub, TimeEntry.aHours, 0 AS ELMarkUp, "
			ls_msg = ls_msg & "TimeEntry.LastUpdated, "
			ls_msg = ls_msg & "0 AS IsProduct, TimeEntry.TEXtraWork, 'TE' AS DataTbl, WUD, ApprovalStatus, "
			ls_msg = ls_msg & "QBLinkID, SBALinkID, PTLinkID, MYOBLInkID, ShowMemoOnInvoice, ShowMemoOnJournal, VendorBillID "
			ls_msg = ls_msg & "FROM TimeEntry "
			ls_msg = ls_msg & "UNION ALL "
			ls_msg = ls_msg & "SELECT ExpenseLog.ELID, ExpenseLog.ELDate, ExpenseLog.EmployeeID, "
			ls_msg = ls_msg & "ExpenseLog.ProjectID, ExpenseLog.ExpID, ExpenseLog.ELDescription, "
			ls_msg = ls_msg & "ExpenseLog.ELUnits, ExpenseLog.ELCost, ExpenseLog.ELChgAmt, "
			ls_msg = ls_msg & " 0 AS TEBillRate, ExpenseLog.ELBillable, "
			ls_msg = ls_msg & "ExpenseLog.ELBilled, ELMemo AS "
			ls_msg = ls_msg & "TEELMemo, ExpenseLog.TransactionID, ExpenseLog.ELPosted, "
			ls_msg = ls_msg & "ExpenseLog.ELFlag1, ExpenseLog.ELFlag2, ExpenseLog.ELFlag3, "
			ls_msg = ls_msg & "ExpenseLog.ELTax1, ExpenseLog.ELTax2, ExpenseLog.ELTax3, "
			ls_msg = ls_msg & "ExpenseLog.ELMemoFlag, ' ' AS ProjectName, "
			ls_msg = ls_msg & "ExpenseLog.ELTaxFlag, ExpenseLog.ApprovedBy, ExpenseLog.Reimbursable, "
			ls_msg = ls_msg & "ExpenseLog.ELPaid, ExpenseLog.isSub, 0 AS aHours, ExpenseLog.ELMarkup, "
			ls_msg = ls_msg & " ExpenseLog.LastUpdated, "
			ls_msg = ls_msg & "ExpenseLog.IsProduct, 0 AS TEXtraWork, "
			ls_msg = ls_msg & " 'EL' AS DataTbl, WUD, ApprovalStatus, "
			ls_msg = ls_msg & "QBLinkID, SBALinkID, PTLinkID, MYOBLInkID, ShowMemoOnInvoice, ShowMemoOnJournal, VendorBillID "
			ls_msg = ls_msg & "FROM ExpenseLog)"

			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			' TimeExpense selects from TimeExpenseUnionQuery, so it is recreated only after the
			' union view exists again.
			ls_msg = "DROP VIEW TimeExpense;"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			ls_msg = "CREATE VIEW TimeExpense AS (SELECT TimeExpenseUnionQuery.* FROM TimeExpenseUnionQuery)"

			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			' Each transaction's ExtraAmount becomes the sum of TEHours*TEBillRate*WUD over its
			' time entries that are both extra work and billable (-1). For example, entries of 2h
			' at 100 with WUD 1 and 1h at 50 with WUD 1.5 give 275. A transaction with no such
			' entries gets NULL, because SUM over no rows is NULL.
			ls_msg = "UPDATE TransactionTable SET ExtraAmount = (SELECT SUM(TEHours*TEBillRate*WUD) FROM TimeEntry "
			ls_msg = ls_msg & "WHERE(TimeEntry.TransactionID = TransactionTable.TransactionID) "
			ls_msg = ls_msg & "AND  (TEXtraWork = -1) AND (TEBill = -1));"

			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			' For every transaction with a NULL PayID, each calc column is set to the sum of the
			' matching amount over earlier-dated transactions of the same project that also have a
			' NULL PayID. For example, ServiceAmt 100, 200 and 50 on three successive dates give
			' 300 for the third, 100 for the second and NULL for the first. Same-date rows are not
			' counted, since the test is strictly less than. This runs after the ExtraAmount
			' update, because calcExtraAmountBilledToDate sums that column.
			ls_msg = "UPDATE TransactionTable "
			ls_msg = ls_msg & "SET TransactionTable.calcServiceAmtBilledtoDate = "
			ls_msg = ls_msg & "(SELECT SUM(ServiceAmt) FROM TransactionTable b "
			ls_msg = ls_msg & "WHERE (b.TransactionDate < TransactionTable.TransactionDate) AND "
			ls_msg = ls_msg & "(b.ProjectID = TransactionTable.ProjectID) AND (b.PayID IS NULL)), "
			ls_msg = ls_msg & "TransactionTable.calcExpAmtBilledtoDate = "
			ls_msg = ls_msg & "(SELECT SUM(ExpAmt) FROM TransactionTable c "
			ls_msg = ls_msg & "WHERE (c.TransactionDate < TransactionTable.TransactionDate) "
			ls_msg = ls_msg & "AND (c.ProjectID = TransactionTable.ProjectID) AND (c.PayID IS NULL)), "
			ls_msg = ls_msg & "TransactionTable.calcServiceTaxAmtBilledtoDate = "
			ls_msg = ls_msg & "(SELECT SUM(ServiceTaxAmt) FROM TransactionTable d "
			ls_msg = ls_msg & "WHERE (d.TransactionDate < TransactionTable.TransactionDate) "
			ls_msg = ls_msg & "AND (d.ProjectID = TransactionTable.ProjectID) AND (d.PayID IS NULL)), "
			ls_msg = ls_msg & "TransactionTable.calcExpTaxAmtBilledtoDate = "
			ls_msg = ls_msg & "(SELECT SUM(ExpTaxAmt) FROM TransactionTable e "
			ls_msg = ls_msg & "WHERE (e.TransactionDate < TransactionTable.TransactionDate) "
			ls_msg = ls_msg & "AND (e.ProjectID = TransactionTable.ProjectID) AND (e.PayID IS NULL)), "
			ls_msg = ls_msg & "TransactionTable.calcMSTBilledToDate = "
			ls_msg = ls_msg & "(SELECT SUM(MainServiceTaxAmt) FROM TransactionTable f "
			ls_msg = ls_msg & "WHERE (f.TransactionDate < TransactionTable.TransactionDate) "
			ls_msg = ls_msg & "AND (f.ProjectID = TransactionTable.ProjectID) AND (f.PayID IS NULL)), "
			ls_msg = ls_msg & "TransactionTable.calcMETBilledToDate = "
			ls_msg = ls_msg & "(SELECT SUM(MainExpenseTaxAmt) FROM TransactionTable g "
			ls_msg = ls_msg & "WHERE (g.TransactionDate < TransactionTable.TransactionDate) "
			ls_msg = ls_msg & "AND (g.ProjectID = TransactionTable.ProjectID) AND (g.PayID IS NULL)), "
			ls_msg = ls_msg & "TransactionTable.calcExtraAmountBilledToDate = "
			ls_msg = ls_msg & "(SELECT SUM(ExtraAmount) FROM TransactionTable h "
			ls_msg = ls_msg & "WHERE(h.TransactionDate < TransactionTable.TransactionDate) "
			ls_msg = ls_msg & "AND (h.ProjectID = TransactionTable.ProjectID) AND (h.PayID IS NULL)) "
			ls_msg = ls_msg & "WHERE (((TransactionTable.PayID) Is Null));"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			
		End If
		' The Jet branch trims key text columns so that later joins and lookups on those keys
		' compare equal values.
		If gs_DataProvider.ToUpper = "JET" Then
			ls_msg = "UPDATE Employee "
			ls_msg = ls_msg & "SET Employee.EmployeeID = TRIM(Employee.EmployeeID);"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			ls_msg = "UPDATE Client "
			ls_msg = ls_msg & "SET Client.ClientID = TRIM(Client.ClientID);"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			ls_msg = "UPDATE Activity "
			ls_msg = ls_msg & "SET Activity.ActivityCode = TRIM(Activity.ActivityCode);"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			ls_msg = "UPDATE Activity "
			ls_msg = ls_msg & "SET Activity.ActivitySub = TRIM(Activity.ActivitySub);"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			ls_msg = "UPDATE Project "
			ls_msg = ls_msg & "SET Project.ProjectCode = TRIM(Project.ProjectCode);"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			ls_msg = "UPDATE Project "
			ls_msg = ls_msg & "SET Project.ProjectPhase = TRIM(Project.ProjectPhase);"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			' Jet compares text without regard to letter case. Time entries whose EmployeeID
			' matches only up to case therefore take the exact spelling stored in Employee. The
			' next statement does the same for expense rows.
			ls_msg = "UPDATE Employee INNER JOIN TimeEntry ON Employee.EmployeeID = TimeEntry.EmployeeID "
			ls_msg = ls_msg & "SET TimeEntry.EmployeeID = Employee.EmployeeID;"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			ls_msg = "UPDATE Employee INNER JOIN ExpenseLog ON Employee.EmployeeID = ExpenseLog.EmployeeID "
			ls_msg = ls_msg & "SET ExpenseLog.EmployeeID = Employee.EmployeeID;"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()

			' This is the Jet form of the ExtraAmount step. DSum gets a criteria string built per
			' row by concatenating that row's TransactionID, and it yields the same totals as the
			' server branch.
			ls_msg = "UPDATE TransactionTable SET ExtraAmount = "
			ls_msg = ls_msg & "DSum('TEHours*TEBillRate*WUD','TimeEntry','([TransactionID] = ' & [TransactionID] & ') AND (TEBill = -1) AND (TEXtraWork = -1)');"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
			
			' Each DSum criteria is assembled per row: the row's TransactionDate is wrapped in #
			' delimiters, and ProjectID is quoted with doubled single quotes inside the literal.
			' For example, project ABC yields (ProjectID = 'ABC'). The filtering and the
			' strictly-earlier rule match the server branch.
			ls_msg = "UPDATE TransactionTable SET TransactionTable.calcServiceAmtBilledtoDate = "
			ls_msg = ls_msg & "DSum('ServiceAmt','TransactionTable','([TransactionDate] < #' & [TransactionDate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)'), "
			ls_msg = ls_msg & "TransactionTable.calcExpAmtBilledtoDate = "
			ls_msg = ls_msg & "DSum('ExpAmt', 'TransactionTable', '([TransactionDate] < #' & [Transactiondate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)'), "
			ls_msg = ls_msg & "TransactionTable.calcServiceTaxAmtBilledToDate = "
			ls_msg = ls_msg & "DSum('ServiceTaxAmt', 'TransactionTable', '([TransactionDate] < #' & [Transactiondate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)'), "
			ls_msg = ls_msg & "TransactionTable.calcExpTaxAmtBilledToDate = "
			ls_msg = ls_msg & "DSum('ExpTaxAmt', 'TransactionTable', '([TransactionDate] < #' & [Transactiondate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)'), "
			ls_msg = ls_msg & "TransactionTable.calcMSTBilledToDate = "
			ls_msg = ls_msg & "DSum('MainServiceTaxAmt', 'TransactionTable', '([TransactionDate] < #' & [Transactiondate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)'), "
			ls_msg = ls_msg & "TransactionTable.calcMETBilledToDate = "
			ls_msg = ls_msg & "DSum('MainExpenseTaxAmt', 'TransactionTable', '([TransactionDate] < #' & [Transactiondate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)'), "
			ls_msg = ls_msg & "TransactionTable.calcExtraAmountBilledToDate = "
			ls_msg = ls_msg & "DSum('ExtraAmount','TransactionTable','([TransactionDate] < #' & [TransactionDate] & '#) AND (ProjectID = ''' & [ProjectID] & ''') AND ([PayID] IS NULL)') "
			ls_msg = ls_msg & "WHERE (((TransactionTable.PayID) Is Null));"
			lcmd_RepairOther.CommandText = ls_msg
			lcmd_RepairOther.ExecuteNonQuery()
		End If
		
		' Applies to both providers: an invoiced transaction (TransactionInvNum other than '0')
		' with no InvoiceDate takes its TransactionDate.
		ls_msg = "UPDATE TransactionTable SET TransactionTable.InvoiceDate = TransactionTable.TransactionDate "
		ls_msg = ls_msg & "WHERE (((TransactionTable.InvoiceDate) IS NULL) AND ((TransactionTable.TransactionInvNum)<>'0'));"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		' Columns holding exactly one space are set to NULL, so code that tests for NULL treats
		' them as empty; the statements below repeat this per table and column.
		ls_msg = "UPDATE Project SET FSID2 = NULL "
		ls_msg = ls_msg & "WHERE FSID2 = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Project SET ProjectPhase = NULL "
		ls_msg = ls_msg & "WHERE ProjectPhase = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Project SET QBLinkID = NULL "
		ls_msg = ls_msg & "WHERE QBLinkID = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Client SET QBLinkID = NULL "
		ls_msg = ls_msg & "WHERE QBLinkID = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Employee SET QBLinkID = NULL "
		ls_msg = ls_msg & "WHERE QBLinkID = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET QBClassID = NULL "
		ls_msg = ls_msg & "WHERE QBClassID = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET ActivitySub = NULL "
		ls_msg = ls_msg & "WHERE ActivitySub = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET QBLinkID = NULL "
		ls_msg = ls_msg & "WHERE QBLinkID = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Expense SET ExpSub = NULL "
		ls_msg = ls_msg & "WHERE ExpSub = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Expense SET QBLinkID = NULL "
		ls_msg = ls_msg & "WHERE QBLinkID = ' ';"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		'Should fix parent/child where the user didn't set them up correctly
		If gs_DataProvider.ToUpper = "JET" Then
			' Jet concatenates with & and the server with +, so only the operator differs. A
			' project listed as its own parent gets ProjectCode followed by a colon, for example
			' code 100 becomes "100:".
			ls_msg = "UPDATE Project SET ParentProjectID = ProjectCode & ':' WHERE ParentProjectID = ProjectID;"
		Else
			ls_msg = "UPDATE Project SET ParentProjectID = ProjectCode + ':' WHERE ParentProjectID = ProjectID;"
		End If
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		'Should fix parent/child where the user deleted the parent but the project remained
		ls_msg = "UPDATE Project SET ParentProjectID = NULL WHERE ParentProjectID NOT IN(SELECT ProjectID FROM PROJECT);"
		' A ParentProjectID that matches no existing ProjectID is cleared. Rows whose
		' ParentProjectID is already NULL are untouched, because NOT IN with a NULL left side is
		' not true.
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		' A true value stored as 1 is rewritten as -1, the Jet/VB true value, so tests for -1 find
		' these projects.
		ls_msg = "UPDATE Project SET ProjectIsPhase = -1 WHERE ProjectIsPhase = 1;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		'Add for nulls
		ls_msg = "UPDATE Project SET StopatCtrlHrs = 0 WHERE StopatCtrlHrs IS NULL;"
		' NULL numeric settings become 0. A NULL would make any sum or product it takes part in
		' NULL, and this series of statements prevents that for each column listed.
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Project SET StopatCtrlExp = 0 WHERE StopatCtrlExp IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET AC_BillRate = 0 WHERE AC_BillRate IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET AC_CostRate = 0 WHERE AC_CostRate IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET Tax1_Rate = 0 WHERE Tax1_Rate IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET Tax2_Rate = 0 WHERE Tax2_Rate IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET Tax3_Rate = 0 WHERE Tax3_Rate IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		ls_msg = "UPDATE Activity SET AC_MinHours = 0 WHERE AC_MinHours IS NULL;"
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		'10.5 changes
		ls_msg = "UPDATE Client SET Client.LastUpdated= Client.ClientSince WHERE Client.LastUpdated IS NULL;"
		' The creation date is tried first. Only clients still lacking LastUpdated afterwards get
		' the current date in the next statement, so swapping the two would discard ClientSince.
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
		If gs_DataProvider.ToUpper = "SQL" Then
			' The server receives a quoted ISO date string. Jet receives the OLE Automation day
			' number of Today, which is a whole number because Today has no time part, and Jet
			' reads it as a date.
			ls_msg = "UPDATE Client SET Client.LastUpdated= '" & gf_ConvertDateToISOFormat(Now) & "' WHERE Client.LastUpdated IS NULL;"
		Else
			ls_msg = "UPDATE Client SET Client.LastUpdated= " & CStr(Today.ToOADate) & " WHERE Client.LastUpdated IS NULL;"
		End If
		lcmd_RepairOther.CommandText = ls_msg
		lcmd_RepairOther.ExecuteNonQuery()
		
        ' PRA is copied from InvRetainerAmtApplied only where CRA is 0 and the applied amount is
        ' non-zero; rows that already have a CRA value keep their PRA.
        ls_msg = "UPDATE TransactionTable SET PRA= InvRetainerAmtApplied "
        ls_msg = ls_msg & " WHERE CRA=0 AND InvRetainerAmtApplied <> 0"
        lcmd_RepairOther.CommandText = ls_msg
        lcmd_RepairOther.ExecuteNonQuery()
        
        ' Employees with no EmpAutoDeposit value get 0.
        ls_msg = "UPDATE Employee SET EmpAutoDeposit = 0 "
        ls_msg = ls_msg & " WHERE EmpAutoDeposit IS NULL;"
        lcmd_RepairOther.CommandText = ls_msg
        lcmd_RepairOther.ExecuteNonQuery()


        ''Set the default values to 1

        ls_msg = "UPDATE Employee SET OverheadFactor = 1 "
        ' Employees with no OverheadFactor value get 1; rows that already hold a value keep it.
        ls_msg = ls_msg & " WHERE OverheadFactor IS NULL;"
        lcmd_RepairOther.CommandText = ls_msg
        lcmd_RepairOther.ExecuteNonQuery()

        ''Upgrading to BillQuick version 11
        ls_msg = "UPDATE Payment SET PayMethod = '1' WHERE PayMethod = 'C';"
        ' Payments stored with method code 'C' are rewritten to '1'; other codes are left as they
        ' are.
        lcmd_RepairOther.CommandText = ls_msg
        lcmd_RepairOther.ExecuteNonQuery()

        ''05022013-A to fix migrated date from earlier version
        gp_ImportReportList()

        ''05022013-A Check if there is data on the Group Tables.
        gp_UpdateGroupTables("", "Activity", "", True)
        ' The same group-table call is made for each of the six entity tables, and only the table
        ' name differs between calls.
        gp_UpdateGroupTables("", "Expense", "", True)
        gp_UpdateGroupTables("", "Client", "", True)
        gp_UpdateGroupTables("", "Project", "", True)
        gp_UpdateGroupTables("", "Employee", "", True)
        gp_UpdateGroupTables("", "Vendor", "", True)

        ''Fix for invalid Project Control

        ls_msg = "DELETE "
        ' Removes ProjectControl rows of ControlType 1 whose ControlID matches no Employee. The
        ' left join keeps every such row, and the IS NULL test keeps only those with no employee.
        ' Rows of other control types are not examined.
        ls_msg = ls_msg & "FROM ProjectControl "
        ls_msg = ls_msg & "WHERE (((ProjectControl.ControlID) IN (SELECT ControlID "
        ls_msg = ls_msg & "FROM (SELECT ProjectControl.* FROM ProjectControl WHERE ControlType = 1) dProjectControl "
        ls_msg = ls_msg & "LEFT JOIN Employee ON dProjectControl.ControlID = Employee.EmployeeID "
        ls_msg = ls_msg & "WHERE (Employee.EmployeeID Is Null))));"
        lcmd_RepairOther.CommandText = ls_msg
        lcmd_RepairOther.ExecuteNonQuery()

        ''Used for updating EmpSecurityTemplate
        Dim ls_ActConnect, ls_ActConnect1 As String
        ' A separate connection to the template database, used only as the source of
        ' EmpSecurityTemplate rows.
        Dim cnTempCon As OleDbConnection
        Dim i As Integer
        Dim dt_temptbl As DataTable

        ' The template file sits in the application folder and is opened with the Jet 4.0 provider
        ' without a password.
        ls_ActConnect = AppPath & "\activity.cdb"
        ls_ActConnect1 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_ActConnect & ""

        cnTempCon = New OleDbConnection(ls_ActConnect1)
        ' A newly created connection is closed, so it is opened here. If opening fails under
        ' Resume Next, the state stays Closed and the delete below is skipped, leaving the
        ' existing rows in place.
        If cnTempCon.State = ConnectionState.Closed Then cnTempCon.Open()

        ' When the template database is open, the target table is emptied before the reload, so
        ' after this step it holds only the rows read from the template database.
        ls_msg = "DELETE FROM EmpSecurityTemplate;"
        lcmd_RepairOther.CommandText = ls_msg
        If cnTempCon.State = ConnectionState.Open Then lcmd_RepairOther.ExecuteNonQuery()

        ' The rows are read through the template connection, while the inserts below go through
        ' cnGlobal.
        dt_temptbl = gf_GetDataTable("SELECT * FROM EmpSecurityTemplate", cnTempCon)

        ' One insert per template row. OleDb binds ? placeholders by position, so the three
        ' AddWithValue calls must stay in the same order as the column list; the names given to
        ' them are not used for matching. Clearing first keeps parameters from accumulating across
        ' iterations.
        For i = 0 To dt_temptbl.Rows.Count - 1
            ls_msg = "INSERT INTO EmpSecurityTemplate(ModuleID, SettingName, Settings) VALUES(?, ?, ?);"
            lcmd_RepairOther.Parameters.Clear()
            lcmd_RepairOther.Parameters.AddWithValue("@ModuleID", dt_temptbl.Rows(i).Item("ModuleID"))
            ' Appending "" turns a DBNull SettingName or Settings into an empty string; ModuleID
            ' is passed as it is.
            lcmd_RepairOther.Parameters.AddWithValue("@SettingName", dt_temptbl.Rows(i).Item("SettingName") & "")
            lcmd_RepairOther.Parameters.AddWithValue("@Settings", dt_temptbl.Rows(i).Item("Settings") & "")

            lcmd_RepairOther.CommandText = ls_msg
            lcmd_RepairOther.ExecuteNonQuery()
        Next
        ' Leaves the command with no parameters once the loop is done.
        lcmd_RepairOther.Parameters.Clear()
        dt_temptbl = Nothing

        ''close the connection with the template database and set it to nothing
        cnTempCon.Close()
        ' The template database is closed before the DAO step, which opens the main database file
        ' separately.
        cnTempCon = Nothing

        ' '' Fix TimeExpense Union Query for Jet not to include SubAssignID.  Causes a Too Many columns issue.
        If gs_DataProvider.ToUpper = "JET" Then
            '''Cleanup object
            lcmd_RepairOther = Nothing


            'JET will also setup views (QUERIES).  JET only code below
            On Error Resume Next
            ' The Jet saved queries are stored as QueryDefs, so they are recreated through DAO on
            ' the database file itself rather than through the OleDb command.
            Dim ld_DaoEngine As DAO.DBEngine
            Dim l_Daodatabase As DAO.Database
            If gs_DataProvider.ToUpper = "JET" Then
                ld_DaoEngine = New DAO.DBEngineClass
                ' The arguments are file name, not exclusive, not read-only and a connect string
                ' carrying the password.
                l_Daodatabase = ld_DaoEngine.OpenDatabase(gs_DBDir, False, False, ";pwd=" & gs_DBPwd)
                ' BC_BA totals each project's budget per activity through the project's BudgetID.
                ' For example, 10h at 80 and 5h at 100 give BudgetUnits 15 and BudgetAmount 1300.
                ls_msg = "SELECT Project.ProjectID, BudgetActivity.ActivityID, Max(BudgetActivity.BADescription) "
                ls_msg = ls_msg & " AS BudgetDescription, Sum(BudgetActivity.BAHours) AS BudgetUnits,"
                ls_msg = ls_msg & " Sum([BudgetActivity].[BAHours]*[BudgetActivity].[BARate]) AS BudgetAmount"
                ls_msg = ls_msg & " FROM Project INNER JOIN BudgetActivity ON Project.BudgetID = BudgetActivity.BudgetID"
                ls_msg = ls_msg & " GROUP BY Project.ProjectID, BudgetActivity.ActivityID;"
                ' An existing query must be deleted first, because CreateQueryDef fails on a name
                ' already in use. If the query is absent, the delete fails and is skipped. Each
                ' query below follows the same delete-then-create pattern.
                l_Daodatabase.QueryDefs.Delete("BC_BA")
                l_Daodatabase.CreateQueryDef("BC_BA", ls_msg)

                ' BC_TE totals recorded hours and hours times bill rate per project and activity.
                ' Only time entries whose activity exists are counted, because of the inner join.
                ls_msg = "SELECT [TimeEntry].[ProjectID], [TimeEntry].[ActivityID], MAX([Activity].[ActivityDescription])"
                ls_msg = ls_msg & " AS Description, SUM([TimeEntry].[TEHours]) AS SpentUnits,"
                ls_msg = ls_msg & " SUM([timeentry].[TEHours]*[timeentry].[TEBillRate]) AS SpentAmount"
                ls_msg = ls_msg & " FROM TimeEntry INNER JOIN Activity ON [TimeEntry].[ActivityID]=[Activity].[ActivityID]"
                ls_msg = ls_msg & " GROUP BY [TimeEntry].[ProjectID], [TimeEntry].[ActivityID];"
                l_Daodatabase.QueryDefs.Delete("BC_TE")
                l_Daodatabase.CreateQueryDef("BC_TE", ls_msg)

                ' The budget expense amount includes markup as a percent. For example, BEAmt 20, 3
                ' units and BEMarkup 10 give 20*3*1.1 = 66.
                ls_msg = "SELECT Project.ProjectID, BudgetExpense.ExpID, Max(BudgetExpense.BEDescription)"
                ls_msg = ls_msg & " AS BudgetDescription, Sum(BudgetExpense.BEUnits) AS BudgetUnits,"
                ls_msg = ls_msg & " Sum([BudgetExpense].[BEAmt]*[BudgetExpense].[BEUnits]*(1+[BudgetExpense].[BEMarkup]/100)) AS BudgetAmount"
                ls_msg = ls_msg & " FROM Project INNER JOIN BudgetExpense ON Project.BudgetID = BudgetExpense.BudgetID"
                ls_msg = ls_msg & " GROUP BY Project.ProjectID, BudgetExpense.ExpID;"
                l_Daodatabase.QueryDefs.Delete("BC_BE")
                l_Daodatabase.CreateQueryDef("BC_BE", ls_msg)

                ' The spent expense amount uses the same markup formula on ELUnits and ELCost, so
                ' budget and spent figures are comparable per project and expense.
                ls_msg = "SELECT [ExpenseLog].[ProjectID], [ExpenseLog].[ExpID], MAX([Expense].[ExpDescription])"
                ls_msg = ls_msg & " AS Description, SUM([ExpenseLog].[ELUnits]) AS SpentUnits,"
                ls_msg = ls_msg & " SUM([ExpenseLog].[ELUnits]*[ExpenseLog].[ELCost]*(1+[ExpenseLog].[ELMarkup]/100)) AS SpentAmount"
                ls_msg = ls_msg & " FROM ExpenseLog INNER JOIN Expense ON [ExpenseLog].[ExpID]=[Expense].[ExpID]"
                ls_msg = ls_msg & " GROUP BY [ExpenseLog].[ProjectID], [ExpenseLog].[ExpID];"
                l_Daodatabase.QueryDefs.Delete("BC_EL")
                l_Daodatabase.CreateQueryDef("BC_EL", ls_msg)

                '''TimeExpenseUnionQuery
                ls_msg = "SELECT TimeEntry.TEID, TimeEntry.TEDate, TimeEntry.EmployeeID, "
                ls_msg = ls_msg & "TimeEntry.ProjectID, "
                ls_msg = ls_msg & "TimeEntry.ActivityID, TimeEntry.TEDescription, "
                ls_msg = ls_msg & "TimeEntry.TEHours, TimeEntry.TECostRate, "
                ls_msg = ls_msg & "(TEHours * TEBillRate) AS "
                ls_msg = ls_msg & "Amount, TimeEntry.TEBillRate, TimeEntry.TEBill, TimeEntry.TEBillStatus, "
                ls_msg = ls_msg & "TEMemo "
                ls_msg = ls_msg & "AS TEELMemo, TimeEntry.TransactionID, TimeEntry.TEPosted, "
                ls_msg = ls_msg & "TimeEntry.TEFlag1, TimeEntry.TEFlag2, "
                ls_msg = ls_msg & "TimeEntry.TEFlag3, "
                ls_msg = ls_msg & "TimeEntry.TETax1, TimeEntry.TETax2, TimeEntry.TETax3, "
                ls_msg = ls_msg & "TimeEntry.TEMemoExists, "
                ls_msg = ls_msg & "TimeEntry.ProjectName, TimeEntry.TEOT, TimeEntry.ApprovedBy, "
                ls_msg = ls_msg & "TimeEntry.TECompTime, 0 AS ELPaid, "
                ls_msg = ls_msg & "TimeEntry.isSub, TimeEntry.aHours, 0 AS ELMarkUp, "
                ls_msg = ls_msg & "TimeEntry.LastUpdated, "
                ls_msg = ls_msg & "0 AS IsProduct, TimeEntry.TEXtraWork, 'TE' AS DataTbl, WUD, ApprovalStatus, "
                ls_msg = ls_msg & "QBLinkID, SBALinkID, PTLinkID, MYOBLInkID, ShowMemoOnInvoice, ShowMemoOnJournal, VendorBillID "
                ls_msg = ls_msg & "FROM TimeEntry "
                ls_msg = ls_msg & "UNION ALL "
                ls_msg = ls_msg & "SELECT ExpenseLog.ELID, ExpenseLog.ELDate, ExpenseLog.EmployeeID, "
                ls_msg = ls_msg & "ExpenseLog.ProjectID, ExpenseLog.ExpID, ExpenseLog.ELDescription, "
                ls_msg = ls_msg & "ExpenseLog.ELUnits, ExpenseLog.ELCost, ExpenseLog.ELChgAmt, "
                ls_msg = ls_msg & " 0 AS TEBillRate, ExpenseLog.ELBillable, "
                ls_msg = ls_msg & "ExpenseLog.ELBilled, ELMemo AS "
                ls_msg = ls_msg & "TEELMemo, ExpenseLog.TransactionID, ExpenseLog.ELPosted, "
                ls_msg = ls_msg & "ExpenseLog.ELFlag1, ExpenseLog.ELFlag2, ExpenseLog.ELFlag3, "
                ls_msg = ls_msg & "ExpenseLog.ELTax1, ExpenseLog.ELTax2, ExpenseLog.ELTax3, "
                ls_msg = ls_msg & "ExpenseLog.ELMemoFlag, ' ' AS ProjectName, "
                ls_msg = ls_msg & "ExpenseLog.ELTaxFlag, ExpenseLog.ApprovedBy, ExpenseLog.Reimbursable, "
                ls_msg = ls_msg & "ExpenseLog.ELPaid, ExpenseLog.isSub, 0 AS aHours, ExpenseLog.ELMarkup, "
                ls_msg = ls_msg & " ExpenseLog.LastUpdated, "
                ls_msg = ls_msg & "ExpenseLog.IsProduct, 0 AS TEXtraWork, "
                ls_msg = ls_msg & " 'EL' AS DataTbl, WUD, ApprovalStatus, "
                ls_msg = ls_msg & "QBLinkID, SBALinkID, PTLinkID, MYOBLInkID, ShowMemoOnInvoice, ShowMemoOnJournal, VendorBillID "
                ls_msg = ls_msg & "FROM ExpenseLog;"
                ' This is the Jet copy of the union built for the server branch, without the
                ' enclosing parentheses, and its columns must stay in step with it. It is
                ' recreated before TimeExpense, which selects all of its columns.
                l_Daodatabase.QueryDefs.Delete("TimeExpenseUnionQuery")
                l_Daodatabase.CreateQueryDef("TimeExpenseUnionQuery", ls_msg)
                ls_msg = "SELECT TimeExpenseUnionQuery.* FROM TimeExpenseUnionQuery;"
                l_Daodatabase.QueryDefs.Delete("TimeExpense")
                l_Daodatabase.CreateQueryDef("TimeExpense", ls_msg)
                ' Closes the DAO database and releases the engine once all queries are rebuilt.
                l_Daodatabase.Close()
                ld_DaoEngine = Nothing
            End If
        End If


        Exit Sub

gp_RepairOtherTables_Error:

		' The error text combines a fixed message with Err.Number and Err.Description.
		ls_msg = "An unknown Error occurred in gp_RepairOtherTables." & vbCrLf
		ls_msg = ls_msg & "Please contact software vendor.  Error Num: " & Err.Number & ""
		ls_msg = ls_msg & " " & vbCrLf & Err.Description
		Resume L1
L1:
302:
		' Shows the assembled message as an exclamation warning with an OK button only.
		MsgBox(ls_msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Warning")
		On Error Resume Next
		
		' Releases the shared command object after the warning is shown.
		lcmd_RepairOther = Nothing
		
	End Sub
	
	
	'Format Phone Number
	'Will format it as long as it's 7 or 10 characters in length
	'Otherwise no change will occur.
	Friend Function FormatPhoneNumber(ByVal ls_PhoneNumber As String, ByVal PrefixText As String) As String
		
		' The result starts as "", so an empty input returns "" without any formatting.
		FormatPhoneNumber = ""
		On Error Resume Next
		
		If ls_PhoneNumber = "" Then Exit Function
		' Only the length is checked; the characters are not. "5551234567" with prefix "Tel "
		' gives "Tel (555) 123-4567", and "5551234" gives prefix plus "555-1234". Any other
		' length, including text already formatted such as "(555) 123-4567", is returned unchanged
		' and without the prefix.
		Select Case ls_PhoneNumber.Length
			Case 10
				ls_PhoneNumber = PrefixText & "(" & Left(ls_PhoneNumber, 3) & ") " & Mid(ls_PhoneNumber, 4, 3) & "-" & Right(ls_PhoneNumber, 4)
			Case 7
				ls_PhoneNumber = PrefixText & Left(ls_PhoneNumber, 3) & "-" & Right(ls_PhoneNumber, 4)
			Case Else
				
		End Select
		FormatPhoneNumber = ls_PhoneNumber
		Exit Function
		
	End Function
	
	
	''This function Selects the Rows that had been passed when Select Checkbox unticked and re-selects those.
	Friend Sub gp_GridSelectSavedRows(ByRef MyGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal MyList As String)


		' An empty list selects nothing, and rows already selected are left as they are.
		If MyList = "" Then Exit Sub
		'This was erroring with a diund range, sometimes
		On Error Resume Next

        Dim X As Short
        ' The list holds comma-separated row indexes; for example, "0,3,7" selects rows 0, 3 and
        ' 7. An entry that is not a number or is out of range raises an error that Resume Next
        ' skips, and the loop continues with the next index.
        Dim iListArray() As String = Split(MyList, ",")

        For X = 0 To iListArray.Length - 1
            MyGrid.Rows(CInt(iListArray(X))).Selected = True
        Next X
		
	End Sub
	
	
#End Region 'Database Maintenance and setup
	
End Module
