' Builds the lists behind a project-control screen. For a project (or, in the second fill method,
' an employee) it queries the shared connection cnGlobal for the activity, expense or employee
' codes not yet linked and for those already linked, and copies each result row into the
' form-level tables dtUnAssigned or dtAssigned. Each fill method picks its SQL by matching the
' control type against the first entry of a label array. It then appends at most one optional
' filter, from the from-to combos or the group combo, and collects the '?' parameter values in the
' same order. The parameters are bound by position, the reader is copied column by column, and the
' wait cursor set at the start is reset at the end.
Imports System.Data.OleDb

Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Receives the rows not yet linked and is cleared and refilled by both unassigned fill
    ''' methods, which write columns by index: two for activity or expense, six for employee in the
    ''' project fill, and two in the employee fill. Its columns must already exist before any fill
    ''' runs.
    ''' </summary>
    Private dtUnAssigned As DataTable
    ''' <summary>
    ''' Receives already-linked rows and is cleared and refilled by fp_FillAssignedGridForProject:
    ''' three columns per row for activity or expense and six for employee, written by index.
    ''' </summary>
    Private dtAssigned As DataTable

    ''' <summary>
    ''' Bounds of the optional BETWEEN filter, used only when chkFromTo is checked and both bounds
    ''' are non-blank (Text in the unassigned fills, Value in the assigned fill).
    ''' </summary>
    Friend WithEvents cmbFrom As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbTo As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' Group identifier for the optional group filter, consulted only when the from-to filter was
    ''' not applied.
    ''' </summary>
    Friend WithEvents cmbGroup As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents chkFromTo As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroup As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When unchecked, the unassigned employee query for a project leaves out rows whose IsSub is
    ''' -1.
    ''' </summary>
    Friend WithEvents chkShowVendors As System.Windows.Forms.CheckBox

#End Region

