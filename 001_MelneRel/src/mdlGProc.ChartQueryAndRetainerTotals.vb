' Builds the SQL text behind the dashboard charts and runs small aggregate queries for client and
' project retainer totals. It also refreshes the report list when the program version changes,
' saves and restores per-user toolbar visibility, and opens the search screen. gf_GetChartQuery
' only returns a string; the caller runs it. It branches on gs_DataProvider: "SQL" gets SQL Server
' syntax (CAST, SET DATEFORMAT, CASE), and any other value gets Access/Jet syntax (DateValue,
' #date# literals, IIF). The retainer functions each build one Sum query, run it through
' gf_ExecuteQueryScalar and turn the text result into a Decimal. The shared inputs are the module
' globals gs_DataProvider, gs_UserID and the custom label arrays.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Reflection

Partial Module mdlGProc
    ' Chart Stuff
    Function gf_GetChartQuery(ByVal pChartName As String, ByVal ls_Year As String, Optional ByVal Param1 As String = "") As String
        Dim ls_strSQL As String

        ' An empty year falls back to the current calendar year, so every branch that embeds
        ' ls_Year gets a number. The year is concatenated into the SQL unquoted, so it must be
        ' numeric text. The exception is the literal "All" handled by the two Top Ten payment
        ' cases.
        If ls_Year = "" Then
            ls_Year = DateAndTime.Year(Now)
        End If

        ' A chart name that matches no Case leaves ls_strSQL unassigned, and the function then
        ' returns Nothing.
        Select Case pChartName
            Case "Monthly Cash Flow"
                ' PayDate is not grouped, so MIN(PayDate) supplies one real date from each month
                ' group as the chart's x value. The amount is applied payment plus late fee
                ' received.
                ls_strSQL = "SELECT MIN(Payment.PayDate) AS PayDateMonth, Sum(TransactionTable.TransactionPayAmtApplied) + Sum(TransactionTable.TransactionPayLateFeeRecd) AS SumOfPayAmt "
                ls_strSQL = ls_strSQL & "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
                ls_strSQL = ls_strSQL & "WHERE YEAR(PayDate) = " & ls_Year & " "
                ' Payment methods '3', '4' and '6' are left out of cash flow. The Top Ten payment
                ' cases below use a different exclusion list.
                ls_strSQL = ls_strSQL & "AND PayMethod NOT IN('3','4','6') "
                ls_strSQL = ls_strSQL & "GROUP BY MONTH(payment.PayDate) "
                ls_strSQL = ls_strSQL & "ORDER BY MONTH(payment.PayDate); "
            Case "Monthly Billing"
                ls_strSQL = "SELECT MIN(InvoiceDate) AS thisInvDate, Sum(TransactionInvBillAmt+TransactionInvDiscount) AS AmtBilled "
                ls_strSQL = ls_strSQL & "FROM TransactionTable "
                ' Only non-draft rows count, where IsDraft is NULL or 0, and only rows with no
                ' PayID. Adding the discount back to the bill amount gives the amount before
                ' discount.
                ls_strSQL = ls_strSQL & "WHERE (Year(InvoiceDate) = " & ls_Year & ") AND (IsDraft IS NULL OR IsDraft = 0) AND (PAYID IS NULL) "
                ls_strSQL = ls_strSQL & "GROUP BY MONTH(InvoiceDate) "
                ls_strSQL = ls_strSQL & "ORDER BY MONTH(InvoiceDate);"
            Case "UnBilled Time"
                If gs_DataProvider = "SQL" Then
                    ' SQL Server builds a first-of-month datetime from the month number. For
                    ' example, month 5 becomes the text '5/1/' plus the year, and then a datetime.
                    ' SET DATEFORMAT MDY makes that text parse as month/day/year.
                    ls_strSQL = "SET DATEFORMAT MDY; SELECT CAST((CAST(Month(TEDate) AS varchar) + '/1/" & ls_Year & "') AS datetime) AS TEMonth, "
                Else
                    ' The Access form passes DateValue the month and year only, such as '5/' plus
                    ' the year, which Access resolves to the first of that month.
                    ls_strSQL = "SELECT DateValue(CStr(Month(TEDate)) & '/" & ls_Year & "') AS TEMonth, "
                End If
                ls_strSQL = ls_strSQL & "Sum(TEBillRate*TEHours) AS TEAmount "
                ls_strSQL = ls_strSQL & "FROM TimeEntry "
                ' Unbilled time is any billable entry whose bill status is NULL or anything other
                ' than 'P'.
                ls_strSQL = ls_strSQL & "WHERE (TimeEntry.TEBillStatus Is Null OR TimeEntry.TEBillStatus<>'P') "
                ls_strSQL = ls_strSQL & "AND (TimeEntry.TEBill<>0) "
                If gs_DataProvider = "SQL" Then
                    ' GROUP BY repeats the whole computed month expression because SQL Server
                    ' requires a selected non-aggregate expression to appear in the grouping.
                    ' Year(TEDate) is grouped so HAVING can filter on it.
                    ls_strSQL = ls_strSQL & "GROUP BY CAST((CAST(Month(TEDate) AS varchar) + '/1/" & ls_Year & "') AS datetime), Month(TEDate), Year(TEDate) "
                Else
                    ls_strSQL = ls_strSQL & "GROUP BY DateValue(CStr(Month(TEDate)) & '/" & ls_Year & "'), Month(TEDate), Year(TEDate) "
                End If
                ls_strSQL = ls_strSQL & "HAVING Year(TEDate) = " & ls_Year & " "
                ls_strSQL = ls_strSQL & "ORDER BY Month(TEDate); "
            ' These Case labels are built at run time from element 0 of the custom label arrays.
            ' The chart name must match the current label text exactly. For example, if the label
            ' held "Employee", the name would have to be "Top Ten Employees".
            Case "Top Ten " & gs_Employee_CusLabels(0) & "s"
                ls_strSQL = "SELECT TOP 10 TimeEntry.EmployeeID, Sum(TEHours*TEBillRate) AS Amount "
                ls_strSQL = ls_strSQL & "FROM TimeEntry "
                ls_strSQL = ls_strSQL & "WHERE(((TimeEntry.TEBill) = -1)) "
                ' Grouping by Year(TEDate) together with the HAVING filter keeps one row per
                ' employee for the requested year. TOP 10 with the descending ORDER BY keeps the
                ' ten largest billed amounts.
                ls_strSQL = ls_strSQL & "GROUP BY TimeEntry.EmployeeID, Year(TEDate) "
                ls_strSQL = ls_strSQL & "HAVING(((Year(TEDate)) = " & ls_Year & ")) "
                ls_strSQL = ls_strSQL & "ORDER BY Sum(TEHours*TEBillRate) DESC; "
            Case "Top Ten " & gs_ActivityCode_CusLabels(0)
                ls_strSQL = "SELECT TOP 10 TimeEntry.ActivityID, Sum(TEHours*TEBillRate) AS TEAmount "
                ls_strSQL = ls_strSQL & "FROM TimeEntry "
                ls_strSQL = ls_strSQL & "WHERE(((TimeEntry.TEBill) = -1)) "
                ls_strSQL = ls_strSQL & "GROUP BY TimeEntry.ActivityID, Year(TEDate) "
                ls_strSQL = ls_strSQL & "HAVING((Year(TEDate) = " & ls_Year & "))"
                ls_strSQL = ls_strSQL & "ORDER BY Sum(TEHours*TEBillRate) DESC;"
            Case "Top Ten " & gs_ExpenseCode_CusLabels(0)
                ' The expense sum has no column alias, so callers reading this result must use its
                ' position, not a name.
                ls_strSQL = "SELECT TOP 10 ExpenseLog.ExpID, Sum(ELChgAmt) "
                ls_strSQL = ls_strSQL & "FROM ExpenseLog "
                ls_strSQL = ls_strSQL & "WHERE(((ExpenseLog.ELBillable) = -1)) "
                ls_strSQL = ls_strSQL & "GROUP BY ExpenseLog.ExpID, Year(ELDate) "
                ls_strSQL = ls_strSQL & "HAVING((Year(ELDate) = " & ls_Year & "))"
                ls_strSQL = ls_strSQL & "ORDER BY Sum(ELChgAmt) DESC;"
            ' Builds twelve SELECTs joined by UNION, one for each month of the year. Each gives
            ' the outstanding balance as of the first day of that month. January is written here
            ' and February to December are written in the loop below.
            Case "Monthly Aging"
                If gs_DataProvider = "SQL" Then
                    ls_strSQL = "SET DATEFORMAT MDY; SELECT CAST(('1/1/" & ls_Year & "') AS datetime) AS MonthName, "
                Else
                    ls_strSQL = "SELECT DateValue(#1/1/" & ls_Year & "#) AS MonthName, "
                End If
                ' AmtOwed is total billed minus total applied. It is taken over invoice rows, with
                ' TransactionInvNum not '0', that were unpaid and dated before the cutoff, or
                ' whose linked payment came before the cutoff.
                ls_strSQL = ls_strSQL & "Sum(TransactionInvBillAmt)-Sum(TransactionPayAmtApplied) AS AmtOwed "
                ' A LEFT JOIN keeps transactions with no matching payment. PayDate is then NULL,
                ' and the first half of the OR matches those rows.
                ls_strSQL = ls_strSQL & "FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
                ls_strSQL = ls_strSQL & "WHERE (((TransactionTable.TransactionInvNum)<>'0') AND "
                If gs_DataProvider = "SQL" Then
                    ' SQL Server compares against a quoted 'M/1/yyyy' string, relying on the MDY
                    ' setting above. Access needs #...# date literals instead.
                    ls_strSQL = ls_strSQL & "((TransactionTable.InvoiceDate)<'1/1/" & ls_Year & "' And Payment.PayDate Is Null)) OR "
                    ls_strSQL = ls_strSQL & "(((TransactionTable.TransactionInvNum)<>'0') AND "
                    ls_strSQL = ls_strSQL & "((Payment.PayDate)<'1/1/" & ls_Year & "')) "
                Else
                    ls_strSQL = ls_strSQL & "((TransactionTable.InvoiceDate)<#1/1/" & ls_Year & "# And Payment.PayDate Is Null)) OR "
                    ls_strSQL = ls_strSQL & "(((TransactionTable.TransactionInvNum)<>'0') AND "
                    ls_strSQL = ls_strSQL & "((Payment.PayDate)<#1/1/" & ls_Year & "#)) "
                End If
                ' For each month from 2 to 12, the cutoff is that month's first day. For example,
                ' ll_Month = 3 gives '3/1/' plus the year. Every row has a different MonthName, so
                ' UNION's duplicate removal never merges two months.
                For ll_Month As Short = 2 To 12
                    ls_strSQL = ls_strSQL & "UNION "
                    If gs_DataProvider = "SQL" Then
                        ls_strSQL = ls_strSQL & "SELECT CAST(('" & ll_Month & "/1/" & _
                        ls_Year & "') AS datetime) AS MonthName, "
                    Else
                        ls_strSQL = ls_strSQL & "SELECT DateValue(#" & ll_Month & "/1/" & _
                        ls_Year & "#) AS MonthName, "
                    End If
                    ls_strSQL = ls_strSQL & "Sum(TransactionInvBillAmt)-Sum(TransactionPayAmtApplied) AS AmtOwed "
                    ls_strSQL = ls_strSQL & "FROM TransactionTable LEFT JOIN Payment ON TransactionTable.PayID = Payment.PayID "
                    ls_strSQL = ls_strSQL & "WHERE (((TransactionTable.TransactionInvNum)<>'0') AND "
                    If gs_DataProvider = "SQL" Then
                        ls_strSQL = ls_strSQL & "((TransactionTable.InvoiceDate)<'" & ll_Month & "/1/" & ls_Year & "' And Payment.PayDate Is Null)) OR "
                        ls_strSQL = ls_strSQL & "(((TransactionTable.TransactionInvNum)<>'0') AND "
                        ls_strSQL = ls_strSQL & "((Payment.PayDate)<'" & ll_Month & "/1/" & ls_Year & "')) "
                    Else
                        ls_strSQL = ls_strSQL & "((TransactionTable.InvoiceDate)<#" & ll_Month & "/1/" & ls_Year & "# And Payment.PayDate Is Null)) OR "
                        ls_strSQL = ls_strSQL & "(((TransactionTable.TransactionInvNum)<>'0') AND "
                        ls_strSQL = ls_strSQL & "((Payment.PayDate)<#" & ll_Month & "/1/" & ls_Year & "#)) "
                    End If
                Next ll_Month
            ' Ranks clients by payment amount. Retainer payments (PayRetainer = -1) and payment
            ' methods '3', '4' and 'A' are excluded.
            Case "Top Ten " & gs_Client_CusLabels(0) & "s"
                ls_strSQL = "SELECT TOP 10 Payment.ClientID, Sum(Payment.PayAmt) AS SumOfPayAmt "
                ls_strSQL = ls_strSQL & "FROM Payment "
                ls_strSQL = ls_strSQL & "WHERE(((Payment.PayRetainer) <> -1) And ((Payment.PayMethod) <> '3' "
                ls_strSQL = ls_strSQL & "And (Payment.PayMethod) <> '4' And (Payment.PayMethod) <> 'A')) "
                ls_strSQL = ls_strSQL & "GROUP BY Payment.ClientID "
                ' "All" drops the year from both the grouping and the HAVING clause, so the
                ' ranking covers every year. Any other value limits it to that year.
                If ls_Year <> "All" Then
                    ls_strSQL = ls_strSQL & ", Year(Payment.PayDate) "
                    ls_strSQL = ls_strSQL & "HAVING(((Year(Payment.PayDate)) = " & ls_Year & ")) "
                End If
                ls_strSQL = ls_strSQL & "ORDER BY Sum(Payment.PayAmt) DESC; "
            Case "Top Ten " & gs_Project_CusLabels(0) & "s"
                ' Ranks projects by the payment amount applied to them, using the same exclusions
                ' as the client ranking. The sum comes from TransactionTable through the PayID
                ' join.
                ls_strSQL = "SELECT TOP 10 TransactionTable.ProjectID, Sum(TransactionTable.TransactionPayAmtApplied) AS PaymentAmount "
                ls_strSQL = ls_strSQL & "FROM Payment INNER JOIN TransactionTable ON Payment.PayID = TransactionTable.PayID "
                ls_strSQL = ls_strSQL & "WHERE(((Payment.PayRetainer) <> -1) And ((Payment.PayMethod) <> '3' "
                ls_strSQL = ls_strSQL & "And (Payment.PayMethod) <> '4' And (Payment.PayMethod) <> 'A'))"
                ls_strSQL = ls_strSQL & "GROUP BY TransactionTable.ProjectID "
                If ls_Year <> "All" Then
                    ls_strSQL = ls_strSQL & ", Year(Payment.PayDate) "
                    ls_strSQL = ls_strSQL & "HAVING(((Year(Payment.PayDate)) = " & ls_Year & ")) "
                End If
                ls_strSQL = ls_strSQL & "ORDER BY Sum(TransactionTable.TransactionPayAmtApplied) DESC;"
            Case "Billable Hours"
                If gs_DataProvider = "SQL" Then
                    ls_strSQL = "SET DATEFORMAT MDY; SELECT CAST((CAST(Month(TEDate) AS varchar) + '/1/" & ls_Year & "') AS datetime) AS TEMonthYear, "
                Else
                    ls_strSQL = "SELECT DateValue(CStr(Month(TEDate)) & '/" & ls_Year & "') AS TEMonthYear, "
                End If
                ls_strSQL = ls_strSQL & "Sum(TimeEntry.aHours) AS SumOfaHours "
                ls_strSQL = ls_strSQL & "FROM TimeEntry "
                ls_strSQL = ls_strSQL & "WHERE ("
                ' Any user other than SUPERVISOR (case-insensitive) sees only their own time
                ' entries. Single quotes in the user ID are doubled so the ID stays inside the
                ' string literal.
                If gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ls_strSQL = ls_strSQL & "((TimeEntry.EmployeeID)='" + Replace(gs_UserID, "'", "''") + "') AND "
                End If
                ' Billable hours are entries with TEBill = -1. The Non-Billable chart below uses
                ' the complement, TEBill <> -1, so together the two charts cover every entry for
                ' the year.
                ls_strSQL = ls_strSQL & "((TimeEntry.TEBill)=-1) AND ((Year(TeDate))=" & ls_Year & ")) "
                If gs_DataProvider = "SQL" Then
                    ls_strSQL = ls_strSQL & "GROUP BY CAST((CAST(Month(TEDate) AS varchar) + '/1/" & ls_Year & "') AS datetime), Month(TEDate), Year(TEDate) "
                Else
                    ls_strSQL = ls_strSQL & "GROUP BY DateValue(CStr(Month(TEDate)) & '/" & ls_Year & "'), Month(TEDate), Year(TEDate) "
                End If
                ls_strSQL = ls_strSQL & "ORDER BY Month(TEDate);"

            Case "Non-Billable Hours"
                If gs_DataProvider = "SQL" Then
                    ls_strSQL = "SET DATEFORMAT MDY; SELECT CAST((CAST(Month(TEDate) AS varchar) + '/1/" & ls_Year & "') AS datetime) AS TEMonthYear, "
                Else
                    ls_strSQL = "SELECT DateValue(CStr(Month(TEDate)) & '/" & ls_Year & "') AS TEMonthYear, "
                End If
                ls_strSQL = ls_strSQL & "Sum(TimeEntry.aHours) AS SumOfaHours "
                ls_strSQL = ls_strSQL & "FROM TimeEntry "
                ls_strSQL = ls_strSQL & "WHERE ("
                If gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ls_strSQL = ls_strSQL & "((TimeEntry.EmployeeID)='" + Replace(gs_UserID, "'", "''") + "') AND "
                End If
                ' This is the complement of the Billable Hours filter. The month bucketing and
                ' per-user restriction are the same as in that case.
                ls_strSQL = ls_strSQL & "((TimeEntry.TEBill)<>-1) AND ((Year(TeDate))=" & ls_Year & ")) "
                If gs_DataProvider = "SQL" Then
                    ls_strSQL = ls_strSQL & "GROUP BY CAST((CAST(Month(TEDate) AS varchar) + '/1/" & ls_Year & "') AS datetime), Month(TEDate), Year(TEDate) "
                Else
                    ls_strSQL = ls_strSQL & "GROUP BY DateValue(CStr(Month(TEDate)) & '/" & ls_Year & "'), Month(TEDate), Year(TEDate) "
                End If
                ls_strSQL = ls_strSQL & "ORDER BY Month(TEDate);"

            ' Earned Value ignores ls_Year. It reports one project, named by Param1, with contract
            ' amount, actual spent and the reported value.
            Case "Earned Value"
                If gs_DataProvider = "SQL" Then
                    ls_strSQL = "SELECT Project.ProjectID, Project.ProjectConAmt AS Contract_Amount, "
                    ls_strSQL = ls_strSQL & "SUM(TEHours * TEBillRate)+ "
                    ' In SQL, Sum over no rows yields NULL, and NULL added to the time total would
                    ' make Actual_Spent NULL. The COUNT check adds 0 when the project has no
                    ' billable 'EL' rows and the expense sum otherwise.
                    ls_strSQL = ls_strSQL & "(CASE WHEN(SELECT COUNT(*) FROM TimeExpense WHERE TimeExpense.ProjectID = '" + Replace(Param1, "'", "''") + "' "
                    ls_strSQL = ls_strSQL & "AND TEBill=-1  AND DataTbl = 'EL')=0 THEN 0 ELSE "
                    ls_strSQL = ls_strSQL & "(SELECT SUM(Amount) FROM TimeExpense WHERE TimeExpense.ProjectID='" + Replace(Param1, "'", "''") + "' "
                    ls_strSQL = ls_strSQL & "AND TEBill=-1  AND DataTbl = 'EL') END) AS Actual_Spent, "
                    ' Reported is the completed share of the contract. For example,
                    ' PercentComplete 40 on a 50000 contract gives 40*50000/100 = 20000.
                    ls_strSQL = ls_strSQL & "(PercentComplete*projectConamt/100) AS Reported "
                    ls_strSQL = ls_strSQL & "FROM Project INNER JOIN TimeExpense ON Project.ProjectID = TimeExpense.ProjectID "
                    ls_strSQL = ls_strSQL & "WHERE Project.ProjectID='" + Replace(Param1, "'", "''") + "' "
                    ls_strSQL = ls_strSQL & "GROUP BY  Project.ProjectID,  Project.ProjectConAmt, (PercentComplete*projectConamt/100)"
                Else
                    ls_strSQL = "SELECT Project.ProjectID, Project.ProjectConAmt AS Contract_Amount, "
                    ls_strSQL = ls_strSQL & "SUM(TEHours * TEBillRate)+ "
                    ' This is the Access equivalent of the CASE expression above, using IIF for
                    ' the same zero-when-empty guard.
                    ls_strSQL = ls_strSQL & "IIF((SELECT COUNT(*) FROM TimeExpense WHERE TimeExpense.ProjectID = '" + Replace(Param1, "'", "''") + "' "
                    ls_strSQL = ls_strSQL & "AND TEBill=-1  AND DataTbl = 'EL')=0,0,"
                    ls_strSQL = ls_strSQL & "(SELECT SUM(Amount) FROM TimeExpense WHERE TimeExpense.ProjectID='" + Replace(Param1, "'", "''") + "' "
                    ls_strSQL = ls_strSQL & "AND TEBill=-1  AND DataTbl = 'EL')) AS Actual_Spent, "
                    ls_strSQL = ls_strSQL & "(PercentComplete*projectConamt/100) AS Reported "
                    ls_strSQL = ls_strSQL & "FROM Project INNER JOIN TimeExpense ON Project.ProjectID = TimeExpense.ProjectID "
                    ls_strSQL = ls_strSQL & "WHERE Project.ProjectID='" + Replace(Param1, "'", "''") + "' "
                    ls_strSQL = ls_strSQL & "GROUP BY  Project.ProjectID,  Project.ProjectConAmt, (PercentComplete*projectConamt/100)"
                End If

        End Select

        Return ls_strSQL

    End Function

    ''' <summary>
    ''' Totals the retainer payments a client has made. These are the rows with invoice number '0'
    ''' whose project is the special '{CLIENT RETAINER}' marker.
    ''' </summary>
    Function gf_GetClientRetainerPaid(ByVal pClientID As String) As Decimal
        Dim strCriteria As String
        Dim RecordsAffected As String

        strCriteria = "SELECT  Sum(TransactionPayAmtApplied) AS RetPaid "
        strCriteria = strCriteria & "FROM TransactionTable "
        strCriteria = strCriteria & "WHERE (TransactionTable.TransactionInvNum = '0') "
        strCriteria = strCriteria & "AND (TransactionTable.ClientID = '" & Replace(pClientID, "'", "''") & "') "
        strCriteria = strCriteria & "AND (ProjectID = '{CLIENT RETAINER}');"

        RecordsAffected = gf_ExecuteQueryScalar(strCriteria)
        ' A client with no matching rows comes back as an empty string. Replacing it with "0"
        ' keeps CDec from raising a conversion error and makes the result 0.
        If RecordsAffected = "" Then
            RecordsAffected = "0"
        End If
        gf_GetClientRetainerPaid = CDec(RecordsAffected)

    End Function

    ''' <summary>
    ''' Totals the CRA column over all of the client's transaction rows, with no filter on invoice
    ''' number. The empty-result guard works the same way as in the function above.
    ''' </summary>
    Function gf_GetClientRetainerApplied(ByVal pClientID As String) As Decimal
        Dim strCriteria As String
        Dim RecordsAffected As String

        strCriteria = "SELECT Sum(TransactionTable.CRA) "
        strCriteria = strCriteria & "AS RetAmtApplied From TransactionTable "
        strCriteria = strCriteria & "WHERE "
        strCriteria = strCriteria & " (((TransactionTable.ClientID)= '" & Replace(pClientID, "'", "''") & "'));"

        RecordsAffected = gf_ExecuteQueryScalar(strCriteria)
        If RecordsAffected = "" Then
            RecordsAffected = "0"
        End If
        gf_GetClientRetainerApplied = CDec(RecordsAffected)

    End Function

    ''' <summary>
    ''' Totals retainer payments (invoice number '0') for one project. Grouping by ProjectID and
    ''' filtering in HAVING yields one row for that project, or none when it has no such rows.
    ''' </summary>
    Function gf_GetProjectRetainerPaid(ByVal pProjectID As String) As Decimal
        Dim strCriteria As String
        Dim RecordsAffected As String

        strCriteria = "SELECT  Sum(TransactionPayAmtApplied) AS RetPaid "
        strCriteria = strCriteria & " From TransactionTable "
        strCriteria = strCriteria & " WHERE TransactionTable.TransactionInvNum = '0' GROUP BY TransactionTable.ProjectID"
        strCriteria = strCriteria & " HAVING (((TransactionTable.ProjectID)= '" & Replace(pProjectID, "'", "''") & "'));"

        RecordsAffected = gf_ExecuteQueryScalar(strCriteria)
        If RecordsAffected = "" Then
            RecordsAffected = "0"
        End If
        gf_GetProjectRetainerPaid = CDec(RecordsAffected)
    End Function

    ''' <summary>
    ''' Totals the PRA column over every transaction row of the project. An empty result becomes 0
    ''' as in the other retainer functions.
    ''' </summary>
    Function gf_GetProjectRetainerApplied(ByVal pProjectID As String) As Decimal
        Dim strCriteria As String
        Dim RecordsAffected As String

        strCriteria = "SELECT Sum(TransactionTable.PRA) "
        strCriteria = strCriteria & "AS RetAmtApplied From TransactionTable "
        strCriteria = strCriteria & "WHERE "
        strCriteria = strCriteria & " (((TransactionTable.ProjectID)= '" & Replace(pProjectID, "'", "''") & "'));"

        RecordsAffected = gf_ExecuteQueryScalar(strCriteria)
        If RecordsAffected = "" Then
            RecordsAffected = "0"
        End If
        gf_GetProjectRetainerApplied = CDec(RecordsAffected)

    End Function

    ''' <summary>
    ''' Re-imports the report list when the running assembly's file version differs from the version
    ''' stored under REPORTLIST/LASTVERSION.
    ''' </summary>
    Sub gp_UpdateReportListTable()

        Dim ls_CurVer As String
        Dim ls_LastVer As String

        ls_CurVer = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        ' Appending "" turns a missing setting into an empty string, so the comparisons below
        ' never see Nothing.
        ls_LastVer = GetRegistrySettings.gf_GetSettings("REPORTLIST", "LASTVERSION") & ""
        ' An empty stored version skips the import. Only a stored version that exists and differs
        ' from the current one triggers it.
        If ls_LastVer <> ls_CurVer And ls_LastVer <> "" Then
            ' The status bar's first panel shows progress while gp_ImportReportList runs. It is
            ' cleared afterwards.
            frmMain.DefInstance.sbFrmMain.Items(0).Text = "Updating Reports Set..."

            Call gp_ImportReportList()

            frmMain.DefInstance.sbFrmMain.Items(0).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' DoLoad = True restores toolbar visibility from per-user registry values. The default, False,
    ''' saves the current visibility. Values sit under the "BQ90" key in a section named "Toolbar_"
    ''' plus the user ID, with one entry per tool key.
    ''' </summary>
    Public Function gp_LoadSaveToolbar(ByRef frm As frmMain, Optional ByVal DoLoad As Boolean = False)
        Dim li_Rec As Integer
        Dim ls_Key As String
        Dim ls_Visible As String

        If DoLoad Then
            ' BeginUpdate/EndUpdate bracket the changes so the toolbar is redrawn once, not once
            ' per tool.
            frm.MainMenu.BeginUpdate()
            With frm.MainMenu.Toolbars.Item("Standard")
                ' These eleven tools start hidden on every load. A stored "-1" in the loop below
                ' is the only way to show one. For example, kBudget stays hidden unless its saved
                ' value is "-1".
                .Tools.Item("kCompany").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kProjCtrl").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kDocMng").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kFSExp").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kBudget").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kEstimate").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kBS").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kRetainer").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kCustLabel").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kReminder").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                .Tools.Item("kChange").CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                For li_Rec = 0 To .Tools.Count - 1
                    ls_Key = .Tools.Item(li_Rec).Key
                    ls_Visible = GetRegistrySettings.gf_GetRegSetting("BQ90", "Toolbar_" & gs_UserID, ls_Key, "")
                    ' "0" hides a tool and "-1" shows it. A missing or other value leaves the tool
                    ' as it was: hidden for the eleven tools above, unchanged for the rest.
                    If ls_Visible = "0" Then
                        .Tools.Item(li_Rec).CustomizedVisible = Infragistics.Win.DefaultableBoolean.False
                    End If
                    If ls_Visible = "-1" Then
                        .Tools.Item(li_Rec).CustomizedVisible = Infragistics.Win.DefaultableBoolean.True
                    End If
                Next
            End With
            frm.MainMenu.EndUpdate()
            ' Loading returns here, so the save branch below runs only when DoLoad is False.
            Exit Function

        End If

        Try
            frm.MainMenu.BeginUpdate()
            With frm.MainMenu.Toolbars.Item("Standard")
                For li_Rec = 0 To .Tools.Count - 1
                    ls_Key = .Tools.Item(li_Rec).Key
                    ' Only explicit True or False states are written. A tool left at Default
                    ' writes nothing, so any value saved for it earlier stays in the registry.
                    If .Tools.Item(li_Rec).CustomizedVisible = Infragistics.Win.DefaultableBoolean.False Then
                        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", "Toolbar_" & gs_UserID, ls_Key, "0")
                    ElseIf .Tools.Item(li_Rec).CustomizedVisible = Infragistics.Win.DefaultableBoolean.True Then
                        Call GetRegistrySettings.gf_SaveRegSetting("BQ90", "Toolbar_" & gs_UserID, ls_Key, "-1")
                    End If
                Next
            End With
            frm.MainMenu.EndUpdate()
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Opens the search form for the calling screen, whose name is passed in. It stops early with a
    ''' message for a single-user licence or when security denies access.
    ''' </summary>
    Public Sub gp_LoadSearchScreen(ByVal pCallingForm As String)
        Try
            ' Exactly one paid user blocks the search feature entirely.
            If gvi_NumOfPaidUsers = 1 Then
                MessageBox.Show("This feature is not available in BillQuick Lite", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If gb_SecurityOn Then
                ' With security on, the search screen needs both the main-menu permission at index
                ' 27 and the search permission at index 0. Either one being 0 denies access.
                If gi_MainSec(27) = 0 Or gi_SearchSec(0) = 0 Then
                    MessageBox.Show("You do not have permission to Search screen", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' The caller's name is stored in the global before the form is shown, so the search
            ' form can read who opened it.
            gsFindCalledFrom = pCallingForm
            ' Non-MDI and tabbed-MDI modes show the search form as its own taskbar window.
            ' Otherwise it becomes an MDI child of the main form.
            If gb_NonMdi Then
                frmSearch.DefInstance.ShowInTaskbar = True
            ElseIf gb_TabMdi Then
                frmSearch.DefInstance.ShowInTaskbar = True
            Else
                frmSearch.DefInstance.MdiParent = frmMain.DefInstance
            End If
            ' If the form reports NoAccess, the default instance is set to Nothing instead of
            ' shown, so it is discarded rather than displayed.
            If Not frmSearch.DefInstance.NoAccess Then
                frmSearch.DefInstance.Show()
                frmSearch.DefInstance.BringToFront()
            Else
                frmSearch.DefInstance = Nothing
            End If
        Catch ex As Exception
        End Try

    End Sub

End Module
