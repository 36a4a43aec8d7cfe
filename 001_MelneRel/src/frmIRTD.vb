' Displays the time entries and expense log entries selected by the global gs_TransactionIDs
' filter in two grids on separate tabs, and saves edits made to them. Only the activity or expense
' code and the description can be edited. The constructor calls InitializeForm, which fills a
' lookup table and an entry table in each of two DataSets through two reusable OleDbDataAdapters,
' binds the entry tables to the grids, and binds each lookup table as the dropdown on its grid's
' code column. Cell-update events check codes against the lookup tables, stamp LastUpdated and
' raise the per-grid change flags. cmdOK_Click later builds command builders over the same
' adapters to write the changes back. A shared memo form follows the active row's memo, and
' window, grid and toolbar layout are saved to the registry on close.
Imports System.Data.OleDb
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

Public Class frmIRTD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while InitializeForm fills and binds the grids; it is reset to False only when
    ''' that sequence finishes without an exception.
    ''' </summary>
    Private fb_formIsLoading As Boolean = False

    ''' <summary>
    ''' Single shared instance handed out by DefInstance; cleared in the FormClosed handler so the
    ''' next access builds a new form with freshly loaded data.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmIRTD
    ''' <summary>
    ''' True only while the DefInstance getter is running the constructor.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Becomes -1 whenever a time-entry cell update event fires, and is reset to 0 after every save
    ''' attempt; together with HasChanges, it decides whether saving or the close prompt is needed.
    ''' </summary>
    Private fi_datachange As Integer
    ''' <summary>
    ''' Same as fi_datachange, but for the expense grid.
    ''' </summary>
    Private fi_datachangeEL As Integer
    Private fi_ShiftDown As Boolean

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Shows the wait cursor before designer setup, because InitializeForm runs the database
    ''' queries inside the constructor; InitializeForm's Finally block restores the default cursor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        InitializeComponent()
        InitializeForm()
    End Sub
#End Region

    ''' <summary>
    ''' Creates the form lazily when there is none or the previous one was disposed, so callers
    ''' always get a usable window.
    ''' </summary>
    Public Shared Property DefInstance() As frmIRTD
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmIRTD()
                m_InitializingDefInstance = False
            End If
            ' Assigning to the property's own name inside Get sets the value the getter returns.
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmIRTD)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ''' <summary>
    ''' Write-only; the value is used only as the last field of the event log line written when a
    ''' save succeeds.
    ''' </summary>
    Public WriteOnly Property InvNum() As String
        Set(ByVal Value As String)
            _strInvNum = Value
        End Set
    End Property
    Dim _strInvNum As String


    ''' <summary>
    ''' For an MDI child, the WM_GETMINMAXINFO answer is rewritten so that the user cannot drag the
    ''' window smaller than MinimumSize; other messages and non-MDI use pass straight through.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim mmi As MINMAXINFO

        'Modifies the default minimum size of the form
        If IsMdiChild Then
            Select Case m.Msg
                Case WM_GETMINMAXINFO
                    ' GetLParam gives back a managed copy of the structure, so the edits below
                    ' have no effect until they are written back.
                    mmi = m.GetLParam(GetType(MINMAXINFO))
                    mmi.ptMinTrackSize.x = MinimumSize.Width
                    mmi.ptMinTrackSize.y = MinimumSize.Height

                    ' Copies the edited structure into the message's lParam memory, which Windows
                    ' reads after the base procedure returns.
                    System.Runtime.InteropServices.Marshal.StructureToPtr(mmi, m.LParam, True)
            End Select
        End If

        ' Always runs the default processing, which now sees the adjusted minimum track size.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Sets up the time-entry grid's columns. Only ActivityID and TEDescription accept edits, and
    ''' they are shaded Cornsilk to show it. Captions for project, employee and activity columns
    ''' take the first element of the custom-label arrays, so for example a project label "Job"
    ''' gives the caption "Job ID".
    ''' </summary>
    Private Sub gridTD_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTD.InitializeLayout
        Dim ssb As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        ssb.Columns("TEDate").Header.Caption = "Date"
        ssb.Columns("TEDate").CellActivation = Activation.NoEdit
        ssb.Columns("TEDate").Header.VisiblePosition = 1

        ssb.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
        ssb.Columns("ProjectID").Header.VisiblePosition = 2
        ssb.Columns("ProjectID").CellActivation = Activation.NoEdit

        ssb.Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
        ssb.Columns("EmployeeID").Header.VisiblePosition = 3
        ssb.Columns("EmployeeID").CellActivation = Activation.NoEdit

        ssb.Columns("ActivityID").Header.Caption = gs_ActivityCode_CusLabels(0) & " ID"
        ssb.Columns("ActivityID").Header.VisiblePosition = 4
        ssb.Columns("ActivityID").CellActivation = Activation.AllowEdit
        ssb.Columns("ActivityID").CellAppearance.BackColor = Color.Cornsilk

        ssb.Columns("TEDescription").Header.Caption = "Description"
        ssb.Columns("TEDescription").Header.VisiblePosition = 5
        ssb.Columns("TEDescription").CellActivation = Activation.AllowEdit
        ssb.Columns("TEDescription").CellAppearance.BackColor = Color.Cornsilk
        ssb.Columns("TEDescription").Width = 300

        ssb.Columns("TEMemoExists").Header.Caption = "Memo"
        ssb.Columns("TEMemoExists").Header.VisiblePosition = 6
        ssb.Columns("TEMemoExists").CellActivation = Activation.NoEdit
        ssb.Columns("TEMemoExists").Header.Appearance.TextHAlign = HAlign.Center
        ssb.Columns("TEMemoExists").CellAppearance.TextHAlign = HAlign.Center
        ssb.Columns("TEMemoExists").Style = ColumnStyle.CheckBox

        ssb.Columns("ProjectName").Header.Caption = gs_Project_CusLabels(0) & " Name"
        ssb.Columns("ProjectName").Header.VisiblePosition = 7
        ssb.Columns("ProjectName").CellActivation = Activation.NoEdit

        ssb.Columns("TEHours").Header.Caption = "Hrs"
        ssb.Columns("TEHours").Header.VisiblePosition = 8
        ssb.Columns("TEHours").CellActivation = Activation.NoEdit
        ' This second VisiblePosition assignment replaces the 8 set two lines up, so TEHours is
        ' placed at position 9.
        ssb.Columns("TEHours").Header.VisiblePosition = 9
        ssb.Columns("TEHours").Format = "n"
        ssb.Columns("TEHours").FormatInfo = BQNumberFormatInfo

        ssb.Columns("TEBillRate").Header.Caption = "Bill Rate"
        ssb.Columns("TEBillRate").CellActivation = Activation.NoEdit
        ssb.Columns("TEBillRate").Format = "c"
        ssb.Columns("TEBillRate").FormatInfo = BQNumberFormatInfo

        ' TEID, TEMemo and LastUpdated stay in the bound table for saving, memo display and
        ' timestamps, but are not shown.
        ssb.Columns("TEID").Hidden = True
        ssb.Columns("TEMemo").Hidden = True
        ssb.Columns("LastUpdated").Hidden = True

        ssb.Override.HeaderClickAction = HeaderClickAction.SortMulti

        ssb = Nothing

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' With the activity lookup as the ValueList and both members set to ActivityID, the cell
        ' stores and displays the bare code; the dropdown also shows description and billable
        ' columns.
        ddAC.ValueMember = "ActivityID"
        ddAC.DisplayMember = "ActivityID"
        With gridTD.DisplayLayout.Bands(0)
            .Columns("ActivityID").ValueList = ddAC
        End With

    End Sub
    ''' <summary>
    ''' Keeps an already open memo form in step with the newly activated time-entry row. The memo is
    ''' loaded as RTF first; if setting Rtf raises an error because the stored text is not RTF, it
    ''' is loaded as plain text instead.
    ''' </summary>
    Private Sub gridTD_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTD.AfterRowActivate
        If frmTimeCardMemo.IsLoaded() = True Then
            gs_MemoCall = "IRTIMEENTRYEDIT"

            On Error Resume Next
            Err.Clear()
            frmTimeCardMemo.DefInstance.txtMemo.Rtf = CStr(gridTD.ActiveRow.Cells("TEMemo").Text)
            If Err.Number <> 0 Then
                frmTimeCardMemo.DefInstance.txtMemo.Text = CStr(gridTD.ActiveRow.Cells("TEMemo").Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the tables "AC" (activity lookup), "TimeEntry" (grid rows) and "TimeEntrySchema"
    ''' (schema only, used for column lengths).
    ''' </summary>
    Dim f_dsTimeEntry As New DataSet
    ''' <summary>
    ''' Reused for both queries in fp_PopulateGrid. Its final SelectCommand, the TimeEntry query, is
    ''' the one cmdOK_Click's command builder uses to generate update statements.
    ''' </summary>
    Dim f_daTimeEntry As OleDbDataAdapter

    ''' <summary>
    ''' Loads the activity lookup and then the time entries into f_dsTimeEntry. The order matters:
    ''' the adapter keeps the last command text, and that must be the TimeEntry query for saving to
    ''' work.
    ''' </summary>
    Private Sub fp_PopulateGrid()
        Dim ls_sql As String = ""
        Dim lb_UserFilter As Boolean = False
        Try
            ' The lookup is limited to activities assigned to the current user through
            ' EmployeeControl (ControlType 2) only when employee control applies, security is on
            ' and the user is not SUPERVISOR in any letter case; otherwise it lists every active
            ' activity.
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_sql = " SELECT ActivityID, ActivityDescription, ActivityBillable "
                ls_sql &= " FROM Activity "
                ls_sql &= " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Activity.ActivityID "
                ' OleDb binds '?' placeholders by position, so the single value added below fills
                ' this slot regardless of the name given.
                ls_sql &= " WHERE (EmployeeControl.ControlType = 2 AND EmployeeControl.EmployeeID = ? )"
                lb_UserFilter = True
                ' Rows whose isInActive is 0 or NULL both count as active.
                ls_sql &= " AND (isInActive = 0 or isInActive IS NULL) "
                ls_sql &= " ORDER BY ActivityID; "
            Else
                ls_sql = "SELECT ActivityID, ActivityDescription, ActivityBillable "
                ls_sql &= "FROM Activity "
                ls_sql &= "WHERE (isInActive = 0 or isInActive IS NULL) "
                ls_sql &= "ORDER BY ActivityID; "
            End If

            f_daTimeEntry = New OleDbDataAdapter(ls_sql, cnGlobal)
            If lb_UserFilter Then
                f_daTimeEntry.SelectCommand.Parameters.AddWithValue("EmployeeID", gs_UserID)
            End If

            ' Fill appends rows to an existing table, so the lookup is emptied first to keep a
            ' second load from duplicating codes.
            If Not f_dsTimeEntry.Tables("AC") Is Nothing Then
                f_dsTimeEntry.Tables("AC").Clear()
            End If

            f_daTimeEntry.Fill(f_dsTimeEntry, "AC")
            ddAC.DataSource = f_dsTimeEntry.Tables("AC")

            ddAC.ValueMember = "ActivityID"
            ddAC.DisplayMember = "ActivityID"

            ' The whole WHERE condition is the text in gs_TransactionIDs, so this grid shows
            ' exactly the entries that filter selects.
            ls_sql = "SELECT TEID, TEDate, ProjectID, EmployeeID, ActivityID, TEDescription, "
            ls_sql &= "ProjectName, TEHours , TEBillRate, TEMemo , TEMemoExists, LastUpdated "
            ls_sql &= "FROM TimeEntry "
            ls_sql &= "WHERE " & gs_TransactionIDs & ";"

            ' The entry query has no placeholders, so the user parameter from the lookup query has
            ' to be removed before this command is run.
            f_daTimeEntry.SelectCommand.Parameters.Clear()
            f_daTimeEntry.SelectCommand.CommandText = ls_sql
            If Not f_dsTimeEntry.Tables("TimeEntry") Is Nothing Then
                f_dsTimeEntry.Tables("TimeEntry").Clear()
            End If
            f_daTimeEntry.Fill(f_dsTimeEntry, "TimeEntry")
            ' A plain Fill does not set column lengths. FillSchema loads the source schema into a
            ' separate empty table, and the description length is copied from it so the bound
            ' column carries the database limit.
            f_daTimeEntry.FillSchema(f_dsTimeEntry, SchemaType.Source, "TimeEntrySchema")
            f_daTimeEntry.MissingSchemaAction = MissingSchemaAction.Add
            f_dsTimeEntry.Tables("TimeEntry").Columns("TEDescription").MaxLength = f_dsTimeEntry.Tables("TimeEntrySchema").Columns("TEDescription").MaxLength

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the activity dropdown: short captions, a wide description, a checkbox for the
    ''' billable flag, and single-column sorting on header click.
    ''' </summary>
    Private Sub ddAC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ddAC.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        ' sender is typed as Object, so this call is resolved at run time through late binding.
        sender.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortSingle

        Dim ssb As Infragistics.Win.UltraWinGrid.UltraGridBand = ddAC.DisplayLayout.Bands(0)

        ssb.Columns("ActivityID").Header.Caption = "ID"
        ssb.Columns("ActivityDescription").Header.Caption = "Description"
        ssb.Columns("ActivityDescription").Width = 200
        ssb.Columns("ActivityBillable").Header.Caption = "Billable"
        ssb.Columns("ActivityBillable").Style = ColumnStyle.CheckBox
        ssb.Columns("ActivityBillable").Width = 50
        e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        ssb = Nothing

    End Sub
    ''' <summary>
    ''' Opens the memo form for the active time entry. A row with an empty TEID and no pending
    ''' change counts as blank and is refused. If there is no active row, the resulting exception
    ''' goes to gp_ExceptionHandler.
    ''' </summary>
    Private Sub cmdEditMemo_Click()
        Dim ls_TEID As String
        'Save the code to see whether a memo exists, if it doesn't display
        'the buttons to add a new memo, otherwise, show the memo form
        Try

            ls_TEID = gridTD.ActiveRow.Cells("TEID").Text.ToString.Trim
            If ls_TEID = "" And Not gridTD.ActiveRow.DataChanged Then
                MessageBox.Show("Cannot edit memo for a blank time entry", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                System.Windows.Forms.Application.DoEvents()
            Else
                Cursor.Current = Cursors.WaitCursor
                gs_MemoCall = "IRTIMEENTRYEDIT"
                ' The form is shown before its text is set; the expense version sets the text
                ' first and then shows the form.
                frmTimeCardMemo.DefInstance.Show()

                Try
                    ' Setting Rtf throws on text that is not RTF, so the Catch block loads the
                    ' same memo as plain text. Appending "" turns a null cell text into an empty
                    ' string.
                    frmTimeCardMemo.DefInstance.txtMemo.Rtf = gridTD.ActiveRow.Cells("TEMemo").Text & ""
                Catch ex As Exception
                    frmTimeCardMemo.DefInstance.txtMemo.Text = gridTD.ActiveRow.Cells("TEMemo").Text & ""
                End Try
                frmTimeCardMemo.DefInstance.txtMemo.Focus()
                ' Puts the caret after the last character so that typing continues the memo.
                frmTimeCardMemo.DefInstance.txtMemo.SelectionStart = Len(frmTimeCardMemo.DefInstance.txtMemo.Text)
                Cursor.Current = Cursors.Default
                System.Windows.Forms.Application.DoEvents()
            End If
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>
    ''' After a choice in the activity dropdown, and only while the time tab (index 0) is selected
    ''' and the active cell is not empty, the chosen activity's description is copied into
    ''' TEDescription. On Error Resume Next makes a missing active cell or row skip the copy
    ''' silently.
    ''' </summary>
    Private Sub ddAC_AfterCloseUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles ddAC.AfterCloseUp

        On Error Resume Next
        Dim ls_AC As String

        If uTabInvTimeExpDetails.SelectedTab.Index = 0 And Not gridTD.ActiveCell.Text = "" Then
            If Not ddAC.SelectedRow Is Nothing Then
                ls_AC = ddAC.SelectedRow.Cells("ActivityID").Text & ""
                gridTD.ActiveRow.Cells("TEDescription").Value = ddAC.SelectedRow.Cells("ActivityDescription").Text
            End If
        End If
    End Sub

    Private Sub gridTD_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridTD.KeyUp

    End Sub

    '***************************************************************
    ' Expenses Details
    '***************************************************************


    Dim f_dsExpLog As New DataSet
    ''' <summary>
    ''' Holds "EC" (expense-code lookup), "ExpLog" (grid rows) and "ExpenseEntrySchema" (schema
    ''' only); the adapter is reused exactly as f_daTimeEntry is.
    ''' </summary>
    Dim f_daExpLog As OleDbDataAdapter


    ''' <summary>
    ''' Sets up the expense grid in the same way as the time grid: ExpID and ELDescription are the
    ''' only editable, Cornsilk-shaded columns, and the amount is shown as currency.
    ''' </summary>
    Private Sub gridED_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridED.InitializeLayout
        Dim ssb As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        ssb.Columns("ELDate").Header.Caption = "Date"
        ssb.Columns("ELDate").Header.VisiblePosition = 1
        ssb.Columns("ELDate").CellActivation = Activation.NoEdit

        ssb.Columns("ProjectID").Header.Caption = gs_Project_CusLabels(0) & " ID"
        ssb.Columns("ProjectID").Header.VisiblePosition = 2
        ssb.Columns("ProjectID").CellActivation = Activation.NoEdit

        ssb.Columns("EmployeeID").Header.Caption = gs_Employee_CusLabels(0) & " ID"
        ssb.Columns("EmployeeID").Header.VisiblePosition = 3
        ssb.Columns("EmployeeID").CellActivation = Activation.NoEdit

        ssb.Columns("ExpID").Header.Caption = gs_ExpenseCode_CusLabels(0) & " ID"
        ssb.Columns("ExpID").Header.VisiblePosition = 4
        ssb.Columns("ExpID").CellActivation = Activation.AllowEdit
        ssb.Columns("ExpID").CellAppearance.BackColor = Color.Cornsilk


        ssb.Columns("ELDescription").Header.Caption = "Description"
        ssb.Columns("ELDescription").Header.VisiblePosition = 5
        ssb.Columns("ELDescription").CellActivation = Activation.AllowEdit
        ssb.Columns("ELDescription").CellAppearance.BackColor = Color.Cornsilk
        ssb.Columns("ELDescription").Width = 300

        ssb.Columns("ELMemoFlag").Header.Caption = "Memo"
        ssb.Columns("ELMemoFlag").Header.VisiblePosition = 6
        ssb.Columns("ELMemoFlag").CellActivation = Activation.NoEdit
        ssb.Columns("ELMemoFlag").Header.Appearance.TextHAlign = HAlign.Center
        ssb.Columns("ELMemoFlag").CellAppearance.TextHAlign = HAlign.Center
        ssb.Columns("ELMemoFlag").Style = ColumnStyle.CheckBox

        ssb.Columns("ELUnits").Header.Caption = "Units"
        ssb.Columns("ELUnits").Header.VisiblePosition = 7
        ssb.Columns("ELUnits").CellActivation = Activation.NoEdit

        ssb.Columns("ELChgAmt").Header.Caption = "Amount"
        ssb.Columns("ELChgAmt").CellActivation = Activation.NoEdit
        ssb.Columns("ELChgAmt").Format = "c"
        ssb.Columns("ELChgAmt").FormatInfo = BQNumberFormatInfo

        ssb.Columns("ELID").Hidden = True
        ' ExpType is hidden but stays in the table, because choosing a code in ddEC writes the
        ' code's type into it.
        ssb.Columns("ExpType").Hidden = True
        ssb.Columns("ELMemo").Hidden = True
        ssb.Columns("LastUpdated").Hidden = True

        ssb.Override.HeaderClickAction = HeaderClickAction.SortMulti

        ssb = Nothing

        With gridED.DisplayLayout.Bands(0)
            .Columns("ExpID").ValueList = ddEC
        End With

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

    End Sub
    ''' <summary>
    ''' Expense-grid counterpart of gridTD_AfterRowActivate. It reads ELMemo, with the same
    ''' RTF-then-plain-text fallback.
    ''' </summary>
    Private Sub gridED_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridED.AfterRowActivate
        If frmTimeCardMemo.IsLoaded() = True Then
            gs_MemoCall = "IREXPLOGEDIT"

            On Error Resume Next
            Err.Clear()
            frmTimeCardMemo.DefInstance.txtMemo.Rtf = CStr(gridED.ActiveRow.Cells("ELMemo").Text)
            If Err.Number <> 0 Then
                frmTimeCardMemo.DefInstance.txtMemo.Text = CStr(gridED.ActiveRow.Cells("ELMemo").Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the expense-code lookup and then the expense log into f_dsExpLog. The final
    ''' SelectCommand is left as the ExpenseLog query for cmdOK_Click to build update statements
    ''' from.
    ''' </summary>
    Private Sub fp_PopulateGridED()
        Dim ls_sql As String = ""
        Dim lb_UserFilter As Boolean = False

        Try
            If Not fb_SkipEmployeeControl And gb_SecurityOn And gb_SecurityOn And gs_UserID.ToUpper <> "SUPERVISOR" Then
                ls_sql = " SELECT ExpID, ExpDescription, ExpBillable,ExpType "
                ls_sql &= " FROM Expense "
                ls_sql &= " INNER JOIN EmployeeControl ON EmployeeControl.ControlID = Expense.ExpID "
                ' ControlType 3 selects expense-code assignments; the time grid uses 2 for
                ' activities.
                ls_sql &= " WHERE (EmployeeControl.ControlType = 3 AND EmployeeControl.EmployeeID = ? )"
                lb_UserFilter = True
                ls_sql &= " AND (isInActive = 0 or isInActive IS NULL) "
                ls_sql &= " ORDER BY ExpID; "
            Else
                ls_sql = "SELECT ExpID, ExpDescription, ExpBillable,ExpType "
                ls_sql &= "FROM Expense "
                ls_sql &= "WHERE (isInActive = 0 or isInActive IS NULL) "
                ls_sql &= "ORDER BY ExpID; "
            End If
            f_daExpLog = New OleDbDataAdapter(ls_sql, cnGlobal)
            If lb_UserFilter Then
                f_daExpLog.SelectCommand.Parameters.AddWithValue("EmployeeID", gs_UserID)
            End If

            If Not f_dsExpLog.Tables("EC") Is Nothing Then
                f_dsExpLog.Tables("EC").Clear()
            End If
            f_daExpLog.Fill(f_dsExpLog, "EC")
            ddEC.DataSource = f_dsExpLog.Tables("EC")

            ddEC.ValueMember = "ExpID"
            ddEC.DisplayMember = "ExpID"

            ' CellDataError is disabled while the rows are reloaded. The Finally block turns it
            ' back on even if loading fails.
            gridED.EventManager.SetEnabled(GridEventIds.CellDataError, False)

            ls_sql = "SELECT ELID, ELDate, ProjectID, EmployeeID, ExpID, ELDescription, ELUnits, "
            ls_sql &= " ELChgAmt, ELMemo, ELMemoFlag, LastUpdated,ExpType  "
            ls_sql &= " FROM ExpenseLog "
            ls_sql &= " WHERE " & gs_TransactionIDs
            ' Unlike the time entries, expense rows come back sorted by date.
            ls_sql &= " ORDER BY ELDate;"

            f_daExpLog.SelectCommand.Parameters.Clear()
            f_daExpLog.SelectCommand.CommandText = ls_sql
            If Not f_dsExpLog.Tables("ExpLog") Is Nothing Then
                f_dsExpLog.Tables("ExpLog").Clear()
            End If


            f_daExpLog.Fill(f_dsExpLog, "ExpLog")
            f_daExpLog.FillSchema(f_dsExpLog, SchemaType.Source, "ExpenseEntrySchema")
            f_daExpLog.MissingSchemaAction = MissingSchemaAction.Add
            ' Copies the database length of ELDescription onto the bound column, as is done for
            ' TEDescription.
            f_dsExpLog.Tables("ExpLog").Columns("ELDescription").MaxLength = f_dsExpLog.Tables("ExpenseEntrySchema").Columns("ELDescription").MaxLength
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            gridED.EventManager.SetEnabled(GridEventIds.CellDataError, True)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the memo form for the active expense row. It returns with no action when the grid is
    ''' empty or no row is active, and refuses blank rows that have an empty ELID and no pending
    ''' change.
    ''' </summary>
    Private Sub cmdEditMemoEL_Click()
        Dim ls_ELID As String

        On Error GoTo CmdMemoEL_Err

        If gridED.Rows.Count = 0 Then Exit Sub

        If gridED.ActiveRow Is Nothing Then Exit Sub
        ls_ELID = Trim(CStr(gridED.ActiveRow.Cells("ELID").Text)) & ""
        If ls_ELID = "" And Not gridED.ActiveRow.DataChanged Then
            ' Add an ExpenseLog Memo
            MessageBox.Show("Cannot edit memo on a blank entry", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            System.Windows.Forms.Application.DoEvents()
        Else
            Cursor.Current = Cursors.WaitCursor
            gs_MemoCall = "IREXPLOGEDIT"

            ' This replaces the CmdMemoEL_Err handler for the rest of the routine, so any error
            ' from here on is skipped rather than reported.
            On Error Resume Next
            Err.Clear()
            frmTimeCardMemo.DefInstance.txtMemo.Rtf = CStr(gridED.ActiveRow.Cells("ELMemo").Text)
            If Err.Number <> 0 Then
                frmTimeCardMemo.DefInstance.txtMemo.Text = CStr(gridED.ActiveRow.Cells("ELMemo").Text)
            End If


            frmTimeCardMemo.DefInstance.Show()
            frmTimeCardMemo.DefInstance.txtMemo.Focus()
            frmTimeCardMemo.DefInstance.txtMemo.SelectionStart = Len(frmTimeCardMemo.DefInstance.txtMemo.Text)
            Cursor.Current = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
        End If

        Exit Sub

        '****************************************************************************
CmdMemoEL_Err:
        ' Reached only through errors raised before the handler is switched to Resume Next above.
        gp_ErrHandler(Err.Number, Err.Description, "frmExpLog_cmdMemo_Click")
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets up the expense-code dropdown. ExpType is hidden from the list but remains available for
    ''' ddEC_AfterCloseUp to read.
    ''' </summary>
    Private Sub ddEC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles ddEC.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        sender.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortSingle

        Dim ssb As Infragistics.Win.UltraWinGrid.UltraGridBand = ddEC.DisplayLayout.Bands(0)

        ssb.Columns("ExpID").Header.Caption = "ID"
        ssb.Columns("ExpDescription").Header.Caption = "Description"
        ssb.Columns("ExpDescription").Width = 200
        ssb.Columns("ExpBillable").Header.Caption = "Billable"
        ssb.Columns("ExpBillable").Style = ColumnStyle.CheckBox
        ssb.Columns("ExpBillable").Width = 50
        ssb.Columns("ExpDescription").Header.VisiblePosition = 1
        ssb.Columns("ExpType").Hidden = True
        e.Layout.Override.HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        ssb = Nothing

    End Sub
    ''' <summary>
    ''' After a choice in the expense-code dropdown, and only while the expense tab (index 1) is
    ''' selected and the active cell is not empty, copies the code's description and type into the
    ''' active row. Errors are skipped silently.
    ''' </summary>
    Private Sub ddEC_AfterCloseUp(ByVal sender As Object, _
                ByVal e As Infragistics.Win.UltraWinGrid.DropDownEventArgs) Handles ddEC.AfterCloseUp
        On Error Resume Next
        Dim ls_EC As String
        If uTabInvTimeExpDetails.SelectedTab.Index = 1 And Not gridED.ActiveCell.Text = "" Then
            If Not ddEC.SelectedRow Is Nothing Then
                ls_EC = ddEC.SelectedRow.Cells("ExpID").Text & ""
                gridED.ActiveRow.Cells("ELDescription").Value = ddEC.SelectedRow.Cells("ExpDescription").Text
                gridED.ActiveRow.Cells("ExpType").Value = ddEC.SelectedRow.Cells("ExpType").Text
            End If
        End If

    End Sub

    Private Sub gridED_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridED.KeyUp

    End Sub

    ''' <summary>
    ''' Runs from the constructor, before Load. In order, it restores the toolbar and window state
    ''' from the registry, sets the caption, decides the employee-control rule, fills and binds both
    ''' grids, and enables both tabs. An exception stops the sequence and is reported, and the
    ''' cursor is always reset.
    ''' </summary>
    Public Sub InitializeForm()

        Try

            ' Only restores the checked state of the autofit button; the grids' AutoFitStyle is
            ' changed in chkAutoFitColumns_CheckedChanged.
            CType(TB.Tools("kAutofit"), StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFC", "false"))

            gp_SetTabs(uTabInvTimeExpDetails)

            fi_datachange = 0
            fi_datachangeEL = 0

            Cursor.Current = Cursors.WaitCursor

            ' Size and Position the form and set caption.
            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "State", "0") <> "2" Then
                Me.Top = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"))
                Me.Height = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Height", "324"))
                Me.Width = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Width", "576"))
                Me.Left = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"))
            Else
                Me.WindowState = FormWindowState.Maximized
            End If

            If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
                TB.Toolbars.Item(0).DockedPosition = DockedPosition.Bottom
            End If
            ' The caption is built from custom labels; for example, labels "Time Entry" and
            ' "Expense" give "Invoice Time Entry and Expense Details".
            Me.Text = "Invoice " & gs_TimeEntry_CusLabels(0) & " and " & gs_ExpenseLog_CusLabels(0) & " Details"

            System.Windows.Forms.Application.DoEvents()

            fb_formIsLoading = True

            ' The rule is computed here because Load fires later than the first query. With 3 paid
            ' users, or with element 11 of gi_InvRevSec equal to 1, the lookups are not filtered
            ' by user.
            fb_SkipEmployeeControl = gvi_NumOfPaidUsers < 5 OrElse CDbl(gi_InvRevSec(11)) = 1

            'Fill and position Time Entry Grid.
            fp_PopulateGrid()


            ' The tables must exist before binding, because binding fires InitializeLayout, which
            ' looks up columns by name.
            gridTD.DataSource = f_dsTimeEntry.Tables("TimeEntry")
            System.Windows.Forms.Application.DoEvents()
            gridTD.Refresh()

            fp_PopulateGridED()

            gridED.DataSource = f_dsExpLog.Tables("ExpLog")

            System.Windows.Forms.Application.DoEvents()

            gridED.Refresh()

            ' Both tab pages and their tabs are made visible and enabled only after both grids
            ' have been loaded.
            UltraTabPageControl1.Visible = True
            UltraTabPageControl1.Enabled = True
            uTabInvTimeExpDetails.Tabs("kInvTE").Enabled = True

            uTabInvTimeExpDetails.Tabs("kInvTE").Visible = True

            UltraTabPageControl2.Visible = True
            UltraTabPageControl2.Enabled = True
            uTabInvTimeExpDetails.Tabs("kInvEE").Enabled = True
            uTabInvTimeExpDetails.Tabs("kInvEE").Visible = True


            fb_formIsLoading = False
        Catch ex As System.Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Starts as True and is recomputed in InitializeForm before any query runs, and again in Load
    ''' using the same rule.
    ''' </summary>
    Dim fb_SkipEmployeeControl As Boolean = True

    ''' <summary>
    ''' Applies the saved column preferences to both grids, recomputes the employee-control rule,
    ''' and starts usage tracking, which the FormClosed handler ends.
    ''' </summary>
    Private Sub frmIRTD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridTD, gridTD.DisplayLayout.Bands(0).Columns.Count - 1, False, False)
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridED, gridED.DisplayLayout.Bands(0).Columns.Count - 1, False, False)

        If gvi_NumOfPaidUsers < 5 Then
            fb_SkipEmployeeControl = True
        ElseIf CDbl(gi_InvRevSec(11)) = 1 Then
            fb_SkipEmployeeControl = True
        Else
            fb_SkipEmployeeControl = False
        End If

        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.StartUsageTrack(Me.Name)
        End If

    End Sub

#Region "Time Details"
    ''' <summary>
    ''' Any exception from the help call is swallowed so that the toolbar click has no effect.
    ''' </summary>
    Private Sub cmdHelp_Click()

        Try
            'Call the General Help Procedure
            gp_ShowHelp(104, Me)
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves both grids' column widths, row heights and positions, and the window bounds or
    ''' maximized state, then clears DefInstance and ends usage tracking. Any error jumps to the
    ''' handler and skips the remaining steps.
    ''' </summary>
    Private Sub frmIRTD_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error GoTo frmIRTD_Form_Unload_Err

        ' A minimized window is restored first so that the Normal branch below saves real bounds,
        ' not minimized ones.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        'Time Entry Traps.
        GetRegistrySettings.gp_RegistrySetColWidths(Me, gridTD, gridTD.DisplayLayout.Bands(0).Columns.Count - 1)
        GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridTD)
        GetRegistrySettings.gp_RegistrySetColPos(Me, gridTD, gridTD.DisplayLayout.Bands(0).Columns.Count - 1)

        'Expense Log Exit Traps.
        GetRegistrySettings.gp_RegistrySetColWidths(Me, gridED, gridED.DisplayLayout.Bands(0).Columns.Count - 1)
        GetRegistrySettings.gp_RegistrySetRowHeight(Me, gridED)
        GetRegistrySettings.gp_RegistrySetColPos(Me, gridED, gridED.DisplayLayout.Bands(0).Columns.Count - 1)

        If Me.WindowState = FormWindowState.Normal Then
            ' Keep Window size and position
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Top", Me.Top)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Height", Me.Height)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Width", Me.Width)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "Left", Me.Left)
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "0")
        ElseIf Me.WindowState = FormWindowState.Maximized Then
            ' Keep Window State
            GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "State", "2")
        End If

        ' The toolbar's current docked position is saved and compared against "1" in
        ' InitializeForm on the next open.
        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "DockedPosition", TB.Toolbars.Item(0).DockedPosition)

        DefInstance = Nothing


        If Not objBQInstrumentGlobal Is Nothing Then
            objBQInstrumentGlobal.EndUsageTrack(Me.Name)
        End If

        Exit Sub

frmIRTD_Form_Unload_Err:
        'Get the error information and get outta here
        gp_ErrHandler(Err.Number, Err.Description, "frmIRTD_Form_Unload")

        Cursor.Current = Cursors.Default
    End Sub
#End Region

    ''' <summary>
    ''' Shows only ProjectID and ProjectName in a project dropdown, at fixed widths, and hides every
    ''' other column by key.
    ''' </summary>
    Private Sub dropdownProj_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)
        Dim ssb As Infragistics.Win.UltraWinGrid.UltraGridBand = e.Layout.Bands(0)

        ssb.Columns("ProjectID").Header.Caption = "Proj ID"
        ssb.Columns("ProjectID").Width = 130
        ssb.Columns("ProjectName").Header.Caption = "Name"
        ssb.Columns("ProjectName").Width = 230

        Dim i As Integer
        For i = 0 To ssb.Columns.Count - 1
            If ssb.Columns(i).Key <> "ProjectID" And ssb.Columns(i).Key <> "ProjectName" Then
                ssb.Columns(i).Hidden = True
            End If
        Next

        ssb = Nothing

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
    End Sub

#Region "Time Details"
    ' *****************************************************************************************
    '   Save all the updates made to the temporary tables to the permanent ones.
    ' *****************************************************************************************
    Private Sub cmdOK_Click()
        ' UpdateData commits any cell still in edit mode to the DataSets, so that HasChanges and
        ' the flags see it.
        gridTD.UpdateData()
        gridED.UpdateData()
        Dim cmd As OleDbCommandBuilder
        Dim cmdEL As OleDbCommandBuilder

        'Build the OleDbCommandBuilder to generate the Update, Insert and Delete SQL.
        cmd = New OleDbCommandBuilder(f_daTimeEntry)
        ' Each builder generates Insert, Update and Delete statements from its adapter's current
        ' SelectCommand, which fp_PopulateGrid and fp_PopulateGridED leave as the TimeEntry and
        ' ExpenseLog queries.
        cmdEL = New OleDbCommandBuilder(f_daExpLog)

        Try
            Dim lb_changes As Boolean = False

            ' Update is also run when the flag is -1 but HasChanges is False; in that case it
            ' finds no changed rows and writes nothing, though the save is still logged and
            ' confirmed.
            If f_dsTimeEntry.HasChanges Or fi_datachange = -1 Then
                f_daTimeEntry.Update(f_dsTimeEntry, "TimeEntry")
                lb_changes = True
            End If
            If f_dsExpLog.HasChanges Or fi_datachangeEL = -1 Then
                f_daExpLog.Update(f_dsExpLog, "ExpLog")
                lb_changes = True
            End If
            If lb_changes = True Then
                ' Logs the user, fixed action text and invoice number, with fields joined by "~"
                ' and Chr(246).
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Invoice Review~" & Chr(246) & "~Modify~" & Chr(246) & "~" & _strInvNum)
                gp_ShowConfirmMessage("", True)
            End If


        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            'Clean up the OleDbCommandBuilder object.
            cmd.Dispose()
            cmdEL.Dispose()
            ' Both flags are cleared whether or not the update succeeded. Rows that Update did not
            ' accept stay changed, so HasChanges still counts them.
            fi_datachange = 0
            fi_datachangeEL = 0
        End Try

    End Sub

    ''' <summary>
    ''' Dispatches toolbar buttons. Memo opens the memo for whichever tab is selected, and Close is
    ''' ignored while either code dropdown is open.
    ''' </summary>
    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kOK"
                cmdOK_Click()
            Case "kHelp"
                cmdHelp_Click()
            Case "kMemo"
                If uTabInvTimeExpDetails.SelectedTab Is uTabInvTimeExpDetails.Tabs("kInvTE") Then
                    cmdEditMemo_Click()
                Else
                    cmdEditMemoEL_Click()
                End If
            Case "kClose"
                If ddAC.IsDroppedDown Or ddEC.IsDroppedDown Then
                    Exit Select
                End If
                Me.Close()
            Case "kAutofit"
                chkAutoFitColumns_CheckedChanged()
        End Select
    End Sub

    ''' <summary>
    ''' On closing, saves the autofit choice, closes the memo form and commits pending cell edits.
    ''' If anything changed, it asks Yes/No/Cancel: Yes saves through cmdOK_Click, Cancel keeps the
    ''' form open, and No closes without saving.
    ''' </summary>
    Private Sub frmIRTD_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim li_ans As Integer

        GetRegistrySettings.gf_SaveRegSetting("BQ90", Me.Name, "AFC", CType(TB.Tools("kAutofit"), StateButtonTool).Checked)

        If frmTimeCardMemo.IsLoaded = True Then frmTimeCardMemo.DefInstance.Close()

        gridTD.UpdateData()
        gridED.UpdateData()
        'Check for changes in Time/Expense Entried
        If fi_datachange = -1 Or f_dsTimeEntry.HasChanges Or fi_datachangeEL = -1 Or f_dsExpLog.HasChanges Then
            li_ans = MessageBox.Show("Would you like to save the changes?", "BillQuick", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If li_ans = DialogResult.Yes Then
                cmdOK_Click()
            ElseIf li_ans = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the autofit button's state to both grids: ResizeAllColumns fits all columns to the
    ''' grid width, and None keeps their stored widths.
    ''' </summary>
    Private Sub chkAutoFitColumns_CheckedChanged()
        Dim chkAutoFitColumns As Boolean

        chkAutoFitColumns = CType(TB.Tools("kAutofit"), StateButtonTool).Checked
        If chkAutoFitColumns = True Then
            gridED.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
            gridTD.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
        Else
            gridED.DisplayLayout.AutoFitStyle = AutoFitStyle.None
            gridTD.DisplayLayout.AutoFitStyle = AutoFitStyle.None
        End If
    End Sub
#End Region

#Region "Activity Code"

    ''' <summary>
    ''' Checks a typed activity code against the AC lookup. The active row keeps the trimmed code
    ''' when it matches and is cleared otherwise; for example, " A10 " becomes "A10" if A10 is
    ''' listed.
    ''' </summary>
    Private Sub fp_ProcessActivityID(ByVal AC As String)

        'Get Activity Code data for entered Activity Code.
        Dim drACs() As DataRow
        drACs = f_dsTimeEntry.Tables("AC").Select("ActivityID='" & AC.Trim & "'")

        Dim dr As UltraGridRow
        dr = gridTD.ActiveRow

        'Look to see if Activity Code entered is valid.
        If drACs.Length > 0 Then
            dr.Cells("ActivityID").Value = AC.Trim
        Else
            dr.Cells("ActivityID").Value = ""
        End If
        dr = Nothing
    End Sub
#End Region

#Region "expence COde"
    ''' <summary>
    ''' Checks an expense code against the EC lookup. Only an unknown code is acted on, by clearing
    ''' ExpID; a known code is left exactly as typed.
    ''' </summary>
    Private Sub fp_ProcessExpenseID(ByVal EC As String)


        Dim drECs() As DataRow
        drECs = f_dsExpLog.Tables("EC").Select("ExpID='" & EC.Trim & "'")


        Dim dr As UltraGridRow
        dr = gridED.ActiveRow


        If drECs.Length > 0 Then
        Else
            dr.Cells("ExpID").Value = ""
        End If
        dr = Nothing
    End Sub
#End Region
    ''' <summary>
    ''' Drops down the activity list as soon as a letter or digit is typed in the ActivityID cell
    ''' without Alt, so the user can choose instead of typing the whole code.
    ''' </summary>
    Private Sub gridTD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridTD.KeyDown

        If gridTD.ActiveCell Is Nothing Then
            Exit Sub
        End If
        Select Case gridTD.ActiveCell.Column.Key.ToUpper

            Case "ACTIVITYID"
                ' KeyValue is a Keys code, so 48–57 are the top-row digit keys and 65–90 the
                ' letter keys, whatever the case typed.
                If Not e.Alt And (e.KeyValue >= 48 And e.KeyValue <= 58 Or e.KeyValue >= 65 And e.KeyValue <= 90 Or e.KeyValue >= 97 And e.KeyValue <= 122) Then
                    If Not gridTD.ActiveCell.DroppedDown Then
                        gridTD.ActiveCell.DroppedDown = True
                    End If

                End If
        End Select

    End Sub
    Private Sub gridED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridED.KeyDown

        If gridED.ActiveCell Is Nothing Then
            Exit Sub
        End If

        ' Same dropdown behavior for ExpID, except that Alt is not checked here.
        Select Case gridED.ActiveCell.Column.Key.ToUpper
            Case "EXPID"
                If e.KeyValue >= 48 And e.KeyValue <= 58 Or e.KeyValue >= 65 And e.KeyValue <= 90 Or e.KeyValue >= 97 And e.KeyValue <= 122 Then
                    If Not gridED.ActiveCell.DroppedDown Then
                        gridED.ActiveCell.DroppedDown = True
                    End If

                End If
        End Select

    End Sub

    ''' <summary>
    ''' Validates an ActivityID edit before it reaches the row. A blank code, or one not in the AC
    ''' lookup, cancels the update. Grid error events are turned off during the check.
    ''' </summary>
    Private Sub gridTD_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridTD.BeforeCellUpdate
        gridTD.EventManager.SetEnabled(GridEventIds.Error, False)
        gridTD.EventManager.SetEnabled(GridEventIds.CellDataError, False)

        'Make sure the data exists in the table
        If gridTD.ActiveRow Is Nothing Then
            Exit Sub
        End If

        'Code to validate the key field
        If Not gridTD.ActiveCell Is Nothing Then
            If gridTD.ActiveCell.Column.Key.ToUpper = "ACTIVITYID" Then
                If Not gridTD.ActiveRow.Cells("ActivityID").Text.Trim = "" Then

                    Dim ActivityRow() As DataRow
                    ' Single quotes are doubled for the DataTable filter, so a code O'B becomes
                    ' ActivityID='O''B'.
                    ActivityRow = f_dsTimeEntry.Tables("AC").Select("ActivityID='" & gridTD.ActiveRow.Cells("ActivityID").Text.Replace("'", "''") & "'")

                    If ActivityRow.Length > 0 Then
                    Else
                        e.Cancel = True
                    End If
                Else
                    'Else for check for empty string
                    e.Cancel = True
                End If
            End If
        End If

        gridTD.EventManager.SetEnabled(GridEventIds.Error, True)
        gridTD.EventManager.SetEnabled(GridEventIds.CellDataError, True)

        ' Set on every pass that reaches this line, whether or not the update was cancelled above.
        fi_datachange = -1

    End Sub

    ''' <summary>
    ''' Stamps the edited row's LastUpdated with the current time converted to UTC, and marks the
    ''' time grid as changed.
    ''' </summary>
    Private Sub gridTD_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridTD.AfterCellUpdate
        gridTD.ActiveRow.Cells("LastUpdated").Value = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

        fi_datachange = -1
    End Sub

#Region "Expenses Details"

    ''' <summary>
    ''' Expense counterpart of gridTD_BeforeCellUpdate: a blank ExpID, or one not in the EC lookup,
    ''' cancels the update, and quotes are doubled the same way.
    ''' </summary>
    Private Sub gridED_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles gridED.BeforeCellUpdate
        gridED.EventManager.SetEnabled(GridEventIds.Error, False)
        gridED.EventManager.SetEnabled(GridEventIds.CellDataError, False)

        'Make sure the data exists in the table
        If gridED.ActiveRow Is Nothing Then
            Exit Sub
        End If

        'Code to validate the key field
        If Not gridED.ActiveCell Is Nothing Then
            If gridED.ActiveCell.Column.Key.ToUpper = "EXPID" Then
                If Not gridED.ActiveRow.Cells("ExpID").Text.Trim = "" Then
                    Dim ActivityRow() As DataRow
                    ActivityRow = f_dsExpLog.Tables("EC").Select("ExpID='" & gridED.ActiveRow.Cells("ExpID").Text.Replace("'", "''") & "'")
                    If ActivityRow.Length > 0 Then
                    Else
                        e.Cancel = True
                    End If
                Else
                    'Else for check for empty string
                    e.Cancel = True
                End If
            End If
        End If

        gridED.EventManager.SetEnabled(GridEventIds.Error, True)
        gridED.EventManager.SetEnabled(GridEventIds.CellDataError, True)

        ' Like fi_datachange, set whether or not the update was cancelled.
        fi_datachangeEL = -1
    End Sub

    ''' <summary>
    ''' Stamps the edited expense row's LastUpdated in UTC and marks the expense grid as changed.
    ''' </summary>
    Private Sub gridED_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles gridED.AfterCellUpdate

        gridED.ActiveRow.Cells("LastUpdated").Value = System.TimeZone.CurrentTimeZone.ToUniversalTime(Now)

        fi_datachangeEL = -1

    End Sub
#End Region


End Class
