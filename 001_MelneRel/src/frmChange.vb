' Lets a user rename the key of one kind of record (client, employee, vendor, project, activity,
' expense code, service or expense fee schedule, budget or estimate) and push the new value into
' every table column this form knows to hold it. Checking an option button fires its
' CheckedChanged loader, which fills a named table in f_dsCommon from cnGlobal, binds it to the
' cmbOldID drop-down and sizes txtNewID from the loaded schema. The OK toolbar tool runs
' cmdOK_Click, which checks the new ID against those cached tables (and against the whole Employee
' table for people), asks for confirmation, closes other open forms and the shared connection, and
' writes a log line. It then calls the matching fp_Update routine. Each fp_Update routine runs a
' fixed series of parameterized UPDATE statements through one reused OleDbCommand while moving the
' Prog1 bar, and cmdOK_Click then calls the loader again so the list shows the new ID.
#Region " Imports"
Imports System.Data.Oledb

#End Region

''' <summary>
''' The form keeps every loaded list in f_dsCommon for its whole lifetime. The update routines read
''' the old and new IDs straight from cmbOldID and txtNewID rather than taking parameters, so both
''' controls must already hold their final values before any fp_Update routine is called.
''' </summary>
Public Class frmChange

#Region " Variable Declarations "

    ''' <summary>
    ''' Holds the SELECT text of the most recent list load. Each loader and
    ''' lp_BudgetEstimateCommonData overwrite it just before building their adapter, so its value
    ''' only matters right after one of those assignments.
    ''' </summary>
    Private fs_SQL As String                        'SQL String
    ''' <summary>
    ''' Set True at the end of each loader once its list has been bound. A loader that exits early,
    ''' because the table is empty or an exception was caught, leaves the previous value in place.
    ''' </summary>
    Private fi_rsOPen As Boolean                    'Flag to indicate that records is open or not
    ''' <summary>
    ''' One DataTable per list name: Client, Emp (shared by employees and vendors), Project,
    ''' Activity, Expense, SFS, EFS, BUDGET, ESTIMATE and BUDGETESTIMATE. cmdOK_Click searches these
    ''' tables for duplicates, so an option's table must have been loaded before its new ID can be
    ''' checked. The dataset is disposed when the form closes.
    ''' </summary>
    Private f_dsCommon As New DataSet               'contains common data used throuout the form

#End Region

