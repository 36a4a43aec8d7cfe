Imports System.Collections.Generic
Imports System.Data.OleDb
Imports BQWizards90

' The record wizards, each in the namespace that 001 names: the fields each record needs and how it is saved.

Namespace BQCompanyWiz90
    ''' <summary>The start-up interview: the company's name, address and contacts (the data file's one Company row).</summary>
    Public Class CompanyWiz
        Inherits WizardLauncher

        ''' <summary>
        ''' Shown as the wizard form's window caption.
        ''' </summary>
        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Company Wizard"
            End Get
        End Property

        ''' <summary>
        ''' Each field's Key must be a column of Company, because the first row's values are read
        ''' back by those names. With no Company row, the inputs start empty. Values read here may
        ''' be DBNull, which MakeControl leaves out of the text boxes.
        ''' </summary>
        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            Dim l As New List(Of WizardField) From {
                New WizardField("CoName", "Company name", FieldKind.Text, True, 55),
                New WizardField("CoAddress", "Address", FieldKind.Text, False, 55),
                New WizardField("CoAddress2", "Address 2", FieldKind.Text, False, 55),
                New WizardField("CoCity", "City", FieldKind.Text, False, 45),
                New WizardField("CoState", "State", FieldKind.Text, False, 3),
                New WizardField("CoZip", "Zip", FieldKind.Text, False, 10),
                New WizardField("CoCountry", "Country", FieldKind.Text, False, 35),
                New WizardField("CoPhone", "Phone", FieldKind.Text, False, 25),
                New WizardField("CoFax", "Fax", FieldKind.Text, False, 25),
                New WizardField("CoEmail", "E-mail", FieldKind.Text, False, 150),
                New WizardField("CoURL", "Web site", FieldKind.Text, False, 75)}
            ' Ordered by CompanyID, so the defaults come from the same lowest-ID row that Save
            ' later updates.
            Using rd As OleDbDataReader = New OleDbCommand("SELECT * FROM Company ORDER BY CompanyID", cn).ExecuteReader()
                If rd.Read() Then
                    For Each f As WizardField In l
                        f.DefaultValue = rd(f.Key)
                    Next
                End If
            End Using
            Return l
        End Function

        ''' <summary>
        ''' Every collected key is passed as a column name with its value beside it, so the columns
        ''' written are exactly this wizard's fields.
        ''' </summary>
        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            Dim pairs As New List(Of Object)
            For Each kv As KeyValuePair(Of String, Object) In v
                pairs.Add(kv.Key)
                pairs.Add(kv.Value)
            Next
            ' MIN over an empty table gives DBNull, meaning there is no company row yet, and a new
            ' one is inserted; otherwise the lowest-ID row is updated in place.
            Dim id As Object = New OleDbCommand("SELECT MIN(CompanyID) FROM Company", cn, tr).ExecuteScalar()
            If id Is Nothing OrElse id Is DBNull.Value Then
                Insert(cn, tr, "Company", pairs.ToArray)
            Else
                Update(cn, tr, "Company", "CompanyID", id, pairs.ToArray)
            End If
        End Sub
    End Class
End Namespace

Namespace BQClientWiz90
    ''' <summary>A new client: ID, company, contact, address, phone, e-mail and the employee in charge.</summary>
    Public Class ClientWiz
        Inherits WizardLauncher

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Client Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' ClientID is required and capped at 65 characters. The manager list shows only
            ' employees whose IsSub is 0 or null, and, being optional, it starts on a blank entry.
            Return New List(Of WizardField) From {
                New WizardField("ClientID", "Client ID", FieldKind.Text, True, 65),
                New WizardField("ClientCompany", "Company", FieldKind.Text, False, 55),
                New WizardField("ClientFName", "First name", FieldKind.Text, False, 45),
                New WizardField("ClientLName", "Last name", FieldKind.Text, False, 45),
                New WizardField("ClientStreet", "Street", FieldKind.Text, False, 55),
                New WizardField("ClientCity", "City", FieldKind.Text, False, 45),
                New WizardField("ClientState", "State", FieldKind.Text, False, 3),
                New WizardField("ClientZip", "Zip", FieldKind.Text, False, 10),
                New WizardField("ClientMainPhone", "Phone", FieldKind.Text, False, 25),
                New WizardField("ClientEmail", "E-mail", FieldKind.Text, False, 150),
                WizardField.Lookup("EmployeeID", "Manager", "SELECT EmployeeID, EmpLName FROM Employee WHERE IsSub = 0 OR IsSub IS NULL ORDER BY EmployeeID")}
        End Function

        ''' <summary>
        ''' Runs inside the transaction cmdFinish_Click opened, so the duplicate check, the client
        ''' row and its group rows commit together or not at all.
        ''' </summary>
        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            ' Upper-cased before the duplicate check and the insert, so "abc" is refused when
            ' "ABC" exists, and is stored as "ABC".
            Dim id As String = v("ClientID").ToString.ToUpper
            CheckNew(cn, tr, "Client", "ClientID", id)
            ' Besides the entered values, each new client is written as Active, a client since
            ' today, with zero tax settings and the current time as LastUpdated. Empty entries go
            ' in as DBNull.
            Insert(cn, tr, "Client", "ClientID", id, "ClientCompany", v("ClientCompany"), "ClientFName", v("ClientFName"), "ClientLName", v("ClientLName"),
                   "ClientStreet", v("ClientStreet"), "ClientCity", v("ClientCity"), "ClientState", v("ClientState"), "ClientZip", v("ClientZip"),
                   "ClientMainPhone", v("ClientMainPhone"), "ClientEmail", v("ClientEmail"), "EmployeeID", v("EmployeeID"), "Status", "Active",
                   "ClientSince", Today, "MainServiceTax", 0, "MainExpenseTax", 0, "NoTax", 0, "LastUpdated", Now)
            ' Runs after the client row is written, so a failure here also rolls the client back.
            AddToAllGroups(cn, tr, "ClientGroup", "CGID", "ClientGroupDetail", "CGDetailID", "ClientID", id)
        End Sub
    End Class
