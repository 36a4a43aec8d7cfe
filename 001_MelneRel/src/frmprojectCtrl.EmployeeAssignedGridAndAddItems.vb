' Fills and lays out the two grids that show which activities, expenses or projects are assigned
' to an employee, and which are still available. It also saves new project assignments picked from
' the available grid. When loading the assigned list, it builds a parameterized OleDb query for
' the chosen control type and copies each result row into dtAssigned. When adding, it writes one
' row per selection into the "PrjCtrl" table of dsPCtrl and a matching row into dtAssigned, then
' persists everything with one daPCtrl.Update. The query runs on the shared cnGlobal connection,
' so that connection must be open before a fill, and dsPCtrl must already hold a "PrjCtrl" table
' before Add is used.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Win32.Registry
Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form
#Region " Private Variables "

    ''' <summary>
    ''' Holds the "PrjCtrl" table that fp_AddItemsProjCtrl appends to and daPCtrl.Update writes
    ''' back.
    ''' </summary>
    Dim dsPCtrl As DataSet

#End Region
#Region " Private Methods "
    ''' <summary>
    ''' Reloads dtAssigned for one employee, with the query chosen by the control-type label. The
    ''' three query shapes differ only in the joined table and the ControlType code: 2 for
    ''' activities, 3 for expenses and 1 for projects. Each optionally adds a range filter or a
    ''' group filter. An unmatched label runs no branch.
    ''' </summary>
    Private Sub fp_FillAssignedGridForEmployee(ByVal strEmployeeID As String, ByVal strControlType As String)
        'PURPOSE: Fill Assigned grid for the selected employee
        Dim cmdSelectEPCtrl As OleDb.OleDbCommand
        Dim drSelectEPCtrl As OleDb.OleDbDataReader
        Dim ValueRow As DataRow
        Dim lsSelectEPCtrl As String
        ' Values are added in the same order as the ? placeholders they fill, since OleDb binds
        ' parameters by position.
        Dim loParams As New List(Of Object)

        Cursor.Current = Cursors.WaitCursor

        Select Case strControlType
            Case gs_ActivityCode_CusLabels(0)
                '#PURPOSE: Fill Assigned grid for the selected employee
                '#INPUT: Employee ID and Activity as value for the parameter ntype
                '#RETURN: EmployeeControl and Activity data for the selected employee
                lsSelectEPCtrl = "SELECT EmployeeControl.EmployeeControlID, EmployeeControl.ControlID, Activity.ActivityDescription FROM EmployeeControl, Activity WHERE "
                lsSelectEPCtrl = lsSelectEPCtrl & " EmployeeControl.ControlID=Activity.ActivityID AND EmployeeControl.EmployeeID=? AND EmployeeControl.ControlType=2"
                ' A Nothing employee ID is bound as an empty string, so the first placeholder
                ' always receives a value.
                loParams.Add(If(strEmployeeID, ""))

                'RANGE:
                If chkFromTo.Checked = True And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                    ' The range filter wins over the group filter and applies only when both
                    ' bounds are non-empty. BETWEEN includes both ends, so a range from 10 to 12
                    ' keeps IDs 10, 11 and 12.
                    lsSelectEPCtrl = lsSelectEPCtrl & " AND  (Activity.ActivityID BETWEEN ? AND ?)"
                    loParams.Add(CStr(cmbFrom.Value.Trim))
                    loParams.Add(CStr(cmbTo.Value.Trim))
                ElseIf chkGroup.Checked = True And cmbGroup.Value <> "" Then
                    ' Restricts to members of the chosen activity group through the group-detail
                    ' table.
                    lsSelectEPCtrl = lsSelectEPCtrl & " AND (Activity.ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                    lsSelectEPCtrl = lsSelectEPCtrl & " WHERE ActivityGroupDetail.AGID=?))"
                    loParams.Add(CStr(cmbGroup.Value.Trim))
                End If
            Case gs_ExpenseCode_CusLabels(0)
                '#PURPOSE: Fill Assigned grid for the selected employee
                '#INPUT: Employee ID and Expense as value for the parameter ntype
                '#RETURN: EmployeeControl and Expense data for the selected employee
                lsSelectEPCtrl = "SELECT EmployeeControl.EmployeeControlID, EmployeeControl.ControlID, Expense.ExpDescription FROM EmployeeControl, Expense WHERE "
                lsSelectEPCtrl = lsSelectEPCtrl & " EmployeeControl.ControlID=Expense.ExpID AND EmployeeControl.EmployeeID=? AND EmployeeControl.ControlType=3"
                loParams.Add(If(strEmployeeID, ""))

                'RANGE:
                If chkFromTo.Checked = True And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                    lsSelectEPCtrl = lsSelectEPCtrl & " AND  (Expense.ExpID BETWEEN ? AND ?)"
                    loParams.Add(CStr(cmbFrom.Value.Trim))
                    loParams.Add(CStr(cmbTo.Value.Trim))
                ElseIf chkGroup.Checked = True And cmbGroup.Value <> "" Then
                    ' Same group filter as for activities, using the expense group-detail table
                    ' and its XGID key.
                    lsSelectEPCtrl = lsSelectEPCtrl & " AND (Expense.ExpID IN(SELECT ExpenseGroupDetail.ExpID FROM ExpenseGroupDetail "
                    lsSelectEPCtrl = lsSelectEPCtrl & " WHERE ExpenseGroupDetail.XGID=?))"
                    loParams.Add(CStr(cmbGroup.Value.Trim))
                End If
            Case gs_Employee_CusLabels(0)
                '#PURPOSE: Fill Assigned grid for the selected employee
                '#INPUT: Employee ID and Project as value for the parameter ptype
                '#RETURN: EmployeeControl and Project data for the selected employee
                lsSelectEPCtrl = "SELECT EmployeeControl.EmployeeControlID, EmployeeControl.ControlID, Project.ProjectName FROM EmployeeControl, Project WHERE "
                lsSelectEPCtrl = lsSelectEPCtrl & " EmployeeControl.ControlID=Project.ProjectID AND EmployeeControl.EmployeeID=? AND EmployeeControl.ControlType=1"
                loParams.Add(If(strEmployeeID, ""))

                'RANGE:
                If chkFromTo.Checked = True And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                    lsSelectEPCtrl = lsSelectEPCtrl & " AND  (Project.ProjectID  BETWEEN ? AND ?)"
                    loParams.Add(CStr(cmbFrom.Value.Trim))
                    loParams.Add(CStr(cmbTo.Value.Trim))
                ElseIf chkGroup.Checked = True And cmbGroup.Value <> "" Then
                    lsSelectEPCtrl = lsSelectEPCtrl & " AND (Project.ProjectID  IN(SELECT ProjectGroupDetail.ProjectID FROM ProjectGroupDetail "
                    lsSelectEPCtrl = lsSelectEPCtrl & " WHERE ProjectGroupDetail.PGID=?))"
                    loParams.Add(CStr(cmbGroup.Value.Trim))
                End If

                ' Appended after any range or group filter, so only Active or Main projects appear
                ' whichever filter mode is used.
                lsSelectEPCtrl = lsSelectEPCtrl & " AND (ProjectStatus='Active' OR ProjectStatus='Main') "
        End Select

        'Make sure the Assigned Datatable is empty
        dtAssigned.Clear()

        ' ExecuteReader below requires cnGlobal to be open already, because this method never
        ' opens it.
        cmdSelectEPCtrl = New OleDb.OleDbCommand(lsSelectEPCtrl, cnGlobal)
        For Each loParam As Object In loParams
            ' The parameter name is ignored by OleDb, so only the order of loParams matters.
            cmdSelectEPCtrl.Parameters.AddWithValue("?", loParam)
        Next
        drSelectEPCtrl = cmdSelectEPCtrl.ExecuteReader

        Select Case strControlType
            ' Activity and expense results share one copy loop because both select ID, control ID
            ' and description in the same column order.
            Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                ' A failure while reading ends the loop silently, and rows copied before it stay
                ' in dtAssigned.
                Try
                    'read the values into new data row
                    While drSelectEPCtrl.Read
                        ValueRow = dtAssigned.NewRow
                        ' Columns are copied by ordinal, so the SELECT list order must match
                        ' dtAssigned's first three columns.
                        ValueRow.Item(0) = drSelectEPCtrl.Item(0) 'EmployeeControlID
                        ValueRow.Item(1) = drSelectEPCtrl.Item(1) 'ActivityID / Expense ID
                        ValueRow.Item(2) = drSelectEPCtrl.Item(2) 'Activity Description / Expense Description
                        dtAssigned.Rows.Add(ValueRow)
                    End While
                Catch exAssActExp As Exception
                End Try
            Case gs_Employee_CusLabels(0)
                Try
                    'read the values into new data row
                    While drSelectEPCtrl.Read
                        ValueRow = dtAssigned.NewRow
                        ValueRow.Item(0) = drSelectEPCtrl.Item(0) 'EmployeeControlID
                        ValueRow.Item(1) = drSelectEPCtrl.Item(1) 'ProjectID
                        ValueRow.Item(2) = drSelectEPCtrl.Item(2) 'Project Name
                        dtAssigned.Rows.Add(ValueRow)
                    End While
                Catch exAssPrj As Exception
                End Try
        End Select

        'Close the data reader
        drSelectEPCtrl.Close()

        ' The wait cursor set at the start is restored only here, so an exception thrown earlier
        ' leaves the wait cursor showing.
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Both tabs pick the same topic: 580 when the view-by text is the employee label and 210
    ''' otherwise. Any other tab index shows no help.
    ''' </summary>
    Private Sub cmdHelp_Click()
        Try
            Select Case TBProjCtrl.SelectedTab.Index
                Case 0
                    If cmbViewBy.Text = gs_Employee_CusLabels(0) Then
                        gp_ShowHelp(580, Me)
                    Else
                        gp_ShowHelp(210, Me)
                    End If
                Case 1
                    If cmbViewBy.Text = gs_Employee_CusLabels(0) Then
                        gp_ShowHelp(580, Me)
                    Else
                        gp_ShowHelp(210, Me)
                    End If
            End Select
        Catch exErr As Exception
            gp_ExceptionHandler(exErr, False, True)
        End Try
    End Sub
    ''' <summary>
    ''' Sets visibility, widths and captions purely by column position, so it must run after both
    ''' grids are bound to their tables. Only gridAssigned is checked for a data source.
    ''' </summary>
    Private Sub fp_FormatGrids(ByVal strControlType As String)
        Dim ugBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim ugBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand
        If gridAssigned.DataSource Is Nothing Then Exit Sub

        Select Case strControlType
            ' In the assigned grid, column 0 holds the control record key, so the ID sits in
            ' column 1. In the available grid the ID is column 0, which is why the indexes are
            ' shifted by one between the two grids.
            Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                'purpose: format grids when activity or expense is selected from view by
                ugBand = gridAssigned.DisplayLayout.Bands(0)
                ugBand.Columns(3).Hidden = True
                ugBand.Columns(4).Hidden = True
                ugBand.Columns(5).Hidden = True
                ugBand.Columns(1).Width = 75
                ugBand.Columns(2).Width = 184
                ugBand.Columns(1).Header.Caption = "ID"
                ugBand.Columns(2).Header.Caption = "Description"
                ugBand = Nothing

                ugBand2 = gridUnAssigned.DisplayLayout.Bands(0)
                ugBand2.Columns(2).Hidden = True
                ugBand2.Columns(3).Hidden = True
                ugBand2.Columns(4).Hidden = True
                ugBand2.Columns(5).Hidden = True
                ugBand2.Columns(0).Width = 75
                ugBand2.Columns(1).Width = 184
                ugBand2.Columns(0).Header.Caption = "ID"
                ugBand2.Columns(1).Header.Caption = "Description"
                ugBand2 = Nothing

            ' Under the employee label the layout also depends on the view-by mode. In Employee
            ' view the rows show only an ID and description. In Project view the rows show
            ' employee name parts and a classification.
            Case gs_Employee_CusLabels(0)
                'purpose: format grids when project is selected from view by
                Select Case cmbViewBy.ActiveRow.Cells("Val").Value
                    Case ViewBY.Employee
                        ugBand = gridAssigned.DisplayLayout.Bands(0)
                        ' Column 5 is not touched in this mode, so it keeps whatever visibility
                        ' the previous layout gave it.
                        ugBand.Columns(3).Hidden = True
                        ugBand.Columns(4).Hidden = True
                        ugBand.Columns(1).Width = 75
                        ugBand.Columns(2).Width = 184
                        ugBand.Columns(1).Header.Caption = "ID"
                        ugBand.Columns(2).Header.Caption = "Description"
                        ugBand = Nothing

                        ugBand2 = gridUnAssigned.DisplayLayout.Bands(0)
                        ugBand2.Columns(2).Hidden = True
                        ugBand2.Columns(3).Hidden = True
                        ugBand2.Columns(0).Width = 75
                        ugBand2.Columns(1).Width = 184
                        ugBand2.Columns(0).Header.Caption = "ID"
                        ugBand2.Columns(1).Header.Caption = "Description"
                        ugBand2 = Nothing
                    Case ViewBY.Project
                        ugBand = gridAssigned.DisplayLayout.Bands(0)
                        ugBand.Columns(3).Hidden = False
                        ugBand.Columns(4).Hidden = False
                        ugBand.Columns(5).Hidden = False

                        ' Narrower widths leave room for the extra name and classification columns
                        ' shown in this mode.
                        ugBand.Columns(1).Width = 50
                        ugBand.Columns(2).Width = 100
                        ugBand.Columns(3).Width = 30
                        ugBand.Columns(1).Header.Caption = "ID"
                        ugBand.Columns(2).Header.Caption = "Last Name"
                        ugBand.Columns(3).Header.Caption = "MI"
                        ugBand.Columns(4).Header.Caption = "First Name"
                        Try
                            ' If attaching the classification dropdown throws, the caption line
                            ' after it is skipped too.
                            ugBand.Columns(5).ValueList = cmbClassification
                            ugBand.Columns(5).Header.Caption = "Classification"
                        Catch ex As Exception
                        End Try
                        ugBand = Nothing

                        ugBand2 = gridUnAssigned.DisplayLayout.Bands(0)
                        ugBand2.Columns(2).Hidden = False
                        ugBand2.Columns(3).Hidden = False

                        ugBand2.Columns(5).Hidden = False
                        ugBand2.Columns(0).Width = 50
                        ugBand2.Columns(1).Width = 100
                        ugBand2.Columns(2).Width = 30

                        ugBand2.Columns(0).Header.Caption = "ID"
                        ugBand2.Columns(1).Header.Caption = "Last Name"
                        ugBand2.Columns(2).Header.Caption = "MI"
                        ugBand2.Columns(3).Header.Caption = "First Name"
                        ' The available grid's classification column is addressed by key "Col6"
                        ' rather than by index, and column 4 there stays hidden.
                        ugBand2.Columns("Col6").Header.Caption = "Classification"
                        ugBand2.Columns(4).Hidden = True
                        Try
                            ugBand2.Columns("Col6").ValueList = cmbClassification
                        Catch ex As Exception
                        End Try
                        ugBand2 = Nothing
                End Select
        End Select
    End Sub
