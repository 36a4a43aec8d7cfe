' Sets up the search form's category list and field list and keeps them in step with the chosen
' category. On load the form restores its position and options from the registry, fp_FillCombos
' fills the category grid with the categories the user may see, and the calling screen picks which
' row to activate. Activating a row runs gridTables_AfterRowActivate, which gates the Find tool by
' security flags and calls fp_FillFieldsCombo to read that table's column names into cmbField.
' Category numbers are shared by fp_CategoryIndex, the caller mapping in frmSearch_Load and the
' Case list in gridTables_AfterRowActivate. fs_Table, blnIsEstimate and blnIsSub carry the chosen
' table on to later steps such as cmdFind_Click.
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    'PRIVATE MEMBER VARIABLES TO HOLD THE PROPERTY SETTINGS

    Public Shared Property DefInstance() As frmSearch
        Get
            ' Builds a fresh form when none exists or the previous one was closed and disposed, so
            ' callers always get a live instance; m_InitializingDefInstance is held True only
            ' while the constructor runs.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmSearch()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmSearch)
            ' Assigning replaces the cached instance; assigning Nothing makes the next Get build a
            ' new form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub gridTables_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridTables.InitializeLayout
        ' Locks the category list to single-row, read-only selection: a click selects the whole
        ' row, a header click sorts, and rows cannot be added, deleted, edited or resized.
        With e.Layout
            With .Override
                .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
                .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
                .AllowDelete = Infragistics.Win.DefaultableBoolean.False
                .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
                .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
                .RowSelectors = Infragistics.Win.DefaultableBoolean.False
                .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
                .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
            End With

            With .Bands(0).Columns(0)
                .Width = 145
                CType(.Header, Infragistics.Win.UltraWinGrid.HeaderBase).Caption = "Data Tables"
            End With
        End With

        'Set the grid color override properties
        mdlGProc.gp_SetColorScheme(Me.gridTables, True, False, False, False, 10, 0)
        ' Colors and saved preferences are applied last, so anything they set overrides the layout
        ' defaults above.
        GetRegistrySettings.gp_GetPreferences(Me.Name, gridTables, gridTables.DisplayLayout.Bands(0).Columns.Count, False, False)
    End Sub
    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim GLastRow As Short, i As Integer, GSavedRow As Short
        Dim GLastTable As String

        ' Any failure during the load jumps to ErrorHandler, which can retry the statement that
        ' failed.
        On Error GoTo ErrorHandler

        Cursor.Current = Cursors.WaitCursor
        ' The form stays disabled while settings and lists load and is re-enabled further down or
        ' in ErrorHandler.
        Me.Enabled = False

        Call fp_AssignToolTipsSrcForm()

        'Set the grid color override properties
        mdlGProc.gp_SetColorScheme(Me.cmbMatch1, False, False, True, True, 10, 0)
        mdlGProc.gp_SetColorScheme(Me.cmbMatch2, False, False, True, True, 10, 0)
        mdlGProc.gp_SetColorScheme(Me.cmbMatch3, False, False, True, True, 10, 0)
        mdlGProc.gp_SetColorScheme(Me.cmbMatch4, False, False, True, True, 10, 0)
        mdlGProc.gp_SetColorScheme(Me.cmbMatch5, False, False, True, True, 10, 0)
        mdlGProc.gp_SetColorScheme(Me.cmbField, False, False, True, True, 10, 0)
        GetRegistrySettings.gp_GetPreferences(Me.Name, Me.gridDetails, Me.gridDetails.DisplayLayout.Bands(0).Columns.Count, False, False)
        Me.gridDetails.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        ' Window position and the options below come from the BQ90 registry section keyed by the
        ' form name; with no saved value the form opens at 0,0.
        Me.Left = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Left", "0"))
        Me.Top = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "Top", "0"))
        'Checked property must be set to toolStatusButton directly otherwise values will not be saved to the
        CType(TB.Tools("kAutoFit"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = CBool(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "AFCFilter", "True"))

        Me.frmSearch_Fill_Panel.BackColor = Color.Transparent
        Me.gbFilters.BackColor = Color.FromArgb(225, 240, 246, 254)
        Me.gbSearch.BackColor = Color.FromArgb(225, 240, 246, 254)

        ' Only a saved value of exactly "1" moves the toolbar to the bottom; any other value
        ' leaves its designed position.
        If GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "DockedPosition", "0") = "1" Then
            Me.TB.Toolbars(0).DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        End If

        ' Called before fp_FillFieldsCombo, which reads column names through cnGlobal.
        mdlGDatabase.gp_cnGlobal(True)

        ' GLastTable is later compared against category labels in fp_FillFieldsCombo; a saved
        ' value that matches no label, such as the default "Activity" when the activity label has
        ' been customized, leaves fs_Table at "Activity".
        GLastTable = CStr(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "LastTable", "Activity"))
        GLastRow = CShort(GetRegistrySettings.gf_GetRegSetting("BQ90", Me.Name, "LastRow", "0"))

        ' The category grid must be filled before a row is chosen below, since fp_RowOfCategory
        ' and Rows(GLastRow) read its rows.
        fp_FillCombos()

        ' fp_FillFieldsCombo resets fs_Table from the label, so this value is replaced a few lines
        ' on.
        fs_Table = GLastTable
        cmbField.Text = ""

        optAll.Checked = True

        Me.Enabled = True

        txtFind1.Focus()

        Call fp_FillFieldsCombo(GLastTable)

        ' The calling screen overrides the saved LastRow. These are category numbers that follow the
        ' order of fp_CategoryIndex and the Case numbers in gridTables_AfterRowActivate, so all
        ' three must change together; each is then mapped to the grid row holding that category.
        ' A caller not listed here keeps the saved row, and no caller maps to 13 (Transaction).
        GSavedRow = GLastRow
        ' -1 marks that the calling screen matched none of the cases.
        GLastRow = -1
        Select Case gsFindCalledFrom.ToUpper
            Case Is = "ACTIVITY"
                GLastRow = 0
            Case Is = "BUDGET"
                GLastRow = 1
                blnIsEstimate = False
            Case Is = "ESTIMATE"
                GLastRow = 2
                blnIsEstimate = True
            Case Is = "CLIENT"
                GLastRow = 3
            Case Is = "CLIENTCONTACT"
                GLastRow = 4
            Case Is = "EMPLOYEE"
                GLastRow = 5
                blnIsSub = False
            Case Is = "VENDOR"
                GLastRow = 6
                blnIsSub = True
            Case Is = "EXPENSE"
                GLastRow = 7
            Case Is = "EXPENSE LOG"
                GLastRow = 8
            Case Is = "SFS"
                GLastRow = 9
            Case Is = "PAYMENT"
                GLastRow = 10
            Case Is = "PROJECT"
                GLastRow = 11
            Case Is = "TIME ENTRY"
                GLastRow = 12
        End Select

        If GLastRow = -1 Then
            GLastRow = GSavedRow
        Else
            ' The grid omits categories the user may not see, so a category number is not a row
            ' number. With Budget hidden the rows run Activity, Estimate, Client, Client Contact,
            ' Employee, Vendor, so a call from VENDOR (category 6) selects row 5; if Vendor itself
            ' is hidden, the saved row is used.
            GLastRow = fp_RowOfCategory(GLastRow, GSavedRow)
        End If

        ' Activating the row raises gridTables_AfterRowActivate, which applies the security check
        ' and reloads the field list for the chosen category.
        Me.gridTables.Rows(GLastRow).Selected = True
        Me.gridTables.Rows(GLastRow).Activate()
        Me.Tag = "Search"

        ' Usage tracking starts only when the global instrumentation object exists.
        If Not objBQInstrumentGlobal Is Nothing Then objBQInstrumentGlobal.StartUsageTrack(Me.Name)

        Cursor.Current = Cursors.Default

