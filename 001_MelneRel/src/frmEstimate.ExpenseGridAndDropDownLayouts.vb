' Event handlers and layout setup for the estimate form's expense grid, activity grid and their
' lookup dropdowns. The expense grid's InitializeLayout adds an unbound "chgAmount" column.
' InitializeRow then passes each keyed row to fp_TotExpAmt, and BeforeRowUpdate checks an edited
' row before it is committed. Both row handlers switch off the grid's events while they write
' cells, so those writes do not raise events back into these handlers. The KeyDown handlers open a
' lookup cell's dropdown as soon as a key is typed in it. The two currency converters and
' fp_CurrencyBinding handle moving amounts between formatted text and Decimal values.
Imports System.IO
Imports MelneRel.mdlGProc

Partial Public Class frmEstimate
    Inherits System.Windows.Forms.Form
#Region "REVISION LOG"

    'Date   Reason
    'Mar 23, 2006   1) Added the "Delete Confirmation" to Expense Grid
    '               2) Changes the AutoEdit and AllowDelete to TRUE for Activity Grid

#End Region
#Region " Windows Form Designer generated code "

#End Region

#Region " Estimate Expense - Event Procedures "

    ''' <summary>
    ''' Checks an expense row before the grid commits it, and supplies the keys the row needs. A row
    ''' with an expense ID gets a new Guid in BEID if BEID is blank, and gets the combo's BudgetID
    ''' if its own is blank, then is committed. A row without an expense ID shows a warning. In
    ''' add-new mode that row is then deleted without a prompt; otherwise the update is cancelled
    ''' and the edit stays open.
    ''' </summary>
    Private Sub gridBudgetExpense_BeforeRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles gridBudgetExpense.BeforeRowUpdate
        '*******************************************************************
        'gridBudgetExpense_BeforeRowUpdate:
        '*******************************************************************
        On Error GoTo ERROR_gridBudgetExpense_BeforeRowUpdate

        ' Leaves the row untouched while another add-new routine is filling rows in.
        If gb_AddNewinProgress Then Exit Sub

        ' Stops the cell writes below from raising grid events again; both exits re-enable events,
        ' so any new exit path must do the same.
        Me.gridBudgetExpense.EventManager.AllEventsEnabled = False 'Disable middle event

        'Assign a value to the primary key 
        If e.Row.Cells("BEID").Text.Trim = "" Then e.Row.Cells("BEID").Value = System.Guid.NewGuid

        ' Each value has "" appended so that an empty cell reads as an empty string when it is
        ' compared below.
        With e.Row
            Dim ls_BudgetNum As String = .Cells("BudgetID").Value & ""
            Dim ls_ExpID As String = Trim(.Cells("ExpID").Text) & "" 'Expense ID
            Dim ls_XGID As String = Trim(.Cells("XGID").Text) & "" 'Expense Group ID

            Dim ls_EmployeeID As String = Trim(.Cells("EmployeeID").Text) & ""
            Dim ls_EGID As String = (Trim(.Cells("EGID").Text)) & ""

            'If the new row is individually added
            If ls_EmployeeID = "" And _
                ls_EGID = "" And _
                ls_ExpID = "" And _
                ls_XGID = "" And _
                ls_BudgetNum = "" Then 'Skip
                'Do nothing
            End If

            'if emp or grp is not entered, then cancel updating, you can do nothing else
            If ls_EmployeeID = "" And _
                ls_EGID = "" Then Me.gridBudgetExpense.EndUpdate()

            ' A blank expense ID is the only case that leads to rejecting the row. For example, a
            ' row with EmployeeID "E1" and no ExpID gets the warning and then reaches the
            ' delete-or-cancel step after End With.
            If ls_ExpID = "" Then 'Must enter value
                Me.gridBudgetExpense.EndUpdate()
                MessageBox.Show("You must enter a value for Expense ID.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' A row typed into the add-row template has no BudgetID yet, so it takes the
                ' estimate picked in cmbBudgetID.
                If Trim(.Cells("BudgetID").Text & "") = "" Then
                    .Cells("BudgetID").Value = cmbBudgetID.Value
                End If

                ' Jumps over the delete-or-cancel step, so a valid row is committed with events
                ' turned back on.
                GoTo CLEAR_OBJECTS
            End If
        End With
        ' Only reached when ExpID is blank. Delete(False) removes the row without the grid's
        ' delete prompt.
        If fbIsAddNewMode Then
            e.Row.Delete(False)
        Else
            e.Cancel = True
        End If

' Both the valid path and the rejected path end here, so events are always re-enabled before the
' handler returns.
CLEAR_OBJECTS:
        Me.gridBudgetExpense.EventManager.AllEventsEnabled = True 'Enable middle event
        Exit Sub

' Events are re-enabled here as well, otherwise a runtime error would leave the grid with its
' events turned off.
ERROR_gridBudgetExpense_BeforeRowUpdate:
        Me.gridBudgetExpense.EventManager.AllEventsEnabled = True 'Enable middle event
        gp_ErrHandler(Err.Number, Err.Description, "frmEstimate_gridBudgetExpense_BeforeRowUpdate", False, True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets up the expense grid: header sorting, an add-row template at the bottom, and updates on
    ''' each cell change or loss of focus. It hides the key columns, sets captions and number
    ''' formats, adds the unbound chgAmount column, sets widths and colours, and adds summary rows.
    ''' </summary>
    Private Sub gridBudgetExpense_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridBudgetExpense.InitializeLayout
        '*******************************************************************
        'gridBudgetExpense_InitializeLayout:
        '   this sub is to init the expense grid layout 
        '   Revision log:
        '========================================================
        'Mar 22, 2005   Display the Extended Description on the spreadsheet
        '*******************************************************************
        Dim ls_SumColumns As String

        'Allow updating
        With Me.gridBudgetExpense.DisplayLayout
            ' Clicking headers can sort on more than one column.
            .Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
        End With
        ' Row updates, and so BeforeRowUpdate, fire on each cell change or loss of focus, not only
        ' when the user leaves the row.
        Me.gridBudgetExpense.UpdateMode = Infragistics.Win.UltraWinGrid.UpdateMode.OnCellChangeOrLostFocus

        With Me.gridBudgetExpense.DisplayLayout.Bands(0)
            'Visible columns
            .Columns("BEID").Hidden = True
            .Columns("QBLinkID").Hidden = True
            .Columns("BudgetID").Hidden = True
            .Columns("LastUpdated").Hidden = True
            .Columns("EmployeeID").Hidden = True
            .Columns("EGID").Hidden = True
            .Columns("EGID").Hidden = True

            .Columns("ExpID").Header.Caption = "ID"
            .Columns("ExpID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Columns("XGID").Hidden = True
            .Columns("XGID").Hidden = True

            .Columns("BEDescription").Header.Caption = "Description" 'Extended Description
            .Columns("BEDescription").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("BEUnits").Header.Caption = "Unit"
            .Columns("BEUnits").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left

            ' Every numeric column uses the shared BQNumberFormatInfo, so all of them show the
            ' same symbols and separators.
            .Columns("BEUnits").Format = "n"
            .Columns("BEUnits").FormatInfo = [Global].BQNumberFormatInfo
            .Columns("BEAmt").Header.Caption = "Cost"
            .Columns("BEAmt").Format = "c"
            .Columns("BEAmt").FormatInfo = [Global].BQNumberFormatInfo
            .Columns("BEAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("BEMarkup").Header.Caption = "MU%"
            .Columns("BEMarkup").ColumnChooserCaption = "Markup Percentage"
            .Columns("BEMarkup").Format = "n"
            .Columns("BEMarkup").FormatInfo = [Global].BQNumberFormatInfo

            ' Each tax header uses the matching custom label if one is set and falls back to
            ' "TaxN" if not. For example, a label of "GST" in slot 1 makes the first header "GST";
            ' a blank slot 1 gives "Tax1".
            If (gs_ExpenseCode_CusLabels(1) & "").Trim = "" Then
                .Columns("BETax1_Rate").Header.Caption = "Tax1"
            Else
                .Columns("BETax1_Rate").Header.Caption = gs_ExpenseCode_CusLabels(1)
            End If

            If (gs_ExpenseCode_CusLabels(2) & "").Trim = "" Then
                .Columns("BETax2_Rate").Header.Caption = "Tax2"
            Else
                .Columns("BETax2_Rate").Header.Caption = gs_ExpenseCode_CusLabels(2)
            End If

            If (gs_ExpenseCode_CusLabels(3) & "").Trim = "" Then
                .Columns("BETax3_Rate").Header.Caption = "Tax3"
            Else
                .Columns("BETax3_Rate").Header.Caption = gs_ExpenseCode_CusLabels(3)
            End If
            .Columns("BETax1_Rate").Format = "n"
            .Columns("BETax2_Rate").Format = "n"
            .Columns("BETax3_Rate").Format = "n"
            .Columns("BETax1_Rate").FormatInfo = [Global].BQNumberFormatInfo
            .Columns("BETax2_Rate").FormatInfo = [Global].BQNumberFormatInfo
            .Columns("BETax3_Rate").FormatInfo = [Global].BQNumberFormatInfo

            ' Only the first tax column stays visible. The other two keep their captions and
            ' formats in case they are shown again.
            .Columns("BETax2_Rate").Hidden = True 'Combined in Tax1
            .Columns("BETax3_Rate").Hidden = True 'Combined in Tax1

            ' chgAmount is unbound: it has no data source field. It is typed Decimal so the
            ' currency format and the summary can work on it, and its values are written per row
            ' through fp_TotExpAmt in InitializeRow.
            .Columns.Add("chgAmount")
            .Columns("chgAmount").Header.Caption = "Amount"
            .Columns("chgAmount").DataType = GetType(Decimal)
            .Columns("chgAmount").Format = "c"
            .Columns("chgAmount").FormatInfo = [Global].BQNumberFormatInfo
            .Columns("chgAmount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .Columns("PercentComplete").Header.Caption = "% Done"
            .Columns("PercentComplete").ColumnChooserCaption = "Percent Complete"
            .Columns("PercentComplete").Format = "n"
            .Columns("PercentComplete").FormatInfo = [Global].BQNumberFormatInfo
            ' PercentComplete is hidden here whatever the mode; the add-new-estimate check at the
            ' end hides it again.
            .Columns("PercentComplete").Hidden = True
        End With 'datgridDetails

        'Set up Columns's widths
        With e.Layout.Bands(0)
            .Columns("EmployeeID").Width = 130
            .Columns("EGID").Width = 60
            .Columns("ExpID").Width = 75
            .Columns("XGID").Width = 60
            .Columns("BEDescription").Width = 180  'Extended Description
            .Columns("BEUnits").Width = 55
            .Columns("BEAmt").Width = 60
            .Columns("BEMarkup").Width = 50
            .Columns("BETax1_Rate").Width = 45
            .Columns("BETax2_Rate").Width = 45
            .Columns("BETax3_Rate").Width = 45
            .Columns("chgAmount").Width = 65
            .Columns("PercentComplete").Width = 40
        End With 'datgridDetails
        ' The two colour-scheme calls differ only in the fifth argument, which follows
        ' gbAllowUpdate.
        If gbAllowUpdate Then
            gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Else
            gp_SetColorScheme(sender, False, False, True, False, 10, 0)
        End If


        'Set up the Grid's summary rows
        ls_SumColumns = "BEUnits,BEAmt,chgAmount"
        ' Summary rows are added for units, cost and amount; the last argument names a subset of
        ' those columns.
        gp_SetGridSummary(ls_SumColumns, gridBudgetExpense, False, "BEAmt,chgAmount")

        If fbIsInAddNewEstimateMode Then Me.gridBudgetExpense.DisplayLayout.Bands(0).Columns("PercentComplete").Hidden = True 'Disable this column because it's used by GRID PROGRESS BUDGET

    End Sub

    ''' <summary>
    ''' Fills calculated cells for each row the grid initializes. Rows with no BEID, such as a new
    ''' empty row, are skipped.
    ''' </summary>
    Private Sub gridBudgetExpense_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles gridBudgetExpense.InitializeRow
        '*******************************************************************
        'gridBudgetExpense_InitializeRow:
        '*******************************************************************
        On Error Resume Next

        ' With On Error Resume Next in force, a failure in fp_TotExpAmt does not stop events from
        ' being re-enabled on the next line.
        If Trim(e.Row.Cells("BEID").Text) = "" Then Exit Sub

        ' Events are turned off around fp_TotExpAmt, so values it writes into the row do not start
        ' another round of row events.
        Me.gridBudgetExpense.EventManager.AllEventsEnabled = False
        fp_TotExpAmt(e.Row)
        Me.gridBudgetExpense.EventManager.AllEventsEnabled = True
    End Sub

    ''' <summary>
    ''' Sets the selection length from the length of the current text each time the misc amount box
    ''' is entered.
    ''' </summary>
    Private Sub mskMisc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskMisc.Enter
        mskMisc.SelectionLength = mskMisc.Text.Length() + 4
    End Sub

    ''' <summary>
    ''' Limits the description text box and the status combo to the MaxLength of their columns in
    ''' the BudgSch table. It does nothing until that table has been loaded into dsBudget.
    ''' </summary>
    Private Sub fp_SetMaxLength()
        Try
            If Not dsBudget.Tables("BudgSch") Is Nothing Then
                txtDesc.MaxLength = dsBudget.Tables("BudgSch").Columns("BudgetGroupDesc").MaxLength
                Me.cmbBudgStatus.MaxLength = dsBudget.Tables("BudgSch").Columns("Status").MaxLength
            End If

        Catch ex As Exception
            ' Any exception is shown with its stack trace and the cursor is reset; the limits
            ' already set are kept.
            MessageBox.Show("Error ccured in fp_SetMaxLength: " + ex.Message + vbCrLf + "(" + ex.StackTrace + ")" + vbCrLf, _
                   "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Sets up the expense lookup list. Only the ID and description columns stay visible, and the
    ''' first row gets the "_Add New ..." style through gp_SetFirstRowStyle.
    ''' </summary>
    Private Sub dropdownExpense_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownExpense.InitializeLayout
        '*******************************************************************
        'dropdownExpense_InitializeLayout:
        '   this sub is to init the grid layout
        '*******************************************************************
        Dim i As Integer
        With e.Layout
            ' Scrolling stops once the last item comes into view, instead of scrolling past the
            ' end of the list.
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)
                'Visible columns 
                .Columns("ExpID").Header.Caption = "ID"
                .Columns("ExpID").Width = 75

                .Columns("ExpDescription").Header.Caption = "Description"
                .Columns("ExpDescription").Width = 180

                'Go thru the grid
                For i = 0 To .Columns.Count - 1
                    ' Columns are matched by key, so any extra columns in the source are hidden
                    ' without naming each one.
                    If Not (.Columns(i).Key = "ExpID" Or .Columns(i).Key = "ExpDescription") Then
                        'Hide the rest of unused fields
                        .Columns(i).Hidden = True  'Hide unused fields because of multi-value hard links
                    End If
                Next
            End With 'datcbSched
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Call gp_SetFirstRowStyle(Me.dropdownExpense, 0, "_Add New ...")
    End Sub
    
    ''' <summary>
    ''' Sets up the estimate picker by column position. Column 0 is as wide as the combo itself, and
    ''' columns 2 to 10 plus the IsLocked column are hidden, so the source needs at least 11 columns
    ''' and one named IsLocked.
    ''' </summary>
    Private Sub cmbBudgetID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbBudgetID.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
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
            .Columns(8).Hidden = True
            .Columns(9).Hidden = True
            .Columns(10).Hidden = True


        End With 'datgridDetails

    End Sub

    ''' <summary>
    ''' Sets up the cmbFS combo the same way: ID and description visible, columns 2 to 4 hidden by
    ''' position, so the source needs at least five columns.
    ''' </summary>
    Private Sub cmbFS_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbFS.InitializeLayout
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(0).Width = cmbFS.Width
            .Columns(1).Header.Caption = "Description"
            .Columns(1).Width = 250
            .Columns(2).Hidden = True
            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
        End With 'datgridDetails
    End Sub
    ''' <summary>
    ''' Sets up the employee lookup by position: columns 0 to 4 are ID, last name, first name,
    ''' middle initial and title, and columns 5 and 6 are hidden. The first row then gets the "_Add
    ''' New ..." style.
    ''' </summary>
    Private Sub cmbEmpID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmpID.InitializeLayout
        '*******************************************************************
        'cmbEmpID_InitializeLayout:
        '   this sub is to init the grid layout
        '*******************************************************************
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)

                'Visible columns
                .Columns(0).Header.Caption = "ID"
                .Columns(1).Header.Caption = "Last Name"
                .Columns(2).Header.Caption = "First Name"
                .Columns(3).Header.Caption = "MI"
                .Columns(4).Header.Caption = "Title"
                .Columns(3).Width = 40
                .Columns(0).Width = 90

                .Columns(5).Hidden = True 'Hide unused fields because of multi-value hard links
                .Columns(6).Hidden = True 'Hide unused fields because of multi-value hard links
            End With 'datcbSched
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)
        Call gp_SetFirstRowStyle(Me.cmbEmpID, 0, "_Add New ...")
    End Sub

    ''' <summary>
    ''' Sets up the activity lookup: ID, description, a Billable check box and minimum hours, with
    ''' column 4 hidden. Column 0 is as wide as the dropdown control.
    ''' </summary>
    Private Sub dropdownActivity_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownActivity.InitializeLayout
        '*******************************************************************
        'dropdownActivity_InitializeLayout:
        '   this sub is to init the grid layout
        '*******************************************************************
        With e.Layout
            .ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem

            With .Bands(0)

                'Visible columns
                .Columns(0).Header.Caption = "ID"
                .Columns(0).Width = dropdownActivity.Width

                .Columns(1).Header.Caption = "Description"
                .Columns(2).Header.Caption = "Billable"
                .Columns(2).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
                .Columns(2).Width = 50

                .Columns(3).Header.Caption = "Min Hrs."
                .Columns(1).Width = 180
                .Columns(3).Width = 60

                .Columns(4).Hidden = True 'Hide unused fields because of multi-value hard links
            End With 'datcbSched
        End With

        gp_SetGridlayout(e, False)
        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        Call gp_SetFirstRowStyle(Me.dropdownActivity, 0, "_Add New ...")
    End Sub

    ''' <summary>
    ''' Cancelling stops the grid's own handling of a data error in the activity grid.
    ''' </summary>
    Private Sub gridBudgetActivity_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridBudgetActivity.Error
        'If the input value is not correct, the row update would be cancel
        e.Cancel = True 'Do not allow the grid to change value automatically
    End Sub
    ''' <summary>
    ''' Same handling as the activity grid: the grid's own response to a data error is cancelled.
    ''' </summary>
    Private Sub gridBudgetExpense_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles gridBudgetExpense.Error
        'If the input value is not correct, the row update would be cancel
        e.Cancel = True 'Do not allow the grid to change value automatically
    End Sub
    ''' <summary>
    ''' Opens the dropdown when a key is typed in one of the activity grid's lookup columns
    ''' (employee, employee group, activity, activity group). For example, pressing "A" (code 65) in
    ''' the ActivityID cell drops the list, so the user picks from it instead of typing free text.
    ''' </summary>
    Private Sub gridBudgetActivity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBudgetActivity.KeyDown
        Dim ls_ColID As String
        ' Key codes 48 to 122 take in digits, letters, the number pad and F1 to F11.
        If CInt(e.KeyCode) >= 48 And CInt(e.KeyCode) <= 122 And (e.KeyCode <> Windows.Forms.Keys.Tab And e.KeyCode <> Windows.Forms.Keys.Delete) Then
            If gridBudgetActivity.ActiveCell Is Nothing Then Exit Sub

            ' Column keys are upper-cased, so the check works whatever the case of the data column
            ' name.
            ls_ColID = gridBudgetActivity.ActiveCell.Column.Key.ToUpper
            If ls_ColID = "EMPLOYEEID" Then
                If gridBudgetActivity.ActiveCell.DroppedDown = False Then
                    gridBudgetActivity.ActiveCell.DroppedDown = True
                End If

            ElseIf ls_ColID = "EGID" Then
                If gridBudgetActivity.ActiveCell.DroppedDown = False Then
                    gridBudgetActivity.ActiveCell.DroppedDown = True
                End If

            ElseIf ls_ColID = "ACTIVITYID" Then 'If Activity cell is focused, the Activity grid is dropdown if necessary
                If gridBudgetActivity.ActiveCell.DroppedDown = False Then
                    gridBudgetActivity.ActiveCell.DroppedDown = True
                End If

            ElseIf ls_ColID = "AGID" Then  'If Activity Group cell is focused, the Activity grid is dropdown if necessary
                If gridBudgetActivity.ActiveCell.DroppedDown = False Then
                    gridBudgetActivity.ActiveCell.DroppedDown = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the activity grid's handler, for the expense grid's employee, employee
    ''' group, expense and expense group columns.
    ''' </summary>
    Private Sub gridBudgetExpense_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridBudgetExpense.KeyDown
        Dim ls_ColID As String
        If CInt(e.KeyCode) >= 48 And CInt(e.KeyCode) <= 122 And (e.KeyCode <> Windows.Forms.Keys.Tab And e.KeyCode <> Windows.Forms.Keys.Delete) Then
            If Me.gridBudgetExpense.ActiveCell Is Nothing Then Exit Sub

            ls_ColID = gridBudgetExpense.ActiveCell.Column.Key.ToUpper
            If ls_ColID = "EMPLOYEEID" Then
                If Me.gridBudgetExpense.ActiveCell.DroppedDown = False Then
                    Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                End If

            ElseIf ls_ColID = "EGID" Then
                If Me.gridBudgetExpense.ActiveCell.DroppedDown = False Then
                    Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                End If

            ElseIf ls_ColID = "EXPID" Then 'Expnse ID
                If Me.gridBudgetExpense.ActiveCell.DroppedDown = False Then
                    Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                End If

            ElseIf ls_ColID = "XGID" Then
                If Me.gridBudgetExpense.ActiveCell.DroppedDown = False Then
                    Me.gridBudgetExpense.ActiveCell.DroppedDown = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Asks the user to confirm before activity rows are deleted. The grid's own prompt is turned
    ''' off so that only one dialog appears.
    ''' </summary>
    Private Sub gridBudgetActivity_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles gridBudgetActivity.BeforeRowsDeleted
        '*******************************************************************
        'gridBudgetActivity_BeforeRowsDeleted:
        '   this sub is to ask user to comfirm if they really want to delete the selected recs
        '*******************************************************************
        Dim ls_Msg As String

        ' Without this, the grid would show its own confirmation as well as the one below.
        e.DisplayPromptMsg = False 'To avoid show 2 message boxes (one by the grid, the other by this control)

        'check to see if there is other detail rows
        'If grid has only 1 row and the budgetid is empty then cancel 
        If Me.gridBudgetActivity.Rows.Count = 1 AndAlso _
            (gridBudgetActivity.Rows(0).Cells("BAID").Text & "") = "" Then
            ' A grid whose only row has no BAID holds no saved activity, so the delete is
            ' cancelled without asking.
            e.Cancel = True
        Else

            ls_Msg = "Are you sure you want to delete the selected Record(s)?"

            ' No is the default button, so pressing Enter keeps the rows; answering No cancels the
            ' delete.
            If MessageBox.Show(ls_Msg, _
                                "Delete Confirmation", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

#End Region
    ''' <summary>
    ''' Binds the misc amount box's Text to BudgetMiscAmt in the Budg table. Binding raises Format
    ''' when it sends the value to the box and Parse when it reads the typed text back; the handlers
    ''' in mdlProcs are attached to those events. The Budg table must already exist in dsBudget
    ''' before this runs.
    ''' </summary>
    Private Sub fp_CurrencyBinding()
        Dim mycurrencybinding As New Binding("Text", dsBudget.Tables("Budg"), "BudgetMiscAmt")
        'LOOK FOR CELLFORMAT EVENT
        AddHandler mycurrencybinding.Format, AddressOf mdlProcs.gp_subSetCurrencyFormat
        AddHandler mycurrencybinding.Parse, AddressOf mdlProcs.gp_subSetCurrencyToDecimal

        Me.mskMisc.DataBindings.Add(mycurrencybinding)
    End Sub

    ''' <summary>
    ''' Binding Format handler: turns a Decimal into a currency string in the current culture. For
    ''' example, 1234.5 becomes "$1,234.50" under en-US. DBNull and requests for types other than
    ''' String are left as they are.
    ''' </summary>
    Private Sub DecimalToCurrencyString(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        ' The Catch clause reuses this variable, so the handler catches InvalidCastException only.
        Dim e As InvalidCastException
        Try
            If cevent.DesiredType Is GetType(String) Then
                'Is the field DBNull?
                If Not IsDBNull(cevent.Value) Then
                    'No. Convert from decimal to currency string.
                    cevent.Value = CType(cevent.Value, Decimal).ToString("c")
                End If
            End If
        Catch e
            ' A value that cannot be cast to Decimal shows its stack trace and is left unchanged.
            MessageBox.Show(e.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Binding Parse handler: reads a currency string back into a Decimal using the current
    ''' culture, because the format provider is Nothing. For example, "$1,234.50" under en-US
    ''' becomes 1234.50. Only a request for Decimal with a value that is not DBNull is converted.
    ''' </summary>
    Private Sub CurrencyStringToDecimal(ByVal sender As Object, ByVal cevent As ConvertEventArgs)
        Try
            If cevent.DesiredType Is GetType(Decimal) Then
                'Is the field DBNull?
                If Not IsDBNull(cevent.Value) Then
                    'No. Convert from currency string to decimal.
                    cevent.Value = Decimal.Parse(cevent.Value.ToString, Globalization.NumberStyles.Currency, Nothing)
                End If
            End If
        Catch e As InvalidCastException
            ' Only InvalidCastException is caught here; any other exception thrown by
            ' Decimal.Parse passes on to the caller.
            MessageBox.Show(e.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' When the activity grid gains focus and has rows, the first row is made active if no row is,
    ''' and its employee cell gets focus and is scrolled into view.
    ''' </summary>
    Private Sub gridBudgetActivity_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridBudgetActivity.Enter
        '*******************************************************************
        'gridBudgetActivity_Enter: It will set focus to the first accounting column
        '*******************************************************************
        If Me.gridBudgetActivity.Rows.Count < 1 Then Exit Sub

        'If the grid does not have Active row, then set focus to the 1st row
        If Me.gridBudgetActivity.ActiveRow Is Nothing Then
            ' The earlier row count check means a first row exists, so ActiveRow is set before its
            ' cells are used below.
            Me.gridBudgetActivity.ActiveRow = Me.gridBudgetActivity.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.First)
        End If

        'Focus to the 1st accounting column
        Me.gridBudgetActivity.ActiveCell = Me.gridBudgetActivity.ActiveRow.Cells("EmployeeID")
        Me.gridBudgetActivity.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(Me.gridBudgetActivity.ActiveRow)
    End Sub
    
    ''' <summary>
    ''' Works the same way for the expense grid: it activates the first row if needed and focuses
    ''' the EmployeeID cell, so that column must exist in the grid's band.
    ''' </summary>
    Private Sub gridBudgetExpense_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridBudgetExpense.Enter
        If Me.gridBudgetExpense.Rows.Count < 1 Then Exit Sub

        'If the grid does not have Active row, then set focus to the 1st row
        If Me.gridBudgetExpense.ActiveRow Is Nothing Then
            Me.gridBudgetExpense.ActiveRow = Me.gridBudgetExpense.GetRow(Infragistics.Win.UltraWinGrid.ChildRow.First)
        End If

        'Focus to the 1st accounting column
        Me.gridBudgetExpense.ActiveCell = Me.gridBudgetExpense.ActiveRow.Cells("EmployeeID")
        Me.gridBudgetExpense.DisplayLayout.RowScrollRegions(0).ScrollRowIntoView(Me.gridBudgetExpense.ActiveRow)
    End Sub

    ''' <summary>
    ''' Passes key presses in the estimate combo to the shared gp_ddkeyup routine.
    ''' </summary>
    Private Sub cmbBudgetID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBudgetID.KeyDown
        gp_ddkeyup(e, cmbBudgetID, True)
    End Sub
End Class
