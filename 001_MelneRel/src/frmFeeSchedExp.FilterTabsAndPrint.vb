' Configures the lookup dropdowns and the four filter grids (expense, employee, expense group,
' employee group), turns the rows picked in those grids into SQL filter clauses, reloads the
' dropdown tables, and starts report printing. When a filter grid is hidden after the form has
' loaded, frmFilter.lp_PopulateFilterSettings copies its selection into a text box and check box,
' and fp_Groupings then runs. fp_SetFilters reads those check boxes and selected rows, stores the
' fee-schedule WHERE clause in fs_Where(0), and refills the EC, Emp, EG and XG tables of dsEFS
' through objAdapterFSE. Before each table is rebound, an "_Add New ..." row is put at its top.
' The form flags fbFilterInProgress, fbFilterSelInProgress and fbSortInProgress are raised around
' these steps.
#Region "Imports"
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Infragistics.Shared
Imports Infragistics.Documents.Excel
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinSchedule.PrintLayout
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Outlook

#End Region


Partial Public Class frmFeeSchedExp
    Inherits System.Windows.Forms.Form

#Region "Dropdowns"

    ''' <summary>
    ''' Applies the shared colour scheme, sets captions and width, loads saved dropdown preferences
    ''' for every band-0 column under this form's Name, then styles the first row as the
    ''' placeholder.
    ''' </summary>
    Private Sub dropdownXG_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownXG.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 200

            Call gp_GetPreferencesDropDowns2(Name, dropdownXG, dropdownXG.DisplayLayout.Bands(0).Columns.Count, False, False)

            ' The "_Add New ..." label matches the placeholder row that fp_SetFilters inserts at
            ' position 0 of the XG table.
            Call gp_SetFirstRowStyle(dropdownXG, 0, "_Add New ...")
        End With

    End Sub

    ''' <summary>
    ''' Column positions follow the EC query in fp_SetFilters: ExpID, ExpDescription, ExpBillable,
    ''' ExpCost, three tax rates, ExpMarkup and Reimbursable. Hiding positions 2 to 7 therefore
    ''' leaves ID, Description and the Reimbursable check box visible.
    ''' </summary>
    Private Sub dropdownEC_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dropdownEC.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Description"
            .Columns(1).Width = 200
            .Columns("Reimbursable").Style = ColumnStyle.CheckBox

            .Columns(2).Hidden = True
            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
            .Columns(5).Hidden = True
            .Columns(6).Hidden = True
            .Columns(7).Hidden = True

            Call gp_GetPreferencesDropDowns2(Name, dropdownEC, dropdownEC.DisplayLayout.Bands(0).Columns.Count, False, False)

            Call gp_SetFirstRowStyle(dropdownEC, 0, "_Add New ...")

        End With

    End Sub

#End Region

