' Builds the billing review list. Grouped queries load posted time, expenses, vendor time and
' expenses, project transaction totals and retainer figures into one DataSet. A loop over the
' project rows then turns each qualifying project into one slot of the form's parallel fs_ arrays.
' The slot index k advances only for projects with posted billable time or expenses, or with a due
' billing schedule entry. A slot under the minimum bill amount can be blanked and reused, and each
' kept slot is passed to fp_AddData. Option Strict Off lets the string arrays take part in
' arithmetic directly.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinExpandableGroupBox
Imports Infragistics.Win.UltraWinGrid
Imports System.Globalization
Partial Public Class frmBillRev
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' strFilter is pasted into five queries. In the time and expense queries it goes after "AND"
    ''' inside the WHERE; in the transaction query it is the whole WHERE. It must be a complete
    ''' boolean SQL condition whose parentheses balance. Project is joined in every one of these
    ''' queries, so Project columns are usable throughout.
    ''' </summary>
    Private Sub fp_RetrieveBills(ByVal strFilter As String)

        Dim PTE As DataRow()
        Dim da As OleDb.OleDbDataAdapter
        Dim DS As New DataSet
        Dim cm As OleDb.OleDbCommand
        Dim strSQL As String
        Dim strDateFrom As String
        Dim strDateTo As String
        Dim ProjID As String
        Dim ClientID As String
        Dim j As Int32
        Dim k As Int32
        Dim lngTotRows As Int32
        Dim OK As Boolean
        Dim strDSQL As String
        Dim iLoop As Short
        Dim ctrlProj As Integer
        Dim lngTotalRows As Long
        Dim strBillNow As String
        Dim strDecimalFormat As String

        da = New OleDb.OleDbDataAdapter

        ' The toolbar's kPercent state button sets blnUsePercent, which later decides whether
        ' PrintAmtPercent runs for slots without billing rules; the percent-complete label follows
        ' the same state.
        If CType(TB.Tools("kPercent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            blnUsePercent = True
            lblPercentComplete.Visible = True
        Else
            blnUsePercent = False
            lblPercentComplete.Visible = False
        End If

        ' strDecimalFormat is used only as the Access FORMAT pattern; commas in NumberFormat are
        ' turned into periods before it is embedded in the SQL text.
        strDecimalFormat = NumberFormat.Replace(",", ".")
        cm = New OleDb.OleDbCommand

        Try
            ' The counter and the review table are reset before any query runs, so a failed
            ' retrieval leaves them empty rather than holding rows from the previous run.
            fi_Rows = 0
            f_dtBillingReview.Clear()

            ' Both range ends go through MakeUSDATE. Wherever they are used below, the text is
            ' wrapped in quotes for SQL Server and in # signs for Access, and BETWEEN includes
            ' both ends.
            strDateFrom = MakeUSDATE(CDate(dateFrom.Value))
            strDateTo = MakeUSDATE(CDate(dateTo.Value))

            'Time Entries
            gp_cnGlobal(True)
            ' One command and one adapter serve every query in this method. Only the first fill
            ' assigns cm as SelectCommand; later fills just replace its CommandText, so the PTE
            ' fill has to stay first. The timeout comes from the CommandTimeOut setting read
            ' through gf_GetRegSetting.
            With cm
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandTimeout = gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")
            End With


            ' PTE returns one row per project with posted, billable time entries in the range. Hrs
            ' sums hours, ServiceAmt sums WUD × hours × rate, and AmtBillable adds the three tetax
            ' percentages on top. AvgofWUD shows whether WUD averaged something other than 1.
            ' Example: WUD 1, 2 hours at 50 and tetax1 5 give ServiceAmt 100 and AmtBillable 105.
            strSQL = "SELECT TimeEntry.ProjectID, Sum(TimeEntry.TEHours) AS Hrs, "
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    ' SQL Server casts each entry's amount to DECIMAL(14,4) and rounds it to
                    ' DecimalPlaces before summing, so a project total is the sum of rounded entry
                    ' amounts rather than a rounded sum.
                    strSQL = strSQL & "SUM(ROUND(CAST((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate*(1+(((TimeEntry.tetax1)+ "
                    strSQL = strSQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100)) AS DECIMAL(14,4))," & DecimalPlaces & ")) AS AmtBillable, "
                    ' ExtraAmount multiplies by -1 × TEXtraWork. An entry whose TEXtraWork is -1
                    ' contributes its positive amount, and an entry with 0 contributes nothing, so
                    ' the sum covers only entries flagged -1.
                    strSQL = strSQL & "SUM(ROUND(CAST(-1*(TimeEntry.TEXtraWork) * (TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate AS DECIMAL(14,4))," & DecimalPlaces & ")) AS ExtraAmount, "
                    strSQL = strSQL & "MAX(Project.ClientID) AS ClientID, SUM(ROUND(CAST((TimeEntry.WUD)*TimeEntry.TEHours*"
                    strSQL = strSQL & "TimeEntry.TEBillRate AS DECIMAL(14,4))," & DecimalPlaces & ")) AS ServiceAmt, Avg(TimeEntry.WUD) AS AvgofWUD "
                Case Else 'Access
                    ' The Access branch gets the same per-entry rounding by passing each amount
                    ' through FORMAT with strDecimalFormat before SUM.
                    strSQL = strSQL & "SUM(FORMAT((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate*(1+(((TimeEntry.tetax1)+ "
                    strSQL = strSQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100)),'" & strDecimalFormat & "')) AS AmtBillable, "
                    strSQL = strSQL & "SUM(FORMAT(-1 * (TimeEntry.TEXtraWork) * (TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate,'" & strDecimalFormat & "')) AS ExtraAmount, "
                    strSQL = strSQL & "MAX(Project.ClientID) AS ClientID, SUM(FORMAT((TimeEntry.WUD)*TimeEntry.TEHours*"
                    strSQL = strSQL & "TimeEntry.TEBillRate,'" & strDecimalFormat & "')) AS ServiceAmt, Avg(TimeEntry.WUD) AS AvgofWUD "
            End Select
            ' The restricted branch applies only when employee control is not skipped, security is
            ' on and the user is not SUPERVISOR (compared without case). It joins EmployeeControl
            ' so the matching WHERE clause further down can keep only projects listed for the
            ' current user. The two If tests must stay identical, because that WHERE refers to
            ' EmployeeControl, which exists only in this FROM.
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN (Project INNER JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID )"
                strSQL = strSQL & " ON EmployeeControl.ControlID =Project.ProjectID  "
            Else
                strSQL = strSQL & " FROM Project INNER JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID "
            End If

            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    ' Both provider branches build the same text here. TEBillStatus 'L', TEBill -1
                    ' and, after the filter, TEPosted -1 decide which entries are summed.
                    strSQL = strSQL & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
                Case Else 'Access
                    strSQL = strSQL & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
            End Select
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
                Case Else 'Access
                    strSQL = strSQL & "((TimeEntry.TEDate) Between #" & strDateFrom _
                        & "# And #" & strDateTo & "#) AND "
            End Select

            ' The filter sits inside the parentheses opened above, and the TEPosted clause that
            ' follows closes them with "))". strFilter therefore has to keep its own parentheses
            ' balanced.
            strSQL = strSQL & strFilter
            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    strSQL = strSQL & " AND ((TimeEntry.TEPosted)=-1)) "
                Case Else
                    strSQL = strSQL & " AND ((TimeEntry.TEPosted)=-1)) "
            End Select
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ' Single quotes in the user ID are doubled before it goes into the literal, so an
                ' ID containing a quote stays one string value.
                strSQL = strSQL & " AND (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "')"
            End If
            ' Grouping by ProjectID gives at most one row per project, which is why the loop reads
            ' only element 0 of each Select result.
            strSQL = strSQL & " GROUP BY TimeEntry.ProjectID "
            strSQL = strSQL & " ORDER BY TimeEntry.ProjectID; "

            If Not DS.Tables("PTE") Is Nothing Then
                DS.Tables("PTE").Clear()
            End If
            ' DS is created fresh on every call, so the Clear checks before each fill find no
            ' table; each fill creates its table under the name given.
            cm.CommandText = strSQL
            With da
                .SelectCommand = cm
                .Fill(DS, "PTE")
            End With

            'get unapproved tes
            Try
                ' These two counts of unposted time and expense entries are stored in
                ' fs_UnApprovedTE and fs_UnApprovedEL, with TEPosted or ELPosted NULL or 0 counted
                ' as unposted. They use the view-by combo ranges instead of strFilter. Any
                ' exception in this block is caught and ignored, so a failing count does not stop
                ' retrieval.
                If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                        And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    strDSQL = " SELECT COUNT(*) FROM (TimeEntry  "
                    strDSQL = strDSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE " _
                        & " ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    strDSQL = strDSQL & " ON TimeEntry.ProjectID = EC.ControlID) "
                    strDSQL = strDSQL & "LEFT JOIN Project ON TimeEntry.ProjectID = Project.ProjectID "
                    strDSQL = strDSQL & "WHERE "
                Else
                    strDSQL = "SELECT COUNT(*) FROM TimeEntry "
                    strDSQL = strDSQL & "LEFT JOIN Project On TimeEntry.ProjectID = Project.ProjectID "
                    strDSQL = strDSQL & "WHERE "
                End If

                Select Case UCase(gs_DataProvider)
                    Case "SQL" 'SQL Server
                        strDSQL = strDSQL & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') "
                    Case Else 'Access
                        strDSQL = strDSQL & "((TimeEntry.TEDate) Between #" & strDateFrom _
                            & "# And #" & strDateTo & "#) "
                End Select
                ' The view-by text is matched against the custom project and client labels. When
                ' nothing matches, no range is added and the count covers every entry reachable
                ' through the joins in the date range.
                Select Case cmbViewBy.Text
                    Case gs_Project_CusLabels(0)
                        strDSQL = strDSQL & "AND (TimeEntry.ProjectID Between '" & cmbProject.Text.Replace("'", "''") & "' And '" & cmbProject2.Text.Replace("'", "''") & "') "
                    Case gs_Project_CusLabels(0) & " Manager"
                        strDSQL = strDSQL & "AND (Project.EmployeeID Between '" & cmbEmp.Text.Replace("'", "''") & "' And '" & cmbEmp2.Text.Replace("'", "''") & "') "
                    Case gs_Client_CusLabels(0)
                        strDSQL = strDSQL & "AND (Project.ClientID Between '" & cmbClient.Text.Replace("'", "''") & "' And '" & cmbClient2.Text.Replace("'", "''") & "') "
                End Select
                strDSQL = strDSQL & "AND (TimeEntry.TEPosted IS NULL OR TimeEntry.TEPosted = 0);"

                ' The field is cleared before the query, so if gf_ExecuteQueryScalar throws it
                ' holds "" rather than the count from the previous run.
                fs_UnApprovedTE = ""
                fs_UnApprovedTE = gf_ExecuteQueryScalar(strDSQL, cnGlobal)

                'now get unapproved els
                If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                        And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    strDSQL = " SELECT COUNT(*) FROM (ExpenseLog  "
                    strDSQL = strDSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE " _
                        & " ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    strDSQL = strDSQL & " ON ExpenseLog.ProjectID = EC.ControlID) "
                    strDSQL = strDSQL & "LEFT JOIN Project ON ExpenseLog.ProjectID = Project.ProjectID "
                    strDSQL = strDSQL & "WHERE "
                Else
                    strDSQL = "SELECT COUNT(*) FROM ExpenseLog "
                    strDSQL = strDSQL & "LEFT JOIN Project On ExpenseLog.ProjectID = Project.ProjectID "
                    strDSQL = strDSQL & "WHERE "
                End If

                Select Case UCase(gs_DataProvider)
                    Case "SQL" 'SQL Server
                        strDSQL = strDSQL & "((ExpenseLog.ELDate) Between '" & strDateFrom & "' And '" & strDateTo & "') "
                    Case Else 'Access
                        strDSQL = strDSQL & "((ExpenseLog.ELDate) Between #" & strDateFrom _
                            & "# And #" & strDateTo & "#) "
                End Select
                Select Case cmbViewBy.Text
                    Case gs_Project_CusLabels(0)
                        strDSQL = strDSQL & "AND (ExpenseLog.ProjectID Between '" & cmbProject.Text.Replace("'", "''") & "' And '" & cmbProject2.Text.Replace("'", "''") & "') "
                    Case gs_Project_CusLabels(0) & " Manager"
                        strDSQL = strDSQL & "AND (Project.EmployeeID Between '" & cmbEmp.Text.Replace("'", "''") & "' And '" & cmbEmp2.Text.Replace("'", "''") & "') "
                    Case gs_Client_CusLabels(0)
                        strDSQL = strDSQL & "AND (Project.ClientID Between '" & cmbClient.Text.Replace("'", "''") & "' And '" & cmbClient2.Text.Replace("'", "''") & "') "
                End Select
                strDSQL = strDSQL & "AND (ExpenseLog.ELPosted IS NULL OR ExpenseLog.ELPosted = 0);"

                fs_UnApprovedEL = ""
                fs_UnApprovedEL = gf_ExecuteQueryScalar(strDSQL, cnGlobal)
            Catch Exc As Exception
            End Try

            'expenses
            strSQL = "SELECT ExpenseLog.ProjectID, SUM(ExpenseLog.ELChgAmt) AS Exp, "
            strSQL = strSQL & "MAX(Project.ClientID) AS ClientID, "
            ' ExpAmt removes the three ElTax percentages from each charged amount: a charge of 110
            ' with ElTax1 10 gives 110 / 1.1 = 100, while Exp keeps the full 110. The loop later
            ' takes the difference as the expense tax.
            strSQL = strSQL & "Sum(ExpenseLog.ElchgAmt / (1 + ((ExpenseLog.ElTax1+ExpenseLog.ElTax2+ExpenseLog.ElTax3)/100))) as ExpAmt "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN (Project INNER JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID ) "
                strSQL = strSQL & " ON  EmployeeControl.ControlID =Project.ProjectID "
            Else
                strSQL = strSQL & " FROM Project INNER JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID "
            End If
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    ' Expense rows count only when ELBilled is 'L', ELPosted and ELBillable are
                    ' -1, and the date lies in the range.
                    strSQL = strSQL & "WHERE (((ExpenseLog.ELBilled)='L') AND ((ExpenseLog.ELPosted)= -1) AND "
                Case Else 'Access
                    strSQL = strSQL & "WHERE (((ExpenseLog.ELBilled)='L') AND ((ExpenseLog.ELPosted)= -1) AND "
            End Select
            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    strSQL = strSQL & "((ExpenseLog.ELBillable)= -1) AND "
                Case Else
                    strSQL = strSQL & "((ExpenseLog.ELBillable)= -1) AND "
            End Select
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "((ExpenseLog.ELDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
                Case Else 'Access
                    strSQL = strSQL & "((ExpenseLog.ELDate) Between #" & strDateFrom _
                            & "# And #" & strDateTo & "#) AND "
            End Select

            ' Here the closing parenthesis follows the filter directly, and the employee control
            ' condition is ANDed after it.
            strSQL = strSQL & strFilter & ") "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " AND (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "')"
            End If
            strSQL = strSQL & " GROUP BY ExpenseLog.ProjectID "
            strSQL = strSQL & " ORDER BY ExpenseLog.ProjectID; "

            If Not DS.Tables("PEL") Is Nothing Then
                DS.Tables("PEL").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "PEL")
            End With

            'Vendor Time Entries
            strSQL = "SELECT TimeEntry.ProjectID, "
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    ' The vendor queries repeat the time and expense calculations for entries
                    ' whose employee has IsSub -1. They keep every condition of PTE or PEL and add
                    ' only that one, so a project found in VTE or VEL was also found in PTE or
                    ' PEL.
                    strSQL = strSQL & "SUM(ROUND(CAST((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate*(1+(((TimeEntry.tetax1)+ "
                    strSQL = strSQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100)) AS DECIMAL(14,4))," & DecimalPlaces & ")) AS VenAmtBillable, "
                    strSQL = strSQL & "SUM(ROUND(CAST(-1 * (TimeEntry.TEXtraWork) * (TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate AS DECIMAL(14,4))," & DecimalPlaces & ")) AS VenExtraAmount, "
                    strSQL = strSQL & "SUM(ROUND(CAST((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate AS DECIMAL(14,4))," & DecimalPlaces & ")) AS VenServiceAmt "
                Case Else 'Access
                    strSQL = strSQL & "SUM(FORMAT((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate*(1+(((TimeEntry.tetax1)+ "
                    strSQL = strSQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100)),'" & strDecimalFormat & "')) AS VenAmtBillable, "
                    strSQL = strSQL & "SUM(FORMAT(-1 * (TimeEntry.TEXtraWork) * (TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate,'" & strDecimalFormat & "')) AS VenExtraAmount, "
                    strSQL = strSQL & "SUM(FORMAT((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate,'" & strDecimalFormat & "')) AS VenServiceAmt "
            End Select
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ' The WHERE opens with Employee.IsSub = -1. In the restricted form the
                ' EmployeeControl condition comes next, before the status and date conditions,
                ' rather than after the filter as in PTE.
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN ((Project INNER JOIN TimeEntry ON Project.ProjectID = TimeEntry.ProjectID ) INNER JOIN Employee on TimeEntry.EmployeeID = Employee.EmployeeID)"
                strSQL = strSQL & " ON  EmployeeControl.ControlID = Project.ProjectID "
                strSQL = strSQL & " WHERE Employee.IsSub = -1 AND "
            Else
                strSQL = strSQL & "FROM (Project INNER JOIN TimeEntry on Project.ProjectID = TimeEntry.ProjectID) "
                strSQL = strSQL & "INNER JOIN Employee on TimeEntry.EmployeeID = Employee.EmployeeID "
                strSQL = strSQL & "WHERE Employee.IsSub = -1 AND "
            End If

            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & "  (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND "
            End If
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "(((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
                Case Else 'Access
                    strSQL = strSQL & "(((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) AND "
            End Select
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
                Case Else 'Access
                    strSQL = strSQL & "((TimeEntry.TEDate) Between #" & strDateFrom _
                            & "# And #" & strDateTo & "#) AND "
            End Select

            strSQL = strSQL & strFilter
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & " AND ((TimeEntry.TEPosted)=-1)) "
                Case Else 'Access
                    strSQL = strSQL & " AND ((TimeEntry.TEPosted)=-1)) "
            End Select
            strSQL = strSQL & " GROUP BY TimeEntry.ProjectID "
            strSQL = strSQL & " ORDER BY TimeEntry.ProjectID; "

            If Not DS.Tables("VTE") Is Nothing Then
                DS.Tables("VTE").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "VTE")
            End With

            'Vendor Expenses
            strSQL = "SELECT ExpenseLog.ProjectID, SUM(ExpenseLog.ELChgAmt) AS VenExp, "
            ' VenExpAmt strips the ElTax percentages the same way as ExpAmt, and VenExp keeps the
            ' charged total.
            strSQL = strSQL & "Sum(ExpenseLog.ElchgAmt/(1 + ((ExpenseLog.ElTax1+ExpenseLog.ElTax2+ExpenseLog.ElTax3)/100))) as VenExpAmt "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN ((Project INNER JOIN ExpenseLog ON Project.ProjectID = ExpenseLog.ProjectID ) INNER JOIN Employee on ExpenseLog.EmployeeID = Employee.EmployeeID )"
                strSQL = strSQL & " ON  EmployeeControl.ControlID = Project.ProjectID "
                strSQL = strSQL & " WHERE Employee.IsSub = -1 AND "
            Else
                strSQL = strSQL & "FROM (Project INNER JOIN ExpenseLog on Project.ProjectID = ExpenseLog.ProjectID) "
                strSQL = strSQL & "INNER JOIN Employee on ExpenseLog.EmployeeID = Employee.EmployeeID "
                strSQL = strSQL & "WHERE Employee.IsSub = -1 AND "
            End If
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " (EmployeeControl.ControlType=1 AND " _
                    & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') AND "
            End If
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "(((ExpenseLog.ELBilled)='L') AND ((ExpenseLog.ELPosted)=-1) AND "
                Case Else 'Access
                    strSQL = strSQL & "(((ExpenseLog.ELBilled)='L') AND ((ExpenseLog.ELPosted)=-1) AND "
            End Select
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "((ExpenseLog.ELBillable)=-1) AND "
                Case Else 'Access
                    strSQL = strSQL & "((ExpenseLog.ELBillable)=-1) AND "
            End Select
            Select Case UCase(gs_DataProvider)
                Case "SQL" 'SQL Server
                    strSQL = strSQL & "((ExpenseLog.ELDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
                Case Else 'Access
                    strSQL = strSQL & "((ExpenseLog.ELDate) Between #" & strDateFrom _
                            & "# And #" & strDateTo & "#) AND "
            End Select

            strSQL = strSQL & strFilter & ") "
            strSQL = strSQL & " GROUP BY ExpenseLog.ProjectID "
            strSQL = strSQL & " ORDER BY ExpenseLog.ProjectID;"

            If Not DS.Tables("VEL") Is Nothing Then
                DS.Tables("VEL").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "VEL")
            End With

            'Current Transactions
            strSQL = "SELECT SUM(TransactionTable.TransactionPayAmtApplied) AS AmtPaid, "
            ' PTran drives the loop: one row per project matching strFilter. It holds invoiced,
            ' paid and owed totals plus the billed-to-date service, expense, tax and extra amounts
            ' summed from TransactionTable. The LEFT JOIN keeps projects without transactions;
            ' their sums arrive as DBNull and the loop turns them into "0".
            strSQL = strSQL & "SUM(TransactionTable.TransactionInvBillAmt) AS AmtBilled, (Sum(TransactionTable.TransactionInvBillAmt))-(Sum(TransactionTable.TransactionPayAmtApplied)) AS AmtOwed, "
            strSQL = strSQL & "SUM(TransactionTable.ServiceAmt) AS ServiceAmtBilledtoDate, SUM(TransactionTable.ExpAmt) AS ExpAmtBilledtoDate, "
            strSQL = strSQL & "SUM(TransactionTable.ServiceTaxAmt) AS ServiceTaxAmtBilledtoDate, "
            strSQL = strSQL & "SUM(TransactionTable.MainServiceTaxAmt) AS MSTBilledToDate, "
            strSQL = strSQL & "SUM(TransactionTable.MainExpenseTaxAmt) AS METBilledToDate, "
            strSQL = strSQL & "SUM(TransactionTable.ExpTaxAmt) AS ExpTaxAmtBilledToDate, "
            strSQL = strSQL & "SUM(TransactionTable.ExtraAmount) AS ExtraAmountBilledToDate, "
            ' All rows of a group come from the same Project row, so MAX and MIN over Project
            ' columns just return that project's values while satisfying GROUP BY.
            strSQL = strSQL & "Max(Project.ClientID) AS ClientID, Max(Project.CliConID) as CliConID, Max(Project.EmployeeID) AS ProjMgr, "
            strSQL = strSQL & "Min(Project.Joint_Invoice) AS Joint_Invoice, Max(Project.PercentComplete) AS PercentComplete, "
            strSQL = strSQL & "Max(Project.ProjectBillSchedRecurrAmt) AS RecurrAmt, Max(Project.ProjectBillSchedFreq) "
            strSQL = strSQL & "AS BSFreq, Project.ProjectID AS ProjID, Max(Project.ProjectName) AS Description, Max(Project.ProjectPONum) as ProjectPONum, "
            strSQL = strSQL & "Max(Project.ProjectConType) AS ConType, Max(Project.ProjectConAmt) AS ConAmt, Max(Project.DueDate) AS DueDate, "
            'Terms ID
            If gs_DataProvider.ToUpper = "SQL" Then
                ' On SQL Server, TermID and CurrencyID are converted to VARCHAR(40) before MAX, so
                ' they arrive as text; the loop reads them with Convert.ToString for either
                ' provider.
                strSQL = strSQL & "Max(CONVERT(VARCHAR(40),Project.TermID)) as TermID, Max(CONVERT(VARCHAR(40),Project.CurrencyID)) as CurrencyID, "
            Else
                strSQL = strSQL & "Max(Project.TermID) as TermID, Max(Project.CurrencyID) as CurrencyID, "
            End If
            strSQL = strSQL & "Max(Project.MainServiceTax) as MainServiceTax, Max(Project.MainExpenseTax) as MainExpenseTax, Max(Project.SelectionFlag) AS SelectionFlag "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN (Project LEFT JOIN TransactionTable ON Project.ProjectID = TransactionTable.ProjectID)"
                strSQL = strSQL & " ON EmployeeControl.ControlID = Project.ProjectID  "
            Else
                strSQL = strSQL & " FROM Project LEFT JOIN TransactionTable ON Project.ProjectID = TransactionTable.ProjectID "
            End If
            ' strFilter forms the whole WHERE condition here, wrapped in its own parentheses.
            strSQL = strSQL & " WHERE (" & strFilter & ") "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " AND (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') "
            End If
            strSQL = strSQL & " GROUP BY Project.ProjectID "
            strSQL = strSQL & " ORDER BY Project.ProjectID; "

            If Not DS.Tables("PTran") Is Nothing Then
                DS.Tables("PTran").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "PTran")
            End With

            '*** Unapplied Client Retainer ***
            '*** Payments ***

            If gs_DataProvider.ToUpper = "SQL" Then
                ' Pay sums retainer payments (PayRetainer -1) as RetPayAmt per
                ' TransactionTable.ProjectID. In the unrestricted form, the LEFT JOIN keeps
                ' payments without a transaction row. These group under a null ProjectID, which
                ' the loop's Select never matches.
                strSQL = "SELECT Max(CONVERT(VARCHAR(40),Payment.PayID)) AS MaxOfPayID, Max(Payment.ClientID) "
            Else
                strSQL = "SELECT Max(Payment.PayID) AS MaxOfPayID, Max(Payment.ClientID) "
            End If
            strSQL = strSQL & "AS MaxOfClientID, Sum(Payment.PayAmt) AS RetPayAmt, TransactionTable.ProjectID "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN (Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID)"
                strSQL = strSQL & " ON EmployeeControl.ControlID = TransactionTable.ProjectID  "
            Else
                strSQL = strSQL & " FROM Payment LEFT JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
            End If

            strSQL = strSQL & "WHERE (Payment.PayRetainer = -1) "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " AND (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') "
            End If
            strSQL = strSQL & " GROUP BY TransactionTable.ProjectID "
            strSQL = strSQL & " ORDER BY TransactionTable.ProjectID;"

            If Not DS.Tables("Pay") Is Nothing Then
                DS.Tables("Pay").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "Pay")
            End With

            '*** Project Retainers Applied ***
            strSQL = "SELECT TransactionTable.ProjectID, Sum(TransactionTable.PRA) AS RetAmtApplied, "
            ' Transac sums, per project, PRA as RetAmtApplied and CRA as ClientRetAmtApplied, over
            ' transactions whose InvRetainerAmtApplied is not zero.
            strSQL = strSQL & "SUM(TransactionTable.CRA) AS ClientRetAmtApplied "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN TransactionTable ON EmployeeControl.ControlID = TransactionTable.ProjectID  "
            Else
                strSQL = strSQL & " FROM TransactionTable "
            End If
            strSQL = strSQL & " WHERE (TransactionTable.InvRetainerAmtApplied <> 0) "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " AND (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') "
            End If
            strSQL = strSQL & " GROUP BY TransactionTable.ProjectID "
            strSQL = strSQL & " ORDER BY TransactionTable.ProjectID; "

            If Not DS.Tables("Transac") Is Nothing Then
                DS.Tables("Transac").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "Transac")
            End With

            '*** Total Client Retainers Applied ***
            strSQL = "SELECT TransactionTable.ClientID, Sum(TransactionTable.CRA) AS ClientRetAmtApplied "
            ' Transac2 totals CRA per client with no employee control condition, so the applied
            ' figure counts every project of the client, not only those the user can see.
            strSQL = strSQL & "FROM TransactionTable WHERE (TransactionTable.InvRetainerAmtApplied <> 0) "
            strSQL = strSQL & "GROUP BY TransactionTable.ClientID "
            strSQL = strSQL & "ORDER BY TransactionTable.ClientID; "

            If Not DS.Tables("Transac2") Is Nothing Then
                DS.Tables("Transac2").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "Transac2")
            End With
            '*** Client Retainer Paid ***
            If gs_DataProvider.ToUpper = "SQL" Then
                ' ClientRetPaid sums retainer payments whose transaction carries the '{CLIENT
                ' RETAINER}' project ID, grouped by client. The loop looks it up through
                ' MaxOfClientID and subtracts Transac2's applied total to get what is still
                ' available.
                strSQL = "SELECT Max(CONVERT(VARCHAR(40),Payment.PayID)) AS MaxOfPayID, Max(Payment.ClientID) "
            Else
                strSQL = "SELECT Max(Payment.PayID) AS MaxOfPayID, Max(Payment.ClientID) "
            End If
            strSQL = strSQL & "AS MaxOfClientID, Sum(Payment.PayAmt) AS ClientRetPayAmt "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " FROM EmployeeControl INNER JOIN (Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID)"
                strSQL = strSQL & " ON EmployeeControl.ControlID = TransactionTable.ProjectID  "
            Else
                strSQL = strSQL & " FROM Payment LEFT JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
            End If

            strSQL = strSQL & "WHERE (((Payment.PayRetainer) = -1) AND TransactionTable.ProjectID = '{CLIENT RETAINER}') "
            If fb_SkipEmployeeControl = False And gb_SecurityOn = True _
                    And gs_UserID.ToUpper <> "SUPERVISOR" Then
                strSQL = strSQL & " AND (EmployeeControl.ControlType=1 AND " _
                & " EmployeeControl.EmployeeID='" & gs_UserID.Replace("'", "''") & "') "
            End If
            strSQL = strSQL & " GROUP BY TransactionTable.ClientID "
            strSQL = strSQL & " ORDER BY TransactionTable.ClientID;"

            If Not DS.Tables("ClientRetPaid") Is Nothing Then
                DS.Tables("ClientRetPaid").Clear()
            End If
            With da
                .SelectCommand.CommandText = strSQL
                .Fill(DS, "ClientRetPaid")
            End With


            ' All per-slot arrays are dropped and reallocated to the number of PTran rows. ReDim n
            ' gives indexes 0 to n, so with 3 projects each array has slots 0 to 3. Since k never
            ' passes j, the last slot always stays unused.
            fs_Grp = Nothing
            fs_ProjID = Nothing
            fs_Description = Nothing
            fs_ConType = Nothing
            fs_ConAmt = Nothing
            fs_InvNum = Nothing
            fs_DueDate = Nothing
            fs_VenServiceAmt = Nothing
            fs_VenServiceTaxAmt = Nothing
            fs_VenExpAmt = Nothing
            fs_VenExpTaxAmt = Nothing
            fs_HasRules = Nothing
            fs_WUD = Nothing
            fs_ClientRetAvail = Nothing
            fs_ClientRetApplied = Nothing
            fs_ActualServiceAmt = Nothing
            fs_PONum = Nothing
            fs_Memo2 = Nothing
            fs_TermID = Nothing
            fs_CurID = Nothing
            fs_AmtBilled = Nothing
            fs_AmtPaid = Nothing
            fs_AmtOwed = Nothing
            fs_Hrs = Nothing
            fs_AmtBillable = Nothing
            fs_Exp = Nothing
            fs_Retainer = Nothing
            fs_Discount = Nothing
            fs_AmtNextDue = Nothing
            fs_Bill = Nothing
            fs_Joint = Nothing
            fs_ClientID = Nothing
            fs_ProjMgr = Nothing
            fs_Row = Nothing
            fs_BillSched = Nothing
            fs_BSDCounter = Nothing
            fs_Memo = Nothing
            fs_RetPaid = Nothing
            fs_RetApply = Nothing
            fs_RetAvail = Nothing
            fs_ExtraAmount = Nothing
            fs_ExtraAmountBilledToDate = Nothing
            fs_ServiceAmt = Nothing
            fs_ExpAmt = Nothing
            fs_ServiceTaxAmt = Nothing
            fs_ExpTaxAmt = Nothing
            fs_ProjJointFlag = Nothing
            fs_InvDate = Nothing
            fs_CliConID = Nothing
            fs_MainServiceTax = Nothing
            fs_MainExpenseTax = Nothing
            fs_MainServiceTaxAmt = Nothing
            fs_MainExpenseTaxAmt = Nothing
            fs_PercentComplete = Nothing
            fs_ServiceAmtBilledtoDate = Nothing
            fs_ExpAmtBilledtoDate = Nothing
            fs_USEDWUD = Nothing
            fs_ServiceTaxAmtBilledtoDate = Nothing
            fs_MSTBilledToDate = Nothing
            fs_METBilledToDate = Nothing
            fs_ExpTaxAmtBilledToDate = Nothing

            lngTotalRows = 0
            lngTotalRows = DS.Tables("PTran").Rows.Count

            ReDim fs_Grp(lngTotalRows)
            ReDim fs_ProjID(lngTotalRows)
            ReDim fs_Description(lngTotalRows)
            ReDim fs_ConType(lngTotalRows)
            ReDim fs_ConAmt(lngTotalRows)
            ReDim fs_InvNum(lngTotalRows)
            ReDim fs_DueDate(lngTotalRows)

            ReDim fs_VenServiceAmt(lngTotalRows)
            ReDim fs_VenServiceTaxAmt(lngTotalRows)
            ReDim fs_VenExpAmt(lngTotalRows)
            ReDim fs_VenExpTaxAmt(lngTotalRows)

            ReDim fs_HasRules(lngTotalRows)
            ReDim fs_WUD(lngTotalRows)
            ReDim fs_ClientRetAvail(lngTotalRows)
            ReDim fs_ClientRetApplied(lngTotalRows)
            ReDim fs_ActualServiceAmt(lngTotalRows)
            ReDim fs_PONum(lngTotalRows)
            ReDim fs_Memo2(lngTotalRows)
            ReDim fs_TermID(lngTotalRows)
            ReDim fs_CurID(lngTotalRows)
            ReDim fs_AmtBilled(lngTotalRows)
            ReDim fs_AmtPaid(lngTotalRows)
            ReDim fs_AmtOwed(lngTotalRows)
            ReDim fs_Hrs(lngTotalRows)
            ReDim fs_AmtBillable(lngTotalRows)
            ReDim fs_Exp(lngTotalRows)
            ReDim fs_Retainer(lngTotalRows)
            ReDim fs_Discount(lngTotalRows)
            ReDim fs_AmtNextDue(lngTotalRows)
            ReDim fs_Bill(lngTotalRows)
            ReDim fs_Joint(lngTotalRows)
            ReDim fs_ClientID(lngTotalRows)
            ReDim fs_ProjMgr(lngTotalRows)
            ReDim fs_Row(lngTotalRows)
            ReDim fs_BillSched(lngTotalRows)
            ReDim fs_BSDCounter(lngTotalRows)
            ReDim fs_Memo(lngTotalRows)
            ReDim fs_RetPaid(lngTotalRows)
            ReDim fs_RetApply(lngTotalRows)
            ReDim fs_RetAvail(lngTotalRows)
            ReDim fs_ExtraAmount(lngTotalRows)
            ReDim fs_ExtraAmountBilledToDate(lngTotalRows)
            ReDim fs_ServiceAmt(lngTotalRows)
            ReDim fs_ExpAmt(lngTotalRows)
            ReDim fs_ServiceTaxAmt(lngTotalRows)
            ReDim fs_ExpTaxAmt(lngTotalRows)
            ReDim fs_ProjJointFlag(lngTotalRows)
            ReDim fs_InvDate(lngTotalRows)
            ReDim fs_CliConID(lngTotalRows)
            ReDim fs_MainServiceTax(lngTotalRows)
            ReDim fs_MainExpenseTax(lngTotalRows)
            ReDim fs_MainServiceTaxAmt(lngTotalRows)
            ReDim fs_MainExpenseTaxAmt(lngTotalRows)
            ReDim fs_PercentComplete(lngTotalRows)
            ReDim fs_TotalLabour(lngTotalRows)
            ReDim fs_TotalExpense(lngTotalRows)
            ReDim fs_ServiceAmtBilledtoDate(lngTotalRows)
            ReDim fs_ServiceTaxAmtBilledtoDate(lngTotalRows)
            ReDim fs_MSTBilledToDate(lngTotalRows)
            ReDim fs_METBilledToDate(lngTotalRows)
            ReDim fs_ExpAmtBilledtoDate(lngTotalRows)
            ReDim fs_ExpTaxAmtBilledToDate(lngTotalRows)
            ReDim fs_USEDWUD(lngTotalRows)
            ' k is the last filled slot. It starts at -1 so the first qualifying project lands in
            ' slot 0, and it moves separately from j because projects without billable data get no
            ' slot.
            k = -1
            lngTotRows = DS.Tables("PTran").Rows.Count

            ' The progress window stays open through the loop and is closed in the Finally block,
            ' including when an exception ends the method early.
            With msgForm.DefInstance
                .Show()
                .pbProg.Visible = False
                .Pnl2.Visible = True
                .cmdCancel.Visible = False
                .Text2.Visible = True
                .txtProg.Visible = True
                .Text1.Text = "Reading Time and Expense Entries..."
                .Visible = True
                .Refresh()
            End With

            For j = 0 To lngTotRows - 1
                With msgForm.DefInstance
                    ' The percentage uses the 1-based position: at j = 4 of 20 rows the bar shows
                    ' Int(5 / 20 × 100) = 25.
                    .pbconv.Value = Int((j + 1) / lngTotRows * 100)
                    .txtProg.Text = j + 1 & "/" & lngTotRows
                End With

                ' OK records whether this project has earned a slot. It is set when its time or
                ' expense row is found, or when a due schedule entry exists.
                OK = False
                With DS.Tables("PTran")
                    ' Concatenating "" turns a DBNull column into an empty string, so these IDs
                    ' are never DBNull.
                    ProjID = .Rows(j).Item("ProjID") & ""
                    ClientID = .Rows(j).Item("ClientID") & ""
                    If Not IsDBNull(.Rows(j).Item("SelectionFlag")) Then
                        ' SelectionFlag is stored in an Integer, so a flag of -1 makes ctrlProj
                        ' -1, which later keeps the project even under the minimum bill amount. A
                        ' DBNull flag gives 0.
                        ctrlProj = .Rows(j).Item("SelectionFlag") & ""
                    Else
                        ctrlProj = False
                    End If
                    'Time Entries
                    If DS.Tables("PTE").Rows.Count > 0 Then
                        ' DataTable.Select needs quotes in the ID doubled inside its filter
                        ' literal. Because PTE is grouped by project, the result has at most one
                        ' row.
                        PTE = DS.Tables("PTE").Select("ProjectID = '" & ProjID.Replace("'", "''") & "'")
                        If PTE.Length > 0 Then
                            OK = True
                            k = k + 1

                            ' AmtBillable and ServiceAmt are formatted to DecimalPlaces with
                            ' FormatNumber, so the stored text can contain group separators. The
                            ' NumberStyles.Currency parsing used further down accepts them.
                            If Not IsDBNull(PTE(0).Item("AmtBillable")) Then
                                fs_AmtBillable(k) = FormatNumber(PTE(0).Item("AmtBillable"), DecimalPlaces)
                            Else
                                fs_AmtBillable(k) = "0"
                            End If
                            If Not IsDBNull(PTE(0).Item("Hrs")) Then
                                fs_Hrs(k) = PTE(0).Item("Hrs")
                            Else
                                fs_Hrs(k) = "0"
                            End If
                            If Not IsDBNull(PTE(0).Item("ServiceAmt")) Then
                                fs_ServiceAmt(k) = FormatNumber(PTE(0).Item("ServiceAmt"), DecimalPlaces)
                                ' fs_ActualServiceAmt keeps the service amount from time entries.
                                ' The recurring and schedule branches later overwrite
                                ' fs_ServiceAmt and divide by this copy to get fs_WUD.
                                fs_ActualServiceAmt(k) = fs_ServiceAmt(k)
                            Else
                                fs_ServiceAmt(k) = "0"
                                fs_ActualServiceAmt(k) = "0"
                            End If
                            fs_WUD(k) = "1"
                            ' fs_USEDWUD is "-1" when the project's average WUD is not exactly 1.
                            ' Entries at 1 and 1.2 average 1.1 and give "-1", but entries at 0.8
                            ' and 1.2 average 1 and give "0".
                            If Not IsDBNull(PTE(0).Item("AvgofWUD")) Then
                                If PTE(0).Item("AvgofWUD") <> 1 Then
                                    fs_USEDWUD(k) = "-1"
                                Else
                                    fs_USEDWUD(k) = "0"
                                End If
                            Else
                                fs_USEDWUD(k) = "0"
                            End If
                            If Not IsDBNull(PTE(0).Item("ExtraAmount")) Then
                                fs_ExtraAmount(k) = PTE(0).Item("ExtraAmount")
                            Else
                                fs_ExtraAmount(k) = "0"
                            End If

                            ' Service tax is the gap between the taxed and untaxed sums: 105 - 100
                            ' = 5 in the earlier example.
                            fs_ServiceTaxAmt(k) = CDec(fs_AmtBillable(k)) - CDec(fs_ServiceAmt(k))
                        End If
                    End If
                    'Expense
                    If DS.Tables("PEL").Rows.Count <> 0 Then
                        PTE = DS.Tables("PEL").Select("ProjectID = '" & ProjID.Replace("'", "''") & "'")
                        If PTE.Length > 0 Then
                            ' A project with expenses but no time gets its slot here. One with
                            ' both keeps the slot already taken, so each project uses at most one
                            ' slot.
                            If OK = False Then
                                k = k + 1
                                OK = True
                            End If
                            If Not IsDBNull(PTE(0).Item("Exp")) Then
                                fs_Exp(k) = PTE(0).Item("Exp")
                            Else
                                fs_Exp(k) = "0"
                            End If
                            If Not IsDBNull(PTE(0).Item("ExpAmt")) Then
                                fs_ExpAmt(k) = PTE(0).Item("ExpAmt")
                            Else
                                fs_ExpAmt(k) = "0"
                            End If

                            ' Expense tax is the charged amount minus the pre-tax amount, 110 -
                            ' 100 = 10 in the ExpAmt example.
                            fs_ExpTaxAmt(k) = CDec(fs_Exp(k)) - CDec(fs_ExpAmt(k))
                        End If
                    End If
                    'Vendor Time Entries
                    If DS.Tables("VTE").Rows.Count > 0 Then
                        PTE = DS.Tables("VTE").Select("ProjectID = '" & ProjID.Replace("'", "''") & "'")
                        ' k is not advanced here, because a project matched in VTE already owns
                        ' slot k from PTE. Vendor service tax is the formatted taxed amount minus
                        ' the untaxed one.
                        If PTE.Length > 0 Then
                            If Not IsDBNull(PTE(0).Item("VenAmtBillable")) Then
                                If Not IsDBNull(PTE(0).Item("VenServiceAmt")) Then
                                    fs_VenServiceAmt(k) = FormatNumber(PTE(0).Item("VenServiceAmt"), DecimalPlaces)
                                    fs_VenServiceTaxAmt(k) = FormatNumber(PTE(0).Item("VenAmtBillable"), DecimalPlaces) _
                                        - PTE(0).Item("VenServiceAmt")
                                Else
                                    fs_VenServiceAmt(k) = "0"
                                    fs_VenServiceTaxAmt(k) = "0"
                                End If
                                If Not IsDBNull(PTE(0).Item("VenExtraAmount")) Then
                                    ' The vendor extra amount is added onto the fs_ExtraAmount
                                    ' already set from PTE for this slot.
                                    fs_ExtraAmount(k) = CDec(fs_ExtraAmount(k)) + PTE(0).Item("VenExtraAmount")
                                End If
                            Else
                                fs_VenServiceAmt(k) = "0"
                                fs_VenServiceTaxAmt(k) = "0"
                            End If
                        End If
                    End If
                    'Vendor Expense
                    If DS.Tables("VEL").Rows.Count <> 0 Then
                        PTE = DS.Tables("VEL").Select("ProjectID = '" & ProjID.Replace("'", "''") & "'")
                        If PTE.Length > 0 Then
                            ' This mirrors vendor time for expenses: VenExpAmt is the pre-tax part
                            ' and the tax is VenExp minus it. DBNull in either column gives "0"
                            ' for both.
                            If Not IsDBNull(PTE(0).Item("VenExp")) Then
                                If Not IsDBNull(PTE(0).Item("VenExpAmt")) Then
                                    fs_VenExpAmt(k) = PTE(0).Item("VenExpAmt")
                                    fs_VenExpTaxAmt(k) = PTE(0).Item("VenExp") - PTE(0).Item("VenExpAmt")
                                Else
                                    fs_VenExpAmt(k) = "0"
                                    fs_VenExpTaxAmt(k) = "0"
                                End If
                            Else
                                fs_VenExpAmt(k) = "0"
                                fs_VenExpTaxAmt(k) = "0"
                            End If
                        End If
                    End If

                    'Billing Schedule
                    If OK = False Then
                        ' Only a project with no time or expense rows reaches this check. It gets
                        ' a slot if BillingScheduleDetail has an entry dated today or earlier with
                        ' status null, 'N' or 'L'. The count comes back as text, and "" or "0"
                        ' means none.
                        strSQL = "SELECT Count(*) FROM BillingScheduleDetail "
                        strSQL = strSQL & "WHERE ((BSDStatus Is Null) OR (BSDStatus ='N') OR (BSDStatus ='L')) AND "
                        strSQL = strSQL & "(ProjectID='" & ProjID.Replace("'", "''") & "') AND "
                        Select Case UCase(gs_DataProvider)
                            Case "SQL" 'SQL Server
                                strSQL = strSQL & "(BSDDate <= '" & MakeUSDATE(Today) & "')"
                            Case Else 'Access
                                strSQL = strSQL & "(BSDDate <= #" & MakeUSDATE(Today) & "#)"
                        End Select
                        strBillNow = gf_ExecuteQueryScalar(strSQL)
                        If strBillNow <> "" And strBillNow <> "0" Then
                            k = k + 1
                            OK = True
                        End If
                    End If

                    If OK = True Then
                        'check for null values not picked up by the dataset - call Service 1032
                        If fs_AmtBillable(k) = "" Then
                            fs_AmtBillable(k) = "0"
                        End If
                        If fs_Hrs(k) = "" Then
                            fs_Hrs(k) = "0"
                        End If
                        If fs_Exp(k) = "" Then
                            fs_Exp(k) = "0"
                        End If
                        If fs_ExtraAmount(k) = "" Then
                            fs_ExtraAmount(k) = "0"
                        End If
                        If (fs_ExtraAmountBilledToDate(k) = "") Then
                            fs_ExtraAmountBilledToDate(k) = "0"
                        End If
                        If fs_ServiceAmt(k) = "" Then
                            fs_ServiceAmt(k) = "0"
                        End If
                        If fs_ServiceTaxAmt(k) = "" Then
                            fs_ServiceTaxAmt(k) = "0"
                        End If
                        If fs_ActualServiceAmt(k) = "" Then
                            fs_ActualServiceAmt(k) = "0"
                        End If
                        If fs_VenServiceAmt(k) = "" Then
                            fs_VenServiceAmt(k) = "0"
                        End If
                        If fs_VenServiceTaxAmt(k) = "" Then
                            fs_VenServiceTaxAmt(k) = "0"
                        End If
                        If fs_VenExpAmt(k) = "" Then
                            fs_VenExpAmt(k) = "0"
                        End If
                        If fs_VenExpTaxAmt(k) = "" Then
                            fs_VenExpTaxAmt(k) = "0"
                        End If
                        If fs_ExpAmt(k) = "" Then
                            fs_ExpAmt(k) = "0"
                        End If
                        If fs_ExpTaxAmt(k) = "" Then
                            fs_ExpTaxAmt(k) = "0"
                        End If

                        ' Trim returns "" for Nothing, so these two also default to "0" when never
                        ' set.
                        If Trim(fs_RetPaid(k)) = "" Then
                            fs_RetPaid(k) = "0"
                        End If
                        If Trim(fs_RetApply(k)) = "" Then
                            fs_RetApply(k) = "0"
                        End If

                        ' The rules flag and WUD start at neutral values; the recurring and
                        ' schedule branches below set fs_HasRules to "-1" and recompute fs_WUD.
                        fs_HasRules(k) = "0"
                        fs_WUD(k) = "1"

                        'Payments
                        If DS.Tables("Pay").Rows.Count <> 0 Then
                            ' When the Pay table is empty, the retainer paid stays at the "0" set
                            ' above; a project with no matching row also gets "0".
                            PTE = DS.Tables("Pay").Select("ProjectID = '" & ProjID.Replace("'", "''") & "'")
                            If PTE.Length > 0 Then
                                If Not IsDBNull(PTE(0).Item("RetPayAmt")) Then
                                    fs_RetPaid(k) = PTE(0).Item("RetPayAmt")
                                Else
                                    fs_RetPaid(k) = "0"
                                End If
                            Else
                                fs_RetPaid(k) = "0"
                            End If
                        End If
                        '*** Project Retainers Applied ***
                        If DS.Tables("Transac").Rows.Count <> 0 Then
                            PTE = DS.Tables("Transac").Select("ProjectID = '" & ProjID.Replace("'", "''") & "'")
                            If PTE.Length > 0 Then
                                If Not IsDBNull(PTE(0).Item("RetAmtApplied")) Then
                                    fs_RetApply(k) = PTE(0).Item("RetAmtApplied")
                                Else
                                    fs_RetApply(k) = "0"
                                End If
                            Else
                                fs_RetApply(k) = "0"
                            End If
                        End If
                        '**** Total Client Retainers Applied ****
                        If DS.Tables("Transac2").Rows.Count <> 0 Then
                            ' Client retainer figures are matched on ClientID, not ProjectID, so
                            ' every project of one client sees the same client totals.
                            PTE = DS.Tables("Transac2").Select("ClientID = '" & ClientID.Replace("'", "''") & "'")
                            If PTE.Length > 0 Then
                                If Not IsDBNull(PTE(0).Item("ClientRetAmtApplied")) Then
                                    fs_ClientRetApplied(k) = PTE(0).Item("ClientRetAmtApplied")
                                Else
                                    fs_ClientRetApplied(k) = "0"
                                End If
                            Else
                                fs_ClientRetApplied(k) = "0"
                            End If
                        End If
                        '***=== GETTING the client retainer payments ===***
                        If DS.Tables("ClientRetPaid").Rows.Count <> 0 Then
                            PTE = DS.Tables("ClientRetPaid").Select("MaxOfClientID = '" & ClientID.Replace("'", "''") & "'")
                            If PTE.Length > 0 Then
                                If Not IsDBNull(PTE(0).Item("ClientRetPayAmt")) Then
                                    ' Available client retainer is the client's retainer payments
                                    ' minus the client's applied total: 500 paid and 200 applied
                                    ' leave 300.
                                    fs_ClientRetAvail(k) = PTE(0).Item("ClientRetPayAmt") - CDec(fs_ClientRetApplied(k))
                                Else
                                    fs_ClientRetAvail(k) = "0"
                                End If
                            Else
                                fs_ClientRetAvail(k) = "0"
                            End If
                        End If

                        ' Once the available amount is computed, the slot's applied figure is
                        ' reset to "0"; only the available amount carries on.
                        fs_ClientRetApplied(k) = "0"

                        'Transactions
                        fs_Grp(k) = ""
                        ' From here the slot takes its descriptive fields and to-date totals from
                        ' PTran row j, which is still the With target.
                        fs_ProjID(k) = .Rows(j).Item("ProjID") & ""
                        fs_Description(k) = .Rows(j).Item("Description") & ""
                        fs_ConType(k) = .Rows(j).Item("ConType") & ""
                        ' TermID and CurrencyID are assigned only when present, so a reused slot
                        ' keeps Nothing in them for a project without these IDs.
                        If Not IsDBNull(.Rows(j).Item("TermID")) Then
                            fs_TermID(k) = Convert.ToString(.Rows(j).Item("TermID"))
                        End If
                        If Not IsDBNull(.Rows(j).Item("CurrencyID")) Then
                            fs_CurID(k) = Convert.ToString(.Rows(j).Item("CurrencyID"))
                        End If
                        fs_PONum(k) = .Rows(j).Item("ProjectPONum") & ""

                        ' DueDate is shown in the system short date format, or as "" when missing.
                        If IsDBNull(.Rows(j).Item("DueDate")) Then
                            fs_DueDate(k) = ""
                        Else
                            fs_DueDate(k) = Format(.Rows(j).Item("DueDate"), "Short Date")
                        End If

                        fs_ProjJointFlag(k) = CBool(.Rows(j).Item("Joint_Invoice"))

                        fs_PercentComplete(k) = .Rows(j).Item("PercentComplete") & ""
                        If fs_PercentComplete(k) = "" Then
                            fs_PercentComplete(k) = "0"
                        End If

                        fs_MainServiceTax(k) = .Rows(j).Item("MainServiceTax") & ""
                        If fs_MainServiceTax(k) = "" Then
                            fs_MainServiceTax(k) = "0"
                        End If

                        fs_MainExpenseTax(k) = .Rows(j).Item("MainExpenseTax") & ""
                        If fs_MainExpenseTax(k) = "" Then
                            fs_MainExpenseTax(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("ConAmt")) Then
                            fs_ConAmt(k) = .Rows(j).Item("ConAmt")
                        Else
                            fs_ConAmt(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("AmtBilled")) Then
                            fs_AmtBilled(k) = CDec(.Rows(j).Item("AmtBilled"))
                        Else
                            fs_AmtBilled(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("AmtPaid")) Then
                            fs_AmtPaid(k) = CDec(.Rows(j).Item("AmtPaid"))
                        Else
                            fs_AmtPaid(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("AmtOwed")) Then
                            ' Owed amounts within one cent of zero are stored as "0". When AmtOwed
                            ' is DBNull, it is rebuilt as billed minus paid and the same rule
                            ' applies.
                            If Math.Abs(CDbl(.Rows(j).Item("AmtOwed"))) < 0.01 Then
                                fs_AmtOwed(k) = "0"
                            Else
                                fs_AmtOwed(k) = CDec(.Rows(j).Item("AmtOwed"))
                            End If
                        Else
                            fs_AmtOwed(k) = CDec(fs_AmtBilled(k)) - CDec(fs_AmtPaid(k))
                            If Math.Abs(CDbl(fs_AmtOwed(k))) < 0.01 Then
                                fs_AmtOwed(k) = "0"
                            End If
                        End If
                        If Not IsDBNull(.Rows(j).Item("ServiceAmtBilledtoDate")) Then
                            fs_ServiceAmtBilledtoDate(k) = CDec(.Rows(j).Item("ServiceAmtBilledtoDate"))
                        Else
                            fs_ServiceAmtBilledtoDate(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("ExpAmtBilledtoDate")) Then
                            fs_ExpAmtBilledtoDate(k) = CDec(.Rows(j).Item("ExpAmtBilledtoDate"))
                        Else
                            fs_ExpAmtBilledtoDate(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("ExtraAmountBilledtoDate")) Then
                            fs_ExtraAmountBilledToDate(k) = CDec(.Rows(j).Item("ExtraAmountBilledtoDate"))
                        Else
                            fs_ExtraAmountBilledToDate(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("ServiceTaxAmtBilledtoDate")) Then
                            fs_ServiceTaxAmtBilledtoDate(k) = CDec(.Rows(j).Item("ServiceTaxAmtBilledtoDate"))
                        Else
                            fs_ServiceTaxAmtBilledtoDate(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("MSTBilledToDate")) Then
                            fs_MSTBilledToDate(k) = CDec(.Rows(j).Item("MSTBilledToDate"))
                        Else
                            fs_MSTBilledToDate(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("METBilledToDate")) Then
                            fs_METBilledToDate(k) = CDec(.Rows(j).Item("METBilledToDate"))
                        Else
                            fs_METBilledToDate(k) = "0"
                        End If
                        If Not IsDBNull(.Rows(j).Item("ExpTaxAmtBilledToDate")) Then
                            fs_ExpTaxAmtBilledToDate(k) = CDec(.Rows(j).Item("ExpTaxAmtBilledToDate"))
                        Else
                            fs_ExpTaxAmtBilledToDate(k) = "0"
                        End If

                        ' The retainer, discount, bill and joint columns start at "0"; only the
                        ' schedule branch sets fs_Retainer.
                        fs_Retainer(k) = "0"
                        fs_Discount(k) = "0"
                        fs_Bill(k) = "0"
                        fs_Joint(k) = "0"
                        fs_ClientID(k) = .Rows(j).Item("ClientID") & ""
                        fs_CliConID(k) = .Rows(j).Item("CliConID") & ""
                        fs_ProjMgr(k) = .Rows(j).Item("ProjMgr") & ""
                        fs_Row(k) = k
                        fs_Memo(k) = ""
                        fs_Memo2(k) = ""
                        'Finalize values
                        If fs_RetPaid(k) - fs_RetApply(k) < 0 Then
                            ' Project retainer available is paid minus applied, floored at zero:
                            ' 100 paid and 120 applied give "0", while 100 and 40 give 60.
                            fs_RetAvail(k) = "0"
                        Else
                            fs_RetAvail(k) = fs_RetPaid(k) - fs_RetApply(k)
                        End If
                        ' When retainer payments exist, they are taken out of AmtPaid and AmtOwed
                        ' is rebuilt from it. Billed 500, paid 300 and retainer 100 give paid 200
                        ' and owed 300.
                        If fs_RetPaid(k) <> "0" Then
                            fs_AmtPaid(k) = fs_AmtPaid(k) - fs_RetPaid(k)
                            fs_AmtOwed(k) = fs_AmtBilled(k) - fs_AmtPaid(k)
                        End If

                        ' The default next-due amount is taxed time plus expenses, e.g. 105 + 110
                        ' = 215. The recurring, schedule and main tax steps below may replace or
                        ' raise it.
                        fs_AmtNextDue(k) = CDbl(fs_AmtBillable(k)) + CDbl(fs_Exp(k))

                        If fs_ConType(k) <> "" Then
                            Dim tmpStr As String = UCase(fs_ConType(k))
                            ' Only these three contract types, compared without case, go on to the
                            ' recurring calculation. Any other non-empty type jumps to
                            ' SkipRecurring and keeps the default amounts.
                            If tmpStr = "RECURRING" OrElse tmpStr = "RECURRING WITH CAP" Then
                                'OK
                            ElseIf tmpStr = "RECURRING + EXPENSE" Then
                                'OK
                            Else
                                GoTo SkipRecurring
                            End If


                            ' A stored RecurrAmt marks the slot as having rules even when the
                            ' amount is 0; only a non-empty, non-zero amount changes the figures
                            ' below.
                            If Not IsDBNull(.Rows(j).Item("RecurrAmt")) Then
                                strBillNow = .Rows(j).Item("RecurrAmt")
                                fs_HasRules(k) = "-1"
                                'have fee amount - remove taxes
                            Else
                                strBillNow = ""
                            End If
                            If strBillNow <> "" And strBillNow <> "0" Then
                                Dim decTaxFactor As Decimal
                                ' The tax factor is the project's service tax rate taken from its
                                ' time entries, 5 / 100 = 0.05 in the running example. With no tax
                                ' it is 0, which also avoids dividing by a zero service amount.
                                If CDec(fs_ServiceTaxAmt(k)) = 0 Then
                                    decTaxFactor = 0
                                Else
                                    decTaxFactor = CDec(fs_ServiceTaxAmt(k)) / CDec(fs_ServiceAmt(k))
                                End If

                                ' The recurring amount is treated as tax-inclusive: 210 with
                                ' factor 0.05 splits into service 200 and tax 10.
                                fs_ServiceAmt(k) = CDec(strBillNow) / (1 + decTaxFactor)
                                fs_ServiceTaxAmt(k) = CDec(strBillNow) - CDec(fs_ServiceAmt(k))

                                ' For "RECURRING + EXPENSE", expenses are billed on top of the
                                ' recurring amount. For the other two types, the recurring amount
                                ' is the whole next-due figure and expenses come out of the
                                ' service part: 210 with 21 of expenses leaves 189, split into 180
                                ' and 9.
                                If fs_ConType(k).ToUpper = "RECURRING + EXPENSE" Then
                                    fs_AmtNextDue(k) = CDbl(strBillNow) + CDbl(fs_Exp(k))
                                Else
                                    fs_AmtNextDue(k) = strBillNow
                                    'take out the EXPENSE amount and move to other line
                                    strBillNow = strBillNow - fs_Exp(k)

                                    fs_ServiceAmt(k) = CDec(strBillNow) / (1 + decTaxFactor)
                                    fs_ServiceTaxAmt(k) = CDec(strBillNow) - CDec(fs_ServiceAmt(k))
                                End If
                                ' When expenses exceed the recurring amount, the split goes
                                ' negative. Tax is then set to "0" and the service amount takes
                                ' the whole remainder, so 100 - 150 gives service -50.
                                If CDec(fs_ServiceTaxAmt(k)) < 0 Then
                                    fs_ServiceTaxAmt(k) = "0"
                                    fs_ServiceAmt(k) = CDec(strBillNow)
                                End If
                                'get the wud...
                                Try
                                    ' fs_WUD becomes the new service amount over the time-entry
                                    ' service amount, 180 / 100 = 1.8 in the example. With no
                                    ' time-entry service, or text that cannot be parsed, it falls
                                    ' back to "1".
                                    If Decimal.Parse(fs_ActualServiceAmt(k), NumberStyles.Currency) > 0 Then
                                        fs_WUD(k) = CDbl(Decimal.Parse(fs_ServiceAmt(k), NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(k), NumberStyles.Currency)).ToString
                                    Else
                                        fs_WUD(k) = "1"
                                    End If
                                Catch ex As Exception
                                    fs_WUD(k) = "1"
                                End Try
                            End If
SkipRecurring:
                        End If

                        ' Main service and expense taxes are percentages of the taxed service and
                        ' taxed expense totals: MainServiceTax 10 on 100 + 5 gives 10.5. Results
                        ' under one cent become "0".
                        Dim dblServFees As Decimal = CDec(fs_ServiceAmt(k)) + CDec(fs_ServiceTaxAmt(k))
                        Dim dblEXPFees As Decimal = CDec(fs_ExpAmt(k)) + CDec(fs_ExpTaxAmt(k))
                        Dim strTempMainServiceTaxAmt As String = CDec((fs_MainServiceTax(k) / 100) * dblServFees)
                        Dim strTempMainExpenseTaxAmt As String = CDec((fs_MainExpenseTax(k) / 100) * dblEXPFees)
                        If Math.Abs(CDec(strTempMainServiceTaxAmt)) < 0.01 Then
                            strTempMainServiceTaxAmt = "0"
                        End If
                        If Math.Abs(CDec(strTempMainExpenseTaxAmt)) < 0.01 Then
                            strTempMainExpenseTaxAmt = "0"
                        End If
                        ' Formatting as currency with DecimalPlaces and parsing back rounds each
                        ' main tax amount, so 10.456 with 2 places becomes 10.46.
                        strTempMainServiceTaxAmt = Double.Parse(FormatCurrency(strTempMainServiceTaxAmt, DecimalPlaces), NumberStyles.Currency)
                        strTempMainExpenseTaxAmt = Double.Parse(FormatCurrency(strTempMainExpenseTaxAmt, DecimalPlaces), NumberStyles.Currency)

                        ' Both main tax amounts are added to the next-due figure here. A matching
                        ' schedule entry below replaces that figure and adds them again from its
                        ' own values.
                        fs_AmtNextDue(k) = CDec(fs_AmtNextDue(k)) + CDec(strTempMainServiceTaxAmt) + CDec(strTempMainExpenseTaxAmt)

                        fs_MainServiceTaxAmt(k) = Double.Parse(FormatCurrency(strTempMainServiceTaxAmt, DecimalPlaces), NumberStyles.Currency)
                        fs_MainExpenseTaxAmt(k) = Double.Parse(FormatCurrency(strTempMainExpenseTaxAmt, DecimalPlaces), NumberStyles.Currency)

                        'billing schedule
                        fs_BillSched(k) = "0"
                        ' fs_BSDCounter is cleared for every slot and set only when a schedule
                        ' entry matches.
                        fs_BSDCounter(k) = Nothing
                        ' The schedule arrays (projects, amounts, retainers, counters, notes and
                        ' the two include flags) are parallel, indexed 0 to fi_BillSchedCount - 1.
                        ' Because of Exit For, the first entry for this project wins.
                        If fi_BillSchedCount > 0 Then
                            For iLoop = 0 To (fi_BillSchedCount - 1)
                                If fs_BillSchedProjects(iLoop) = fs_ProjID(k) Then
                                    fs_HasRules(k) = "-1"
                                    fs_BillSched(k) = True
                                    ' The schedule's retainer is capped by what the project and
                                    ' client retainers have available, and the shortfall moves
                                    ' into the next-due amount. With amount 300, retainer 50 and
                                    ' 20 + 10 available, the retainer becomes 30 and next due 300
                                    ' + 20 = 320. When enough is available, the schedule's figures
                                    ' are used as they are.
                                    If Convert.ToDecimal(fs_bsRetainer(iLoop)) > (Convert.ToDecimal(fs_RetAvail(k)) + Convert.ToDecimal(fs_ClientRetAvail(k))) Then
                                        fs_Retainer(k) = (Convert.ToDecimal(fs_RetAvail(k)) + Convert.ToDecimal(fs_ClientRetAvail(k))).ToString
                                        fs_AmtNextDue(k) = Convert.ToString(Convert.ToDecimal(fs_BillSchedAmount(iLoop)) + (Convert.ToDecimal(fs_bsRetainer(iLoop)) - Convert.ToDecimal(fs_Retainer(k))))
                                    Else
                                        fs_Retainer(k) = fs_bsRetainer(iLoop)
                                        fs_AmtNextDue(k) = fs_BillSchedAmount(iLoop)
                                    End If
                                    fs_BSDCounter(k) = fs_BSDCounterReal(iLoop)
                                    fs_Memo(k) = fs_BSDNotes(iLoop)
                                    ' A flag of -1 leaves the amount as it is; any other value
                                    ' adds the slot's expenses. fi_BSDInclExtra below works the
                                    ' same way for extra work.
                                    If fi_BSDInclExp(iLoop) = -1 Then
                                    Else
                                        fs_AmtNextDue(k) = CDbl(fs_AmtNextDue(k)) + CDbl(fs_Exp(k))
                                    End If
                                    If fi_BSDInclExtra(iLoop) = -1 Then
                                    Else
                                        'Need to look for extras and add to the next due amount
                                        strSQL = "SELECT SUM(ROUND((TimeEntry.WUD)*TimeEntry.TEHours*TimeEntry.TEBillRate*(1+(((TimeEntry.tetax1)+ "
                                        ' Sums this project's taxed extra-work time (TEXtraWork
                                        ' -1, billable, posted, in range), rounded per entry to
                                        ' DecimalPlaces. Unlike the main queries, it has no
                                        ' strFilter and no employee control condition.
                                        strSQL = strSQL & "(TimeEntry.tetax2)+(TimeEntry.tetax3))/100))," & DecimalPlaces & ")) AS AmtXtraBillable FROM TimeEntry "
                                        Select Case UCase(gs_DataProvider)
                                            Case "SQL" 'SQL Server
                                                strSQL = strSQL & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) " _
                                                & " AND ((TimeEntry.TEXtraWork)=-1) AND "
                                            Case Else 'Access
                                                strSQL = strSQL & "WHERE (((TimeEntry.TEBillStatus)='L') AND ((TimeEntry.TEBill)=-1) " _
                                                & " AND ((TimeEntry.TEXtraWork)=-1) AND "
                                        End Select
                                        Select Case UCase(gs_DataProvider)
                                            Case "SQL" 'SQL Server
                                                strSQL = strSQL & "((TimeEntry.TEDate) Between '" & strDateFrom & "' And '" & strDateTo & "') AND "
                                            Case Else 'Access
                                                strSQL = strSQL & "((TimeEntry.TEDate) Between #" & strDateFrom _
                                                        & "# And #" & strDateTo & "#) AND "
                                        End Select

                                        strSQL = strSQL & " TimeEntry.ProjectID = '" & fs_ProjID(k).Replace("'", "''") & "' "
                                        Select Case UCase(gs_DataProvider)
                                            Case "SQL" 'SQL Server
                                                strSQL = strSQL & " AND ((TimeEntry.TEPosted)=-1)) "
                                            Case Else 'Access
                                                strSQL = strSQL & " AND ((TimeEntry.TEPosted)=-1)) "
                                        End Select
                                        Dim strTEXtra As String = gf_ExecuteQueryScalar(strSQL)

                                        ' An empty result counts as 0, and only a positive total
                                        ' is added to the next-due amount.
                                        If strTEXtra = "" Then strTEXtra = "0"

                                        If CDbl(strTEXtra) > 0 Then
                                            fs_AmtNextDue(k) = CDbl(fs_AmtNextDue(k)) + CDbl(strTEXtra)
                                        End If
                                    End If

                                    'most code from template - so it jibes better with the divisions later in this section
                                    Dim dblTemp As Double
                                    Dim dblTaxFactor As Double
                                    ' The service part is rebuilt from the scheduled amount:
                                    ' expenses are taken out and the retainer put back, so 320 - 0
                                    ' + 30 = 350. The project's tax factor then splits it, so 350
                                    ' at 0.05 gives tax 16.67 and service 333.33, with a negative
                                    ' tax forced to "0".
                                    dblTemp = fs_AmtNextDue(k) - fs_Exp(k) + fs_Retainer(k)
                                    If fs_ServiceAmt(k) <> 0 Then
                                        dblTaxFactor = fs_ServiceTaxAmt(k) / fs_ServiceAmt(k)
                                    Else
                                        dblTaxFactor = 0
                                    End If
                                    fs_ServiceTaxAmt(k) = dblTemp - (dblTemp / (1 + dblTaxFactor))
                                    If CDec(fs_ServiceTaxAmt(k)) < 0 Then
                                        fs_ServiceTaxAmt(k) = "0"
                                    End If

                                    fs_ServiceAmt(k) = dblTemp - fs_ServiceTaxAmt(k)
                                    ' fs_WUD is the rebuilt service amount over the time-entry
                                    ' service amount, or "1" when there was none. This parse sits
                                    ' outside any inner Try, so text that cannot be parsed ends
                                    ' the method through the outer Catch.
                                    If Decimal.Parse(fs_ActualServiceAmt(k), NumberStyles.Currency) > 0 Then
                                        fs_WUD(k) = CDbl(Decimal.Parse(fs_ServiceAmt(k), NumberStyles.Currency) / Decimal.Parse(fs_ActualServiceAmt(k), NumberStyles.Currency)).ToString
                                    Else
                                        fs_WUD(k) = "1"
                                    End If
                                    ' Main service tax is recomputed on the rebuilt taxed service
                                    ' total, 350 × 10% = 35. The main expense tax keeps its
                                    ' earlier value, rounded again. Both are added back because
                                    ' the next-due amount was replaced by the schedule figure
                                    ' above.
                                    fs_MainServiceTaxAmt(k) = (CDbl(fs_ServiceTaxAmt(k)) + CDbl(fs_ServiceAmt(k))) * (fs_MainServiceTax(k) / 100)
                                    fs_MainServiceTaxAmt(k) = Double.Parse(FormatCurrency(fs_MainServiceTaxAmt(k), DecimalPlaces), NumberStyles.Currency)
                                    fs_MainExpenseTaxAmt(k) = Double.Parse(FormatCurrency(fs_MainExpenseTaxAmt(k), DecimalPlaces), NumberStyles.Currency)
                                    fs_AmtNextDue(k) = CDbl(fs_AmtNextDue(k)) + CDbl(fs_MainServiceTaxAmt(k)) + CDbl(fs_MainExpenseTaxAmt(k))
                                    Exit For
                                End If
                            Next
                        End If

                        ' Amounts within one cent of zero are stored as "0" before the slot is
                        ' checked against the minimum.
                        If Math.Abs(CDbl(fs_ExtraAmount(k))) < 0.01 Then
                            fs_ExtraAmount(k) = "0"
                        End If
                        If Math.Abs(CDbl(fs_ExtraAmountBilledToDate(k))) < 0.01 Then
                            fs_ExtraAmountBilledToDate(k) = "0"
                        End If
                        If Math.Abs(CDbl(fs_ServiceAmt(k))) < 0.01 Then
                            fs_ServiceAmt(k) = "0"
                        End If
                        If Math.Abs(CDbl(fs_ExpAmt(k))) < 0.01 Then
                            fs_ExpAmt(k) = "0"
                        End If
                        If Math.Abs(CDbl(fs_ServiceTaxAmt(k))) < 0.01 Then
                            fs_ServiceTaxAmt(k) = "0"
                        End If
                        If Math.Abs(CDbl(fs_ExpTaxAmt(k))) < 0.01 Then
                            fs_ExpTaxAmt(k) = "0"
                        End If
                        ' The invoice date defaults to today in short date format.
                        fs_InvDate(k) = Format(Now, "Short Date")

                        ' subApplyTaxCeiling receives the two main tax amounts and the next-due
                        ' amount after every adjustment above.
                        subApplyTaxCeiling(fs_MainServiceTaxAmt(k), fs_MainExpenseTaxAmt(k), fs_AmtNextDue(k))
                        'percent complete

                        If blnUsePercent = True And CBool(Convert.ToInt16(fs_HasRules(k).Trim)) = False Then
                            ' This runs only with the kPercent toggle on and no billing rules.
                            ' fs_HasRules is "0" or "-1" at this point, which Convert.ToInt16
                            ' needs.
                            PrintAmtPercent(k)
                        End If
                        strBillNow = fs_AmtNextDue(k)
                        'code for minimim amount
                        If Convert.ToDecimal(fs_AmtNextDue(k)) < Decimal.Parse(Me.txtminBillAmt.Text.Trim, NumberStyles.Currency) And fs_HasRules(k).Trim <> "-1" And ctrlProj <> -1 Then
                            fs_Grp(k) = ""
                            fs_ProjID(k) = ""
                            fs_Description(k) = ""
                            fs_ConType(k) = ""
                            fs_ConAmt(k) = ""
                            fs_DueDate(k) = ""
                            fs_VenServiceAmt(k) = ""
                            fs_VenServiceTaxAmt(k) = ""
                            fs_VenExpAmt(k) = ""
                            fs_VenExpTaxAmt(k) = ""
                            fs_HasRules(k) = ""
                            fs_WUD(k) = ""
                            fs_AmtBilled(k) = ""
                            fs_AmtPaid(k) = ""
                            fs_AmtOwed(k) = ""
                            fs_Hrs(k) = ""
                            fs_AmtBillable(k) = ""
                            fs_Exp(k) = ""
                            fs_Retainer(k) = ""
                            fs_Discount(k) = ""
                            fs_AmtNextDue(k) = ""
                            fs_Bill(k) = ""
                            fs_Joint(k) = ""
                            fs_ClientID(k) = ""
                            fs_ProjMgr(k) = ""
                            fs_Row(k) = ""
                            fs_BillSched(k) = ""
                            fs_BSDCounter(k) = Nothing
                            fs_Memo(k) = ""
                            fs_Memo2(k) = ""
                            fs_RetPaid(k) = ""
                            fs_RetApply(k) = ""
                            fs_RetAvail(k) = ""
                            fs_ClientRetAvail(k) = Nothing
                            fs_TermID(k) = Nothing
                            fs_CurID(k) = Nothing
                            fs_ExtraAmount(k) = ""
                            fs_ExtraAmountBilledToDate(k) = ""
                            fs_ServiceAmt(k) = ""
                            fs_ExpAmt(k) = ""
                            fs_ServiceTaxAmt(k) = ""
                            fs_ExpTaxAmt(k) = ""
                            fs_ProjJointFlag(k) = False
                            fs_InvDate(k) = ""
                            fs_CliConID(k) = ""
                            fs_MainServiceTax(k) = ""
                            fs_MainExpenseTax(k) = ""
                            fs_MainServiceTaxAmt(k) = ""
                            fs_MainExpenseTaxAmt(k) = ""
                            fs_PercentComplete(k) = ""
                            fs_ServiceAmtBilledtoDate(k) = ""
                            fs_ServiceTaxAmtBilledtoDate(k) = ""
                            fs_MSTBilledToDate(k) = ""
                            fs_METBilledToDate(k) = ""
                            fs_ExpAmtBilledtoDate(k) = ""
                            fs_ExpTaxAmtBilledToDate(k) = ""
                            fs_USEDWUD(k) = ""
                            ' Every field has been blanked, and stepping k back lets the next
                            ' qualifying project overwrite this slot.
                            k = k - 1
                        Else
                            ' Each kept slot is passed to fp_AddData with its index.
                            fp_AddData(k, False)
                        End If
                    End If
                End With
            Next j
            'show the grid
            gridBR.BringToFront()

            ' The grid is brought forward and refreshed only when the loop completes; an exception
            ' skips this and goes to gp_ExceptionHandler.
            gridBR.Refresh()
        Catch Ex As Exception
            gp_ExceptionHandler(Ex, False, True)
        Finally
            ' Runs whether or not retrieval succeeded: it resets the cursor, disposes the command,
            ' adapter and DataSet, and closes the progress window.
            Windows.Forms.Cursor.Current = Cursors.Default
            cm.Dispose()
            da.Dispose()
            DS.Dispose()
            msgForm.DefInstance.Close()
        End Try
    End Sub

End Class
