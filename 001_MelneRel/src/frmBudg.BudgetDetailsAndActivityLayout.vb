' Loads the budget chosen in cmbBudgetID into an activity grid and an expense grid, totals it, and
' sets how far the budget can be edited. cmbBudgetID_AfterCloseUp reloads only when the chosen
' value differs from fs_LastID. When it does, it calls fp_GetBudgetDetails. That method unbinds
' both grids and refills the BjtActivity and BjtExpense tables with one parameterized query per
' table, then rebinds them. It then refreshes the totals, applies the approval lock and attaches
' dropdowns. The activity grid's layout handler adds an unbound "total" column, and the row
' handler fills it with rate times hours.
Imports System.Drawing.Color
Imports System.Threading.Thread
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads both grids for the current cmbBudgetID value. Any runtime error jumps to L0, which
    ''' resumes grid painting before reporting.
    ''' </summary>
    Friend Sub fp_GetBudgetDetails()
        On Error GoTo L0

        ' With no rows in the combo the typed text is cleared. fs_LastID then records the
        ' resulting Value, and cmbBudgetID_AfterCloseUp compares against it.
        If cmbBudgetID.Rows.Count < 1 Then
            cmbBudgetID.Text = ""
        End If
        ' Remembers which ID was loaded, so cmbBudgetID_AfterCloseUp can skip a reload when the
        ' selection has not changed.
        fs_LastID = cmbBudgetID.Value

        ' Each BeginUpdate is paired with an EndUpdate both after the rebinding below and in the
        ' L0 handler, so painting resumes on either path.
        gridBudgetExpense.BeginUpdate()     'update the grids and unbind them so the listbox doesn't complain
        gridBudgetActivity.BeginUpdate()
        gridBudgetActivity.DataSource = Nothing
        gridBudgetExpense.DataSource = Nothing

        ' Discards any uncommitted edit on the active row, so it is not written into data being
        ' replaced.
        If gridBudgetActivity.ActiveRow IsNot Nothing Then gridBudgetActivity.ActiveRow.CancelUpdate()
        If gridBudgetExpense.ActiveRow IsNot Nothing Then gridBudgetExpense.ActiveRow.CancelUpdate()

        ' Moves cMgr to the selected combo row's index, keeping it in step with the budget being
        ' loaded.
        If Me.cmbBudgetID.SelectedRow IsNot Nothing Then
            cMgr.Position = Me.cmbBudgetID.SelectedRow.Index
        End If

        gridBudgetActivity.EventManager.SetEnabled(GridEventIds.RowActivated, True) 'enable the events again
        gridBudgetExpense.EventManager.SetEnabled(GridEventIds.RowActivated, True)
        Dim StrCmdAct As String
        'Added for changing cmbbudid
        If gs_DataProvider.ToUpper() = "SQL" Then
            ' The SQL provider gets CASE WHEN and the other provider gets IIf; both texts return
            ' the same columns, so the grid layout is identical. Employee shows EmployeeID when it
            ' is non-empty and otherwise EGID. For example, EmployeeID '' with EGID 'G1' gives
            ' 'G1'. Activity falls back from ActivityID to AGID in the same way.
            StrCmdAct = "SELECT  CASE WHEN(BudgetActivity.EmployeeID <> '') THEN BudgetActivity.EmployeeID ELSE BudgetActivity.EGID END AS Employee, " & _
                        "CASE WHEN(BudgetActivity.ActivityID <> '') THEN BudgetActivity.ActivityID ELSE BudgetActivity.AGID END AS Activity, " & _
                        "BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, " & _
                        "BudgetActivity.BADescription, BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID, " & _
                        "BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, BudgetActivity.QBLinkID, BudgetActivity.PercentComplete" & _
                        " FROM BudgetActivity WHERE BudgetActivity.BudgetID = ?"
        Else
            StrCmdAct = "SELECT  IIf(BudgetActivity.EmployeeID <> '', BudgetActivity.EmployeeID, BudgetActivity.EGID) AS Employee, " & _
                        "IIf(BudgetActivity.ActivityID <> '', BudgetActivity.ActivityID, BudgetActivity.AGID) AS Activity, " & _
                        "BudgetActivity.EmployeeID, BudgetActivity.EGID, BudgetActivity.ActivityID, BudgetActivity.AGID, " & _
                        "BudgetActivity.BADescription, BudgetActivity.BAHours, BudgetActivity.BARate, BudgetActivity.BAID, " & _
                        "BudgetActivity.BudgetID ,BudgetActivity.LastUpdated, BudgetActivity.QBLinkID, BudgetActivity.PercentComplete" & _
                        " FROM BudgetActivity WHERE BudgetActivity.BudgetID = ?"
        End If
        ' The "?" placeholder is bound by position, so the parameter list is cleared first and the
        ' single BudgetID value fills the only slot.
        dAdapterActivity.SelectCommand.CommandText = StrCmdAct
        dAdapterActivity.SelectCommand.Parameters.Clear()
        dAdapterActivity.SelectCommand.Parameters.AddWithValue("BudgetID", Convert.ToString(Me.cmbBudgetID.Value))
        ' Fill adds to an existing table, so the previous budget's rows are cleared first or they
        ' would remain in the grid.
        If Not dsBudget.Tables("BjtActivity") Is Nothing Then dsBudget.Tables("BjtActivity").Clear()
        dAdapterActivity.Fill(dsBudget, "BjtActivity")
        Me.gridBudgetActivity.DataSource = dsBudget.Tables("BjtActivity")

        ' Lets pending window messages run between the two loads.
        System.Windows.Forms.Application.DoEvents()
        Dim StrCmd As String

        If gs_DataProvider.ToUpper() = "SQL" Then
            ' Same pattern as the activity query: Expense shows ExpID when it is non-empty and
            ' otherwise XGID.
            StrCmd = "SELECT CASE WHEN(BudgetExpense.EmployeeID <> '') THEN BudgetExpense.EmployeeID ELSE BudgetExpense.EGID END AS Employee, " & _
                     "CASE WHEN(BudgetExpense.ExpID <> '') THEN BudgetExpense.ExpID ELSE BudgetExpense.XGID END AS Expense, " & _
                     "BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, BudgetExpense.XGID, " & _
                     "BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, " & _
                     "BudgetExpense.BETax1_Rate, BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, " & _
                     "BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, " & _
                     "BudgetExpense.QBLinkID, BudgetExpense.PercentComplete  " & _
                     "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"
        Else
            StrCmd = "SELECT IIf(BudgetExpense.EmployeeID <> '', BudgetExpense.EmployeeID, BudgetExpense.EGID) AS Employee, " & _
                     "IIf(BudgetExpense.ExpID <> '', BudgetExpense.ExpID, BudgetExpense.XGID) AS Expense, " & _
                     "BudgetExpense.EmployeeID, BudgetExpense.EGID, BudgetExpense.ExpID, BudgetExpense.XGID, " & _
                     "BudgetExpense.BEDescription, BudgetExpense.BEUnits, BudgetExpense.BEAmt, BudgetExpense.BEMarkup, " & _
                     "BudgetExpense.BETax1_Rate, BudgetExpense.BETax2_Rate, BudgetExpense.BETax3_Rate, " & _
                     "BudgetExpense.BudgetID, BudgetExpense.BEID, BudgetExpense.LastUpdated, " & _
                     "BudgetExpense.QBLinkID, BudgetExpense.PercentComplete  " & _
                     "FROM BudgetExpense WHERE BudgetExpense.BudgetID=?"
        End If

        OleDbDataAdapter1.SelectCommand.CommandText = StrCmd
        OleDbDataAdapter1.SelectCommand.Parameters.Clear()
        OleDbDataAdapter1.SelectCommand.Parameters.AddWithValue("BudgetID", Convert.ToString(Me.cmbBudgetID.Value))

        ' Cleared before Fill for the same reason as BjtActivity.
        If Not dsBudget.Tables("BjtExpense") Is Nothing Then dsBudget.Tables("BjtExpense").Clear()
        OleDbDataAdapter1.Fill(dsBudget, "BjtExpense")
        Me.gridBudgetExpense.DataSource = dsBudget.Tables("BjtExpense")

        ' After the form has loaded, the first row of each grid is scrolled into view and
        ' activated while all grid events are off. This keeps row-activation handlers from firing
        ' during the selection. Empty grids are left without an active row.
        If fb_isFormLoaded Then
            With gridBudgetActivity
                .EventManager.AllEventsEnabled = False
                If .Rows.Count > 0 Then
                    .ActiveRowScrollRegion.ScrollRowIntoView(.Rows(0))
                    .Rows(0).Activated = True
                End If
                .EventManager.AllEventsEnabled = True
            End With
            With gridBudgetExpense
                .EventManager.AllEventsEnabled = False
                If .Rows.Count > 0 Then
                    .ActiveRowScrollRegion.ScrollRowIntoView(.Rows(0))
                    .Rows(0).Activated = True
                End If
                .EventManager.AllEventsEnabled = True
            End With
        End If

        gridBudgetExpense.EndUpdate()   're-bind the grids
        gridBudgetActivity.EndUpdate()

        ' The totals are recomputed after the grids are rebound and painting resumes.
        System.Windows.Forms.Application.DoEvents()
        fp_BudgetActivityTotal()
        fp_BudgetExpenseTotal()
        fp_BudgetTotal()

        ' The lock is applied only when gbAllowUpdPostedBudg is false; otherwise the grids and
        ' tools keep their current state. A checked chkApprove makes both grids read-only and
        ' disables saving, deleting, approving and mskMisc.
        If Not gbAllowUpdPostedBudg Then
            'if budget is app/released, set grids to read-only
            If chkApprove.CheckState = CheckState.Checked Then
                gridBudgetActivity.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
                gridBudgetExpense.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
                TB.Tools.Item("kSave").SharedProps.Enabled = False  'disable Save button
                chkApprove.Enabled = False
                TB.Tools.Item("kDelete").SharedProps.Enabled = False
                TB.Tools.Item("kDeleteBudget").SharedProps.Enabled = False
                mskMisc.Enabled = False
            Else    'if budget is Not app/released, set grids editable
                gridBudgetActivity.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True
                gridBudgetExpense.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True
                ' Save follows gbAllowUpdate rather than being enabled unconditionally.
                TB.Tools.Item("kSave").SharedProps.Enabled = gbAllowUpdate   'enable Save button
                chkApprove.Enabled = True
                ' The delete tools are enabled only when the matching gi_BudgetSec entry equals 1;
                ' otherwise they keep whatever state they already had.
                If gi_BudgetSec(4) = 1 Then TB.Tools.Item("kDelete").SharedProps.Enabled = True
                If gi_BudgetSec(2) = 1 Then TB.Tools.Item("kDeleteBudget").SharedProps.Enabled = gbAllowDeleteBudg
                mskMisc.Enabled = True
            End If
        End If

        ' The schema is read into "BudgSch" only on the load that happens before fb_isFormLoaded
        ' is set, and only if dAdapterGen exists.
        If Not fb_isFormLoaded Then
            If Not dAdapterGen Is Nothing Then dAdapterGen.FillSchema(dsBudget, SchemaType.Source, "BudgSch")
        End If

        ' Dropdowns are attached only for users allowed to update, so read-only users see plain
        ' columns.
        If gbAllowUpdate Then fp_AttachDropDowns()

        'Display Functional Info
        If cmbFS.Text <> "" Then Call cmbFS_AfterCloseUp(cmbFS, System.EventArgs.Empty)
        If cmbEFS.Text <> "" Then Call cmbEFS_AfterCloseUp(cmbEFS, System.EventArgs.Empty)

        Exit Sub