End Namespace

Namespace BQProjectWiz90
    ''' <summary>A new project of a client: code and phase (its ID is CODE:PHASE), name, manager, contract and fee schedule.</summary>
    Public Class ProjectWiz
        Inherits WizardLauncher

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Project Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' The client list is required and so has no blank entry. The contract type offers
            ' fixed values and starts on "Hourly". The fee schedule is optional, so leaving it
            ' blank saves DBNull.
            Return New List(Of WizardField) From {
                WizardField.Lookup("ClientID", "Client", "SELECT ClientID, ClientCompany FROM Client ORDER BY ClientID", True),
                New WizardField("ProjectCode", "Project code", FieldKind.Text, True, 54),
                New WizardField("ProjectPhase", "Phase", FieldKind.Text, False, 10),
                New WizardField("ProjectName", "Project name", FieldKind.Text, True, 50),
                WizardField.Lookup("EmployeeID", "Project manager", "SELECT EmployeeID, EmpLName FROM Employee WHERE IsSub = 0 OR IsSub IS NULL ORDER BY EmployeeID"),
                New WizardField("ProjectStartDate", "Start date", FieldKind.DateValue),
                WizardField.Choice("ProjectConType", "Contract type", {"Fixed", "Hourly", "Hourly Not to Exceed", "Marketing", "Overhead", "Percentage", "Recurring", "Recurring With Cap", "Recurring + Expense"}, "Hourly"),
                New WizardField("ProjectConAmt", "Contract amount", FieldKind.Number),
                WizardField.Lookup("FSID", "Service fee schedule", "SELECT FSID, FSName FROM FeeSchedule ORDER BY FSID")}
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            ' For example, code "p100" with phase "a" gives ID "P100:A", and an empty phase gives
            ' "P100:".
            Dim id As String = CodeID(v("ProjectCode"), v("ProjectPhase"))
            CheckNew(cn, tr, "Project", "ProjectID", id)
            ' The code is stored upper-cased, while the phase is stored as typed. The start date
            ' always has a value, because a date picker never yields DBNull. New projects are
            ' Active, with the Standard invoice type, and are not phases.
            Insert(cn, tr, "Project", "ProjectID", id, "ClientID", v("ClientID"), "ProjectCode", v("ProjectCode").ToString.ToUpper, "ProjectPhase", v("ProjectPhase"),
                   "ProjectName", v("ProjectName"), "EmployeeID", v("EmployeeID"), "ProjectStartDate", v("ProjectStartDate"), "ProjectConType", v("ProjectConType"),
                   "ProjectConAmt", v("ProjectConAmt"), "FSID", v("FSID"), "ProjectStatus", "Active", "ProjectInvoiceType", "Standard", "NoTax", 0,
                   "ProjectIsPhase", 0, "LastUpdated", Now)
            ' Adds the project to every project group that includes all records.
            AddToAllGroups(cn, tr, "ProjectGroup", "PGID", "ProjectGroupDetail", "PGDetailID", "ProjectID", id)
        End Sub
    End Class
End Namespace

Namespace BQEmployeeWiz90
    ''' <summary>A new employee: ID, name, title, e-mail, rates and the day hired.</summary>
    Public Class EmployeeWiz
        Inherits WizardLauncher

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Employee Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            Return New List(Of WizardField) From {
                New WizardField("EmployeeID", "Employee ID", FieldKind.Text, True, 65),
                New WizardField("EmpFName", "First name", FieldKind.Text, False, 45),
                New WizardField("EmpLName", "Last name", FieldKind.Text, True, 45),
                New WizardField("EmpTitle", "Title", FieldKind.Text, False, 50),
                New WizardField("EmpEmail", "E-mail", FieldKind.Text, False, 150),
                New WizardField("EmpBillRate", "Bill rate", FieldKind.Number),
                New WizardField("EmpCostRate", "Cost rate", FieldKind.Number),
                New WizardField("EmpDateHired", "Date hired", FieldKind.DateValue)}
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            ' Upper-cased before checking and storing, as for clients.
            Dim id As String = v("EmployeeID").ToString.ToUpper
            CheckNew(cn, tr, "Employee", "EmployeeID", id)
            ' New employees are saved as Active, with BQUser and IsSub at 0. That IsSub value is
            ' what lets them appear in the manager lists of the client and project wizards.
            Insert(cn, tr, "Employee", "EmployeeID", id, "EmpFName", v("EmpFName"), "EmpLName", v("EmpLName"), "EmpTitle", v("EmpTitle"), "EmpEmail", v("EmpEmail"),
                   "EmpBillRate", If(v("EmpBillRate"), 0), "EmpCostRate", If(v("EmpCostRate"), 0), "EmpDateHired", v("EmpDateHired"),
                   "Status", "Active", "BQUser", 0, "IsSub", 0, "LastUpdated", Now)
            ' The extra condition leaves vendor groups out, so the employee joins only the
            ' non-vendor groups that include all.
            AddToAllGroups(cn, tr, "EmployeeGroup", "EGID", "EmployeeGroupDetail", "EGDetailID", "EmployeeID", id, " AND (IsVendorGroup = 0 OR IsVendorGroup IS NULL)")
        End Sub
    End Class
