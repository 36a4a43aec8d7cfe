' Builds the filter-field choices for the report filter combos and assembles the filter text from
' the checked filter rows. fp_GetFilterListNET loads the selected Crystal report and checks that
' every table it reads exists in the open connection's schema. It then fills the shared arrays
' lArrayFields (date fields, bound to cmbField1 and cmbField2) and lArrayFields2 (all other
' fields, bound to cmbField3 through cmbField6). ff_CheckFilterCrystalNET reopens a report to
' confirm that one {Table.Field} reference exists in its database definition, and warns when it
' does not. ff_FilterStringNET walks the six check boxes in order and joins the clause each
' checked row produces into one space-separated string.
#Region "Imports"
Imports System.IO
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

#End Region


Partial Public Class frmReports
    Inherits System.Windows.Forms.Form

#Region "Filter Functions"

    ''' <summary>
    ''' Rebuilds both field lists from scratch, so it has to run again whenever the selected report
    ''' changes; which fields are offered depends only on which tables the report reads.
    ''' </summary>
    Private Sub fp_GetFilterListNET()

        Dim lsEasyName As String
        Dim lsReportFile As String
        Dim liNbFields As Integer
        Dim liNbFields2 As Integer

        Dim lsErrString As String

        Dim i As Short
        Dim j As Short
        Dim liTableFound As Short

        Dim liArrayTypeCounter As Short
        Dim lsChaine As String
        Dim liColonneActive As Short

        Dim liErrorNet As Short
        Dim largeFieldSize As Short

        Dim lArrayFieldsLocal() As String
        Dim lArrayFieldsNETLocal() As String

        ' The wait cursor is put back to the default on the success path and in the error handler.
        Cursor.Current = Cursors.WaitCursor

        ' Erasing the shared arrays and detaching all six data sources first means that if loading
        ' fails below, the combos are left empty instead of still showing the previous report's
        ' fields.
        Erase lArrayFields2
        Erase lArrayFields
        Me.cmbField1.DataSource = Nothing
        Me.cmbField2.DataSource = Nothing
        Me.cmbField3.DataSource = Nothing
        Me.cmbField4.DataSource = Nothing
        Me.cmbField5.DataSource = Nothing
        Me.cmbField6.DataSource = Nothing

        ' An explicitly requested report takes precedence; otherwise the path is rebuilt from the
        ' grid's active row, folder in cell 1 and file name in cell 0, e.g. "Billing" and "Account
        ' Transaction.rpt" give "Billing\Account Transaction.rpt".
        lsChaine = Trim(Me.fs_ReportWanted) & ""

        If lsChaine = "" Then
            lsChaine = Trim(Me.gridFileList.ActiveRow.Cells(1).Text & "\" & Me.gridFileList.ActiveRow.Cells(0).Text)
            ' With both cells blank the concatenation is just the separator, so "\" is treated the
            ' same as an empty selection and nothing is loaded.
            If lsChaine = "" Or lsChaine = "\" Then Exit Sub
        End If

        ' No separator is inserted here; gs_ReportDir is joined directly to the relative path.
        lsReportFile = gs_ReportDir & lsChaine

        ' Two parallel tables with 99 entries, indexed from 1: lArrayFieldsLocal holds the name
        ' shown to the user and lArrayFieldsNETLocal holds the matching Crystal field reference at
        ' the same index. Index 0 is never filled or read.
        largeFieldSize = 99
        ReDim lArrayFieldsNETLocal(largeFieldSize)
        ReDim lArrayFieldsLocal(largeFieldSize)
        lArrayFieldsLocal(1) = "Activity ID"
        lArrayFieldsNETLocal(1) = "{Activity.ActivityID}"

        lArrayFieldsLocal(2) = "Activity Billable"
        lArrayFieldsNETLocal(2) = "{Activity.ActivityBillable} "

        lArrayFieldsLocal(3) = "Activity Group"
        lArrayFieldsNETLocal(3) = "{ActivityGroup.AGID}"

        lArrayFieldsLocal(4) = "Budget ID"
        lArrayFieldsNETLocal(4) = "{Budget.BudgetID}"

        lArrayFieldsLocal(5) = "Client ID"
        lArrayFieldsNETLocal(5) = "{Client.ClientID}"

        lArrayFieldsLocal(6) = "Client Zip Code"
        lArrayFieldsNETLocal(6) = "{Client.ClientZip}"

        lArrayFieldsLocal(7) = "Client Group"
        lArrayFieldsNETLocal(7) = "{ClientGroup.CGID}"

        lArrayFieldsLocal(8) = "Employee ID"
        lArrayFieldsNETLocal(8) = "{Employee.EmployeeID}"

        lArrayFieldsLocal(9) = "Employee Department"
        lArrayFieldsNETLocal(9) = "{Employee.EmpDepartment}"

        lArrayFieldsLocal(10) = "Employee Title"
        lArrayFieldsNETLocal(10) = "{Employee.EmpTitle}"

        lArrayFieldsLocal(11) = "Employee Group"
        lArrayFieldsNETLocal(11) = "{EmployeeGroup.EGID}"

        lArrayFieldsLocal(12) = "Expense ID"
        lArrayFieldsNETLocal(12) = "{Expense.ExpID}"

        lArrayFieldsLocal(13) = "Expense Group"
        lArrayFieldsNETLocal(13) = "{ExpenseGroup.XGID}"

        lArrayFieldsLocal(14) = "Exp Log Billable"
        lArrayFieldsNETLocal(14) = "{ExpenseLog.ELBillable}"

        lArrayFieldsLocal(15) = "Exp Log Billed"
        lArrayFieldsNETLocal(15) = "{ExpenseLog.ELBilled}"

        lArrayFieldsLocal(16) = "Exp Log Employee ID"
        lArrayFieldsNETLocal(16) = "{ExpenseLog.EmployeeID}"

        lArrayFieldsLocal(17) = "Exp Log Expense ID"
        lArrayFieldsNETLocal(17) = "{ExpenseLog.ExpID}"

        lArrayFieldsLocal(18) = "Exp Log Flag 1"
        lArrayFieldsNETLocal(18) = "{ExpenseLog.ELFlag1}"

        lArrayFieldsLocal(19) = "Exp Log Flag 2"
        lArrayFieldsNETLocal(19) = "{ExpenseLog.ELFlag2}"

        lArrayFieldsLocal(20) = "Exp Log Flag 3"
        lArrayFieldsNETLocal(20) = "{ExpenseLog.ELFlag3}"

        lArrayFieldsLocal(21) = "Exp Log Posted"
        lArrayFieldsNETLocal(21) = "{ExpenseLog.ELPosted}"

        lArrayFieldsLocal(22) = "Exp Log Project ID"
        lArrayFieldsNETLocal(22) = "{ExpenseLog.ProjectID}"

        lArrayFieldsLocal(23) = "Fee Schedule ID"
        lArrayFieldsNETLocal(23) = "{FeeSchedule.FSID}"

        lArrayFieldsLocal(24) = "Payment ID"
        ' The xx wrapper shifts the brace, so the table name extracted below becomes "x{Payment",
        ' which matches no report table; this entry and entry 49 therefore never reach either
        ' list.
        lArrayFieldsNETLocal(24) = "xx{Payment.PayID}xx"

        lArrayFieldsLocal(25) = "Payment Client ID"
        lArrayFieldsNETLocal(25) = "{Payment.ClientID}"

        lArrayFieldsLocal(26) = "Payment Retainer"
        lArrayFieldsNETLocal(26) = "{Payment.PayRetainer}"

        lArrayFieldsLocal(27) = "Project ID"
        lArrayFieldsNETLocal(27) = "{Project.ProjectID}"

        lArrayFieldsLocal(28) = "Parent Project ID"
        lArrayFieldsNETLocal(28) = "{Project.ParentProjectID}"

        lArrayFieldsLocal(29) = "Project Budget ID"
        lArrayFieldsNETLocal(29) = "{Project.BudgetID}"

        lArrayFieldsLocal(30) = "Project Client ID"
        lArrayFieldsNETLocal(30) = "{Project.ClientID}"

        lArrayFieldsLocal(31) = "Project Contract Type"
        lArrayFieldsNETLocal(31) = "{Project.ProjectConType}"

        lArrayFieldsLocal(32) = "Project Fee Schedule"
        lArrayFieldsNETLocal(32) = "{Project.FSID}"

        lArrayFieldsLocal(33) = "Project Manager"
        lArrayFieldsNETLocal(33) = "{Project.EmployeeID}"

        lArrayFieldsLocal(34) = "Project Status"
        lArrayFieldsNETLocal(34) = "{Project.ProjectStatus}"

        lArrayFieldsLocal(35) = "Project Group"
        lArrayFieldsNETLocal(35) = "{ProjectGroup.PGID}"

        lArrayFieldsLocal(36) = "Time Entry Activity ID"
        lArrayFieldsNETLocal(36) = "{TimeEntry.ActivityID}"

        lArrayFieldsLocal(37) = "Time Entry Bill"
        lArrayFieldsNETLocal(37) = "{TimeEntry.TEBill}"

        lArrayFieldsLocal(38) = "Time Entry Bill Status"
        lArrayFieldsNETLocal(38) = "{TimeEntry.TEBillStatus}"

        lArrayFieldsLocal(39) = "Time Entry Employee ID"
        lArrayFieldsNETLocal(39) = "{TimeEntry.EmployeeID}"

        lArrayFieldsLocal(40) = "Time Entry Extra Work"
        lArrayFieldsNETLocal(40) = "{TimeEntry.TEXtraWork}"

        lArrayFieldsLocal(41) = "Time Entry Posted"
        lArrayFieldsNETLocal(41) = "{TimeEntry.TEPosted}"

        lArrayFieldsLocal(42) = "Time Entry Flag 1"
        lArrayFieldsNETLocal(42) = "{TimeEntry.TEFlag1}"

        lArrayFieldsLocal(43) = "Time Entry Flag 2"
        lArrayFieldsNETLocal(43) = "{TimeEntry.TEFlag2}"

        lArrayFieldsLocal(44) = "Time Entry Flag 3"
        lArrayFieldsNETLocal(44) = "{TimeEntry.TEFlag3}"

        lArrayFieldsLocal(45) = "Time Entry OT"
        lArrayFieldsNETLocal(45) = "{TimeEntry.TEOT}"

        lArrayFieldsLocal(46) = "Time Entry Project ID"
        lArrayFieldsNETLocal(46) = "{TimeEntry.ProjectID}"

        lArrayFieldsLocal(47) = "Time Entry Posted"
        lArrayFieldsNETLocal(47) = "{TimeEntry.TEPosted}"

        lArrayFieldsLocal(48) = "Transaction Inv Num"
        lArrayFieldsNETLocal(48) = "{TransactionTable.TransactionInvNum}"

        lArrayFieldsLocal(49) = "Transaction Pay ID"
        lArrayFieldsNETLocal(49) = "xx{TransactionTable.PayID}xx"

        lArrayFieldsLocal(50) = "Transaction Project ID"
        lArrayFieldsNETLocal(50) = "{TransactionTable.ProjectID}"

        lArrayFieldsLocal(51) = "Project ID (PC)"
        lArrayFieldsNETLocal(51) = "{ProjectControl.ProjectID} "

        lArrayFieldsLocal(52) = "Time Expense Project ID"
        lArrayFieldsNETLocal(52) = "{TimeExpense.ProjectID} "

        lArrayFieldsLocal(53) = "Time Expense Employee ID"
        lArrayFieldsNETLocal(53) = "{TimeExpense.EmployeeID} "

        ' Entries 54 through 61 are the date fields; the routing test below uses exactly that
        ' range, so inserting or reordering entries means updating those bounds too.
        lArrayFieldsLocal(54) = "Employee Date Hired"
        lArrayFieldsNETLocal(54) = "{Employee.EmpDateHired}"

        lArrayFieldsLocal(55) = "Exp Log Date"
        lArrayFieldsNETLocal(55) = "{ExpenseLog.ELDate}"

        lArrayFieldsLocal(56) = "Payment Date"
        lArrayFieldsNETLocal(56) = "{Payment.PayDate}"

        lArrayFieldsLocal(57) = "Project Start Date"
        lArrayFieldsNETLocal(57) = "{Project.ProjectStartDate}"

        lArrayFieldsLocal(58) = "Time Entry Date"
        lArrayFieldsNETLocal(58) = "{TimeEntry.TEDate}"

        lArrayFieldsLocal(59) = "Transaction Date"
        lArrayFieldsNETLocal(59) = "{TransactionTable.TransactionDate}"

        lArrayFieldsLocal(60) = "Invoice Date"
        lArrayFieldsNETLocal(60) = "{TransactionTable.InvoiceDate}"

        lArrayFieldsLocal(61) = "Time Expense Date"
        lArrayFieldsNETLocal(61) = "{TimeExpense.TEDate}"

        lArrayFieldsLocal(62) = "Employee Other1"
        lArrayFieldsNETLocal(62) = "{Employee.EmpOther1}"

        lArrayFieldsLocal(63) = "Employee Other2"
        lArrayFieldsNETLocal(63) = "{Employee.EmpOther2}"

        lArrayFieldsLocal(64) = "Employee Other3"
        lArrayFieldsNETLocal(64) = "{Employee.EmpOther3}"

        lArrayFieldsLocal(65) = "Employee Other4"
        lArrayFieldsNETLocal(65) = "{Employee.EmpOther4}"

        lArrayFieldsLocal(66) = "Employee Other5"
        lArrayFieldsNETLocal(66) = "{Employee.EmpOther5}"

        lArrayFieldsLocal(67) = "Client Other1"
        lArrayFieldsNETLocal(67) = "{Client.ClientOther1}"

        lArrayFieldsLocal(68) = "Client Other2"
        lArrayFieldsNETLocal(68) = "{Client.ClientOther2}"

        lArrayFieldsLocal(69) = "Client Other3"
        lArrayFieldsNETLocal(69) = "{Client.ClientOther3}"

        lArrayFieldsLocal(70) = "Client Other4"
        lArrayFieldsNETLocal(70) = "{Client.ClientOther4}"

        lArrayFieldsLocal(71) = "Client Other5"
        lArrayFieldsNETLocal(71) = "{Client.ClientOther5}"

        lArrayFieldsLocal(72) = "Project Other1"
        lArrayFieldsNETLocal(72) = "{Project.ProjectOther1}"

        lArrayFieldsLocal(73) = "Project Other2"
        lArrayFieldsNETLocal(73) = "{Project.ProjectOther2}"

        lArrayFieldsLocal(74) = "Project Other3"
        lArrayFieldsNETLocal(74) = "{Project.ProjectOther3}"

        lArrayFieldsLocal(75) = "Project Other4"
        lArrayFieldsNETLocal(75) = "{Project.ProjectOther4}"

        lArrayFieldsLocal(76) = "Project Other5"
        lArrayFieldsNETLocal(76) = "{Project.ProjectOther5}"

        lArrayFieldsLocal(77) = "Project Other6"
        lArrayFieldsNETLocal(77) = "{Project.ProjectOther6}"

        lArrayFieldsLocal(78) = "Project Other7"
        lArrayFieldsNETLocal(78) = "{Project.ProjectOther7}"

        lArrayFieldsLocal(79) = "Payment Method"
        lArrayFieldsNETLocal(79) = "{Payment.PayMethod}"

        lArrayFieldsLocal(80) = "Time Expense Billable"
        lArrayFieldsNETLocal(80) = "{TimeExpense.TEBill}"

        lArrayFieldsLocal(81) = "Time Expense Bill Status"
        lArrayFieldsNETLocal(81) = "{TimeExpense.TEBillStatus}"

        lArrayFieldsLocal(82) = "Time Expense Approved"
        lArrayFieldsNETLocal(82) = "{TimeExpense.TEPosted}"

        lArrayFieldsLocal(83) = "Time Expense Overtime"
        lArrayFieldsNETLocal(83) = "{TimeExpense.TEOT}"

        lArrayFieldsLocal(84) = "Time Expense is Vendor"
        lArrayFieldsNETLocal(84) = "{TimeExpense.IsSub}"

        lArrayFieldsLocal(85) = "Time Expense Extra"
        lArrayFieldsNETLocal(85) = "{TimeExpense.TEXtraWork}"

        lArrayFieldsLocal(86) = "Time Expense Flag 1"
        lArrayFieldsNETLocal(86) = "{TimeExpense.TEFlag1}"

        lArrayFieldsLocal(87) = "Time Expense Flag 2"
        lArrayFieldsNETLocal(87) = "{TimeExpense.TEFlag2}"

        lArrayFieldsLocal(88) = "Time Expense Flag 3"
        lArrayFieldsNETLocal(88) = "{TimeExpense.TEFlag3}"

        lArrayFieldsLocal(89) = "Time Expense Approval Status"
        lArrayFieldsNETLocal(89) = "{TimeExpense.ApprovalStatus}"

        lArrayFieldsLocal(90) = "Time Expense Memo Exists"
        lArrayFieldsNETLocal(90) = "{TimeExpense.TEMemoExists}"

        lArrayFieldsLocal(91) = "Time Expense Bill Rate"
        lArrayFieldsNETLocal(91) = "{TimeExpense.TEBillRate}"

        lArrayFieldsLocal(92) = "Time Expense Cost Rate"
        lArrayFieldsNETLocal(92) = "{TimeExpense.TECostRate}"

        lArrayFieldsLocal(93) = "Time Expense Reimbursable"
        lArrayFieldsNETLocal(93) = "{ExpenseLog.Reimbursable}"

        lArrayFieldsLocal(94) = "Expense Paid to Employee"
        lArrayFieldsNETLocal(94) = "{ExpenseLog.ELPaid}"

        lArrayFieldsLocal(95) = "Expense is Product"
        lArrayFieldsNETLocal(95) = "{ExpenseLog.IsProduct}"

        lArrayFieldsLocal(96) = "Activity Is Inactive"
        lArrayFieldsNETLocal(96) = "{Activity.IsInActive}"

        lArrayFieldsLocal(97) = "Expense Billable"
        lArrayFieldsNETLocal(97) = "{Expense.ExpBillable}"

        lArrayFieldsLocal(98) = "Expense Is Inactive"
        lArrayFieldsNETLocal(98) = "{Expense.IsInActive}"

        lArrayFieldsLocal(99) = "Time Expense Item"
        lArrayFieldsNETLocal(99) = "{TimeExpense.ActivityID}"

        liNbFields = 0
        liNbFields2 = 0

        ' liErrorNet records the stage for the handler at L1: it is 504 while the file is loading,
        ' 0 once it has loaded, and 99 when a report table is missing from the database.
        liErrorNet = 504
        ' Any run-time error from here on jumps to L1. An error after loading, such as one in the
        ' field loop, reaches the handler with liErrorNet 0 and is reported as the
        ' incompatible-report message with "Error #:0".
        On Error GoTo L1
        Dim rdReportToSearchNet As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument()

        ' If Load throws, liErrorNet is still 504, so the handler reports a file that could not be
        ' located.
        rdReportToSearchNet.Load(lsReportFile)
        liErrorNet = 0


        ' GetSchema("Tables") on the shared connection returns one row per table, and column 2 of
        ' each row is compared with the report's table names. A report is accepted only when every
        ' table it reads appears there.
        Dim dt As DataTable = cnGlobal.GetSchema("Tables")
        For i = 0 To rdReportToSearchNet.Database.Tables.Count - 1
            liTableFound = 0
            For j = 0 To dt.Rows.Count - 1
                If rdReportToSearchNet.Database.Tables(i).Name = dt.Rows(j).Item(2) Then
                    liTableFound = 99
                    Exit For
                End If
            Next j
            ' A single missing table aborts the whole list build and leaves both combo groups
            ' empty.
            If liTableFound <> 99 Then
                liErrorNet = 99
                GoTo L1
            End If
        Next i

        ' Each candidate field is kept only when its table is among the report's tables. The field
        ' itself is not checked here; ff_CheckFilterCrystalNET is the method that checks a single
        ' field reference.
        For liArrayTypeCounter = 1 To largeFieldSize

            lsEasyName = lArrayFieldsNETLocal(liArrayTypeCounter)

            '********************  NET *******************************
            i = 0
            liColonneActive = 0

            Dim blChecked As Boolean = False
            For i = 0 To rdReportToSearchNet.Database.Tables.Count - 1
                ' The table name is the text between the opening brace and the first period: for
                ' "{Project.ProjectID}" the period is at 8, so Substring(1, 7) gives "Project".
                If rdReportToSearchNet.Database.Tables(i).Name = lsEasyName.Substring(1, lsEasyName.IndexOf(".") - 1) Then
                    blChecked = True
                    Exit For
                End If
            Next i

            ' Fields whose table the report does not read are skipped.
            If Not blChecked Then
                Continue For
            End If

            ' For this one report, the payment client and payment date choices are suppressed even
            ' when the Payment table is present. The test compares the relative path exactly, so
            ' it must match the requested or grid text character for character.
            If lsChaine = "Billing\Account Transaction.rpt" And (lArrayFieldsLocal(liArrayTypeCounter) = "Payment Client ID" Or lArrayFieldsLocal(liArrayTypeCounter) = "Payment Date") Then
                Continue For
            End If

            ' Indices 54 to 61 (strict bounds 53 and 62) go to the date list lArrayFields, and
            ' everything else goes to lArrayFields2. Each list grows by one slot per accepted
            ' entry, so it ends with exactly liNbFields or liNbFields2 elements, or stays Nothing
            ' if no entry qualifies.
            If liArrayTypeCounter > 53 And liArrayTypeCounter < 62 Then
                'special date fields
                ReDim Preserve lArrayFields(liNbFields)
                lArrayFields(liNbFields) = lArrayFieldsLocal(liArrayTypeCounter)
                liNbFields = liNbFields + 1
            Else
                ReDim Preserve lArrayFields2(liNbFields2)
                lArrayFields2(liNbFields2) = lArrayFieldsLocal(liArrayTypeCounter)
                liNbFields2 = liNbFields2 + 1
            End If

        Next liArrayTypeCounter

        ' Text is cleared before rebinding so that no typed or selected value from the previous
        ' report remains in the combos.
        cmbField1.Text = ""
        cmbField2.Text = ""
        cmbField3.Text = ""
        cmbField4.Text = ""
        cmbField5.Text = ""
        cmbField6.Text = ""

        ' The two date combos are bound to one array and the four other combos to another, so
        ' every combo in a group offers the same choices.
        Me.cmbField1.DataSource = lArrayFields
        Me.cmbField2.DataSource = lArrayFields
        Me.cmbField3.DataSource = lArrayFields2
        Me.cmbField4.DataSource = lArrayFields2
        Me.cmbField5.DataSource = lArrayFields2
        Me.cmbField6.DataSource = lArrayFields2

        ' The report document is closed here on success and in the handler on failure.
        rdReportToSearchNet.Close()
        rdReportToSearchNet = Nothing

        Cursor.Current = Cursors.Default
        Exit Sub

' The handler chooses its message from liErrorNet: 504 means the file could not be loaded, and any
' other value reports the report as incompatible.
L1:
        Cursor.Current = Cursors.Default
        If rdReportToSearchNet IsNot Nothing Then rdReportToSearchNet.Close()
        If liErrorNet = 504 Then
            lsErrString = " BillQuick could not locate the following file" & vbLf & vbLf
            lsErrString = lsErrString & lsReportFile & vbLf & vbLf
            lsErrString = lsErrString & " Please make sure the Project or Global settings are pointing" & vbLf
            lsErrString = lsErrString & " to the correct file." & vbLf & vbLf
        Else
            ' After a successful load, liErrorNet is 0 or 99, and that number is shown in front of
            ' the compatibility message.
            lsErrString = "Error #:" & CStr(liErrorNet) & " - "
            lsErrString = lsErrString & New String("Not a BillQuick compatible Report file") & ".Please ask your system administrator to contact technical support immediately."
        End If

        ' The method ends after the message, and the combos stay unbound as they were set at the
        ' start.
        MessageBox.Show(lsErrString, "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Loads ReportFile and checks that its database definition contains the field named by a
    ''' "{Table.Field}" reference. Returns True if the field is found; if it is absent, warns the
    ''' user using EasyName and returns False. An empty FieldName returns False at once without
    ''' loading anything.
    ''' </summary>
    Private Function ff_CheckFilterCrystalNET(ByRef ReportFile As String, ByRef FieldName As String, ByRef EasyName As String) As Boolean
        Dim crTable As CrystalDecisions.ReportAppServer.DataDefModel.Table
        Dim crTables As CrystalDecisions.ReportAppServer.DataDefModel.Tables
        Dim indexOfPeriod As Short

        Dim crReportdoc As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim crReportClientDoc As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument

        If FieldName = vbNullString Then Exit Function

        crReportdoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument()

        crReportdoc.Load(ReportFile)

        ' The Report Application Server client document exposes the database controller, whose
        ' tables can be searched by alias and whose fields can be searched by name.
        crReportClientDoc = crReportdoc.ReportClientDocument

        ' Strips the first and last characters, the braces. Because FieldName is ByRef, the
        ' caller's variable changes too: "{Project.ProjectID}" comes back as "Project.ProjectID".
        FieldName = FieldName.Substring(1, FieldName.Length - 2)


        ' Splits at the first period: in "Project.ProjectID" the period is at 7, giving table
        ' alias "Project" and field "ProjectID" (17 - 7 - 1 = 9 characters).
        indexOfPeriod = FieldName.IndexOf(".")

        Dim lsTableAlias As String = FieldName.Substring(0, indexOfPeriod)
        Dim lsFieldAlias As String = FieldName.Substring(indexOfPeriod + 1, FieldName.Length - indexOfPeriod - 1)

        crTables = crReportClientDoc.DatabaseController.Database.Tables
        ' The table is found by its alias within the report, not by its database name.
        Dim iTableNumber As Short = crTables.FindByAlias(lsTableAlias)
        crTable = crTables.Item(iTableNumber)

        ' The field is matched on its name, using the English (US) locale; -1 means the table has
        ' no such field.
        Dim iFieldNumber As Short = crTable.DataFields.Find(lsFieldAlias, CrystalDecisions.ReportAppServer.DataDefModel.CrFieldDisplayNameTypeEnum.crFieldDisplayNameName, CrystalDecisions.ReportAppServer.DataDefModel.CeLocale.ceLocaleEnglishUS)
        'Check if the field exists in the report
        If iFieldNumber = -1 Then
            MessageBox.Show("The report cannot be filtered by '" & EasyName & "' field. This filter will be ignored. ", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ff_CheckFilterCrystalNET = False
        Else
            ff_CheckFilterCrystalNET = True
        End If

        ' The report is closed on both the found and the not-found outcome.
        crReportdoc.Close()
        crReportdoc = Nothing


    End Function

#End Region

#Region "Generate Filter Code"

    ''' <summary>
    ''' Builds the combined record filter from the six filter rows, in order 1 to 6. It skips rows
    ''' whose check box is not checked and rows whose clause comes back empty. ls_ReportFile is only
    ''' passed through to ff_CheckFilterStringNET.
    ''' </summary>
    Private Function ff_FilterStringNET(ByRef ls_ReportFile As String) As String


        ' Returns an empty string when no row is checked or when no checked row produces a clause.
        ff_FilterStringNET = ""

        Dim Filter1 As String
        Dim li_Filter1 As Short
        Dim ls_TimeEntry As String


        ls_TimeEntry = ""
        Filter1 = ""
        ' li_Filter1 starts at 0 and becomes -1 once any clause has been added. It is passed to
        ' each later ff_CheckFilterStringNET call, and it is the only information those calls get
        ' about earlier clauses.
        li_Filter1 = 0

        ' For example, with rows 2 and 4 checked, row 2 returning "A" and row 4 returning "B": row
        ' 2 is called with li_Filter1 = 0, row 4 with -1, and the result is "A B".
        If chk1.CheckState = CheckState.Checked Then
            Filter1 = ff_CheckFilterStringNET(1, li_Filter1, ls_ReportFile)
            If Filter1 <> "" Then
                ' The join itself adds nothing but a single space between clauses.
                If ls_TimeEntry <> "" Then
                    ls_TimeEntry = ls_TimeEntry & " " & Filter1
                Else
                    ls_TimeEntry = Filter1
                End If
                ' Set only after a non-empty clause, so an empty result from a checked row does
                ' not count as an earlier clause.
                li_Filter1 = -1
            End If

        End If

        ' Rows 2 to 6 repeat the same pattern; keeping the blocks identical and in sequence
        ' preserves the row order of the clauses.
        If chk2.CheckState = CheckState.Checked Then
            Filter1 = ff_CheckFilterStringNET(2, li_Filter1, ls_ReportFile)
            If Filter1 <> "" Then
                If ls_TimeEntry <> "" Then
                    ls_TimeEntry = ls_TimeEntry & " " & Filter1
                Else
                    ls_TimeEntry = Filter1
                End If
                li_Filter1 = -1
            End If
        End If

        If chk3.CheckState = CheckState.Checked Then
            Filter1 = ff_CheckFilterStringNET(3, li_Filter1, ls_ReportFile)
            If Filter1 <> "" Then
                If ls_TimeEntry <> "" Then
                    ls_TimeEntry = ls_TimeEntry & " " & Filter1
                Else
                    ls_TimeEntry = Filter1
                End If
                li_Filter1 = -1
            End If
        End If

        If chk4.CheckState = CheckState.Checked Then
            Filter1 = ff_CheckFilterStringNET(4, li_Filter1, ls_ReportFile)
            If Filter1 <> "" Then
                If ls_TimeEntry <> "" Then
                    ls_TimeEntry = ls_TimeEntry & " " & Filter1
                Else
                    ls_TimeEntry = Filter1
                End If
                li_Filter1 = -1
            End If
        End If

        If chk5.CheckState = CheckState.Checked Then
            Filter1 = ff_CheckFilterStringNET(5, li_Filter1, ls_ReportFile)
            If Filter1 <> "" Then
                If ls_TimeEntry <> "" Then
                    ls_TimeEntry = ls_TimeEntry & " " & Filter1
                Else
                    ls_TimeEntry = Filter1
                End If
                li_Filter1 = -1
            End If
        End If

        If chk6.CheckState = CheckState.Checked Then
            Filter1 = ff_CheckFilterStringNET(6, li_Filter1, ls_ReportFile)
            If Filter1 <> "" Then
                If ls_TimeEntry <> "" Then
                    ls_TimeEntry = ls_TimeEntry & " " & Filter1
                Else
                    ls_TimeEntry = Filter1
                End If
                li_Filter1 = -1
            End If
        End If

        ' Clauses appear in row order, separated by single spaces.
        ff_FilterStringNET = ls_TimeEntry

    End Function

#End Region

End Class