#End Region
#Region " Event Procedures "
    ''' <summary>
    ''' Toggling the range option re-queries the grids for the current view-by type, so the range
    ''' filter takes effect at once.
    ''' </summary>
    Private Sub chkFromTo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFromTo.CheckedChanged
        fp_RefreshGrids(funGetViewBy)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Dispatches on the "Val" cell of the selected view-by row. Values other than Employee and
        ' Project do nothing.
        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case ViewBY.Employee
                fp_AddItemsEmpCtrl(funGetViewBy)
            Case ViewBY.Project
                fp_AddItemsProjCtrl(funGetViewBy)
        End Select
    End Sub

    ''' <summary>
    ''' Assigns every selected available row to the project in cmbProjectID. For example, selecting
    ''' three rows adds three PrjCtrl rows, three dtAssigned rows and three log entries, then saves
    ''' them with one Update. Each pair of rows shares a new GUID, so the displayed assigned row
    ''' carries the key of its stored record.
    ''' </summary>
    Private Sub fp_AddItemsProjCtrl(ByVal strControlType As String)
        Dim ValueRow As DataRow

        Dim idProjectControl As Guid
        Dim i As Integer

        ' Both checks run before any change, so an empty selection or missing project leaves all
        ' tables untouched.
        If gridUnAssigned.Selected.Rows.Count < 1 Then
            MessageBox.Show("Select at least one row from the Available Items", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If cmbProjectID.Text.Trim = "" Then
            MessageBox.Show("Please select a " & gs_Project_CusLabels(0) & " ID first.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Try
            Select Case strControlType
                Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                    For i = 0 To gridUnAssigned.Selected.Rows.Count - 1
                        idProjectControl = Guid.NewGuid()
                        ValueRow = dsPCtrl.Tables("PrjCtrl").NewRow
                        ValueRow.Item("ProjectControlID") = idProjectControl
                        ' The trimmed combo text is stored as the project key without checking it
                        ' against a list.
                        ValueRow.Item("ProjectID") = cmbProjectID.Text.Trim
                        If strControlType = gs_ActivityCode_CusLabels(0) Then
                            ' Uses the same ControlType codes as the fill query: 2 for activity
                            ' and 3 for expense.
                            ValueRow.Item("ControlType") = 2
                        Else
                            ValueRow.Item("ControlType") = 3
                        End If
                        ValueRow.Item("ControlID") = gridUnAssigned.Selected.Rows(i).Cells(0).Text
                        ' The local current time is converted to UTC before it is stored.
                        ValueRow.Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        dsPCtrl.Tables("PrjCtrl").Rows.Add(ValueRow)
                        ValueRow = Nothing

                        'add the items to Assigned data table
                        ValueRow = dtAssigned.NewRow
                        ValueRow.Item(0) = idProjectControl.ToString
                        ValueRow.Item(1) = gridUnAssigned.Selected.Rows(i).Cells(0).Text
                        ValueRow.Item(2) = gridUnAssigned.Selected.Rows(i).Cells(1).Text
                        dtAssigned.Rows.Add(ValueRow)

                        ' Writes one audit line per item, joining the user, area, action and item
                        ' ID with a separator built from Chr(246) between tildes.
                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project Control~" & Chr(246) & "~" & "Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Selected.Rows(i).Cells(0).Text)
                    Next
                Case gs_Employee_CusLabels(0)
                    For i = 0 To gridUnAssigned.Selected.Rows.Count - 1
                        idProjectControl = Guid.NewGuid()
                        ValueRow = dsPCtrl.Tables("PrjCtrl").NewRow()
                        ValueRow.Item("ProjectControlID") = idProjectControl
                        ValueRow.Item("ProjectID") = cmbProjectID.Text.Trim
                        ' Employees assigned to a project use ControlType 1 and also store the
                        ' classification chosen in the available grid.
                        ValueRow.Item("ControlType") = 1
                        ValueRow.Item("ControlID") = gridUnAssigned.Selected.Rows(i).Cells(0).Text
                        ValueRow.Item("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                        ' Classification is read by the "Col6" key, matching the column
                        ' fp_FormatGrids captions and binds to cmbClassification.
                        ValueRow.Item("Classification") = gridUnAssigned.Selected.Rows(i).Cells("Col6").Text
                        dsPCtrl.Tables("PrjCtrl").Rows.Add(ValueRow)
                        ValueRow = Nothing

                        'add the items to Assigned data table
                        ValueRow = dtAssigned.NewRow
                        ValueRow.Item(0) = idProjectControl.ToString
                        ValueRow.Item(1) = gridUnAssigned.Selected.Rows(i).Cells(0).Text 'EmpID
                        ValueRow.Item(2) = gridUnAssigned.Selected.Rows(i).Cells(1).Text 'lastname
                        ValueRow.Item(3) = gridUnAssigned.Selected.Rows(i).Cells(2).Text 'mi
                        ValueRow.Item(4) = gridUnAssigned.Selected.Rows(i).Cells(3).Text 'firstname
                        ValueRow.Item(5) = gridUnAssigned.Selected.Rows(i).Cells("Col6").Text ' Classification
                        dtAssigned.Rows.Add(ValueRow)

                        WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Project Control~" & Chr(246) & "~" & "Assign " & strControlType & ", Project:" & cmbProjectID.Text.Trim & "~" & Chr(246) & "~" & gridUnAssigned.Selected.Rows(i).Cells(0).Text)
                    Next
            End Select
            ' Rows are deleted only after the loop, because the loop reads Selected.Rows(i) by
            ' index and deleting earlier would shift those indexes.
            gridUnAssigned.DeleteSelectedRows()

            ' A failure here is reported by the handler, but the rows already added to dsPCtrl and
            ' dtAssigned and the deleted grid rows stay as they are in memory.
            daPCtrl.Update(dsPCtrl.Tables("PrjCtrl"))

        Catch AddEx As Exception
            gp_ExceptionHandler(AddEx, False, True)
            Exit Sub
        Finally
            ' Runs even after Exit Sub in the Catch, so the cursor is always reset.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

    Friend WithEvents TBProjCtrl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents cmbViewBy As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' Used as the value list for the classification column in both grids.
    ''' </summary>
    Friend WithEvents cmbClassification As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbProjectID As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' Its Update call persists the rows added to dsPCtrl's "PrjCtrl" table.
    ''' </summary>
    Friend WithEvents daPCtrl As System.Data.OleDb.OleDbDataAdapter
    Friend WithEvents gridAssigned As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents gridUnAssigned As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