#Region "fp_FillUnAssignedGridForProject"
    ''' <summary>
    ''' Lists codes of the chosen kind not yet linked to strProjectID in ProjectControl. Each case
    ''' excludes IDs already present under its ControlType (2 with Activity, 3 with Expense, 1 with
    ''' Employee), keeps only active rows where the table has such a flag, then adds at most one of
    ''' the range or group filters.
    ''' </summary>
    Private Sub fp_FillUnAssignedGridForProject(ByVal strProjectID As String, ByVal strControlType As String)
        'description: This subroutine will fill the ultragrid with a list of the un-assigned employee available for a project
        'input: strProject( Project )
        'output:
        'note: Before this subroutine, make sure that there's no un-assigned yet for this project
        Cursor.Current = Cursors.WaitCursor


        'choose employee data connection
        Dim cmdGetUnAssigned As OleDbCommand
        Dim drGetUnAssigned As OleDbDataReader
        Dim dwRowUnAssigned As DataRow

        'determine the SQL statements to run to populate grid
        Dim strSQL As String
        ' Values for the '?' placeholders. OleDb binds them by position, not by name, so each Add
        ' must follow the same order as the placeholders appended to strSQL.
        Dim lstParams As New List(Of Object)
        ' Cases are chosen by comparing strControlType with element 0 of each label array, and the
        ' same comparison picks the copy loop further down.
        Select Case strControlType
            Case gs_ActivityCode_CusLabels(0)
                ' Inactive activities (isInActive neither 0 nor NULL) are left out, together with
                ' IDs already linked to this project under ControlType 2.
                strSQL = "SELECT Activity.ActivityID, Activity.ActivityDescription FROM Activity WHERE "
                'filter out the inactive activities for Project Control
                strSQL = strSQL & "Activity.ActivityID NOT IN(SELECT ControlID From ProjectControl WHERE ProjectID =? AND ControlType=2) AND (isInActive = 0 or isInActive Is NULL) "
                lstParams.Add(strProjectID)
                'if user is using from-to filter
                If chkFromTo.Checked And cmbFrom.Text.Trim <> "" And cmbTo.Text.Trim <> "" Then
                    ' Reached when the range box is checked and both trimmed bounds are non-blank.
                    ' VB's And evaluates every operand, and if either bound is blank the ElseIf
                    ' below may still apply the group filter. BETWEEN includes both ends; for
                    ' example, From 'A100' and To 'A200' make the list [project ID, 'A100',
                    ' 'A200'], matching the three placeholders.
                    strSQL = strSQL & " AND  (Activity.ActivityID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Text.Trim)
                    lstParams.Add(cmbTo.Text.Trim)
                ElseIf chkGroup.Checked And cmbGroup.Text.Trim <> "" Then
                    ' The group filter applies only when the range filter did not. It keeps IDs
                    ' listed in the group detail table for the AGID taken from cmbGroup's text.
                    strSQL = strSQL & "AND (Activity.ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                    strSQL = strSQL & " WHERE ActivityGroupDetail.AGID=?))"
                    lstParams.Add(cmbGroup.Text.Trim)
                End If
            ' Expense follows the activity pattern without an inactive filter, using ControlType 3
            ' and the XGID group key.
            Case gs_ExpenseCode_CusLabels(0)
                strSQL = "SELECT Expense.ExpID, Expense.ExpDescription From Expense WHERE "
                strSQL = strSQL & "Expense.ExpID NOT IN(SELECT ControlID FROM ProjectControl WHERE ProjectID =? AND ControlType=3)"
                lstParams.Add(strProjectID)
                'if user is using from-to filter
                If chkFromTo.Checked And cmbFrom.Text.Trim <> "" And cmbTo.Text.Trim <> "" Then
                    strSQL = strSQL & " AND  (Expense.ExpID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Text.Trim)
                    lstParams.Add(cmbTo.Text.Trim)
                ElseIf chkGroup.CheckState = CheckState.Checked And cmbGroup.Text.Trim <> "" Then
                    strSQL = strSQL & "AND (Expense.ExpID IN(SELECT ExpenseGroupDetail.ExpID FROM ExpenseGroupDetail "
                    strSQL = strSQL & " WHERE ExpenseGroupDetail.XGID=?))"
                    lstParams.Add(cmbGroup.Text.Trim)
                End If
            ' Employee rows also require Status 'Active' or NULL. They return six columns that the
            ' copy loop below maps one to one into dtUnAssigned.
            Case gs_Employee_CusLabels(0)
                strSQL = "SELECT  Employee.EmployeeID, Employee.EmpLName, Employee.EmpMI,Employee.EmpFName,Employee.isSub,Employee.EmpTitle as Classification FROM Employee WHERE "
                'add filter by status
                strSQL = strSQL & " Employee.EmployeeID NOT IN(SELECT ControlID FROM ProjectControl WHERE ProjectID =? AND ControlType=1) "
                lstParams.Add(strProjectID)
                strSQL = strSQL & " AND (Status='Active' OR Status IS NULL) "
                If chkFromTo.Checked And cmbFrom.Text.Trim <> "" And cmbTo.Text.Trim <> "" Then
                    strSQL = strSQL & " AND  (Employee.EmployeeID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Text.Trim)
                    lstParams.Add(cmbTo.Text.Trim)
                ElseIf chkGroup.CheckState = CheckState.Checked And cmbGroup.Text.Trim <> "" Then
                    strSQL = strSQL & "AND (Employee.EmployeeID IN(SELECT EmployeeGroupDetail.EmployeeID FROM EmployeeGroupDetail "
                    strSQL = strSQL & " WHERE EmployeeGroupDetail.EGID=?))"
                    lstParams.Add(cmbGroup.Text.Trim)
                End If

                ' Appended after the range or group filter with no placeholder, so the parameter
                ' order is unchanged. A NULL IsSub fails the <> test in SQL, so such rows are
                ' excluded as well.
                If chkShowVendors.CheckState = CheckState.Unchecked Then
                    strSQL = strSQL & " AND (Employee.IsSub <> -1)"
                End If
        End Select
        'clear all and get the unassigned list
        Me.dtUnAssigned.Clear()

        'fill un assigned grid
        cmdGetUnAssigned = New OleDbCommand(strSQL, cnGlobal)
        ' The name '?' is only a label; the position in lstParams decides which placeholder each
        ' value fills.
        For Each objParam As Object In lstParams
            cmdGetUnAssigned.Parameters.AddWithValue("?", objParam)
        Next
        ' ExecuteReader needs cnGlobal to be open already.
        drGetUnAssigned = cmdGetUnAssigned.ExecuteReader
        If Not drGetUnAssigned Is Nothing Then
            Select Case strControlType
                ' Activity and expense rows copy two columns, ID and description. Any exception
                ' while reading ends the loop and keeps the rows already added.
                Case gs_ExpenseCode_CusLabels(0), gs_ActivityCode_CusLabels(0)
                    Try
                        While drGetUnAssigned.Read
                            dwRowUnAssigned = dtUnAssigned.NewRow
                            dwRowUnAssigned(0) = drGetUnAssigned(0)
                            dwRowUnAssigned(1) = drGetUnAssigned(1)
                            'add row to table
                            dtUnAssigned.Rows.Add(dwRowUnAssigned)
                        End While
                    Catch exp As Exception
                        'do nothing
                    End Try
                ' Employee rows copy all six selected columns in query order: ID, last name,
                ' middle initial, first name, isSub and classification.
                Case gs_Employee_CusLabels(0)
                    Try
                        While drGetUnAssigned.Read
                            dwRowUnAssigned = dtUnAssigned.NewRow
                            dwRowUnAssigned(0) = drGetUnAssigned(0)
                            dwRowUnAssigned(1) = drGetUnAssigned(1)
                            dwRowUnAssigned(2) = drGetUnAssigned(2)
                            dwRowUnAssigned(3) = drGetUnAssigned(3)
                            dwRowUnAssigned(4) = drGetUnAssigned(4)

                            dwRowUnAssigned(5) = drGetUnAssigned(5)
                            dtUnAssigned.Rows.Add(dwRowUnAssigned)
                        End While
                    Catch exp As Exception
                        'do nothing
                    End Try
            End Select
        End If

        ' Closing the reader frees the shared connection for the next command on it.
        drGetUnAssigned.Close()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Mirrors the project fill but is keyed on an employee, so exclusions come from
    ''' EmployeeControl by EmployeeID. Activity and expense return the same two columns as the
    ''' project fill. Under the employee control type it returns projects instead (ID and name)
    ''' whose status is 'Active' or 'Main' and that are not yet linked under ControlType 1.
    ''' </summary>
    Private Sub fp_FillUnAssignedGridForEmployee(ByVal strEmployeeID As String, ByVal strControlType As String)
        'description: This subroutine will fill the ultragrid with a list of the un-assigned Projects available for standalone employee
        'input: strEmployeeID( Employee )
        'output:
        'note: Before this subroutine, make sure that there's no un-assigned yet for this Project

        Cursor.Current = Cursors.WaitCursor

        'choose employee data connection
        Dim cmdGetUnAssigned As OleDbCommand
        Dim drGetUnAssigned As OleDbDataReader
        Dim dwRowUnAssigned As DataRow

        'determine the SQL statements to run to populate grid
        Dim strSQL As String
        ' Same positional rule: employee ID first, then any range bounds or group ID.
        Dim lstParams As New List(Of Object)
        Select Case strControlType
            Case gs_ActivityCode_CusLabels(0)
                strSQL = "SELECT Activity.ActivityID, Activity.ActivityDescription FROM Activity WHERE "
                'filter out the inactive activities for Project Control
                strSQL = strSQL & "Activity.ActivityID NOT IN(SELECT ControlID From EmployeeControl WHERE EmployeeID =? AND ControlType=2) AND (isInActive = 0 or isInActive Is NULL) "
                lstParams.Add(strEmployeeID)
                'if user is using from-to filter
                If chkFromTo.Checked And cmbFrom.Text.Trim <> "" And cmbTo.Text.Trim <> "" Then
                    strSQL = strSQL & " AND  (Activity.ActivityID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Text.Trim)
                    lstParams.Add(cmbTo.Text.Trim)
                ElseIf chkGroup.Checked And cmbGroup.Text.Trim <> "" Then
                    strSQL = strSQL & "AND (Activity.ActivityID IN(SELECT ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                    strSQL = strSQL & " WHERE ActivityGroupDetail.AGID=?))"
                    lstParams.Add(cmbGroup.Text.Trim)
                End If
            Case gs_ExpenseCode_CusLabels(0)
                strSQL = "SELECT Expense.ExpID, Expense.ExpDescription From Expense WHERE "
                ' The expense exclusion uses EmployeeControl with ControlType 3; the range and
                ' group filters match the project version.
                strSQL = strSQL & "Expense.ExpID NOT IN(SELECT ControlID From EmployeeControl WHERE EmployeeID =? AND ControlType=3)"
                lstParams.Add(strEmployeeID)
                'if user is using from-to filter
                If chkFromTo.Checked And cmbFrom.Text.Trim <> "" And cmbTo.Text.Trim <> "" Then
                    strSQL = strSQL & " AND  (Expense.ExpID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Text.Trim)
                    lstParams.Add(cmbTo.Text.Trim)
                ElseIf chkGroup.CheckState = CheckState.Checked And cmbGroup.Text.Trim <> "" Then
                    strSQL = strSQL & "AND (Expense.ExpID IN(SELECT ExpenseGroupDetail.ExpID FROM ExpenseGroupDetail "
                    strSQL = strSQL & " WHERE ExpenseGroupDetail.XGID=?))"
                    lstParams.Add(cmbGroup.Text.Trim)
                End If
            Case gs_Employee_CusLabels(0)
                ' Under the employee label this queries the Project table. The group filter uses
                ' ProjectGroupDetail by PGID, and there is no vendor filter here.
                strSQL = "SELECT  Project.ProjectID, Project.ProjectName FROM Project WHERE "
                'add filter by status
                strSQL = strSQL & " Project.ProjectID NOT IN(SELECT ControlID FROM EmployeeControl WHERE EmployeeID=? AND ControlType=1) "
                lstParams.Add(strEmployeeID)
                ' The status condition has no placeholder, so the range or group values that
                ' follow still line up after the employee ID.
                strSQL = strSQL & " AND (ProjectStatus='Active' OR ProjectStatus='Main') "
                If chkFromTo.Checked And cmbFrom.Text.Trim <> "" And cmbTo.Text.Trim <> "" Then
                    strSQL = strSQL & " AND  (Project.ProjectID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Text.Trim)
                    lstParams.Add(cmbTo.Text.Trim)
                ElseIf chkGroup.CheckState = CheckState.Checked And cmbGroup.Text.Trim <> "" Then
                    strSQL = strSQL & "AND (Project.ProjectID IN(SELECT ProjectGroupDetail.ProjectID FROM ProjectGroupDetail "
                    strSQL = strSQL & " WHERE ProjectGroupDetail.PGID=?))"
                    lstParams.Add(cmbGroup.Text.Trim)
                End If
        End Select
        'clear all and get the unassigned list
        Me.dtUnAssigned.Clear()

        'fill un assigned grid
        cmdGetUnAssigned = New OleDbCommand(strSQL, cnGlobal)
        For Each objParam As Object In lstParams
            cmdGetUnAssigned.Parameters.AddWithValue("?", objParam)
        Next
        drGetUnAssigned = cmdGetUnAssigned.ExecuteReader
        If Not drGetUnAssigned Is Nothing Then
            Select Case strControlType
                Case gs_ExpenseCode_CusLabels(0), gs_ActivityCode_CusLabels(0)
                    Try
                        While drGetUnAssigned.Read
                            dwRowUnAssigned = dtUnAssigned.NewRow
                            dwRowUnAssigned(0) = drGetUnAssigned(0)
                            dwRowUnAssigned(1) = drGetUnAssigned(1)
                            dtUnAssigned.Rows.Add(dwRowUnAssigned)
                        End While
                    Catch exp As Exception
                        'do nothing
                    End Try
                ' Only two columns are copied, matching the project ID and name selected above.
                Case gs_Employee_CusLabels(0)
                    Try
                        While drGetUnAssigned.Read
                            dwRowUnAssigned = dtUnAssigned.NewRow
                            dwRowUnAssigned(0) = drGetUnAssigned(0)
                            dwRowUnAssigned(1) = drGetUnAssigned(1)
                            dtUnAssigned.Rows.Add(dwRowUnAssigned)
                        End While
                    Catch exp As Exception
                        'do nothing
                    End Try
            End Select
        End If

        drGetUnAssigned.Close()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "fp_FillAssignedGridForProject"
    ''' <summary>
    ''' Lists what is already linked to strProjectID in ProjectControl, joining each link to its
    ''' code table for the description or name. Each row starts with ProjectControlID, the link
    ''' row's key, followed by ControlID.
    ''' </summary>
    Private Sub fp_FillAssignedGridForProject(ByVal strProjectID As String, ByVal strControlType As String)
        'description: This subroutine will fill the ultragrid with a list of the employee assigned to a project
        'input: strProjectID(ProjectID), strControlType( Type of control )
        'output: list of assigned employee
        Cursor.Current = Cursors.WaitCursor

        'choose employee data connection
        Dim cmdGetAssigned As OleDbCommand
        Dim drGetAssigned As OleDbDataReader
        Dim dwRow As DataRow
        Dim strSQL As String
        Dim lstParams As New List(Of Object)

        Select Case strControlType
            Case gs_ActivityCode_CusLabels(0)
                strSQL = "SELECT ProjectControl.ProjectControlID, ProjectControl.ControlID, " & _
                    "Activity.ActivityDescription FROM ProjectControl, Activity WHERE "
                strSQL = strSQL & " ProjectControl.ControlID=Activity.ActivityID AND " & _
                    "ProjectControl.ProjectID=? AND " & _
                    "ProjectControl.ControlType=2"
                lstParams.Add(strProjectID)
                ' Filters here read the combos' Value rather than Text, and the bounds pass
                ' through Value.Trim. With both bounds set, the parameters are [project ID, from,
                ' to].
                If chkFromTo.Checked And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                    strSQL = strSQL & " AND  (Activity.ActivityID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Value.Trim)
                    lstParams.Add(cmbTo.Value.Trim)
                ElseIf chkGroup.Checked And cmbGroup.Value <> "" Then
                    strSQL = strSQL & " AND (Activity.ActivityID IN(SELECT " & _
                        "ActivityGroupDetail.ActivityID FROM ActivityGroupDetail "
                    strSQL = strSQL & " WHERE ActivityGroupDetail.AGID=?))"
                    lstParams.Add(cmbGroup.Value.Trim)
                End If
            Case gs_ExpenseCode_CusLabels(0)
                strSQL = "SELECT ProjectControl.ProjectControlID, ProjectControl.ControlID, " & _
                    "Expense.ExpDescription FROM ProjectControl, Expense WHERE "
                strSQL = strSQL & " ProjectControl.ControlID=Expense.ExpID AND " & _
                    "ProjectControl.ProjectID=? AND " & _
                    "ProjectControl.ControlType=3"
                lstParams.Add(strProjectID)
                If chkFromTo.Checked And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                    strSQL = strSQL & " AND  (Expense.ExpID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Value.Trim)
                    lstParams.Add(cmbTo.Value.Trim)
                ElseIf chkGroup.Checked And cmbGroup.Value <> "" Then
                    strSQL = strSQL & " AND (Expense.ExpID IN(SELECT " & _
                        "ExpenseGroupDetail.ExpID FROM ExpenseGroupDetail "
                    strSQL = strSQL & " WHERE ExpenseGroupDetail.XGID=?))"
                    lstParams.Add(cmbGroup.Value.Trim)
                End If
            Case gs_Employee_CusLabels(0)
                ' Classification here comes from the ProjectControl link, not from
                ' Employee.EmpTitle as in the unassigned query.
                strSQL = "SELECT ProjectControl.ProjectControlID, ProjectControl.ControlID, " & _
                    "Employee.EmpLName, Employee.EmpMI,Employee.EmpFName,Employee.isSub,ProjectControl.Classification as Classification FROM ProjectControl, Employee WHERE "
                strSQL = strSQL & " ProjectControl.ControlID=Employee.EmployeeID AND " & _
                    "ProjectControl.ProjectID=? AND " & _
                    "ProjectControl.ControlType=1"
                lstParams.Add(strProjectID)

                ' The Status condition is appended after the range or group filter. Because it has
                ' no placeholder, the parameter order stays project ID, then the filter values.
                If chkFromTo.Checked And cmbFrom.Value <> "" And cmbTo.Value <> "" Then
                    strSQL = strSQL & " AND  (Employee.EmployeeID BETWEEN ? AND ?)"
                    lstParams.Add(cmbFrom.Value.Trim)
                    lstParams.Add(cmbTo.Value.Trim)
                ElseIf chkGroup.Checked And cmbGroup.Value <> "" Then
                    strSQL = strSQL & " AND (Employee.EmployeeID IN(SELECT " & _
                        "EmployeeGroupDetail.EmployeeID FROM EmployeeGroupDetail "
                    strSQL = strSQL & " WHERE EmployeeGroupDetail.EGID=?))"
                    lstParams.Add(cmbGroup.Value.Trim)
                End If
                'add filter by status
                strSQL = strSQL & " AND (Status='Active' OR Status IS NULL) "
        End Select

        'clear all and get the unassigned list
        Me.dtAssigned.Clear()

        'fill assigned grid
        cmdGetAssigned = New OleDbCommand(strSQL, cnGlobal)
        For Each objParam As Object In lstParams
            cmdGetAssigned.Parameters.AddWithValue("?", objParam)
        Next
        drGetAssigned = cmdGetAssigned.ExecuteReader

        Select Case strControlType
            ' Activity and expense copy three columns: link ID, control ID and description. A read
            ' exception ends the loop early.
            Case gs_ActivityCode_CusLabels(0), gs_ExpenseCode_CusLabels(0)
                Try
                    While drGetAssigned.Read
                        dwRow = dtAssigned.NewRow
                        dwRow(0) = drGetAssigned(0)
                        dwRow(1) = drGetAssigned(1)
                        dwRow(2) = drGetAssigned(2)
                        dtAssigned.Rows.Add(dwRow)
                    End While
                Catch exp As Exception
                    'do nothing
                End Try
            Case gs_Employee_CusLabels(0)
                Try
                    While drGetAssigned.Read
                        dwRow = dtAssigned.NewRow
                        dwRow(0) = drGetAssigned(0)
                        dwRow(1) = drGetAssigned(1)
                        dwRow(2) = drGetAssigned(2)
                        dwRow(3) = drGetAssigned(3)
                        dwRow(4) = drGetAssigned(4)
                        ' Reader column 5 (isSub) is not copied; column 6, the link's
                        ' classification, goes into dtAssigned column 5.
                        dwRow(5) = drGetAssigned(6)
                        dtAssigned.Rows.Add(dwRow)
                    End While
                Catch exp As Exception
                    'do nothing
                End Try
        End Select
        ' Closes the reader so the shared connection can run another command, then restores the
        ' default cursor.
        drGetAssigned.Close()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