#Region "Form-Level Methods"
    ''' <summary>
    ''' Shows the report picker modally. The chosen report path comes back through the global
    ''' gs_SelectedRptPath, and that path is sent to gp_PrintReport.
    ''' </summary>
    Private Sub cmdPrint_Click()
        'This procedure traps for errors encountered, and records to this module and function

        Dim lsSelectedRptPath As String

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim lfrmSel As frmSelectReport = New frmSelectReport

            lfrmSel.fs_CallingForm = "FRMFEESCHEDEXP"
            lfrmSel.ShowDialog()
            lfrmSel = Nothing

            ' An empty path means no report was picked, so the method returns without printing.
            If gs_SelectedRptPath <> "" Then
                lsSelectedRptPath = gs_SelectedRptPath
            Else
                Exit Sub
            End If

            ' Each array has one element that holds Nothing, and they are passed as the sort and
            ' group field lists.
            Dim astrSortFields(0) As String
            Dim astrGroupFields(0) As String
            Call gp_PrintReport("PV", lsSelectedRptPath, "", 0, astrSortFields, astrGroupFields, "", False, "", False)

            System.Windows.Forms.Cursor.Current = Cursors.Default

        Catch ex As System.Exception
            ' The Catch path resets the cursor itself because the reset after printing is skipped
            ' when an exception is thrown.
            Call gp_ExceptionHandler(ex, False, True)
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Uses unstructured error handling. Any error jumps to ErrorHandler, which reports the error,
    ''' clears fbFilterInProgress and restores the cursor.
    ''' </summary>
    Private Sub fp_SetFilters()

        On Error GoTo ErrorHandler
        ' This procedure sets the where clauses based on the selected filters, and refreshes the dropdowns

        Dim li_Loop As Integer
        Dim ls_EmpWhere As String = ""
        Dim ls_XGWhere As String = ""
        Dim ls_EGWhere As String = ""
        Dim ls_EWhere As String = ""
        Dim ls_XGMatch As String = ""
        Dim dr As DataRow
        Dim cmdSel As New OleDb.OleDbCommand


        ' Runs before cmdSel is bound to cnGlobal.
        Call gp_cnGlobal(True)

        fbFilterInProgress = True

        With cmdSel
            .CommandType = CommandType.Text
            .Connection = cnGlobal
            ' The timeout is read from the registry as a string, with "90" as the default, and is
            ' converted with CInt.
            .CommandTimeout = CInt(GetRegistrySettings.gf_GetRegSetting("BQ90", "GENERAL", "CommandTimeOut", "90"))
        End With

        'reset the current filed so it's not dirty (to enable filter buttons)
        With gridFSExp
            If .Rows.Count > 0 Then
                fbSortInProgress = True
                ' Appending "" turns a Nothing cell text into an empty string before it is
                ' compared. Only row 1 is checked, and its pending edit is cancelled only when
                ' FSCounter is blank. fbSortInProgress is True only around this check.
                If CStr(.GetRow(1).Cells("FSCounter").Text & "") = "" Then
                    .GetRow(1).CancelUpdate()
                End If
                fbSortInProgress = False
            End If
        End With

        ' Expense IDs go into ls_XGWhere, the same string that the expense-group clause later
        ' joins with AND. Example: selected IDs E1 and O'B build " (ExpID IN ('E1','O''B'))", with
        ' each quote doubled for SQL.
        With gridExpenseID.Selected
            If chkExpense.CheckState = System.Windows.Forms.CheckState.Checked AndAlso .Rows.Count >= 1 Then
                If ls_XGWhere <> "" Then
                    ls_XGWhere &= " AND "
                End If
                ls_XGWhere &= " (ExpID IN ("

                For li_Loop = 0 To .Rows.Count - 1
                    ls_XGWhere &= "'" & Trim(.Rows(li_Loop).Cells("ExpID").Value).Replace("'", "''") & "',"
                Next li_Loop
                ' At least one row is required, so there is always a trailing comma. Substring
                ' removes it and the two closing parentheses are added.
                ls_XGWhere = ls_XGWhere.Substring(0, ls_XGWhere.Length - 1) & "))"
                ' Any active filter ticks the kFilters state button on toolbar TB.
                CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
            End If
        End With

        ' Expense groups are added twice. They go into ls_XGWhere, combined with any ExpID clause,
        ' for the expense dropdown query. They also go into ls_XGMatch, which holds only the XGID
        ' list and filters the ExpenseGroup dropdown. Example: E1 plus group G1 gives " (ExpID IN
        ' ('E1')) AND  (XGID  IN('G1'))".
        With gridExpGrpID.Selected
            If chkXG.CheckState = System.Windows.Forms.CheckState.Checked AndAlso .Rows.Count >= 1 Then
                If ls_XGWhere <> "" Then
                    ls_XGWhere &= " AND "
                End If
                ls_XGWhere &= " (XGID  IN("
                ls_XGMatch &= " (XGID  IN("
                For li_Loop = 0 To .Rows.Count - 1
                    ls_XGWhere &= "'" & Trim(.Rows(li_Loop).Cells("XGID").Value).Replace("'", "''") & "',"
                    ls_XGMatch &= "'" & Trim(.Rows(li_Loop).Cells("XGID").Value).Replace("'", "''") & "',"
                Next li_Loop
                ls_XGWhere = ls_XGWhere.Substring(0, ls_XGWhere.Length - 1) & "))"
                ls_XGMatch = ls_XGMatch.Substring(0, ls_XGMatch.Length - 1) & "))"
                CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
            End If
        End With

        ' Employee IDs also feed two strings. ls_EmpWhere builds the fee-schedule filter, and
        ' ls_EWhere alone filters the employee dropdown.
        With gridExpEmpID.Selected
            If chkEmp.CheckState = System.Windows.Forms.CheckState.Checked AndAlso .Rows.Count >= 1 Then
                If ls_EmpWhere <> "" Then
                    ls_EmpWhere &= " AND "
                End If
                ls_EmpWhere &= " (EmployeeID IN ("
                ls_EWhere = " (EmployeeID IN ("

                For li_Loop = 0 To .Rows.Count - 1
                    ls_EmpWhere &= "'" & Trim(.Rows(li_Loop).Cells("EmployeeID").Value).Replace("'", "''") & "',"
                    ls_EWhere &= "'" & Trim(.Rows(li_Loop).Cells("EmployeeID").Value).Replace("'", "''") & "',"
                Next li_Loop
                ls_EmpWhere = ls_EmpWhere.Substring(0, ls_EmpWhere.Length - 1) & "))"
                ls_EWhere = ls_EWhere.Substring(0, ls_EWhere.Length - 1) & "))"
                CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
            End If
        End With

        ' Employee groups are joined with AND to any employee clause in ls_EmpWhere. ls_EGWhere
        ' keeps only the EGID list for the employee-group dropdown.
        With gridExpEmpGrpID.Selected
            If chkEG.CheckState = System.Windows.Forms.CheckState.Checked AndAlso .Rows.Count >= 1 Then
                If ls_EmpWhere <> "" Then
                    ls_EmpWhere &= " AND "
                End If
                ls_EmpWhere &= " (EGID IN ("
                ls_EGWhere = " (EGID IN ("
                For li_Loop = 0 To .Rows.Count - 1
                    ls_EmpWhere &= "'" & Trim(.Rows(li_Loop).Cells("EGID").Value).Replace("'", "''") & "',"
                    ls_EGWhere &= "'" & Trim(.Rows(li_Loop).Cells("EGID").Value).Replace("'", "''") & "',"
                Next li_Loop
                ls_EmpWhere = ls_EmpWhere.Substring(0, ls_EmpWhere.Length - 1) & "))"
                ls_EGWhere = ls_EGWhere.Substring(0, ls_EGWhere.Length - 1) & "))"
                CType(TB.Tools("kFilters"), StateButtonTool).Checked = True
            End If
        End With

        ' The fee-schedule filter is always limited to the schedule chosen in cmbExpFS. Example:
        ' schedule FS1 and employee A give " WHERE ((FSExpID = 'FS1') AND  (EmployeeID IN
        ' ('A')))". With no employee or group filter it is " WHERE (FSExpID = 'FS1')".
        If Trim(ls_EmpWhere) <> "" Then
            ls_EmpWhere = " WHERE ((FSExpID = '" & Trim(cmbExpFS.Value).Replace("'", "''") & "') AND " & ls_EmpWhere & ")"
            fs_Where(0) = ls_EmpWhere
        Else
            ls_EmpWhere = " WHERE (FSExpID = '" & Trim(cmbExpFS.Value).Replace("'", "''") & "')"
            fs_Where(0) = ls_EmpWhere
        End If

        ' The full fee-schedule statement is built from the four stored parts and placed on
        ' cmdSel. After this, ls_EmpWhere is reused as scratch text for the dropdown queries.
        ls_EmpWhere = fs_Select(0) & fs_From(0) & fs_Where(0) & fs_Orderby(0)
        cmdSel.CommandText = ls_EmpWhere

        ' These nine columns are in the order that the dropdownEC layout handler hides by
        ' position.
        ls_EmpWhere = "SELECT ExpID, ExpDescription,ExpBillable, ExpCost, Tax1_Rate, Tax2_Rate, Tax3_Rate, ExpMarkup, Reimbursable  "

        ' The restriction applies only when employee control is not skipped, the user is not
        ' SUPERVISOR (compared in upper case) and security is on. In that case only expenses
        ' listed for this user in EmployeeControl rows of ControlType 3 are returned.
        If Not fb_SkipEmployeeControl And Not gs_UserID.ToUpper = "SUPERVISOR" And gb_SecurityOn Then
            ls_EmpWhere &= "FROM Expense INNER JOIN "
            ls_EmpWhere &= "(SELECT ControlID FROM EmployeeControl WHERE EmployeeControl.ControlType = 3 "
            ls_EmpWhere &= "AND EmployeeControl.EmployeeID = '" & gs_UserID.Replace("'", "''") & "') ec "
            ls_EmpWhere &= "ON Expense.ExpID = ec.ControlID "
        Else
            ls_EmpWhere &= "FROM Expense "
        End If

        ' Inactive expenses are always left out. The combined ls_XGWhere, which can include the
        ' XGID list, is added only while the expense box is checked.
        If chkExpense.Checked And ls_XGWhere <> "" Then
            ls_EmpWhere &= " Where IsInActive = 0 And " & ls_XGWhere

        Else
            ls_EmpWhere &= " Where IsInActive = 0"
        End If
        ' The table is cleared first, so Fill replaces the earlier rows instead of adding to them.
        If Not dsEFS.Tables("EC") Is Nothing Then dsEFS.Tables("EC").Clear()
        objAdapterFSE.SelectCommand.CommandText = ls_EmpWhere
        objAdapterFSE.Fill(dsEFS, "EC")

        'Add the new row
        dr = dsEFS.Tables("EC").NewRow
        ' The placeholder row sets only the key column, and it goes to index 0 so that
        ' gp_SetFirstRowStyle finds it in the first row.
        dr("ExpID") = "_Add New ..."
        dsEFS.Tables("EC").Rows.InsertAt(dr, 0)

        ' The DataSource is cleared and then reassigned so the dropdown binds afresh to the
        ' refilled table.
        dropdownEC.DataSource = Nothing
        dropdownEC.DataSource = dsEFS.Tables("EC")

        ls_EmpWhere = "SELECT EmployeeID, EmpLName, EmpFName, EmpMI, EmpTitle, EmpBillRate, EmpCostRate,ISSub FROM Employee "
        If chkEmp.Checked And ls_EWhere <> "" Then
            ' Only active employees are listed. The ID list is applied only while chkEmp is
            ' checked.
            ls_EmpWhere &= " Where " & ls_EWhere & " AND (Employee.Status = 'Active') "
        Else
            ls_EmpWhere &= " Where (Employee.Status = 'Active') "
        End If

        ' When unchecked, rows with a non-zero isSub are dropped. When checked, the added clause
        ' puts no limit on isSub.
        If chkShowVendors.Checked = True Then
            ls_EmpWhere &= " AND (Status='Active' OR Status IS NULL ) "
        Else
            ls_EmpWhere &= " AND (isSub = 0 OR isSub IS NULL ) "
        End If
        ' Each earlier clause ends with a space, so ORDER BY can be appended directly.
        ls_EmpWhere &= "ORDER BY EmployeeID"

        If Not dsEFS.Tables("Emp") Is Nothing Then dsEFS.Tables("Emp").Clear()
        objAdapterFSE.SelectCommand.CommandText = ls_EmpWhere
        objAdapterFSE.Fill(dsEFS, "Emp")

        'Add the new row
        dr = dsEFS.Tables("Emp").NewRow
        dr("EmployeeID") = "_Add New ..."
        dsEFS.Tables("Emp").Rows.InsertAt(dr, 0)

        dropdownEmp.DataSource = Nothing
        dropdownEmp.DataSource = dsEFS.Tables("Emp")

        ls_EmpWhere = "SELECT EGID, EGName FROM EmployeeGroup "
        ' With no group filter the query has no WHERE and no ORDER BY, so every employee group is
        ' loaded.
        If ls_EGWhere.Length > 0 Then
            ls_EmpWhere &= " Where " & ls_EGWhere & " ORDER BY EGID;"
        End If
        If Not dsEFS.Tables("EG") Is Nothing Then dsEFS.Tables("EG").Clear()
        objAdapterFSE.SelectCommand.CommandText = ls_EmpWhere
        objAdapterFSE.Fill(dsEFS, "EG")

        dr = dsEFS.Tables("EG").NewRow
        dr("EGID") = "_Add New ..."
        dsEFS.Tables("EG").Rows.InsertAt(dr, 0)

        dropdownEmpGroup.DataSource = Nothing
        dropdownEmpGroup.DataSource = dsEFS.Tables("EG")

        ls_EmpWhere = "SELECT XGID, XGName FROM ExpenseGroup "
        ' Only the XGID list filters this query. Selected expense IDs do not limit the
        ' expense-group dropdown.
        If ls_XGMatch.Length > 0 Then
            ls_EmpWhere &= " Where " & ls_XGMatch & " ORDER BY XGID;"
        End If
        If Not dsEFS.Tables("XG") Is Nothing Then dsEFS.Tables("XG").Clear()
        objAdapterFSE.SelectCommand.CommandText = ls_EmpWhere
        objAdapterFSE.Fill(dsEFS, "XG")

        dr = dsEFS.Tables("XG").NewRow
        dr("XGID") = "_Add New ..."
        dsEFS.Tables("XG").Rows.InsertAt(dr, 0)
        dropdownXG.DataSource = Nothing
        dropdownXG.DataSource = dsEFS.Tables("XG")

        ' The flag is cleared before Exit Sub so the code falls through to the error handler only
        ' on an error.
        fbFilterInProgress = False

        Exit Sub