End Namespace

Namespace BQActivityWiz90
    ''' <summary>A new activity code: code and sub (its ID is CODE:SUB), description, rates, billable.</summary>
    Public Class ActivityWiz
        Inherits WizardLauncher

        Public Property DataProvider As String = ""
        Public Property LoggedUser As String = ""
        Public Property SecurityON As Boolean
        Public Property NumberOfPaidUsers As Integer

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Activity Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' The billable box starts checked through its True default.
            Return New List(Of WizardField) From {
                New WizardField("ActivityCode", "Activity code", FieldKind.Text, True, 15),
                New WizardField("ActivitySub", "Sub code", FieldKind.Text, False, 15),
                New WizardField("ActivityDescription", "Description", FieldKind.Text, True, 255),
                New WizardField("AC_BillRate", "Bill rate", FieldKind.Number),
                New WizardField("AC_CostRate", "Cost rate", FieldKind.Number),
                New WizardField("ActivityBillable", "Billable", FieldKind.Check) With {.DefaultValue = True}}
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            ' For example, code "wd" with sub "02" gives ID "WD:02".
            Dim id As String = CodeID(v("ActivityCode"), v("ActivitySub"))
            CheckNew(cn, tr, "Activity", "ActivityID", id)
            ' An empty sub arrives as DBNull, whose ToString is an empty string, so it is stored
            ' as "" rather than null. Billable is stored as -1 when checked and 0 otherwise, the
            ' same true value the group query tests with IncludesAll = -1.
            Insert(cn, tr, "Activity", "ActivityID", id, "ActivityCode", v("ActivityCode").ToString.ToUpper, "ActivitySub", If(v("ActivitySub"), "").ToString.ToUpper,
                   "ActivityDescription", v("ActivityDescription"), "AC_BillRate", If(v("AC_BillRate"), 0), "AC_CostRate", If(v("AC_CostRate"), 0),
                   "ActivityBillable", If(CBool(v("ActivityBillable")), -1, 0), "IsInActive", 0, "LastUpdated", Now)
            ' Joins every activity group that includes all, with no extra condition.
            AddToAllGroups(cn, tr, "ActivityGroup", "AGID", "ActivityGroupDetail", "AGDetailID", "ActivityID", id)
        End Sub
    End Class
End Namespace

Namespace BQExpenseWiz90
    ''' <summary>A new expense code: code and sub (its ID is CODE:SUB), description, cost, markup, billable, reimbursable.</summary>
    Public Class ExpenseWiz
        Inherits WizardLauncher

        Public Property DataProvider As String = ""
        Public Property LoggedUser As String = ""
        Public Property SecurityON As Boolean
        Public Property NumberOfPaidUsers As Integer

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Expense Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' Billable starts checked; Reimbursable has no default and starts unchecked.
            Return New List(Of WizardField) From {
                New WizardField("ExpCode", "Expense code", FieldKind.Text, True, 15),
                New WizardField("ExpSub", "Sub code", FieldKind.Text, False, 15),
                New WizardField("ExpDescription", "Description", FieldKind.Text, True, 255),
                New WizardField("ExpCost", "Unit cost", FieldKind.Number),
                New WizardField("ExpMarkup", "Markup %", FieldKind.Number),
                New WizardField("ExpBillable", "Billable", FieldKind.Check) With {.DefaultValue = True},
                New WizardField("Reimbursable", "Reimbursable", FieldKind.Check)}
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            ' Uses the same CODE:SUB rule as activities, checked against ExpID.
            Dim id As String = CodeID(v("ExpCode"), v("ExpSub"))
            CheckNew(cn, tr, "Expense", "ExpID", id)
            ' Both check boxes become -1 or 0, and a blank sub is stored as an empty string, as in
            ' the activity wizard.
            Insert(cn, tr, "Expense", "ExpID", id, "ExpCode", v("ExpCode").ToString.ToUpper, "ExpSub", If(v("ExpSub"), "").ToString.ToUpper,
                   "ExpDescription", v("ExpDescription"), "ExpCost", If(v("ExpCost"), 0), "ExpMarkup", If(v("ExpMarkup"), 0),
                   "ExpBillable", If(CBool(v("ExpBillable")), -1, 0), "Reimbursable", If(CBool(v("Reimbursable")), -1, 0), "isInActive", 0, "LastUpdated", Now)
            ' Joins every expense group that includes all.
            AddToAllGroups(cn, tr, "ExpenseGroup", "XGID", "ExpenseGroupDetail", "XGDetailID", "ExpID", id)
        End Sub
    End Class
