Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

#Region "Find and Print"

    ''' <summary>
    ''' Builds a SELECT for fs_Table, adds a security join when the user may not see all rows, and
    ''' combines up to five criteria from the form. It fills gridDetails and switches the form to
    ''' its results layout. A parallel criteria string in another syntax (braced field names, *
    ''' wildcards) is built into f_strPrintCriteria.
    ''' </summary>
    Private Sub fp_FindValues()

        ' Any runtime error below jumps to L5. That handler closes the progress form, shows a
        ' message and resumes at L4.
        On Error GoTo L5

        Dim sSQL As String
        Dim strWhere As String
        Dim strName As String
        Dim sCritName As String
        Dim blnAllowSeeAll As Boolean
        Dim dt As DataTable

        lblStatus.Text = "Finding..."

        ' The progress form is reached again later through msgForm.DefInstance, so dropping this
        ' local reference does not lose it.
        Dim frmM As msgForm = msgForm.DefInstance
        frmM.MdiParent = frmMain.DefInstance
        frmM.Pnl2.Visible = False
        frmM.cmdCancel.Visible = False

        frmM.Text1.Text = "Search progress..."
        frmM.Show()
        frmM = Nothing

        Cursor.Current = Cursors.WaitCursor
        ' gs_Table is set first because fs_FieldRef and ff_FilterAll build their column references
        ' from it.
        gs_Table = fs_Table
        ' Tables whose case sets no security keep this True and never get a join.
        blnAllowSeeAll = True

        Select Case fs_Table.ToUpper
            Case "ACTIVITY"

                ' With fewer than 5 paid users the per-user security flag is ignored and every row
                ' is visible.
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    blnAllowSeeAll = CBool(gi_ActivitySec(11))
                End If

                sSQL = "SELECT ActivityID as Activity, ActivityDescription as Description, AC_CostRate as Cost_Rate, AC_BillRate as Bill_Rate FROM " & fs_Table & " "
                ' The join is added only when see-all is off, the user is not SUPERVISOR and
                ' security is on. It keeps activities listed for the user in EmployeeControl with
                ' ControlType 2. Quotes in the user ID are doubled so the literal stays closed.
                If blnAllowSeeAll = False And gs_UserID.ToUpper <> "SUPERVISOR" And gb_SecurityOn Then
                    sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 2 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    sSQL = sSQL & "ON Activity.ActivityID = EC.ControlID "
                End If
            Case "BUDGET"
                ' Budget gets no security join. Its IsEstimate filter is appended after the
                ' criteria.
                sSQL = "SELECT BudgetID, BudgetGroupDesc as Description, FSID as Fee_Schedule, BudgetMiscAmt as Misc_Amount, "
                sSQL = sSQL & "EmployeeID, Status, "
                sSQL = sSQL & "FSExpID as Expense_Fee_Schedule "
                sSQL = sSQL & "FROM Budget"

            Case "CLIENT"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    blnAllowSeeAll = CBool(gi_ClientSec(15))
                End If

                sSQL = "SELECT Client.ClientID as Client, ClientCompany as Company, ClientFName as First_Name, ClientLName as Last_Name, "
                sSQL = sSQL & "ClientMainPhone as Phone, ClientMainFax as Fax, ClientEmail as Email, "
                sSQL = sSQL & "ClientStreet as Street, ClientStreet2 as Street2, ClientCity as City, ClientState as State, "
                sSQL = sSQL & "ClientZip as Zip FROM " & fs_Table & " "

                ' Clients are reached through the projects the user controls (ControlType 1).
                ' DISTINCT keeps a client with several such projects from repeating.
                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    sSQL = sSQL & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                    sSQL = sSQL & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                    sSQL = sSQL & "EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC2 "
                    sSQL = sSQL & "ON Project.ProjectID = EC2.ControlID) EC "
                    sSQL = sSQL & "ON Client.ClientID = EC.ClientID "
                End If

            Case "CLIENTCONTACT"

                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    ' Contacts use the same client security flag as the Client table.
                    blnAllowSeeAll = CBool(gi_ClientSec(15))
                End If
                ' ClientContact.ClientID is qualified because the joined derived table also
                ' exposes CLIENTID, which would make the bare name ambiguous.
                sSQL = "SELECT CliConID as ContactID, ClientContact.ClientID, CliConFName as First_Name, "
                sSQL = sSQL & "CliConLName as Last_Name, CliConMI as MI, CliConWPhone as Work_Phone, "
                sSQL = sSQL & "CliConExt as Extension, CliConWFax as Work_Fax, CliConEmail as Email, "
                sSQL = sSQL & "CliConPager as Pager, CliConMobile as Mobile, CliConHFax as Home_Fax, "
                sSQL = sSQL & "CliConDept as Department, "
                sSQL = sSQL & "CliConHPhone as Home_Phone, CliConTitle as Title,  "
                sSQL = sSQL & "CliConCompany as Company, CliConStreet as Street, CliConStreet2 as Street2, "
                sSQL = sSQL & "CliConCity as City, CliConState as State, CliConZip as Zip, "
                sSQL = sSQL & "CliConCountry as Country "
                sSQL = sSQL & "FROM ClientContact "

                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    sSQL = sSQL & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                    sSQL = sSQL & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                    sSQL = sSQL & "EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC2 "
                    sSQL = sSQL & "ON Project.ProjectID = EC2.ControlID) EC "
                    sSQL = sSQL & "ON ClientContact.ClientID = EC.ClientID "
                End If

            ' Employee gets no security join. Its IsSub filter is appended after the criteria.
            Case "EMPLOYEE"
                sSQL = "SELECT EmployeeID, EmpFName as First_Name, EmpLName as Last_Name, EmpTitle as Title, EmpStreet as Street, "
                sSQL = sSQL & "EmpStreet2 as Street2, EmpCity as City, EmpState as State, EmpZip as Zip, EmpContact as Contact, EmpDepartment as Department, "
                sSQL = sSQL & "EmpContactPhone as Contact_Phone, EmpHPhone as Home_Phone, EmpHFax as Home_Fax FROM " & fs_Table & " "
            Case "EXPENSE"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    blnAllowSeeAll = CBool(gi_ExpenseCodeSec(11))
                End If
                sSQL = "SELECT ExpID as ID, ExpDescription as Description, ExpCost as Cost, ExpMarkup as Markup FROM " & fs_Table & " "
                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 3 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    sSQL = sSQL & "ON Expense.ExpID = EC.ControlID "
                End If
            Case "EXPENSELOG"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    ' Only a value of exactly 1 grants see-all here; any other value restricts the
                    ' rows.
                    If gi_ExpLogSec(22) = 1 Then
                        blnAllowSeeAll = True
                    Else
                        blnAllowSeeAll = False
                    End If
                End If

                sSQL = "SELECT ELID, ELDate as Expense_Date, ExpID as ID, EmployeeID, ProjectID, TransactionID, ELUnits as Units, "
                sSQL = sSQL & "ELChgAmt as Charge_Amount, ELCost as Cost, ELDescription as Description FROM " & fs_Table & " "

                'check employee security - if the user is not the supervisor
                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ' Expense log rows are restricted through their ProjectID, against projects
                    ' the user controls.
                    sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    sSQL = sSQL & "ON ExpenseLog.ProjectID = EC.ControlID "
                End If
            ' FeeScheduleDetail gets no security join, so every user sees all rows.
            Case "FEESCHEDULEDETAIL"
                sSQL = "SELECT FSID as ID, ActivityID, "
                sSQL = sSQL & "FSBillRate as Bill_Rate, FSOTMulti as OT_Multiplier, EmployeeID, "
                sSQL = sSQL & "FSDirectMulti as Direct_Multiplier, EGID as Expense_GroupID, AGID as Activity_GroupID, "
                sSQL = sSQL & "FSBRMarkup as Markup, FSCostRate as Cost_Rate, FSMinHours as Minimum_Hours "
                sSQL = sSQL & "FROM FeeScheduleDetail"
            Case "PAYMENT"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    If gi_PaymentSec(10) = 1 Then
                        blnAllowSeeAll = True
                    Else
                        blnAllowSeeAll = False
                    End If
                End If

                ' Payment.ClientID is qualified for the same reason as ClientContact.ClientID: the
                ' derived table also has CLIENTID.
                sSQL = "SELECT PayID, Payment.ClientID, PayAmt as Payment_Amount, PayDate as Payment_Date, PayMethod as Payment_Method, "
                sSQL = sSQL & "PayRef as Reference, PayRetainer as Retainer FROM " & fs_Table & " "

                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    sSQL = sSQL & "INNER JOIN (SELECT DISTINCT CLIENTID FROM Project INNER JOIN "
                    sSQL = sSQL & "(SELECT ControlID FROM EmployeeControl WHERE ControlType =1 AND "
                    sSQL = sSQL & "EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC2 "
                    sSQL = sSQL & "ON Project.ProjectID = EC2.ControlID) EC "
                    sSQL = sSQL & "ON Payment.ClientID = EC.ClientID "
                End If

            Case "PROJECT"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    If gi_ProjectSec(14) = 1 Then
                        blnAllowSeeAll = True
                    Else
                        blnAllowSeeAll = False
                    End If
                End If
                sSQL = "SELECT ProjectID, ProjectName as Name, ProjectStreet as Street, ProjectCity as City, "
                sSQL = sSQL & "ProjectState as State, ProjectZip as Zip, ClientID, CliConID as Client_ContactID, EmployeeID, "
                sSQL = sSQL & "FSID as Fee_Schedule, FSExpID as Expense_Fee_Schedule, PhaseDescription as Phase_Description, ProfileCode, ProjectConAmt as Contract_Amount, "
                sSQL = sSQL & "ProjectConType as Contract_Type, ProjectStatus as Status FROM " & fs_Table & " "

                'check employee security - if the user is not the supervisor

                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ' Projects are restricted directly: ProjectID must be a ControlType 1 entry
                    ' for the user.
                    sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    sSQL = sSQL & "ON Project.ProjectID = EC.ControlID "
                End If
            Case "TIMEENTRY"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    If gi_TimeEntrySec(22) = 1 Then
                        blnAllowSeeAll = True
                    Else
                        blnAllowSeeAll = False
                    End If
                End If

                ' TransactionID is selected here but hidden in the grid further down.
                sSQL = "SELECT TEDate as TE_Date, EmployeeID, ProjectID, TEHours as B_Hours, aHours as A_Hours, TECostRate as Cost_Rate, "
                sSQL = sSQL & "TEBillRate as Bill_Rate, TEDescription as Description, ProjectName as Project_Name, TransactionID FROM " & fs_Table & " "

                'check employee security - if the user is not the supervisor
                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    sSQL = sSQL & "ON TimeEntry.ProjectID = EC.ControlID "
                End If
            Case "TRANSACTIONTABLE"
                If gvi_NumOfPaidUsers < 5 Then
                    blnAllowSeeAll = True
                Else
                    If gi_InvRevSec(11) = 1 Then
                        blnAllowSeeAll = True
                    Else
                        blnAllowSeeAll = False
                    End If
                End If

                sSQL = "SELECT TransactionID, PayID, ProjectID, ClientID, CliConID as Client_ContactID, TransactionDate as Transaction_Date, "
                sSQL = sSQL & "InvoiceDate as Invoice_Date, TransactionInvBillAmt as Bill_Amount, TransactionInvNum as Invoice_Number, "
                sSQL = sSQL & "InvRetainerAmtApplied as Retainer_Amount_Applied, TransactionInvStatus as Invoice_Status, TransactionJointInv as Is_Joint_Invoice, "
                sSQL = sSQL & "TransactionManInv as Is_ManualInvoice, TransactionPayAmtApplied as Pay_Amount_Applied, ServiceAmt as Service_Amount, ExpAmt as Expense_Amount, "
                sSQL = sSQL & "ServiceTaxAmt as Service_Tax_Amount, ExpTaxAmt as Expense_Tax_Amount FROM " & fs_Table & " "

                'check employee security - if the user is not the supervisor
                If blnAllowSeeAll = False And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    ' Transactions are restricted through their ProjectID, like time entries.
                    sSQL = sSQL & "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE  ControlType = 1 AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') EC "
                    sSQL = sSQL & "ON TransactionTable.ProjectID = EC.ControlID "
                End If
        End Select

        strWhere = ""
        strName = ""
        ' All three strings restart empty, so an earlier search leaves no criteria behind.
        f_strPrintCriteria = ""

        'first search criteria
        If chk1.CheckState = CheckState.Checked Then
            ' The first criterion needs no AND/OR connector, only the WHERE keyword.
            If strWhere = "" Then strWhere = " WHERE "

            strName = txtFind1.Text.Trim & ""
            sCritName = ""
            If optAll.Checked Then
                ' "All fields" mode lets ff_FilterAll build the condition from the trimmed text.
                ' Single-field mode below uses the untrimmed text, so surrounding spaces become
                ' part of the pattern.
                strName = ff_FilterAll(gs_Table, txtFind1.Text.Trim, cmbMatch1.Text.Trim, sCritName)
            Else
                ' All five criteria search the same cmbField column, each with its own text and
                ' match type.
                strName = fs_FieldRef(cmbField.Text)
                sCritName = "CStr({" & gs_Table & "." & cmbField.Text.Trim & "})"

                ' Example: field ClientLName, text O'Brien, "Start of Field" gives
                ' [Client].[ClientLName] LIKE 'O''Brien%', and CStr({Client.ClientLName}) LIKE
                ' 'O''Brien*' for printing.
                Select Case cmbMatch1.Text
                    Case "Any Part of Field"
                        strName = strName & " LIKE '%" & txtFind1.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '*" & txtFind1.Text.Replace("'", "''") & "*'"
                    Case "Whole Field"
                        strName = strName & " = '" & txtFind1.Text.Replace("'", "''") & "'"
                        sCritName = sCritName & " = '" & txtFind1.Text.Replace("'", "''") & "'"
                    Case "Start of Field"
                        strName = strName & " LIKE '" & txtFind1.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '" & txtFind1.Text.Replace("'", "''") & "*'"
                End Select
            End If
            ' Each criterion is wrapped in parentheses. The connectors between them still follow
            ' SQL precedence, so (A) OR (B) AND (C) is evaluated as A OR (B AND C).
            strWhere = strWhere & "(" & strName & ")"
            f_strPrintCriteria = f_strPrintCriteria & "(" & sCritName & ")"
        End If

        'update progress bar
        With msgForm.DefInstance
            ' The progress bar moves in steps of 10 as each of the five criteria is processed.
            .pbconv.Value = 10
        End With

        'second search criteria
        If chk2.CheckState = CheckState.Checked Then
            ' If criterion 1 was unchecked, this one opens the WHERE clause and opt2a is ignored.
            ' Otherwise opt2a picks AND and its opposite picks OR.
            If strWhere = "" Then
                strWhere = " WHERE "
            Else
                ' The same connector is added to the print criteria, so both strings keep the same
                ' shape.
                Select Case opt2a.Checked
                    Case True
                        strWhere = strWhere & " AND "
                        f_strPrintCriteria = f_strPrintCriteria & " AND "
                    Case False
                        strWhere = strWhere & " OR "
                        f_strPrintCriteria = f_strPrintCriteria & " OR "
                End Select
            End If

            ' sCritName is reset so a value left from the previous criterion is not reused.
            sCritName = ""
            If optAll.Checked Then
                strName = ff_FilterAll(gs_Table, txtFind2.Text.Trim, cmbMatch2.Text.Trim, sCritName)
            Else
                strName = fs_FieldRef(cmbField.Text)
                sCritName = "CStr({" & gs_Table & "." & cmbField.Text.Trim & "})"

                Select Case CStr(cmbMatch2.Text)
                    Case "Any Part of Field"
                        strName = strName & " LIKE '%" & txtFind2.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '*" & txtFind2.Text.Replace("'", "''") & "*'"
                    Case "Whole Field"
                        strName = strName & " = '" & txtFind2.Text.Replace("'", "''") & "'"
                        sCritName = sCritName & " = '" & txtFind2.Text.Replace("'", "''") & "'"
                    Case "Start of Field"
                        strName = strName & " LIKE '" & txtFind2.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '" & txtFind2.Text.Replace("'", "''") & "*'"
                End Select
            End If
            strWhere = strWhere & "(" & strName & ")"
            f_strPrintCriteria = f_strPrintCriteria & "(" & sCritName & ")"
        End If

        'update progress bar
        With msgForm.DefInstance
            .pbconv.Value = 20
        End With

        'third search criteria
        If chk3.CheckState = CheckState.Checked Then
            ' Works like criterion 2, using opt3a, txtFind3 and cmbMatch3.
            If strWhere = "" Then
                strWhere = " WHERE "
            Else
                Select Case opt3a.Checked
                    Case True
                        strWhere = strWhere & " AND "
                        f_strPrintCriteria = f_strPrintCriteria & " AND "
                    Case False
                        strWhere = strWhere & " OR "
                        f_strPrintCriteria = f_strPrintCriteria & " OR "
                End Select
            End If

            sCritName = ""
            If optAll.Checked Then
                strName = ff_FilterAll(gs_Table, txtFind3.Text.Trim, cmbMatch3.Text.Trim, sCritName)
            Else
                strName = fs_FieldRef(cmbField.Text)
                sCritName = "CStr({" & gs_Table & "." & cmbField.Text.Trim & "})"

                Select Case CStr(cmbMatch3.Text)
                    Case "Any Part of Field"
                        strName = strName & " LIKE '%" & txtFind3.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '*" & txtFind3.Text.Replace("'", "''") & "*'"
                    Case "Whole Field"
                        strName = strName & " = '" & txtFind3.Text.Replace("'", "''") & "'"
                        sCritName = sCritName & " = '" & txtFind3.Text.Replace("'", "''") & "'"
                    Case "Start of Field"
                        strName = strName & " LIKE '" & txtFind3.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '" & txtFind3.Text.Replace("'", "''") & "*'"
                End Select
            End If
            strWhere = strWhere & "(" & strName & ")"
            f_strPrintCriteria = f_strPrintCriteria & "(" & sCritName & ")"

        End If

        'update progress bar
        With msgForm.DefInstance
            .pbconv.Value = 30
        End With

        'forth search criteria
        If chk4.CheckState = CheckState.Checked Then
            ' Works like criterion 2, using opt4a, txtFind4 and cmbMatch4.
            If strWhere = "" Then
                strWhere = " WHERE "
            Else
                Select Case opt4a.Checked
                    Case True
                        strWhere = strWhere & " AND "
                        f_strPrintCriteria = f_strPrintCriteria & " AND "
                    Case False
                        strWhere = strWhere & " OR "
                        f_strPrintCriteria = f_strPrintCriteria & " OR "
                End Select
            End If

            sCritName = ""
            If optAll.Checked Then
                strName = ff_FilterAll(gs_Table, txtFind4.Text.Trim, cmbMatch4.Text.Trim, sCritName)
            Else
                strName = fs_FieldRef(cmbField.Text)
                sCritName = "CStr({" & gs_Table & "." & cmbField.Text.Trim & "})"

                Select Case CStr(cmbMatch4.Text)
                    Case "Any Part of Field"
                        strName = strName & " LIKE '%" & txtFind4.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '*" & txtFind4.Text.Replace("'", "''") & "*'"
                    Case "Whole Field"
                        strName = strName & " = '" & txtFind4.Text.Replace("'", "''") & "'"
                        sCritName = sCritName & " = '" & txtFind4.Text.Replace("'", "''") & "'"
                    Case "Start of Field"
                        strName = strName & " LIKE '" & txtFind4.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '" & txtFind4.Text.Replace("'", "''") & "*'"
                End Select
            End If
            strWhere = strWhere & "(" & strName & ")"
            f_strPrintCriteria = f_strPrintCriteria & "(" & sCritName & ")"
        End If

        'update progress bar
        With msgForm.DefInstance
            .pbconv.Value = 40
        End With

        'fifth search criteria
        If chk5.CheckState = CheckState.Checked Then
            ' Works like criterion 2, using opt5a, txtFind5 and cmbMatch5.
            If strWhere = "" Then
                strWhere = " WHERE "
            Else
                Select Case opt5a.Checked
                    Case True
                        strWhere = strWhere & " AND "
                        f_strPrintCriteria = f_strPrintCriteria & " AND "
                    Case False
                        strWhere = strWhere & " OR "
                        f_strPrintCriteria = f_strPrintCriteria & " OR "
                End Select
            End If

            sCritName = ""
            If optAll.Checked Then
                strName = ff_FilterAll(gs_Table, txtFind5.Text.Trim, cmbMatch5.Text.Trim, sCritName)
            Else
                strName = fs_FieldRef(cmbField.Text)
                sCritName = "CStr({" & gs_Table & "." & cmbField.Text.Trim & "})"

                Select Case CStr(cmbMatch5.Text)
                    Case "Any Part of Field"
                        strName = strName & " LIKE '%" & txtFind5.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '*" & txtFind5.Text.Replace("'", "''") & "*'"
                    Case "Whole Field"
                        strName = strName & " = '" & txtFind5.Text.Replace("'", "''") & "'"
                        sCritName = sCritName & " = '" & txtFind5.Text.Replace("'", "''") & "'"
                    Case "Start of Field"
                        strName = strName & " LIKE '" & txtFind5.Text.Replace("'", "''") & "%'"
                        sCritName = sCritName & " LIKE '" & txtFind5.Text.Replace("'", "''") & "*'"
                End Select
            End If
            strWhere = strWhere & "(" & strName & ")"
            f_strPrintCriteria = f_strPrintCriteria & "(" & sCritName & ")"
        End If

        ' Budget and Employee always get one more condition, so a WHERE clause is needed even with
        ' no criteria.
        If fs_Table.ToUpper = "BUDGET" Or fs_Table.ToUpper = "EMPLOYEE" Then
            If strWhere.Trim = "" Then
                ' With no criteria the result is, for example, "WHERE IsEstimate = 0;".
                strWhere = strWhere & "WHERE "
            Else
                ' Substring(7) drops the 7 characters of " WHERE ", and the user criteria are
                ' re-wrapped so an OR cannot escape the flag: " WHERE (A) OR (B)" becomes " WHERE
                ' ((A) OR (B)) AND ".
                strWhere = " WHERE (" & strWhere.Substring(7) & ") AND "
            End If

            Select Case fs_Table.ToUpper
                Case "BUDGET"
                    If blnIsEstimate Then
                        ' blnIsEstimate picks estimates (-1) or budgets (0).
                        sSQL = sSQL & " " & strWhere & "IsEstimate = -1;"
                    Else
                        sSQL = sSQL & " " & strWhere & "IsEstimate = 0;"
                    End If
                Case "EMPLOYEE"
                    If blnIsSub Then
                        ' blnIsSub picks vendors (-1) or employees (0).
                        sSQL = sSQL & " " & strWhere & "IsSub = -1;"
                    Else
                        sSQL = sSQL & " " & strWhere & "IsSub = 0;"
                    End If

            End Select
        Else
            ' With no criteria strWhere is empty, so every row allowed by the security join is
            ' returned.
            sSQL = sSQL & " " & strWhere & ";"
        End If

        With msgForm.DefInstance
            .pbconv.Value = 50
        End With

        ' The SQL is shown in txtSQL, and the adapter reads it back from there, so the query that
        ' runs is the text box contents.
        txtSQL.Text = sSQL

        'update progress bar
        With msgForm.DefInstance
            .Text1.Text = "Please be patient while the grid is being filled..."
            .pbconv.Value = 70
            .Refresh()
        End With

        dAdapter = Nothing
        ' A new adapter on cnGlobal is built for each search and released again further down.
        dAdapter = New OleDb.OleDbDataAdapter(txtSQL.Text, cnGlobal)
        dt = New DataTable("Gen")
        dAdapter.Fill(dt)
        With gridDetails
            ' Clearing DataSource first makes the grid rebuild its columns for the new table,
            ' whose columns differ per table.
            .DataSource = Nothing
            .DataSource = dt
        End With

        ' Column widths are fitted before any columns are hidden or renamed.
        CustomizeGridControl.PerformBestFit(gridDetails, True)

        ' The column names here must match the aliases in the SELECTs above. Column 0 is FSID
        ' (alias ID) for fee schedules, and the first column for Budget and Employee.
        With gridDetails.DisplayLayout.Bands(0)
            Select Case fs_Table.ToUpper()
                Case "TIMEENTRY"
                    .Columns("TransactionID").Hidden = True
                Case "PAYMENT"
                    .Columns("PayID").Hidden = True
                Case "EXPENSELOG"
                    .Columns("ELID").Hidden = True
                    .Columns("TransactionID").Hidden = True
                Case "TRANSACTIONTABLE"
                    .Columns("TransactionID").Hidden = True
                    .Columns("PayID").Hidden = True
                Case "FEESCHEDULEDETAIL"
                    .Columns(0).Hidden = True
                Case "BUDGET"
                    If blnIsEstimate Then
                        .Columns(0).Header.Caption = "Estimate"
                    Else
                        .Columns(0).Header.Caption = "Budget"
                    End If
                Case "EMPLOYEE"
                    If blnIsSub Then
                        .Columns(0).Header.Caption = "Vendor"
                    Else
                        .Columns(0).Header.Caption = "Employee"
                    End If
            End Select
        End With

        ' Saved grid preferences are applied after the per-table layout, using the current band
        ' column count.
        Call GetRegistrySettings.gp_GetPreferences(Me.Name, gridDetails, _
                                    gridDetails.DisplayLayout.Bands(0).Columns.Count, False, False)

        'the first row is always active to display status line in results mode
        If gridDetails.Rows.Count > 0 Then
            ' Activating and selecting row 0 gives the toolbar and status line a current record
            ' right away.
            gridDetails.Rows(0).Activated = True
            gridDetails.Rows(0).Selected = True
        End If

        'save the position of the form to the registery
        gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
        gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
        Me.Left = CInt(gf_GetRegSetting("BQ90", Me.Name & "Search", "Left", CStr(Me.Left)))
        Me.Top = CInt(gf_GetRegSetting("BQ90", Me.Name & "Search", "Top", CStr(Me.Top)))
        Me.Width = CInt(gf_GetRegSetting("BQ90", Me.Name & "Search", "Width", CStr(Me.Width)))
        Me.Height = CInt(gf_GetRegSetting("BQ90", Me.Name & "Search", "Height", CStr(Me.Height)))

        ' The table list and filter panels are hidden and the results panel is shown. The form
        ' also becomes resizable.
        gridTables.Visible = False
        gbFilters.Visible = False
        gbSearch.Visible = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show

        dAdapter = Nothing

        'update progress bar
        With msgForm.DefInstance
            .pbconv.Value = 80
        End With

        'update progress bar
        With msgForm.DefInstance
            .pbconv.Value = 90
            ' The progress form closes here on success. Each error branch closes it itself.
            .Close()
        End With

        lblStatus.Text = dt.Rows.Count & " Record(s) Found."
        'setting the status
        If dt.Rows.Count < 1 Then
            MessageBox.Show("No matching records found.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
            TB.Tools.Item("kLoad").SharedProps.Enabled = False
            TB.Tools.Item("kPrint").SharedProps.Enabled = False
        End If

        Cursor.Current = Cursors.Default

' Common exit: the success path falls through to here, and every error branch resumes here.
L4:
        Exit Sub

L5:

        ' The adapter and status text are cleared first, because the error may have happened at
        ' any step above.
        dAdapter = Nothing
        lblStatus.Text = ""
        Select Case Err.Number
            ' Err.Number 3360 gets the "too complex" advice. Err.Number 5 is reported as no
            ' matches, with Load and Print disabled. Any other number shows its number and text.
            Case 3360
                'too complex
                msgForm.DefInstance.Close()
                MessageBox.Show("Query is too complex, or too broad.  If you haven't already done so, try changing your Match criteria to 'Any Part of Field'.  You can also try to restrict your search engine search to a specific field, or limit the number of criteria.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Cursor.Current = Cursors.Default
                ' Resume L4 clears the error state before leaving, unlike a plain GoTo.
                Resume L4
            Case 5
                msgForm.DefInstance.Close()
                MessageBox.Show("No matching records found." & vbCrLf & _
                    "Possible cause is data type mismatch in criteria field", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Cursor.Current = Cursors.Default
                TB.Tools.Item("kLoad").SharedProps.Enabled = False
                TB.Tools.Item("kPrint").SharedProps.Enabled = False
                Resume L4
            Case Else
                With msgForm.DefInstance
                    .Close()
                    MessageBox.Show("An error has occurred.  Error Num:" & Err.Number & " " & ErrorToString(), "BillQuick", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Cursor.Current = Cursors.Default
                End With
                Resume L4
        End Select
    End Sub

    'field names cannot contain brackets, so they are dropped before quoting the name
    Private Function fs_FieldRef(ByVal sField As String) As String
        ' The trimmed name is placed in brackets after gs_Table. With gs_Table "Client", " Client
        ' Name " becomes [Client].[Client Name] and "a]b" becomes [Client].[ab].
        Dim sName As String = sField.Trim.Replace("]", "").Replace("[", "")
        Return "[" & gs_Table & "].[" & sName & "]"
    End Function

#End Region

End Class
