Imports System.Data.OleDb

Partial Public Class frmprojectCtrl
    Inherits System.Windows.Forms.Form

#Region "Module Level Variable Declaration Properties"
    Private tblEmployeeTb2 As DataTable
    Private tblActivityTb2 As DataTable
    Private tblExpenseTb2 As DataTable
    Private fsLastProjectID As String = ""
    Private fsLastEmpID As String = ""
    Private fb_IsLoading As Boolean = True
    Private Shared _NoRecords As Boolean
#End Region

    Private Shared m_vb6FormDefInstance As frmprojectCtrl

    ''' <summary>
    ''' The screen's one instance: built on first use and again after it was closed. The menu
    ''' disposes it unseen when NoProjects is set; closing the screen sets it back to Nothing.
    ''' </summary>
    Public Shared Property DefInstance() As frmprojectCtrl
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmprojectCtrl()
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmprojectCtrl)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeForm()
    End Sub

    ''' <summary>
    ''' Fills what the screen needs before the menu looks at NoProjects and sets the role: the
    ''' security, the project and employee lists, the second tab's grid, the view-by and filter
    ''' combos, and the users' colours. frmprojectCtrl_Load then picks the first project.
    ''' </summary>
    Private Sub InitializeForm()
        Cursor.Current = Cursors.WaitCursor
        _NoRecords = False
        blnIsLoading = True
        s_UserID = gs_UserID
        f_dtLastRefreshed = Now
        If dsPCtrl Is Nothing Then dsPCtrl = New DataSet
        Try
            gp_cnGlobal(True)
            fp_SetSecurity()
            subFillProjectCombo()
            If cmbProjectID.Rows.Count <= 1 Then
                MessageBox.Show("BillQuick has detected that there are no existing " & gs_Project_CusLabels(0) & "s in your data file." & vbLf & _
                                "Please add at least one " & gs_Project_CusLabels(0) & " prior to using " & gs_Project_CusLabels(0) & " Control.", _
                                "BillQuick", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _NoRecords = True
                Exit Sub
            End If
            ' The second tab's grid is loaded on its own, so a failure there leaves the first tab usable.
            Try
                fp_initVarforTb2()
            Catch ex As Exception
                gp_ExceptionHandler(ex, False, True)
            End Try
            fp_fillCombos()
            subSetColorPreferences()
        Catch ex As CustomException
            _NoRecords = True
        Catch ex As Exception
            gp_ExceptionHandler(ex, False, True)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' True when the screen has nothing to show: the user may not open it, or no project exists
    ''' (row 0 of the project list is the add-new row).
    ''' </summary>
    Friend ReadOnly Property NoProjects() As Boolean
        Get
            Return _NoRecords OrElse cmbProjectID.Rows.Count <= 1
        End Get
    End Property

    ''' <summary>
    ''' Reloads both lists for the project or employee chosen in the view-by combo, for the control
    ''' type given (employee, activity or expense code), binds them and formats the grids.
    ''' </summary>
    Private Sub fp_RefreshGrids(ByVal strControlType As String)
        If dtAssigned Is Nothing Then dtAssigned = fp_NewListTable()
        If dtUnAssigned Is Nothing Then dtUnAssigned = fp_NewListTable()

        Select Case cmbViewBy.ActiveRow.Cells("Val").Value
            Case ViewBY.Employee
                fp_FillUnAssignedGridForEmployee(cmbEmployeeID.Text.Trim, strControlType)
                fp_FillAssignedGridForEmployee(cmbEmployeeID.Text.Trim, strControlType)
            Case Else
                fp_FillUnAssignedGridForProject(cmbProjectID.Text.Trim, strControlType)
                fp_FillAssignedGridForProject(cmbProjectID.Text.Trim, strControlType)
        End Select

        If gridAssigned.DataSource Is Nothing Then gridAssigned.DataSource = dtAssigned
        If gridUnAssigned.DataSource Is Nothing Then gridUnAssigned.DataSource = dtUnAssigned
        fp_FormatGrids(strControlType)
    End Sub

    ''' <summary>The six-column table behind the assigned and available grids.</summary>
    Private Function fp_NewListTable() As DataTable
        Dim dt As New DataTable
        For i As Integer = 1 To 6
            dt.Columns.Add("Col" & i)
        Next
        Return dt
    End Function

    ''' <summary>Loads the project's ProjectControl rows into dsPCtrl's "PrjCtrl" table.</summary>
    Private Sub fp_FloodProjectControl(ByVal strProjectID As Object)
        If dsPCtrl Is Nothing Then dsPCtrl = New DataSet
        If dsPCtrl.Tables.Contains("PrjCtrl") Then dsPCtrl.Tables("PrjCtrl").Clear()
        daPCtrl.SelectCommand.CommandText = "SELECT ControlID, ControlType, LastUpdated, ProjectControlID, ProjectID, Classification FROM ProjectControl WHERE ProjectID = ?"
        daPCtrl.SelectCommand.Parameters.Clear()
        daPCtrl.SelectCommand.Parameters.AddWithValue("ProjectID", CStr(strProjectID & ""))
        fp_SetConnection(daPCtrl)
        daPCtrl.Fill(dsPCtrl, "PrjCtrl")
    End Sub

    ''' <summary>Loads the employee's EmployeeControl rows into dsPCtrl's "EmpCtrl" table.</summary>
    Private Sub fp_FloodEmpControl(ByVal strEmployeeID As Object)
        If dsPCtrl Is Nothing Then dsPCtrl = New DataSet
        If dsPCtrl.Tables.Contains("EmpCtrl") Then dsPCtrl.Tables("EmpCtrl").Clear()
        daEmpCtrl.SelectCommand.CommandText = "SELECT EmployeeControlID, EmployeeID, ControlType, ControlID, LastUpdated FROM EmployeeControl WHERE EmployeeID = ?"
        daEmpCtrl.SelectCommand.Parameters.Clear()
        daEmpCtrl.SelectCommand.Parameters.AddWithValue("EmployeeID", CStr(strEmployeeID & ""))
        fp_SetConnection(daEmpCtrl)
        daEmpCtrl.Fill(dsPCtrl, "EmpCtrl")
    End Sub

    Private Sub fp_SetConnection(ByVal da As OleDbDataAdapter)
        gp_cnGlobal(True)
        For Each cmd As OleDbCommand In New OleDbCommand() {da.SelectCommand, da.InsertCommand, da.UpdateCommand, da.DeleteCommand}
            If Not cmd Is Nothing Then cmd.Connection = cnGlobal
        Next
    End Sub

    ''' <summary>
    ''' Fills the range (From/To) and group combos of the filter panel with the IDs and groups of
    ''' the control type shown.
    ''' </summary>
    Private Sub fp_PopulateFilterPanel(ByVal strControlType As String)
        Dim strSQL As String
        Dim strGroupSQL As String
        Select Case strControlType
            Case gs_ActivityCode_CusLabels(0)
                strSQL = "SELECT ActivityID, ActivityDescription FROM Activity WHERE (isInActive = 0 OR isInActive IS NULL) ORDER BY ActivityID"
                strGroupSQL = "SELECT AGID, AGDesc FROM ActivityGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY AGID"
            Case gs_ExpenseCode_CusLabels(0)
                strSQL = "SELECT ExpID, ExpDescription FROM Expense ORDER BY ExpID"
                strGroupSQL = "SELECT XGID, XGName FROM ExpenseGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY XGID"
            Case Else
                strSQL = "SELECT EmployeeID, EmpLName, EmpFName FROM Employee WHERE (Status='Active' OR Status IS NULL) ORDER BY EmployeeID"
                strGroupSQL = "SELECT EGID, EGName FROM EmployeeGroup WHERE IsInActive IS NULL OR IsInActive<>-1 ORDER BY EGID"
        End Select

        Dim dtList As DataTable = gf_GetDataTable(strSQL, cnGlobal)
        For Each cmb As Infragistics.Win.UltraWinGrid.UltraCombo In New Infragistics.Win.UltraWinGrid.UltraCombo() {cmbFrom, cmbTo}
            cmb.DataSource = dtList.Copy
            cmb.ValueMember = dtList.Columns(0).ColumnName
            cmb.DisplayMember = dtList.Columns(0).ColumnName
        Next
        Dim dtGroup As DataTable = gf_GetDataTable(strGroupSQL, cnGlobal)
        cmbGroup.DataSource = dtGroup
        cmbGroup.ValueMember = dtGroup.Columns(0).ColumnName
        cmbGroup.DisplayMember = dtGroup.Columns(0).ColumnName
    End Sub

    Private Sub cmdClose_Click()
        Me.Close()
    End Sub

End Class