Exit_Renamed:
        Exit Sub

ErrorHandler:

        ' This one error number is retried up to 21 times, one second apart: i starts at 0 and
        ' Resume re-runs the statement that failed, so a passing failure can clear without the
        ' user seeing a message.
        If Err.Number = -2147417848 And i < 21 Then
            i = i + 1
            Sleep(1000)
            Resume
        End If

        ' Re-enabled before any message so the form is not left disabled after a failed load.
        Me.Enabled = True

        If Err.Number = 3360 Then 'Query Too Complex
            MessageBox.Show("Query is too complex.  If you haven't already done so, try changing your Match criteria to 'Any Part of Field'.  You can also try to restrict your search engine search to a specific field, or limit the number of criteria.", "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("An unknown error has occurred.  " & "Error Num:" & Err.Number & " " & ErrorToString(), "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Cursor.Current = Cursors.Default
        ' Resume Exit_Renamed clears the error and leaves through the normal exit.
        Resume Exit_Renamed
    End Sub
    ''' <summary>
    ''' Builds the category list and the match-option lists. The category order here matches
    ''' fp_CategoryIndex, whose numbers are used in frmSearch_Load and gridTables_AfterRowActivate.
    ''' </summary>
    Private Sub fp_FillCombos()

        Dim DrCmbTable As DataRow

        Dim DtCmbTables As New DataTable
        DtCmbTables.Columns.Add("Data Tables")

        DrCmbTable = DtCmbTables.NewRow()
        Dim lArray() As String
        Dim i As Integer

        'Build the array for the Table
        i = 0
        ' Fourteen slots, one per category. Each allowed category is written to the next free
        ' slot, so hidden ones leave no gap and the unused slots at the end stay Nothing; those
        ' rows show empty text, which gridTables_AfterRowActivate ignores.
        lArray = New String(13) {}
        If Me.fb_AllowActivity = True Then lArray(i) = gs_ActivityCode_CusLabels(0) : i = i + 1
        If Me.fb_AllowBudget = True Then lArray(i) = gs_Budget_Cuslabels(0) : i = i + 1
        If Me.fb_AllowEstimate = True Then lArray(i) = gs_Estimate_Cuslabels(0) : i = i + 1
        If Me.fb_AllowClient = True Then lArray(i) = gs_Client_CusLabels(0) : i = i + 1
        If Me.fb_AllowClientContact = True Then lArray(i) = gs_ClientContact_CusLabels(0) : i = i + 1
        If Me.fb_AllowEmployee = True Then lArray(i) = gs_Employee_CusLabels(0) : i = i + 1
        If Me.fb_AllowEmployee = True Then lArray(i) = gs_Vendor_CusLabels(0) : i = i + 1
        If Me.fb_AllowExpense = True Then lArray(i) = gs_ExpenseCode_CusLabels(0) : i = i + 1
        If Me.fb_AllowExpenseLog = True Then lArray(i) = gs_ExpenseLog_CusLabels(0) : i = i + 1
        If Me.fb_AllowFeeSchedule = True Then lArray(i) = "Fee Schedule" : i = i + 1
        If Me.fb_AllowPayment = True Then lArray(i) = "Payment" : i = i + 1
        If Me.fb_AllowProject = True Then lArray(i) = gs_Project_CusLabels(0) : i = i + 1
        If Me.fb_AllowTimeEntry = True Then lArray(i) = gs_TimeEntry_CusLabels(0) : i = i + 1
        If Me.fb_AllowTransaction = True Then lArray(i) = "Transaction" : i = i + 1

        'Fill the Note Combo with the array
        With Me.gridTables
            ' Binding the fixed-size array yields one row per slot, including the trailing empty
            ' ones, so Rows(0) exists even when no category is allowed.
            .DataSource = lArray
            .ActiveRow = .Rows(0)
        End With

        'Build arrays for the Match
        Dim lArray1(2) As String
        ' All five match combos are bound to this same array instance, with the three options in
        ' this order.
        lArray1(0) = "Any Part of Field" : lArray1(1) = "Whole Field" : lArray1(2) = "Start of Field"

        'Fill the Match Combo with the array
        With Me.cmbMatch1
            .DataSource = lArray1
        End With
        With Me.cmbMatch2
            .DataSource = lArray1
        End With
        With Me.cmbMatch3
            .DataSource = lArray1
        End With
        With Me.cmbMatch4
            .DataSource = lArray1
        End With
        With Me.cmbMatch5
            .DataSource = lArray1
        End With

        ' Headers are hidden and each single column is widened to its own combo's width so the
        ' list reads as a plain dropdown.
        Me.cmbMatch1.DisplayLayout.Bands(0).ColHeadersVisible = False
        Me.cmbMatch2.DisplayLayout.Bands(0).ColHeadersVisible = False
        Me.cmbMatch3.DisplayLayout.Bands(0).ColHeadersVisible = False
        Me.cmbMatch4.DisplayLayout.Bands(0).ColHeadersVisible = False
        Me.cmbMatch5.DisplayLayout.Bands(0).ColHeadersVisible = False

        Me.cmbMatch1.DisplayLayout.Bands(0).Columns(0).Width = Me.cmbMatch1.Width
        CType(Me.cmbMatch1.DisplayLayout.Bands(0).Columns(0).Header, Infragistics.Win.UltraWinGrid.HeaderBase).Caption = ""
        Me.cmbMatch2.DisplayLayout.Bands(0).Columns(0).Width = Me.cmbMatch2.Width
        CType(Me.cmbMatch2.DisplayLayout.Bands(0).Columns(0).Header, Infragistics.Win.UltraWinGrid.HeaderBase).Caption = ""
        Me.cmbMatch3.DisplayLayout.Bands(0).Columns(0).Width = Me.cmbMatch3.Width
        CType(Me.cmbMatch3.DisplayLayout.Bands(0).Columns(0).Header, Infragistics.Win.UltraWinGrid.HeaderBase).Caption = ""
        Me.cmbMatch4.DisplayLayout.Bands(0).Columns(0).Width = Me.cmbMatch4.Width
        CType(Me.cmbMatch4.DisplayLayout.Bands(0).Columns(0).Header, Infragistics.Win.UltraWinGrid.HeaderBase).Caption = ""
        Me.cmbMatch5.DisplayLayout.Bands(0).Columns(0).Width = Me.cmbMatch5.Width
        CType(Me.cmbMatch5.DisplayLayout.Bands(0).Columns(0).Header, Infragistics.Win.UltraWinGrid.HeaderBase).Caption = ""

    End Sub
    Private Sub fp_FillFieldsCombo(ByVal GetTable As String)

        Cursor.Current = Cursors.WaitCursor

        'Default the table
        fs_Table = "Activity"

        Dim daGetFields As OleDbDataAdapter = Nothing
        Dim i As Integer

        'Set fs_Table to the readable field header
        Select Case GetTable
            Case Is = gs_ActivityCode_CusLabels(0)
                fs_Table = "Activity"
            Case Is = gs_Budget_Cuslabels(0)
                fs_Table = "Budget"
                blnIsEstimate = False
            Case Is = gs_Estimate_Cuslabels(0)
                fs_Table = "Budget"
                blnIsEstimate = True
            Case Is = gs_Client_CusLabels(0)
                fs_Table = "Client"
            Case Is = gs_ClientContact_CusLabels(0)
                fs_Table = "ClientContact"
            Case Is = gs_Employee_CusLabels(0)
                fs_Table = "Employee"
                blnIsSub = False
            Case Is = gs_Vendor_CusLabels(0)
                fs_Table = "Employee"
                blnIsSub = True
            Case Is = gs_ExpenseCode_CusLabels(0)
                fs_Table = "Expense"
            Case Is = gs_ExpenseLog_CusLabels(0)
                fs_Table = "ExpenseLog"
            Case Is = "Fee Schedule"
                fs_Table = "FeeScheduleDetail"
            Case Is = "Payment"
                fs_Table = "Payment"
            Case Is = gs_Project_CusLabels(0)
                fs_Table = "Project"
            Case Is = gs_TimeEntry_CusLabels(0)
                fs_Table = "TimeEntry"
            Case Is = "Transaction"
                fs_Table = "TransactionTable"
        End Select

        Try
            ' WHERE 1=2 matches no row, so Fill returns only the table's columns; fs_Table here is
            ' always one of the fixed names set above.
            daGetFields = New OleDbDataAdapter("SELECT * FROM " & fs_Table & " WHERE 1=2;", cnGlobal)
            dtCmbFields = Nothing
            dtCmbFields = New DataTable("Fields")
            daGetFields.Fill(dtCmbFields)

            ' Set only after the schema has been read; an exception in Fill skips it.
            fi_rsLoaded = True

            lArrayCombo = Nothing
            ' One slot per column; columns filled by an adapter have Caption equal to the column
            ' name, so the combo lists the table's field names. A table with no columns gives an
            ' empty array.
            ReDim lArrayCombo(dtCmbFields.Columns.Count - 1)
            For i = 0 To dtCmbFields.Columns.Count - 1
                lArrayCombo(i) = dtCmbFields.Columns.Item(i).Caption
            Next i

            With Me.cmbField
                .DataSource = lArrayCombo
                .DisplayLayout.Bands(0).Columns(0).Width = Me.cmbField.Width
            End With
        Catch ex As Exception
            ' Errors are reported and swallowed; fs_Table has already been switched, while
            ' cmbField keeps whatever list it had before.
            gp_ExceptionHandler(ex, False, True)
        Finally
            ' The adapter is released even when the query fails, and the wait cursor is always
            ' restored.
            If Not daGetFields Is Nothing Then daGetFields.Dispose()
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub gridTables_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTables.AfterRowActivate
        Dim blnGoodSecurity As Boolean

        ' Padding rows from fp_FillCombos have no text and are skipped, leaving the Find tool and
        ' the field list unchanged.
        If Me.gridTables.ActiveRow.Cells(0).Text = "" Then Exit Sub

        blnGoodSecurity = True

        ' The Case numbers are categories from fp_CategoryIndex, not row positions. They match the
        ' unfiltered order in fp_FillCombos.
        Select Case fp_CategoryIndex(Me.gridTables.ActiveRow.Cells(0).Text.Trim)
            ' With security on, a category is blocked when either its own flag or its main-menu
            ' flag is 0; a label not found by fp_CategoryIndex gives -1, matches no case and
            ' leaves Find enabled.
            Case 0
                If (gb_SecurityOn And (gi_ActivitySec(0) = 0 Or gi_MainSec(1) = 0)) Then blnGoodSecurity = False
            Case 1
                If (gb_SecurityOn And (gi_MainSec(5) = 0 Or gi_BudgetSec(0) = 0)) Then blnGoodSecurity = False
            Case 2
                If (gb_SecurityOn And (gi_EstimateSec(0) = 0 Or gi_MainSec(33) = 0)) Then blnGoodSecurity = False
            Case 3
                If (gb_SecurityOn And (gi_ClientSec(0) = 0 Or gi_MainSec(6) = 0)) Then blnGoodSecurity = False
            Case 4
                If (gb_SecurityOn And (gi_ClientSec(0) = 0 Or gi_MainSec(6) = 0)) Then blnGoodSecurity = False
            Case 5
                If (gb_SecurityOn And (gi_EmployeeSec(0) = 0 Or gi_MainSec(9) = 0)) Then blnGoodSecurity = False
            Case 6 'vendor
                If (gb_SecurityOn And (gi_VendorSec(0) = 0 Or gi_MainSec(29) = 0)) Then blnGoodSecurity = False
            Case 7
                If (gb_SecurityOn And (gi_ExpenseCodeSec(0) = 0 Or gi_MainSec(21) = 0)) Then blnGoodSecurity = False
            Case 8
                If (gb_SecurityOn And (gi_ExpLogSec(0) = 0 Or gi_MainSec(10) = 0)) Then blnGoodSecurity = False
            Case 9
                If (gb_SecurityOn And (gi_FeeScheduleSec(0) = 0 Or gi_MainSec(11) = 0)) Then blnGoodSecurity = False
            Case 10
                If (gb_SecurityOn And (gi_PaymentSec(0) = 0 Or gi_MainSec(14) = 0)) Then blnGoodSecurity = False
            Case 11
                If gi_ProjectSec(0) = 0 Then blnGoodSecurity = False
            Case 12
                If (gb_SecurityOn And (gi_MainSec(8) = 0 Or gi_TimeEntrySec(0) = 0)) Then blnGoodSecurity = False
            Case 13
                ' Transaction needs both the payment pair and the invoice pair; failing either one
                ' disables Find.
                If (gb_SecurityOn And (gi_PaymentSec(0) = 0 Or gi_MainSec(14) = 0)) Then blnGoodSecurity = False
                If (gb_SecurityOn And (gi_InvRevSec(0) = 0 Or gi_MainSec(13) = 0)) Then blnGoodSecurity = False
        End Select

        ' Only the Find tool is gated; the field list below is loaded whatever the result.
        Me.TB.Tools("kFind").SharedProps.Enabled = blnGoodSecurity
        Cursor.Current = Cursors.WaitCursor

        Try
            'Call the fill fields procedure
            fp_FillFieldsCombo(Me.gridTables.ActiveRow.Cells(0).Text.Trim)

            ' Clearing the field choice and selecting optAll resets the search scope each time the
            ' category changes.
            Me.cmbField.Text = ""
            Me.optAll.Checked = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Function fp_CategoryIndex(ByVal sLabel As String) As Integer
        ' Built on each call from the current custom labels in the full, unfiltered order, so the
        ' index is a category number that does not depend on which rows are shown; the vendor
        ' label, for example, returns 6. Array.IndexOf returns the first match, or -1 when the
        ' label is absent.
        Dim lLabels() As String = {gs_ActivityCode_CusLabels(0), gs_Budget_Cuslabels(0), gs_Estimate_Cuslabels(0), gs_Client_CusLabels(0), gs_ClientContact_CusLabels(0), gs_Employee_CusLabels(0), gs_Vendor_CusLabels(0), gs_ExpenseCode_CusLabels(0), gs_ExpenseLog_CusLabels(0), "Fee Schedule", "Payment", gs_Project_CusLabels(0), gs_TimeEntry_CusLabels(0), "Transaction"}
        Return Array.IndexOf(lLabels, sLabel)
    End Function
    Private Function fp_RowOfCategory(ByVal iCategory As Short, ByVal iDefault As Short) As Short
        Dim r As Integer
        ' Linear scan of the shown rows: returns the first row whose label maps to iCategory,
        ' otherwise iDefault.
        For r = 0 To Me.gridTables.Rows.Count - 1
            If fp_CategoryIndex(Me.gridTables.Rows(r).Cells(0).Text.Trim) = iCategory Then Return CShort(r)
        Next r
        Return iDefault
    End Function
    Private Sub cmdFind_Click()

        Cursor.Current = Cursors.WaitCursor

        ' An empty fs_Table falls back to Activity before searching.
        If fs_Table = "" Then fs_Table = "Activity"

        ' The result tools are enabled and Clear disabled before the search runs, so they change
        ' even if the search then fails.
        With Me.TB
            .Tools("kLoad").SharedProps.Enabled = True
            .Tools("kPrint").SharedProps.Enabled = True
            .Tools("kNewSearch").SharedProps.Enabled = True
            .Tools("kAutoFit").SharedProps.Enabled = True
            .Tools("kClear").SharedProps.Enabled = False
            .Tools("kGridFit").SharedProps.Enabled = True
            .Tools("kBestFit").SharedProps.Enabled = True
        End With

        Try
            fp_FindValues()
            Me.BringToFront()
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
            ' Finally still runs on this jump, so the cursor is reset on failure too.
            GoTo Exit_Renamed
        Finally
            Cursor.Current = Cursors.Default
        End Try
Exit_Renamed:
    End Sub
End Class