#Region "Upgrade Support "
    ''' <summary>
    ''' Backing field for DefInstance. It is Nothing until first use and again after
    ''' frmChange_Closed clears it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmChange
    ''' <summary>
    ''' True only while DefInstance is running the constructor for a fresh instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Returns one shared form instance. A new one is built on first access, or once the previous
    ''' instance has been disposed, so callers can keep using frmChange.DefInstance after the form
    ''' was closed. The setter lets the Closed handler drop the reference.
    ''' </summary>
    Public Shared Property DefInstance() As frmChange
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmChange()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmChange)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Prepares the form on each load. It disables option buttons the user has no rights to,
    ''' applies custom captions, restores the toolbar dock position and registers the form with the
    ''' usage tracker.
    ''' </summary>
    Private Sub frmChange_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Load
        ' With Resume Next, a statement that throws (for example an index outside a security
        ' array) is skipped and the rest of the setup still runs. A failure here can therefore
        ' leave an option enabled or a caption unchanged without any message.
        On Error Resume Next
        'set the screen to the center of the screen
        Me.StartPosition = FormStartPosition.CenterScreen

        'show the window's cursor as hourglass
        Cursor.Current = Cursors.WaitCursor

        'Disable unwanted option buttons
        If gi_ActivitySec(1) = 0 Or gi_MainSec(1) = 0 Then optActivity.Enabled = False
        ' Each option needs two grants: element 1 of its own security array and a fixed element of
        ' gi_MainSec. A zero in either one disables the button; for example, clients use
        ' gi_ClientSec(1) and gi_MainSec(6). Or on these Boolean comparisons does not
        ' short-circuit, so both arrays are always read.
        If gi_ClientSec(1) = 0 Or gi_MainSec(6) = 0 Then optClient.Enabled = False
        If gi_ProjectSec(1) = 0 Or gi_MainSec(16) = 0 Then optProj.Enabled = False
        If gi_ExpenseCodeSec(1) = 0 Or gi_MainSec(21) = 0 Then optExpense.Enabled = False
        If gi_EmployeeSec(1) = 0 Or gi_MainSec(9) = 0 Then optEmp.Enabled = False
        If gi_VendorSec(1) = 0 Or gi_MainSec(29) = 0 Then optVendor.Enabled = False
        If gi_FeeScheduleSec(1) = 0 Or gi_MainSec(11) = 0 Then optSFS.Enabled = False
        If gi_FeeScheduleExpSec(1) = 0 Or gi_MainSec(12) = 0 Then optEFS.Enabled = False
        If gi_BudgetSec(1) = 0 Or gi_MainSec(5) = 0 Then optBudgetID.Enabled = False
        If gi_EstimateSec(1) = 0 Or gi_MainSec(33) = 0 Then optEstimateID.Enabled = False

        'Show the custom name in the Captions of the option buttons
        If gs_Client_CusLabels(0) IsNot Nothing Then
            ' Client and project captions change only when the custom label is not blank. A blank
            ' label keeps the designer caption, unlike the options below, which fall back to a
            ' fixed default text.
            If gs_Client_CusLabels(0).Trim <> "" Then optClient.Text = gs_Client_CusLabels(0) & " ID"
        End If
        ' For the other options, a non-blank label becomes "<label> ID" and a blank label resets
        ' the caption to the built-in name. A label that is Nothing leaves the caption untouched.
        If gs_Employee_CusLabels(0) IsNot Nothing Then
            If gs_Employee_CusLabels(0).Trim <> "" Then
                optEmp.Text = gs_Employee_CusLabels(0) & " ID"
            Else
                optEmp.Text = "Employee ID"
            End If
        End If
        If gs_Vendor_CusLabels(0) IsNot Nothing Then
            If gs_Vendor_CusLabels(0).Trim <> "" Then
                optVendor.Text = gs_Vendor_CusLabels(0) & " ID"
            Else
                optVendor.Text = "Vendor ID"
            End If
        End If
        If gs_Project_CusLabels(0) IsNot Nothing Then
            If gs_Project_CusLabels(0).Trim <> "" Then optProj.Text = gs_Project_CusLabels(0) & " ID"
        End If
        If gs_Budget_Cuslabels(0) IsNot Nothing Then
            If gs_Budget_Cuslabels(0).Trim <> "" Then
                optBudgetID.Text = gs_Budget_Cuslabels(0) & " ID"
            Else
                optBudgetID.Text = "Budget ID"
            End If
        End If
        If gs_Estimate_Cuslabels(0) IsNot Nothing Then
            If gs_Estimate_Cuslabels(0).Trim <> "" Then
                optEstimateID.Text = gs_Estimate_Cuslabels(0) & " ID"
            Else
                optEstimateID.Text = "Estimate ID"
            End If
        End If
        If gs_ActivityCode_CusLabels(0) IsNot Nothing Then
            If gs_ActivityCode_CusLabels(0).Trim <> "" Then
                optActivity.Text = gs_ActivityCode_CusLabels(0) & " ID"
            Else
                optActivity.Text = "Activity ID"
            End If
        End If
        If gs_ExpenseCode_CusLabels(0) IsNot Nothing Then
            If gs_ExpenseCode_CusLabels(0).Trim <> "" Then
                optExpense.Text = gs_ExpenseCode_CusLabels(0) & " ID"
            Else
                optExpense.Text = "Expense ID"
            End If
        End If

        'get the value that is stored in the registry
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            ' The toolbar moves to the bottom only when the stored setting reads back as "1". The
            ' default "0", or any other value, keeps the designer position. frmChange_Closed
            ' writes the current position back.
            TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

        'store the name of the form in tag property of the form
        Me.Tag = "Change"

        'add current form name in Instrumentation list
        If Not objBQInstrumentGlobal Is Nothing Then
            ' Paired with EndUsageTrack under the same form name in frmChange_Closed. Both calls
            ' are skipped when no tracker object exists.
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

        ' Restores the cursor that was set to WaitCursor at the top of Load, now that the captions
        ' and option states are in place.
        Cursor.Current = Cursors.Default

        'set focus to ID box
        cmbOldID.Focus()

        ' Processes queued window messages so the captions and enabled states just set are painted
        ' before the user starts typing.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Tears down what Load set up. It closes an open drop-down, saves the toolbar position, frees
    ''' the cached lists, ends usage tracking and clears DefInstance so the next access builds a new
    ''' form.
    ''' </summary>
    Private Sub frmChange_Closed(ByVal eventSender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Application.DoEvents()

        ' If the combo's list portion is still dropped down, it is closed before the rest of the
        ' teardown runs.
        If cmbOldID.IsDroppedDown Then cmbOldID.PerformAction(Infragistics.Win.UltraWinGrid.UltraComboAction.CloseDropdown)

        'save the value to the registry
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars(0).DockedPosition)

        'clear the dataset
        f_dsCommon.Dispose()
        gp_ResetStatusbar()

        Application.DoEvents()

        'remove the form name from instrumentation
        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        ' Clearing the shared instance makes the next DefInstance call construct a new form
        ' instead of returning this closed one.
        DefInstance = Nothing
    End Sub

    ''' <summary>
    ''' Loads all clients into f_dsCommon("Client") and binds them to cmbOldID when optClient
    ''' becomes checked. The handler also fires when another option is chosen and this one unchecks;
    ''' the Checked test below turns that call into a no-op. cmdOK_Click also calls it directly
    ''' after a client rename to reload the list.
    ''' </summary>
    Private Sub optClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optClient.CheckedChanged
        'Summary: Sets up data for searching for Client ID to be changed
        Dim adpClient As OleDbDataAdapter

        ' Exit Sub inside this Try still runs the Finally block. Every early return therefore
        ' still disposes the adapter and moves focus to txtNewID.
        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optClient.Checked = False Then Exit Sub

            'SQL String for Clients
            fs_SQL = "SELECT ClientID, ClientCompany, ClientLName, ClientFName " & _
                "FROM Client ORDER BY ClientID;"

            'Recordset for the clients
            adpClient = New OleDbDataAdapter(fs_SQL, cnGlobal)

            'store the resultset in the data set
            If Not f_dsCommon.Tables("Client") Is Nothing Then
                ' The existing table is emptied rather than dropped. The DataTable object stays
                ' the same, and Fill below puts only fresh rows into it instead of adding them to
                ' rows from an earlier load.
                f_dsCommon.Tables("Client").Clear()
            End If

            Application.DoEvents()

            'populate the dsCommonData
            adpClient.Fill(f_dsCommon, "Client")
            ' FillSchema applies the table's column schema, including the MaxLength of each text
            ' column. That MaxLength is copied to txtNewID further down, so a new ID cannot be
            ' typed longer than the ClientID column.
            adpClient.FillSchema(f_dsCommon, SchemaType.Mapped, "Client")

            'close the returned disposable object.
            adpClient.Dispose()
            'if no records exist for clients,
            If f_dsCommon.Tables("Client").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There are no " & gs_Client_CusLabels(0) & " records on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' With no rows there is nothing to rename, so the entry group is disabled until a
                ' later load finds rows and turns it back on.
                GroupBox1.Enabled = False
                Exit Sub
            End If
            GroupBox1.Enabled = True

            ' The ID column is both shown and used as the value. cmbOldID.Text therefore holds the
            ' raw old ID, which the fp_Update routines bind as the WHERE parameter.
            cmbOldID.DisplayMember = "ClientID"
            cmbOldID.ValueMember = "ClientID"
            cmbOldID.DataSource = f_dsCommon.Tables("Client")
            ' Preselects the first row. Because the query sorts by ClientID, this is the lowest
            ' ID; for example, 'ACME' comes before 'BETA'.
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text

            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                ' These column keys must match the field names in the SELECT exactly. A field
                ' renamed in the query makes the lookup throw, and the catch below reports it.
                .Columns("ClientID").Header.Caption = "ID"
                .Columns("ClientID").Width = 130
                .Columns("ClientCompany").Header.Caption = "Company"
                .Columns("ClientCompany").Width = 100
                .Columns("ClientLName").Header.Caption = "Last Name"
                .Columns("ClientLName").Width = 100
                .Columns("ClientFName").Header.Caption = "First Name"
                .Columns("ClientFName").Width = 100
            End With

            'set new ID to Client ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("Client").Columns("ClientID").MaxLength

            'set flag to show recordset is open
            fi_rsOPen = True

        Catch excep As Exception
            ' Any database or binding error goes to gp_ExceptionHandler, and the handler ends
            ' without setting fi_rsOPen.
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpClient Is Nothing Then adpClient.Dispose()
            ' Focus moves to the new-ID box after every load attempt, whether it succeeded or not.
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Loads Employee rows whose IsSub is Null or 0 into the shared "Emp" table.
    ''' optVendor_CheckedChanged loads the IsSub = -1 rows under the same table name, so "Emp" only
    ''' ever holds one of the two groups. That is why cmdOK_Click also counts matches in the whole
    ''' Employee table.
    ''' </summary>
    Private Sub optEmp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEmp.CheckedChanged
        'Summary: Sets up data for searching for Employee ID to be changed
        Dim adpEmp As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optEmp.Checked = False Then Exit Sub

            'SQL String for Employees
            fs_SQL = "SELECT EmployeeID, EmpLName, EmpFName, IsSub " & _
                "FROM Employee " & _
                "WHERE (IsSub IS NULL OR IsSub = 0) " & _
                "ORDER BY EmployeeID;"

            'Recordset for the Employee
            adpEmp = New OleDbDataAdapter(fs_SQL, cnGlobal)

            'store the resultset in the data set
            If Not f_dsCommon.Tables("Emp") Is Nothing Then f_dsCommon.Tables("Emp").Clear()
            Application.DoEvents()

            'populate the dsCommonData
            adpEmp.Fill(f_dsCommon, "Emp")
            adpEmp.FillSchema(f_dsCommon, SchemaType.Mapped, "Emp")

            'close the returned disposable object.
            adpEmp.Dispose()

            If f_dsCommon.Tables("Emp").Rows.Count <= 0 Then
                MessageBox.Show("There are no " & gs_Employee_CusLabels(0) & " records on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If
            GroupBox1.Enabled = True

            ' EmployeeID is both display and value member. The vendor loader binds the same column
            ' from the same table name, so cmbOldID behaves identically for both groups.
            cmbOldID.DisplayMember = "EmployeeID"
            cmbOldID.ValueMember = "EmployeeID"
            cmbOldID.DataSource = f_dsCommon.Tables("Emp")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text

            'set new ID to Empoyee ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("Emp").Columns("EmployeeID").MaxLength

            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = 130
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpLName").Width = 140
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpFName").Width = 140
                ' IsSub is selected only for display. It appears as a narrow check-box column in
                ' the drop-down.
                .Columns("IsSub").Header.Caption = "Is Sub"
                .Columns("IsSub").Width = 40
                .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            End With

            'set the flag to show recorset is open
            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpEmp Is Nothing Then adpEmp.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every project into f_dsCommon("Project") for the drop-down. cmdOK_Click uses the same
    ''' table to reject a new project ID that already exists.
    ''' </summary>
    Private Sub optProj_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optProj.CheckedChanged
        'Summary: Sets up data for searching for Project ID to be changed
        Dim adpProj As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optProj.Checked = False Then Exit Sub

            'SQL String for projects
            fs_SQL = "SELECT ProjectID, ProjectName FROM Project ORDER BY ProjectID;"

            'Recordset for the projects
            adpProj = New OleDbDataAdapter(fs_SQL, cnGlobal)

            Application.DoEvents()

            'store the resultset in the data set
            If Not f_dsCommon.Tables("Project") Is Nothing Then
                f_dsCommon.Tables("Project").Clear()
            End If
            adpProj.Fill(f_dsCommon, "Project")
            adpProj.FillSchema(f_dsCommon, SchemaType.Mapped, "Project")

            'close the returned disposable object.
            adpProj.Dispose()

            'if no records exist for projects,
            If f_dsCommon.Tables("Project").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There are no " & gs_Project_CusLabels(0) & " records on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If
            GroupBox1.Enabled = True

            ' The drop-down shows ProjectID as stored. Projects renamed through this form carry
            ' the colon-separated form, for example 'ABC:01' or 'ABC:'.
            cmbOldID.DisplayMember = "ProjectID"
            cmbOldID.ValueMember = "ProjectID"
            cmbOldID.DataSource = f_dsCommon.Tables("Project")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text

            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("ProjectID").Header.Caption = "ID"
                .Columns("ProjectID").Width = 130
                .Columns("ProjectName").Header.Caption = "Name"
                .Columns("ProjectName").Width = 150
            End With

            'set new ID to Project ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("Project").Columns("ProjectID").MaxLength

            'Record set found
            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpProj Is Nothing Then adpProj.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Renames a client with one UPDATE per table that stores ClientID, starting with Client
    ''' itself. Each statement takes the new ID from txtNewID and the old ID from cmbOldID, both
    ''' trimmed. If a statement throws, the remaining ones are skipped and the error goes to
    ''' gp_ExceptionHandler. Statements already executed are not undone by this routine, and no
    ''' confirmation appears.
    ''' </summary>
    Private Sub fp_UpdateClientID()
        'Summary: Actually Make all the changes
        Dim objCmdUpClient As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)
        Try
            With objCmdUpClient
                ' One command object is reused for every statement; only CommandText and the
                ' parameter list change between steps. No CommandTimeout is set here, so the
                ' command keeps its default.
                .CommandType = CommandType.Text
                .Connection = cnGlobal

                ' Prog1 is shown for the run and hidden again at the end. If a statement throws,
                ' the catch does not hide it.
                Prog1.Visible = True

                'update the clientID in Client table
                Prog1.Value = 10
                Dim ls_SQL As String = "UPDATE Client "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                ' OleDb binds '?' placeholders by position, not by the names given here. The new
                ' ID must be added before the old ID to match SET … = ? followed by WHERE … = ?.
                ' Clearing first stops the previous statement's values from being sent as well.
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                ' When no row holds the old ID, ExecuteNonQuery simply affects zero rows without
                ' raising an error, so tables with no references are passed over.
                .ExecuteNonQuery()

                ' DoEvents between statements lets the progress bar repaint and keeps the window
                ' responsive during long updates. It also lets other queued UI events run while
                ' the rename is only partly done.
                Application.DoEvents()

                Prog1.Value = 10
                ls_SQL = "UPDATE ClientContact "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 20
                ls_SQL = "UPDATE ClientGroupDetail "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 30
                ls_SQL = "UPDATE Payment "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 40
                ls_SQL = "UPDATE TransactionTable "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 50
                ls_SQL = "UPDATE Project "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 60
                ls_SQL = "UPDATE PurchaseOrder "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 70
                ls_SQL = "UPDATE PurchaseOrderDetail "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 80
                ls_SQL = "UPDATE TransactionArchive "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 90
                ls_SQL = "UPDATE RetainerHistory "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 90
                ls_SQL = "UPDATE PaymentArchive "
                ls_SQL = ls_SQL + "SET ClientID = ? "
                ls_SQL = ls_SQL + "WHERE ClientID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                ' The bar is hidden before the confirmation appears. cmdOK_Click then reloads the
                ' client list.
                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                ' The confirmation uses the custom client label, so it reads "<label> ID has been
                ' changed successfully."
                gp_ShowConfirmMessage(gs_Client_CusLabels(0) & " ID has been changed successfully.", True)

            End With

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            ' Disposed in Finally, so the command is released whether every statement ran or one
            ' failed.
            objCmdUpClient.Dispose()

            objCmdUpClient = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Renames a service fee schedule: FeeSchedule first, then FeeScheduleDetail, Budget and
    ''' Project, all matched on FSID. Like the other update routines, it reads both IDs from the
    ''' form controls, runs each statement on its own and reports any exception through
    ''' gp_ExceptionHandler.
    ''' </summary>
    Private Sub fp_UpdateSFS()
        'Summary: Actually change the Service Fee Shedule ID from OLD to New
        '       Also make the necessary changes for ID references

        'Declare variables
        Dim objCmdUpSFS As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)
        Try
            With objCmdUpSFS
                .CommandType = CommandType.Text
                .Connection = cnGlobal

                Prog1.Visible = True

                'FeeSchedule table
                Prog1.Value = 10
                Dim ls_SQL As String = "UPDATE FeeSchedule "
                ls_SQL = ls_SQL + "SET FSID= ? "
                ls_SQL = ls_SQL + "WHERE FSID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                'FeeScheduleDetail table
                Prog1.Value = 30
                ls_SQL = "UPDATE FeeScheduleDetail "
                ls_SQL = ls_SQL + "SET FSID = ? "
                ls_SQL = ls_SQL + "WHERE fsid = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                'Budget table
                Prog1.Value = 45
                ls_SQL = "UPDATE Budget "
                ls_SQL = ls_SQL + "SET FSID = ? "
                ls_SQL = ls_SQL + "WHERE FSID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                'Project table
                Prog1.Value = 60
                ls_SQL = "UPDATE Project "
                ls_SQL = ls_SQL + "SET FSID = ? "
                ls_SQL = ls_SQL + "WHERE FSID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                ' Unlike the client and project messages, this text is fixed and not built from a
                ' custom label.
                gp_ShowConfirmMessage("Service Fee Schedule ID has been changed successfully.", True)

            End With
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            objCmdUpSFS.Dispose()
            objCmdUpSFS = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as fp_UpdateSFS for expense fee schedules, keyed on FSExpID across
    ''' FeeScheduleExp, FeeScheduleDetailExp, Budget and Project.
    ''' </summary>
    Private Sub fp_UpdateEFS()
        'Summary: Actually change the Expense Fee Schedule ID from OLD to New
        '       Also make the necessary changes for ID references

        'declare variables
        Dim objCmdUpEFS As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)
        Try
            With objCmdUpEFS
                .CommandType = CommandType.Text
                .Connection = cnGlobal

                Prog1.Visible = True

                'FeeScheduleExp table
                Prog1.Value = 10
                Dim ls_SQL As String = "UPDATE FeeScheduleExp "
                ls_SQL = ls_SQL + "SET FSExpID= ? "
                ls_SQL = ls_SQL + "WHERE FSExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                'FeeScheduleDetailExp table
                Prog1.Value = 30
                ls_SQL = "UPDATE FeeScheduleDetailExp "
                ls_SQL = ls_SQL + "SET FSExpID= ? "
                ls_SQL = ls_SQL + "WHERE FSExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                'Budget Table
                Prog1.Value = 45
                ls_SQL = "UPDATE Budget "
                ls_SQL = ls_SQL + "SET FSExpID = ? "
                ls_SQL = ls_SQL + "WHERE FSExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                'Project table
                Prog1.Value = 60
                ls_SQL = "UPDATE Project "
                ls_SQL = ls_SQL + "SET FSExpID = ? "
                ls_SQL = ls_SQL + "WHERE FSExpID= ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", txtNewID.Text.Trim)
                .Parameters.AddWithValue("@OldID", cmbOldID.Text.Trim)
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                gp_ShowConfirmMessage("Expense Fee Schedule ID has been changed successfully.", True)

            End With
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            objCmdUpEFS.Dispose()
            objCmdUpEFS = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Renames a budget or an estimate. Both live in the Budget table and share the BudgetID
    ''' column. blnBudget is True for a budget, which also updates Project.BudgetID, and False for
    ''' an estimate, which leaves Project alone. BudgetActivity and BudgetExpense are updated in
    ''' both cases. On success both entry boxes are cleared, and the confirmation uses the matching
    ''' budget or estimate label.
    ''' </summary>
    Private Sub fp_UpdateBudgetID(ByVal blnBudget As Boolean)
        'Summary: Change the Budget or Estimate ID from Old to New and change all references

        Dim objCmdUpBudget As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)

        Try
            With objCmdUpBudget
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                ' The timeout comes from a registry value read as a string (default "90") and is
                ' converted implicitly to the Integer property. A non-numeric setting throws here,
                ' and the catch reports it before any UPDATE runs.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

                Prog1.Visible = True

                'update Budget table
                Prog1.Value = 20
                Dim ls_SQL As String = "UPDATE Budget "
                ls_SQL = ls_SQL + "SET BudgetID = ? "
                ls_SQL = ls_SQL + "WHERE BudgetID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                'if the ID is Budget then update Project Table 
                Prog1.Value = 40
                ' In this code only budgets are linked from Project. For an estimate this step is
                ' skipped, though the bar still moves to 40.
                If blnBudget = True Then
                    ls_SQL = "UPDATE Project "
                    ls_SQL = ls_SQL + "SET BudgetID = ? "
                    ls_SQL = ls_SQL + "WHERE BudgetID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()
                End If

                'update Budget Activity table SET the BudgetID
                Prog1.Value = 60
                ls_SQL = "UPDATE BudgetActivity "
                ls_SQL = ls_SQL + "SET BudgetID = ? "
                ls_SQL = ls_SQL + "WHERE BudgetID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                'update Budget Expense table
                Prog1.Value = 80
                ls_SQL = "UPDATE BudgetExpense "
                ls_SQL = ls_SQL + "SET BudgetID = ? "
                ls_SQL = ls_SQL + "WHERE BudgetID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                ' Both boxes are cleared before the confirmation. cmdOK_Click then reloads the
                ' budget or estimate list, which sets cmbOldID to the first ID again.
                txtNewID.Text = ""
                cmbOldID.Text = ""

                If blnBudget = True Then
                    gp_ShowConfirmMessage(gs_Budget_Cuslabels(0) & " ID has been changed successfully.", True)
                Else
                    gp_ShowConfirmMessage(gs_Estimate_Cuslabels(0) & " ID has been changed successfully.", True)
                End If
            End With

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            'clean up
            objCmdUpBudget.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Renames an employee or a vendor. Both are rows of the Employee table, so one routine serves
    ''' both options. It rewrites every column shown below that holds such an ID: owner columns
    ''' named EmployeeID, and role columns such as EmpManager, ApprovedBy, MessageTo, MessageFrom,
    ''' PayEnteredBy and PayModifiedBy. It also rewrites VendorID in VendorBill and PurchaseOrder.
    ''' The budget tables are updated before Employee itself.
    ''' </summary>
    Private Sub fp_UpdateEmployeeID()
        'Summary: Actually Make all the changes..
        Dim objCmdUpEmp As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)
        Try
            With objCmdUpEmp
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                ' Uses the same registry-driven timeout as the other long routines. A non-numeric
                ' value throws before the first statement.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

                Prog1.Visible = True

                'update Budget table
                Prog1.Value = 10
                Dim ls_SQL As String = "UPDATE Budget "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                'update Budget Activity table
                Prog1.Value = 2
                ls_SQL = "UPDATE BudgetActivity "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                'update Budget Expense table
                Prog1.Value = 4
                ls_SQL = "UPDATE BudgetExpense "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE (EmployeeID = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                'update Employee table
                Prog1.Value = 6
                ls_SQL = "UPDATE Employee "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                ' A second pass over Employee that repoints rows whose EmpManager holds the old
                ' ID. It is separate from the key change above, which only touches the renamed
                ' row.
                Prog1.Value = 8
                ls_SQL = "UPDATE Employee "
                ls_SQL = ls_SQL + "SET EmpManager = ? "
                ls_SQL = ls_SQL + "WHERE (EmpManager = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 10
                ls_SQL = "UPDATE EmployeeGroupDetail "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 12
                ls_SQL = "UPDATE ExpenseLog "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 14
                ' ApprovedBy stores IDs from the same set as EmployeeID, so approvals recorded
                ' under the old ID follow the rename.
                ls_SQL = "UPDATE ExpenseLog "
                ls_SQL = ls_SQL + "SET ApprovedBy = ? "
                ls_SQL = ls_SQL + "WHERE (ApprovedBy = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 16
                ls_SQL = "UPDATE FeeScheduleDetail "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 18
                ls_SQL = "UPDATE FeeScheduleDetailExp "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 20
                ls_SQL = "UPDATE SecurityTable "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 22
                ls_SQL = "UPDATE Project "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()


                Prog1.Value = 24
                ls_SQL = "UPDATE TimeEntry "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 26
                ls_SQL = "UPDATE TimeEntry "
                ls_SQL = ls_SQL + "SET ApprovedBy = ? "
                ls_SQL = ls_SQL + "WHERE ApprovedBy = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 28
                ls_SQL = "UPDATE QBPayroll "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 30
                ' MessageTo and MessageFrom are updated in separate statements. A message both
                ' sent to and from the renamed person has both columns changed.
                ls_SQL = "UPDATE MessageTable "
                ls_SQL = ls_SQL + "SET MessageTo = ? "
                ls_SQL = ls_SQL + "WHERE MessageTo = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 32
                ls_SQL = "UPDATE MessageTable "
                ls_SQL = ls_SQL + "SET MessageFrom = ? "
                ls_SQL = ls_SQL + "WHERE MessageFrom = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 34
                ls_SQL = "UPDATE AutoComplete "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 36
                ' ProjectControl stores IDs of several kinds in ControlID. The ControlType = 1
                ' filter limits this step to that type, so an activity or expense ID that happens
                ' to equal the old ID is not renamed. The activity and expense routines use types
                ' 2 and 3.
                ls_SQL = "UPDATE ProjectControl "
                ls_SQL = ls_SQL + "SET ControlID = ? "
                ls_SQL = ls_SQL + "WHERE (ControlID = ?) " & _
                    "AND (ControlType = 1);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 38
                ls_SQL = "UPDATE ProjectJournal "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 40
                ls_SQL = "UPDATE EmployeeProjectData "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 42
                ls_SQL = "UPDATE WebUsers "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE (EmployeeID = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 44
                ls_SQL = "UPDATE Client "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE (EmployeeID = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 46
                ls_SQL = "UPDATE TransactionTable "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE (EmployeeID = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 48
                ls_SQL = "UPDATE EmployeeControl "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 50
                ' This routine treats VendorID in vendor bills and purchase orders as holding
                ' Employee-table IDs, so those rows are renamed whether the option was employee or
                ' vendor.
                ls_SQL = "UPDATE VendorBill "
                ls_SQL = ls_SQL + "SET VendorID = ? "
                ls_SQL = ls_SQL + "WHERE VendorID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 52
                ls_SQL = "UPDATE PurchaseOrder "
                ls_SQL = ls_SQL + "SET VendorID = ? "
                ls_SQL = ls_SQL + "WHERE VendorID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 54
                ls_SQL = "UPDATE PurchaseOrder "
                ls_SQL = ls_SQL + "SET ApprovedBy = ? "
                ls_SQL = ls_SQL + "WHERE ApprovedBy = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 56
                ls_SQL = "UPDATE PurchaseOrder "
                ls_SQL = ls_SQL + "SET ApprovedBy = ? "
                ls_SQL = ls_SQL + "WHERE ApprovedBy = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 58
                ls_SQL = "UPDATE ReportControl "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 60
                ls_SQL = "UPDATE RetainerHistory "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE EmployeeID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 60
                ls_SQL = "UPDATE TransactionArchive "
                ls_SQL = ls_SQL + "SET EmployeeID = ? "
                ls_SQL = ls_SQL + "WHERE (EmployeeID = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 62
                ' The payment audit columns are rewritten in both the archive and the live table,
                ' each column in its own statement.
                ls_SQL = "UPDATE PaymentArchive "
                ls_SQL = ls_SQL + "SET PayEnteredBy = ? "
                ls_SQL = ls_SQL + "WHERE (PayEnteredBy = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 64
                ls_SQL = "UPDATE PaymentArchive "
                ls_SQL = ls_SQL + "SET PayModifiedBy = ? "
                ls_SQL = ls_SQL + "WHERE (PayModifiedBy = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 66
                ls_SQL = "UPDATE Payment "
                ls_SQL = ls_SQL + "SET PayEnteredBy = ? "
                ls_SQL = ls_SQL + "WHERE (PayEnteredBy = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 90
                ls_SQL = "UPDATE Payment "
                ls_SQL = ls_SQL + "SET PayModifiedBy = ? "
                ls_SQL = ls_SQL + "WHERE (PayModifiedBy = ?);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                ' Each confirmation uses the label of the option that is checked, so a vendor
                ' rename shows the vendor label.
                If optEmp.Checked = True Then
                    gp_ShowConfirmMessage(gs_Employee_CusLabels(0) & " ID has been changed successfully.", True)
                End If

                If optVendor.Checked = True Then
                    gp_ShowConfirmMessage(gs_Vendor_CusLabels(0) & " ID has been changed successfully.", True)
                End If

            End With

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            objCmdUpEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Renames a project. An ID of the form 'code:phase' is split so that Project.ProjectCode and
    ''' ProjectPhase match it. ProjectID itself, ParentProjectID in child projects and the project
    ''' columns of related tables are then rewritten. cmdOK_Click has already ensured exactly one
    ''' colon that is not first, appending one when none was typed, so one of the two colon blocks
    ''' below always applies. An over-long part ends the routine before any statement runs.
    ''' </summary>
    Private Sub fp_UpdateProjectID()
        'Summary: Actually Make all the changes

        'declare variables
        Dim i_ColonPos As Integer
        Dim i_Length As Integer
        Dim s_ProjCode As String
        Dim s_Phase As String
        Dim objCmdUpProject As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)

        Try
            With objCmdUpProject
                .CommandType = CommandType.Text
                .Connection = cnGlobal

                ' Same registry-driven timeout as the other long routines; a bad value throws
                ' before any update.
                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

                'update Project table
                Prog1.Value = 25
                Dim ls_SQL As String
                Dim ls_temp As String

                ls_temp = txtNewID.Text.Trim
                i_Length = ls_temp.Length
                ' InStr is 1-based and returns 0 when there is no colon. For 'ABC:01' it returns 4
                ' with length 6. For 'ABC:' it returns 4 with length 4, which is the
                ' trailing-colon case handled by the next block.
                i_ColonPos = InStr(1, ls_temp, ":", CompareMethod.Binary)
                If i_ColonPos <> 0 And i_ColonPos <> i_Length Then

                    ' Left takes the characters before the colon and Right the ones after it. For
                    ' 'ABC:01', Left(…, 3) gives 'ABC' and Right(…, 6 - 4) gives '01'.
                    s_ProjCode = Strings.Left(ls_temp, i_ColonPos - 1) & ""
                    s_Phase = Strings.Right(ls_temp, i_Length - i_ColonPos) & ""

                    'Check to se the length of Project Code
                    If s_ProjCode.Length > 54 Then
                        ' The 54-character limit applies to each side separately. Going over it
                        ' shows a message, disposes the command (Finally disposes it again) and
                        ' returns focus to the entry box without any update.
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the left of the colon cannot be more than 54 characters", MsgBoxStyle.Information, "Error")
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    If s_Phase.Length > 54 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the right of the colon cannot be more than 54 characters", MsgBoxStyle.Information, "Error")
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ' This update still matches on the old ProjectID, so it must run before the
                    ' key change below. Afterwards, no row would hold the old ID.
                    ls_SQL = "UPDATE Project "
                    ls_SQL = ls_SQL & "SET ProjectCode = ?, "
                    ls_SQL = ls_SQL & "ProjectPhase = ? "
                    ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Code", s_ProjCode)
                    .Parameters.AddWithValue("@Phase", s_Phase)
                    ' Three positional values in SET, SET, WHERE order: the code, the phase, then
                    ' the old ID.
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()

                End If

                ' A colon in the last position means there is no phase. 'ABC:' gives code 'ABC'
                ' and an empty right side, and ProjectPhase is set to Null rather than an empty
                ' string.
                If i_ColonPos <> 0 And i_ColonPos = i_Length Then

                    s_ProjCode = Strings.Left(ls_temp, i_ColonPos - 1)
                    s_Phase = Strings.Right(ls_temp, i_Length - i_ColonPos)


                    'Check to se the length of Project Code
                    If Len(s_ProjCode) > 54 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the left of the colon cannot be more than 54 letter", MsgBoxStyle.Information, "Error")
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ls_SQL = "UPDATE Project "
                    ls_SQL = ls_SQL & "SET ProjectCode = ?, "
                    ls_SQL = ls_SQL & "ProjectPhase = Null "
                    ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Code", s_ProjCode)
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()

                End If

                ' The key itself changes only here. The later statements match rows on the old ID
                ' in other tables, which this step does not touch.
                Prog1.Value = 15
                ls_SQL = "UPDATE Project "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 20
                ' Child projects point at their parent through ParentProjectID, so those links are
                ' moved to the new ID as well.
                ls_SQL = "UPDATE Project "
                ls_SQL = ls_SQL & "SET ParentProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ParentProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                'update other files
                Prog1.Visible = True


                ' Prog1 is made visible only just above, after the Project table steps. From here
                ' on, each reference table moves the bar in steps of five.
                Prog1.Value = 25
                ls_SQL = "UPDATE billingscheduledetail "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()


                Prog1.Value = 30
                ls_SQL = "UPDATE expenselog "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()


                Prog1.Value = 35
                ls_SQL = "UPDATE ProjectGroupDetail "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()


                Prog1.Value = 40
                ls_SQL = "UPDATE TimeEntry "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 45
                ls_SQL = "UPDATE TransactionTable "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 50
                ls_SQL = "UPDATE ProjectControl "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 55
                ls_SQL = "UPDATE ProjectJournal "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 60
                ls_SQL = "UPDATE EmployeeProjectData "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 65
                ' In EmployeeControl, only rows with ControlType = 1 are treated as holding a
                ' project ID. Rows of other types keep their ControlID even if it equals the old
                ' project ID.
                ls_SQL = "UPDATE EmployeeControl "
                ls_SQL = ls_SQL & "SET ControlID = ? "
                ls_SQL = ls_SQL & "WHERE ControlID = ? "
                ls_SQL = ls_SQL & "AND (ControlType = 1);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 70
                ls_SQL = "UPDATE PurchaseOrder "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 75
                ls_SQL = "UPDATE PurchaseOrderDetail "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 80
                ls_SQL = "UPDATE RetainerHistory "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 90
                ls_SQL = "UPDATE TransactionArchive "
                ls_SQL = ls_SQL & "SET ProjectID = ? "
                ls_SQL = ls_SQL & "WHERE ProjectID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                'Clear the boxes
                txtNewID.Text = ""
                ' Both boxes are cleared before the confirmation. txtNewID stays empty afterwards,
                ' so pressing OK again stops at the empty-ID check.
                cmbOldID.Text = ""

                gp_ShowConfirmMessage(gs_Project_CusLabels(0) & " ID has been changed successfully.", True)

            End With
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not objCmdUpProject Is Nothing Then objCmdUpProject.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Renames an activity using the same colon logic as fp_UpdateProjectID. Activity.ActivityCode
    ''' and ActivitySub take the place of code and phase, and each side may have at most 15
    ''' characters. References are then renamed in group, budget, fee-schedule and time tables. In
    ''' columns shared with other ID kinds, only the rows a type flag marks as activity rows are
    ''' changed.
    ''' </summary>
    Private Sub fp_UpdateActivityID()
        'Summary: Actually Make all the changes
        Dim i_ColonPos As Integer
        Dim i_Length As Integer
        Dim s_ActivityCode As String
        Dim s_ActivitySub As String
        Dim objCmdUpActivity As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)

        Try
            With objCmdUpActivity
                .CommandType = CommandType.Text
                .Connection = cnGlobal

                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

                'update Activity table
                Prog1.Value = 25
                Dim ls_SQL As String
                Dim ls_temp As String

                ls_temp = txtNewID.Text.Trim
                i_Length = ls_temp.Length
                ' For example, 'DES:02' gives colon position 4 with length 6, so ActivityCode
                ' becomes 'DES' and ActivitySub '02'. 'DES:' gives ActivityCode 'DES' and
                ' ActivitySub Null.
                i_ColonPos = InStr(1, ls_temp, ":", CompareMethod.Binary)
                If i_ColonPos <> 0 And i_ColonPos <> i_Length Then

                    s_ActivityCode = Strings.Left(ls_temp, i_ColonPos - 1) & ""
                    s_ActivitySub = Strings.Right(ls_temp, i_Length - i_ColonPos) & ""

                    'Check to se the length of Activity Code
                    If s_ActivityCode.Length > 15 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the left of the colon cannot be more than 15 characters", MsgBoxStyle.Information, "Error")
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ' The same 15-character limit applies after the colon, though this message
                    ' comes from MessageBox.Show instead of MsgBox.
                    If s_ActivitySub.Length > 15 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Text to the right of the colon cannot be more than 15 characters", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ls_SQL = "UPDATE Activity "
                    ls_SQL = ls_SQL & "SET ActivityCode = ?, "
                    ls_SQL = ls_SQL & "ActivitySub = ? "
                    ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Code", s_ActivityCode)
                    .Parameters.AddWithValue("@Sub", s_ActivitySub)
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()

                End If

                If i_ColonPos <> 0 And i_ColonPos = i_Length Then

                    s_ActivityCode = Strings.Left(ls_temp, i_ColonPos - 1)
                    s_ActivitySub = Strings.Right(ls_temp, i_Length - i_ColonPos)


                    'Check to se the length of Activity Code
                    If Len(s_ActivityCode) > 15 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the left of the colon cannot be more than 15 letter", MsgBoxStyle.Information)
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ls_SQL = "UPDATE Activity "
                    ls_SQL = ls_SQL & "SET ActivityCode = ?, "
                    ls_SQL = ls_SQL & "ActivitySub = Null "
                    ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Code", s_ActivityCode)
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()

                End If

                Prog1.Value = 30
                ' As with projects, the code/sub update above matches on the old ActivityID, so it
                ' must run before this key change.
                ls_SQL = "UPDATE Activity "
                ls_SQL = ls_SQL & "SET ActivityID = ? "
                ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Visible = True

                Prog1.Value = 20
                ls_SQL = "UPDATE ActivityGroupDetail "
                ls_SQL = ls_SQL & "SET ActivityID = ? "
                ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 30
                ls_SQL = "UPDATE BudgetActivity "
                ls_SQL = ls_SQL & "SET ActivityID = ? "
                ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 40
                ls_SQL = "UPDATE FeeScheduleDetail "
                ls_SQL = ls_SQL & "SET ActivityID = ? "
                ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 50
                ls_SQL = "UPDATE TimeEntry "
                ls_SQL = ls_SQL & "SET ActivityID = ? "
                ls_SQL = ls_SQL & "WHERE ActivityID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 60
                ls_SQL = "UPDATE ProjectControl "
                ls_SQL = ls_SQL & "SET ControlID = ? "
                ls_SQL = ls_SQL & "WHERE (ControlID = ?) AND (ControlType = 2);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 70
                ' EmployeeProjectData.ID holds both activity and expense IDs. Rows with IsExpense
                ' 0 or Null are the activity rows here, while fp_UpdateExpenseID takes the rows
                ' with IsExpense = -1, so an expense sharing the old ID is left unchanged.
                ls_SQL = "UPDATE EmployeeProjectData "
                ls_SQL = ls_SQL & "SET ID = ? "
                ls_SQL = ls_SQL & "WHERE (ID = ?) AND (IsExpense = 0 or IsExpense IS NULL);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 80
                ls_SQL = "UPDATE EmployeeControl "
                ls_SQL = ls_SQL & "SET ControlID = ? "
                ls_SQL = ls_SQL & "WHERE ControlID = ? "
                ls_SQL = ls_SQL & "AND (ControlType = 2);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 90
                ' PurchaseOrderDetail.ItemID is shared in the same way. ItemType 1 is used here,
                ' and ItemType 0 in the expense routine.
                ls_SQL = "UPDATE PurchaseOrderDetail "
                ls_SQL = ls_SQL & "SET ItemID = ? "
                ls_SQL = ls_SQL & "WHERE ItemID = ? "
                ls_SQL = ls_SQL & "AND (ItemType = 1);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 95
                ' ManInvDetail follows the same split, with ManInvItemType 1 selecting the
                ' activity rows.
                ls_SQL = "UPDATE ManInvDetail "
                ls_SQL = ls_SQL & "SET ManInvItemID = ? "
                ls_SQL = ls_SQL & "WHERE ManInvItemID = ? "
                ls_SQL = ls_SQL & "AND (ManInvItemType = 1);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                'Clear the boxes
                txtNewID.Text = ""
                cmbOldID.Text = ""

                gp_ShowConfirmMessage(gs_ActivityCode_CusLabels(0) & " ID has been changed successfully.", True)

            End With
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not objCmdUpActivity Is Nothing Then objCmdUpActivity.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Renames an expense code with the same split-and-rename steps as fp_UpdateActivityID, writing
    ''' ExpCode and ExpSub in Expense and then the ExpID references. Where a column is shared with
    ''' activities, the filters pick the expense rows: ControlType 3, IsExpense = -1, ItemType 0 and
    ''' ManInvItemType 0.
    ''' </summary>
    Private Sub fp_UpdateExpenseID()
        'Summary: Actually Make all the changes
        Dim i_ColonPos As Integer
        Dim i_Length As Integer
        Dim s_ExpCode As String
        Dim s_ExpSub As String
        Dim objCmdUpExp As New OleDbCommand

        'check to see if the global connection is open , if not open it
        gp_cnGlobal(True)

        Try
            With objCmdUpExp
                .CommandType = CommandType.Text
                .Connection = cnGlobal

                .CommandTimeout = GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90")

                Prog1.Value = 25
                Dim ls_SQL As String
                Dim ls_temp As String

                'update Expense table
                ls_temp = txtNewID.Text.Trim
                i_Length = ls_temp.Length
                i_ColonPos = InStr(1, ls_temp, ":", CompareMethod.Binary)

                ' For example, 'TRV:AIR' gives colon position 4 with length 7, so ExpCode becomes
                ' 'TRV' and ExpSub 'AIR'. Each side may have at most 15 characters.
                If i_ColonPos <> 0 And i_ColonPos <> i_Length Then


                    s_ExpCode = Strings.Left(ls_temp, i_ColonPos - 1) & ""
                    s_ExpSub = Strings.Right(ls_temp, i_Length - i_ColonPos) & ""

                    'Check to se the length of Expense Code
                    If s_ExpCode.Length > 15 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the left of the colon cannot be more than 15 characters", MsgBoxStyle.Information, "Error")
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    If s_ExpSub.Length > 15 Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("Text to the right of the colon cannot be more than 15 characters", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ls_SQL = "UPDATE Expense "
                    ls_SQL = ls_SQL & "SET ExpCode = ?, "
                    ls_SQL = ls_SQL & "ExpSub = ? "
                    ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Code", s_ExpCode)
                    .Parameters.AddWithValue("@Sub", s_ExpSub)
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()

                End If


                ' With a trailing colon, 'TRV:' stores ExpCode 'TRV' and sets ExpSub to Null.
                If i_ColonPos <> 0 And i_ColonPos = i_Length Then

                    s_ExpCode = Strings.Left(ls_temp, i_ColonPos - 1)
                    s_ExpSub = Strings.Right(ls_temp, i_Length - i_ColonPos)


                    'Check to se the length of Expense Code
                    If Len(s_ExpCode) > 15 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("Text to the left of the colon cannot be more than 15 letter", MsgBoxStyle.Information)
                        .Dispose()
                        txtNewID.Focus()
                        Exit Sub
                    End If

                    ls_SQL = "UPDATE Expense "
                    ls_SQL = ls_SQL & "SET ExpCode = ?, "
                    ls_SQL = ls_SQL & "ExpSub = Null "
                    ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                    .CommandText = ls_SQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@Code", s_ExpCode)
                    .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                    .ExecuteNonQuery()

                    Application.DoEvents()

                End If


                Prog1.Value = 20
                ' The key change comes after the code/sub update, because that update still needs
                ' the old ExpID to find its row.
                ls_SQL = "UPDATE Expense "
                ls_SQL = ls_SQL & "SET ExpID = ? "
                ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Visible = True

                Prog1.Value = 35
                ls_SQL = "UPDATE ExpenseGroupDetail "
                ls_SQL = ls_SQL & "SET ExpID = ? "
                ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 30
                ls_SQL = "UPDATE BudgetExpense "
                ls_SQL = ls_SQL & "SET ExpID = ? "
                ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 40
                ls_SQL = "UPDATE FeeScheduleDetailExp "
                ls_SQL = ls_SQL & "SET ExpID = ? "
                ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 50
                ls_SQL = "UPDATE ExpenseLog "
                ls_SQL = ls_SQL & "SET ExpID = ? "
                ls_SQL = ls_SQL & "WHERE ExpID = ?;"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 60
                ls_SQL = "UPDATE ProjectControl "
                ls_SQL = ls_SQL & "SET ControlID = ? "
                ls_SQL = ls_SQL & "WHERE (ControlID = ?) AND (ControlType = 3);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 70
                ls_SQL = "UPDATE EmployeeProjectData "
                ls_SQL = ls_SQL & "SET ID = ? "
                ' Only rows flagged IsExpense = -1 count as expense rows here. Rows with 0 or Null
                ' are handled by the activity routine.
                ls_SQL = ls_SQL & "WHERE (ID = ?) AND (IsExpense = -1);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 80
                ls_SQL = "UPDATE EmployeeControl "
                ls_SQL = ls_SQL & "SET ControlID = ? "
                ls_SQL = ls_SQL & "WHERE ControlID = ? "
                ls_SQL = ls_SQL & "AND (ControlType = 3);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 90
                ls_SQL = "UPDATE PurchaseOrderDetail "
                ls_SQL = ls_SQL & "SET ItemID = ? "
                ls_SQL = ls_SQL & "WHERE ItemID = ? "
                ls_SQL = ls_SQL & "AND (ItemType = 0);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 95
                ls_SQL = "UPDATE ManInvDetail "
                ls_SQL = ls_SQL & "SET ManInvItemID = ? "
                ls_SQL = ls_SQL & "WHERE ManInvItemID = ? "
                ls_SQL = ls_SQL & "AND (ManInvItemType = 0);"
                .CommandText = ls_SQL
                .Parameters.Clear()
                .Parameters.AddWithValue("@NewID", Trim(txtNewID.Text))
                .Parameters.AddWithValue("@OldID", Trim(cmbOldID.Text))
                .ExecuteNonQuery()

                Application.DoEvents()

                Prog1.Value = 100
                Prog1.Visible = False

                Application.DoEvents()

                'Clear the boxes
                txtNewID.Text = ""
                cmbOldID.Text = ""

                gp_ShowConfirmMessage(gs_ExpenseCode_CusLabels(0) & " ID has been changed successfully.", True)

            End With
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not objCmdUpExp Is Nothing Then objCmdUpExp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the entry and carries out the rename for whichever option is checked. The steps run
    ''' in order: reject empty or reserved IDs, strip quote characters, normalize colon IDs for
    ''' projects, activities and expenses, and look for duplicates in the cached list (and the
    ''' database for people). It then confirms with the user, closes other forms and the shared
    ''' connection, logs the change, runs the matching fp_Update routine and reloads the list.
    ''' Exceptions go to gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmdOK_Click()
        'Summary: Calls subroutines to make changes to old ID and make the changes to all references.


        'declare variables
        Dim rows() As DataRow               'Datarow collection to hold the newID
        Dim i_MsgAns As Integer
        Dim ls_temp As String
        Dim i_ColonPos As Integer
        ' Maximum length allowed after the colon, chosen per option below.
        Dim i_Maxlen As Integer
        ' Array of MDI child forms used only by the MDI branch of the closing step.
        Dim forms() As Form
        Dim frm As Form
        ' Name of the form most recently closed by the non-MDI loop; it is Nothing until the first
        ' close.
        Dim ls_FormName As String
        ' Index into Application.OpenForms, adjusted by hand while forms are closing.
        Dim iCnt As Integer

        Try
            'Change the mouse pointer to hour glass
            Cursor.Current = Cursors.WaitCursor
            'Check for entries in Old and New IDs
            If cmbOldID.Text.Trim = "" Or txtNewID.Text.Trim = "" Then
                ' Both values are trimmed before the test, so an ID made only of spaces counts as
                ' empty.
                MessageBox.Show("Both the Old ID and New ID must be entered before attempting to change.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            'If the New ID is nothing, get out of sub
            If txtNewID.Text.Trim = "" Then
                Exit Sub
            End If

            'since  "_Add New..."is  a reserved word in BillQuick validation is done
            If txtNewID.Text.Trim = "_Add New ..." Then
                ' The comparison is exact and case-sensitive after trimming, so only the literal
                ' text '_Add New ...' is refused.
                MessageBox.Show("Add New ... is a reserved word in BillQuick, So don't use it as ID", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' If the toolbar click happens while txtNewID still has focus, its Leave handler has
            ' not yet run. Calling it here strips quote characters before the ID is compared and
            ' saved.
            If Me.ActiveControl.Name = "txtNewID" Then
                txtNewID_Leave(Nothing, Nothing)
            End If

            'Check to see if the ID exists already
            If optClient.Checked = True Then
                ' DataTable.Select gets a filter with the ID inside single quotes. The KeyPress
                ' and Leave handlers keep apostrophes out of txtNewID, so the ID stays inside that
                ' literal. No rows returned means the ID is new for this table.
                rows = f_dsCommon.Tables("Client").Select("ClientID = '" & txtNewID.Text.Trim & "'")
            End If

            ' Employees and vendors share the Employee table, so they share the reserved-ID rule
            ' and the duplicate checks.
            If optEmp.Checked = True Or optVendor.Checked = True Then
                ' ToUpper makes the test ignore case, so 'supervisor' and 'Supervisor' are refused
                ' too.
                If txtNewID.Text.Trim.ToUpper = "SUPERVISOR" Then
                    MessageBox.Show("SUPERVISOR is a reserved ID. Please use a different ID", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Cursor.Current = Cursors.Default
                    Exit Sub

                End If
                ' This only searches the rows loaded for the checked option, employees or vendors.
                ' The database count further down covers the other group.
                rows = f_dsCommon.Tables("Emp").Select("EmployeeID = '" & txtNewID.Text.Trim & "'")
            End If

            If optSFS.Checked = True Then
                rows = f_dsCommon.Tables("SFS").Select("FSID = '" & txtNewID.Text.Trim & "'")
            End If

            If optEFS.Checked = True Then
                rows = f_dsCommon.Tables("EFS").Select("FSExpID = '" & txtNewID.Text.Trim & "'")
            End If

            ' Project, activity and expense IDs may carry one colon that separates a code from a
            ' second part. This block checks and normalizes that shape before the duplicate
            ' lookup, because the lookup must use the ID exactly as it will be saved.
            If optProj.Checked = True Or optActivity.Checked = True Or optExpense.Checked = True Then
                ls_temp = txtNewID.Text.Trim
                i_ColonPos = InStr(1, ls_temp, ":", CompareMethod.Binary)

                ' The part after the colon may hold up to 10 characters for projects and 15 for
                ' activities and expenses.
                If optProj.Checked = True Then
                    i_Maxlen = 10
                Else
                    i_Maxlen = 15
                End If

                ' InStr gives a 1-based position and Substring takes a 0-based index, so
                ' Substring(i_ColonPos) is exactly the text after the colon. For 'ABC:12345678901'
                ' (colon at 4) it is the 11 characters '12345678901', over the project limit of
                ' 10. Without a colon, i_ColonPos is 0 and the test is false; And does not
                ' short-circuit, so Substring(0) still runs and simply returns the whole text.
                If ls_temp.Substring(i_ColonPos).Trim.Length > i_Maxlen And i_ColonPos <> 0 Then
                    MessageBox.Show("Number of characters after colon can not be more that " & i_Maxlen & " characters...!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    txtNewID.Focus()
                    Exit Sub
                End If

                If i_ColonPos > 0 Then
                    ' A colon in first place would leave the code part empty, so it is refused.
                    If i_ColonPos = 1 Then
                        Cursor.Current = Cursors.Default
                        MsgBox("You cannot enter a colon at the begining", MsgBoxStyle.Information, "Warning")
                        txtNewID.Focus()
                        Exit Sub
                    Else
                        'Check if the user has attempted to put in another colon in subsequent characters, Don't allow it
                        i_ColonPos = InStr(i_ColonPos + 1, ls_temp, ":", CompareMethod.Binary)
                        ' For example, 'A:B:C' finds a second colon at position 4 and is refused,
                        ' while 'A:BC' returns 0 and passes.
                        If i_ColonPos > 0 Then
                            Cursor.Current = Cursors.Default
                            MsgBox("You can only use colon once, to separate Project code and phase", MsgBoxStyle.Information, "Warning")
                            txtNewID.Focus()
                            Exit Sub
                        End If
                    End If
                Else
                    'No colon entered, so add one at the end of the ID
                    ls_temp = ls_temp & ":"
                    ' For example, 'ABC' becomes 'ABC:'. Writing it back to the box means the
                    ' duplicate lookup, the log line and the update routine all use this form, and
                    ' the update routine then stores the empty second part as Null.
                    txtNewID.Text = ls_temp
                End If
                ' The lookup reads the normalized text back from txtNewID, so it sees any colon
                ' that was just appended.
                If optProj.Checked = True Then rows = f_dsCommon.Tables("Project").Select("ProjectID = '" & txtNewID.Text.Trim & "'")
                If optActivity.Checked = True Then rows = f_dsCommon.Tables("Activity").Select("ActivityID = '" & txtNewID.Text.Trim & "'")
                If optExpense.Checked = True Then rows = f_dsCommon.Tables("Expense").Select("ExpID = '" & txtNewID.Text.Trim & "'")
            End If

            ' Budgets and estimates are both checked against BUDGETESTIMATE, which holds every
            ' Budget row, because they share the BudgetID column. A new budget ID equal to an
            ' existing estimate ID is refused.
            If optBudgetID.Checked = True Then
                rows = f_dsCommon.Tables("BUDGETESTIMATE").Select("BudgetID = '" & txtNewID.Text.Trim & "'")
            End If

            If optEstimateID.Checked = True Then
                rows = f_dsCommon.Tables("BUDGETESTIMATE").Select("BudgetID = '" & txtNewID.Text.Trim & "'")
            End If

            ' rows holds the result of whichever lookup ran for the checked option. Any match
            ' stops here, before any database change.
            If rows.Length > 0 Then
                Cursor.Current = Cursors.Default
                MessageBox.Show("The new ID you entered already exists.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Check the Employee table for New ID  for Employee & Vendeor
            Dim dbConn As OleDbConnection
            ' "Emp" holds only employees or only vendors, so this count runs against the whole
            ' Employee table. A new employee ID cannot reuse a vendor's ID, or the reverse.
            If optEmp.Checked = True Or optVendor.Checked = True Then
                ' Doubling single quotes keeps the ID inside the SQL string literal; for example,
                ' O'NEIL is sent as 'O''NEIL'.
                Dim is_query As String = "SELECT COUNT(EmployeeID) FROM EMPLOYEE WHERE EmployeeID ='" & txtNewID.Text.Trim.Replace("'", "''") & "';"
                dbConn = Nothing
                ' The scalar result is compared as text with "0". Any other count, such as "1",
                ' means the ID is already taken.
                If gf_ExecuteQueryScalar(is_query, dbConn) <> "0" Then
                    MessageBox.Show("The new ID you entered already exists.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            Dim s_MsgText As String

            'Now force the user to make sure the changes are not made erroneously
            s_MsgText = "Are you sure you want to change this ID?" & vbCrLf
            s_MsgText = s_MsgText & "Since this process makes major changes in" & vbCrLf
            s_MsgText = s_MsgText & "the database, make sure everyone else logs out" & vbCrLf
            s_MsgText = s_MsgText & "and you close all other BillQuick screens before proceeding."

            ' Nothing has been changed yet, so answering No leaves the database and the other open
            ' forms as they are.
            i_MsgAns = MsgBox(s_MsgText, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Change Confirmation")
            If i_MsgAns <> MsgBoxResult.Yes Then
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' Errors while closing forms or the connection are caught by this inner Try and
            ' ignored, so the rename goes ahead anyway.
            Try

                ' gb_NonMdi chooses how the other windows are found: the application's open-forms
                ' list when forms are not MDI children, or frmMain's MDI children otherwise.
                If gb_NonMdi Then
                    For iCnt = 0 To Application.OpenForms.Count - 1
                        ' The For limit was fixed when the loop started, but closing forms shrinks
                        ' the collection. This guard ends the loop once the index runs past the
                        ' current end.
                        If iCnt >= Application.OpenForms.Count Then Exit For
                        frm = Application.OpenForms(iCnt)
                        ' If the form at this index has the name of the form just closed, that
                        ' close did not remove it from OpenForms. The loop stops here instead of
                        ' trying the same form again and again.
                        If frm.Name = ls_FormName Then
                            Exit For
                        End If


                        ' The main form, this form and the four navigation forms stay open; every
                        ' other open form is closed and disposed.
                        If frm.Name <> "frmMain" And frm.Name <> "frmChange" And frm.Name <> "frmNavCompany" And frm.Name <> "frmNavTE" And frm.Name <> "frmNavBM" And frm.Name <> "frmNavBilling" Then
                            ls_FormName = frm.Name
                            frm.Close()
                            frm.Dispose()
                            ' Closing removed the form from OpenForms and shifted the later forms
                            ' down one place, so the index steps back to visit the form now at
                            ' this position.
                            iCnt -= 1
                        End If
                    Next
                Else
                    'Close the active window(s)
                    forms = frmMain.DefInstance.MdiChildren
                    ' MdiChildren returns an array built before any form closes, so closing forms
                    ' inside this For Each does not disturb the iteration.
                    For Each frm In forms
                        'Keep this form and the navigation forms open
                        If frm.Name = "frmChange" Or frm.Name = "frmNavCompany" Or frm.Name = "frmNavTE" Or frm.Name = "frmNavBM" Or frm.Name = "frmNavBilling" Then
                            Continue For
                        End If
                        'Close all other open windows
                        frm.Close()
                        frm.Dispose()
                        frm.Close()
                    Next frm
                    forms = Nothing
                End If

                frm = Nothing

                'Make sure the database connection is closed and the lock held is released
                If cnGlobal.State = ConnectionState.Open Then
                    ' The shared connection is closed only after the other forms are gone. Each
                    ' fp_Update routine then calls gp_cnGlobal(True) before its first statement.
                    cnGlobal.Close()
                End If
            Catch ex As Exception
            End Try


            'Update the client table
            If optClient.Checked = True Then
                ' The log line is written before the update runs, so it is recorded even if the
                ' update fails. Its fields are joined with "~" and Chr(246) separators: user,
                ' record kind, action, then the old and new IDs.
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Client~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                fp_UpdateClientID()

                ' Calling the handler directly reloads the client list so cmbOldID shows the new
                ' ID. The handler does nothing if optClient is not checked.
                optClient_CheckedChanged(optClient, System.EventArgs.Empty)
            End If

            If optEmp.Checked = True Or optVendor.Checked = True Then
                If optEmp.Checked = True Then
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Employee~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                End If
                If optVendor.Checked = True Then
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Vendor~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                End If

                ' One update routine serves both options, since both change Employee rows.
                fp_UpdateEmployeeID()

                ' Both loaders are called, but each exits at once unless its own option is
                ' checked, so only the list in use reloads.
                optEmp_CheckedChanged(optEmp, System.EventArgs.Empty)
                optVendor_CheckedChanged(optVendor, System.EventArgs.Empty)
            End If

            If optBudgetID.Checked = True Or optEstimateID.Checked = True Then
                If optBudgetID.Checked = True Then
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Budget~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                    ' True selects the budget path, which also updates Project.BudgetID; the
                    ' estimate call below passes False and skips Project.
                    fp_UpdateBudgetID(True)
                End If
                If optEstimateID.Checked = True Then
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Estimate~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                    fp_UpdateBudgetID(False)
                End If

                ' The loader also rebuilds BUDGETESTIMATE through lp_BudgetEstimateCommonData, so
                ' the next duplicate check sees the new ID.
                If optBudgetID.Checked = True Then
                    optBudgetID_CheckedChanged(optBudgetID, System.EventArgs.Empty)
                End If
                If optEstimateID.Checked = True Then
                    optEstimateID_CheckedChanged(optEstimateID, System.EventArgs.Empty)
                End If

            End If

            ' Reloading after the rename also refreshes the Project table that the next duplicate
            ' check reads.
            If optProj.Checked = True Then
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                fp_UpdateProjectID()
                optProj_CheckedChanged(optProj, System.EventArgs.Empty)
            End If

            If optActivity.Checked = True Then
                ' The old ID is upper-cased and compared with the four default activity IDs in
                ' gs_DefaultGENVAC, gs_DefaultGENSICK, gs_DefaultGENHOL and gs_DefaultGENCOMP. On
                ' a match, a message is shown and nothing is logged or changed.
                If cmbOldID.Text.Trim.ToUpper = gs_DefaultGENVAC Or cmbOldID.Text.Trim.ToUpper = gs_DefaultGENSICK Or cmbOldID.Text.Trim.ToUpper = gs_DefaultGENHOL Or cmbOldID.Text.Trim.ToUpper = gs_DefaultGENCOMP Then
                    MsgBox(cmbOldID.Text.Trim.ToUpper & " is reserved ActivityID.You cannot change it.", MsgBoxStyle.Information, "Message")
                Else
                    ' Only an activity that is not one of the defaults is logged, renamed and
                    ' reloaded.
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Activity~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                    fp_UpdateActivityID()
                    optActivity_CheckedChanged(optActivity, System.EventArgs.Empty)
                End If
            End If

            If optExpense.Checked = True Then
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                fp_UpdateExpenseID()
                optExpense_CheckedChanged(optExpense, System.EventArgs.Empty)
            End If

            If optSFS.Checked = True Then
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Service Fee Schedule~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                ' Service fee schedules have no colon rule; the ID is used exactly as entered
                ' after trimming.
                fp_UpdateSFS()
                optSFS_CheckedChanged(optSFS, System.EventArgs.Empty)
            End If

            If optEFS.Checked = True Then
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Expense Fee Schedule~" & Chr(246) & "~Modify~" & Chr(246) & "~Old ID : " & cmbOldID.Text.Trim & "  | New ID : " & txtNewID.Text.Trim)
                fp_UpdateEFS()
                optEFS_CheckedChanged(optEFS, System.EventArgs.Empty)
            End If

            ' Clears the new ID whichever branch ran, including the reserved-activity case where
            ' nothing changed.
            txtNewID.Text = ""

            Cursor.Current = Cursors.Default

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Passes key presses in the old-ID combo to gp_ddkeyup, with the combo itself as the target.
    ''' </summary>
    Private Sub cmbOldID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbOldID.KeyDown
        gp_ddkeyup(e, cmbOldID, True)
    End Sub

    ''' <summary>
    ''' Removes apostrophes (Chr(39)) and double quotes (Chr(34)) from the new ID when focus leaves
    ''' the box; cmdOK_Click also calls it. Quotes would otherwise end the quoted literals that
    ''' cmdOK_Click builds for DataTable.Select filters. The KeyPress handler only blocks typed
    ''' apostrophes, so pasted text and double quotes are handled here.
    ''' </summary>
    Private Sub txtNewID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewID.Leave
        ' Skipping the empty case avoids rewriting Text when there is nothing to remove.
        If txtNewID.Text <> String.Empty Then
            txtNewID.Text = txtNewID.Text.Replace(Chr(39), "")
            txtNewID.Text = txtNewID.Text.Replace(Chr(34), "")
        End If
    End Sub

#Region "cmbOldID"

    Private Sub cmbOldID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbOldID.InitializeLayout
        ' Styles the drop-down through gp_SetColorScheme each time the grid builds its layout.
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

#End Region

    ''' <summary>
    ''' Calls gp_ShowHelp with 85 for this form. A failure is reported through gp_ErrHandler with
    ''' the routine name, and the Exit Sub keeps the normal path from falling into the handler
    ''' label.
    ''' </summary>
    Private Sub cmdHelp_Click()
        On Error GoTo ErrHandler

        Call gp_ShowHelp(85, Me)

        Exit Sub

ErrHandler:
        gp_ErrHandler(Err.Number, Err.Description, "frmChange_cmdhelp_Click()", False, True)

    End Sub

    ''' <summary>
    ''' Loads every activity, ordered by ActivityID, into f_dsCommon("Activity") and binds it to
    ''' cmbOldID. It follows the same clear, fill, schema, bind and size steps as the client loader,
    ''' and cmdOK_Click calls it again after a rename.
    ''' </summary>
    Private Sub optActivity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optActivity.CheckedChanged
        'Summary: Sets up data for searching for Activity ID to be changed
        Dim adpActivity As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optActivity.Checked = False Then Exit Sub

            'SQL String for activities
            fs_SQL = "SELECT ActivityID, ActivityDescription FROM Activity ORDER BY ActivityID;"

            'Recordset for the activities
            adpActivity = New OleDbDataAdapter(fs_SQL, cnGlobal)

            Application.DoEvents()

            'store the resultset in the data set
            If Not f_dsCommon.Tables("Activity") Is Nothing Then
                f_dsCommon.Tables("Activity").Clear()
            End If
            adpActivity.Fill(f_dsCommon, "Activity")
            adpActivity.FillSchema(f_dsCommon, SchemaType.Mapped, "Activity")

            'close the returned disposable object.
            adpActivity.Dispose()

            'if no records exist for activities,
            If f_dsCommon.Tables("Activity").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There are no " & gs_ActivityCode_CusLabels(0) & " on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If
            GroupBox1.Enabled = True

            cmbOldID.DisplayMember = "ActivityID"
            cmbOldID.ValueMember = "ActivityID"
            cmbOldID.DataSource = f_dsCommon.Tables("Activity")
            ' The preselected row is the lowest ActivityID, since the query sorts by it.
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text

            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("ActivityID").Header.Caption = "ID"
                .Columns("ActivityID").Width = 75
                .Columns("ActivityDescription").Header.Caption = "Description"
                .Columns("ActivityDescription").Width = 150
            End With

            'set new ID to Activity ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("Activity").Columns("ActivityID").MaxLength

            'record set is open
            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpActivity Is Nothing Then adpActivity.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Loads expense codes into f_dsCommon("Expense") with the same steps. cmdOK_Click searches
    ''' this table on ExpID for duplicates.
    ''' </summary>
    Private Sub optExpense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optExpense.CheckedChanged
        'Summary: Sets up data for searching for Expense ID to be changed
        Dim adpExp As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optExpense.Checked = False Then Exit Sub

            'SQL String for expense
            fs_SQL = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID;"

            'Recordset for the expense
            adpExp = New OleDbDataAdapter(fs_SQL, cnGlobal)

            Application.DoEvents()

            'store the resultset in the data set
            If Not f_dsCommon.Tables("Expense") Is Nothing Then
                f_dsCommon.Tables("Expense").Clear()
            End If
            adpExp.Fill(f_dsCommon, "Expense")
            adpExp.FillSchema(f_dsCommon, SchemaType.Mapped, "Expense")

            'close the returned disposable object.
            adpExp.Dispose()

            'if no records exist for expense,
            If f_dsCommon.Tables("Expense").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There are no " & gs_ExpenseCode_CusLabels(0) & " on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If
            GroupBox1.Enabled = True

            cmbOldID.DisplayMember = "ExpID"
            cmbOldID.ValueMember = "ExpID"
            cmbOldID.DataSource = f_dsCommon.Tables("Expense")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text

            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("ExpID").Header.Caption = "ID"
                .Columns("ExpID").Width = 75
                .Columns("ExpDescription").Header.Caption = "Description"
                .Columns("ExpDescription").Width = 150
            End With

            'set new ID to Expense ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("Expense").Columns("ExpID").MaxLength

            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpExp Is Nothing Then adpExp.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Loads only Employee rows with IsSub = -1 into the shared "Emp" table, replacing any rows
    ''' loaded by optEmp_CheckedChanged. The drop-down then lists vendors under the same column
    ''' names and captions as employees.
    ''' </summary>
    Private Sub optVendor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVendor.CheckedChanged
        'Summary: Sets up data for searching for Vendor ID to be changed
        Dim adpVendor As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optVendor.Checked = False Then Exit Sub

            'SQL String for  Vendors
            fs_SQL = "SELECT EmployeeID, EmpLName, EmpFName, IsSub " & _
                "FROM Employee " & _
                "WHERE IsSub = -1 " & _
                "ORDER BY EmployeeID;"

            'Recordset for the Vendors
            adpVendor = New OleDbDataAdapter(fs_SQL, cnGlobal)

            Application.DoEvents()

            'store the resultset in the data set
            If Not f_dsCommon.Tables("Emp") Is Nothing Then
                ' Clearing "Emp" here drops the employee rows, so after a switch of options the
                ' duplicate lookup in cmdOK_Click sees only vendors.
                f_dsCommon.Tables("Emp").Clear()
            End If

            adpVendor.Fill(f_dsCommon, "Emp")
            adpVendor.FillSchema(f_dsCommon, SchemaType.Mapped, "Emp")

            'close the returned disposable object.
            adpVendor.Dispose()
            'if no records exist for vendors,
            If f_dsCommon.Tables("Emp").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There are no " & gs_Vendor_CusLabels(0) & " records on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If

            GroupBox1.Enabled = True

            cmbOldID.DisplayMember = "EmployeeID"
            cmbOldID.ValueMember = "EmployeeID"
            cmbOldID.DataSource = f_dsCommon.Tables("Emp")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text


            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("EmployeeID").Header.Caption = "ID"
                .Columns("EmployeeID").Width = 130
                .Columns("EmpLName").Header.Caption = "Last Name"
                .Columns("EmpLName").Width = 140
                .Columns("EmpFName").Header.Caption = "First Name"
                .Columns("EmpFName").Width = 140
                .Columns("IsSub").Header.Caption = "Is Sub"
                .Columns("IsSub").Width = 40
                .Columns("IsSub").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
            End With

            'set new ID to Vendor ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("Emp").Columns("EmployeeID").MaxLength

            'record set is open
            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpVendor Is Nothing Then adpVendor.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Loads service fee schedules from FeeSchedule into f_dsCommon("SFS"). cmdOK_Click searches
    ''' this table on FSID before fp_UpdateSFS runs.
    ''' </summary>
    Private Sub optSFS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSFS.CheckedChanged
        'Summary: Sets up data for searching for Service Fee Schedule ID to be changed
        Dim adpSFS As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optSFS.Checked = False Then Exit Sub

            'SQL String for Service Fee Schedule ID
            fs_SQL = "SELECT FSID, FSName FROM FeeSchedule ORDER BY FSID;"

            'Recordset for the Service Fee Schedules
            adpSFS = New OleDbDataAdapter(fs_SQL, cnGlobal)

            Application.DoEvents()

            'store the resultset in the data set
            If Not f_dsCommon.Tables("SFS") Is Nothing Then
                f_dsCommon.Tables("SFS").Clear()
            End If
            adpSFS.Fill(f_dsCommon, "SFS")
            adpSFS.FillSchema(f_dsCommon, SchemaType.Mapped, "SFS")

            'close the returned disposable object.
            adpSFS.Dispose()
            'if no records exist for service fee schedules,
            If f_dsCommon.Tables("SFS").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There is no Service Fee Schedule on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The empty-list message above is fixed text rather than a custom label.
                GroupBox1.Enabled = False
                Exit Sub
            End If
            GroupBox1.Enabled = True

            cmbOldID.DisplayMember = "FSID"
            cmbOldID.ValueMember = "FSID"
            cmbOldID.DataSource = f_dsCommon.Tables("SFS")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text


            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("FSID").Header.Caption = "ID"
                .Columns("FSID").Width = 75
                .Columns("FSName").Header.Caption = "Description"
                .Columns("FSName").Width = 150
            End With

            'set new ID to SFS Length
            txtNewID.MaxLength = f_dsCommon.Tables("SFS").Columns("FSID").MaxLength

            'record set is open
            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpSFS Is Nothing Then adpSFS.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Loads expense fee schedules from FeeScheduleExp into f_dsCommon("EFS"), the table
    ''' cmdOK_Click searches on FSExpID.
    ''' </summary>
    Private Sub optEFS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEFS.CheckedChanged
        'Summary: Sets up data for searching for Expense Fee Schedule ID to be changed
        Dim adpEFS As OleDbDataAdapter

        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optEFS.Checked = False Then Exit Sub
            'SQL String for Expense Fee Schedule ID
            fs_SQL = "SELECT FSExpID, FSName FROM FeeScheduleExp ORDER BY  FSExpID;"

            'Recordset for the Expense Fee Schedules
            adpEFS = New OleDbDataAdapter(fs_SQL, cnGlobal)

            Application.DoEvents()

            'store the resultset in the data set
            If Not f_dsCommon.Tables("EFS") Is Nothing Then
                f_dsCommon.Tables("EFS").Clear()
            End If
            adpEFS.Fill(f_dsCommon, "EFS")
            adpEFS.FillSchema(f_dsCommon, SchemaType.Mapped, "EFS")

            'close the returned disposable object.
            adpEFS.Dispose()
            'if no records exist for expense fee schedules,
            If f_dsCommon.Tables("EFS").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                MessageBox.Show("There is no Expense Fee Schedule on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If

            GroupBox1.Enabled = True
            cmbOldID.DisplayMember = "FSExpID"
            cmbOldID.ValueMember = "FSExpID"
            cmbOldID.DataSource = f_dsCommon.Tables("EFS")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text


            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("FSExpID").Header.Caption = "ID"
                .Columns("FSExpID").Width = 75
                .Columns("FSName").Header.Caption = "Description"
                .Columns("FSName").Width = 150
            End With

            'set new ID to EFS Length
            txtNewID.MaxLength = f_dsCommon.Tables("EFS").Columns("FSExpID").MaxLength

            'record set is open
            fi_rsOPen = True

        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpEFS Is Nothing Then adpEFS.Dispose()
            txtNewID.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Calls gp_ShowHelp with 24. Because of Resume Next, any failure is dropped without a message.
    ''' </summary>
    Private Sub lblHow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHow.LinkClicked
        'Summary: Open the Proj Merge Help
        On Error Resume Next
        Call gp_ShowHelp(24, Me)
    End Sub
    ''' <summary>
    ''' Routes toolbar clicks by tool key: kHelp, kClose and kOK. Any other key does nothing.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick

        Dim st As String = e.Tool.Key

        Select Case st
            Case "kHelp"
                cmdHelp_Click()
            Case "kClose"
                Me.Close()
            Case "kOK"
                ' In this code, the OK tool is the only path into cmdOK_Click.
                cmdOK_Click()

        End Select

    End Sub

    ''' <summary>
    ''' Loads budgets (IsEstimate = 0) into f_dsCommon("BUDGET"), binds them and then refreshes
    ''' BUDGETESTIMATE. The early exits sit inside the Try, so lp_BudgetEstimateCommonData runs only
    ''' when the option is checked and budgets were found, or after an exception has been reported.
    ''' </summary>
    Private Sub optBudgetID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBudgetID.CheckedChanged

        'Summary: Sets up data for searching for Budget ID to be changed
        Dim adpBudget As OleDbDataAdapter


        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optBudgetID.Checked = False Then Exit Sub

            'SQL String for Budget
            fs_SQL = "SELECT BudgetID, BudgetGroupDesc FROM Budget WHERE IsEstimate=0 ORDER BY BudgetID;"

            adpBudget = New OleDbDataAdapter(fs_SQL, cnGlobal)

            'store the resultset in the data set
            If Not f_dsCommon.Tables("BUDGET") Is Nothing Then
                f_dsCommon.Tables("BUDGET").Clear()
            End If

            'populate the dsCommonData
            adpBudget.Fill(f_dsCommon, "BUDGET")
            adpBudget.FillSchema(f_dsCommon, SchemaType.Mapped, "BUDGET")

            adpBudget.Dispose()
            'if no records exist for any budget
            If f_dsCommon.Tables("BUDGET").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                txtNewID.Text = ""
                ' Unlike the other loaders, this one clears txtNewID before the message, so no
                ' leftover new ID remains while the group is disabled.
                MessageBox.Show("There are no " & gs_Budget_Cuslabels(0) & " record on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If


            GroupBox1.Enabled = True
            cmbOldID.DisplayMember = "BudgetID"
            cmbOldID.ValueMember = "BudgetID"
            cmbOldID.DataSource = f_dsCommon.Tables("BUDGET")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text

            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("BudgetID").Header.Caption = "ID"
                .Columns("BudgetID").Width = 100
                .Columns("BudgetGroupDesc").Header.Caption = "Description"
                .Columns("BudgetGroupDesc").Width = 200
            End With
            'set new ID to Budget ID Length

            txtNewID.MaxLength = f_dsCommon.Tables("BUDGET").Columns("BudgetID").MaxLength

            'Record set found
            fi_rsOPen = True
            txtNewID.Focus()
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpBudget Is Nothing Then adpBudget.Dispose()
            txtNewID.Focus()
        End Try

        lp_BudgetEstimateCommonData()
    End Sub

    ''' <summary>
    ''' Works like the budget loader for rows with IsEstimate = -1, kept in f_dsCommon("ESTIMATE").
    ''' BUDGETESTIMATE is refreshed under the same conditions, and focus moves to txtNewID only
    ''' after that refresh.
    ''' </summary>
    Private Sub optEstimateID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEstimateID.CheckedChanged

        'Summary: Sets up data for searching for Estimate ID to be changed
        Dim adpEstimate As OleDbDataAdapter


        Try
            'check to see that this function needs to be run i.e. if the option button was checked
            If optEstimateID.Checked = False Then Exit Sub

            'SQL String for Budget
            fs_SQL = "SELECT BudgetID, BudgetGroupDesc FROM Budget WHERE IsEstimate=-1 ORDER BY BudgetID;"

            adpEstimate = New OleDbDataAdapter(fs_SQL, cnGlobal)

            'store the resultset in the data set
            If Not f_dsCommon.Tables("ESTIMATE") Is Nothing Then
                f_dsCommon.Tables("ESTIMATE").Clear()
            End If

            'populate the dsCommonData
            adpEstimate.Fill(f_dsCommon, "ESTIMATE")
            adpEstimate.FillSchema(f_dsCommon, SchemaType.Mapped, "ESTIMATE")

            adpEstimate.Dispose()
            'if no records exist for any Estimate
            If f_dsCommon.Tables("ESTIMATE").Rows.Count <= 0 Then
                'display a message, then clean up and get out.
                txtNewID.Text = ""
                MessageBox.Show("There are no " & gs_Estimate_Cuslabels(0) & " record on file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GroupBox1.Enabled = False
                Exit Sub
            End If

            GroupBox1.Enabled = True

            cmbOldID.DisplayMember = "BudgetID"
            cmbOldID.ValueMember = "BudgetID"
            cmbOldID.DataSource = f_dsCommon.Tables("ESTIMATE")
            If cmbOldID.Rows.Count > 0 Then cmbOldID.Text = cmbOldID.Rows(0).Cells(0).Text


            'set captions
            With cmbOldID.DisplayLayout.Bands(0)
                .Columns("BudgetID").Header.Caption = "ID"
                .Columns("BudgetID").Width = 100
                .Columns("BudgetGroupDesc").Header.Caption = "Description"
                .Columns("BudgetGroupDesc").Width = 200
            End With
            'set new ID to Estimate ID Length
            txtNewID.MaxLength = f_dsCommon.Tables("ESTIMATE").Columns("BudgetID").MaxLength

            'Record set found
            fi_rsOPen = True
        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpEstimate Is Nothing Then adpEstimate.Dispose()
        End Try

        lp_BudgetEstimateCommonData()
        txtNewID.Focus()
    End Sub

    ''' <summary>
    ''' Fills f_dsCommon("BUDGETESTIMATE") with every Budget row, budgets and estimates alike,
    ''' because cmdOK_Click checks a new budget or estimate ID against both. It overwrites fs_SQL,
    ''' reports its own errors through gp_ExceptionHandler and binds nothing to a control.
    ''' </summary>
    Private Sub lp_BudgetEstimateCommonData()
        Dim adpBudget As OleDbDataAdapter


        Try

            'SQL String for Budget
            fs_SQL = "SELECT BudgetID, BudgetGroupDesc FROM Budget ORDER BY BudgetID;"

            adpBudget = New OleDbDataAdapter(fs_SQL, cnGlobal)

            'store the resultset in the data set
            If Not f_dsCommon.Tables("BUDGETESTIMATE") Is Nothing Then
                ' Emptied rather than replaced, so repeated calls leave one copy of each row in
                ' the same DataTable.
                f_dsCommon.Tables("BUDGETESTIMATE").Clear()
            End If

            'populate the dsCommonData
            adpBudget.Fill(f_dsCommon, "BUDGETESTIMATE")
            adpBudget.FillSchema(f_dsCommon, SchemaType.Mapped, "BUDGETESTIMATE")

            adpBudget.Dispose()


        Catch excep As Exception
            gp_ExceptionHandler(excep, False, True)
        Finally
            If Not adpBudget Is Nothing Then adpBudget.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Cancels a typed apostrophe by marking the key press handled. Double quotes and pasted text
    ''' are left to txtNewID_Leave.
    ''' </summary>
    Private Sub txtNewID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewID.KeyPress
        If e.KeyChar = "'" Then e.Handled = True
    End Sub
End Class
