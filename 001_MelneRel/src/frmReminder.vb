' Gathers reminders from several database queries and a backup-file check, and shows them as a
' two-level grid: reminder groups at the top and the individual items under each group. The
' constructor runs InitializeForm, which checks security, restores the window bounds, defines the
' columns of two shared DataTables and calls fp_Refresh. fp_Refresh clears both tables, runs eight
' collector methods in a fixed order, and binds them through a DataSet relation on the
' ReminderGroup text. Each collector appends detail rows and, when it found something, one summary
' row with the same group text. View and Remove dispatch on each detail row's FromName tag to open
' another form or to update the Employee table, and closing the form writes the auto-load flag and
' the window geometry back to the registry.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports CrystalDecisions.CrystalReports.Engine
Public Class frmReminder
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' ANSI declarations used only by fp_getBackupinfo to turn the backup file's last-write time
    ''' into locale-formatted text; the return value is the number of characters written, including
    ''' the terminating null.
    ''' </summary>
    Private Declare Function GetTimeFormat Lib "kernel32" Alias "GetTimeFormatA" (ByVal Locale As Integer, ByVal dwFlags As Integer, ByRef lpTime As SYSTEMTIME, ByVal lpFormat As Integer, ByVal lpTimeStr As String, ByVal cchTime As Integer) As Integer
    Private Declare Function GetDateFormat Lib "kernel32" Alias "GetDateFormatA" (ByVal Locale As Integer, ByVal dwFlags As Integer, ByRef lpTime As SYSTEMTIME, ByVal lpFormat As Integer, ByVal lpTimeStr As String, ByVal cchTime As Integer) As Integer
    ''' <summary>
    ''' Converts the 64-bit FILETIME from GetFileInformationByHandle into broken-down SYSTEMTIME
    ''' fields; no time-zone conversion is applied, so the result stays in UTC.
    ''' </summary>
    Private Declare Function FileTimeToSystemTime Lib "kernel32" _
    (ByRef lpFileTime As FILETIME, ByRef lpSystemTime As SYSTEMTIME) As Integer

    ''' <summary>
    ''' Returns a Win32 handle as an Integer; with OPEN_EXISTING the call does not create a missing
    ''' file. The handle is closed again with CloseHandle in the same method.
    ''' </summary>
    Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" _
            (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, _
            ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As Integer, _
            ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, _
            ByVal hTemplateFile As Integer) As Integer

    ''' <summary>
    ''' Fills a BY_HANDLE_FILE_INFORMATION passed by reference, so the structure's field order must
    ''' match the Win32 layout exactly.
    ''' </summary>
    Private Declare Function GetFileInformationByHandle Lib "kernel32" _
        (ByVal hFile As Integer, ByRef lpFileInformation As BY_HANDLE_FILE_INFORMATION) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    ' Define API Constants.
    Private Const SCS_32BIT_BINARY As Integer = 0
    Private Const SCS_DOS_BINARY As Integer = 1
    Private Const SCS_OS216_BINARY As Integer = 5
    Private Const SCS_PIF_BINARY As Integer = 3
    Private Const SCS_POSIX_BINARY As Integer = 4
    Private Const SCS_WOW_BINARY As Integer = 2
    Private Const FILE_ATTRIBUTE_ARCHIVE As Short = &H20s
    Private Const FILE_ATTRIBUTE_COMPRESSED As Short = &H800s
    Private Const FILE_ATTRIBUTE_DIRECTORY As Short = &H10s
    Private Const FILE_ATTRIBUTE_HIDDEN As Short = &H2s
    Private Const FILE_ATTRIBUTE_NORMAL As Short = &H80s
    Private Const FILE_ATTRIBUTE_READONLY As Short = &H1s
    Private Const FILE_ATTRIBUTE_SYSTEM As Short = &H4s
    Private Const FILE_ATTRIBUTE_TEMPORARY As Short = &H100s
    Private Const GENERIC_ALL As Integer = &H10000000
    Private Const GENERIC_EXECUTE As Integer = &H20000000
    ''' <summary>
    ''' The hex literal sets only the high bit, so as a 32-bit Integer it is negative;
    ''' fp_getBackupinfo combines it with GENERIC_WRITE using Or to build the access mask passed to
    ''' CreateFile.
    ''' </summary>
    Private Const GENERIC_READ As Integer = &H80000000
    Private Const GENERIC_WRITE As Integer = &H40000000
    ''' <summary>
    ''' Declared as Short, but widened to Integer when passed as CreateFile's dwCreationDisposition.
    ''' </summary>
    Private Const OPEN_EXISTING As Short = 3

    ' Define API Variables.
    Private Structure FILETIME
        ''' <summary>
        ''' The two halves of a 64-bit count of 100-nanosecond intervals; FileTimeToSystemTime reads
        ''' both to rebuild the timestamp.
        ''' </summary>
        Dim dwLowDateTime As Integer
        Dim dwHighDateTime As Integer
    End Structure

    ''' <summary>
    ''' Field order and sizes mirror the Win32 structure because the API writes into it by
    ''' reference; only ftLastWriteTime is read afterwards.
    ''' </summary>
    Private Structure BY_HANDLE_FILE_INFORMATION
        Dim dwFileAttributes As Integer
        Dim ftCreationTime As FILETIME
        Dim ftLastAccessTime As FILETIME
        Dim ftLastWriteTime As FILETIME
        Dim dwVolumeSerialNumber As Integer
        Dim nFileSizeHigh As Integer
        Dim nFileSizeLow As Integer
        Dim nNumberOfLinks As Integer
        Dim nFileIndexHigh As Integer
        Dim nFileIndexLow As Integer
    End Structure

    ''' <summary>
    ''' Eight 16-bit fields in Win32 order, filled by FileTimeToSystemTime and passed back by
    ''' reference to GetTimeFormat and GetDateFormat.
    ''' </summary>
    Private Structure SYSTEMTIME
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliseconds As Short
    End Structure
    Dim f_dsCommon As DataSet = New DataSet
    Private f_daCommon As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter

    Private li_ReminderCounter As Integer
    '
    Private f_dtReminderDetails As DataTable = New DataTable
    ''' <summary>
    ''' One row per reminder group that found something. It is the parent side of the relation built
    ''' in fp_Refresh, so its ReminderGroup values must be unique and must match the ReminderGroup
    ''' text each collector writes into the detail rows.
    ''' </summary>
    Private f_dtReminderSummary As DataTable = New DataTable
    ''' <summary>
    ''' Rebuilt on every refresh from the two tables above and bound as the grid's data source.
    ''' </summary>
    Private f_dsReminder As DataSet = New DataSet

    'Required by the VB6 Form Migration tool
    Private Shared m_vb6FormDefInstance As frmReminder
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates the form on first access or after the cached instance was disposed, so
    ''' callers always receive a usable instance; m_InitializingDefInstance is True only while that
    ''' construction runs.
    ''' </summary>
    Public Shared Property DefInstance() As frmReminder
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmReminder
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmReminder)
            ' frmReminder_Closed assigns Nothing here, so the next Get builds a fresh form and
            ' runs all the queries again.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Shared flag written by fp_checkFormSecurity; after constructing the form, callers can read
    ''' NoAccess to learn that the security check rejected the user.
    ''' </summary>
    Private Shared _NoAccess As Boolean = False
    Public Shared ReadOnly Property NoAccess() As Boolean
        Get
            NoAccess = _NoAccess
        End Get

    End Property

    ''' <summary>
    ''' The wait cursor covers InitializeForm, which runs every reminder query synchronously before
    ''' the form is shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        InitializeForm()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
	''' <summary>
	''' Sets up the form and loads the data once; any exception other than the security rejection
	''' goes to the global handler, leaving the form partly initialized.
	''' </summary>
	Private Sub InitializeForm()
        Try
            ' A CustomException from the security check ends setup right away, so no columns are
            ' defined and the grid is never bound; NoAccess is True in that case.
            Try
                fp_checkFormSecurity()
            Catch ex As CustomException
                Exit Sub
            End Try

            ' A State of "2" is written by the close handler when the form was maximized; any
            ' other value restores the saved bounds, with defaults of 0, 0, 446 and 384 when
            ' nothing is stored yet.
            If gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                'Sets controls to the same size the last time they were opened.
                Me.SetBounds(CInt(gf_GetRegSetting("BQ90", Me.Name, "Left", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Top", "0")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Width", "446")), CInt(gf_GetRegSetting("BQ90", Me.Name, "Height", "384")))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            ' The collectors fill rows by position, so the order matters: 0 is the description
            ' text, 1 a date or amount shown as text, 2 the tag that View and Remove switch on, 3
            ' the record key used to find the item, and 4 the group text that links the row to its
            ' summary row.
            f_dtReminderDetails.Columns.Add("Description", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("Date", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("FromName", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("Index", Type.GetType("System.String"))
            f_dtReminderDetails.Columns.Add("ReminderGroup", Type.GetType("System.String"))

            ' Column 0 is the relation key and column 1 the displayed caption with a count, for
            ' example "Billing Reminders (3 ...)".
            f_dtReminderSummary.Columns.Add("ReminderGroup", Type.GetType("System.String"))
            f_dtReminderSummary.Columns.Add("ReminderGroupDesc", Type.GetType("System.String"))
            ' These names are the ones fp_Refresh uses to remove the tables and build the
            ' relation, so renaming either breaks the refresh.
            f_dtReminderSummary.TableName = "ReminderSummary"
            f_dtReminderDetails.TableName = "ReminderDetails"
            Application.DoEvents()

            Dim lv_REMSTART As Object
            ' Appending "" turns a null registry value into an empty string; any value other than
            ' "" or "0" checks the kAutoLoad button, whose state the close handler writes back as
            ' "1" or "0".
            lv_REMSTART = gf_GetRegistryPrefs("GENERAL", "START_REMINDER") & ""
            If lv_REMSTART <> "" And lv_REMSTART <> "0" Then
                CType(TB.Tools("kAutoLoad"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            End If

            ' The data must be bound before gp_GetPreferences, because it reads the column count
            ' of band 0, which exists only after binding.
            Call fp_Refresh()

            'Calls a procedure to set previous restored grid columns widths.
            Call gp_GetPreferences(Me.Name, gridReminder, gridReminder.DisplayLayout.Bands(0).Columns.Count, False, False)
            Application.DoEvents()
            Me.Tag = "Reminder"
            ' Starts usage tracking for this form; the matching EndUsageTrack call is in
            ' frmReminder_Closed.
            If Not (objBQInstrumentGlobal Is Nothing) Then
                objBQInstrumentGlobal.StartUsageTrack(Me.Name)
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            'Calls the error handler.
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads every reminder: unbind the grid, empty both tables, run the collectors, rebuild the
    ''' DataSet and relation, and bind again. It is called at startup and from the kRefresh tool,
    ''' and returns nothing.
    ''' </summary>
    Private Function fp_Refresh()
        ' Unbinding first keeps the grid from reacting row by row while the bound tables are being
        ' cleared.
        If Not gridReminder.DataSource Is Nothing Then
            gridReminder.DataSource = Nothing
        End If
        If f_dtReminderDetails.Rows.Count > 0 Then
            f_dtReminderDetails.Rows.Clear()
            ' The relation added below places a unique constraint on the summary key and a foreign
            ' key on the details, so constraints are cleared before the tables are refilled and
            ' related again.
            f_dtReminderDetails.Constraints.Clear()
        End If
        If f_dtReminderSummary.Rows.Count > 0 Then
            f_dtReminderSummary.Clear()
            f_dtReminderSummary.Constraints.Clear()
            With f_dsReminder
                ' Dropping the old relation frees the name "ReminderDetails" so that the relation
                ' can be added again below without a duplicate-name error.
                .Relations.Clear()
            End With
        End If
        ' The call order fixes the order of the groups in the grid, because each collector adds
        ' its summary row as it finishes. Most collectors catch their own exceptions, so one
        ' failing query usually leaves only its own group missing.
        Call fp_getEmpReminder()
        Call fp_getProjectReminder()
        Call fp_getNextImpDate()
        Call fp_getBackupinfo()
        Call fp_getUnprintedInv()
        Call fp_GetDueBilling()
        Call fp_GetNonAppTimeEntries()
        Call fp_GetNonAppExpenseEntries()
        ' A DataTable can belong to only one DataSet at a time, so on later refreshes both tables
        ' are detached before being added again; on the first call the DataSet is still empty.
        If f_dsReminder.Tables.Count > 0 Then
            f_dsReminder.Tables.Remove("ReminderDetails")
            f_dsReminder.Tables.Remove("ReminderSummary")
        End If
        ' Summary is added first so it forms the root band (Bands(0)), and the relation supplies
        ' the detail band (Bands(1)) that InitializeLayout formats.
        f_dsReminder.Tables.Add(f_dtReminderSummary)
        f_dsReminder.Tables.Add(f_dtReminderDetails)
        With f_dsReminder
            ' Links each summary row to the detail rows with the same ReminderGroup text. A detail
            ' row whose group has no summary row, or two summary rows with the same text, would
            ' make this call fail.
            .Relations.Add("ReminderDetails", .Tables("ReminderSummary").Columns("ReminderGroup"), .Tables("ReminderDetails").Columns("ReminderGroup"))
        End With
        ' Clearing before assigning forces the grid to rebuild its bands from the new DataSet.
        gridReminder.DataSource = Nothing
        gridReminder.DataSource = f_dsReminder
    End Function
    ''' <summary>
    ''' Decides what the current user may do on this form. Nothing is restricted when security is
    ''' off or the user ID is SUPERVISOR in any letter case.
    ''' </summary>
    Private Sub fp_checkFormSecurity()
        If Not gb_SecurityOn Or gs_UserID.ToUpper = "SUPERVISOR" Then
            Exit Sub
        End If

        ' A zero in element 0 blocks the whole form: the user sees a message, NoAccess becomes
        ' True, and the thrown CustomException is caught in InitializeForm. A zero in element 1
        ' leaves the form usable but disables the Remove tool and deleting rows in the grid.
        If gi_ReminderSec(0) = 0 Then
            MessageBox.Show("You don't have full Rights to Access this Module", "Security Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            _NoAccess = True
            Throw New CustomException
        Else
            _NoAccess = False
            If gi_ReminderSec(1) = 0 Then
                TB.Tools("kRemove").SharedProps.Enabled = False
                gridReminder.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds one detail row for each employee or vendor whose personal reminder is switched on and
    ''' due within the next five days, then one summary row counting them.
    ''' </summary>
    Private Sub fp_getEmpReminder()
        Dim lrst_cursor As OleDb.OleDbDataReader
        Dim lrst_EMPREMINDER As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim lr_Row As DataRow
        Dim li_counter As Integer
        Try
            Dim ls_msg As String
            Dim ls_EmpName As String
            Dim ls_ReminderDate As String
            Dim ls_ReminderDateTime As String
            Dim ls_ReminderFrom As String
            Dim ls_ReminderLink As String
            Dim ls_sql As String
            gp_cnGlobal(True)
            ' The cutoff is now plus five days, formatted as a short date and parsed back with
            ' CDate, so the time of day is dropped. Run on 10 March at 14:00, the cutoff is 15
            ' March, so a reminder dated 14 March is listed and one dated 15 March is not.
            ls_ReminderDateTime = Format(System.DateTime.FromOADate(Now.ToOADate + 5), "short date")
            ls_sql = "SELECT EmployeeId, EmpReminderDate, EmpReminderOnOff, isSub FROM Employee WHERE (EmpReminderDate "
            ' The SQL provider gets a quoted ISO date literal; every other provider gets a #...#
            ' literal in US format from MakeUSDATE.
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ls_sql &= "< '" & gf_ConvertDateToISOFormat(CDate(ls_ReminderDateTime)) & "')"
                Case Else
                    ls_sql &= "< #" & MakeUSDATE(CDate(ls_ReminderDateTime)) & "#)"
            End Select
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ls_sql &= " AND (EmpReminderOnOff <> 0);"
                Case Else
                    ls_sql &= " AND (EmpReminderOnOff <> 0);"
            End Select
            With lrst_EMPREMINDER
                .Connection = cnGlobal
                .CommandText = ls_sql
                ' Timeout comes from the registry, defaulting to 90 seconds; a non-numeric stored
                ' value makes CInt throw, and the Catch below handles it.
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))

                lrst_cursor = .ExecuteReader
            End With

            'Loop through the table.
            Do While lrst_cursor.Read
                ' Counts rows for the summary caption; it stays zero when the reader returns
                ' nothing, and then no group is added.
                li_counter = li_counter + 1
                lr_Row = f_dtReminderDetails.NewRow
                ls_EmpName = " Reminder message for " & lrst_cursor("EmployeeID") & ""
                ls_ReminderDate = CStr(lrst_cursor("EmpReminderDate")) & ""
                ' Employees and vendors share the Employee table; isSub 0 marks an employee. The
                ' resulting tag in column 2 decides which form View opens and which UPDATE Remove
                ' runs.
                If lrst_cursor("isSub") = 0 Then
                    ls_ReminderFrom = "Employee"
                Else
                    ls_ReminderFrom = "Vendor"
                End If
                ls_ReminderLink = lrst_cursor("EmployeeID") & ""
                ls_msg = ls_EmpName & vbTab & ls_ReminderDate & vbTab & ls_ReminderFrom & vbTab & ls_ReminderLink
                lr_Row(0) = ls_EmpName
                lr_Row(1) = ls_ReminderDate
                lr_Row(2) = ls_ReminderFrom
                lr_Row(3) = ls_ReminderLink
                ' The group text is the first custom employee label plus " Reminders"; the summary
                ' row below uses the identical string so the DataSet relation can pair them.
                lr_Row(4) = gs_Employee_CusLabels(0) & " Reminders"
                f_dtReminderDetails.Rows.Add(lr_Row)
            Loop
            If li_counter > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = gs_Employee_CusLabels(0) & " Reminders"
                ' With a label of "Employee" and three rows, the caption becomes "Employee
                ' Reminders (3)".
                lr_Row(1) = gs_Employee_CusLabels(0) & " Reminders" & " (" & li_counter & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
            'Calls the error handler.
            gp_ExceptionHandler(ex, False, True)
        Finally
            'Closes the recordsets.
            If Not (lrst_cursor Is Nothing) Then
                ' The reader is closed even after an error; it is still Nothing if ExecuteReader
                ' itself failed, which is why it is tested first.
                lrst_cursor.Close()
            End If
            If Not (lrst_EMPREMINDER Is Nothing) Then
                lrst_EMPREMINDER.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Folds all projects due today into a single detail row that lists their IDs, so the summary
    ''' count is the number of projects, not the number of rows.
    ''' </summary>
    Private Sub fp_getProjectReminder()
        Dim lrst_PROJREMINDER As OleDb.OleDbDataReader
        Dim lr_Row As DataRow
        Dim rst_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim ls_ProjName As String
        Dim ls_ReminderDateTime As String
        Dim ls_ReminderFrom As String
        Dim ls_sql As String
        Dim li_counter As Integer
        ls_ProjName = ""
        ls_ReminderDateTime = CStr(Today)
        ls_ReminderFrom = ""
        Try
            gp_cnGlobal(True)
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ' Projects that are canceled, inactive or completed are excluded; the due date
                    ' must equal today's date exactly.
                    ls_sql = "SELECT ProjectID FROM Project WHERE (DueDate='" & MakeUSDATE(Today) & "' AND ProjectStatus <> 'Canceled' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Completed');"
                Case Else
                    ls_sql = "SELECT ProjectID FROM Project WHERE (DueDate=#" & MakeUSDATE(Today) & "# AND ProjectStatus <> 'Canceled' AND ProjectStatus <> 'Inactive' AND ProjectStatus <> 'Completed');"
            End Select
            With rst_cmd
                .Connection = cnGlobal
                .CommandText = ls_sql
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                lrst_PROJREMINDER = .ExecuteReader
            End With

            'Add the records to the working table.
            li_counter = 0
            Do While lrst_PROJREMINDER.Read
                ' Only the first project ID returned is kept as the link, so View on this row
                ' opens that project alone.
                If ls_ReminderFrom.Trim = "" Then
                    ls_ReminderFrom = lrst_PROJREMINDER("ProjectID")
                End If
                ls_ProjName = ls_ProjName & lrst_PROJREMINDER("ProjectID") & ", "
                li_counter = li_counter + 1
            Loop
            If li_counter > 0 Then
                ' Trim removes the trailing space and Substring then drops the trailing comma, for
                ' example "A1, B2, " becomes "A1, B2".
                ls_ProjName = ls_ProjName.Trim.Substring(0, ls_ProjName.Trim.Length - 1)
                ' One project gets singular wording; more add "s" to the label, giving for example
                ' "2 Projects [A1, B2] are due today."
                If li_counter = 1 Then
                    ls_ProjName = li_counter & " " & gs_Project_CusLabels(0) & " [" & ls_ProjName & "] is due today."
                Else
                    ls_ProjName = li_counter & " " & gs_Project_CusLabels(0) & "s [" & ls_ProjName & "] are due today."
                End If
                lr_Row = f_dtReminderDetails.NewRow
                lr_Row(0) = ls_ProjName
                ' The date column shows today's date, not a value read from the database.
                lr_Row(1) = ls_ReminderDateTime
                lr_Row(2) = "Project"
                lr_Row(3) = ls_ReminderFrom
                lr_Row(4) = gs_Project_CusLabels(0) & " Reminders"
                f_dtReminderDetails.Rows.Add(lr_Row)
            End If
            If li_counter > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = gs_Project_CusLabels(0) & " Reminders"
                lr_Row(1) = gs_Project_CusLabels(0) & " Reminders" & " (" & li_counter & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
            'Calls the error handler.
            gp_ExceptionHandler(ex, False, True)
        Finally
            'Closes the recordsets.
            If Not (lrst_PROJREMINDER Is Nothing) Then
                lrst_PROJREMINDER.Close()
            End If
            If Not (rst_cmd Is Nothing) Then
                rst_cmd.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same five-day cutoff as fp_getEmpReminder, but applied to EmpNextImpDate and gated by
    ''' EmpLoadReminder. It produces the "Employee-R" and "Vendor-R" tags that View and Remove
    ''' handle separately from the plain reminder tags.
    ''' </summary>
    Private Sub fp_getNextImpDate()
        Dim lrst_EMPNEXTIMPDATE As OleDb.OleDbDataReader
        Dim lrst_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim lr_Row As DataRow

        Dim ls_msg As String
        Dim ls_EmpName As String
        Dim ls_ReminderDate As String
        Dim ls_ReminderDateTime As String
        Dim ls_ReminderFrom As String
        Dim ls_ReminderLink As String
        Dim ls_sql As String
        Dim li_counter As Integer
        Try
            gp_cnGlobal(True)
            ' Time of day is dropped by the format and reparse, as in fp_getEmpReminder, so dates
            ' earlier than the fifth day from today are listed.
            ls_ReminderDateTime = Format(System.DateTime.FromOADate(Now.ToOADate + 5), "short date")
            ls_sql = "SELECT EmployeeId, EmpNextImpDate, isSub FROM Employee WHERE (EmpNextImpDate "
            Select Case UCase(gs_DataProvider)
                Case "SQL"
                    ls_sql = ls_sql & "< '" & gf_ConvertDateToISOFormat(CDate(ls_ReminderDateTime)) & "') "
                Case Else
                    ls_sql = ls_sql & "< #" & MakeUSDATE(CDate(ls_ReminderDateTime)) & "#) "
            End Select
            Select Case gs_DataProvider.ToUpper
                Case "SQL"
                    ls_sql += " AND (EmpLoadReminder <> 0);"

                Case Else
                    ls_sql += " AND (EmpLoadReminder <> 0);"

            End Select
            With lrst_cmd
                .Connection = cnGlobal
                .CommandText = ls_sql
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                lrst_EMPNEXTIMPDATE = .ExecuteReader
            End With
            'Loop through the table.
            Do While lrst_EMPNEXTIMPDATE.Read
                li_counter = li_counter + 1
                lr_Row = f_dtReminderDetails.NewRow
                ls_EmpName = lrst_EMPNEXTIMPDATE.Item("EmployeeID") & ""
                ls_EmpName = " Reminder - Next important date for " & ls_EmpName & ""
                ls_ReminderDate = "" & CStr(lrst_EMPNEXTIMPDATE("EmpNextImpDate")) & ""
                If lrst_EMPNEXTIMPDATE("isSub") = 0 Then
                    ' The "-R" suffix makes View focus the next-important-date control and makes
                    ' Remove clear both the date and the flag.
                    ls_ReminderFrom = "Employee-R"
                Else
                    ls_ReminderFrom = "Vendor-R"
                End If
                ls_ReminderLink = lrst_EMPNEXTIMPDATE("EmployeeID") & ""
                ls_msg = ls_EmpName & vbTab & ls_ReminderDate & vbTab & ls_ReminderFrom & vbTab & ls_ReminderLink
                lr_Row(0) = ls_EmpName
                lr_Row(1) = ls_ReminderDate
                lr_Row(2) = ls_ReminderFrom
                lr_Row(3) = ls_ReminderLink
                ' A fixed group name, so the summary row below must use exactly the same text.
                lr_Row(4) = "Important Dates"
                f_dtReminderDetails.Rows.Add(lr_Row)
            Loop

            If li_counter > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = "Important Dates"
                lr_Row(1) = "Important Dates" & " (" & li_counter & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
        Finally
            'Closes the recordsets.
            If Not (lrst_EMPNEXTIMPDATE Is Nothing) Then
                lrst_EMPNEXTIMPDATE.Close()
            End If
            If Not (lrst_cmd Is Nothing) Then
                lrst_cmd.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Looks for the database's timestamped backup file. If it is missing, the method adds a "no
    ''' backup" reminder; if its last write is more than seven days old, it adds a reminder giving
    ''' the age in days. At most one row is added either way.
    ''' </summary>
    Private Sub fp_getBackupinfo()

        ' With On Error Resume Next, a failing statement is skipped and the method carries on with
        ' whatever values the variables hold, so this collector never reaches the global handler.
        On Error Resume Next
        Dim lr_Row As DataRow
        Dim li_filehandle As Integer
        Dim lv_result As Integer
        Dim ld_lastdatedone As Double
        
        Dim li_datediff As Short
        Dim lv_columnZeroText As String
        Dim lv_columnOneText As String
        Dim lv_columnTwoText As String
        Dim lv_columnThreeText As String
        Dim ls_backup As String
        Dim ls_FileTime As String
        Dim ls_filedate As String
        Dim ls_buffer As String
        Dim ls_file As String


        ' Adds a backslash unless the directory already ends with one, so the name joins correctly
        ' either way.
        If gs_backupdir.Substring(gs_backupdir.Length - 1, 1) <> "\" Then
            ls_backup = gs_backupdir & "\" & gs_DBName
        Else
            ls_backup = gs_backupdir & gs_DBName
        End If
        ' The last four characters, such as ".mdb", are replaced: a directory "Backups" and
        ' database "Data.mdb" give "Backups\Data_TimeStamp.bak".
        ls_backup = Strings.Left(ls_backup, Len(ls_backup) - 4) & "_TimeStamp.bak"

        ' Dir returns an empty string when no file matches, which is the "no backup" case.
        ls_file = Dir(ls_backup)
        If ls_file = "" Then
            lr_Row = f_dtReminderDetails.NewRow
            lv_columnZeroText = " Backup - There is no backup file."
            lv_columnOneText = "None"
            lv_columnTwoText = "Backup"
            lv_columnThreeText = "Backup"
            ls_buffer = lv_columnZeroText & vbTab & lv_columnOneText & vbTab & lv_columnTwoText & vbTab & lv_columnThreeText
            lr_Row(0) = lv_columnZeroText
            lr_Row(1) = lv_columnOneText
            lr_Row(2) = lv_columnTwoText
            lr_Row(3) = lv_columnThreeText
            lr_Row(4) = "Backup Reminder"
            f_dtReminderDetails.Rows.Add(lr_Row)

            lr_Row = f_dtReminderSummary.NewRow
            lr_Row(0) = "Backup Reminder"
            ' The count is always 1 because this collector adds at most one detail row.
            lr_Row(1) = "Backup Reminder" & " (" & 1 & ")"
            f_dtReminderSummary.Rows.Add(lr_Row)
        Else
            ' Opened with read and write access and share mode 0 only to read the file's
            ' timestamps; the handle is released by CloseHandle further down.
            li_filehandle = CreateFile(ls_backup, GENERIC_WRITE Or GENERIC_READ, 0, 0, OPEN_EXISTING, 0, 0)

            Dim FileInfo As BY_HANDLE_FILE_INFORMATION

            lv_result = GetFileInformationByHandle(li_filehandle, FileInfo)

            Dim sysTime As SYSTEMTIME
            ' The last-write time stands for the time of the backup.
            lv_result = FileTimeToSystemTime(FileInfo.ftLastWriteTime, sysTime)

            Dim ret As Integer
            Dim sb As String

            ' A 255-character buffer of nulls is filled by the API through ANSI string
            ' marshalling, and 254 is passed as its capacity.
            sb = New String(vbNullChar, 255)
            ' A format pointer of 0 and flags of 0 ask for the locale's default time format.
            ret = GetTimeFormat(1024 * 2, 0, sysTime, 0, sb, 254)
            ls_FileTime = Strings.Left(sb, ret)

            sb = New String(vbNullChar, 255)
            ret = GetDateFormat(1024 * 2, 0, sysTime, 0, sb, 254)
            ' The return count includes the terminating null, so ret - 1 keeps only the date text.
            ls_filedate = Strings.Left(sb, ret - 1)

            lv_result = CloseHandle(li_filehandle)

            ' The formatted date is parsed back with DateValue under the current culture,
            ' converted to a decimal date, and turned into a DateTime again with FromOADate for
            ' the day count.
            ld_lastdatedone = gf_GetDecimalDate(DateValue(ls_filedate))
            ' DateDiff with DateInterval.Day counts calendar-day boundaries: a backup on 1 March
            ' checked on 10 March gives 9, which passes the test below, while 7 days or fewer add
            ' nothing.
            li_datediff = DateDiff(DateInterval.Day, System.DateTime.FromOADate(ld_lastdatedone), Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)

            If li_datediff > 7 Then
                lr_Row = f_dtReminderDetails.NewRow
                lv_columnZeroText = " Backup - Last backup was done " & li_datediff & " days ago."
                lv_columnOneText = ls_filedate
                lv_columnTwoText = "Backup"
                lv_columnThreeText = "Backup"
                ls_buffer = lv_columnZeroText & vbTab & lv_columnOneText & vbTab & lv_columnTwoText & vbTab & lv_columnThreeText
                lr_Row(0) = lv_columnZeroText
                lr_Row(1) = lv_columnOneText
                lr_Row(2) = lv_columnTwoText
                lr_Row(3) = lv_columnThreeText
                lr_Row(4) = "Backup Reminder"
                f_dtReminderDetails.Rows.Add(lr_Row)

                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = "Backup Reminder"
                lr_Row(1) = "Backup Reminder" & " (" & 1 & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the "Billing Reminders" group from two sources: billing schedule lines that are due
    ''' and not yet processed, and recurring project schedules whose next bill date has passed. The
    ''' summary row carries both the item count and the total amount.
    ''' </summary>
    Private Sub fp_GetDueBilling()
        Dim lr_Row As DataRow
        Dim lrst_cursor As OleDb.OleDbDataReader
        Dim ld_TotalInvAmt As Decimal
        Dim li_counter As Integer
        Dim ls_Amount As String
        Dim ls_ProjName As String
        Dim ls_PeriodDateFind As String
        Dim lguid_BSDCounter As Guid
        Dim lstr_ProjectID As String
        Dim lrst_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim ls_sql As String
        Dim ls_strWhere As String
        Dim lv_CurrDate As String
        Dim lv_strInvDate As String
        Dim lv_nextBilldate As Date
        Dim lstr_billAmt As String

        ' The connection is opened before the Try, so a failure here goes to the caller rather
        ' than to this method's handler.
        gp_cnGlobal(True)
        Try
            ' Only the date part is kept; it is formatted as a short date and parsed back with
            ' CDate in the WHERE clause below.
            lv_CurrDate = Format(Now, "Short Date")

            If UCase(gs_DataProvider) = "SQL" Then
                ls_sql = "SELECT BSDCounter, ProjectID, BSDBillNum, "
            Else
                ' DISTINCTROW is used only for non-SQL providers.
                ls_sql = "SELECT DISTINCTROW BSDCounter, ProjectID, BSDBillNum, "
            End If

            ls_sql = ls_sql & " " & "BSDAmount, BSDNotes, "

            ls_sql = ls_sql & " " & "BSDDate, TransactionID, "

            ls_sql = ls_sql & " " & "BSDStatus, calc_BSDNetBill"

            ls_sql = ls_sql & " " & "FROM BillingScheduleDetail"
            If UCase(gs_DataProvider) = "SQL" Then
                ls_sql = ls_sql & "" & " WHERE (((BillingScheduleDetail.BSDDate)<= " & "'" & gf_ConvertDateToISOFormat(CDate(lv_CurrDate)) & "'" & ") AND"
            Else
                ls_sql = ls_sql & "" & " WHERE (((BillingScheduleDetail.BSDDate)<= " & "#" & MakeUSDATE(CDate(lv_CurrDate)) & "#" & ") AND"
            End If

            ' As grouped, the WHERE clause reads ((BSDDate <= today) AND (BSDStatus Is Null)) OR
            ' (BSDStatus <> 'P'), so the date limit applies only to lines with no status, and any
            ' line whose status is neither null nor 'P' is listed whatever its date.
            ls_sql = ls_sql & " " & "((BillingScheduleDetail.BSDStatus) Is Null)) OR "
            ls_sql = ls_sql & " " & "(((BillingScheduleDetail.BSDStatus)<>'P'));"

            With lrst_cmd
                .Connection = cnGlobal
                .CommandText = ls_sql
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                lrst_cursor = .ExecuteReader
            End With
            Do While lrst_cursor.Read
                li_counter = li_counter + 1
                lr_Row = f_dtReminderDetails.NewRow
                lstr_ProjectID = lrst_cursor!ProjectID & ""
                lguid_BSDCounter = lrst_cursor!BSDCounter
                ls_Amount = lrst_cursor!BSDAmount & ""
                ls_Amount = Format(ls_Amount, "Currency")
                ls_ProjName = " Process Invoice for " & lstr_ProjectID
                lr_Row(0) = ls_ProjName
                lr_Row(1) = ls_Amount
                ' The running total is built from the currency-formatted text converted back with
                ' CDec, so it follows the current culture's currency format.
                ld_TotalInvAmt = ld_TotalInvAmt + CDec(ls_Amount)
                lr_Row(2) = "Billing"
                lr_Row(3) = lstr_ProjectID
                lr_Row(4) = "Billing Reminders"
                f_dtReminderDetails.Rows.Add(lr_Row)
            Loop
            '    Loop through Project table and insert immediately due items

            ls_sql = "SELECT ProjectID, ProjectBillSchedFreq, ProjectBillSchedRecurrAmt FROM Project WHERE ProjectBillSchedFreq IS NOT NULL;"
            ' The same command object is reused for the project query.
            lrst_cmd.CommandText = ls_sql
            ' An OleDb connection allows only one open reader, so the first reader must be closed
            ' before the second query runs.
            If Not lrst_cursor.IsClosed Then
                lrst_cursor.Close()
            End If
            lrst_cursor = lrst_cmd.ExecuteReader
            Do While lrst_cursor.Read
                lstr_ProjectID = lrst_cursor("ProjectID") & ""
                ls_PeriodDateFind = lrst_cursor("ProjectBillSchedFreq") & ""

                ' When these four conditions all hold, the latest-invoice lookup is limited to
                ' projects linked to the current user through EmployeeControl rows with
                ' ControlType 1; otherwise it covers all unpaid, numbered invoices of the project.
                If gi_BillReviewSec(12) = 0 And gvi_NumOfPaidUsers >= 5 And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                    'Invoice date check is based on the emplID's QB connection
                    ls_sql = "SELECT Max(InvoiceDate) as IDate FROM " & _
                        "TransactionTable " & _
                        "INNER JOIN (SELECT ControlID FROM EmployeeControl WHERE ControlType = 1 AND EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') EC " & _
                        "ON TransactionTable.ProjectID = EC.ControlID " & _
                        "WHERE (ProjectID = '" & Replace(lstr_ProjectID, "'", "''") & "') " & _
                        "AND (PayID IS NULL) AND (TransactionInvNum <> '0');"

                Else
                    'Invoice date check is based on the MASU's QB connection
                    ls_sql = "SELECT Max(InvoiceDate) as IDate FROM TransactionTable WHERE (ProjectID = '" & _
                                Replace(lstr_ProjectID, "'", "''") & "') AND (PayID IS NULL) AND (TransactionInvNum <> '0');"
                End If
                ' An empty result means the project has no unpaid numbered invoice, and the
                ' project is then skipped entirely.
                lv_strInvDate = gf_ExecuteQueryScalar(ls_sql, cnGlobal)
                If lv_strInvDate <> "" Then
                    lv_nextBilldate = CDate(lv_strInvDate)
                    ' The next bill date is the latest invoice date plus one period: a last
                    ' invoice on 15 January with "Monthly" gives 15 February, which is listed once
                    ' today is on or after that day. "UPON LIMIT" and any unmatched text,
                    ' including other spellings of the stored frequency, give a date a year from
                    ' now, so those projects are not listed.
                    Select Case ls_PeriodDateFind.ToUpper
                        Case "WEEKLY"
                            lv_nextBilldate = lv_nextBilldate.AddDays(7)
                        Case "BIWEEKLY"
                            lv_nextBilldate = lv_nextBilldate.AddDays(14)
                        Case "SEMIMONTHLY"
                            lv_nextBilldate = lv_nextBilldate.AddDays(15)
                        Case "MONTHLY"
                            lv_nextBilldate = lv_nextBilldate.AddMonths(1)
                        Case "BIMONTHLY"
                            lv_nextBilldate = lv_nextBilldate.AddMonths(2)
                        Case "QUARTERLY"
                            lv_nextBilldate = lv_nextBilldate.AddMonths(3)
                        Case "SEMI-ANNUALY"
                            lv_nextBilldate = lv_nextBilldate.AddMonths(6)
                        Case "ANNUALY"
                            lv_nextBilldate = lv_nextBilldate.AddMonths(12)
                        Case "UPON LIMIT"
                            lv_nextBilldate = Now.AddMonths(12)
                        Case Else
                            lv_nextBilldate = Now.AddMonths(12)
                    End Select

                    If lv_nextBilldate <= System.DateTime.Today Then
                        '        show ProjectID!Amount on Billing Reminder screen
                        li_counter = li_counter + 1
                        lr_Row = f_dtReminderDetails.NewRow

                        ' A non-null, non-zero recurring amount is used as is; otherwise the
                        ' amount is the unbilled time total plus the unbilled expense total.
                        If Not IsDBNull(lrst_cursor!ProjectBillSchedRecurrAmt) AndAlso lrst_cursor!ProjectBillSchedRecurrAmt <> 0 Then
                            ls_Amount = CStr(lrst_cursor("ProjectBillSchedRecurrAmt"))
                        Else

                            ' Each time entry adds hours × rate × WUD × (1 + the three tax
                            ' percentages / 100) × (1 + ELMarkUP), multiplied by -1 × TEBill; for
                            ' example 2 hours at 100 with WUD 1, 5% tax and no markup gives 210
                            ' before the flag factor. Entries whose status is 'P' are left out.
                            ls_strWhere = "SELECT SUM(TEHours*TEBillRate*WUD*(1 + (TETax1+TETax2+TETax3)/100)*(1+ELMarkUP)*(-1*TEBill)) AS Amount "
                            ls_strWhere = ls_strWhere & "FROM TimeExpense WHERE (ProjectID = '" & Replace(lstr_ProjectID, "'", "''") & "') AND " & " ((TEBillStatus IS NULL) OR (TEBillStatus <> '" & "P" & "'));"
                            lstr_billAmt = gf_ExecuteQueryScalar(ls_strWhere, cnGlobal)
                            ' An empty, "0" or "0.00" result counts as nothing to bill, and the
                            ' amount starts at "0".
                            If lstr_billAmt <> "" And lstr_billAmt <> "0" And lstr_billAmt <> "0.00" Then
                                ls_Amount = lstr_billAmt
                            Else
                                ls_Amount = "0"
                            End If

                            ls_strWhere = "SELECT SUM(ELChgAmt * (-1*ELBillable)) as Amount "
                            ls_strWhere = ls_strWhere & "FROM ExpenseLog WHERE (ProjectID = '" & Replace(lstr_ProjectID, "'", "''") & "') AND " & " ((ELBilled IS NULL) OR (ELBilled <> '" & "P" & "'));"
                            lstr_billAmt = gf_ExecuteQueryScalar(ls_strWhere, cnGlobal)
                            If lstr_billAmt <> "" And lstr_billAmt <> "0" And lstr_billAmt <> "0.00" Then
                                ' With Option Strict Off, the Decimal sum is stored back into the
                                ' string and formatted as currency below.
                                ls_Amount = CDec(lstr_billAmt) + CDec(ls_Amount)
                            End If
                        End If
                        ls_Amount = Format(ls_Amount, "Currency")
                        ld_TotalInvAmt = ld_TotalInvAmt + CDec(ls_Amount)
                        ls_ProjName = " Process Invoice for " & lstr_ProjectID
                        lr_Row(0) = ls_ProjName
                        lr_Row(1) = ls_Amount
                        lr_Row(2) = "Billing"
                        lr_Row(3) = lstr_ProjectID
                        lr_Row(4) = "Billing Reminders"
                        f_dtReminderDetails.Rows.Add(lr_Row)
                    End If
                End If
            Loop
            If li_counter > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = "Billing Reminders"
                ' FormatCurrency rounds to two decimals, giving for example "Billing Reminders (3
                ' invoices worth $1,250.00)" under a US culture.
                lr_Row(1) = "Billing Reminders" & " (" & li_counter & " invoices worth " & FormatCurrency(ld_TotalInvAmt, 2) & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            If lrst_cursor IsNot Nothing Then
                lrst_cursor.Close()
            End If
            If lrst_cmd IsNot Nothing Then lrst_cmd.Dispose()
            lr_Row = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists unposted time entries waiting for approval, one detail row per employee with the entry
    ''' count in the Date/Amount column.
    ''' </summary>
    Private Sub fp_GetNonAppTimeEntries()
        Dim rst_cmd As OleDb.OleDbCommand
        Dim li_CntTE As Integer
        Dim lr_Row As DataRow
        Dim lrst_cursor As OleDb.OleDbDataReader
        Dim li_counter As Integer
        Dim ls_ReminderDateTime As String
        Dim ls_Name As String
        Dim ls_ReminderLink As String
        Dim lrst_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim ls_msg As String
        Dim ls_sql As String

        gp_cnGlobal(True)
        Try
            ' Case-sensitive test: the user ID SUPERVISOR sees unposted entries with status 1 or 4
            ' from everyone; any other user sees only status 1 entries whose ApprovedBy is their
            ' own ID.
            If gs_UserID = "SUPERVISOR" Then
                ls_sql = "SELECT Count(Ahours) as CountTE,Timeentry.EmployeeID  "
                ls_sql = ls_sql & "FROM TimeEntry WHERE (Timeentry.ApprovalStatus=1 OR Timeentry.ApprovalStatus=4) "
                ls_sql = ls_sql & "AND (TimeEntry.TEPosted=0) GROUP BY EmployeeID;"
                ls_ReminderDateTime = "Time Entries waiting for your approval for " & gs_Employee_CusLabels(0)
            Else
                ls_sql = "SELECT COUNT(aHours) as CountTE,Timeentry.EmployeeID "
                ls_sql = ls_sql & "FROM TimeEntry "
                ls_sql = ls_sql & "WHERE (ApprovedBy = '" & Replace(gs_UserID, "'", "''") & "') AND (ApprovalStatus=1) and (TimeEntry.TEPosted=0) GROUP BY EmployeeID;"
                ls_ReminderDateTime = "Time Entries waiting for your approval for " & gs_Employee_CusLabels(0)
            End If

            rst_cmd = New OleDb.OleDbCommand(ls_sql, cnGlobal)
            lrst_cursor = rst_cmd.ExecuteReader()
            'Add the records to the working table.
            Do While lrst_cursor.Read
                li_counter = li_counter + 1
                lr_Row = f_dtReminderDetails.NewRow
                'counting the Items
                li_CntTE = CInt(CStr(lrst_cursor("CountTE") & ""))
                ' A zero count stops reading the remaining groups; COUNT(aHours) is zero only when
                ' every aHours value in the group is null.
                If li_CntTE = 0 Then
                    Exit Do
                Else
                    ls_Name = lrst_cursor("EmployeeID") & ""
                    ls_msg = ls_ReminderDateTime & " " & ls_Name
                    ls_ReminderLink = ls_Name
                    'writing to the table
                    lr_Row(0) = ls_msg
                    ' Column 1 holds the number of entries instead of a date.
                    lr_Row(1) = li_CntTE
                    lr_Row(2) = "TimeEntry"
                    lr_Row(3) = ls_ReminderLink
                    lr_Row(4) = "Time Entry Reminders"
                    f_dtReminderDetails.Rows.Add(lr_Row)
                    ls_msg = ""
                End If
            Loop
            If li_counter > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = "Time Entry Reminders"
                lr_Row(1) = "Time Entry Reminders" & " (" & li_counter & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
            'Calls the error handler.
            gp_ExceptionHandler(ex, False, True)
        Finally
            'Closes the recordsets.
            If Not (lrst_cursor Is Nothing) Then
                lrst_cursor.Close()
            End If
            If Not (rst_cmd Is Nothing) Then
                rst_cmd.Dispose()
            End If
            lr_Row = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Lists unposted expense entries with status 1 or 4, one detail row per employee, with the
    ''' count in the Date/Amount column.
    ''' </summary>
    Private Sub fp_GetNonAppExpenseEntries()

        Dim rst_cmd As OleDb.OleDbCommand
        Dim li_CntEL As Integer
        Dim lr_Row As DataRow
        Dim lrst_cursor As OleDb.OleDbDataReader
        Dim li_counter As Integer
        Dim ls_ReminderDateTime As String
        Dim ls_EmpName As String
        Dim ls_ReminderLink As String
        Dim lrst_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim ls_msg As String
        Dim ls_sql As String
        Dim rs_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand

        gp_cnGlobal(True)
        Try
            ' Case-sensitive test: SUPERVISOR sees every employee's entries; any other user sees
            ' only rows whose EmployeeID is their own ID.
            If gs_UserID = "SUPERVISOR" Then
                ls_sql = "SELECT Count(*) as CountEL, Expenselog.EmployeeID  FROM Expenselog "
                ls_sql = ls_sql & "WHERE (ApprovalStatus=1 OR ApprovalStatus = 4) and (Expenselog.ELPosted=0) GROUP BY EmployeeID;"
                ls_ReminderDateTime = "Expense Entries waiting for your approval for " & gs_Employee_CusLabels(0)
            Else
                ls_sql = "SELECT Count(*) as CountEL,Expenselog.EmployeeID "
                ls_sql = ls_sql & "FROM Expenselog "
                ls_sql = ls_sql & "WHERE (EmployeeID = '" & Replace(gs_UserID, "'", "''") & "') AND (ApprovalStatus=1 or ApprovalStatus = 4) "
                ls_sql = ls_sql & "AND (Expenselog.ELPosted=0) GROUP BY EmployeeID;"
                ls_ReminderDateTime = "Expense Entries waiting for your approval for " & gs_Employee_CusLabels(0)
            End If
            rst_cmd = New OleDb.OleDbCommand(ls_sql, cnGlobal)
            lrst_cursor = rst_cmd.ExecuteReader()
            'Add the records to the working table.
            Do While lrst_cursor.Read
                li_counter = li_counter + 1

                lr_Row = f_dtReminderDetails.NewRow

                li_CntEL = CInt(CStr(lrst_cursor("CountEL") & ""))
                ' A zero count ends the loop, leaving any later groups unread.
                If li_CntEL = 0 Then
                    Exit Do
                Else
                    ls_EmpName = lrst_cursor("EmployeeID") & ""
                    ls_msg = ls_ReminderDateTime & " " & ls_EmpName
                    ls_ReminderLink = ls_EmpName

                    lr_Row(0) = ls_msg
                    lr_Row(1) = li_CntEL
                    lr_Row(2) = "Expenselog"
                    lr_Row(3) = ls_ReminderLink
                    ' The group key is "Expense Entry Reminder" in both tables, while the summary
                    ' caption below says "Reminders"; only the key has to match for the relation.
                    lr_Row(4) = "Expense Entry Reminder"
                    f_dtReminderDetails.Rows.Add(lr_Row)

                    ls_msg = ""
                End If
            Loop

            If li_counter > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = "Expense Entry Reminder"
                lr_Row(1) = "Expense Entry Reminders" & " (" & li_counter & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
            'Calls the error handler.
            gp_ExceptionHandler(ex, False, True)
        Finally
            'Closes the recordsets.
            If Not (lrst_cursor Is Nothing) Then
                lrst_cursor.Close()
            End If
            If Not (rst_cmd Is Nothing) Then
                rst_cmd.Dispose()
            End If
            lr_Row = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Counts unpaid, non-draft invoices flagged for sending and totals their amounts into one
    ''' detail row; the query returns one row per invoice number, so the row count is the invoice
    ''' count.
    ''' </summary>
    Private Sub fp_getUnprintedInv()
        Dim lr_Row As DataRow
        Dim lrst_Cursor As OleDb.OleDbDataReader
        Dim lng_TotalAmt As Double = 0
        Dim li_UnPrintedInvs As Integer = 0
        Dim ls_msg As String
        Dim ls_Name As String
        Dim ls_ReminderLink As String
        Dim ls_TotalAmt As String
        Dim ls_NumUnprintedInvs As String
        Dim rst_cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim ls_cmd As String
        Try
            gp_cnGlobal(True)
            ls_cmd = "SELECT Sum(TransactionTable.TransactionInvBillAmt) AS cAmount "
            ls_cmd = ls_cmd & "FROM TransactionTable "
            ls_cmd = ls_cmd & "WHERE (((TransactionTable.TransactionInvSendBillFlag)='Y') AND "
            ls_cmd = ls_cmd & "((TransactionTable.IsDraft)=0 Or (TransactionTable.IsDraft) Is Null) AND "
            ls_cmd = ls_cmd & "((TransactionTable.TransactionInvNum)<>'0') AND ((TransactionTable.PayID) Is Null)) "
            ls_cmd = ls_cmd & "GROUP BY TransactionTable.TransactionInvNum;"

            With rst_cmd
                .CommandType = CommandType.Text
                .Connection = cnGlobal
                .CommandText = ls_cmd
                .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
                lrst_Cursor = .ExecuteReader
            End With
            Do While lrst_Cursor.Read
                li_UnPrintedInvs = li_UnPrintedInvs + 1
                ' Two invoices summing to 100 and 250.5 give "You have 2 unprinted Invoices" and a
                ' total of 350.5, formatted as currency.
                lng_TotalAmt = lng_TotalAmt + lrst_Cursor.Item(0)
            Loop
            lrst_Cursor.Close()


            If li_UnPrintedInvs > 0 Then

                lr_Row = f_dtReminderDetails.NewRow

                ls_NumUnprintedInvs = CStr(li_UnPrintedInvs)
                ls_msg = " You have " & (ls_NumUnprintedInvs) & " unprinted Invoices"
                ls_TotalAmt = CStr(lng_TotalAmt)
                ls_TotalAmt = Format(ls_TotalAmt, "Currency")
                ls_Name = "Invoice"
                ' The link is "None" because View opens the invoice review filtered to unprinted
                ' invoices rather than one record.
                ls_ReminderLink = "None"
                Dim buffer As String = ls_msg & vbTab & ls_TotalAmt & vbTab & ls_Name & vbTab & ls_ReminderLink
                lr_Row(0) = ls_msg
                lr_Row(1) = ls_TotalAmt
                lr_Row(2) = ls_Name
                lr_Row(3) = ls_ReminderLink

                lr_Row(4) = "UnPrinted Invoices"

                f_dtReminderDetails.Rows.Add(lr_Row)
            End If
            If li_UnPrintedInvs > 0 Then
                lr_Row = f_dtReminderSummary.NewRow
                lr_Row(0) = "UnPrinted Invoices"
                lr_Row(1) = "UnPrinted Invoices" & " (" & li_UnPrintedInvs & ")"
                f_dtReminderSummary.Rows.Add(lr_Row)
            End If
        Catch ex As Exception
        Finally
            'Closes the recordsets.
            If Not (lrst_Cursor Is Nothing) Then
                lrst_Cursor.Close()
            End If
            If Not (rst_cmd Is Nothing) Then
                rst_cmd.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Opens the screen that belongs to the chosen detail row. When nothing is selected it falls
    ''' back to the active row, expands a group row instead, and otherwise dispatches on the
    ''' FromName tag in column 2. Each case first checks that the matching main-menu tool is
    ''' enabled, as a permission test.
    ''' </summary>
    Private Sub cmdView_Click()
        Dim lv_ReminderFrom As String

        If gridReminder.Rows.Count = 0 Then
            Exit Sub
        End If
        If gridReminder.Selected.Rows.Count = 0 Then
            If Not gridReminder.ActiveRow Is Nothing Then
                gridReminder.ActiveRow.Selected = True
            Else
                Exit Sub
            End If
        End If

        ' Band 0 rows are group summaries, so they expand to show their items instead of opening
        ' anything.
        If gridReminder.Selected.Rows(0).Band.Index = 0 Then
            gridReminder.Selected.Rows(0).ExpandAll()
            Exit Sub
        End If

        If gridReminder.Selected.Rows.Count > 0 Then
            lv_ReminderFrom = Trim(CStr(gridReminder.Selected.Rows(0).Cells(2).Value))
        Else
            MsgBox(" Please click on the item that you like to see ", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        Try
            Select Case UCase(lv_ReminderFrom)
                Case "EMPLOYEE"
                    If Not frmMain.DefInstance.MainMenu.Toolbars(1).Tools("kEmp").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then
                        frmEmp.DefInstance.MdiParent = frmMain.DefInstance
                    End If
                    frmEmp.DefInstance.Show()
                    ' The record key is read from the active row's Index cell, and fp_FindRow
                    ' moves the employee form to that record.
                    CType(frmEmp.DefInstance.TB.Tools("kSearch"), TextBoxTool).Text = gridReminder.ActiveRow.Cells(3).Text
                    frmEmp.DefInstance.fp_FindRow()
                    frmEmp.DefInstance.ssTabEmployee.SelectedTab = frmEmp.DefInstance.ssTabEmployee.Tabs("Other")
                    frmEmp.DefInstance.txtReminderMemo.Focus()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case "EMPLOYEE-R"
                    If Not frmMain.DefInstance.MainMenu.Toolbars(1).Tools("kEmp").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then
                        frmEmp.DefInstance.MdiParent = frmMain.DefInstance
                    End If
                    frmEmp.DefInstance.Show()
                    CType(frmEmp.DefInstance.TB.Tools("kSearch"), TextBoxTool).Text = gridReminder.ActiveRow.Cells(3).Text
                    frmEmp.DefInstance.fp_FindRow()
                    frmEmp.DefInstance.ssTabEmployee.SelectedTab = frmEmp.DefInstance.ssTabEmployee.Tabs("Other")
                    frmEmp.DefInstance.ssdateNextImpDate.Focus()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case "VENDOR-R"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuVendors").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then
                        frmVendor.DefInstance.MdiParent = frmMain.DefInstance
                    End If
                    frmVendor.DefInstance.Show()
                    CType(frmVendor.DefInstance.TB.Tools("kSearch"), TextBoxTool).Text = gridReminder.ActiveRow.Cells(3).Text
                    frmVendor.DefInstance.fp_FindRow()
                    frmVendor.DefInstance.tabVendor.SelectedTab = frmVendor.DefInstance.tabVendor.Tabs("Detail")
                    frmVendor.DefInstance.ssDateNextImpDate.Focus()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case "VENDOR"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuVendors").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then
                        frmVendor.DefInstance.MdiParent = frmMain.DefInstance
                    End If
                    frmVendor.DefInstance.Show()
                    CType(frmVendor.DefInstance.TB.Tools("kSearch"), TextBoxTool).Text = gridReminder.ActiveRow.Cells(3).Text
                    frmVendor.DefInstance.fp_FindRow()
                    frmVendor.DefInstance.tabVendor.SelectedTab = frmVendor.DefInstance.tabVendor.Tabs("Detail")
                    frmVendor.DefInstance.txtReminderMemo.Focus()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case "BACKUP"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuFileBackup").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    ' After a backup runs, the selected rows are deleted from the grid only; the
                    ' next refresh checks the backup file again.
                    gp_filebackup()
                    gridReminder.PerformAction(UltraGridAction.DeleteRows)


                Case "INVOICE"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuBillingInvoiceReview").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then
                        frmInvRev.DefInstance.MdiParent = frmMain.DefInstance
                    End If
                    ' The checkbox is set before Show and the explicit refresh so the review opens
                    ' filtered to unprinted invoices.
                    frmInvRev.DefInstance.chkUnprinted.Checked = True
                    frmInvRev.DefInstance.Show()
                    frmInvRev.DefInstance.cmdRefresh_Click()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case "BILLING"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuBillingReview").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    If Not gridReminder.ActiveRow Is Nothing Then
                        ' gf_LoadMenuItem opens the billing review; filters are applied only if
                        ' that form is then loaded. The project is taken from the Index cell, and
                        ' cmdBegin_Click starts the search.
                        gf_LoadMenuItem("Billing", "mnuBillingReview")
                        If frmMain.DefInstance.IsLoaded("frmBillRev", False) Then
                            With frmBillRev.DefInstance
                                .cmbViewBy.Rows(2).Selected = True
                                .cmbViewBy.Text = gs_Project_CusLabels(0)
                                .cmbPeriod.Text = "All"
                                .cmbProject.Text = gridReminder.ActiveRow.Cells(3).Text
                                .cmbProject2.Text = CStr(gridReminder.ActiveRow.Cells(3).Value)
                                .cmdBegin_Click()
                            End With
                        End If
                    End If
                Case "TIMEENTRY"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuSheetView").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If

                    ' Shows the time card for the employee in the Index cell with time frame
                    ' "All", then filters the grid to ApprovalStatus 1; any error while applying
                    ' the filter is ignored.
                    With frmTimeCard.DefInstance
                        Dim strEmpID As String
                        strEmpID = gridReminder.ActiveRow.Cells(3).Text
                        If Not gb_NonMdi Then
                            .MdiParent = frmMain.DefInstance
                        End If
                        .Show()
                        .cmbViewBy.Text = gs_Employee_CusLabels(0)
                        .cmbEmp.Text = strEmpID
                        Try
                            .cmbTimeFrame.Text = "All"
                            .cmdRefresh_Click()
                            .gridTE.Rows.ColumnFilters("ApprovalStatus").FilterConditions.Add(FilterComparisionOperator.Equals, "1")
                            .BringToFront()
                        Catch ex As Exception

                        End Try
                    End With

                Case "EXPENSELOG"
                    If Not frmMain.DefInstance.MainMenu.Tools("mnuProjectsExpense").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    Dim strEmpID As String
                    Dim strTEWherePart As String
                    Dim strFromPart As String
                    Dim strSQL As String
                    strEmpID = gridReminder.ActiveRow.Cells(3).Text
                    ' Builds its own query for the employee's status 1 expenses and fills the
                    ' expense log's DataSet directly.
                    strTEWherePart = " Where EmployeeID='" & Replace(strEmpID, "'", "''") & "'" & " AND ApprovalStatus = 1"
                    strFromPart = "SELECT * FROM ExpenseLog"
                    strSQL = strFromPart & strTEWherePart & ";"
                    With frmExpLog.DefInstance
                        If Not gb_NonMdi Then
                            .MdiParent = frmMain.DefInstance
                        End If
                        .Show()
                        ' Existing "DataEL" rows are cleared first because Fill into an existing
                        ' table adds to what is already there.
                        If Not (.f_dsExpenseLog.Tables("DataEL") Is Nothing) Then
                            .f_dsExpenseLog.Tables("DataEL").Clear()
                        End If
                        .cmbViewBy.Text = "Employee"
                        .cmbEmp.Text = strEmpID
                        .f_daExpenseLog.SelectCommand.CommandText = strSQL
                        .f_daExpenseLog.SelectCommand.Connection = cnGlobal
                        .f_daExpenseLog.Fill(.f_dsExpenseLog, "DataEL")
                        .gridEl.Rows(0).Activated = True
                        .gridEl.Rows(0).Selected = True
                    End With
                ' For the project group, Index holds the first project ID due today, so only that
                ' project is found.
                Case "PROJECT"
                    If Not frmMain.DefInstance.MainMenu.Tools("menuProject").SharedProps.Enabled Then
                        MsgBox("You do not have proper permission to open this screen", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "BillQuick")
                        Exit Sub
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    If Not gb_NonMdi Then
                        frmProject.DefInstance.MdiParent = frmMain.DefInstance
                    End If
                    frmProject.DefInstance.Show()
                    CType(frmProject.DefInstance.TB.Tools("kSearch"), TextBoxTool).Text = gridReminder.ActiveRow.Cells(3).Text
                    frmProject.DefInstance.fp_FindRow()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    Application.DoEvents()
            End Select
        Catch ex As Exception


        End Try

    End Sub

    Private Sub cmdClose_Click()
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click()
        ' Any error from the help call goes to gp_ErrHandler with the error number and its text.
        On Error GoTo Err_HandleCmdHelp
        gp_ShowHelp(83, Me)
        Exit Sub
Err_HandleCmdHelp:
        gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmReminders_cmdhelp_Click()", False, True)
    End Sub

    ''' <summary>
    ''' Removes the selected detail rows. Employee and vendor reminder tags also update the Employee
    ''' table so the reminder does not come back, while the other tags only show a notice that
    ''' nothing in the database changes. Unlike View, an explicit selection is required, and a
    ''' selected group row is expanded instead.
    ''' </summary>
    Private Sub cmdRemove_Click()
        Dim li_counter As Integer
        Dim lv_ReminderFrom As String
        Dim ls_lastemp As String
        Dim deletingRec As Boolean
        Dim err_prompt As String

        If gridReminder.Rows.Count = 0 Then
            Exit Sub
        End If
        If gridReminder.Selected.Rows.Count = 0 Then

            MsgBox(" Please click on the item that you like to remove ", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub

        End If

        If gridReminder.Selected.Rows(0).Band.Index = 0 Then
            gridReminder.Selected.Rows(0).ExpandAll()
            Exit Sub
        End If

        ' One command is configured once and reused for every UPDATE in the loop.
        Dim RemCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        deletingRec = False
        gp_cnGlobal(True)
        Dim ls_UpdateSQL As String

        With RemCmd
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            .CommandTimeout = CInt(gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
        End With
        Try
            For li_counter = 0 To gridReminder.Selected.Rows.Count - 1
                ls_lastemp = gridReminder.Selected.Rows(li_counter).Cells(3).Text.Trim
                lv_ReminderFrom = gridReminder.Selected.Rows(li_counter).Cells(2).Text.Trim
                Select Case UCase(lv_ReminderFrom)
                    ' Both tags live in the Employee table, so switching EmpReminderOnOff off
                    ' removes the row from fp_getEmpReminder's results on later refreshes.
                    Case "EMPLOYEE", "VENDOR"
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ls_UpdateSQL = "UPDATE Employee "
                        ls_UpdateSQL = ls_UpdateSQL & "SET EmpReminderOnOff = 0 "
                        ls_UpdateSQL = ls_UpdateSQL & "WHERE EmployeeID = '" & Replace(ls_lastemp, "'", "''") & "';"
                        RemCmd.CommandText = ls_UpdateSQL
                        RemCmd.ExecuteNonQuery()
                        Windows.Forms.Cursor.Current = Cursors.Default

                    ' Clearing the date and the EmpLoadReminder flag takes the record out of
                    ' fp_getNextImpDate's filter.
                    Case "VENDOR-R"
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ls_UpdateSQL = "UPDATE Employee "
                        ls_UpdateSQL = ls_UpdateSQL & "SET EmpNextImpDate = Null, EmpLoadReminder = 0 "
                        ls_UpdateSQL = ls_UpdateSQL & "WHERE EmployeeID = '" & Replace(ls_lastemp, "'", "''") & "';"
                        RemCmd.CommandText = ls_UpdateSQL
                        RemCmd.ExecuteNonQuery()
                        Windows.Forms.Cursor.Current = Cursors.Default

                    Case "BACKUP"
                        err_prompt = " The item will be removed from the list for now. However," & vbLf
                        err_prompt = err_prompt & " you still need to backup the data file." & vbLf
                        ' deletingRec is shared by all notice cases, so only the first notice in a
                        ' removal is shown; selecting a Backup row and a Billing row shows only
                        ' the backup message.
                        If Not deletingRec Then
                            MsgBox(err_prompt, MsgBoxStyle.Information, "Message")
                            deletingRec = True
                        End If

                    Case "INVOICE"
                        err_prompt = " The item will be removed from the list for now. However," & vbLf
                        err_prompt = err_prompt & " unprinted invoices will NOT be marked as printed." & vbLf
                        If Not deletingRec Then
                            MessageBox.Show(err_prompt, "Message", MessageBoxButtons.OK)
                            deletingRec = True
                        End If


                    Case "EMPLOYEE-R"
                        Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        ls_UpdateSQL = "UPDATE Employee "
                        ls_UpdateSQL = ls_UpdateSQL & "SET EmpNextImpDate = Null, EmpLoadReminder = 0 "
                        ls_UpdateSQL = ls_UpdateSQL & "WHERE EmployeeID = '" & Replace(ls_lastemp, "'", "''") & "';"
                        RemCmd.CommandText = ls_UpdateSQL
                        RemCmd.ExecuteNonQuery()
                        Windows.Forms.Cursor.Current = Cursors.Default

                    Case "BILLING"
                        err_prompt = " The item will be removed from the list for now. However," & vbLf
                        err_prompt = err_prompt & " no change will be made to the Billing Schedule" & vbLf
                        If Not deletingRec Then
                            MessageBox.Show(err_prompt, "Message", MessageBoxButtons.OK)
                            deletingRec = True
                        End If

                    Case "TIMEENTRY"
                        err_prompt = " The item will be removed from the list for now. However," & vbLf
                        err_prompt = err_prompt & " Non approved Time Entries will not be marked as Approved" & vbLf
                        If Not deletingRec Then
                            MessageBox.Show(err_prompt, "Message", MessageBoxButtons.OK)
                            deletingRec = True
                        End If

                    Case "EXPENSELOG"
                        err_prompt = " The item will be removed from the list for now. However," & vbLf
                        err_prompt = err_prompt & " Non approved Expense Entries will not be marked as Approved" & vbLf
                        If Not deletingRec Then
                            MessageBox.Show(err_prompt, "Message", MessageBoxButtons.OK)
                            deletingRec = True
                        End If

                End Select

            Next
            ' Deletes all selected rows without a prompt (see BeforeRowsDeleted); summary counts
            ' keep their old numbers until the next refresh. If an UPDATE throws, the rows stay in
            ' the grid, but earlier UPDATEs in the loop have already run.
            gridReminder.PerformAction(UltraGridAction.DeleteRows)

        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            If RemCmd IsNot Nothing Then
                RemCmd.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Formats both bands once the grid is bound. The detail band shows only the description and
    ''' the Date/Amount column; the tag, key and group columns stay hidden because View and Remove
    ''' read them by position. The group band shows only its caption, without headers.
    ''' </summary>
    Private Sub gridReminder_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridReminder.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout
            'setting the band Layout for Employee
            With .Bands(1)
                .Columns(0).Header.Caption = "Description"
                .Columns(0).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns(0).Width = 200
                .Columns(1).Header.Caption = "Date/Amount"
                .Columns(1).Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns(1).CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                .Columns(1).Width = 90
                .Columns(2).Header.Caption = "Form Name"
                .Columns(3).Header.Caption = "Index"
                .Columns(2).Hidden = True
                .Columns(3).Hidden = True
                .Columns(4).Hidden = True
            End With

            With .Bands(0)
                .Columns(0).Header.Caption = ""
                .Columns(1).Header.Caption = ""
                .Columns(0).Hidden = True
                .ColHeadersVisible = False
            End With
            With .Override
                .AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
                ' A click selects the whole row, which View and Remove rely on through
                ' Selected.Rows.
                .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect

            End With
        End With
    End Sub

    Private Sub gridReminder_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridReminder.BeforeRowsDeleted
        ' Suppresses the grid's confirmation for every deletion, including those from Remove and
        ' after a backup, which show their own messages.
        e.DisplayPromptMsg = False
    End Sub
    ''' <summary>
    ''' Writes the auto-load choice and the window placement to the registry. Bounds are saved only
    ''' in the Normal state; Maximized stores State "2" and keeps the earlier bounds; a minimized
    ''' form saves no placement.
    ''' </summary>
    Private Sub frmReminder_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Application.DoEvents()

        If CType(TB.Tools("kAutoLoad"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
            gp_SetRegistryPrefs("GENERAL", "START_REMINDER", "1")
        Else
            gp_SetRegistryPrefs("GENERAL", "START_REMINDER", "0")
        End If

        If Me.WindowState = FormWindowState.Normal Then
            gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        Me.Visible = False
        If Not (objBQInstrumentGlobal Is Nothing) Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If
        ' Resetting the cached instance makes the next DefInstance access build a new form and
        ' reload all reminders.
        DefInstance = Nothing

    End Sub

    Private Sub PopUPRem_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim ls_ExportFile As String
        ' Context-menu keys map to the same actions as the toolbar. Export writes the grid to an
        ' Excel file and opens it only when a non-empty path comes back.
        Select Case e.Tool.Key
            Case "Remove"
                Me.cmdRemove_Click()
            Case "Show"
                Me.cmdView_Click()
            Case "Export"
                ls_ExportFile = gp_SendToExcel(gridReminder)
                If Not ls_ExportFile = "" Then
                    gp_Navigate(Me, ls_ExportFile)
                End If
            Case Else
        End Select
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Dim ls_ExportFile As String
        Select Case e.Tool.Key
            Case "kHelp"
                Me.cmdHelp_Click()
            Case "kView"
                Me.cmdView_Click()
            Case "kRemove"
                Me.cmdRemove_Click()
            Case "kClose"
                Me.cmdClose_Click()
            ' The button's checked state is read only when the form closes, so a click needs no
            ' action here.
            Case "kAutoLoad"
            Case "kRefresh"
                ' Reruns every collector and rebinds, so removed rows reappear if their condition
                ' still holds.
                fp_Refresh()
            Case "kExcel"
                ls_ExportFile = gp_SendToExcel(gridReminder)
                If Not ls_ExportFile = "" Then
                    gp_Navigate(Me, ls_ExportFile)
                End If
            Case Else
        End Select
    End Sub


    Private Sub gridReminder_DoubleClickCell(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickCellEventArgs) Handles gridReminder.DoubleClickCell

        If Not gridReminder.ActiveRow Is Nothing Then
            ' Double-clicking a group row toggles it open or closed; double-clicking a detail row
            ' acts like View.
            If gridReminder.ActiveRow.Band.Index = 0 Then
                If gridReminder.ActiveRow.Expanded = True Then
                    gridReminder.ActiveRow.CollapseAll()
                Else
                    gridReminder.ActiveRow.ExpandAll()
                End If
            Else
                cmdView_Click()
            End If

        End If

    End Sub

End Class
