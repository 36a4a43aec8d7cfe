Imports System.Data.OleDb
''' <summary>
''' The simple time card: one time entry typed on one line (employee, project, activity, date,
''' hours, description) and saved with the rates the time card takes.
''' </summary>
Public Class frmSimpleTC

    ''' <summary>
    ''' Reused on every save; it is cleared and refilled with the TimeEntry column layout before one
    ''' new row is added.
    ''' </summary>
    Private fdtTE As New DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Opens the shared connection that the three lookup queries below read through.
        gp_cnGlobal(True)
        ' Rows with a NULL status or flag count as active, so they still appear in each list.
        cmbEmp.DataSource = gf_GetDataTable("SELECT EmployeeID, EmpLName, EmpFName FROM Employee WHERE Status = 'Active' OR Status IS NULL ORDER BY EmployeeID;", cnGlobal)
        cmbProj.DataSource = gf_GetDataTable("SELECT ProjectID, ProjectName FROM Project WHERE ProjectStatus = 'Active' OR ProjectStatus IS NULL ORDER BY ProjectID;", cnGlobal)
        cmbAC.DataSource = gf_GetDataTable("SELECT ActivityID, ActivityDescription FROM Activity WHERE IsInActive = 0 OR IsInActive IS NULL ORDER BY ActivityID;", cnGlobal)
        ' Defaults to the signed-in user; when the box is disabled below, this is the only
        ' employee that can be saved.
        cmbEmp.Text = gs_UserID
        ' A user who may not enter others' time enters only his own.
        cmbEmp.Enabled = Not (gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso gi_TimeEntrySec(4) = 0)
        ' The title takes the custom time-entry name only when that name is set and non-blank.
        If gs_TimeEntry_CusLabels(0) IsNot Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then Me.Text = "Simple " & gs_TimeEntry_CusLabels(0)
    End Sub

    ''' <summary>Saves the line as a new time entry; employee, project and activity are required.</summary>
    Friend Function fp_Save() As Boolean
        ' A blank employee, project or activity stops the save before the database is touched.
        If cmbEmp.Text.Trim = "" Or cmbProj.Text.Trim = "" Or cmbAC.Text.Trim = "" Then
            MessageBox.Show("" & gs_Employee_CusLabels(0) & ", " & gs_Project_CusLabels(0) & ", " & gs_ActivityCode_CusLabels(0) & ", Bill Rate and Cost Rate " & vbCrLf & "must be entered before a Time entry can be logged.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Try
            ' WHERE 1 = 2 returns no rows, so Fill loads only the columns, and the command builder
            ' derives the INSERT from them.
            Using da As New OleDbDataAdapter("SELECT * FROM TimeEntry WHERE 1 = 2", cnGlobal)
                Using cb As New OleDbCommandBuilder(da)
                    fdtTE.Clear()
                    da.Fill(fdtTE)
                    Dim loRow As DataRow = fdtTE.NewRow()
                    loRow("TEID") = Guid.NewGuid
                    loRow("EmployeeID") = cmbEmp.Text.Trim
                    loRow("ProjectID") = cmbProj.Text.Trim
                    loRow("ActivityID") = cmbAC.Text.Trim
                    loRow("TEDate") = dtDate.Value.Date
                    ' Val reads leading digits and gives 0 for blank or non-numeric text, e.g.
                    ' "7.5h" gives 7.5; both hour columns get this value.
                    loRow("TEHours") = Val(txtHours.Text)
                    loRow("aHours") = Val(txtHours.Text)
                    loRow("TEDescription") = txtDesc.Text.Trim
                    ' The time card's rate and default routines receive the row after employee,
                    ' project, activity, date and hours are already set.
                    frmTimeCard.fp_SetRates(loRow)
                    frmTimeCard.fp_NewTEDefaults(loRow)
                    ' LastUpdated is stored in UTC.
                    loRow("LastUpdated") = TimeZone.CurrentTimeZone.ToUniversalTime(Now)
                    fdtTE.Rows.Add(loRow)
                    da.Update(fdtTE)
                    ' Fields are joined by "~", Chr(246) and "~", with the entry's key values
                    ' separated by colons.
                    WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Time Entry ~" & Chr(246) & "~New~" & Chr(246) & "~" & loRow("TEDate") & ":" & loRow("EmployeeID") & ":" & loRow("ProjectID") & ":" & loRow("ActivityID") & ":" & loRow("TEHours"))
                End Using
            End Using
            ' Only hours and description are cleared, so employee, project, activity and date
            ' carry over to the next entry.
            txtHours.Text = ""
            txtDesc.Text = ""
            Return True
        Catch ex As Exception
            ' Any failure returns False, so the typed values stay and no confirmation is shown.
            gp_ExceptionHandler(ex, False, True)
            Return False
        End Try
    End Function

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If fp_Save() Then gp_ShowConfirmMessage("Time Entry recorded successfully!", True)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