' On failure, painting resumes and the dropdowns are reattached so the grids stay usable. Error 91
' (object variable not set) with a blank budget ID is treated as the empty-selection case and
' exits silently. Every other error is reported, and the cursor is reset.
L0:
        gridBudgetExpense.EndUpdate()   're-bind the grids
        gridBudgetActivity.EndUpdate()
        If gbAllowUpdate Then fp_AttachDropDowns()
        If Err.Number = 91 And cmbBudgetID.Text.Trim = "" Then Exit Sub
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudget_fp_GetBudgetDetails()", False, True)
        Cursor.Current = Cursors.Default
        Exit Sub
    End Sub


    ''' <summary>
    ''' Asks the database for the sum of BARate × BAHours for the current budget, grouped by
    ''' BudgetID and filtered by HAVING, so only saved rows count. For example, 2 hours at 50 plus 3
    ''' hours at 40 gives 220, shown as currency with DecimalPlaces digits.
    ''' </summary>
    Public Sub fp_BudgetActivityTotal()
        Dim comADO As OleDb.OleDbCommand
        Try
            ' Runs before the command below uses cnGlobal.
            gp_cnGlobal(True)

            Dim lstr_sql As String
            Dim LdblTotal As Double

            'Calculate total BudgetActivity
            lstr_sql = "SELECT Sum(BudgetActivity.BARate*BudgetActivity.BAHours) AS ActivityTotal"
            lstr_sql = lstr_sql & " FROM BudgetActivity"
            lstr_sql = lstr_sql & " GROUP BY BudgetActivity.BudgetID"
            ' The budget ID is passed through gf_CleanString before being placed inside the quoted
            ' literal.
            lstr_sql = lstr_sql & " HAVING (((BudgetActivity.BudgetID)='" & gf_CleanString(Me.cmbBudgetID.Value) & "'));"


            comADO = New OleDb.OleDbCommand(lstr_sql, cnGlobal)
            ' With no matching rows, ExecuteScalar returns Nothing, which converts to 0 in the
            ' Double.
            LdblTotal = comADO.ExecuteScalar

            ' A total of zero or less is displayed as a zero currency amount.
            If LdblTotal > 0 Then
                lblActivityTot.Text = FormatCurrency(LdblTotal, DecimalPlaces)
            Else
                lblActivityTot.Text = FormatCurrency("0", DecimalPlaces)
            End If

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' On an exception the label keeps its previous text.
            gp_ExceptionHandler(ex, False, True)

        End Try
        comADO = Nothing
    End Sub


    ''' <summary>
    ''' Reloads only when the closed-up combo holds rows and its value differs from fs_LastID, so
    ''' reopening the list without a change runs no queries.
    ''' </summary>
    Friend Sub cmbBudgetID_AfterCloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBudgetID.AfterCloseUp
        If cmbBudgetID.Rows.Count < 1 Then Exit Sub

        On Error GoTo L0

        If fs_LastID <> cmbBudgetID.Value Then
            ' Choosing a different ID ends add-new-estimate mode.
            fbIsInAddNewEstimateMode = False

            ' A SelectedRow of Nothing means the typed value matched no row, so a warning is shown
            ' and nothing is reloaded.
            If cmbBudgetID.SelectedRow Is Nothing Then
                System.Windows.Forms.MessageBox.Show("Please enter a valid ID.", "Warning", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            cMgr.Position = cmbBudgetID.SelectedRow.Index

            ' DoEvents lets the wait cursor appear before the loading starts.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            fp_GetBudgetDetails()
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        Exit Sub
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmBudg_cmbBudgetID_Click", False, True)
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub gridBudgetActivity_BeforeColumnChooserDisplayed(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeColumnChooserDisplayedEventArgs) Handles gridBudgetActivity.BeforeColumnChooserDisplayed
        ' Hands the chooser event to gp_CustomizeColChooserDialog together with 200 and the form
        ' name.
        gp_CustomizeColChooserDialog(e, 200, Me.Name)
    End Sub


    ''' <summary>
    ''' Configures the activity grid once its columns exist: single-column sorting on header click,
    ''' a new-row template at the bottom, and cell-change update mode.
    ''' </summary>
    Private Sub gridBudgetActivity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridBudgetActivity.InitializeLayout
        With gridBudgetActivity.DisplayLayout
            .Override.HeaderClickAction = HeaderClickAction.SortSingle
            .Override.AllowAddNew = AllowAddNew.TemplateOnBottom
        End With
        gridBudgetActivity.UpdateMode = UpdateMode.OnCellChange

        With gridBudgetActivity.DisplayLayout.Bands(0)
            'Set empID and actID Captions
            .Columns("Employee").Header.Caption = gs_Employee_CusLabels(0)
            .Columns("Employee").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Employee").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Employee").Header.VisiblePosition = 0

            .Columns("Activity").Header.Caption = gs_ActivityCode_CusLabels(0)
            .Columns("Activity").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Activity").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("Activity").Header.VisiblePosition = 1

            ' The raw ID columns are hidden but still get captions and widths below, which matter
            ' if they are shown through the column chooser.
            .Columns("ActivityID").Hidden = True
            .Columns("EmployeeID").Hidden = True
            .Columns("AGID").Hidden = True
            .Columns("EGID").Hidden = True
            .Columns("BAID").Hidden = True
            .Columns("QBLinkID").Hidden = True
            .Columns("BudgetID").Hidden = True
            .Columns("LastUpdated").Hidden = True

            .Columns("EmployeeID").Header.Caption = "   Emp ID"
            .Columns("Employeeid").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("EGID").Header.Caption = "EG ID"
            .Columns("EGID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

            .Columns("BADescription").Header.Caption = "Description"
            .Columns("BADescription").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("BADescription").MaxLength = 100

            .Columns("ActivityID").Header.Caption = "AC"
            .Columns("ActivityID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("AGID").Header.Caption = "AGID"
            .Columns("AGID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

            .Columns("BAHours").Header.Caption = "Hrs"
            .Columns("BAHours").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            ' "n" and "c" are standard numeric and currency format strings, applied through
            ' BQNumberFormatInfo.
            .Columns("BAHours").Format = "n"
            .Columns("BAHours").FormatInfo = BQNumberFormatInfo

            .Columns("BARate").Header.Caption = "Rate"
            .Columns("BARate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("BARate").Format = "c"
            .Columns("BARate").FormatInfo = BQNumberFormatInfo
            .Columns("BARate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

            ' "total" is not in the query. It is an unbound Decimal column filled for each row in
            ' gridBudgetActivity_InitializeRow.
            .Columns.Add("total")
            .Columns("total").Header.Caption = "Amount"
            .Columns("total").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("total").DataType = GetType(Decimal)
            .Columns("total").Format = "c"
            .Columns("total").FormatInfo = BQNumberFormatInfo
            .Columns("total").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

            ' PercentComplete is fetched and formatted but hidden.
            .Columns("PercentComplete").Hidden = True
            .Columns("PercentComplete").Header.Caption = "% Done"
            .Columns("PercentComplete").Format = "n"
            .Columns("PercentComplete").FormatInfo = BQNumberFormatInfo

        End With

        With e.Layout.Bands(0)
            .Columns("Employee").Width = 130
            .Columns("Activity").Width = 130
            .Columns("EmployeeID").Width = 130
            .Columns("EGID").Width = 60
            .Columns("BADescription").Width = 180
            .Columns("ActivityID").Width = 75
            .Columns("AGID").Width = 60
            .Columns("BAHours").Width = 45
            .Columns("BARate").Width = 50
            .Columns("Total").Width = 65
            .Columns("PercentComplete").Width = 40
        End With

        ' The colour scheme call differs in one flag depending on gbAllowUpdate.
        If gbAllowUpdate Then
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Else
            gp_SetColorScheme(sender, False, False, True, False, 10, 0)
        End If
        Dim strP As String
        strP = "BAHours,BARate,total"
        ' Sets summaries for hours, rate and total, passing a second list that names BARate and
        ' total.
        gp_SetGridSummary(strP, gridBudgetActivity, False, "BARate,total")
    End Sub


    ''' <summary>
    ''' Fills the unbound total as rate × hours for each initialized row, treating a null or blank
    ''' rate or hours as 0. For example, rate 75.5 and hours 4 gives 302, formatted with
    ''' DecimalPlaces digits. Rows with a blank BAID are skipped.
    ''' </summary>
    Private Sub gridBudgetActivity_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridBudgetActivity.InitializeRow
        On Error GoTo L0
        If Trim(e.Row.Cells("BAID").Text) = "" Then Exit Sub
        ' AfterCellUpdate is off while total is written, so this computed value does not trigger
        ' the cell-update handler.
        gridBudgetActivity.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, False)
        Dim ldecBAAmount, ldecBAHours, ldecBARate As Decimal

        'BA Amount = BA Rate x BA Hours
        If IsDBNull(e.Row.Cells("BARate").Value) Or Trim(e.Row.Cells("BARate").Text & "") = "" Then
            ldecBARate = CDec(0)
        Else
            ldecBARate = e.Row.Cells("BARate").Value
        End If

        If IsDBNull(e.Row.Cells("BAHours").Value) Or Trim(e.Row.Cells("BAHours").Text & "") = "" Then
            ldecBAHours = CDec(0)
        Else
            ldecBAHours = e.Row.Cells("BAHours").Value
        End If

        ldecBAAmount = ldecBARate * ldecBAHours
        e.Row.Cells("total").Value = FormatNumber(ldecBAAmount, DecimalPlaces)
        gridBudgetActivity.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
        Exit Sub
