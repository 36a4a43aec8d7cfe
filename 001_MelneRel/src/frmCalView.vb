Imports System.Data.OleDb
''' <summary>
''' The calendar view: a month calendar whose days with time entries are bold, and the time
''' entries of the chosen day with their total hours.
''' </summary>
Public Class frmCalView

    ''' <summary>
    ''' The single shared instance handed out by DefInstance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmCalView
    ''' <summary>
    ''' One table reused for every day shown. It is cleared before each fill, and the grid stays
    ''' bound to its view.
    ''' </summary>
    Private fdtDay As New DataTable
    ''' <summary>True when the user may only see his own time (TimeEntrySec 4 off).</summary>
    Private fbOwnOnly As Boolean

    Public Shared Property DefInstance() As frmCalView
        Get
            ' A closed form is disposed, so a new one is built the next time it is asked for.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmCalView()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCalView)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Computed once, when the form is built. The user ID check ignores case.
        fbOwnOnly = gb_SecurityOn AndAlso gs_UserID.ToUpper <> "SUPERVISOR" AndAlso gi_TimeEntrySec(4) = 0
        If gs_TimeEntry_CusLabels(0) IsNot Nothing AndAlso gs_TimeEntry_CusLabels(0).Trim <> "" Then Me.Text = gs_TimeEntry_CusLabels(0) & " Calendar"
        fp_MarkDays()
        fp_ShowDay(calMonth.SelectionStart.Date)
    End Sub

    ''' <summary>
    ''' OLE DB parameters are positional. The SQL must end in its WHERE clause with the from and to
    ''' placeholders in that order, because the employee filter is appended after them.
    ''' </summary>
    Private Function ff_Command(ByVal pSQL As String, ByVal pFrom As Date, ByVal pTo As Date) As OleDbCommand
        gp_cnGlobal(True)
        If fbOwnOnly Then pSQL &= " AND EmployeeID = ?"
        Dim cmd As New OleDbCommand(pSQL, cnGlobal)
        cmd.Parameters.AddWithValue("?", pFrom)
        cmd.Parameters.AddWithValue("?", pTo)
        If fbOwnOnly Then cmd.Parameters.AddWithValue("?", gs_UserID)
        Return cmd
    End Function

    ''' <summary>Makes the days of the shown months that have time entries bold.</summary>
    Private Sub fp_MarkDays()
        Dim ldFirst As Date = calMonth.GetDisplayRange(False).Start.Date
        ' The end is exclusive, so one day is added. If the display ends on 31 March, ldLast is 1
        ' April at midnight, and entries at any time on 31 March still count.
        Dim ldLast As Date = calMonth.GetDisplayRange(False).End.Date.AddDays(1)
        Dim loDays As New List(Of Date)
        Try
            Using cmd As OleDbCommand = ff_Command("SELECT TEDate FROM TimeEntry WHERE TEDate >= ? AND TEDate < ?", ldFirst, ldLast)
                Using rdr As OleDbDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        If Not rdr.IsDBNull(0) Then loDays.Add(CDate(rdr(0)).Date)
                    End While
                End Using
            End Using
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
        ' After a failed query the list may be partial or empty, and it still replaces the bold
        ' days.
        calMonth.BoldedDates = loDays.ToArray()
    End Sub

    ''' <summary>Lists the time entries of one day and totals their hours.</summary>
    Friend Sub fp_ShowDay(ByVal pDay As Date)
        Try
            Using da As New OleDbDataAdapter(ff_Command("SELECT EmployeeID, ProjectID, ActivityID, TEHours, TEDescription FROM TimeEntry WHERE TEDate >= ? AND TEDate < ?", pDay, pDay.AddDays(1)))
                ' Fill appends rows, so the previous day's rows are removed first.
                fdtDay.Clear()
                da.Fill(fdtDay)
            End Using
            If gridDay.DataSource Is Nothing Then gridDay.DataSource = fdtDay.DefaultView
            ' With no rows, SUM yields DBNull, which & "" turns into an empty string. Val then
            ' gives 0, so the label reads "0.00 hours".
            lblTotal.Text = FormatDateTime(pDay, DateFormat.LongDate) & ":  " & FormatNumber(Val(fdtDay.Compute("SUM(TEHours)", "") & ""), 2) & " hours"
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        End Try
    End Sub

    Private Sub calMonth_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calMonth.DateChanged
        ' The bold days are queried again because the shown months may have changed.
        fp_MarkDays()
        fp_ShowDay(e.Start.Date)
    End Sub

End Class
