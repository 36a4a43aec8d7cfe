' Drives the budget form's expense grid: it checks each row before it is committed, writes added,
' changed or deleted rows to the database through OleDbDataAdapter1, recalculates the budget
' totals and writes an event-log entry after each save. Control runs in a fixed order.
' BeforeRowUpdate validates and keys the row, AfterRowUpdate or AfterRowsDeleted sends it to the
' database, and InitializeRow works out per-row amounts with grid events switched off. The grid
' handlers share the dsBudget dataset and the flags mdlGDecl.gb_AddNewinProgress and
' fbIsAddNewMode. The remaining handlers set captions, widths, hidden columns and an "_Add New
' ..." first row for the lookup drop-downs and combos.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmBudg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after rows are removed from the grid. Only rows in the Deleted state are sent to the
    ''' database here, so pending additions and edits stay unsaved until their own row update.
    ''' </summary>
    Private Sub gridBudgetExpense_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBudgetExpense.AfterRowsDeleted
        On Error GoTo ErrorHandler
        ' The HasChanges guard skips the adapter call when nothing was deleted. Select with an
        ' empty filter and sort returns just the deleted rows, and Update writes only that array.
        If dsBudget.HasChanges(DataRowState.Deleted) Then
            OleDbDataAdapter1.Update(dsBudget.Tables("BjtExpense").Select("", "", DataViewRowState.Deleted))
        End If
        fp_BudgetActivityTotal()
        fp_BudgetExpenseTotal()   ' Calculates all the Statistics part. This routine also calculates the summary column's totals 
        fp_BudgetTotal()
        ' The log line joins user ID, "Budget", "Modify" and the selected budget ID, separating
        ' each field with "~", Chr(246), "~".
        Call mdlDrabevia.WriteToEventLogFile(mdlSecurity.gs_UserID & "~" & Chr(246) & "~" & "Budget" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & cmbBudgetID.Text.Trim)
        Exit Sub