' AfterCellUpdate is re-enabled on error too, so one failing row does not leave the event off.
L0:
        gp_ErrHandler(Err.Number, ErrorToString(), "gridBudgetActivity_InitializeRow", False, False)
        gridBudgetActivity.EventManager.SetEnabled(GridEventIds.AfterCellUpdate, True)
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Assigns lookup lists to the ID columns of both grids; EmployeeDropDown, dropdownEmpID and
    ''' dropdownEmpGroup are shared by both grids. The columns must already exist, so this runs
    ''' after fp_GetBudgetDetails has rebound the grids, including from its error handler.
    ''' </summary>
    Private Sub fp_AttachDropDowns()
        Dim lband As UltraWinGrid.UltraGridBand
        lband = gridBudgetActivity.DisplayLayout.Bands(0)
        lband.Columns("Activity").ValueList = ActivityDropDown
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("Employee").ValueList = EmployeeDropDown
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("EmployeeID").ValueList = dropdownEmpID
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("EGID").ValueList = dropdownEmpGroup
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("ActivityID").ValueList = dropdownActivity
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("AGID").ValueList = dropdownAG

        ' The expense grid gets its own lists for Expense, ExpID and XGID, plus the same shared
        ' employee lists.
        lband = gridBudgetExpense.DisplayLayout.Bands(0)
        lband.Columns("Expense").ValueList = ExpenseDropDown
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("Employee").ValueList = EmployeeDropDown
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("EmployeeID").ValueList = dropdownEmpID
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("EGID").ValueList = dropdownEmpGroup
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("ExpID").ValueList = dropdownExpense
        System.Windows.Forms.Application.DoEvents()
        lband.Columns("XGID").ValueList = dropdownExpenseGroup
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