ErrorHandler:
        gp_ErrHandler(Err.Number, ErrorToString(), "frmEFS_fp_SetFilters", False, True)
        fbFilterInProgress = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

#Region "Expense tab"

    Private Sub cmdExpenseIDShow_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpenseIDShow.Leave

        'Don't hide if we just left the grid
        If Me.ActiveControl Is gridExpenseID Then Exit Sub

    End Sub

    ''' <summary>
    ''' Shared by all four filter grids, this makes them read-only and undeletable. A click selects
    ''' the whole row, clicking headers allows multi-column sorting, and row selectors are hidden.
    ''' </summary>
    Private Sub fp_SetGridlayout(ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs)

        With e.Layout.Override
            .AllowDelete = Infragistics.Win.DefaultableBoolean.False
            .AllowUpdate = Infragistics.Win.DefaultableBoolean.False
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            .HeaderAppearance.TextHAlign = Infragistics.Win.HAlign.Left
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
            .RowSelectors = Infragistics.Win.DefaultableBoolean.False
        End With

    End Sub

    ''' <summary>
    ''' Work is done only when the grid becomes hidden after the form has loaded.
    ''' fbFilterSelInProgress is raised while lp_PopulateFilterSettings copies the grid's selection
    ''' into txtExpenseIDSel and chkExpense.
    ''' </summary>
    Private Sub gridExpenseID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridExpenseID.VisibleChanged

        'Don't refresh until the form is loaded
        If gridExpenseID.Visible Or Not fbFormLoaded Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' INITIALIZE
        fbFilterSelInProgress = True
        Call frmFilter.lp_PopulateFilterSettings(gridExpenseID, txtExpenseIDSel, chkExpense)

        fbFilterSelInProgress = False

        'If all activities are being selected, do not fire the sub
        If txtExpenseIDSel.Text.Trim = "" Then
            Exit Sub
        Else
            Call fp_Groupings(chkExpense, -1, False)
            Cursor.Current = Cursors.Default
        End If


    End Sub

    ''' <summary>
    ''' Each filter grid's selection change writes -1 to fi_ComboChange.
    ''' </summary>
    Private Sub gridExpenseID_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridExpenseID.AfterSelectChange

        'Reset the index
        fi_ComboChange = -1

    End Sub

    ''' <summary>
    ''' Mixes named and positional column references, so the order of columns in the bound source
    ''' decides which columns positions 3 to 7 hide. Column 2 is narrowed to 35.
    ''' </summary>
    Private Sub gridExpenseID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridExpenseID.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns("ExpID").Header.Caption = "ID"
            .Columns("ExpID").Width = 75
            .Columns("ExpDescription").Header.Caption = "Description"
            .Columns("ExpDescription").Width = 192
            .Columns("ExpBillable").Header.Caption = "Bill"
            .Columns("ExpBillable").Style = ColumnStyle.CheckBox

            .Columns(3).Hidden = True
            .Columns(4).Hidden = True
            .Columns(5).Hidden = True
            .Columns(6).Hidden = True
            .Columns(7).Hidden = True
            .Columns("Reimbursable").Hidden = True

            .Columns(2).Width = 35

        End With

        ' Bold for the active row is set on the grid's own layout. fp_SetGridlayout then applies
        ' the shared override settings.
        gridExpenseID.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

        fp_SetGridlayout(e)

    End Sub

    Private Sub gridExpenseID_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridExpenseID.AfterSortChange

        ' Guards against an empty grid, because Rows(0) is read on the next line.
        If gridExpenseID.Rows.Count < 1 Then Exit Sub

        ' After any sort, the view scrolls back to the first row.
        gridExpenseID.ActiveRowScrollRegion.ScrollRowIntoView(gridExpenseID.Rows(0))

    End Sub
