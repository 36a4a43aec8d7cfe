' Fills the From and To range pickers on the reports form for whichever field the user picked in
' one of the field selector combos. fp_FillCombos maps the selector's caption to a list source.
' That source is a fixed Yes/No or Billed/UnBilled table, a fixed list of payment methods, or a
' SQL query run through OleDb on the form's shared connection. It then maps the selector's control
' name to its From/To pair and binds both to one DataTable. Last, it sets column captions, column
' visibility and drop-down width. After the On Error line, any runtime error jumps to a handler
' that disposes the adapter and restores the cursor.
Option Strict Off
Option Explicit On

Imports System.Math
Imports BQ.Win.Controls
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports Infragistics.Win.UltraWinTree
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Soap2008 = BQ.BusinessLayer.BQSoap.Soap2008
Imports CacheManager = BQ.BusinessLayer.BQCache.BQCacheManager
Imports Tracer = MelneRel.TraceService.BQTracer
Imports DS = MelneRel.BQReports
Imports BQ.Win.Common
Imports BQ.Win.Common.Helpers


Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region "Private Methods"

    ''' <summary>
    ''' Takes a field selector combo and rebuilds the list of values its From and To combos offer.
    ''' The selector's Text picks the data source and captions, and its Name picks the target pair.
    ''' ByRef is not needed by the body, which only reads the combo.
    ''' </summary>
    Private Sub fp_FillCombos(ByRef comboname As Infragistics.Win.UltraWinGrid.UltraCombo)

        ' SQL text for the database-backed cases. It stays unset for the cases that build a table
        ' in memory, and it is only used when both local tables come back empty.
        Dim SQLit As String
        ' Row builders: rCtl fills dTable (payment methods) and rCtr fills dtbl (two-row boolean
        ' or status lists).
        Dim rCtl, rCtr As DataRow
        Dim dtbl As DataTable

        ' Column names bound as ValueMember and DisplayMember. dbDispMember is only applied when a
        ' local table is used, because query-backed lists use the value column for both.
        Dim dbValMember As String
        Dim dbDispMember As String
        ' displayname2 becomes the caption of the first drop-down column, and displayname the
        ' caption of the second column when that column is shown.
        Dim displayname2 As String
        Dim displayname As String
        Dim AllowedLevels As Short
        ' Column-visibility switch. -1 shows the second (descriptive) column with a 220-pixel
        ' drop-down, and 0 hides any second column and sizes the drop-down to the combo.
        Dim isHidden As Short

        ' A blank selector means no field was chosen, so the existing From/To lists are left
        ' untouched.
        If comboname.Text.Trim = "" Then
            Exit Sub
        End If

        ' Text can be typed without matching a list item, in which case Value is Nothing. This
        ' also leaves the From/To lists unchanged.
        If (comboname.Value Is Nothing) Then
            Exit Sub
        End If

        ' From here on, any error skips the rest of the method and lands at cBox. The From/To
        ' combos keep whatever state they had reached, and no message is shown.
        On Error GoTo cBox
        ' Two separate in-memory tables: dTable is filled only by the Payment Method case and dtbl
        ' only by the boolean/status cases. The later precedence check relies on at most one of
        ' them having rows.
        Dim dTable As New DataTable
        dtbl = New DataTable

        ' Matching is on the exact caption text. A caption that matches no case sets no query and
        ' no local table.
        Select Case comboname.Text
            Case "Time Expense Item"
                ' UNION merges activity and expense codes into one ID/Description list and drops
                ' duplicate rows. The trailing ORDER BY sorts the combined result by ID.
                SQLit = "SELECT ActivityID as ID, ActivityDescription as Description FROM Activity WHERE isInActive=0 "
                SQLit += "UNION "
                SQLit += "SELECT ExpID AS ID, ExpDescription as Description FROM Expense WHERE isInActive=0 ORDER BY ID;"
                dbvalmember = "ID"
                dbdispmember = "Description"
                displayname2 = "ID"
                displayname = "Description"
                ishidden = -1
            Case "Activity ID", "Time Entry Activity ID"
                ' Only active activities are listed, matching the isInActive filter used for Time
                ' Expense Item.
                SQLit = "SELECT ActivityID, ActivityDescription FROM Activity" & _
                    " WHERE isInActive=0" & _
                    " ORDER BY ActivityID;"
                dbValMember = "ActivityID"
                dbDispMember = "ActivityDescription"
                displayname2 = "Activity ID"
                displayname = "Activity Description"
                isHidden = -1
            Case "Activity Billable"
                ' Builds a two-row lookup so users pick Yes/No while the bound value is the stored
                ' flag. -1 is VB's True and 0 is False, both stored as strings in untyped columns.
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Billable"
                AllowedLevels = 0
                isHidden = 0

            Case "Activity Group"
                ' Two-column query: the ID is both displayed and stored, and the group description
                ' appears as a second drop-down column because isHidden is -1.
                SQLit = "SELECT AGID, AGDesc FROM ActivityGroup ORDER BY AGID;"
                dbValMember = "AGID"
                dbDispMember = "AGDesc"
                displayname2 = "ID"
                displayname = "Name"
                isHidden = -1

            Case "Budget ID", "Project Budget ID"
                sqlit = "SELECT BudgetID, BudgetGroupDesc FROM Budget ORDER BY BudgetID;"
                dbvalmember = "BudgetID"
                dbdispmember = "BudgetGroupDesc"
                displayname2 = "ID"
                displayname = "Desc"
                ishidden = -1
            Case "Client ID", "Payment Client ID", "Project Client ID"
                sqlit = "SELECT ClientID, ClientCompany FROM Client ORDER BY ClientID;"
                dbvalmember = "ClientID"
                dbdispmember = "ClientCompany"
                displayname2 = "ID"
                displayname = "Company"
                ishidden = -1

            Case "Client Zip Code"
                ' Single-column list of distinct non-empty zip codes. With isHidden 0 there is no
                ' second column to show, so the drop-down matches the combo width.
                SQLit = "SELECT DISTINCT ClientZip FROM Client" & _
                    " WHERE ClientZip IS NOT NULL AND ClientZip <> ''" & _
                    " ORDER BY ClientZip;"
                dbValMember = "ClientZip"
                displayname2 = "Zip Code"
                AllowedLevels = 0
                isHidden = 0
            Case "Client Group"
                sqlit = "SELECT CGID, CGName FROM ClientGroup ORDER BY CGID;"
                dbvalmember = "CGID"
                dbdispmember = "CGName"
                displayname2 = "ID"
                displayname = "Name"
                ishidden = -1

            ' Five different field captions all range over employees by EmployeeID, with the last
            ' name shown alongside.
            Case "Employee ID", "Exp Log Employee ID", "Project Manager", "Time Entry Employee ID", "Time Expense Employee ID"
                sqlit = "SELECT EmployeeID, EmpLName FROM Employee ORDER BY EmployeeID;"
                dbvalmember = "EmployeeID"
                dbdispmember = "EmpLName"
                displayname2 = "ID"
                displayname = "Last Name"
                ishidden = -1

            Case "Employee Department"
                sqlit = "SELECT DISTINCT EmpDepartment FROM Employee WHERE EmpDepartment IS NOT NULL ORDER BY EmpDepartment;"
                dbvalmember = "EmpDepartment"
                displayname2 = "Department"
                allowedlevels = 0
                ishidden = 0
            Case "Employee Title"
                ' The word after Employee is a table alias with the same name as the column. The
                ' query still returns one column of distinct non-null titles.
                sqlit = "SELECT DISTINCT EmpTitle FROM Employee EmpTitle WHERE EmpTitle IS NOT NULL ORDER BY EmpTitle"
                dbvalmember = "EmpTitle"
                displayname2 = "Title"
                allowedlevels = 0
                ishidden = 0
            Case "Employee Group"
                sqlit = "SELECT EGID, EGName FROM EmployeeGroup ORDER BY EGID;"
                dbvalmember = "EGID"
                dbdispmember = "EGName"
                displayname2 = "ID"
                displayname = "Name"
                ishidden = -1

            Case "Expense ID"
                sqlit = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"
                dbvalmember = "ExpID"
                dbdispmember = "ExpDescription"
                displayname2 = "ID"
                displayname = "Description"
                ishidden = -1
            Case "Expense Group"
                sqlit = "SELECT XGID, XGName FROM ExpenseGroup ORDER BY XGID;"
                dbvalmember = "XGID"
                dbdispmember = "XGName"
                displayname2 = "ID"
                displayname = "Name"
                ishidden = -1

            Case "Exp Log Billable"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Billable"
                AllowedLevels = 0
                isHidden = 0
            Case "Exp Log Billed"
                ' Billed status is stored as a letter code rather than a boolean: "P" is offered
                ' as Yes and "N" as No.
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "P"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "N"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Billed"
                AllowedLevels = 0
                isHidden = 0
            Case "Exp Log Expense ID"
                SQLit = "SELECT ExpID, ExpDescription FROM Expense" & _
                    " ORDER BY ExpID;"
                dbValMember = "ExpID"
                dbDispMember = "ExpDescription"
                displayname2 = "ID"
                displayname = "Description"
                isHidden = -1
            Case "Exp Log Flag 1"
                ' The flag lists have no ORDER BY, so values appear in whatever order the database
                ' returns the distinct rows.
                SQLit = "SELECT DISTINCT ELFlag1 FROM ExpenseLog WHERE ELFlag1 IS NOT NULL;"
                dbValMember = "ELFlag1"
                displayname2 = "Flag 1"
                AllowedLevels = 2
                isHidden = 0
            Case "Exp Log Flag 2"
                SQLit = "SELECT DISTINCT ELFlag2 FROM ExpenseLog WHERE ELFlag2 IS NOT NULL;"
                dbValMember = "ELFlag2"
                displayname2 = "Flag 2"
                AllowedLevels = 2
                isHidden = 0
            Case "Exp Log Flag 3"
                SQLit = "SELECT DISTINCT ELFlag3 FROM ExpenseLog WHERE ELFlag3 IS NOT NULL;"
                dbValMember = "ELFlag3"
                displayname2 = "Flag 3"
                AllowedLevels = 2
                isHidden = 0
            Case "Exp Log Posted"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Posted"
                AllowedLevels = 0
                isHidden = 0
            Case "Exp Log Project ID", "Project ID", "Time Entry Project ID", "Transaction Project ID", "Project ID (PC)", "Time Expense Project ID"
                SQLit = "SELECT ProjectID, ProjectName FROM Project" & _
                    " ORDER BY ProjectID;"
                dbValMember = "ProjectID"
                dbDispMember = "ProjectName"
                displayname2 = "ID"
                displayname = "Name"
                isHidden = -1

            Case "Parent Project ID"
                ' Parent candidates are limited to projects that are not phases, treating a NULL
                ' ProjectIsPhase the same as 0.
                sqlit = "SELECT ProjectID, ProjectName FROM Project WHERE (ProjectIsPhase = 0 OR ProjectIsPhase IS NULL) ORDER BY ProjectID;"
                dbvalmember = "ProjectID"
                dbdispmember = "ProjectName"
                displayname2 = "ID"
                displayname = "Name"
                ishidden = -1

            Case "Fee Schedule ID", "Project Fee Schedule"
                ' Fee schedules with no status are kept along with those marked 'Active'.
                sqlit = "SELECT FSID, FSName FROM FeeSchedule  WHERE (status IS NULL OR status = 'Active') ORDER BY FSID;"
                dbvalmember = "FSID"
                dbdispmember = "FSName"
                displayname2 = "ID"
                displayname = "Name"
                ishidden = -1

            Case "Payment ID"
                ' Here the second column is the payment's ClientID, shown next to PayID under the
                ' caption "Client ID".
                SQLit = "SELECT PayID, ClientID FROM Payment" & _
                    " ORDER BY PayID;"
                dbValMember = "PayID"
                dbDispMember = "ClientID"
                displayname2 = "ID"
                displayname = "Client ID"
                isHidden = -1
            Case "Payment Retainer"
                SQLit = "SELECT DISTINCT PayRetainer FROM Payment" & _
                    " WHERE PayRetainer IS NOT NULL" & _
                    " ORDER BY PayRetainer;"
                dbValMember = "PayRetainer"
                displayname2 = "Retainer"
                AllowedLevels = 2
                isHidden = 0
            Case "Project Contract Type"
                SQLit = "SELECT DISTINCT ProjectConType FROM Project" & _
                " WHERE ProjectConType IS NOT NULL ORDER BY ProjectConType;"
                dbValMember = "ProjectConType"
                displayname2 = "Contract Type"
                allowedlevels = 0
                ishidden = 0
            Case "Project Status"
                SQLit = "SELECT DISTINCT ProjectStatus FROM Project" & _
                " WHERE ProjectStatus IS NOT NULL ORDER BY ProjectStatus;"
                dbValMember = "ProjectStatus"
                displayname2 = "Status"
                allowedlevels = 0
                ishidden = 0
            Case "Project Group"
                SQLit = "SELECT PGID, PGName FROM ProjectGroup ORDER BY PGID;"
                dbValMember = "PGID"
                dbDispMember = "PGName"
                displayname2 = "ID"
                displayname = "Name"
                isHidden = -1

            Case "Time Expense Reimbursable"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Reimbursable"
                AllowedLevels = 0
                isHidden = 0
            ' Several captions share this Yes/No table and the "Billable" column caption. A
            ' caption that also appears in a later Case is always handled here, because Select
            ' Case takes the first match.
            Case "Time Entry Bill", "Time Expense Billable", "Expense Paid to Employee", "Expense is Product", "Expense Billable"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Billable"
                AllowedLevels = 0
                isHidden = 0
            Case "Time Entry Bill Status", "Time Expense Bill Status"
                ' Same P/N codes as Exp Log Billed, but displayed as Billed/UnBilled.
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Billed"
                rCtr.Item("BoolDBvalue") = "P"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "UnBilled"
                rCtr.Item("BoolDBvalue") = "N"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Status"
                AllowedLevels = 0
                isHidden = 0
            Case "Time Entry Extra Work", "Time Expense is Vendor", "Time Expense Extra", "Time Expense Memo Exists", "Activity Is Inactive", "Expense Is Inactive", "Expense Billable"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                ' For this group, the column caption is the selected field caption itself, e.g.
                ' "Activity Is Inactive".
                displayname2 = comboname.Text
                AllowedLevels = 0
                isHidden = 0
            Case "Time Entry Flag 1", "Time Expense Flag 1"
                SQLit = "SELECT DISTINCT TEFlag1 FROM TimeEntry WHERE TEFlag1 IS NOT NULL;"
                dbValMember = "TEFlag1"
                displayname2 = "Flag 1"
                AllowedLevels = 2
                isHidden = 0
            Case "Time Entry Flag 2", "Time Expense Flag 2"
                SQLit = "SELECT DISTINCT TEFlag2 FROM TimeEntry WHERE TEFlag2 IS NOT NULL;"
                dbValMember = "TEFlag2"
                displayname2 = "Flag 2"
                AllowedLevels = 2
                isHidden = 0
            Case "Time Entry Flag 3", "Time Expense Flag 3"
                SQLit = "SELECT DISTINCT TEFlag3 FROM TimeEntry WHERE TEFlag3 IS NOT NULL;"
                dbValMember = "TEFlag3"
                displayname2 = "Flag 3"
                AllowedLevels = 2
                isHidden = 0

            Case "Time Expense Approval Status"
                ' The column is qualified by table name in SQL, but the result column is named
                ' ApprovalStatus, which is what ValueMember must match.
                sqlit = "SELECT DISTINCT TimeExpense.ApprovalStatus FROM TimeExpense WHERE TimeExpense.ApprovalStatus IS NOT NULL;"
                dbvalmember = "ApprovalStatus"
                displayname2 = "Approval Status"
                allowedlevels = 2
                ishidden = 0

            Case "Time Entry OT", "Time Expense Overtime"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Over Time"
                AllowedLevels = 0
                isHidden = 0
            Case "Time Entry Posted", "Time Expense Approved"
                dtbl.Columns.Add("BoolText")
                dtbl.Columns.Add("BoolDBvalue")
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "Yes"
                rCtr.Item("BoolDBvalue") = "-1"
                dtbl.Rows.Add(rCtr)
                rCtr = dtbl.NewRow
                rCtr.Item("BoolText") = "No"
                rCtr.Item("BoolDBvalue") = "0"
                dtbl.Rows.Add(rCtr)
                dbValMember = "BoolDBvalue"
                dbDispMember = "BoolText"
                displayname2 = "Posted"
                AllowedLevels = 0
                isHidden = 0
            Case "Transaction Inv Num"
                SQLit = "SELECT DISTINCT TransactionInvNum FROM TransactionTable" & _
                    " WHERE TransactionInvNum IS NOT NULL ORDER BY TransactionInvNum;"
                dbValMember = "TransactionInvNum"
                displayname2 = "Inv #"
                AllowedLevels = 0
                isHidden = 0
            Case "Transaction Pay ID"
                SQLit = "SELECT DISTINCT PayID FROM TransactionTable" & _
                    " WHERE PayID IS NOT NULL ORDER BY PayID;"
                DbValMember = "PayID"
                Displayname2 = "ID"
                AllowedLevels = 0
                ishidden = 0

            Case "Employee Other1", "Employee Other2", "Employee Other3", "Employee Other4", "Employee Other5"
                ' The last character of the caption supplies the column suffix: "Employee Other3"
                ' gives "3", so the query reads EmpOther3. Only the listed captions reach here, so
                ' the suffix is always a single digit from the case list.
                Dim field As String = "EmpOther" & comboname.Text.Substring(comboname.Text.Length - 1, 1)
                ' Distinct values that are neither NULL nor empty strings, so the list holds only
                ' values actually entered.
                SQLit = "SELECT DISTINCT " & field & " FROM Employee "
                SQLit += "WHERE (" & field & " IS NOT NULL) "
                SQLit += "AND (" & field & " <> '');"
                dbValMember = field
                displayname2 = "Value"
                AllowedLevels = 0
                isHidden = 0

            Case "Client Other1", "Client Other2", "Client Other3", "Client Other4", "Client Other5"
                Dim field As String = "ClientOther" & comboname.Text.Substring(comboname.Text.Length - 1, 1)
                SQLit = "SELECT DISTINCT " & field & " FROM Client "
                SQLit += "WHERE (" & field & " IS NOT NULL) "
                SQLit += "AND (" & field & " <> '');"
                dbValMember = field
                displayname2 = "Value"
                AllowedLevels = 0
                isHidden = 0

            Case "Project Other1", "Project Other2", "Project Other3", "Project Other4", "Project Other5", "Project Other6", "Project Other7"
                ' Same suffix rule with seven captions: "Project Other7" maps to column
                ' ProjectOther7.
                Dim field As String = "ProjectOther" & comboname.Text.Substring(comboname.Text.Length - 1, 1)
                SQLit = "SELECT DISTINCT " & field & " FROM Project "
                SQLit += "WHERE (" & field & " IS NOT NULL) "
                SQLit += "AND (" & field & " <> '');"
                dbValMember = field
                displayname2 = "Value"
                AllowedLevels = 0
                isHidden = 0

            Case "Payment Method"
                ' Payment methods are a fixed code list: text is displayed and the
                ' single-character code ("1" to "9", then "A") is the bound value.
                dTable.Columns.Add("PayMethodText")
                dTable.Columns.Add("PayMethodValue")
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Check"
                rCtl("PayMethodValue") = "1"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Cash"
                rCtl("PayMethodValue") = "2"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Credit"
                rCtl("PayMethodValue") = "3"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Write Off"
                rCtl("PayMethodValue") = "4"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Other"
                rCtl("PayMethodValue") = "5"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Debit"
                rCtl("PayMethodValue") = "6"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Credit Card"
                rCtl("PayMethodValue") = "7"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "EFT"
                rCtl("PayMethodValue") = "8"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "Money Order"
                rCtl("PayMethodValue") = "9"
                dTable.Rows.Add(rCtl)
                rCtl = dTable.NewRow
                rCtl("PayMethodText") = "User Retainer"
                rCtl("PayMethodValue") = "A"
                dTable.Rows.Add(rCtl)
                dbValMember = "PayMethodValue"
                dbDispMember = "PayMethodText"
                displayname2 = "Payment Method"
                AllowedLevels = 0
                isHidden = 0


        End Select

        Dim cmbFrom As Infragistics.Win.UltraWinGrid.UltraCombo
        Dim cmbTo As Infragistics.Win.UltraWinGrid.UltraCombo

        ' The selector's control name, upper-cased so its casing does not matter, picks the
        ' From/To pair it drives. For example, cmbField4 feeds cmbFrom4 and cmbTo4.
        Select Case comboname.Name.ToUpper
            Case "CMBFIELD3"
                cmbFrom = cmbFrom3
                cmbTo = cmbTo3
            Case "CMBFIELD4"
                cmbFrom = cmbFrom4
                cmbTo = cmbTo4
            Case "CMBFIELD5"
                cmbFrom = cmbFrom5
                cmbTo = cmbTo5
            Case "CMBFIELD6"
                cmbFrom = cmbFrom6
                cmbTo = cmbTo6
        End Select

        ' Both range combos are enabled before loading, so they become usable even if an earlier
        ' state had them disabled.
        cmbFrom.Enabled = True
        cmbTo.Enabled = True
        Dim myDtTbl As New DataTable
        ' Source precedence: the payment-method table first, then the boolean/status table, and
        ' only if both are empty the database query.
        If dTable.Rows.Count > 0 Then
            myDtTbl = dTable
        Else
            If dtbl.Rows.Count > 0 Then
                myDtTbl = dtbl

            Else
                ' The adapter runs SQLit on cnGlobal, and Fill creates one column per selected
                ' field in the result set. DbDataAdapter.Fill opens and closes the connection
                ' itself when it is closed.
                dAdapter = New OleDb.OleDbDataAdapter(SQLit, cnGlobal)
                dAdapter.Fill(myDtTbl)
                ' dAdapter is not a local of this method, so the cBox handler can also reach and
                ' dispose it if Fill raises.
                dAdapter.Dispose()
            End If
        End If

        ' The old list is detached and any From/To text cleared before rebinding. This stops a
        ' range value chosen for the previous field from carrying over to the new field.
        cmbFrom.DataSource = Nothing
        cmbTo.DataSource = Nothing
        cmbFrom.Text = ""
        cmbTo.Text = ""

        ' Local tables display their text column but bind the code: picking "Yes" gives Value
        ' "-1", and picking "Check" gives "1". Query-backed lists display and bind the same first
        ' column, e.g. ClientID for "Client ID".
        If dTable.Rows.Count > 0 Or dtbl.Rows.Count > 0 Then
            cmbFrom.DisplayMember = dbDispMember
            cmbFrom.ValueMember = dbValMember
            cmbTo.DisplayMember = dbDispMember
            cmbTo.ValueMember = dbValMember
        Else
            cmbFrom.DisplayMember = dbValMember
            cmbFrom.ValueMember = dbValMember
            cmbTo.DisplayMember = dbValMember
            cmbTo.ValueMember = dbValMember
        End If
        ' Both combos are bound to the same DataTable instance, so From and To always offer
        ' identical rows.
        cmbFrom.DataSource = myDtTbl
        cmbTo.DataSource = myDtTbl

        Dim bndFrom, bndTo As Infragistics.Win.UltraWinGrid.UltraGridBand
        ' Band 0 of the drop-down grid mirrors the DataTable's columns in order. Column 0 is the
        ' value or text column and column 1, when present, is the second column from the source.
        bndFrom = cmbFrom.DisplayLayout.Bands(0)

        bndFrom.Columns(0).Header.Caption = displayName2

        ' When isHidden is -1 the second column is shown with its caption and a fixed 220-pixel
        ' drop-down. For example, Client ID shows "ID" and "Company" side by side.
        If ishidden = -1 Then

            bndFrom.Columns(1).Hidden = False
            bndFrom.Columns(1).Header.Caption = displayname
            cmbFrom.DropDownWidth = 220
        Else
            ' Single-column queries such as Client Zip Code have no column 1, hence the count
            ' check. For two-column local tables this hides the stored code column.
            If bndFrom.Columns.Count > 1 Then
                bndFrom.Columns(1).Hidden = True
            End If
            ' With one visible column, the drop-down is sized to the combo and the last column
            ' stretches to fill it.
            cmbFrom.DropDownWidth = cmbFrom.Width
            cmbFrom.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        End If

        bndFrom = Nothing

        ' The To combo gets the same caption and visibility layout as the From combo. Here the
        ' second-column branch also checks the column count before touching column 1.
        bndTo = cmbTo.DisplayLayout.Bands(0)

        bndTo.Columns(0).Header.Caption = displayName2

        If ishidden = -1 Then
            If bndTo.Columns.Count > 1 Then
                bndTo.Columns(1).Hidden = False
                bndTo.Columns(1).Header.Caption = displayname
            End If

            cmbTo.DropDownWidth = 220
        Else
            If bndTo.Columns.Count > 1 Then
                bndTo.Columns(1).Hidden = True
            End If

            cmbTo.DropDownWidth = cmbTo.Width
            cmbTo.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        End If

        bndTo = Nothing

        ' Skips the error handler on the normal path.
        Exit Sub
cBox:
        ' Releases the adapter if the failure happened after it was created, then restores the
        ' normal mouse pointer. The error itself is not reported.
        If Not dAdapter Is Nothing Then dAdapter.Dispose()
        Cursor.Current = Cursors.Default
    End Sub


#End Region


End Class