End Namespace

Namespace BQSFSWiz90
    ''' <summary>A new service fee schedule: ID, name, and the bill rate of an employee group for an activity group.</summary>
    Public Class SFSWiz
        Inherits WizardLauncher

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Service Fee Schedule Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' Both group lookups are required, so a schedule always starts with one employee-group
            ' and activity-group pair. The employee list leaves out vendor groups.
            Return New List(Of WizardField) From {
                New WizardField("FSID", "Fee schedule ID", FieldKind.Text, True, 10),
                New WizardField("FSName", "Name", FieldKind.Text, True, 35),
                WizardField.Lookup("EGID", "Employee group", "SELECT EGID, EGName FROM EmployeeGroup WHERE IsVendorGroup = 0 OR IsVendorGroup IS NULL ORDER BY EGID", True),
                WizardField.Lookup("AGID", "Activity group", "SELECT AGID, AGDesc FROM ActivityGroup ORDER BY AGID", True),
                New WizardField("FSBillRate", "Bill rate", FieldKind.Number, True),
                New WizardField("FSCostRate", "Cost rate", FieldKind.Number)}
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            Dim id As String = v("FSID").ToString.ToUpper
            ' Checked against the header table only; the detail row below gets a new GUID key and
            ' cannot collide.
            CheckNew(cn, tr, "FeeSchedule", "FSID", id)
            ' The header row goes in first, then the detail row that names it by FSID. Both share
            ' the transaction, so if the detail insert fails, the header is rolled back too.
            Insert(cn, tr, "FeeSchedule", "FSID", id, "FSName", v("FSName"), "Status", "Active", "LastUpdated", Now)
            ' Holds the rate for the chosen employee group on the chosen activity group, with both
            ' multipliers at 1 and markup and minimum hours at 0.
            Insert(cn, tr, "FeeScheduleDetail", "FSCounter", Guid.NewGuid, "FSID", id, "EGID", v("EGID"), "AGID", v("AGID"), "FSBillRate", v("FSBillRate"),
                   "FSCostRate", If(v("FSCostRate"), 0), "FSOTMulti", 1, "FSDirectMulti", 1, "FSBRMarkup", 0, "FSMinHours", 0, "LastUpdated", Now)
        End Sub
    End Class
End Namespace

Namespace BQEFSWiz90
    ''' <summary>A new expense fee schedule: ID, name, and the markup of an expense group.</summary>
    Public Class EFSWiz
        Inherits WizardLauncher

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Expense Fee Schedule Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' The expense group and the markup are both required, so the detail row never lacks
            ' them.
            Return New List(Of WizardField) From {
                New WizardField("FSExpID", "Fee schedule ID", FieldKind.Text, True, 10),
                New WizardField("FSName", "Name", FieldKind.Text, True, 35),
                WizardField.Lookup("XGID", "Expense group", "SELECT XGID, XGName FROM ExpenseGroup ORDER BY XGID", True),
                New WizardField("FSExpMarkup", "Markup %", FieldKind.Number, True)}
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            Dim id As String = v("FSExpID").ToString.ToUpper
            ' Follows the service schedule's pattern: a duplicate check on the header, the header
            ' insert, then one detail row.
            CheckNew(cn, tr, "FeeScheduleExp", "FSExpID", id)
            Insert(cn, tr, "FeeScheduleExp", "FSExpID", id, "FSName", v("FSName"), "Status", "Active", "LastUpdated", Now)
            ' FSCounter is a new GUID, and the row links back to its header through FSExpID.
            Insert(cn, tr, "FeeScheduleDetailExp", "FSCounter", Guid.NewGuid, "FSExpID", id, "XGID", v("XGID"), "FSExpMarkup", v("FSExpMarkup"), "LastUpdated", Now)
        End Sub
    End Class