ErrorHandler:
        ' Any failure above is handed to the shared error handler with this routine's name, and
        ' the cursor is put back to the default.
        Call mdlGProc.gp_ErrHandler(Err.Number, ErrorToString(), "frmBudget_" & "gridBudgetExpense_AfterRowsDeleted" & "()", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs after a grid row is committed and writes that kind of change to the database before
    ''' refreshing totals and logging.
    ''' </summary>
    Private Sub gridBudgetExpense_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles gridBudgetExpense.AfterRowUpdate
        On Error GoTo ErrorHandler

        ' While another add-new operation is in progress nothing is saved or totalled, so the row
        ' stays pending in dsBudget.
        If mdlGDecl.gb_AddNewinProgress = True Then Exit Sub
        ' fbIsAddNewMode decides which rows are written: only Added rows in add mode, otherwise
        ' only ModifiedCurrent rows. A change of the other kind waits for a later call.
        If fbIsAddNewMode Then
            OleDbDataAdapter1.Update(dsBudget.Tables("bjtExpense").Select("", "", DataViewRowState.Added))
        Else
            OleDbDataAdapter1.Update(dsBudget.Tables("bjtExpense").Select("", "", DataViewRowState.ModifiedCurrent))
        End If
        fp_BudgetExpenseTotal()
        fp_BudgetTotal()
        Call mdlDrabevia.WriteToEventLogFile(mdlSecurity.gs_UserID & "~" & Chr(246) & "~" & "Budget" & "~" & Chr(246) & "~" & "Modify" & "~" & Chr(246) & "~" & cmbBudgetID.Text.Trim)
        Exit Sub
ErrorHandler:
        Call mdlGProc.gp_ErrHandler(Err.Number, ErrorToString(), "frmBudget_" & "gridBudgetExpense_AfterRowUpdate" & "()", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Validates a row before the grid commits it. A row that fails is deleted in add mode or has
    ''' its update cancelled otherwise, so AfterRowUpdate never sees it.
    ''' </summary>
    Private Sub gridBudgetExpense_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridBudgetExpense.BeforeRowUpdate
        Dim strEmployeeID$, strXGID$, strEGID$, strExpID$, strBudgetID$

        On Error GoTo ErrHand

        If mdlGDecl.gb_AddNewinProgress = True Then Exit Sub
        ' Grid events are switched off so the BEID and BudgetID assignments below do not raise
        ' further grid events. Every exit path below switches them back on.
        gridBudgetExpense.EventManager.AllEventsEnabled = False
        ' A row with a blank BEID gets a new GUID, so every row reaching the adapter carries a
        ' key.
        If e.Row.Cells("BEID").Text.Trim = "" Then
            e.Row.Cells("BEID").Value = Guid.NewGuid
        End If

        With e.Row
            strBudgetID = Trim(.Cells("BudgetID").Text) & ""
            strExpID = Trim(.Cells("ExpID").Text) & ""
            strXGID = Trim(.Cells("XGID").Text) & ""
            strEmployeeID = Trim(.Cells("EmployeeID").Text) & ""
            strEGID = Trim(.Cells("EGID").Text) & ""

            ' A row with all five IDs blank passes unchanged. Otherwise it needs an employee or
            ' employee group, then an expense or expense group, and the first failing check wins.
            ' Example: EmployeeID "E1" with ExpID and XGID both blank shows the expense warning
            ' and rejects the row.
            If strEmployeeID = "" And strEGID = "" And strExpID = "" And _
                strXGID = "" And strBudgetID = "" Then
            ElseIf strEmployeeID = "" And strEGID = "" Then
                gridBudgetExpense.EndUpdate()
                MessageBox.Show("You must enter a value for either Employee ID or Employee Group ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo ErrorHandler
            ElseIf strExpID = "" And strXGID = "" Then
                gridBudgetExpense.EndUpdate()
                MessageBox.Show("You must enter a value for either Expense ID or Expense Group ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                GoTo ErrorHandler
            Else
                ' Only a row that passed both checks gets a blank BudgetID filled from the budget
                ' selected in cmbBudgetID.
                If Trim(.Cells("BudgetID").Text & "") = "" Then
                    .Cells("BudgetID").Value = cmbBudgetID.Value
                End If
            End If
        End With

        gridBudgetExpense.EventManager.AllEventsEnabled = True
        Exit Sub
' Rejection path reached from the validation warnings. Delete(False) removes an unsaved new row
' without a confirmation prompt, while e.Cancel keeps an existing row from being committed.
ErrorHandler:
        If fbIsAddNewMode Then
            e.Row.Delete(False)
        Else
            e.Cancel = True
        End If
        gridBudgetExpense.EventManager.AllEventsEnabled = True
        Exit Sub
ErrHand:
        ' Unexpected errors re-enable grid events first, so the grid keeps responding after the
        ' error report.
        gridBudgetExpense.EventManager.AllEventsEnabled = True
        Call mdlGProc.gp_ErrHandler(Err.Number, ErrorToString(Err.Number), "frmBudg_" & "gridBudgetExpense_BeforeRowUpdate", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets up the expense grid's columns. It adds the unbound chgAmount column and hooks up the
    ''' summary row each time the layout is initialised.
    ''' </summary>
    Private Sub gridBudgetExpense_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridBudgetExpense.InitializeLayout
        Dim vGridLayout As UltraGridLayout
        Dim vGridband As UltraGridBand

        vGridLayout = gridBudgetExpense.DisplayLayout
        ' Clicking headers sorts, and several columns can be sorted at once.
        vGridLayout.Override.HeaderClickAction = HeaderClickAction.SortMulti

        ' New expense lines are entered in a template row kept at the bottom of the grid.
        vGridLayout.Override.AllowAddNew = AllowAddNew.TemplateOnBottom
        With Me.gridBudgetExpense
            ' Commits a row on each cell change or when the grid loses focus, which is what raises
            ' BeforeRowUpdate and AfterRowUpdate above.
            .UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus
        End With

        vGridband = gridBudgetExpense.DisplayLayout.Bands(0)
        ' The two visible lookup columns take their captions from the custom label arrays and are
        ' placed first and second.
        vGridband.Columns("Employee").Header.Caption = gs_Employee_CusLabels(0)
        vGridband.Columns("Employee").Header.Appearance.TextHAlign = HAlign.Left
        vGridband.Columns("Employee").CellAppearance.TextHAlign = HAlign.Left
        vGridband.Columns("Employee").Header.VisiblePosition = 0

        vGridband.Columns("Expense").Header.Caption = gs_ExpenseCode_CusLabels(0)
        vGridband.Columns("Expense").Header.Appearance.TextHAlign = HAlign.Left
        vGridband.Columns("Expense").CellAppearance.TextHAlign = HAlign.Left
        vGridband.Columns("Expense").Header.VisiblePosition = 1

        ' The key and link columns stay in the band for validation and saving but are not shown.
        vGridband.Columns("ExpID").Hidden = True
        vGridband.Columns("EmployeeID").Hidden = True
        vGridband.Columns("XGID").Hidden = True
        vGridband.Columns("EGID").Hidden = True
        vGridband.Columns("BEID").Hidden = True
        vGridband.Columns("QBLinkID").Hidden = True
        vGridband.Columns("BudgetID").Hidden = True
        vGridband.Columns("LastUpdated").Hidden = True

        vGridband.Columns("EmployeeID").Header.Caption = "   Emp ID"

        vGridband.Columns("EGID").Header.Caption = "EG ID"
        vGridband.Columns("EGID").Header.Appearance.TextHAlign = HAlign.Left

        vGridband.Columns("ExpID").Header.Caption = "EC"
        vGridband.Columns("ExpID").Header.Appearance.TextHAlign = HAlign.Left

        vGridband.Columns("XGID").Header.Caption = "XG ID"
        vGridband.Columns("XGID").Header.Appearance.TextHAlign = HAlign.Left

        vGridband.Columns("BEDescription").Header.Caption = "Description"
        vGridband.Columns("BEDescription").Header.Appearance.TextHAlign = HAlign.Left
        ' Limits typed descriptions to 100 characters.
        vGridband.Columns("BEDescription").MaxLength = 100

        vGridband.Columns("BEUnits").Header.Caption = "Unit"
        vGridband.Columns("BEUnits").Header.Appearance.TextHAlign = HAlign.Left
        ' Numeric columns use "n" or currency "c" formats with the shared BQNumberFormatInfo, so
        ' all amounts render with the same number settings.
        vGridband.Columns("BEUnits").Format = "n"
        vGridband.Columns("BEUnits").FormatInfo = BQNumberFormatInfo

        vGridband.Columns("BEAmt").Header.Caption = "Cost"
        vGridband.Columns("BEAmt").Format = "c"
        vGridband.Columns("BEAmt").FormatInfo = BQNumberFormatInfo
        vGridband.Columns("BEAmt").CellAppearance.TextHAlign = HAlign.Left

        vGridband.Columns("BEMarkup").Header.Caption = "MU%"
        vGridband.Columns("BEMarkup").ColumnChooserCaption = "Markup Percentage"
        vGridband.Columns("BEMarkup").Format = "n"
        vGridband.Columns("BEMarkup").FormatInfo = BQNumberFormatInfo

        ' Each tax column uses the custom label at index 1 to 3 when it is not blank, else "Tax1"
        ' to "Tax3". Appending "" turns a Nothing label into an empty string so Trim does not
        ' fail.
        If (gs_ExpenseCode_CusLabels(1) & "").Trim = "" Then
            vGridband.Columns("BETax1_Rate").Header.Caption = "Tax1"
        Else
            vGridband.Columns("BETax1_Rate").Header.Caption = gs_ExpenseCode_CusLabels(1)
        End If
        If (gs_ExpenseCode_CusLabels(2) & "").Trim = "" Then
            vGridband.Columns("BETax2_Rate").Header.Caption = "Tax2"
        Else
            vGridband.Columns("BETax2_Rate").Header.Caption = gs_ExpenseCode_CusLabels(2)
        End If
        If (gs_ExpenseCode_CusLabels(3) & "").Trim = "" Then
            vGridband.Columns("BETax3_Rate").Header.Caption = "Tax3"
        Else
            vGridband.Columns("BETax3_Rate").Header.Caption = gs_ExpenseCode_CusLabels(3)
        End If

        vGridband.Columns("BETax1_Rate").Format = "n"
        vGridband.Columns("BETax2_Rate").Format = "n"
        vGridband.Columns("BETax3_Rate").Format = "n"
        vGridband.Columns("BETax1_Rate").FormatInfo = BQNumberFormatInfo
        vGridband.Columns("BETax2_Rate").FormatInfo = BQNumberFormatInfo
        vGridband.Columns("BETax3_Rate").FormatInfo = BQNumberFormatInfo

        ' Only the first tax rate is shown by default.
        vGridband.Columns("BETax2_Rate").Hidden = True
        vGridband.Columns("BETax3_Rate").Hidden = True

        ' chgAmount is an unbound grid column, so its values live in the grid rather than in the
        ' BjtExpense table and are not written by the adapter.
        vGridband.Columns.Add("chgAmount")
        vGridband.Columns("chgAmount").Header.Caption = "Amount"

        vGridband.Columns("chgAmount").DataType = GetType(Decimal)
        vGridband.Columns("chgAmount").Format = "c"
        vGridband.Columns("chgAmount").FormatInfo = BQNumberFormatInfo
        vGridband.Columns("chgAmount").CellAppearance.TextHAlign = HAlign.Left

        vGridband.Columns("PercentComplete").Header.Caption = "% Done"
        vGridband.Columns("PercentComplete").Format = "n"
        vGridband.Columns("PercentComplete").FormatInfo = BQNumberFormatInfo
        vGridband.Columns("PercentComplete").Hidden = True
        vGridband.Columns("PercentComplete").ColumnChooserCaption = "Percent Complete"

        ' Column widths in pixels. They are set even for hidden columns, so the width applies if
        ' the user shows them.
        With e.Layout.Bands(0)
            .Columns("Employee").Width = 130
            .Columns("Expense").Width = 130
            .Columns("EmployeeID").Width = 130
            .Columns("EGID").Width = 60
            .Columns("ExpID").Width = 75
            .Columns("XGID").Width = 60
            .Columns("BEDescription").Width = 180
            .Columns("BEUnits").Width = 55
            .Columns("BEAmt").Width = 60
            .Columns("BEMarkup").Width = 50
            .Columns("BETax1_Rate").Width = 45
            .Columns("BETax2_Rate").Width = 45
            .Columns("BETax3_Rate").Width = 45
            .Columns("chgAmount").Width = 65
            .Columns("PercentComplete").Width = 40
        End With

        ' The two calls differ only in the fifth argument, which follows gbAllowUpdate.
        If gbAllowUpdate Then
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Else
            gp_SetColorScheme(sender, False, False, True, False, 10, 0)
        End If
        '' Sum columns and their aggreagating columns.
        gp_SetGridSummary("BEUnits,BEAmt,chgAmount", Me.gridBudgetExpense, False, "BEAmt,chgAmount")
    End Sub

    ''' <summary>
    ''' Runs as each grid row is created or refreshed. It skips work while the grid has no rows or
    ''' when the row has no BEID yet, such as a fresh template row.
    ''' </summary>
    Private Sub gridBudgetExpense_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridBudgetExpense.InitializeRow

        ' With Resume Next, an error inside fp_TotExpAmt still falls through to the line that
        ' re-enables events.
        On Error Resume Next
        With e.Row
            If gridBudgetExpense.Rows.Count = 0 Then Exit Sub

            If Trim(e.Row.Cells("BEID").Text) = "" Then Exit Sub

            With gridBudgetExpense
                ' Events are off during fp_TotExpAmt so any cell values it sets do not fire
                ' further grid events.
                .EventManager.AllEventsEnabled = False
                fp_TotExpAmt(e.Row)
                .EventManager.AllEventsEnabled = True
            End With

        End With
    End Sub
    Private Sub mskMisc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskMisc.Enter
        mskMisc.SelectionLength = mskMisc.Text.Length + 4
    End Sub

    ''' <summary>
    ''' Copies the schema length limits of BudgSch's description and status columns onto the
    ''' matching input controls, and does nothing if that table is not loaded.
    ''' </summary>
    Private Sub fp_SetMaxLength()

        Try
            If Not dsBudget.Tables("BudgSch") Is Nothing Then
                ' A string column with no length limit reports -1. A TextBox rejects a negative
                ' MaxLength, so that case ends in the Catch message.
                txtDesc.MaxLength = dsBudget.Tables("BudgSch").Columns("BudgetGroupDesc").MaxLength
                cmbBudgStatus.MaxLength = dsBudget.Tables("BudgSch").Columns("Status").MaxLength
            End If
        Catch ex As Exception
            MessageBox.Show("Error ccured in fp_SetMaxLength: " & ex.Message & _
             vbCrLf & "(" & ex.StackTrace & ")" & vbCrLf, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the expense drop-down. By key, the loop hides every column other than ExpID and
    ''' ExpDescription, whatever else the source returns.
    ''' </summary>
    Private Sub dropdownExpense_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownExpense.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand
        Dim lnLoopCounter As Integer

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
            _GridBand = .Bands(0)
            With _GridBand
                .Columns("ExpID").Header.Caption = "ID"
                .Columns("ExpID").Width = 75
                .Columns("ExpDescription").Header.Caption = "Description"
                .Columns("ExpDescription").Width = 180
                '' Show only the ID and description columns
                For lnLoopCounter = 0 To .Columns.Count - 1
                    If Not (.Columns(lnLoopCounter).Key = "ExpID" Or .Columns(lnLoopCounter).Key = "ExpDescription") Then
                        .Columns(lnLoopCounter).Hidden = True
                    End If
                Next

            End With
        End With

        ' Like the other lookups below, it then applies the shared layout, the color scheme and a
        ' first row styled "_Add New ...".
        gp_SetGridlayout(e, False)

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(dropdownExpense, 0, "_Add New ...")

    End Sub
    ''' <summary>
    ''' Mixes key and position. Column 0 gets the width and column 2 is hidden, so this depends on
    ''' the column order of the expense group source.
    ''' </summary>
    Private Sub dropdownExpenseGroup_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownExpenseGroup.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            _GridBand = .Bands(0)

            With _GridBand
                .Columns("XGID").Header.Caption = "ID"
                .Columns("XGName").Header.Caption = "Description"
                .Columns("XGName").Width = 180
                .Columns(0).Width = 70
                .Columns(2).Hidden = True
            End With
        End With

        gp_SetGridlayout(e, False)

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(dropdownExpenseGroup, 0, "_Add New ...")
    End Sub

    ''' <summary>
    ''' Unlike the other lookups, the budget combo gets no shared layout and no "_Add New ..." row.
    ''' It hides columns 2 to 9 plus IsLocked and IsEstimate, so the source must return at least ten
    ''' columns.
    ''' </summary>
    Private Sub cmbBudgetID_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBudgetID.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        With e.Layout.Bands(0)

            .Columns(0).Header.Caption = "ID"
            ' The ID column is as wide as the combo itself.
            .Columns(0).Width = cmbBudgetID.Width
            .Columns(1).Header.Caption = "Description"
            .Columns(1).Width = 255
            .Columns(2).Hidden = True
            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
            .Columns(5).Hidden = True
            .Columns(6).Hidden = True
            .Columns(7).Hidden = True
            .Columns("IsLocked").Hidden = True
            .Columns("IsEstimate").Hidden = True
            .Columns(8).Hidden = True
            .Columns(9).Hidden = True
        End With

    End Sub
    ''' <summary>
    ''' Fund-source-style combo addressed purely by position: 0 is the ID, 1 the description, and 2
    ''' to 4 are hidden.
    ''' </summary>
    Private Sub cmbFS_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFS.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            _GridBand = .Bands(0)

            With _GridBand
                .Columns(0).Header.Caption = "ID"
                .Columns(1).Header.Caption = "Description"
                .Columns(1).Width = 250
                .Columns(2).Hidden = True
                .Columns(3).Hidden = True
                .Columns(4).Hidden = True
            End With
        End With
        gp_SetGridlayout(e, False)

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(cmbFS, 0, "_Add New ...")
    End Sub


    ''' <summary>
    ''' Employee combo laid out by position: ID, last name, first name, middle initial and title,
    ''' with columns 5 and 6 hidden. dropdownEmpID below uses the same layout.
    ''' </summary>
    Private Sub cmbEmpID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpID.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            _GridBand = .Bands(0)

            With _GridBand
                .Columns(0).Header.Caption = "ID"
                .Columns(1).Header.Caption = "Last Name"
                .Columns(2).Header.Caption = "First Name"
                .Columns(3).Header.Caption = "MI"
                .Columns(4).Header.Caption = "Title"
                .Columns(3).Width = 40
                .Columns(0).Width = 90
                .Columns(5).Hidden = True
                .Columns(6).Hidden = True
            End With
        End With

        gp_SetGridlayout(e, False)

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(cmbEmpID, 0, "_Add New ...")
    End Sub

    ''' <summary>
    ''' Same column layout as cmbEmpID, but for the drop-down used inside the expense grid.
    ''' </summary>
    Private Sub dropdownEmpID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEmpID.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            _GridBand = .Bands(0)

            With _GridBand
                .Columns(0).Header.Caption = "ID"
                .Columns(1).Header.Caption = "Last Name"
                .Columns(2).Header.Caption = "First Name"
                .Columns(3).Header.Caption = "MI"
                .Columns(4).Header.Caption = "Title"
                .Columns(5).Hidden = True
                .Columns(6).Hidden = True
                .Columns(0).Width = 90
                .Columns(3).Width = 40
            End With
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(dropdownEmpID, 0, "_Add New ...")

    End Sub

    ''' <summary>
    ''' Employee group drop-down: ID and description visible and column 2 hidden, by position.
    ''' </summary>
    Private Sub dropdownEmpGroup_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEmpGroup.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            _GridBand = .Bands(0)

            With _GridBand
                .Columns(0).Header.Caption = "ID"
                .Columns(0).Width = 70
                .Columns(1).Header.Caption = "Description"
                .Columns(1).Width = 180
                .Columns(2).Hidden = True
            End With
        End With

        gp_SetGridlayout(e, False)

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(dropdownEmpGroup, 0, "_Add New ...")

    End Sub


    ''' <summary>
    ''' Activity drop-down. Column 2 is shown as a check box for the billable flag and column 4 is
    ''' hidden.
    ''' </summary>
    Private Sub dropdownActivity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownActivity.InitializeLayout
        Dim _GridLayout As UltraGridLayout
        Dim _GridBand As UltraGridBand

        _GridLayout = e.Layout
        With _GridLayout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            _GridBand = .Bands(0)

            With _GridBand
                .Columns(0).Header.Caption = "ID"
                .Columns(0).Width = 90
                .Columns(1).Header.Caption = "Description"
                .Columns(2).Header.Caption = "Billable"
                .Columns(2).Style = ColumnStyle.CheckBox
                .Columns(2).Width = 50
                .Columns(3).Header.Caption = "Min Hrs."
                .Columns(1).Width = 180
                .Columns(3).Width = 60
                .Columns(4).Hidden = True
            End With
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        ' Add the special "add new" row to the UltraDropDown's layout
        gp_SetFirstRowStyle(dropdownActivity, 0, "_Add New ...")

    End Sub


End Class
