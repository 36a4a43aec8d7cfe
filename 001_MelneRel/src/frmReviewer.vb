Imports System.Data.OleDb
''' <summary>
''' The time reviewer: the submitted time entries (ApprovalStatus 1) of the employees the user
''' manages, or of all employees for the supervisor, approved (posted, status 2) or rejected
''' (status 3) one selection at a time.
''' </summary>
Public Class frmReviewer

    ''' <summary>The connection the main window hands over before showing the screen.</summary>
    Public myConn As OleDbConnection
    ''' <summary>
    ''' Holds the entries read by fp_PopulateGrid. It is cleared and refilled in place, so the
    ''' DefaultView bound to gridReview stays the same object on every refresh.
    ''' </summary>
    Private fdtTE As New DataTable

    Private Sub frmReviewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The window title changes only when the first custom time-entry label is non-blank, e.g.
        ' "Timesheet" gives "Timesheet Reviewer".
        If gs_TimeEntry_CusLabels(0) IsNot Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then Me.Text = gs_TimeEntry_CusLabels(0) & " Reviewer"
        fp_PopulateGrid()
    End Sub

    ''' <summary>
    ''' Every query on this screen goes through here. When no connection was handed over, it falls
    ''' back to cnGlobal after gp_cnGlobal(True), and it opens the connection if it is not already
    ''' open.
    ''' </summary>
    Private Function ff_Conn() As OleDbConnection
        If myConn Is Nothing Then
            gp_cnGlobal(True)
            myConn = cnGlobal
        End If
        If myConn.State <> ConnectionState.Open Then myConn.Open()
        Return myConn
    End Function

    ''' <summary>Reads the submitted entries the user may review.</summary>
    Friend Sub fp_PopulateGrid()
        Dim lsSQL As String = "SELECT TEID, TEDate, EmployeeID, ProjectID, ActivityID, TEHours, TEDescription, TEBillRate, ApprovalStatus FROM TimeEntry WHERE ApprovalStatus = 1"
        ' The project filter is skipped when security is off or the user is SUPERVISOR, compared
        ' in upper case so "supervisor" also matches.
        Dim lbAll As Boolean = Not gb_SecurityOn OrElse gs_UserID.ToUpper = "SUPERVISOR"
        ' Limits the rows to entries on projects whose Project.EmployeeID is the current user.
        If Not lbAll Then lsSQL &= " AND ProjectID IN (SELECT ProjectID FROM Project WHERE EmployeeID = ?)"
        Try
            ' ORDER BY is appended after the optional filter so it stays the last clause whichever
            ' branch ran.
            Using da As New OleDbDataAdapter(lsSQL & " ORDER BY EmployeeID, TEDate", ff_Conn())
                ' OleDb parameters are positional, so the "?" name is ignored; this single value
                ' fills the one placeholder in the subquery.
                If Not lbAll Then da.SelectCommand.Parameters.AddWithValue("?", gs_UserID)
                ' Clear runs only after ff_Conn succeeded. A connection failure therefore leaves
                ' the old rows, while a Fill failure leaves the table cleared or partly filled.
                fdtTE.Clear()
                da.Fill(fdtTE)
            End Using
            ' The grid is bound only once, because later refills update the same view.
            If gridReview.DataSource Is Nothing Then gridReview.DataSource = fdtTE.DefaultView
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    ''' <summary>Approves (posts) or rejects the selected entries, or the active one.</summary>
    Friend Sub fp_SetStatus(ByVal pApprove As Boolean)
        Dim loIDs As New List(Of Object)
        For Each loRow As Infragistics.Win.UltraWinGrid.UltraGridRow In gridReview.Selected.Rows
            loIDs.Add(loRow.Cells("TEID").Value)
        Next
        ' With nothing selected the active row is used. With neither, the list stays empty, no
        ' update runs and only the refresh happens.
        If loIDs.Count = 0 AndAlso gridReview.ActiveRow IsNot Nothing Then loIDs.Add(gridReview.ActiveRow.Cells("TEID").Value)
        Try
            ' Each entry gets its own UPDATE. The Catch sits outside the loop, so an error stops
            ' the remaining IDs while the earlier ones stay updated.
            For Each loID As Object In loIDs
                Using cmd As New OleDbCommand("UPDATE TimeEntry SET ApprovalStatus = ?, TEPosted = ?, ApprovedBy = ?, LastUpdated = ? WHERE TEID = ?", ff_Conn())
                    ' A status of 2 means approved and 3 means rejected. Both leave status 1, so
                    ' the row drops out of the reviewer on refresh.
                    cmd.Parameters.AddWithValue("?", IIf(pApprove, 2, 3))
                    cmd.Parameters.AddWithValue("?", IIf(pApprove, -1, 0))
                    cmd.Parameters.AddWithValue("?", gs_UserID)
                    ' LastUpdated is stored as the local time converted to UTC.
                    cmd.Parameters.AddWithValue("?", TimeZone.CurrentTimeZone.ToUniversalTime(Now))
                    ' The parameters must be added in the same order as the five placeholders,
                    ' with TEID last.
                    cmd.Parameters.AddWithValue("?", loID)
                    cmd.ExecuteNonQuery()
                End Using
                ' A log line is written after each successful update: the user, "Time Entry ", the
                ' action and the TEID, each joined by "~", Chr(246), "~".
                WriteToEventLogFile(gs_UserID & "~" & Chr(246) & "~Time Entry ~" & Chr(246) & "~" & IIf(pApprove, "Approve", "Reject") & "~" & Chr(246) & "~" & loID.ToString)
            Next
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        ' The grid is reloaded even after an error, so it always shows what is still in status 1.
        fp_PopulateGrid()
    End Sub

    Private Sub TB_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        Select Case e.Tool.Key
            Case "kApprove" : fp_SetStatus(True)
            Case "kReject" : fp_SetStatus(False)
            Case "kRefresh" : fp_PopulateGrid()
            Case "kClose" : Me.Close()
        End Select
    End Sub

    Private Sub gridReview_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles gridReview.InitializeLayout
        ' TEID stays in the bound table while hidden, because fp_SetStatus reads it from each row.
        e.Layout.Bands(0).Columns("TEID").Hidden = True
        ' The grid is read-only, so status changes happen only through the toolbar.
        e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
    End Sub

End Class