#End Region

#Region "Employee tab"

    Private Sub cmdExpEmpIDShow_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpEmpIDShow.Leave

        'Don't hide if we just left the grid
        If Me.ActiveControl Is gridExpEmpID Then Exit Sub

    End Sub

    ''' <summary>
    ''' Same pattern as the expense grid, here filling txtEmpID and chkEmp and passing chkEmp to
    ''' fp_Groupings.
    ''' </summary>
    Private Sub gridExpEmpID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridExpEmpID.VisibleChanged

        'Don't refresh until the form is loaded
        If gridExpEmpID.Visible Or Not fbFormLoaded Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' INITIALIZE
        fbFilterSelInProgress = True
        Call frmFilter.lp_PopulateFilterSettings(gridExpEmpID, txtEmpID, chkEmp)

        fbFilterSelInProgress = False

        'If all employees are being selected, do not fire the sub
        If txtEmpID.Text.Trim = "" Then
            Exit Sub
        Else
            Call fp_Groupings(chkEmp, -1, False)
            Cursor.Current = Cursors.Default
        End If


    End Sub

    Private Sub gridExpEmpID_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridExpEmpID.AfterSelectChange

        'Reset the index
        fi_ComboChange = -1

    End Sub

    ''' <summary>
    ''' Columns are set by position: five captions, positions 5 and 6 hidden, and ID and MI narrowed
    ''' to 35.
    ''' </summary>
    Private Sub gridExpEmpID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridExpEmpID.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(1).Header.Caption = "Last Name"
            .Columns(2).Header.Caption = "First Name"
            .Columns(3).Header.Caption = "MI"
            .Columns(4).Header.Caption = "Title"
            .Columns(5).Hidden = True
            .Columns(6).Hidden = True
            .Columns(0).Width = 35
            .Columns(3).Width = 35

        End With

        gridExpEmpID.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

        fp_SetGridlayout(e)

    End Sub

    Private Sub gridExpEmpID_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridExpEmpID.AfterSortChange

        ' Rows(0) is read only when at least one row exists.
        If gridExpEmpID.Rows.Count < 1 Then Exit Sub

        gridExpEmpID.ActiveRowScrollRegion.ScrollRowIntoView(gridExpEmpID.Rows(0))

    End Sub