End Namespace

Namespace BQInitialSetupWizard90
    ''' <summary>
    ''' The settings a new data file starts with, after the company wizard: the fiscal year, the tax
    ''' rates and the last invoice number (the next invoice takes the one after it).
    ''' </summary>
    Public Class clsInitialSetup
        Inherits WizardLauncher

        ''' <summary>
        ''' Another name for ConnectString: both read and write the same stored value.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return ConnectString
            End Get
            Set(ByVal value As String)
                ConnectString = value
            End Set
        End Property

        Friend Overrides ReadOnly Property Title As String
            Get
                Return "Initial Setup Wizard"
            End Get
        End Property

        Friend Overrides Function Fields(ByVal cn As OleDbConnection) As List(Of WizardField)
            ' The fiscal year defaults to January 1 through December 31 of the current year; these
            ' defaults are kept only where the Company row has no date.
            Dim l As New List(Of WizardField) From {
                New WizardField("CoFYBeginDate", "Fiscal year begins", FieldKind.DateValue) With {.DefaultValue = New Date(Today.Year, 1, 1)},
                New WizardField("CoFYEndDate", "Fiscal year ends", FieldKind.DateValue) With {.DefaultValue = New Date(Today.Year, 12, 31)},
                New WizardField("MainServiceTax", "Service tax %", FieldKind.Number),
                New WizardField("MainExpenseTax", "Expense tax %", FieldKind.Number),
                New WizardField("LastInvNum", "Last invoice number", FieldKind.Text, True, 95)}
            ' The SELECT's column order must match the first four fields, because column i fills
            ' l(i). A null column keeps that field's own default.
            Using rd As OleDbDataReader = New OleDbCommand("SELECT CoFYBeginDate, CoFYEndDate, MainServiceTax, MainExpenseTax FROM Company ORDER BY CompanyID", cn).ExecuteReader()
                If rd.Read() Then
                    For i As Integer = 0 To 3
                        If Not rd.IsDBNull(i) Then l(i).DefaultValue = rd(i)
                    Next
                End If
            End Using
            ' Reads the first Miscellaneous row. With no rows the result is Nothing, and with a
            ' null it is DBNull; either way the box starts empty.
            l(4).DefaultValue = New OleDbCommand("SELECT LastInvNum FROM Miscellaneous", cn).ExecuteScalar()
            Return l
        End Function

        Friend Overrides Sub Save(ByVal cn As OleDbConnection, ByVal tr As OleDbTransaction, ByVal v As Dictionary(Of String, Object))
            ' MIN gives DBNull when Company has no rows, which is the case before the company
            ' wizard has saved; the save then stops before anything is written.
            Dim id As Object = New OleDbCommand("SELECT MIN(CompanyID) FROM Company", cn, tr).ExecuteScalar()
            If id Is DBNull.Value Then Throw New WizardMessage("Please run the company wizard first.")
            ' Only the lowest-ID company row gets the fiscal year and tax rates.
            Update(cn, tr, "Company", "CompanyID", id, "CoFYBeginDate", v("CoFYBeginDate"), "CoFYEndDate", v("CoFYEndDate"),
                   "MainServiceTax", If(v("MainServiceTax"), 0), "MainExpenseTax", If(v("MainExpenseTax"), 0))
            ' With no WHERE clause, every row of Miscellaneous gets the new number. The value is
            ' the trimmed text as entered, since the field is Text, not Number.
            Dim cmd As New OleDbCommand("UPDATE Miscellaneous SET LastInvNum = ?", cn, tr)
            cmd.Parameters.AddWithValue("@LastInvNum", v("LastInvNum"))
            cmd.ExecuteNonQuery()
        End Sub
    End Class
End Namespace