#End Region

#Region "Expense Group tab"

    Private Sub cmdExpgrpShow_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpGrpIDShow.Leave

        'Don't hide if we just left the grid
        If Me.ActiveControl Is gridExpGrpID Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same pattern, filling txtExpGrpID and chkXG from the expense-group grid when it is hidden
    ''' after the form has loaded.
    ''' </summary>
    Private Sub gridExpGrpID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridExpGrpID.VisibleChanged

        'Don't refresh until the form is loaded
        If gridExpGrpID.Visible Or Not fbFormLoaded Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' INITIALIZE
        fbFilterSelInProgress = True
        Call frmFilter.lp_PopulateFilterSettings(gridExpGrpID, txtExpGrpID, chkXG)

        fbFilterSelInProgress = False

        'If all expense groups are being selected, do not fire the sub
        If txtExpGrpID.Text.Trim = "" Then
            Exit Sub
        Else
            Call fp_Groupings(chkXG, -1, False)
            Cursor.Current = Cursors.Default
        End If


    End Sub

    Private Sub gridExpGrpID_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridExpGrpID.AfterSelectChange

        'Reset the index
        fi_ComboChange = -1

    End Sub

    ''' <summary>
    ''' Only the ID and Name columns are set. Their widths match the employee-group grid.
    ''' </summary>
    Private Sub gridExpGrpID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridExpGrpID.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(0).Width = 70
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 160

        End With

        gridExpGrpID.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

        fp_SetGridlayout(e)

    End Sub

    ''' <summary>
    ''' Handles the employee-group grid, scrolling its first row into view after a sort when it has
    ''' any rows.
    ''' </summary>
    Private Sub gridExpEmpGrpID_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridExpEmpGrpID.AfterSortChange

        If gridExpEmpGrpID.Rows.Count < 1 Then Exit Sub

        gridExpEmpGrpID.ActiveRowScrollRegion.ScrollRowIntoView(gridExpEmpGrpID.Rows(0))

    End Sub
#End Region

#Region "Employee Group tab"
    Private Sub cmdExpEmpGrpIDShow_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpEmpGrpIDShow.Leave

        'Don't hide if we just left the grid
        If Me.ActiveControl Is gridExpEmpGrpID Then Exit Sub

    End Sub

    ''' <summary>
    ''' Same pattern, filling txtEmpGrpID and chkEG. fp_Groupings is skipped when the text box ends
    ''' up blank.
    ''' </summary>
    Private Sub gridExpEmpGrpID_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridExpEmpGrpID.VisibleChanged

        'Don't refresh until the form is loaded
        If gridExpEmpGrpID.Visible Or Not fbFormLoaded Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' INITIALIZE
        fbFilterSelInProgress = True
        Call frmFilter.lp_PopulateFilterSettings(gridExpEmpGrpID, txtEmpGrpID, chkEG)

        fbFilterSelInProgress = False

        'If all employee groups are being selected, do not fire the sub
        If txtEmpGrpID.Text.Trim = "" Then
            Exit Sub
        Else
            Call fp_Groupings(chkEG, -1, False)
            Cursor.Current = Cursors.Default
        End If


    End Sub

    Private Sub gridExpEmpGrpID_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles gridExpEmpGrpID.AfterSelectChange

        'Reset the index
        fi_ComboChange = -1

    End Sub

    ''' <summary>
    ''' Like the expense-group layout, except that column 2 is hidden.
    ''' </summary>
    Private Sub gridExpEmpGrpID_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridExpEmpGrpID.InitializeLayout

        gp_SetColorScheme(sender, False, False, True, True, 10, 0)

        With e.Layout.Bands(0)
            .Columns(0).Header.Caption = "ID"
            .Columns(0).Width = 70
            .Columns(1).Header.Caption = "Name"
            .Columns(1).Width = 160
            .Columns(2).Hidden = True

        End With

        gridExpEmpGrpID.DisplayLayout.Override.ActiveRowAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

        fp_SetGridlayout(e)

    End Sub

    ''' <summary>
    ''' Handles the expense-group grid. The guard avoids reading Rows(0) when the grid is empty.
    ''' </summary>
    Private Sub gridExpGrpID_AfterSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BandEventArgs) Handles gridExpGrpID.AfterSortChange

        If gridExpGrpID.Rows.Count < 1 Then Exit Sub

        gridExpGrpID.ActiveRowScrollRegion.ScrollRowIntoView(gridExpGrpID.Rows(0))

    End Sub
#End Region

End Class
